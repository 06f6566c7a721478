' Writes a rank-correlation section into MainReport. It computes KendallTau from XValues and
' YValues, writes a heading and column titles, then appends one result row whose contents depend
' on ReportFormat. With ReportFormat 0, the limits come from ComputeTailProbability. Otherwise
' they come from ComputeZDifferenceAlt, and the labels carry ConfidenceCoefficient. Both rows end
' with a verdict comparing KendallUpperLimit with SignificanceLevel, and the finished block is
' then formatted as one unit.
Imports System.Math

Namespace Reporting
Partial Friend NotInheritable Class RegressionAnalysis2

	' Variables that are class-level because they may be referenced in subs outside of this routine or they need to persist across successive calls.


	Private Sub WriteMomentTable()

		' KendallTau and KendallLowerLimit are read when the row is built below, so this call must
		' come first.
		RegressionReport3.ComputeRankCorrelation(CInt(Regression.SampleCount), XValues, YValues, KendallTau, KendallLowerLimit)

		' Set the state to the first state.
		StepCounter = 0
		' StepCounter is set to 0 on the line above, so this heading block runs on every call.
		If StepCounter = 0 Then

			' Write out the section heading.
			ChartHelpers.PollForCancel()
			AutoReportModule.SetReportTitleOnly(StringTable.ReadString(983621), 0, MainReport)

			' Write the report column titles for this report.
			If ReportFormat = 0 Then
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(983391), 0, MainReport, 3)
			Else
				' The title for the non-zero format shows the confidence coefficient in use.
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(983410) & ConfidenceCoefficient, 0, MainReport, 3)
			End If
			AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(983427), 0, MainReport)
			AutoReportModule.Invoke(StringTable.ReadString(823507), 0, StringTable.ReadString(983299), 0, "", 0, "", 0, "", 0, StringTable.ReadString(822485), 0, MainReport)
			' The final column title embeds SignificanceLevel, which the verdict in column 6 is
			' tested against.
			AutoReportModule.Invoke(StringTable.ReadString(823530), 0, StringTable.ReadString(203780), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(823047), 0, StringTable.ReadString(828110), 0,
									StringTable.ReadString(918874) & SignificanceLevel & StringTable.ReadString(244240), 0, MainReport)
		End If

		' Increment the state
		StepCounter = StepCounter + 1

		If ReportFormat = 0 Then
			RegressionReport3.ComputeTailProbability(ModelKind, KendallLowerLimit, KendallUpperLimit)
			' Object(8) allocates indices 0 to 8; only indices 1 to 6 are filled and printed.
			RowCells = New Object(8) {}

			' ModelKind 0 and 1 each get their own label, and every other value shares a third.
			Select Case ModelKind
				Case 0
					RowCells(1) = StringTable.ReadString(983484)
				Case 1
					RowCells(1) = StringTable.ReadString(983495)
				Case Else
					RowCells(1) = StringTable.ReadString(983506)
			End Select

			RowCells(2) = ListSamples.FormatNumberValue(KendallTau, Regression.FormatSlope)
			RowCells(3) = Regression.SampleCount
			RowCells(4) = ListSamples.FormatNumberValue(KendallLowerLimit, Regression.FormatTStatistic)
			RowCells(5) = ListSamples.FormatNumberValue(KendallUpperLimit, Regression.FormatProbability)

			' -1.7E+308 marks an upper limit with no value, and the verdict cell is left empty.
			' Otherwise a value of 0.03 against a level of 0.05 takes the first string, and so
			' does an exact tie.
			If KendallUpperLimit <> -1.7E+308 Then
				If KendallUpperLimit <= SignificanceLevel Then
					RowCells(6) = StringTable.ReadString(202321)
				Else
					RowCells(6) = StringTable.ReadString(202328)
				End If
			Else
				RowCells(6) = ""
			End If

			' Print out the line.
			AutoReportModule.AppendValues(RowCells(1), 0, RowCells(2), 0, RowCells(3), 0, RowCells(4), 0, RowCells(5), 0, RowCells(6), 0, MainReport, "", 0)
		Else
			' This branch fills both limits from the sample count, tau and ConfidenceCoefficient.
			RegressionReport3.ComputeZDifferenceAlt(Regression.SampleCount, ModelKind, KendallTau, ConfidenceCoefficient, KendallLowerLimit, KendallUpperLimit)

			RowCells = New Object(8) {}

			Select Case ModelKind
				Case 0
					RowCells(1) = StringTable.ReadString(983517) & ConfidenceCoefficient
				Case 1
					RowCells(1) = StringTable.ReadString(983526) & ConfidenceCoefficient
				Case Else
					RowCells(1) = StringTable.ReadString(983535) & ConfidenceCoefficient
			End Select

			RowCells(2) = ListSamples.FormatNumberValue(KendallTau, Regression.FormatSlope)
			RowCells(3) = Regression.SampleCount
			RowCells(4) = ListSamples.FormatNumberValue(KendallLowerLimit, Regression.FormatTStatistic)
			RowCells(5) = ListSamples.FormatNumberValue(KendallUpperLimit, Regression.FormatProbability)

			' This uses the same verdict rule and sentinel as the other format.
			If KendallUpperLimit <> -1.7E+308 Then
				If KendallUpperLimit <= SignificanceLevel Then
					RowCells(6) = StringTable.ReadString(202321)
				Else
					RowCells(6) = StringTable.ReadString(202328)
				End If
			Else
				RowCells(6) = ""
			End If

			' Print out the line.
			AutoReportModule.AppendValues(RowCells(1), 0, RowCells(2), 0, RowCells(3), 0, RowCells(4), 0, RowCells(5), 0, RowCells(6), 0, MainReport, "", 0)
		End If

		' Column 6 holds the verdict text and is left-justified.
		AutoReportModule.SetColumnJustificationAt(6, MatrixPrintHelpers.Defaults.Left, MainReport)

		' The heading, titles and row are laid out as one block that is kept together.
		AutoReportModule.ApplyKeepTogetherLayout(MainReport, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

	End Sub

End Class
End Namespace
