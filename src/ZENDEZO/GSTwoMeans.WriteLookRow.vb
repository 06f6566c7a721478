' Writes the table rows of a report for the last look of a group-sequential two-sample test of a
' difference in means. WriteLookRow does nothing unless the step passed in equals the final stage
' count held in _looks(0). At that step it writes a title and either four header rows or two note
' lines. It then fills the shared _rowValues buffer with one row of formatted values, and may add
' a second row or footers depending on the design code. FormatStatistic is a formatting helper
' kept beside it.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeans

	''' <summary>
	''' Returns an empty string for steps at or below minimum. Above minimum, it formats outin
	''' unless outin equals the -1.7E+308 marker. In that case nothing is assigned, so the function
	''' returns the default String value.
	''' </summary>
	Private Function FormatStatistic(ByRef istep As Int32, ByRef minimum As Int32, ByRef outin As Double, ByRef outst As String) As String
		If (istep <= minimum) Then
			FormatStatistic = ""
		ElseIf (outin <> -1.7E+308) Then
			FormatStatistic = ListSamples.FormatNumberValue(outin, outst)
		End If
	End Function

	Private Sub WriteLookRow(ByVal istep As Int32, ByRef estep As Int32)
		Dim njpt As Int32
		' Only the final stage produces output. On any other step, estep is left unchanged.
		If (istep = _looks(0).NumStagesFinal) Then
			estep = 0
			njpt = 0
			' Both values were just set to zero, so on every call that reaches this point the
			' title and header block runs.
			If (estep = 0 Or njpt = 0) Then
				njpt = 1
				AutoReportModule.SetReportTitleOnly("Stage: " + istep.ToString() + " O'Brien-Fleming Group", 0, Report)
				If (OutputMode = 0) Then
					Dim out2 As String
					' A PValueLowerOrUpper of zero labels the header "Lower". Any other value
					' labels it "Upper".
					If (_looks(istep).PValueLowerOrUpper = 0) Then
						out2 = "Lower"
					Else
						out2 = "Upper"
					End If
					AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, "Fixed-Sample Two-Sample T-Test for a Difference in Means", 0, Report)
					AutoReportModule.Invoke("", 0, " Using the standard difference ", 0, StringTable.ReadString(1125574), 0, "", 0, "", 0, "P-value " + out2, 0, Report)
					AutoReportModule.Invoke("", 0, "Number (N) Per Group: ", 0, StringTable.ReadString(1125706) + StudyLabel + StringTable.ReadString(1125737), 0, "", 0, StringTable.ReadString(1125768), 0, StringTable.ReadString(905604), 0, Report)
					AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134834), 0, "Lower", 0, "Upper", 0, StringTable.ReadString(1125777), 0, StringTable.ReadString(1125794), 0, Report)
				Else
					' When OutputMode is not zero, only these note lines are written and no table
					' rows follow.
					AutoReportModule.AppendFormattedNumber("", 0, Report, 3)
					AutoReportModule.AppendFormattedNumber("Boundary values are N", 0, Report, 3)
				End If
			End If
			If (OutputMode = 0) Then
				' ReDim gives fresh slots 0 to 10, all Nothing. istr is raised before each write,
				' so cells land in slots 1 to 6 and slot 0 stays unused.
				ReDim _rowValues(10)
				Dim istr As Int32 = 0
				With _looks(istep)
					' Designs 2, 3, 5, 6, 7, 8 and 9 get a " PT" suffix. For example, step 4 with
					' design 3 gives "4 PT".
					Select Case _looks(0).GSDesign
						Case 2, 3, 5, 6, 7, 8, 9
							istr = istr + 1
							_rowValues(istr) = istep.ToString() + " PT"
						Case Else
							istr = istr + 1
							_rowValues(istr) = istep.ToString()
					End Select
					istr = istr + 1
					' If either group has no positive N, this cell stays Nothing. The same rule
					' applies to the other value cells.
					If (.M1.N > 0.0 And .M2.N > 0.0) Then
						_rowValues(istr) = ListSamples.FormatNumberValue(.Diff, DiffFormatString)
					End If
					istr = istr + 1
					If (.M1.N > 0.0 And .M2.N > 0.0) Then
						_rowValues(istr) = ListSamples.FormatNumberValue(.DeltaCI(1), DiffFormatString)
					End If
					istr = istr + 1
					If (.M1.N > 0.0 And .M2.N > 0.0) Then
						_rowValues(istr) = ListSamples.FormatNumberValue(.DeltaCI(2), DiffFormatString)
					End If
					istr = istr + 1
					If (.M1.N > 0.0 And .M2.N > 0.0) Then
						_rowValues(istr) = ListSamples.FormatNumberValue(.Delta0, DiffFormatString)
					End If
					istr = istr + 1
					If (.M1.N > 0.0 And .M2.N > 0.0) Then
						' CILevelB is scaled by 100 before formatting, so 0.95 shows as 95 plus
						' "%", in whatever form CILevelFormatString gives.
						_rowValues(istr) = ListSamples.FormatNumberValue(.CILevelB * 100.0, CILevelFormatString) + "%"
					End If
				End With
				' estep counts the rows appended to the report on this call.
				estep = estep + 1
				AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, Report, "", 0)
				' Designs 2, 3, 5 and 6 add a second " DSP" row built from the second set of
				' values. Designs 7, 8 and 9 add only a footer. Any other design adds nothing
				' more.
				Select Case _looks(0).GSDesign
					Case 2, 3, 5, 6
						ReDim _rowValues(10)
						istr = 0
						With _looks(istep)
							istr = istr + 1
							_rowValues(istr) = istep.ToString() + " DSP"
							istr = istr + 1
							If (.M1.N > 0.0 And .M2.N > 0.0) Then
								_rowValues(istr) = ListSamples.FormatNumberValue(.Diff, DiffFormatString)
							End If
							istr = istr + 1
							If (.M1.N > 0.0 And .M2.N > 0.0) Then
								_rowValues(istr) = ListSamples.FormatNumberValue(.DeltaCI2(1), DiffFormatString)
							End If
							istr = istr + 1
							If (.M1.N > 0.0 And .M2.N > 0.0) Then
								_rowValues(istr) = ListSamples.FormatNumberValue(.DeltaCI2(2), DiffFormatString)
							End If
							istr = istr + 1
							If (.M1.N > 0.0 And .M2.N > 0.0) Then
								_rowValues(istr) = ListSamples.FormatNumberValue(.Delta02, DiffFormatString)
							End If
							istr = istr + 1
							If (.M1.N > 0.0 And .M2.N > 0.0) Then
								_rowValues(istr) = ListSamples.FormatNumberValue(.CILevelB2 * 100.0, CILevelFormatString) + "%"
							End If
							estep = estep + 1
							AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, Report, "", 0)
							' The two footers come from the DeltaOneStar and DeltaTwoStar text of
							' the final look.
							AutoReportModule.AddFooterText(_looks(istep).DeltaOneStar, 0, Report, 0)
							AutoReportModule.AddFooterText(_looks(istep).DeltaTwoStar, 0, Report, 0)
						End With
					Case 7, 8, 9
						AutoReportModule.AddFooterText("Based on DSP only with unequal sample sizes", 0, Report, 0)
				End Select
			End If
			' The keep-together layout is applied once, after all rows and footers for the stage
			' have been written.
			AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
		End If
	End Sub

End Class
End Namespace
