' Writes the final-stage summary block of a group sequential one-mean report to ReportSink.
' WriteStageRow does nothing unless the stage equals Looks(0).NumStagesFinal. It writes a title,
' then either header rows (regular output) or a single simulation line. For regular output it
' fills the shared _rowValues array with the stage label, NIM-adjusted difference, confidence
' bounds, Delta0 and CI level, and appends it as a row. Designs 2, 3, 5 and 6 add a second row
' from the "2" fields plus two footers, and a keep-together layout closes the block.
Option Strict Off
Option Explicit On

#Region "Imports"
Imports Reporting
Imports Reporting.GroupSequentialModule
Imports Reporting.Reporting2

#End Region

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanZNI

#Region "Class Variables"

#End Region

#Region "Private Methods"

	''' <summary>
	''' Gives blank text for rows up to and including lastRow, so rowIndex 3 with lastRow 3 yields
	''' empty text, while later rows are formatted with format.
	''' </summary>
	Private Function FormatCellValue(ByRef rowIndex As Integer, ByRef lastRow As Integer, ByRef value As Double, ByRef format As String) As String
		If rowIndex <= lastRow Then
			Return ""
		ElseIf value <> -1.7E+308 Then
			Return ListSamples.FormatNumberValue(value, format)
		End If
	End Function

	''' <summary>
	''' rowCount is ByRef and reported back: it stays 0 for simulation output, ends at 1 for most
	''' regular designs, and at 2 for designs 2, 3, 5 and 6.
	''' </summary>
	Private Sub WriteStageRow(ByVal stage As Integer, ByRef rowCount As Integer)

		Dim col As Integer
		Dim titleFlag As Integer
		Dim pSide As String

		' Leaving here keeps rowCount at whatever the caller passed.
		If stage <> Looks(0).NumStagesFinal Then Exit Sub
		rowCount = 0
		titleFlag = 0

		If rowCount = 0 Or titleFlag = 0 Then
			titleFlag = 1
			AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1125449) & stage.ToString & StringTable.ReadString(37224), 0, ReportSink)

			If SkipSummary = 0 Then 'if regular output
				' A PValueLowerOrUpper of 0 picks one side label and any other value picks the
				' other; the label is appended to the last header column.
				If Looks(stage).PValueLowerOrUpper = 0 Then
					pSide = StringTable.ReadString(85551)
				Else
					pSide = StringTable.ReadString(85614)
				End If

				AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(954416), 0, ReportSink)
				AutoReportModule.Invoke("", 0, StringTable.ReadString(830486), 0, StringTable.ReadString(1125574), 0, "", 0, "", 0, StringTable.ReadString(1125693) & pSide, 0, ReportSink)
				AutoReportModule.Invoke("", 0, StringTable.ReadString(834020), 0, StringTable.ReadString(1125706) & _outcomeLabel & StringTable.ReadString(1125737), 0, "", 0, StringTable.ReadString(1125768), 0, StringTable.ReadString(905604), 0, ReportSink)

				' Header wording for column 2 follows the same AlternativeHypo split as the
				' difference value below.
				Select Case Looks(0).AlternativeHypo
					Case 1
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1126662), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1125777), 0, StringTable.ReadString(1125794), 0, ReportSink)
					Case Else
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1126693), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1125777), 0, StringTable.ReadString(1125794), 0, ReportSink)
				End Select
			Else                      'simulation program
				AutoReportModule.AppendFormattedNumber("", 0, ReportSink, 3)
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125809), 0, ReportSink, 3)
			End If
		End If

		If SkipSummary = 0 Then '0=regular output;1=simulation output

			' Re-dimensioning clears every slot; columns start at index 1, and cells skipped
			' because M1.N is 0 stay unset.
			ReDim _rowValues(10)
			col = 0

			With Looks(stage)
				Select Case Looks(0).GSDesign

					Case 2, 3, 5, 6, 7, 8, 9 'symmetric two-sided tests or asymmetric
						col = col + 1
						_rowValues(col) = stage.ToString & StringTable.ReadString(195739)
					Case Else 'one-sided tests
						col = col + 1
						_rowValues(col) = stage.ToString

				End Select

				' With Diff 2.0 and NIM 0.5, AlternativeHypo 1 shows 1.5, any other value shows
				' 2.5.
				Select Case Looks(0).AlternativeHypo
					Case 1
						col = col + 1
						If .M1.N > 0 Then _rowValues(col) = ListSamples.FormatNumberValue(.Diff - Looks(0).NIM, _numberFormat)
					Case Else 'case 2
						col = col + 1

						If .M1.N > 0 Then _rowValues(col) = ListSamples.FormatNumberValue(.Diff + Looks(0).NIM, _numberFormat)
				End Select

				col = col + 1
				If .M1.N > 0 Then _rowValues(col) = ListSamples.FormatNumberValue(.DeltaCI(1), _numberFormat)
				col = col + 1
				If .M1.N > 0 Then _rowValues(col) = ListSamples.FormatNumberValue(.DeltaCI(2), _numberFormat)
				col = col + 1
				If .M1.N > 0 Then _rowValues(col) = ListSamples.FormatNumberValue(.Delta0, _numberFormat)
				col = col + 1
				' CILevelB is scaled to a percentage, so 0.95 is formatted as 95 followed by the
				' suffix text.
				If .M1.N > 0 Then _rowValues(col) = ListSamples.FormatNumberValue(.CILevelB * 100, _percentFormat) & StringTable.ReadString(29421)
			End With

			rowCount = rowCount + 1
			' Only columns 1 to 6 are sent, matching the six header columns written above.
			AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, ReportSink, "", 0)
			' Designs 7, 8 and 9 got the suffixed label on the first row but get a footer here
			' instead of a second row.
			Select Case Looks(0).GSDesign
				Case 2, 3, 5, 6 'symmetric two-sided tests or asymmetric

					' Rebuilding the array keeps first-row values from leaking into cells this row
					' leaves unset.
					ReDim _rowValues(10)
					col = 0
					With Looks(stage)
						col = col + 1
						_rowValues(col) = stage.ToString & StringTable.ReadString(976413)

						Select Case Looks(0).AlternativeHypo
							Case 1
								col = col + 1
								If .M1.N > 0 Then _rowValues(col) = ListSamples.FormatNumberValue(.Diff - Looks(0).NIM, _numberFormat)
							Case Else 'case 2
								col = col + 1
								If .M1.N > 0 Then _rowValues(col) = ListSamples.FormatNumberValue(.Diff + Looks(0).NIM, _numberFormat)

						End Select

						col = col + 1
						' The second row mirrors the first, using DeltaCI2, Delta02 and CILevelB2.
						If .M1.N > 0 Then _rowValues(col) = ListSamples.FormatNumberValue(.DeltaCI2(1), _numberFormat)
						col = col + 1
						If .M1.N > 0 Then _rowValues(col) = ListSamples.FormatNumberValue(.DeltaCI2(2), _numberFormat)
						col = col + 1
						If .M1.N > 0 Then _rowValues(col) = ListSamples.FormatNumberValue(.Delta02, _numberFormat)
						col = col + 1
						If .M1.N > 0 Then _rowValues(col) = ListSamples.FormatNumberValue(.CILevelB2 * 100, _percentFormat) & StringTable.ReadString(29421)
					End With

					rowCount = rowCount + 1
					AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, ReportSink, "", 0)

					' Footer text comes straight from this stage's DeltaOneStar and DeltaTwoStar.
					AutoReportModule.AddFooterText(Looks(stage).DeltaOneStar, 0, ReportSink, 0)
					AutoReportModule.AddFooterText(Looks(stage).DeltaTwoStar, 0, ReportSink, 0)

				Case 7, 8, 9
					AutoReportModule.AddFooterText(StringTable.ReadString(1126127), 0, ReportSink, 0)

			End Select

		End If

		' Applied for both regular and simulation output, after every row is appended, so the
		' whole block is laid out together.
		AutoReportModule.ApplyKeepTogetherLayout(ReportSink, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

	End Sub

#End Region


End Class
End Namespace
