' Two private report writers that build tables in the shared _report object through
' AutoReportModule. Each one sets a title and header lines on its first pass, then fills the
' shared _cells buffer with values from the _looks array and appends one row per index. Each ends
' with a keep-together layout over the whole block. Entry 0 of _looks supplies shared settings,
' and entry Dex supplies the selected sample's figures. Both methods reset the ByRef Row to zero
' and return it equal to the number of rows appended.
Option Strict Off
Option Explicit On
Imports Reporting
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurvSM
	
	''' <summary>
	''' Writes rows 1 to Dex, so Dex = 3 gives three rows and Row = 3. If Dex is below 1, no title,
	''' header or rows are written, but the layout call still runs.
	''' </summary>
	Private Sub WriteSurveyRows(ByVal Dex As Integer, ByRef Row As Integer)
		Dim i As Integer
		Dim RowHold As Integer
		RowHold = 0
		Row = 0
		For i = 1 To Dex
			' Both tests are true only when i = 1, because RowHold becomes 1 here and Row is
			' incremented later. The title and the three header lines are therefore written once.
			If Row = 0 Or RowHold = 0 Then
				RowHold = 1
				AutoReportModule.SetReportTitleOnly("Two Sample Survival Analysis Simultaneous Testing for All Pairs - Row " & Dex.ToString(), 0, _report)
				AutoReportModule.Invoke("", 0, "", 0, "", 0, "T", 0, "", 0, "T", 0, "", 0, "", 0, _report)
				AutoReportModule.Invoke("", 0, "Log-Rank Test", 0, "", 0, "t Test", 0, "", 0, "Difference", 0, "", 0, "Group", 0, _report)
				AutoReportModule.InvokeWithArguments("Row", 0, "Z", 0, "Z", 0, "t", 0, "Prob", 0, "Median", 0, "Event", 0, "Event", 0, "StdDev", 0, _report)
			End If
			' Recreating the buffer with indexes 0 to 10 stops a previous row's text from carrying
			' over. Only indexes 1 to 9 are filled and passed on.
			ReDim _cells(10)
			_cells(1) = i.ToString()
			' Sample sizes and event counts come from entry Dex, indexed by the row number i.
			_cells(2) = ListSamples.FormatNumberValue(_looks(Dex).N1(i), 0)
			_cells(3) = ListSamples.FormatNumberValue(_looks(Dex).N2(i), 0)
			_cells(4) = ListSamples.FormatNumberValue(_looks(Dex).EventCount1(i), 0)
			_cells(5) = ListSamples.FormatNumberValue(_looks(Dex).EventCount2(i), 0)
			_cells(6) = ListSamples.FormatNumberValue(_looks(i).M1.Mean, _meanFormat)
			_cells(7) = ListSamples.FormatNumberValue(_looks(i).M2.Mean, _meanFormat)
			_cells(8) = ListSamples.FormatNumberValue(_looks(i).Diff, _meanFormat)
			_cells(9) = ListSamples.FormatNumberValue(_looks(i).Dif.StdDev, _meanFormat)
			Row = Row + 1
			AutoReportModule.AppendValues(_cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(4), 0, _cells(5), 0, _cells(6), 0, _cells(7), 0, _cells(8), 0, _cells(9), 0, _report, "", 0)
		Next i
		' This runs after all rows so the layout covers the title, the headers and every row as
		' one block.
		AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub
	
	''' <summary>
	''' Writes LookCount rows for sample Dex. Rows whose index is above Dex are treated as replicate
	''' rows.
	''' </summary>
	Private Sub WriteSummaryRows(ByVal Dex As Integer, ByRef Row As Integer)
		Dim i As Integer
		Dim RowHold As Integer
		Dim TitleLine3() As String
		Dim TitleLine2() As String
		Dim TitleLine1() As String
		Dim Pwr As Double
		Dim ReplicateF As String
		
		RowHold = 0
		Row = 0
		For i = 1 To LookCount
			If Row = 0 Or RowHold = 0 Then
				RowHold = 1
				AutoReportModule.SetReportTitleOnly("Survival Analysis Replicates - Sample Size " & Dex.ToString(), 0, _report)
				' Four label and value lines precede the table: the maximum from entry Dex at Dex,
				' the hypothesis text and SM from entry 0, and _lastValue in the power format.
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(Dex).InfoMaxVal(Dex), _diffFormat), 0, _report, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _report, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, _looks(0).SM, 0, _report, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(_lastValue, _powerFormat), 0, _report, 3)
				' Each header line has nine entries, one per cell from _cells(1) to _cells(9).
				TitleLine1 = New String() {StringTable.ReadString(525666), StringTable.ReadString(1127214), StringTable.ReadString(1127237), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311)}
				TitleLine2 = New String() {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193437), StringTable.ReadString(1127214), StringTable.ReadString(1127237), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311)}
				TitleLine3 = New String() {"Row", StringTable.ReadString(1122249), StringTable.ReadString(1122249), StringTable.ReadString(193437), StringTable.ReadString(193437), "Z", "Z", "Median", "Event"}
				AutoReportModule.InvokeWithArguments(TitleLine1(0), 0, TitleLine1(1), 0, TitleLine1(2), 0, TitleLine1(3), 0, TitleLine1(4), 0, TitleLine1(5), 0, TitleLine1(6), 0, TitleLine1(7), 0, TitleLine1(8), 0, _report)
				AutoReportModule.InvokeWithArguments(TitleLine2(0), 0, TitleLine2(1), 0, TitleLine2(2), 0, TitleLine2(3), 0, TitleLine2(4), 0, TitleLine2(5), 0, TitleLine2(6), 0, TitleLine2(7), 0, TitleLine2(8), 0, _report)
				AutoReportModule.InvokeWithArguments(TitleLine3(0), 0, TitleLine3(1), 0, TitleLine3(2), 0, TitleLine3(3), 0, TitleLine3(4), 0, TitleLine3(5), 0, TitleLine3(6), 0, TitleLine3(7), 0, TitleLine3(8), 0, _report)
			End If
			ReDim _cells(10)
			' With Dex = 2 and LookCount = 4, rows 3 and 4 get the string-table prefix on columns
			' 3 and 5 to 9, while rows 1 and 2 stay plain.
			If i > Dex Then
				ReplicateF = StringTable.ReadString(195739)
			Else
				ReplicateF = ""
			End If
			_cells(1) = i.ToString()
			_cells(2) = ListSamples.FormatNumberValue(_looks(0).InfoPropsAct(i), _percentFormat)
			' This case applies only to the last row of the last sample when LookCount equals
			' _finalRow. It shows entry LookCount's info value over entry 0's, for example 90 /
			' 100 = 0.9 in percent format, always prefixed.
			If Dex = LookCount And i = LookCount And LookCount = _finalRow Then
				_cells(3) = StringTable.ReadString(195739) & ListSamples.FormatNumberValue(_looks(LookCount).InfoVal(LookCount) / _looks(0).InfoVal(LookCount), _percentFormat)
			Else
				_cells(3) = ReplicateF & ListSamples.FormatNumberValue(_looks(Dex).InfoPropsAct(i), _percentFormat)
			End If
			' The value -1.7E+308 is kept when the maximum at i is not positive or the proportion
			' is negative. Otherwise the proportion at i is multiplied by the maximum at Dex, for
			' example 0.5 × 200 = 100.
			Pwr = -1.7E+308
			If _looks(0).InfoMaxVal(i) > 0 And _looks(0).InfoPropsAct(i) >= 0 Then Pwr = _looks(0).InfoPropsAct(i) * _looks(0).InfoMaxVal(Dex)
			_cells(4) = ListSamples.FormatNumberValue(Pwr, _diffFormat)
			_cells(5) = ReplicateF & ListSamples.FormatNumberValue(_looks(Dex).InfoVal(i), _diffFormat)
			_cells(6) = ReplicateF & ListSamples.FormatNumberValue(_looks(Dex).N1(i), _nFormat)
			_cells(7) = ReplicateF & ListSamples.FormatNumberValue(_looks(Dex).N2(i), _nFormat)
			_cells(8) = ReplicateF & ListSamples.FormatNumberValue(_looks(Dex).Sig1Stg(i), _meanFormat)
			_cells(9) = ReplicateF & ListSamples.FormatNumberValue(_looks(Dex).Sig2Stg(i), _meanFormat)
			Row = Row + 1
			AutoReportModule.AppendValues(_cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(4), 0, _cells(5), 0, _cells(6), 0, _cells(7), 0, _cells(8), 0, _cells(9), 0, _report, "", 0)
		Next i
		' Samples before the last get one footer note, and the last sample gets another when
		' LookCount equals _finalRow. Any other case gets no footer.
		If Dex < LookCount Then
			AutoReportModule.AddFooterText("(Other related replicate values are contained in the macro variables.)", 0, _report, 0)
		ElseIf Dex = LookCount And LookCount = _finalRow Then
			AutoReportModule.AddFooterText("(Replicate values of Power are contained in the macro variables.)", 0, _report, 0)
		End If
		AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub
	
End Class
End Namespace
