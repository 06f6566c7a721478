' Fits the parameters in a ChartData's Betas to a response column of a variable-by-row data
' matrix. The model's fitted value for a row is a sum over parameter groups, where each group's
' additive part is multiplied by power-law products. Two fitters share this model.
' RunSearchIterations runs a population search and scores each vector with ComputeCriterion and
' ComputeProbability. RunConstrainedFit runs a damped least-squares loop that builds a
' finite-difference gradient and a packed lower-triangular normal matrix with EvaluateObjective,
' then factors it with DecomposeCholesky and solves it with SolveGradientSystem. Each parameter's
' FixedBound code decides whether it moves: 0 holds it fixed, 1 frees it, and -1 or -2 pin it at
' its upper or lower bound.
Imports ZENDEZO

Namespace Reporting
Module NonlinearSolver

	''' <summary>
	''' Minimizes the ComputeCriterion score over chart.Folds parameter vectors. It writes the best
	''' vector back into chart.Betas and its score into chart.LowerBound4. The history array gets
	''' the starting score at index 0, the best of the seeded population at index 1, and then the
	''' best after each generation.
	''' </summary>
	Public Sub RunSearchIterations(ByRef chart As TslsDefinitions.ChartData, ByRef panel As PanelFrm, ByRef data(,) As Double, ByRef population() As TslsDefinitions.FBIterType, ByRef history() As Double)
		Dim bestObj As Double
		Dim bestIndex As Integer
		Dim candidate As Double
		' ComputeCriterion takes an array and an index, so the trial vector lives in slot 0 of a
		' one-element array. That slot is reused for every member, so a coordinate whose candidate
		' falls outside its bounds keeps the value it held in the previous trial.
		Dim trial(0) As TslsDefinitions.FBIterType

		' History needs indices 0 to Seed because the generation loop stores at
		' history(generation). Population slot 0 stays unused, and members occupy 1 to Folds.
		ReDim history(chart.Seed)
		ReDim population(chart.Folds)
		ReDim population(1).Beta(chart.Flags)
		ReDim trial(0).Beta(chart.Flags)

		Dim ii As Integer
		' Member 1 starts from the current parameter values. The best score only ever moves to a
		' strictly lower value, so the reported score cannot exceed the starting score.
		For ii = 1 To chart.Flags
			population(1).Beta(ii) = chart.Betas(ii).Beta
		Next

		bestIndex = 1
		population(1).Obj = ComputeCriterion(1, chart, data, population)
		bestObj = population(1).Obj
		history(0) = bestObj

		ChartHelpers.PollForCancel()

		Dim member As Integer
		For member = 2 To chart.Folds
			ReDim population(member).Beta(chart.Flags)
			' Each other member starts as a copy of member 1, and then each coordinate gets a
			' random offset scaled by Threshold times the bound width. For example, a draw of 0.5
			' with Threshold 0.2 and bounds 0 to 10 gives an offset of -1. An offset that would
			' leave the bounds is discarded, so that coordinate keeps member 1's value.
			population(member) = population(1).Clone
			For ii = 1 To chart.Flags
				candidate = population(1).Beta(ii) + (TextBuilder.NextDouble - 1) * chart.Threshold * (chart.Betas(ii).UpperBound - chart.Betas(ii).LowerBound)
				If (candidate >= chart.Betas(ii).LowerBound And candidate <= chart.Betas(ii).UpperBound) Then
					population(member).Beta(ii) = candidate
				End If
			Next
			population(member).Obj = ComputeCriterion(member, chart, data, population)
			If (population(member).Obj < bestObj) Then
				bestObj = population(member).Obj
				bestIndex = member
			End If
		Next
		history(1) = bestObj

		Dim generation As Integer
		For generation = 1 To chart.Seed
			' MaxLag records the generation currently running, so after an early exit it holds the
			' generation in which the search stopped.
			chart.MaxLag = generation
			StyleMapper.AppendLine(panel.RichTextBox_Notes, StringTable.ReadString(1149191) & generation & StringTable.ReadString(1149212) & bestObj)
			ChartHelpers.PollForCancel()
			Dim improved As Integer = 0
			For member = 1 To chart.Folds
				' CInt rounds to the nearest integer rather than truncating. The scaled draw can
				' therefore round up to Folds, and the +1 would push the index past the end; the
				' clamp keeps both donor indices within 1 to Folds. The two donors may coincide
				' with each other or with the member itself.
				Dim donorA As Integer = CInt(CSng(TextBuilder.NextDouble * chart.Folds)) + 1
				If donorA > chart.Folds Then donorA = chart.Folds
				Dim donorB As Integer = CInt(CSng(TextBuilder.NextDouble * chart.Folds)) + 1
				If donorB > chart.Folds Then donorB = chart.Folds
				For ii = 1 To chart.Flags
					' The candidate moves the member toward the current best by the fraction
					' Bandwidth; for example, member value 4, best 10 and Bandwidth 0.25 give 5.5.
					' When the random draw exceeds Tolerance, it also adds Bandwidth times the
					' difference between the two donors.
					candidate = population(member).Beta(ii) * (1 - chart.Bandwidth) + population(bestIndex).Beta(ii) * chart.Bandwidth
					If TextBuilder.NextDouble > chart.Tolerance Then candidate = candidate + chart.Bandwidth * (population(donorA).Beta(ii) - population(donorB).Beta(ii))
					With chart.Betas(ii)
						If (candidate >= .LowerBound And candidate <= .UpperBound) Then trial(0).Beta(ii) = candidate
					End With
				Next
				trial(0).Obj = ComputeCriterion(0, chart, data, trial)
				' Replacement is greedy: the trial replaces the member only if it strictly lowers
				' that member's score, and only such a replacement can become the new best.
				If (trial(0).Obj < population(member).Obj) Then
					improved = improved + 1
					population(member) = trial(0).Clone
					If (population(member).Obj < bestObj) Then
						bestObj = population(member).Obj
						bestIndex = member
					End If
				End If
			Next
			history(generation) = bestObj

			' The run ends early when no member improved in this generation or when the best score
			' drops below Offset; otherwise it runs all Seed generations.
			If (improved = 0) Then Exit For
			If (bestObj < chart.Offset) Then Exit For
		Next

		For ii = 1 To chart.Flags
			chart.Betas(ii).Beta = population(bestIndex).Beta(ii)
		Next
		chart.LowerBound4 = population(bestIndex).Obj

	End Sub

	''' <summary>
	''' Builds values(1..Flags) for one row, reading each parameter's variable from data(VIndex,
	''' rowIndex). Type 1 parameters get an indicator instead of the raw value: with Discrete 3, a
	''' cell holding 3 gives 1 and any other cell gives 0.
	''' </summary>
	Public Sub ExtractRowValues(ByRef rowIndex As Integer, _
		ByRef data(,) As Double, _
		ByRef chart As TslsDefinitions.ChartData, _
		ByRef values() As Double)

		ReDim values(chart.Flags)

		Dim ii As Integer
		For ii = 1 To chart.Flags
			With chart.Betas(ii)
				If (.Type = 1) Then
					values(ii) = data(.VIndex, rowIndex)
					If (values(ii) = .Discrete) Then values(ii) = 1 Else values(ii) = 0
				Else
					values(ii) = data(.VIndex, rowIndex)
				End If
			End With
		Next


	End Sub

	''' <summary>
	''' Bound-constrained damped least squares on the residuals from EvaluateObjective. Each pass
	''' from StartIteration accumulates the gradient and normal matrix over all rows. The inner loop
	''' then adds damping Mean4 to the diagonal, solves, and clips the step to the bounds. A lower
	''' sum of squares is accepted and jumps back to StartIteration; otherwise the damping is
	''' multiplied by Scale and the solve is retried. The history arrays record the sum of squares
	''' and notes for each Level.
	''' </summary>
	Public Sub RunConstrainedFit(ByRef chart As TslsDefinitions.ChartData, _
		ByRef panel As PanelFrm, _
		ByRef data(,) As Double, _
		ByRef objectiveHistory() As Double, _
		ByRef messageHistory() As String, _
		ByRef message As String)

		Dim fittedValue As Double
		Dim residual As Double
		Dim shiftedResidual As Double
		Dim stepRatio As Double
		Dim shiftedValue As Double
		Dim sumValue As Double
		Dim savedBeta As Double
		Dim delta As Double
		Dim slope As Double
		Dim triIndex As Integer
		Dim rowIndex As Integer

		ChartHelpers.PollForCancel()

		ReDim objectiveHistory(chart.Rank)
		ReDim messageHistory(chart.Rank)

		chart.Level = 0
		chart.MinValue = 0
		' EndIndex starts at Flags and loses one for each parameter freed below, so it ends as the
		' count of fixed parameters. The convergence test compares against Flags minus this count.
		chart.EndIndex = chart.Flags

		Dim ii As Integer
		For ii = 1 To chart.Flags
			message = ""
			With chart.Betas(ii)
				' A nonzero FixedBound frees the parameter; a starting value on or past a bound is
				' then clamped there and marked -2 for the lower bound or -1 for the upper. If a
				' value meets both checks, as with bounds 5 and 5, it is held fixed again with
				' FixedBound 0 and EndIndex is restored.
				If (.FixedBound = 0) Then
				Else

					.FixedBound = 1
					chart.EndIndex = chart.EndIndex - 1
					If (.Beta <= .LowerBound) Then
						If (chart.Repeats = 1) Then message = message & .BetaName & StringTable.ReadString(954833) & CStr(CSng(.Beta)) & StringTable.ReadString(946523) & CStr(CSng(.LowerBound)) & StringTable.ReadString(379157)
						.Beta = .LowerBound
						.FixedBound = -2
					End If
					If (.Beta >= .UpperBound) Then
						If (chart.Repeats = 1) Then message = message & .BetaName & StringTable.ReadString(954833) & CStr(CSng(.Beta)) & StringTable.ReadString(946523) & CStr(CSng(.UpperBound)) & StringTable.ReadString(379157)
						If (.FixedBound > -2) Then
							.Beta = .UpperBound
							.FixedBound = -1
						Else
							.FixedBound = 0
							chart.EndIndex = chart.EndIndex + 1
							If (chart.Repeats = 1) Then message = message & StringTable.ReadString(1149223) & .BetaName & StringTable.ReadString(1149258) & CStr(CSng(.UpperBound)) & StringTable.ReadString(379157)
						End If
					End If

				End If
				' FBeta keeps the value from before any step; each trial step is measured from it.
				.FBeta = .Beta
			End With
		Next

		' FirstRow is set to 10 and serves two purposes: it multiplies the finite-difference width
		' and it offsets values in the single-precision convergence test.
		chart.FirstRow = 10
		' The packed lower triangle needs n(n+1)/2 slots. For example, 3 parameters need 6 slots,
		' with row i's diagonal at i(i+1)/2, that is at 1, 3 and 6.
		chart.StartIndex = CInt(chart.Flags * (chart.Flags + 1) / 2)
		Dim hessian(chart.StartIndex) As Double
		Dim savedHessian(chart.StartIndex) As Double

		AccumulateStatistics(chart, panel, data, residual, sumValue)
		' Count is the number of rows that Indices includes; with fewer usable rows than
		' parameters, the fit is abandoned.
		If (chart.Count < chart.Flags) Then
			chart.Notes = GlobalSettings.UpdateMessages(588)
			Exit Sub
		End If

StartIteration:
		' Each pass rescales the damping by Variance/Scale, and Beta3 keeps the sum of squares
		' that a new step must beat.
		chart.Mean4 = chart.Variance * chart.Mean4 / chart.Scale
		chart.Beta3 = chart.MaxValue
		ChartHelpers.PollForCancel()

		objectiveHistory(chart.Level) = chart.Beta3
		messageHistory(chart.Level) = message
		message = ""

		' ReDim resets hessian to zeros so it can be accumulated afresh over the rows.
		ReDim hessian(chart.StartIndex)

		For ii = 1 To chart.Flags
			chart.Betas(ii).Gradient = 0
		Next

		' Weight sets a relative forward-difference step; for example, a parameter at 2 with
		' Weight 0.001 is shifted by 0.001*(2+0.001).
		chart.Weight = chart.FirstRow * Math.Sqrt(chart.UpperBound4)
		For rowIndex = 1 To chart.Kind
			If (rowIndex Mod 100 = 0) Then
				StyleMapper.AppendLine(panel.RichTextBox_Notes, StringTable.ReadString(1149291) & CStr(chart.Level) & StringTable.ReadString(1149326) & rowIndex)
				ChartHelpers.PollForCancel()
			End If
			EvaluateObjective(1, rowIndex, chart, data, fittedValue, residual)

			Dim i3 As Integer
			For i3 = 1 To chart.Flags
				If (chart.Betas(i3).FixedBound = 0) Then
				Else

					savedBeta = chart.Betas(i3).Beta
					delta = chart.Weight * (Math.Abs(savedBeta) + chart.Weight)
					chart.Betas(i3).Beta = chart.Betas(i3).Beta + delta

					EvaluateObjective(1, rowIndex, chart, data, shiftedValue, shiftedResidual)

					If (Not (shiftedResidual = -1.7E+308) And Not (residual = -1.7E+308)) Then
						' Residual minus shifted residual equals shifted fit minus fit, so StdErr
						' receives the derivative of this row's fitted value with respect to the
						' parameter. It is refreshed only when both evaluations give real
						' residuals. Restoring Beta afterwards means the next parameter is
						' perturbed from the unshifted point.
						chart.Betas(i3).StdErr = (residual - shiftedResidual) / delta
					End If
					chart.Betas(i3).Beta = savedBeta
				End If
			Next

			ChartHelpers.PollForCancel()
			' Rows whose residual is the -1.7E+308 sentinel add nothing. Gradient accumulates
			' minus derivative times residual, and hessian accumulates derivative products in the
			' packed lower triangle; row i3 starts after i3(i3-1)/2 slots, so entry (3,2) is slot
			' 5.
			If (Not (residual = -1.7E+308)) Then
				For i3 = 1 To chart.Flags
					With chart.Betas(i3)
						.Gradient = .Gradient - .StdErr * residual
						triIndex = CInt(i3 * (i3 - 1) / 2)
						Dim i2 As Integer
						For i2 = 1 To i3
							hessian(triIndex + i2) = hessian(triIndex + i2) + .StdErr * chart.Betas(i2).StdErr
						Next
					End With
				Next
			End If

		Next

		'Print progress with RichTextBox
		chart.Level = chart.Level + 1
		StyleMapper.AppendLine(panel.RichTextBox_Notes, StringTable.ReadString(1149291) & CStr(chart.Level))
		ChartHelpers.PollForCancel()

		' DecomposeCholesky overwrites hessian in place, so the undamped matrix is kept here and
		' each retry rebuilds its damped copy from it.
		For ii = 1 To chart.StartIndex
			savedHessian(ii) = hessian(ii)
		Next

		For ii = 1 To chart.Flags
			chart.Betas(ii).FBeta = chart.Betas(ii).Beta
		Next

		For ii = 1 To chart.Flags

			With chart.Betas(ii)
				' A pinned parameter is released when minus its gradient points into the interior.
				' For -1 the factor is 0.5, so a positive gradient releases it; for -2 the factor
				' is -0.5, so a negative gradient does. Otherwise the gradient is zeroed, so the
				' parameter stays pinned and adds nothing to the slope.
				If (.FixedBound >= 0) Then
				Else

					If ((.FixedBound + 1.5) * .Gradient > 0) Then
						.FixedBound = 1
						If (chart.Repeats = 1) Then message = message & StringTable.ReadString(954924) & .BetaName & StringTable.ReadString(379157)
					Else
						.Gradient = 0
					End If
				End If
			End With
		Next

		Do
			For ii = 1 To chart.Flags

				With chart.Betas(ii)
					triIndex = CInt(ii * (ii + 1) / 2)
					' The diagonal is damped as saved*(1+Mean4)+Rate*Mean4; for example, saved 4,
					' Mean4 0.1 and Rate 1 give 4.5. The loop below restores the row's
					' off-diagonal entries without damping.
					hessian(triIndex) = savedHessian(triIndex) * (1 + chart.Mean4) + chart.Rate * chart.Mean4

					.T = -.Gradient

					If (ii > 1) Then
						Dim previous As Integer = ii - 1
						Dim i2 As Integer
						For i2 = 1 To previous
							hessian(triIndex - i2) = savedHessian(triIndex - i2)
						Next
					End If

				End With

			Next

			' Iterations serves as a failure flag here: DecomposeCholesky sets it to 1 when a free
			' parameter's pivot is not positive. That outcome skips the step and falls through to
			' increasing the damping.
			chart.Iterations = 0
			ChartHelpers.PollForCancel()
			DecomposeCholesky(chart, hessian)
			If (chart.Iterations <> 0) Then
				If (chart.Repeats = 1) Then message = message & StringTable.ReadString(1149337)
			Else

				SolveGradientSystem(chart, hessian)
				slope = 0
				For ii = 1 To chart.Flags
					With chart.Betas(ii)
						' Only parameters with FixedBound 1 move. The slope is the gradient dotted
						' with the step, and a positive slope skips the step in favour of more
						' damping.
						If (.FixedBound <> 1) Then .T = 0
						slope = slope + .Gradient * .T
					End With
				Next

				If (slope <= 0) Then
					chart.MinValue = 1
					chart.StepSize = chart.MinValue
					' The step length starts at 1 and shrinks to the largest fraction that keeps
					' every moving parameter inside its bounds; for example, FBeta 2, upper bound
					' 3 and a step component of 4 limit it to 0.25.
					For ii = 1 To chart.Flags
						With chart.Betas(ii)
							stepRatio = chart.StepSize
							If (.T < 0) Then
								stepRatio = (.LowerBound - .FBeta) / .T
							ElseIf (.T > 0) Then
								stepRatio = (.UpperBound - .FBeta) / .T
							End If
							If (chart.StepSize >= stepRatio) Then chart.StepSize = stepRatio
						End With
					Next
					' A shortened step is only reported in the message, not rejected.
					If (chart.StepSize < chart.MinValue) Then
						If (chart.Repeats = 1) Then message = message & StringTable.ReadString(954961) & CStr(CSng(chart.StepSize)) & StringTable.ReadString(1149414)
					End If
					chart.SampleSize = 0
					For ii = 1 To chart.Flags
						With chart.Betas(ii)
							If (.FixedBound <> 0) Then
								.Beta = .FBeta + chart.StepSize * .T
								' A change counts as negligible when adding it leaves the value
								' plus 10 unchanged in single precision; for example, FBeta 1 and
								' a change of 1e-7 both round to 11. In that case Beta stays at
								' FBeta and SampleSize counts the parameter.
								If (CSng(.Beta) + chart.FirstRow = CSng(.FBeta) + chart.FirstRow) Then
									.Beta = .FBeta
									chart.SampleSize = chart.SampleSize + 1
								End If
							End If
						End With
					Next
					' The fit has converged when every non-fixed parameter's change was negligible
					' and Level has passed Order. Level is stepped back so that it names the last
					' recorded pass.
					If (chart.SampleSize = chart.Flags - chart.EndIndex) And (chart.Level > chart.Order) Then
						message = StringTable.ReadString(1149439)
						chart.Level = chart.Level - 1
						Exit Do
					End If

					' Exiting once Level exceeds Rank keeps the history index within 0 to Rank.
					If (chart.Level > chart.Rank) Then
						chart.Level = chart.Level - 1
						message = StringTable.ReadString(1149494)
						Exit Do
					End If

					AccumulateStatistics(chart, panel, data, residual, sumValue)
					If (chart.Iterations <> 0) Then
						chart.Notes = GlobalSettings.UpdateMessages(590)
						Exit Sub
					End If

					' The step is accepted when the sum of squares falls below Beta3. Free
					' parameters within UpperBound4*(|bound|+UpperBound4) of a bound are then
					' pinned there. The upper check runs second, so a parameter near both bounds
					' ends up marked -1.
					If (chart.MaxValue < chart.Beta3) Then

						For ii = 1 To chart.Flags

							With chart.Betas(ii)
								If (.FixedBound <= 0) Then
								Else

									If (.Beta - .LowerBound <= chart.UpperBound4 * (Math.Abs(.LowerBound) + chart.UpperBound4)) Then
										If (chart.Repeats = 1) Then message = message & StringTable.ReadString(1149573) & .BetaName & StringTable.ReadString(379157)
										.FixedBound = -2
									End If

									If (.UpperBound - .Beta <= chart.UpperBound4 * (Math.Abs(.UpperBound) + chart.UpperBound4)) Then
										If (chart.Repeats = 1) Then message = message & StringTable.ReadString(1149618) & .BetaName & StringTable.ReadString(379157)
										.FixedBound = -1
									End If
								End If
							End With

						Next

						GoTo StartIteration

					End If

				End If

			End If

			' After a failed or rejected step, the damping is multiplied by Scale and the solve is
			' retried from the same FBeta. A non-positive result is reset to UpperBound4 so that
			' later multiplications can change it.
			chart.Mean4 = chart.Mean4 * chart.Scale
			If (chart.Mean4 <= 0) Then chart.Mean4 = chart.UpperBound4
		Loop

		' Epsilon becomes Scalar²/Count, Penalty becomes Lambda minus the sum of squares, and
		' Slope becomes 1 minus the sum of squares over Lambda; for example, Lambda 2 and sum of
		' squares 0.5 give 0.75. A negative result is clipped to 0.
		chart.Epsilon = chart.Gamma - chart.Lambda
		chart.Penalty = chart.Gamma - chart.MaxValue - chart.Epsilon
		chart.Slope = chart.Penalty / chart.Lambda
		If (chart.Slope < 0) Then
			chart.Slope = 0
			Exit Sub
		End If


	End Sub

	''' <summary>
	''' Makes one pass over all rows and recomputes, for the included rows, the residual sum of
	''' squares in MaxValue, the row count, Scalar as the sum of y, Gamma as the sum of y², and
	''' Lambda as the centred sum of squares. For example, y values 1, 2 and 3 give 6, 14, and
	''' 14-36/3=2. The last row's values are left in the ByRef arguments.
	''' </summary>
	Public Sub AccumulateStatistics(ByRef chart As TslsDefinitions.ChartData, _
		ByRef panel As PanelFrm, _
		ByRef data(,) As Double, _
		ByRef residual As Double, _
		ByRef fittedValue As Double)


		chart.MaxValue = 0
		chart.Iterations = 0
		chart.Count = 0
		chart.Gamma = 0
		chart.Scalar = 0

		Dim ii As Integer
		For ii = 1 To chart.Kind
			If (ii Mod 100 = 0) Then
				ChartHelpers.PollForCancel()
			End If
			EvaluateObjective(1, ii, chart, data, fittedValue, residual)
			If (chart.Indices(ii) > 0) Then
				chart.Count = chart.Count + 1
				' A very large residual adds its magnitude instead of its square, which could
				' overflow Double.
				If (Math.Abs(residual) < 1.0E+150) Then
					chart.MaxValue = chart.MaxValue + residual * residual
				Else
					chart.MaxValue = chart.MaxValue + Math.Abs(residual)
				End If
				chart.Scalar = chart.Scalar + data(chart.Dimension, ii)
				chart.Gamma = chart.Gamma + data(chart.Dimension, ii) * data(chart.Dimension, ii)
			End If
		Next
		ChartHelpers.PollForCancel()

		If (chart.Count > 0) Then
			chart.Lambda = chart.Gamma - chart.Scalar * chart.Scalar / chart.Count
		Else
			chart.Lambda = 0
		End If

	End Sub

	''' <summary>
	''' Scores population member iterIndex, and the search treats lower scores as better.
	''' ColumnCount selects the measure. Rows count only when Indices is positive and the actual
	''' value is positive, except in case 7, which drops the positive-value test. An unmatched
	''' ColumnCount returns the Double default of 0.
	''' </summary>
	Public Function ComputeCriterion(ByRef iterIndex As Integer, ByRef chart As TslsDefinitions.ChartData, ByRef data(,) As Double, ByRef iterations() As TslsDefinitions.FBIterType) As Double

		Dim result As Double

		Dim difference As Double
		Dim validCount As Integer
		Dim changes() As Double
		Dim column As Integer
		Dim actual As Double
		Dim usedCount As Integer
		Dim ii As Integer

		Dim total As Double = 0

		ChartHelpers.PollForCancel()
		column = chart.Dimension

		Select Case chart.ColumnCount

			Case 1 'MAPE - mean absolute percent error
				For ii = 1 To chart.Kind
					actual = data(column, ii)
					If (chart.Indices(ii) > 0) And (actual > 0) Then
						difference = actual - ComputeProbability(iterIndex, ii, chart, data, iterations)
						total = total + Math.Abs(difference / actual)
						usedCount = usedCount + 1
					End If
				Next
				' The mean-based measures need at least two rows; otherwise they return 1.7E+308,
				' which ranks the vector worst. For example, actual 100 and predicted 90
				' contribute 10 percent.
				If (usedCount > 1) Then
					result = total / usedCount * 100
				Else
					result = 1.7E+308
				End If

			Case 2 'MaxPercentChange - maximum percent change
				' The maximum starts at the most negative double, so with no usable rows the
				' result is -1.7E+308.
				total = -1.7E+308
				For ii = 1 To chart.Kind
					actual = data(column, ii)
					If (chart.Indices(ii) > 0) And (actual > 0) Then
						difference = Math.Abs(actual - ComputeProbability(iterIndex, ii, chart, data, iterations)) / actual * 100
						If (difference > total) Then total = difference
					End If
				Next
				result = total

			Case 3 'Median of percent change
				total = -1.7E+308
				validCount = 0
				' changes is filled from index 1 up to validCount, and only that many entries are
				' passed on.
				ReDim changes(chart.Kind)
				For ii = 1 To chart.Kind
					actual = data(column, ii)
					If (chart.Indices(ii) > 0) And (actual > 0) Then
						validCount = validCount + 1
						changes(validCount) = Math.Abs(actual - ComputeProbability(iterIndex, ii, chart, data, iterations)) / actual * 100
					End If
				Next
				If (validCount > 0) Then
					result = DuplicateChecker.Median(validCount, changes)
				Else
					result = -1.7E+308
				End If

			Case 4 'Quantile of percent change
				total = -1.7E+308
				validCount = 0
				ReDim changes(chart.Kind)
				For ii = 1 To chart.Kind
					actual = data(column, ii)
					If (chart.Indices(ii) > 0) And (actual > 0) Then
						validCount = validCount + 1
						changes(validCount) = Math.Abs(actual - ComputeProbability(iterIndex, ii, chart, data, iterations)) / actual * 100
					End If
				Next
				If (validCount > 0) Then
					ArraySorter.SortLeadingDoubles(validCount, changes)
					' The sorted errors feed an interpolated percentile at chart.Shift.
					result = StatisticsCalc.InterpolatedPercentile(1, chart.Shift, validCount, changes)
				Else
					result = -1.7E+308
				End If

			Case 5 'MAE - mean absolute error
				For ii = 1 To chart.Kind
					actual = data(column, ii)
					If (chart.Indices(ii) > 0) And (actual > 0) Then
						difference = actual - ComputeProbability(iterIndex, ii, chart, data, iterations)
						total = total + Math.Abs(difference)
						usedCount = usedCount + 1
					End If
				Next
				If (usedCount > 1) Then
					result = total / usedCount
				Else
					result = 1.7E+308
				End If

			Case 6 'Median absolute error
				total = -1.7E+308
				validCount = 0
				ReDim changes(chart.Kind)
				For ii = 1 To chart.Kind
					actual = data(column, ii)
					If (chart.Indices(ii) > 0) And (actual > 0) Then
						validCount = validCount + 1
						changes(validCount) = Math.Abs(actual - ComputeProbability(iterIndex, ii, chart, data, iterations))
					End If
				Next
				If (validCount > 0) Then
					result = DuplicateChecker.Median(validCount, changes)
				Else
					result = -1.7E+308
				End If

			Case 7 'Quantile of absolute error
				total = -1.7E+308
				validCount = 0
				ReDim changes(chart.Kind)
				For ii = 1 To chart.Kind
					actual = data(column, ii)
					If (chart.Indices(ii) > 0) Then
						validCount = validCount + 1
						changes(validCount) = Math.Abs(actual - ComputeProbability(iterIndex, ii, chart, data, iterations))
					End If
				Next
				If (validCount > 0) Then
					ArraySorter.SortLeadingDoubles(validCount, changes)
					result = StatisticsCalc.InterpolatedPercentile(1, chart.Shift, validCount, changes)
				Else
					result = -1.7E+308
				End If

		End Select

		Return result
	End Function

	''' <summary>
	''' Summarizes a sample of Dof coefficients into min, max, quartiles, mean, spread and percent
	''' ratios, stored in the Coefficient fields named below. Nothing is computed for fewer than two
	''' values.
	''' </summary>
	Public Sub ComputeSummaryStats(ByRef stats As TslsDefinitions.Coefficient)

		Dim absDeviationSum As Double
		Dim squareSum As Double

		If (stats.Dof < 2) Then Exit Sub

		Dim n As Double = CDbl(stats.Dof)

		Dim order(stats.Dof) As Integer
		ArraySorter.ArgSortDoubles(stats.Dof, stats.Coefficients, order)

		' The first and last ranked positions give the extremes, and their difference is stored in
		' SumSq further down.
		stats.SumResidSq = stats.Coefficients(order(1))
		stats.StdErrBeta = stats.Coefficients(order(stats.Dof))

		Dim lowIndex As Integer
		Dim highIndex As Integer
		CurveFitting.GetIntegerBounds(0.25, n, lowIndex, highIndex)
		' Each quartile is the average of the two ranked entries that GetIntegerBounds picks for
		' 0.25, 0.5 and 0.75. Determinant then holds the spread between the upper and lower
		' quartile.
		stats.BetaHat = (stats.Coefficients(order(lowIndex)) + stats.Coefficients(order(highIndex))) / 2

		CurveFitting.GetIntegerBounds(0.5, n, lowIndex, highIndex)
		stats.HighBound = (stats.Coefficients(order(lowIndex)) + stats.Coefficients(order(highIndex))) / 2

		CurveFitting.GetIntegerBounds(0.75, n, lowIndex, highIndex)
		stats.Intercept3 = (stats.Coefficients(order(lowIndex)) + stats.Coefficients(order(highIndex))) / 2

		stats.Determinant = stats.Intercept3 - stats.BetaHat

		stats.SumSq = stats.StdErrBeta - stats.SumResidSq

		absDeviationSum = 0

		Dim total As Double = 0
		Dim ii As Integer
		For ii = 1 To stats.Dof
			total = total + stats.Coefficients(ii)
		Next
		' LowBound holds the mean, and Variance divides by n-1; for example, values 1 to 4 give
		' mean 2.5, squared deviations summing to 5, and variance 5/3.
		stats.LowBound = total / n

		squareSum = 0
		For ii = 1 To stats.Dof
			' Absolute deviations are measured from HighBound, the median, while squared
			' deviations are measured from the mean.
			absDeviationSum = absDeviationSum + Math.Abs(stats.Coefficients(ii) - stats.HighBound)
			Dim deviation As Double = stats.Coefficients(ii) - stats.LowBound
			squareSum = squareSum + deviation * deviation
		Next
		stats.Variance = squareSum / (n - 1)
		stats.Slope = Math.Sqrt(Math.Abs(stats.Variance))
		stats.Covariance = absDeviationSum / n

		' Both percent ratios fall back to 0 when their denominator is zero.
		If (stats.HighBound <> 0) Then
			stats.MeanX2 = 100 * stats.Covariance / stats.HighBound
		Else
			stats.MeanX2 = 0
		End If

		If (stats.LowBound <> 0) Then
			stats.VarX = 100 * stats.Slope / stats.LowBound
		Else
			stats.VarX = 0
		End If

	End Sub

	''' <summary>
	''' Evaluates the grouped model for one row with population member iterIndex's Beta values,
	''' using plain arithmetic. Type 0 adds beta times the value, Type 1 multiplies by beta raised
	''' to the value, and other types multiply by the value raised to beta. Terms are skipped when
	''' beta is not positive or the value is zero (Type 1), or when the value is not positive (other
	''' types).
	''' </summary>
	Public Function ComputeProbability(ByRef iterIndex As Integer, ByRef rowIndex As Integer, ByRef chart As TslsDefinitions.ChartData, ByRef data(,) As Double, ByRef iterations() As TslsDefinitions.FBIterType) As Double

		Dim result As Double
		Dim total As Double
		Dim ii As Integer
		Dim values() As Double
		Dim product As Double
		Dim paramIndex As Integer

		Dim factors(chart.LastRow, 2) As Double

		For ii = 0 To chart.LastRow
			factors(ii, 0) = 0
			factors(ii, 1) = 1
			factors(ii, 2) = 1
		Next
		For paramIndex = 1 To chart.Flags
			ExtractRowValues(rowIndex, data, chart, values)
			With chart.Betas(paramIndex)
				Select Case .Type
					Case 0
						factors(.Group, 0) = factors(.Group, 0) + values(paramIndex) * iterations(iterIndex).Beta(paramIndex)

					Case 1
						If (iterations(iterIndex).Beta(paramIndex) > 0 And values(paramIndex) <> 0) Then
							factors(.Group, 1) = factors(.Group, 1) * (iterations(iterIndex).Beta(paramIndex) ^ values(paramIndex))
						End If

					Case Else
						If (values(paramIndex) > 0) Then
							factors(.Group, 2) = factors(.Group, 2) * (values(paramIndex) ^ iterations(iterIndex).Beta(paramIndex))
						End If

				End Select

			End With
		Next

		total = 0
		For ii = 1 To chart.LastRow
			' Converting a Double condition to Boolean treats any nonzero value as true, so groups
			' whose additive part is zero add nothing. Group 0 only scales the total.
			If (factors(ii, 0)) Then
				total = total + factors(ii, 0) * factors(ii, 1) * factors(ii, 2)
			End If
		Next

		product = total * factors(0, 1) * factors(0, 2)
		result = product

		Return result
	End Function

	''' <summary>
	''' Combines two doubles through logarithms and caps the logarithm at 1E+50. If either input is
	''' the -1.7E+308 sentinel, the result is the sentinel too.
	''' </summary>
	Public Function LogSafePower(ByRef operation As Integer, ByRef leftValue As Double, ByRef rightValue As Double) As Double

		Dim limit As Double = 1.0E+50

		Dim logLeft As Double
		Dim logRight As Double
		Dim result As Double

		If ((leftValue = -1.7E+308) Or (rightValue = -1.7E+308)) Then
			result = -1.7E+308
		Else
			Select Case operation

				Case 0 ' times
					' Multiplies magnitudes as exp(ln|a|+ln|b|) and then reapplies the signs; for
					' example, -2 and 3 give exp(ln2+ln3)=6, and the single sign flip makes it -6.
					If (leftValue = 0 Or rightValue = 0) Then
						result = 0
					Else
						logLeft = Math.Log(Math.Abs(leftValue))
						logRight = Math.Log(Math.Abs(rightValue))
						result = logLeft + logRight
						If (result > limit) Then
							result = limit
						Else
							result = Math.Exp(result)
						End If
						If (Math.Sign(rightValue) < 0) Then result = -result
						If (Math.Sign(leftValue) < 0) Then result = -result
					End If

				Case 1 ' caret
					' Raises leftValue to rightValue, handling exponents 0, 1 and 2 exactly. Other
					' exponents go through logarithms, and a non-positive base gives a negated
					' result; for example, -2 raised to 3 gives -8.
					Select Case rightValue
						Case 0
							result = 1
						Case 1
							result = leftValue
						Case 2
							Dim timesOperation As Integer = 0
							result = LogSafePower(timesOperation, leftValue, leftValue)
						Case Else
							If (leftValue > 0) Then
								result = Math.Log(leftValue) * rightValue
								If (result < limit) Then result = Math.Exp(result) Else result = limit
							Else
								result = Math.Log(Math.Abs(leftValue)) * rightValue
								If (result < limit) Then result = -Math.Exp(result) Else result = -limit
							End If
					End Select

				Case Else ' reversed power
					' Raises rightValue to leftValue; for example, leftValue 2 and rightValue 3
					' give exp(ln3*2)=9. A base of 0 gives 0 and a base of 1 gives 1.
					Dim exponentBase As Double = rightValue
					If exponentBase = 0 Then
						result = 0
					ElseIf exponentBase = 1 Then
						result = 1
					Else
						If (rightValue > 0) Then
							result = Math.Log(rightValue) * leftValue
							If (result < limit) Then result = Math.Exp(result) Else result = limit
						Else
							result = Math.Log(Math.Abs(rightValue)) * leftValue
							If (result < limit) Then result = -Math.Exp(result) Else result = -limit
						End If
					End If

			End Select

		End If

		Return result
	End Function

	''' <summary>
	''' Reorders a factor's entries through ReorderIndices, converts entries that look numeric,
	''' copies CI into Levels and sets the reference entry. A factor with one or no entries is left
	''' as it is.
	''' </summary>
	Public Sub PrepareFactor(ByRef factor As Factors.FactorType)

		If (factor.NumCs <= 1) Then Exit Sub

		CellClassifier.ReorderIndices(factor.NumCs, factor.C, factor.CI, factor.CIS, factor.Var)

		factor.NumLevels = factor.NumCs
		' The loop overwrites factor.C position by position while reading positions given by CI.
		' The clone keeps the contents from before the loop, so the reads are not affected by
		' those writes.
		Dim original As Factors.FactorType = CType(factor.Clone, Factors.FactorType)
		Dim ii As Integer

		'Redim Levels
		ReDim factor.Levels(factor.NumCs)
		For ii = 1 To factor.NumCs
			If (IsNumeric(original.C(original.CI(ii)))) Then
				factor.C(ii) = SpecialFunctions.ToDouble2(original.C(original.CI(ii)))
			Else
				factor.C(ii) = original.C(original.CI(ii))
			End If
			factor.Levels(ii) = factor.CI(ii)
		Next

		'Set RefIndex and Ref
		If (factor.RefFlag = 1) Then
			For ii = 1 To factor.NumCs
				If (DuplicateChecker.ValuesEqual(factor.Var.DataType, factor.Ref, factor.C(ii))) Then
					factor.RefIndex = ii
					Exit For
				End If
			Next
			If (factor.RefIndex = 0) Then
				factor.RefIndex = factor.NumCs
			End If
		Else
			' Without RefFlag 1, the last entry becomes both the reference index and the reference
			' value.
			factor.RefIndex = factor.NumCs
			factor.Ref = factor.C(factor.NumCs)
		End If


	End Sub

	''' <summary>
	''' Solves the system whose packed Cholesky factor DecomposeCholesky left in factorMatrix,
	''' working in place on each parameter's values. A forward pass walks the rows in storage order,
	''' and a backward pass then works upward. Each pass divides by the diagonal entry and
	''' multiplies by 0 for parameters with FixedBound at or below zero, so their zeroed rows do not
	''' divide by zero.
	''' </summary>
	Public Sub SolveGradientSystem(ByRef chart As TslsDefinitions.ChartData, ByRef factorMatrix() As Double)

		If (chart.Betas(1).FixedBound > 0) Then
			chart.Intercept2 = 1 / factorMatrix(1)
		Else
			chart.Intercept2 = 0
		End If

		chart.Betas(1).T = chart.Betas(1).T * chart.Intercept2

		Dim ii As Integer
		Dim previous As Integer
		Dim position As Integer
		Dim lastIndex As Integer
		Dim rowStart As Integer

		' position walks the packed storage, so after row ii's off-diagonal entries it lands on
		' that row's diagonal, ii(ii+1)/2.
		If (chart.Flags <> 1) Then
			position = 1
			With chart
				For ii = 2 To .Flags
					previous = ii - 1
					With .Betas(ii)
						If (ii Mod 50 = 0) Then ChartHelpers.PollForCancel()
						Dim i2 As Integer
						For i2 = 1 To previous
							position = position + 1
							.T = .T - factorMatrix(position) * chart.Betas(i2).T
						Next
						position = position + 1
						If (.FixedBound <= 0) Then
							chart.Intercept2 = 0
						Else
							chart.Intercept2 = 1 / factorMatrix(position)
						End If
						.T = .T * chart.Intercept2
					End With
				Next
				ChartHelpers.PollForCancel()
			End With
		End If

		'Last parameter
		With chart
			' The last diagonal sits at StartIndex; this second division by it is the first step
			' of the backward pass.
			If (.Betas(.Flags).FixedBound <= 0) Then
				chart.Intercept2 = 0
			Else
				chart.Intercept2 = 1 / factorMatrix(chart.StartIndex)
			End If
			.Betas(.Flags).T = .Betas(.Flags).T * chart.Intercept2
		End With

		If (chart.Flags <> 1) Then
			For ii = chart.Flags To 2 Step -1
				lastIndex = ii - 1
				If (ii Mod 50 = 0) Then ChartHelpers.PollForCancel()
				' rowStart, ii(ii-1)/2, is both the offset before row ii and the diagonal of row
				' ii-1; for example, ii=3 gives 3, which is the diagonal of row 2.
				rowStart = CInt(ii * lastIndex / 2)
				Dim i2 As Integer
				With chart
					With .Betas(ii)
						For i2 = 1 To lastIndex
							chart.Betas(i2).T = chart.Betas(i2).T - .T * factorMatrix(rowStart + i2)
						Next
					End With
				End With

				With chart.Betas(lastIndex)
					If (.FixedBound <= 0) Then
						chart.Intercept2 = 0
					Else
						chart.Intercept2 = 1 / factorMatrix(rowStart)
					End If
					.T = .T * chart.Intercept2
				End With
			Next
		End If

	End Sub

	''' <summary>
	''' Factors the packed symmetric matrix in place, column by column. Each entry below the
	''' diagonal has products with earlier columns subtracted, and the whole column is then scaled
	''' by one over the square root of its pivot, so the diagonal becomes that square root; a pivot
	''' of 4 becomes 2. Parameters with FixedBound at or below zero get a zero column. A free
	''' parameter with a non-positive pivot sets Iterations to 1 and stops, leaving the matrix
	''' partly factored.
	''' </summary>
	Public Sub DecomposeCholesky(ByRef chart As TslsDefinitions.ChartData, ByRef matrix() As Double)

		Dim ii As Integer
		Dim i2 As Integer
		Dim position As Integer
		Dim previous As Integer
		Dim rowIndex As Integer
		Dim columnIndex As Integer
		Dim diagonal As Integer

		For ii = 1 To chart.Flags

			diagonal = CInt(ii * (ii + 1) / 2)

			If (ii > 1) Then

				For columnIndex = ii To chart.Flags
					' Entry (row, ii) lives at row(row-1)/2+ii. Stepping back by i2 from it and
					' from the diagonal walks the earlier columns of the two rows together.
					position = CInt(columnIndex * (columnIndex - 1) / 2 + ii)
					chart.Intercept2 = matrix(position)
					previous = ii - 1
					For i2 = 1 To previous
						chart.Intercept2 = chart.Intercept2 - matrix(position - i2) * matrix(diagonal - i2)
					Next
					matrix(position) = chart.Intercept2
				Next

			End If

			If (chart.Betas(ii).FixedBound <= 0) Then
				chart.Intercept2 = 0
				matrix(diagonal) = 0
			ElseIf (matrix(diagonal) > 0) Then
				chart.Intercept2 = 1 / Math.Sqrt(matrix(diagonal))
			Else
				chart.Iterations = 1
				Exit Sub
			End If

			rowIndex = ii
			Do While (rowIndex <= chart.Flags)
				position = CInt(rowIndex * (rowIndex - 1) / 2 + ii)
				matrix(position) = matrix(position) * chart.Intercept2
				rowIndex = rowIndex + 1
			Loop

		Next
	End Sub

	''' <summary>
	''' Computes the fitted value for one row from chart.Betas through LogSafePower, with Type 0
	''' adding beta times the value, Type 1 using beta raised to the value, and other types the
	''' value raised to beta. The group sum is clamped to plus or minus 1E+50 before group 0 scales
	''' it. Mode is forced to 2 because it sizes the product array.
	''' </summary>
	Public Sub EvaluateObjective(ByRef derivativeFlag As Integer, ByRef rowIndex As Integer, ByRef chart As TslsDefinitions.ChartData, ByRef data(,) As Double, ByRef fittedValue As Double, ByRef residual As Double)

		' Find the function value

		Dim limit As Double = 1.0E+50

		chart.Mode = 2
		Dim products(chart.LastRow, chart.Mode) As Double
		Dim groupIndex As Integer

		Dim ii As Integer
		For ii = 0 To chart.LastRow
			products(ii, 0) = 0
			products(ii, 1) = 1
			products(ii, 2) = 1
		Next

		Dim values() As Double


		For ii = 1 To chart.Flags
			ExtractRowValues(rowIndex, data, chart, values)

			With chart.Betas(ii)
				Select Case .Type
					Case 0
						products(.Group, 0) = products(.Group, 0) + LogSafePower(0, .Beta, values(ii))
					Case 1
						products(.Group, 1) = products(.Group, 1) * LogSafePower(1, .Beta, values(ii))
					Case Else
						products(.Group, 2) = products(.Group, 2) * LogSafePower(2, .Beta, values(ii))
				End Select
			End With
		Next

		fittedValue = 0.0
		For groupIndex = 1 To chart.LastRow
			If (products(groupIndex, 0)) Then
				fittedValue = fittedValue + products(groupIndex, 0) * products(groupIndex, 1) * products(groupIndex, 2)
			End If
		Next
		If (fittedValue > limit) Then fittedValue = limit
		If (fittedValue < -limit) Then fittedValue = -limit
		fittedValue = fittedValue * products(0, 1) * products(0, 2)

		' See whether the derivative is desired.
		If (derivativeFlag = 1) Then
			' Rows that Indices excludes get the -1.7E+308 sentinel, which callers check before
			' using the residual.
			If (chart.Indices(rowIndex) > 0) Then
				residual = data(chart.Dimension, rowIndex) - fittedValue
			Else
				residual = -1.7E+308
			End If
		End If

	End Sub

	''' <summary>
	''' Joins title, subtitle and group text, treating a title equal to string-table entry 956993 as
	''' empty. Mode 1 puts the subtitle before the group, mode 2 puts the group first and wraps a
	''' subtitle containing entry 241810, and mode 3 joins the group and subtitle. Other modes
	''' rebuild groupText from whichever of title and subTitle is not entry 956993, and leave it
	''' unchanged when both are.
	''' </summary>
	Public Sub JoinLabelsStandard(ByRef mode As Integer, ByRef title As String, ByRef subTitle As String, ByRef groupText As String)

		' Used to assemble formats and headers that include group names. 

		Select Case mode

			Case 1
				If (title = StringTable.ReadString(956993)) Then title = ""
				If (title = "") Then
					title = subTitle & StringTable.ReadString(392393) & groupText
				Else
					title = title & StringTable.ReadString(1122314) & subTitle & StringTable.ReadString(392393) & groupText
				End If

			Case 2
				'Assume y on x pattern, if UserSubTitle contains "By", 
				'surround text after By with half brackets.
				If (InStr(subTitle, StringTable.ReadString(241810))) > 0 Then
					subTitle = StringTable.ReadString(37525) & subTitle & StringTable.ReadString(37224)
				End If
				If (title = StringTable.ReadString(956993)) Then title = ""
				If (title = "") Then
					title = groupText & StringTable.ReadString(392393) & subTitle
				Else
					title = title & StringTable.ReadString(1122314) & groupText & StringTable.ReadString(392393) & subTitle
				End If

			Case 3
				If (title = StringTable.ReadString(956993)) Then title = ""
				If (title = "") Then
					title = groupText & StringTable.ReadString(1122314) & subTitle
				Else
					title = title & StringTable.ReadString(990534) & groupText & StringTable.ReadString(1122314) & subTitle
				End If

			Case Else
				If (Not (title = StringTable.ReadString(956993)) Or Not (subTitle = StringTable.ReadString(956993))) Then
					If (Not (title = StringTable.ReadString(956993))) Then
						groupText = title
					Else
						groupText = ""
					End If
					If (Not (subTitle = StringTable.ReadString(956993))) Then
						If (groupText = "") Then
							groupText = subTitle
						Else
							groupText = groupText & StringTable.ReadString(1149663) & subTitle & StringTable.ReadString(37224)
						End If
					End If
				End If

		End Select



	End Sub

	''' <summary>
	''' Follows the same rules as JoinLabelsStandard but uses different string-table separators
	''' between the parts.
	''' </summary>
	Public Sub JoinLabelsSpaced(ByRef mode As Integer, ByRef title As String, ByRef subTitle As String, ByRef groupText As String)

		' Used to assemble formats and headers that include group names.

		Select Case mode

			Case 1
				If (title = StringTable.ReadString(956993)) Then title = ""
				If (title = "") Then
					title = subTitle & StringTable.ReadString(392393) & groupText
				Else
					title = title & StringTable.ReadString(195739) & subTitle & StringTable.ReadString(392393) & groupText
				End If

			Case 2
				'Assume y on x pattern, if UserSubTitle contains "By", 
				'surround text after By with half brakets.
				If (InStr(subTitle, StringTable.ReadString(241810))) > 0 Then
					subTitle = StringTable.ReadString(37525) & subTitle & StringTable.ReadString(37224)
				End If
				If (title = StringTable.ReadString(956993)) Then title = ""
				If (title = "") Then
					title = groupText & StringTable.ReadString(392393) & subTitle
				Else
					title = title & StringTable.ReadString(195739) & groupText & StringTable.ReadString(392393) & subTitle
				End If

			Case 3
				If (title = StringTable.ReadString(956993)) Then title = ""
				If (title = "") Then
					title = groupText & StringTable.ReadString(195739) & subTitle
				Else
					title = title & StringTable.ReadString(393449) & groupText & StringTable.ReadString(195739) & subTitle
				End If

			Case Else
				If (Not (title = StringTable.ReadString(956993)) Or Not (subTitle = StringTable.ReadString(956993))) Then
					If (Not (title = StringTable.ReadString(956993))) Then
						groupText = title
					Else
						groupText = ""
					End If
					If (Not (subTitle = StringTable.ReadString(956993))) Then
						If (groupText = "") Then
							groupText = subTitle
						Else
							groupText = groupText & StringTable.ReadString(559263) & subTitle & StringTable.ReadString(37224)
						End If
					End If
				End If

		End Select

	End Sub

	''' <summary>
	''' Follows the same rules as JoinLabelsStandard, with its own string-table separators for each
	''' mode and for the combined group text.
	''' </summary>
	Public Sub JoinLabelsBracketed(ByRef mode As Integer, ByRef title As String, ByRef subTitle As String, ByRef groupText As String)

		' Used to assemble formats and headers that include group names. 

		Select Case mode

			Case 1
				If (title = StringTable.ReadString(956993)) Then title = ""
				If (title = "") Then
					title = subTitle & StringTable.ReadString(392393) & groupText
				Else
					title = title & StringTable.ReadString(1149670) & subTitle & StringTable.ReadString(392393) & groupText
				End If

			Case 2
				'Assume y on x pattern, if UserSubTitle contains "By", 
				'surround text after By with half brackets.
				If (InStr(subTitle, StringTable.ReadString(241810))) > 0 Then
					subTitle = StringTable.ReadString(37525) & subTitle & StringTable.ReadString(37224)
				End If
				If (title = StringTable.ReadString(956993)) Then title = ""
				If (title = "") Then
					title = groupText & StringTable.ReadString(392393) & subTitle
				Else
					title = title & StringTable.ReadString(1149670) & groupText & StringTable.ReadString(392393) & subTitle
				End If

			Case 3
				If (title = StringTable.ReadString(956993)) Then title = ""
				If (title = "") Then
					title = groupText & StringTable.ReadString(1149670) & subTitle
				Else
					title = title & StringTable.ReadString(293499) & groupText & StringTable.ReadString(1149670) & subTitle
				End If

			Case Else

				If (Not (title = StringTable.ReadString(956993)) Or Not (subTitle = StringTable.ReadString(956993))) Then
					If (Not (title = StringTable.ReadString(956993))) Then
						groupText = title
					Else
						groupText = ""
					End If
					If (Not (subTitle = StringTable.ReadString(956993))) Then
						If (groupText = "") Then
							groupText = subTitle
						Else
							groupText = groupText & StringTable.ReadString(1146856) & subTitle & StringTable.ReadString(37224)
						End If
					End If
				End If

		End Select

	End Sub


End Module
End Namespace
