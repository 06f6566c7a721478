' Writes a summary block for the stage whose number equals _looks(0).NumStagesFinal to the report
' sheet _sheet. It writes a title, then either header rows plus one or two data rows of
' differences and confidence bounds, or two short appended lines, depending on DetailLevel. It
' reads the shared fields _looks, _designLabel, _diffFormat and _ciFormat, and fills _rowValues as
' a scratch buffer for each row. Every reporting call appends to the sheet, so the order of the
' calls fixes the layout.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansTSM
	
	''' <summary>
	''' Returns an empty string for cells on or below the diagonal (column &lt;= row) and formats
	''' the value with format Capt above it. When value is exactly -1.7E+308, nothing is assigned,
	''' so the result is Nothing. The ByRef arguments are not modified.
	''' </summary>
	Private Function FormatValue(ByRef column As Integer, ByRef row As Integer, ByRef value As Double, ByRef Capt As String) As String
		If column <= row Then
			FormatValue = ""
		ElseIf value <> -1.7E+308 Then
			FormatValue = Reporting.ListSamples.FormatNumberValue(value, Capt)
		End If
	End Function
	''' <summary>
	''' Writes nothing unless row is the final stage count in _looks(0). It resets xl and hands it
	''' back as the number of data rows appended, which is 0, 1 or 2.
	''' </summary>
	Private Sub WriteStageOutput(ByVal row As Integer, ByRef xl As Integer)
		
		If row = _looks(0).NumStagesFinal Then
			xl = 0
			Dim loopcounter As Integer = 0
			Dim Pvaltxt As String
			Dim temppointer As Integer
			' Both variables were just set to 0, so this header block runs once on every call that
			' gets this far.
			If xl = 0 Or loopcounter = 0 Then
				loopcounter = 1
				Reporting.AutoReportModule.SetReportTitleOnly(Reporting.StringTable.ReadString(1125449) & row.ToString & Reporting.StringTable.ReadString(37224), 0, _sheet)
				If DetailLevel = 0 Then
					' PValueLowerOrUpper = 0 selects one p-value caption, and any other value
					' selects the other. The chosen caption ends the second header row.
					If _looks(row).PValueLowerOrUpper = 0 Then
						Pvaltxt = Reporting.StringTable.ReadString(85551)
					Else
						Pvaltxt = Reporting.StringTable.ReadString(85614)
					End If
					Reporting.AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, Reporting.StringTable.ReadString(954416), 0, _sheet)
					Reporting.AutoReportModule.Invoke("", 0, Reporting.StringTable.ReadString(830486), 0, Reporting.StringTable.ReadString(1125574), 0, "", 0, "", 0, Reporting.StringTable.ReadString(1125693) & Pvaltxt, 0, _sheet)
					Reporting.AutoReportModule.Invoke("", 0, Reporting.StringTable.ReadString(834020), 0, Reporting.StringTable.ReadString(1125706) & _designLabel & Reporting.StringTable.ReadString(1125737), 0, "", 0, Reporting.StringTable.ReadString(1125768), 0, Reporting.StringTable.ReadString(905604), 0, _sheet)
					' The two header variants differ only in their second column, which is chosen
					' by AlternativeHypo.
					If _looks(0).AlternativeHypo = 1 Then
						Reporting.AutoReportModule.Invoke(Reporting.StringTable.ReadString(193426), 0, Reporting.StringTable.ReadString(1135363), 0, Reporting.StringTable.ReadString(85551), 0, Reporting.StringTable.ReadString(85614), 0, Reporting.StringTable.ReadString(1125777), 0, Reporting.StringTable.ReadString(1125794), 0, _sheet)
					Else
						Reporting.AutoReportModule.Invoke(Reporting.StringTable.ReadString(193426), 0, Reporting.StringTable.ReadString(1135388), 0, Reporting.StringTable.ReadString(85551), 0, Reporting.StringTable.ReadString(85614), 0, Reporting.StringTable.ReadString(1125777), 0, Reporting.StringTable.ReadString(1125794), 0, _sheet)
					End If
				Else
					Reporting.AutoReportModule.AppendFormattedNumber("", 0, _sheet, 3)
					Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1125809), 0, _sheet, 3)
				End If
			End If
			If DetailLevel = 0 Then
				' ReDim resets every slot to Nothing, and only slots 1 to 6 are used. A cell
				' skipped by the sample-size checks stays Nothing, so a stage where either N is 0
				' shows only its label.
				ReDim _rowValues(10)
				temppointer = 0
				With _looks(row)
					Select Case _looks(0).GSDesign
						' These designs add a string-table suffix to the stage label, and the
						' others show the bare number.
						Case 2, 3, 5, 6, 7, 8, 9
							temppointer = temppointer + 1
							_rowValues(temppointer) = row.ToString & Reporting.StringTable.ReadString(195739)
						Case Else
							temppointer = temppointer + 1
							_rowValues(temppointer) = row.ToString
					End Select
					
					' SM is added when AlternativeHypo = 1 and subtracted otherwise, so Diff 2.5
					' with SM 1 gives 3.5 or 1.5. temppointer advances even when the N check
					' fails, which keeps later values in their columns.
					If _looks(0).AlternativeHypo = 1 Then
						temppointer = temppointer + 1
						If .M1.N > 0.0 And .M2.N > 0.0 Then _rowValues(temppointer) = Reporting.ListSamples.FormatNumberValue(.Diff + _looks(0).SM, _diffFormat)
					Else
						temppointer = temppointer + 1
						If .M1.N > 0.0 And .M2.N > 0.0 Then _rowValues(temppointer) = Reporting.ListSamples.FormatNumberValue(.Diff - _looks(0).SM, _diffFormat)
					End If
					
					temppointer = temppointer + 1
					If .M1.N > 0.0 And .M2.N > 0.0 Then _rowValues(temppointer) = Reporting.ListSamples.FormatNumberValue(.DeltaCI(1), _diffFormat)
					temppointer = temppointer + 1
					If .M1.N > 0.0 And .M2.N > 0.0 Then _rowValues(temppointer) = Reporting.ListSamples.FormatNumberValue(.DeltaCI(2), _diffFormat)
					temppointer = temppointer + 1
					If .M1.N > 0.0 And .M2.N > 0.0 Then _rowValues(temppointer) = Reporting.ListSamples.FormatNumberValue(.Delta0, _diffFormat)
					temppointer = temppointer + 1
					' The level is scaled by 100 before formatting, so 0.95 becomes 95, and a
					' suffix is then appended.
					If .M1.N > 0.0 And .M2.N > 0.0 Then _rowValues(temppointer) = Reporting.ListSamples.FormatNumberValue(.CILevelB * 100.0, _ciFormat) & Reporting.StringTable.ReadString(29421)
				End With
				xl = xl + 1
				Reporting.AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _sheet, "", 0)
				' Designs 2, 3, 5 and 6 get a second row built from the *2 fields, followed by two
				' footnotes taken from the stage. Designs 7, 8 and 9 get one fixed footnote, and
				' other designs get nothing more.
				Select Case _looks(0).GSDesign
					Case 2, 3, 5, 6
						ReDim _rowValues(10)
						temppointer = 0
						With _looks(row)
							temppointer = temppointer + 1
							_rowValues(temppointer) = row.ToString & Reporting.StringTable.ReadString(976413)
							If _looks(0).AlternativeHypo = 1 Then
								temppointer = temppointer + 1
								If .M1.N > 0.0 And .M2.N > 0.0 Then _rowValues(temppointer) = Reporting.ListSamples.FormatNumberValue(.Diff + _looks(0).SM, _diffFormat)
							Else
								temppointer = temppointer + 1
								If .M1.N > 0.0 And .M2.N > 0.0 Then _rowValues(temppointer) = Reporting.ListSamples.FormatNumberValue(.Diff - _looks(0).SM, _diffFormat)
							End If
							
							temppointer = temppointer + 1
							If .M1.N > 0.0 And .M2.N > 0.0 Then _rowValues(temppointer) = Reporting.ListSamples.FormatNumberValue(.DeltaCI2(1), _diffFormat)
							temppointer = temppointer + 1
							If .M1.N > 0.0 And .M2.N > 0.0 Then _rowValues(temppointer) = Reporting.ListSamples.FormatNumberValue(.DeltaCI2(2), _diffFormat)
							temppointer = temppointer + 1
							If .M1.N > 0.0 And .M2.N > 0.0 Then _rowValues(temppointer) = Reporting.ListSamples.FormatNumberValue(.Delta02, _diffFormat)
							temppointer = temppointer + 1
							If .M1.N > 0.0 And .M2.N > 0.0 Then _rowValues(temppointer) = Reporting.ListSamples.FormatNumberValue(.CILevelB2 * 100.0, _ciFormat) & Reporting.StringTable.ReadString(29421)
						End With
						xl = xl + 1
						Reporting.AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _sheet, "", 0)
						Reporting.AutoReportModule.AddFooterText(_looks(row).DeltaOneStar, 0, _sheet, 0)
						Reporting.AutoReportModule.AddFooterText(_looks(row).DeltaTwoStar, 0, _sheet, 0)
					Case 7, 8, 9
						Reporting.AutoReportModule.AddFooterText(Reporting.StringTable.ReadString(1126127), 0, _sheet, 0)
				End Select
			End If
			' The layout is applied in both detail levels, after all content has been written, so
			' it covers the whole block.
			Reporting.AutoReportModule.ApplyKeepTogetherLayout(_sheet, Reporting.MatrixPrintHelpers.Defaults.Center, True, "", "", Reporting.AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
		End If
	End Sub
End Class
End Namespace
