' Writes two report sections into the shared _outputState through AutoReportModule: a list of
' values removed from the ratio analysis, and a table of normality test results. WriteRatioReport
' either writes a title with a note on the active ratio bounds when Wins is below 1, or loops over
' RemovedValues(1) to RemovedValues(Wins), writing the heading block once on the first pass and
' then one row per entry. _showHeader decides whether a group column appears, and it changes the
' header and the row calls together so their column counts match. Both methods end with
' ApplyKeepTogetherLayout to lay out the block they have just written.
Imports System.Math
Imports ZENDEZO.Enums
Imports VB = Microsoft.VisualBasic

Namespace Reporting
Partial Friend NotInheritable Class AppraisalRatioReport

#Region "STANDARD_ACTIONS"
	''' <summary>
	''' Rebuilt for every row. Index 0 is never filled; slots 1 to 4 hold the row label, group,
	''' scaled ratio and reason text.
	''' </summary>
	Dim _rowValues As Object()
	Private Sub WriteRatioReport()

		Dim tStr As String

		' With no removed values there are no rows. The title still goes out, followed by either a
		' description of the active bounds or the message from entry 1381678.
		If Wins < 1 Then
			AutoReportModule.SetReportTitleOnly(StringTable.ReadString(750118), 0, _outputState)
			If RatioBoundary.MinRatioFlag = 1 Or RatioBoundary.MaxRatioFlag = 1 Or Lanes = 1 Then
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1381338), 0, _outputState, 3)
				If RatioBoundary.MinRatioFlag = 1 Then
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1381423) & RatioBoundary.MinRatio, 0, _outputState, 3)
				End If
				If RatioBoundary.MaxRatioFlag = 1 Then
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1381486) & RatioBoundary.MaxRatio, 0, _outputState, 3)
				End If
				If Lanes = 1 Then AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1381549) & Threshold & StringTable.ReadString(1381624) & Threshold & StringTable.ReadString(1381663), 0, _outputState, 3)
			Else
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1381678), 0, _outputState, 3)
			End If
			AutoReportModule.AppendValues(StringTable.ReadString(1381793), 0, _outputState, "")
		Else
			' Quota2 works as a first-pass flag. It starts at 0, and the header block is written
			' only while it is 0; it is then set to 1, so that block precedes the first row once.
			Quota2 = 0
			' RemovedValues is read 1-based, so it must hold entries at indexes 1 through Wins.
			For Level = 1 To Wins
				If Quota2 = 0 Then
					AutoReportModule.SetReportTitleOnly(StringTable.ReadString(750118), 0, _outputState)
					AutoReportModule.AppendFormattedNumber("", 0, _outputState, 3)
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1381338), 0, _outputState, 3)
					If RatioBoundary.MinRatioFlag = 1 Then
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1381423) & RatioBoundary.MinRatio, 0, _outputState, 3)
					End If
					If RatioBoundary.MaxRatioFlag = 1 Then
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1381486) & RatioBoundary.MaxRatio, 0, _outputState, 3)
					End If
					If Lanes = 1 Then AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1381549) & Threshold & StringTable.ReadString(1381624) & Threshold & StringTable.ReadString(1381663), 0, _outputState, 3)
					AutoReportModule.AppendFormattedNumber("", 0, _outputState, 3)
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1381844), 0, _outputState, 3)
					' With _showHeader, the header gains a column titled with the display name of
					' FactorList(1). The rows at the AppendValues call below add _rowValues(2) to
					' match.
					If _showHeader = True Then
						AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(856254), 0, "", 0, _outputState)
						AutoReportModule.Invoke(StringTable.ReadString(1381998), 0, ProcDataHelpers.GetVarDisplayName(FactorList(1), Marker, 0), 0, StringTable.ReadString(850397), 0, StringTable.ReadString(905277), 0, _outputState)
					Else
						AutoReportModule.Invoke("", 0, StringTable.ReadString(856254), 0, "", 0, _outputState)
						AutoReportModule.Invoke(StringTable.ReadString(1381998), 0, StringTable.ReadString(850397), 0, StringTable.ReadString(905277), 0, _outputState)
					End If
					Quota2 = 1
				End If
				_rowValues = {Nothing, Nothing, Nothing, Nothing, Nothing}
				_rowValues(1) = ListSamples.FormatNumberValue(RemovedValues(Level).Row, GlobalSettings.RowHeaders(0))
				_rowValues(2) = RemovedValues(Level).Group
				' The stored ratio is multiplied by Multiplier before formatting. For example, a
				' Multiplier of 100 and a ratio of 0.25 give 25 in the chosen format.
				_rowValues(3) = ListSamples.FormatNumberValue(Multiplier * RemovedValues(Level).RatioValue, _ratioFormat.RatioStats)
				' When both reasons are present, they are joined as Reason1, separator 1382009,
				' Reason2. When only one is present, it is used alone.
				If RemovedValues(Level).Reason1 <> "" Then
					tStr = RemovedValues(Level).Reason1
					If RemovedValues(Level).Reason2 <> "" Then
						tStr = tStr & StringTable.ReadString(1382009) & RemovedValues(Level).Reason2
					End If
				Else
					If RemovedValues(Level).Reason2 <> "" Then tStr = RemovedValues(Level).Reason2
				End If
				_rowValues(4) = StringTable.ReadString(984754) & tStr
				If _showHeader = True Then
					AutoReportModule.AppendValues(_rowValues(1), 2, _rowValues(2), 2, _rowValues(3), 2, _rowValues(4), 2, _outputState, "", 0)
				Else
					AutoReportModule.AppendValues(_rowValues(1), 2, _rowValues(3), 2, _rowValues(4), 2, _outputState, "", 0)
				End If
			Next Level
		End If
		' Runs after either branch, so the title-only output and the full table are both laid out
		' as one block.
		AutoReportModule.ApplyKeepTogetherLayout(_outputState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, _Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
	End Sub
	Private Sub WriteNormalityTests()
		AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1382020), 0, _outputState)
		Dim Tstr1 As String
		' Wraps FourthLabel between two table strings to form the fourth column heading.
		Tstr1 = StringTable.ReadString(1206740) & FourthLabel & StringTable.ReadString(37224)
		AutoReportModule.Invoke(StringTable.ReadString(1382109), 0, StringTable.ReadString(918286), 0, "", 0, StringTable.ReadString(1382150), 0, _outputState)
		AutoReportModule.Invoke(StringTable.ReadString(1382185), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(828110), 0, Tstr1, 0, _outputState)
		Dim J As String
		Dim K As String
		' ClassifyBound sets Rounds from the statistic and its probability. Choose(Rounds, ...)
		' then picks the fourth-column text: 1 gives an empty string, 2 gives entry 202321 and 3
		' gives entry 202328. Choose returns Nothing for an index outside 1 to 3.
		MultiGroupAnalysis.ClassifyBound(NormTest.SkewnessB1Z, NormTest.Sb1Prob, Extra, [Default], ScaleFactor, Rounds)
		J = ListSamples.FormatNumberValue(NormTest.SkewnessB1Z, _ratioFormat.TestStats)
		K = ListSamples.FormatNumberValue(NormTest.Sb1Prob, _ratioFormat.PVals)
		AutoReportModule.AppendValues(StringTable.ReadString(844524), 0, J, _decimalPlaces, K, _decimalPlaces, Choose(Rounds, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, _outputState, "", 0)
		' Same pattern for kurtosis, reusing J, K and Rounds, which the next call overwrites.
		MultiGroupAnalysis.ClassifyBound(NormTest.KurtosisB2Z, NormTest.B2prob, Extra, [Default], ScaleFactor, Rounds)
		J = ListSamples.FormatNumberValue(NormTest.KurtosisB2Z, _ratioFormat.TestStats)
		K = ListSamples.FormatNumberValue(NormTest.B2prob, _ratioFormat.PVals)
		AutoReportModule.AppendValues(StringTable.ReadString(844551), 0, J, _decimalPlaces, K, _decimalPlaces, Choose(Rounds, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, _outputState, "", 0)
		MultiGroupAnalysis.ClassifyBound(NormTest.OmniK, NormTest.OmniProb, Extra, [Default], ScaleFactor, Rounds)
		J = ListSamples.FormatNumberValue(NormTest.OmniK, _ratioFormat.TestStats)
		K = ListSamples.FormatNumberValue(NormTest.OmniProb, _ratioFormat.PVals)
		AutoReportModule.AppendValues(StringTable.ReadString(1382226), 0, J, _decimalPlaces, K, _decimalPlaces, Choose(Rounds, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, _outputState, "", 0)
		' Only column 4, the classification text, is left-justified; the block layout below
		' centers the rest.
		AutoReportModule.SetColumnJustificationAt(4, MatrixPrintHelpers.Defaults.Left, _outputState)
		AutoReportModule.ApplyKeepTogetherLayout(_outputState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, _Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
	End Sub


#End Region

End Class
End Namespace
