' Scans the filtered rows, keeps those with a usable weight, class value and response values, and
' compares two classes (rows whose class cell equals Caption versus all others) for each response
' variable, separately within each group when a grouping variable is set. Accepted rows become
' Points entries holding values, weight, class indicator and group text. After the scan the groups
' are reordered and each point gets its group Position. Per group and variable the code then
' builds per-class weighted summaries, pairwise scores between the classes from
' EffectSizeCalculator.ResolveTieBreak, per-class pair statistics and a combined ScatterMatrix.
' Everything lands in Series, which goes with Range to EffectSizeCalculator.ComputeEffectEstimates
' at the end; an empty scan sets Footer and returns early.
Namespace Reporting
Partial Friend NotInheritable Class CorrelationAnalysis2

	''' <summary>
	''' Works through class-level fields rather than locals: Step, MaxY, MinY, Unit and Samples are
	''' scratch values reused per row, and Range both supplies the inputs and receives counts such
	''' as NumObs, NumGroups and ReportCount.
	''' </summary>
	Private Sub RunAnalysis()
		' Values is 1-based and parallel to Range.VarList; each entry's VarNo indexes the raw row
		' buffer Items filled below.
		ReDim Values(Range.TotalVars)

		For Offset = 1 To Range.TotalVars
			Values(Offset) = Range.VarList(Offset).Var.Clone()
		Next Offset

		' Points and the group tables are sized to NumRows, the most rows that could be accepted
		' or distinct groups that could appear, so nothing is resized during the scan.
		ReDim Points(Range.NumRows)
		Range.NumObs = 0
		Range.NumGroups = 0
		ReDim Range.GroupValues(Range.NumRows)
		ReDim Range.GroupLabels(Range.NumRows)

		For GridSpacing = 1 To Range.NumRows
			' Cancellation is polled once every 50 rows, not on every row.
			If GridSpacing Mod 50 = 0 Then
				ChartHelpers.PollForCancel()
			End If
			' Rows the filter hides are skipped entirely and never counted in NumObs.
			If FilterEvaluator.CanShowRow(GridSpacing, True) Then
				ProcDataHelpers.LoadRowValuesOrBlank(GridSpacing, Range.TotalVars, Values, Items, Margin)
				' Get the weight and verify, if available
				[Step] = 0
				' A missing weight or a weight below 1.0 drops the row; otherwise MaxY becomes the
				' point's Strength. A weight of 0.5 excludes the row, while 2.0 makes it count
				' twice in every weighted sum.
				If Range.WeightIndex > 0 Then
					If Values(Range.WeightIndex).IsMissing Then
						[Step] = 1
					Else
						MaxY = CDbl(Items(Values(Range.WeightIndex).VarNo))
						If MaxY < 1.0 Then [Step] = 1
					End If
				Else
					' Without a weight variable every row weighs 1.0.
					MaxY = 1.0
				End If
				' Determine if row is excluded
				If Values(Range.ClassIndex).IsMissing Or [Step] = 1 Then
					' A missing class value drops the row, as does a weight already rejected
					' above.
					[Step] = 1
				Else
					' The class indicator is 1.0 when the value of the class cell
					' equals Caption, otherwise 0.0. It is stored as Increment and splits every
					' later sum into two classes.
					If Items(Values(Range.ClassIndex).VarNo) = Caption Then
						MinY = 1.0
					Else
						MinY = 0.0
					End If
				End If
				If [Step] = 0 Then
					' Samples is reallocated per accepted row so no value carries over from the
					' previous row.
					ReDim Samples(Range.NumVars)
					LineCount = 0

					For Offset = 1 To Range.NumVars
						Rows = Range.FirstVarIndex + Offset - 1
						' LineCount counts response cells equal to -1.7E+308; such cells stay in
						' Samples but are skipped by every later sum.
						If Items(Values(Rows).VarNo) = -1.7E+308 Then LineCount = LineCount + 1
						Samples(Offset) = CDbl(Items(Values(Rows).VarNo))
					Next Offset

					' A row is dropped when every response holds -1.7E+308. Without grouping and
					' with more than one response, a single such cell drops it, so all variables
					' share the same rows; with grouping, only the affected variables skip it.
					If LineCount = Range.NumVars Then [Step] = 1
					If Range.GroupIndex = 0 And Range.NumVars > 1 Then
						If LineCount > 0 Then [Step] = 1
					End If
				End If

				If [Step] = 0 And Range.GroupIndex > 0 Then
					' Group text is trimmed, and a blank group value drops the row.
					Unit = Trim(Items(Values(Range.GroupIndex).VarNo))
					If Len(Unit) = 0 Then
						[Step] = 1
					Else
						Columns = 0
						' Groups match case-insensitively, so differently cased spellings share
						' one group and the first spelling seen is kept.
						For Top = 1 To Range.NumGroups
							If UCase(Unit) = UCase(Range.GroupValues(Top)) Then
								Columns = Top
								Exit For
							End If
						Next Top
						If Columns = 0 Then
							Range.NumGroups = Range.NumGroups + 1
							Range.GroupValues(Range.NumGroups) = Unit
							' This label is rebuilt after the groups are reordered below.
							Range.GroupLabels(Range.NumGroups) = ProcDataHelpers.FormatValue(Unit, Range.VarList(Range.GroupIndex))
						End If
					End If
				Else
					' Unit is blank for ungrouped or excluded rows; excluded rows never use it.
					Unit = ""
				End If
				If [Step] = 0 Then
					Range.NumObs = Range.NumObs + 1
					' Each point keeps weight in Strength, class indicator in Increment, group
					' text in Note and response values in Scales; Candidates and Alternatives
					' start at zero and are filled by the pairwise pass later.
					With Points(Range.NumObs)
						ReDim .Scales(Range.NumVars)
						ReDim .Candidates(Range.NumVars)
						ReDim .Alternatives(Range.NumVars)
						.Note = Unit
						.Strength = MaxY
						.Increment = MinY

						For Offset = 1 To Range.NumVars
							.Scales(Offset) = Samples(Offset)
						Next Offset

					End With
				End If
			End If
		Next GridSpacing

		' Ungrouped analyses still use one group, so Series(1) and Position 1 exist.
		If Range.NumGroups = 0 Then
			Range.NumGroups = 1
		End If

		' Verify there is at least one observation.
		If Range.NumObs < 1 Then
			' Returns before Series is built or ComputeEffectEstimates is called, leaving only
			' this Footer text.
			Footer = "No observations were found"
			Exit Sub
		End If

		If Range.GroupIndex > 0 Then
			' ReorderStrings changes the order of GroupValues, so labels are rebuilt to match and
			' Positions are assigned only after this step.
			CellClassifier.ReorderStrings(Values(Range.GroupIndex).VarNo, Range.NumGroups, Range.GroupValues)
			For Top = 1 To Range.NumGroups
				Range.GroupLabels(Top) = ProcDataHelpers.FormatValue(Range.GroupValues(Top), Range.VarList(Range.GroupIndex))
			Next Top
			' ReportCount is the group count when grouped, otherwise the number of response
			' variables.
			Range.ReportCount = Range.NumGroups
		Else
			Range.ReportCount = Range.NumVars
		End If
		For Left = 1 To Range.NumObs
			If Range.GroupIndex > 0 Then
				With Points(Left)
					For Top = 1 To Range.NumGroups
						' Uses the same case-insensitive comparison as the scan, so every point
						' finds its group.
						If UCase(Range.GroupValues(Top)) = UCase(.Note) Then
							.Position = Top
							Exit For
						End If
					Next Top
				End With
			Else
				Points(Left).Position = 1
			End If
		Next Left

		' One Series entry per group; each NumVars by NumVars matrix starts at zero, which the
		' accumulation loops below rely on.
		ReDim Series(Range.NumGroups)
		For Index = 1 To Range.NumGroups
			With Series(Index)
				ReDim .Totals(Range.NumVars)
				ReDim .ScatterMatrix(Range.NumVars, Range.NumVars)
				ReDim .CovarianceMatrix(Range.NumVars, Range.NumVars)
				ReDim .CorrelationMatrix(Range.NumVars, Range.NumVars)
				ReDim .Hat(Range.NumVars, Range.NumVars)
				ReDim .Projection(Range.NumVars, Range.NumVars)
				ReDim .PairCorrelations(Range.NumVars, Range.NumVars)
				ReDim .PairCovariances(Range.NumVars, Range.NumVars)
			End With
		Next Index

		For Index = 1 To Range.NumGroups
			With Series(Index)
				ReDim .Groups(Range.NumVars)
				For Offset = 1 To Range.NumVars
					With .Groups(Offset)
						ReDim .Scales(Range.NumObs)
						ReDim .Centers(Range.NumObs)
						ReDim .Spreads(Range.NumObs)
						ReDim .Predictions(Range.NumObs)
						ReDim .Leverage(Range.NumObs)
						ReDim .Residuals(Range.NumObs)
						ReDim .Variances(Range.NumObs)
						' With one group the labels are just the variable name; with several, the
						' grouping variable name and group label are appended.
						If Range.NumGroups <= 1 Then
							.LabelX = Range.ResponseVars(Offset).VarNameLabel
							.LabelY = .LabelX
						Else
							.LabelX = Range.ResponseVars(Offset).VarNameLabel & " " & Range.GroupVars(1).VarNameLabel & " " & Range.GroupLabels(Index)
							.LabelY = Range.GroupVars(1).VarNameLabel & " " & Range.GroupLabels(Index)
						End If
					End With
				Next Offset
			End With
		Next Index

		' Each point is appended, per variable, to three lists of its group: all rows
		' (DegreesFree, Scales, Leverage, class in Predictions), class 0 (DegreesModel, Centers,
		' Residuals) and class 1 (DegreesTotal, Spreads, Variances). Values of -1.7E+308 are left
		' out, so counts can differ by variable; arrays sized NumObs fit because each counter
		' rises at most once per point.
		For GridSpacing = 1 To Range.NumObs
			Index = Points(GridSpacing).Position
			For Offset = 1 To Range.NumVars
				If Points(GridSpacing).Scales(Offset) <> -1.7E+308 Then
					With Series(Index).Groups(Offset)
						.DegreesFree = .DegreesFree + 1
						.Scales(.DegreesFree) = Points(GridSpacing).Scales(Offset)
						.Predictions(.DegreesFree) = Points(GridSpacing).Increment
						.Leverage(.DegreesFree) = Points(GridSpacing).Strength
						If Points(GridSpacing).Increment = 0.0 Then
							.DegreesModel = .DegreesModel + 1
							.Centers(.DegreesModel) = Points(GridSpacing).Scales(Offset)
							.Residuals(.DegreesModel) = Points(GridSpacing).Strength
						Else
							.DegreesTotal = .DegreesTotal + 1
							.Spreads(.DegreesTotal) = Points(GridSpacing).Scales(Offset)
							.Variances(.DegreesTotal) = Points(GridSpacing).Strength
						End If
					End With
				End If
			Next Offset
		Next GridSpacing

		For Index = 1 To Range.NumGroups
			For Offset = 1 To Range.NumVars
				With Series(Index).Groups(Offset)
					' Each call summarizes one weighted list: all rows, class 0, class 1. The
					' class-1 call writes into this record's own Totals, which is distinct from
					' Series(Index).Totals used later.
					Call ChartHelpers.AggregateWeightedValues(.DegreesFree, .Scales, .Leverage, .RowCount, .Ranks, .Weights, .SumSquares)
					Call ChartHelpers.AggregateWeightedValues(.DegreesModel, .Centers, .Residuals, .ColumnCount, .Scores, .Means, .MeanSquare)
					Call ChartHelpers.AggregateWeightedValues(.DegreesTotal, .Spreads, .Variances, .StageIndex, .Offsets, .Totals, .RootMeanSquare)
					' Both class summaries feed ComputeRegressionMoments; YValues(1) becomes the
					' coefficient and StdError is Sqrt(|XValues(2)| / (MaxX - 1)), so XValues(2) =
					' 8 and MaxX = 5 give about 1.414. MaxX of 1 or less gives 0 instead of
					' dividing by zero or a negative.
					Call RegressionReport3.ComputeRegressionMoments(.ColumnCount, MaxX, 1, .Scores, .Means, 2, XValues, YValues, Panel)
					.FirstFit.Coefficient = YValues(1)
					If MaxX > 1.0 Then
						.FirstFit.StdError = Math.Sqrt(Math.Abs(XValues(2)) / (MaxX - 1.0))
					Else
						.FirstFit.StdError = 0.0
					End If
					Call RegressionReport3.ComputeRegressionMoments(.StageIndex, MaxX, 2, .Offsets, .Totals, 1, XValues, YValues, Panel)
					.SecondFit.Coefficient = YValues(1)
					If MaxX > 1.0 Then
						.SecondFit.StdError = Math.Sqrt(Math.Abs(XValues(2)) / (MaxX - 1.0))
					Else
						.SecondFit.StdError = 0.0
					End If
				End With
			Next Offset
		Next Index

		' CovarianceMatrix sums class-0 weight and CorrelationMatrix class-1 weight for each
		' variable pair where both values are present, so the diagonals are per-variable class
		' weight totals. Only the upper triangle is summed and then copied across.
		For Left = 1 To Range.NumObs
			Index = Points(Left).Position
			For Width = 1 To Range.NumVars
				For Gap = Width To Range.NumVars
					If Not (Points(Left).Scales(Width) = -1.7E+308) And Not (Points(Left).Scales(Gap) = -1.7E+308) Then
						If Points(Left).Increment = 0.0 Then
							Series(Index).CovarianceMatrix(Width, Gap) = Series(Index).CovarianceMatrix(Width, Gap) + Points(Left).Strength
							If Width <> Gap Then Series(Index).CovarianceMatrix(Gap, Width) = Series(Index).CovarianceMatrix(Width, Gap)
						Else
							Series(Index).CorrelationMatrix(Width, Gap) = Series(Index).CorrelationMatrix(Width, Gap) + Points(Left).Strength
							If Width <> Gap Then
								Series(Index).CorrelationMatrix(Gap, Width) = Series(Index).CorrelationMatrix(Width, Gap)
							End If
						End If
					End If
				Next Gap
			Next Width

			' Every class-1 point is paired with every class-0 point in its group; each
			' ResolveTieBreak score (class-0 value first) is weighted by both weights and added to
			' Series(Index).Totals. This pass grows with the square of NumObs.
			If Points(Left).Increment = 1.0 Then
				For Height = 1 To Range.NumObs
					If Points(Height).Increment = 0.0 And Index = Points(Height).Position Then
						For Offset = 1 To Range.NumVars
							MinX = EffectSizeCalculator.ResolveTieBreak(Range.TieMethod, Points(Height).Scales(Offset), Points(Left).Scales(Offset))
							If MinX <> -1.7E+308 Then
								Series(Index).Totals(Offset) = Series(Index).Totals(Offset) + MinX * Points(Left).Strength * Points(Height).Strength
							End If
						Next Offset
					End If
				Next Height
			End If
		Next Left

		For Index = 1 To Range.NumGroups
			For Offset = 1 To Range.NumVars
				With Series(Index)
					If .CovarianceMatrix(Offset, Offset) > 0.0 And .CorrelationMatrix(Offset, Offset) > 0.0 Then
						' Dividing by both class weight totals makes this a weighted mean over all
						' pairs: class-0 weights 1 and 2 (total 3) against one class-1 weight 2
						' give pair weights 2 + 4 = 6 = 3 × 2. An empty class leaves the mean at
						' 0.
						.Totals(Offset) = .Totals(Offset) / .CovarianceMatrix(Offset, Offset) / .CorrelationMatrix(Offset, Offset)
					Else
						.Totals(Offset) = 0.0
					End If
				End With
			Next Offset
		Next Index

		' Each point's Candidates (class 0) or Alternatives (class 1) become its weighted mean
		' score against the other class in its group, divided by that class's weight total.
		' ResolveTieBreak gets the class-0 value first in both branches, so scores point the same
		' way as in Totals.
		For Left = 1 To Range.NumObs
			Index = Points(Left).Position
			If Points(Left).Increment = 0.0 Then
				For Height = 1 To Range.NumObs
					If Points(Height).Increment = 1.0 And Index = Points(Height).Position Then
						For Offset = 1 To Range.NumVars
							MinX = EffectSizeCalculator.ResolveTieBreak(Range.TieMethod, Points(Left).Scales(Offset), Points(Height).Scales(Offset))
							If MinX <> -1.7E+308 Then
								Points(Left).Candidates(Offset) = Points(Left).Candidates(Offset) + MinX * Points(Height).Strength / Series(Index).CorrelationMatrix(Offset, Offset)
							End If
						Next Offset
					End If
				Next Height
			Else
				For Height = 1 To Range.NumObs
					If Points(Height).Increment = 0.0 And Index = Points(Height).Position Then
						For Offset = 1 To Range.NumVars
							MinX = EffectSizeCalculator.ResolveTieBreak(Range.TieMethod, Points(Height).Scales(Offset), Points(Left).Scales(Offset))
							If MinX <> -1.7E+308 Then
								Points(Left).Alternatives(Offset) = Points(Left).Alternatives(Offset) + MinX * Points(Height).Strength / Series(Index).CovarianceMatrix(Offset, Offset)
							End If
						Next Offset
					End If
				Next Height
			End If
		Next Left

		' Pair statistics run in passes that must keep this order: weighted N and sums, then
		' means, then deviation sums, then r and standard deviations. PairCorrelations collects
		' class 0 and PairCovariances class 1, only for rows where both variables are present.
		For Left = 1 To Range.NumObs
			Index = Points(Left).Position
			For Width = 1 To Range.NumVars
				For Gap = Width To Range.NumVars
					If Points(Left).Scales(Width) = -1.7E+308 Or Points(Left).Scales(Gap) = -1.7E+308 Then Continue For
					If Points(Left).Increment = 0.0 Then
						Series(Index).PairCorrelations(Width, Gap).N = Series(Index).PairCorrelations(Width, Gap).N + Points(Left).Strength
						Series(Index).PairCorrelations(Width, Gap).MeanX = Series(Index).PairCorrelations(Width, Gap).MeanX + Points(Left).Strength * Points(Left).Scales(Width)
						Series(Index).PairCorrelations(Width, Gap).MeanY = Series(Index).PairCorrelations(Width, Gap).MeanY + Points(Left).Strength * Points(Left).Scales(Gap)
					Else
						Series(Index).PairCovariances(Width, Gap).N = Series(Index).PairCovariances(Width, Gap).N + Points(Left).Strength
						Series(Index).PairCovariances(Width, Gap).MeanX = Series(Index).PairCovariances(Width, Gap).MeanX + Points(Left).Strength * Points(Left).Scales(Width)
						Series(Index).PairCovariances(Width, Gap).MeanY = Series(Index).PairCovariances(Width, Gap).MeanY + Points(Left).Strength * Points(Left).Scales(Gap)
					End If
				Next Gap
			Next Width
		Next Left

		For Index = 1 To Range.NumGroups
			For Width = 1 To Range.NumVars
				For Gap = Width To Range.NumVars
					If Series(Index).PairCorrelations(Width, Gap).N > 0.0 Then
						' A pair with zero weight keeps its sums rather than dividing by zero.
						Series(Index).PairCorrelations(Width, Gap).MeanX = Series(Index).PairCorrelations(Width, Gap).MeanX / Series(Index).PairCorrelations(Width, Gap).N
						Series(Index).PairCorrelations(Width, Gap).MeanY = Series(Index).PairCorrelations(Width, Gap).MeanY / Series(Index).PairCorrelations(Width, Gap).N
					End If
					If Series(Index).PairCovariances(Width, Gap).N > 0.0 Then
						Series(Index).PairCovariances(Width, Gap).MeanX = Series(Index).PairCovariances(Width, Gap).MeanX / Series(Index).PairCovariances(Width, Gap).N
						Series(Index).PairCovariances(Width, Gap).MeanY = Series(Index).PairCovariances(Width, Gap).MeanY / Series(Index).PairCovariances(Width, Gap).N
					End If
				Next Gap
			Next Width
		Next Index

		For Left = 1 To Range.NumObs
			Index = Points(Left).Position
			For Width = 1 To Range.NumVars
				For Gap = Width To Range.NumVars
					If Points(Left).Scales(Width) = -1.7E+308 Or Points(Left).Scales(Gap) = -1.7E+308 Then Continue For
					If Points(Left).Increment = 0.0 Then
						With Series(Index).PairCorrelations(Width, Gap)
							' Deviations use the means finished above, so this pass must follow
							' the division loop.
							Gain = Points(Left).Scales(Width) - .MeanX
							Padding = Points(Left).Scales(Gap) - .MeanY
							.SDX = .SDX + Gain * Gain * Points(Left).Strength
							.SDY = .SDY + Padding * Padding * Points(Left).Strength
							.SXY = .SXY + Gain * Padding * Points(Left).Strength
						End With
					Else
						With Series(Index).PairCovariances(Width, Gap)
							Gain = Points(Left).Scales(Width) - .MeanX
							Padding = Points(Left).Scales(Gap) - .MeanY
							.SDX = .SDX + Gain * Gain * Points(Left).Strength
							.SDY = .SDY + Padding * Padding * Points(Left).Strength
							.SXY = .SXY + Gain * Padding * Points(Left).Strength
						End With
					End If
				Next Gap
			Next Width
		Next Left

		For Index = 1 To Range.NumGroups
			For Width = 1 To Range.NumVars
				For Gap = Width To Range.NumVars
					' Get the correlation between the two variables and save the results
					With Series(Index).PairCorrelations(Width, Gap)
						' r is SXY / Sqrt(SDX * SDY) and stays 0 when either variable has no
						' spread. SDX and SDY become weighted sample standard deviations using N -
						' 1; x = 1, 2, 3 at weight 1 gives a squared-deviation sum of 2 and SD =
						' Sqrt(2 / 2) = 1. With N of 1 or less they stay raw sums.
						.r = Math.Sqrt(Math.Abs(.SDX * .SDY))
						If .r > 0.0 Then
							.r = .SXY / .r
						End If
						If .N > 1.0 Then
							.SDX = Math.Sqrt(Math.Abs(.SDX / (.N - 1.0)))
						End If
						If .N > 1.0 Then
							.SDY = Math.Sqrt(Math.Abs(.SDY / (.N - 1.0)))
						End If
					End With
					With Series(Index).PairCovariances(Width, Gap)
						.r = Math.Sqrt(Math.Abs(.SDX * .SDY))
						If .r > 0.0 Then
							.r = .SXY / .r
						End If
						If .N > 1.0 Then
							.SDX = Math.Sqrt(Math.Abs(.SDX / (.N - 1.0)))
						End If
						If .N > 1.0 Then
							.SDY = Math.Sqrt(Math.Abs(.SDY / (.N - 1.0)))
						End If
					End With
					If Width <> Gap Then
						' The lower triangle is filled from the upper one through Clone.
						Series(Index).PairCorrelations(Gap, Width) = Series(Index).PairCorrelations(Width, Gap).Clone()
						Series(Index).PairCovariances(Gap, Width) = Series(Index).PairCovariances(Width, Gap).Clone()
					End If
				Next Gap
			Next Width
		Next Index

		' Hat (class 0) and Projection (class 1) sum weighted products of each point's deviation
		' from the group's mean pair score in Totals, upper triangle only.
		For Left = 1 To Range.NumObs
			Index = Points(Left).Position
			For Width = 1 To Range.NumVars
				For Gap = Width To Range.NumVars
					If Points(Left).Increment = 0.0 Then
						Series(Index).Hat(Width, Gap) = Series(Index).Hat(Width, Gap) + (Points(Left).Candidates(Width) - Series(Index).Totals(Width)) * (Points(Left).Candidates(Gap) - Series(Index).Totals(Gap)) * Points(Left).Strength
					Else
						Series(Index).Projection(Width, Gap) = Series(Index).Projection(Width, Gap) + (Points(Left).Alternatives(Width) - Series(Index).Totals(Width)) * (Points(Left).Alternatives(Gap) - Series(Index).Totals(Gap)) * Points(Left).Strength
					End If
				Next Gap
			Next Width
		Next Left

		For Index = 1 To Range.NumGroups
			For Width = 1 To Range.NumVars
				For Gap = Width To Range.NumVars
					If Series(Index).CovarianceMatrix(Width, Gap) > 1.0 Then
						' Each class sum is divided by its weight total minus 1 and then by the
						' total, and ScatterMatrix adds the class-1 term to the class-0 term.
						' Class-0 total 5 with Hat sum 8 gives 2 and adds 0.4; class-1 total 3
						' with Projection sum 4 gives 2 and adds about 0.667, so ScatterMatrix is
						' about 1.067. The class-0 step assigns rather than adds, so it must come
						' first.
						Series(Index).Hat(Width, Gap) = Series(Index).Hat(Width, Gap) / (Series(Index).CovarianceMatrix(Width, Gap) - 1.0)
						Series(Index).ScatterMatrix(Width, Gap) = Series(Index).Hat(Width, Gap) / Series(Index).CovarianceMatrix(Width, Gap)
						If Width <> Gap Then Series(Index).ScatterMatrix(Gap, Width) = Series(Index).ScatterMatrix(Width, Gap)
					End If
					If Series(Index).CorrelationMatrix(Width, Gap) > 1.0 Then
						Series(Index).Projection(Width, Gap) = Series(Index).Projection(Width, Gap) / (Series(Index).CorrelationMatrix(Width, Gap) - 1.0)
						Series(Index).ScatterMatrix(Width, Gap) = Series(Index).ScatterMatrix(Width, Gap) + Series(Index).Projection(Width, Gap) / Series(Index).CorrelationMatrix(Width, Gap)
						If Width <> Gap Then Series(Index).ScatterMatrix(Gap, Width) = Series(Index).ScatterMatrix(Width, Gap)
					End If
				Next Gap
			Next Width
		Next Index

		' ShowStat receives the group count before Range, Series and Cells are handed to
		' ComputeEffectEstimates.
		Range.ShowStat = Range.NumGroups
		Call EffectSizeCalculator.ComputeEffectEstimates(Range, Series, Cells)
	End Sub

End Class
End Namespace
