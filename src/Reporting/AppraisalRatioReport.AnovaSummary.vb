' Writes the ANOVA-style sections of a ratio report into the shared `_outputState`: a summary
' table of four variance tests, a factor header and footer, one result row per effect and a total
' row. `FillResultRows` computes each effect's mean square, F ratio and upper-tail p-value from
' the class's `Betas` and `Order` arrays. Decisions in the result and total rows compare a value
' against `AxisMaximum`. The fields `Comment`, `Footer` and `_rowValues` are shared and
' overwritten per row, so each writer sets them before it appends.
Namespace Reporting
Partial Friend NotInheritable Class AppraisalRatioReport


	Private Sub WriteAnovaSummary()
		AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1382289), 0, _outputState)

		' The four test rows are written only when the first group size exceeds one; otherwise a
		' single explanatory row replaces them.
		If _groupSizes(1) > 1 Then
			Dim strHeading As String
			strHeading = StringTable.ReadString(1206740) & AxisMinimumText & StringTable.ReadString(37224)

			AutoReportModule.Invoke(StringTable.ReadString(939687), 0, StringTable.ReadString(918286), 0, "", 0, StringTable.ReadString(1382388), 0, _outputState)
			AutoReportModule.Invoke(StringTable.ReadString(917969), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(828110), 0, strHeading, 0, _outputState)

			' `Choose` maps `Faccept` 1 to an empty cell, 2 and 3 to the two verdict strings, and
			' yields `Nothing` for any other value.
			AutoReportModule.AppendValues(StringTable.ReadString(917995), 0, ListSamples.FormatNumberValue(CDbl(PooledVariance.FRatio), _ratioFormat.TestStats), _decimalPlaces, ListSamples.FormatNumberValue(CDbl(PooledVariance.FProb), _ratioFormat.PVals), _decimalPlaces, Choose(PooledVariance.Faccept, "", StringTable.ReadString(202328), StringTable.ReadString(202321)), 0, _outputState, "", 0)
			AutoReportModule.AppendValues(StringTable.ReadString(918058), 0, ListSamples.FormatNumberValue(CDbl(WelchVariance.FRatio), _ratioFormat.TestStats), _decimalPlaces, ListSamples.FormatNumberValue(CDbl(WelchVariance.FProb), _ratioFormat.PVals), _decimalPlaces, Choose(WelchVariance.Faccept, "", StringTable.ReadString(202328), StringTable.ReadString(202321)), 0, _outputState, "", 0)
			AutoReportModule.AppendValues(StringTable.ReadString(918101), 0, ListSamples.FormatNumberValue(CDbl(FisherVariance.FRatio), _ratioFormat.TestStats), _decimalPlaces, ListSamples.FormatNumberValue(CDbl(FisherVariance.FProb), _ratioFormat.PVals), _decimalPlaces, Choose(FisherVariance.Faccept, "", StringTable.ReadString(202328), StringTable.ReadString(202321)), 0, _outputState, "", 0)
			AutoReportModule.AppendValues(StringTable.ReadString(918160), 0, ListSamples.FormatNumberValue(CDbl(BartlettVariance.FRatio), _ratioFormat.TestStats), _decimalPlaces, ListSamples.FormatNumberValue(CDbl(BartlettVariance.FProb), _ratioFormat.PVals), _decimalPlaces, Choose(BartlettVariance.Faccept, "", StringTable.ReadString(202328), StringTable.ReadString(202321)), 0, _outputState, "", 0)
		Else
			AutoReportModule.WriteRow3(StringTable.ReadString(1382435), 0, _outputState, False, False, "", StringTable.ReadString(50523), 0)
		End If

		' Column 4 is left-justified before the block layout is applied, so the verdict text is
		' aligned for both branches.
		AutoReportModule.SetColumnJustificationAt(4, MatrixPrintHelpers.Defaults.Left, _outputState)
		AutoReportModule.ApplyKeepTogetherLayout(_outputState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub

	''' <summary>
	''' The header and the footer set the same title, built from the display name of the first
	''' factor.
	''' </summary>
	Private Sub WriteFactorHeader()
		AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1382595) & ProcDataHelpers.GetVarDisplayName(FactorList(1), Marker, 0), 0, _outputState)

		AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(949166), 0, "", 0, _outputState)
		AutoReportModule.Invoke(StringTable.ReadString(917969), 0, StringTable.ReadString(830729), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1206740) & AxisMaximumText & StringTable.ReadString(37224), 0, _outputState)
	End Sub

	Private Sub WriteFactorFooter()
		AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1382595) & ProcDataHelpers.GetVarDisplayName(FactorList(1), Marker, 0), 0, _outputState)

		AutoReportModule.WriteRow3(StringTable.ReadString(1382654), 0, _outputState, False, False, "", StringTable.ReadString(50523), 0)
		AutoReportModule.ApplyKeepTogetherLayout(_outputState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub

	Private Sub WriteTotalRow()
		' `Comment` is a shared field that `FillResultRows` also overwrites, so it is reset here
		' before the total label is built.
		If HasNotes <> 0 Then
			Comment = StringTable.ReadString(195739)
		Else
			Comment = ""
		End If

		Dim strDecision As String
		' The comparison is strict, so a value equal to `AxisMaximum` takes the second decision
		' string.
		If RegressionOptionsValue.ResidualMean < AxisMaximum Then
			strDecision = StringTable.ReadString(1382798)
		Else
			strDecision = StringTable.ReadString(1382863)
		End If

		AutoReportModule.AppendValues(StringTable.ReadString(1382942) & Comment, 0, ListSamples.FormatNumberValue(RegressionOptionsValue.ResidualSum, _ratioFormat.TestStats), _decimalPlaces, ListSamples.FormatNumberValue(RegressionOptionsValue.ResidualMean, _ratioFormat.PVals), _decimalPlaces, strDecision, 0, _outputState, "", 0)
	End Sub

	Private Sub RenderTotals()
		WriteTotalRow()
	End Sub

	Private Sub FillResultRows()

		Dim intDF As Integer
		Dim intRow As Integer
		Dim dblDF2 As Double
		Dim dblDF1 As Double

		' Each effect row runs up to `StartIndex - 1`, so a `StartIndex` of 1 or less appends no
		' rows.
		For intRow = 1 To FactorEntryValue.StartIndex - 1
			' `ReDim` without `Preserve` clears slots 0 to 8 for each row, so a skipped test
			' leaves empty cells instead of the previous row's values.
			ReDim _rowValues(8)
			Footer = StringTable.ReadString(2962)
			intDF = Order(intRow)

			If Repetitions = 1 Then
				Footer = StringTable.ReadString(920034) & ProcDataHelpers.GetVarDisplayName(FactorList(1), Marker, 0) & StringTable.ReadString(37224)
			Else
				Footer = StringTable.ReadString(834767)
			End If

			_rowValues(1) = Footer
			_rowValues(2) = intDF
			_rowValues(3) = ListSamples.FormatNumberValue(Betas(intRow), _ratioFormat.TestStats)

			' A zero or negative degrees of freedom skips the mean square and the test, which
			' avoids dividing by zero.
			If intDF > 0 Then
				' The mean square is the sum divided by its degrees of freedom, for example 12 / 3
				' = 4.
				Deviation = Betas(intRow) / intDF
				_rowValues(4) = ListSamples.FormatNumberValue(Deviation, _ratioFormat.RatioStats)

				PatternTables.ResolveLabel(intRow, FactorEntryValue.StartIndex, RowNames, GridLabels, Decimals, Unit)

				' The value of `Decimals` after the call picks the denominator row; zero or less
				' means no F test for this row.
				If Decimals > 0 Then
					' When it points at `StartIndex`, `Sigma` is the denominator with `Width`
					' degrees of freedom; a `Width` of 0 forces the denominator to 0 so the test
					' is skipped.
					If Decimals = FactorEntryValue.StartIndex Then
						UpperBound = Sigma
						dblDF2 = FactorEntryValue.Width
						If dblDF2 = 0 Then
							UpperBound = 0
						End If
					Else
						dblDF2 = Order(Decimals)
						If dblDF2 > 0 Then
							UpperBound = Betas(Decimals) / Order(Decimals)
						Else
							UpperBound = 0
						End If
					End If

					' A positive denominator is required, so no division by zero or by a negative
					' value can occur.
					If UpperBound > 0 Then
						' Example: a mean square of 4 over a denominator of 2 gives F = 2 with
						' `dblDF1` = 3.
						Q1 = Deviation / UpperBound
						dblDF1 = intDF
						Scale = DistributionFunctions.FDistributionCdf(Q1, dblDF1, dblDF2)
						' The p-value is the upper tail, 1 − CDF, and an F of zero or less is
						' given p = 1.
						If Q1 > 0 Then
							Scale = 1 - Scale
						Else
							Scale = 1
						End If

						_rowValues(5) = ListSamples.FormatNumberValue(Q1, _ratioFormat.TestStats)
						_rowValues(6) = ListSamples.FormatNumberValue(Scale, _ratioFormat.PVals)

						If Scale < AxisMaximum Then
							_rowValues(7) = StringTable.ReadString(1382991)
						Else
							_rowValues(7) = StringTable.ReadString(1383052)
						End If

						' The power column is filled only when this global setting is nonzero.
						If GlobalSettings.UpdateDownloadCount <> 0 Then
							_rowValues(8) = ListSamples.FormatNumberValue(DistributionFunctions.NoncentralFPower(Q1, dblDF1, dblDF2, FactorEntryValue.Height, LowerLimit), _ratioFormat.PVals)
						End If
					End If
				End If
			End If

			If HasNotes <> 0 Then
				Comment = StringTable.ReadString(976413)
			Else
				Comment = ""
			End If

			' Only slots 5 to 7 are written, and they stay `Nothing` when any guard above skipped
			' the test.
			AutoReportModule.AppendValues(StringTable.ReadString(1383127) & Comment, 0, _rowValues(5), _decimalPlaces, _rowValues(6), _decimalPlaces, _rowValues(7), 0, _outputState, "", 0)
		Next

	End Sub

End Class
End Namespace
