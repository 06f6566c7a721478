' Writes the group-sequential results table for two-proportion comparisons, covering only the
' final stage. WriteStageRow first emits a title and column headers, then one or two data rows of
' difference, confidence bounds, Delta0 and confidence level. It adds footnotes chosen by the
' design code in _looks(0).GSDesign, then applies a keep-together layout. _looks,
' _suppressDetails, RowBuffer and Output are shared class state, and CurRowX returns the number of
' data rows written.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoProps
	
	''' <summary>
	''' Returns an empty cell for rows at or before StartRowX. Otherwise it formats TheValue with
	''' the given format string.
	''' </summary>
	Private Function FormatCell(ByRef CurRowX As Integer, ByRef StartRowX As Integer, ByRef TheValue As Double, ByRef Format As String) As String
		If CurRowX <= StartRowX Then
			FormatCell = ""
		ElseIf TheValue <> -1.7E+308 Then 
			FormatCell = ListSamples.FormatNumberValue(TheValue, Format)
		End If
	End Function
	
	Private Sub WriteStageRow(ByVal StageNum As Integer, ByRef CurRowX As Integer)
		' Only the stage equal to _looks(0).NumStagesFinal produces output; every other stage
		' number returns without writing anything.
		If StageNum <> _looks(0).NumStagesFinal Then Exit Sub
		' The row counter restarts here, so after the call CurRowX holds only this table's data
		' rows.
		CurRowX = 0
		
		Dim SkipData As Integer = 0
		' SkipData was just set to 0, so this header block runs on every call that gets past the
		' stage check.
		If CurRowX = 0 Or SkipData = 0 Then
			SkipData = 1
			AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1125449) & StageNum.ToString & StringTable.ReadString(37224), 0, Output)
			
			If _suppressDetails = 0 Then 
				Dim Side As String
				' The last header column names the p-value side: lower when PValueLowerOrUpper is
				' 0, upper for any other value.
				If _looks(StageNum).PValueLowerOrUpper = 0 Then Side = StringTable.ReadString(85551) Else Side = StringTable.ReadString(85614)
				AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(954416), 0, Output)
				AutoReportModule.Invoke("", 0, StringTable.ReadString(830486), 0, StringTable.ReadString(1125574), 0, "", 0, "", 0, StringTable.ReadString(1125693) & Side, 0, Output)
				AutoReportModule.Invoke("", 0, StringTable.ReadString(834020), 0, StringTable.ReadString(1125706) & _sampleLabel & StringTable.ReadString(1125737), 0, "", 0, StringTable.ReadString(1125768), 0, StringTable.ReadString(905604), 0, Output)
				AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1137321), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1125777), 0, StringTable.ReadString(1125794), 0, Output)
			Else
				' With details suppressed, only a blank line and one note are written, and the
				' data rows below are skipped.
				AutoReportModule.AppendFormattedNumber("", 0, Output, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125809), 0, Output, 3)
			End If
		End If
			
		If _suppressDetails = 0 Then
			' Only slots 1 through 6 are filled and passed to AppendValues; slot 0 stays empty.
			RowBuffer = New Object(10) {}
			
			Dim ItemCount As Integer = 0
			With _looks(StageNum)
				' Designs 2, 3, 5, 6, 7, 8 and 9 add a suffix to the stage label; any other design
				' shows the bare stage number.
				Select Case _looks(0).GSDesign
					Case 2, 3, 5, 6, 7, 8, 9
						ItemCount += 1
						RowBuffer(ItemCount) = StageNum.ToString & StringTable.ReadString(195739)
					Case Else
						ItemCount += 1
						RowBuffer(ItemCount) = StageNum.ToString
				End Select
				ItemCount += 1
				' Numeric cells are filled only when both arms have a positive count; otherwise
				' they stay Nothing and print blank.
				If .M1.N > 0 And .M2.N > 0 Then RowBuffer(ItemCount) = ListSamples.FormatNumberValue(.Diff, SigFormat)
				ItemCount += 1
				If .M1.N > 0 And .M2.N > 0 Then RowBuffer(ItemCount) = ListSamples.FormatNumberValue(.DeltaCI(1), SigFormat)
				ItemCount += 1
				If .M1.N > 0 And .M2.N > 0 Then RowBuffer(ItemCount) = ListSamples.FormatNumberValue(.DeltaCI(2), SigFormat)
				ItemCount += 1
				If .M1.N > 0 And .M2.N > 0 Then RowBuffer(ItemCount) = ListSamples.FormatNumberValue(.Delta0, SigFormat)
				ItemCount += 1
				' CILevelB is scaled to a percentage, so 0.95 becomes 95 before formatting with
				' _ciText and appending the suffix.
				If .M1.N > 0 And .M2.N > 0 Then RowBuffer(ItemCount) = ListSamples.FormatNumberValue(.CILevelB * 100, _ciText) & StringTable.ReadString(29421)
			End With
			CurRowX += 1
			AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, Output, "", 0)
			
			' Designs 2, 3, 5 and 6 get a second row built from the DeltaCI2, Delta02 and
			' CILevelB2 values, plus two stage-specific footnotes.
			Select Case _looks(0).GSDesign
				Case 2, 3, 5, 6
					RowBuffer = New Object(10) {}
					ItemCount = 0
					With _looks(StageNum)
					ItemCount += 1
					RowBuffer(ItemCount) = StageNum.ToString & StringTable.ReadString(976413)
					ItemCount += 1
					If .M1.N > 0 And .M2.N > 0 Then RowBuffer(ItemCount) = ListSamples.FormatNumberValue(.Diff, SigFormat)
					ItemCount += 1
					If .M1.N > 0 And .M2.N > 0 Then RowBuffer(ItemCount) = ListSamples.FormatNumberValue(.DeltaCI2(1), SigFormat)
					ItemCount += 1
					If .M1.N > 0 And .M2.N > 0 Then RowBuffer(ItemCount) = ListSamples.FormatNumberValue(.DeltaCI2(2), SigFormat)
					ItemCount += 1
					If .M1.N > 0 And .M2.N > 0 Then RowBuffer(ItemCount) = ListSamples.FormatNumberValue(.Delta02, SigFormat)
					ItemCount += 1
					If .M1.N > 0 And .M2.N > 0 Then RowBuffer(ItemCount) = ListSamples.FormatNumberValue(.CILevelB2 * 100, _ciText) & StringTable.ReadString(29421)
				End With
				CurRowX += 1
				AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, Output, "", 0)
				AutoReportModule.AddFooterText(_looks(StageNum).DeltaOneStar, 0, Output, 0)
				AutoReportModule.AddFooterText(_looks(StageNum).DeltaTwoStar, 0, Output, 0)
			' Designs 7, 8 and 9 get a single shared footnote and no second row.
			Case 7
				AutoReportModule.AddFooterText(StringTable.ReadString(1126127), 0, Output, 0)
			Case 8
				AutoReportModule.AddFooterText(StringTable.ReadString(1126127), 0, Output, 0)
			Case 9
				AutoReportModule.AddFooterText(StringTable.ReadString(1126127), 0, Output, 0)
			End Select
		End If
		' Layout is applied even when details are suppressed, so the title block is laid out
		' either way.
		AutoReportModule.ApplyKeepTogetherLayout(Output, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
		
	End Sub
	
End Class 'GSTwoProps
End Namespace
