' Sizes the nested arrays of analysis records and fits life-distribution models to failure and
' suspension data. The models are product-limit survival with log-scale limits, rank regression on
' probability-plot coordinates, normal and gamma maximum likelihood with suspended units imputed
' iteratively, and a censored linear regression driven by numerical derivatives. The fitting
' routines take state.ColumnCount to pick state.Groups(column). They read that group's counts and
' threshold, and write Shape, Scale, bounds and log-likelihood into its wPP or wMLE record. The
' threshold must be set before a fit is called. The Reliability and Percentile arrays are resized
' on each successful maximum-likelihood fit, sized by state.Iterations and state.DegreesOfFreedom.
Option Strict Off
Option Explicit On

Namespace Reporting
Module WeibullFitting
	''' <summary>
	''' Sizes rows to count+1 records (indexes 0 to count, as ReDim takes the upper bound) and gives
	''' each record fresh inner arrays. Factors gets 8 slots and the other arrays 3, and both bin
	''' clusters go through InitializeBinCluster; earlier contents of rows are discarded.
	''' </summary>
	Sub InitializeFactorRows(ByRef count As Integer, ByRef rows() As AnalysisModels.ReportData)
		Dim index As Integer

		ReDim rows(count)

		For index = 0 To count
			With rows(index)
				ReDim .Factors(7)
				ReDim .XValues(2)
				ReDim .YValues(2)
				ReDim .Knots(2)
				ReDim .Weights5(2)
				ReDim .Labels4(2)
				ReDim .Categories(2)
				ReDim .Means(2)
				ReDim .StdDevs(2)

				' Passing the element's cluster by reference lets the callee's ReDims land on this
				' record's own cluster.
				Call InitializeBinCluster(rows(index).ClusterOne)
				Call InitializeBinCluster(rows(index).ClusterTwo)
			End With
		Next index
	End Sub

	''' <summary>
	''' Follows the same pattern for tensor records: count+1 elements, each with 3-slot Shape,
	''' Buffer and Scratch and a 3 by 3 by 3 Tensor.
	''' </summary>
	Sub InitializeCovariateRows(ByRef count As Integer, ByRef rows() As TslsDefinitions.TensorState)
		Dim index As Integer

		ReDim rows(count)

		For index = 0 To count
			With rows(index)
				ReDim .Shape(2)
				ReDim .Tensor(2, 2, 2)
				ReDim .Buffer(2)
				ReDim .Scratch(2)
			End With
		Next index
	End Sub

	''' <summary>
	''' Each of the four cluster arrays gets upper bound 2, so indexes 0 to 2 are valid.
	''' </summary>
	Sub InitializeBinCluster(ByRef cluster As AnalysisModels.BinClusType)
		With cluster
			ReDim .CIP(2)
			ReDim .P(2)
			ReDim .SDP(2)
			ReDim .VarP(2)
		End With
	End Sub

	''' <summary>
	''' F2Int becomes 3 by 3 and F3Int 4 by 4; the fits below write wMLE.F2Int only at indexes 1 and
	''' 2.
	''' </summary>
	Sub InitializeWeibullParms(ByRef parms As AnalysisModels.WeibullParmsType)
		With parms
			ReDim .F2Int(2, 2)
			ReDim .F3Int(3, 3)
		End With
	End Sub

	''' <summary>
	''' Each row record gets SurvivalCL and Hazard with 5 slots, indexes 0 to 4.
	''' </summary>
	Sub InitializeWeibullRows(ByRef count As Integer, ByRef rows() As AnalysisModels.WeibullRowType)
		Dim index As Integer

		ReDim rows(count)

		For index = 0 To count
			With rows(index)
				ReDim .SurvivalCL(4)
				ReDim .Hazard(4)
			End With
		Next index
	End Sub

	''' <summary>
	''' Computes product-limit survival for the groups whose ParamCount equals state.ColumnCount, in
	''' two passes over indexes 1 to RowCount. The first pass multiplies survival by 1 -
	''' Lower/Upper, keeping the value before the row in Deviance and after it in PValue, and builds
	''' running per-level totals in Residuals. The second pass sums variance terms over matching
	''' rows up to the current one and turns them into log-scale limits. Upper must be nonzero in
	''' every matching row.
	''' </summary>
	Sub EstimateGroupSurvival(ByRef state As AnalysisModels.WeibullState, ByRef groups() As AnalysisModels.GroupRecord)
		Dim column, precision As Integer
		Dim diff As Double
		Dim cumulative As Double()
		Dim rowTotal As Integer
		Dim rowCount, row, level, prior As Integer
		Dim survival, current, previous, lowerLimit As Double
		Dim halfWidth, upperLimit, estimate, variance As Double

		With state
			rowCount = .RowCount
			column = .ColumnCount
			precision = .Precision

			' Holds one running total per level across rows; index 0 stays unused because levels
			' start at 1.
			ReDim cumulative(precision)

			survival = 1
			previous = 1

			For row = 1 To rowCount
				If groups(row).ParamCount = column Then
					With groups(row)
						.Deviance = previous
						' Example: Lower 2 and Upper 10 take survival from 1 to 0.8, and a later
						' row with Lower 1 and Upper 8 takes it to 0.8 × 0.875 = 0.7.
						survival *= 1 - .Lower / .Upper
						.PValue = survival
					End With
					previous = survival

					With groups(row)
						' These four arrays are replaced for every matching row, so values from an
						' earlier call are lost for that row.
						ReDim .Residuals(precision)
						ReDim .FittedValues(precision)
						ReDim .Leverage(precision)
						ReDim .Weights4(precision)
					End With

					For level = 1 To precision
						' Each row adds Coefficients(level)/Upper weighted by the survival just
						' before the row, so Residuals(level) is the total up to and including
						' this row.
						cumulative(level) += groups(row).Coefficients(level) / groups(row).Upper * groups(row).Deviance
						groups(row).Residuals(level) = cumulative(level)
					Next level
				End If
			Next row

			rowTotal = 0

			For row = 1 To rowCount
				If groups(row).ParamCount = column Then
					rowTotal += 1
					estimate = groups(row).Estimate

					For level = 1 To precision
						current = groups(row).Residuals(level)
						variance = 0

						' Only rows up to the current one (prior ≤ row) contribute, matching the
						' running totals from the first pass.
						For prior = 1 To row
							If groups(prior).ParamCount = column Then
								diff = current - groups(prior).Residuals(level)
								' Skips the first term when Upper does not exceed Lower, which
								' avoids dividing by Upper - Lower = 0.
								If groups(prior).Upper > groups(prior).Lower Then
									variance = variance + diff * diff * groups(prior).Lower / (groups(prior).Upper * (groups(prior).Upper - groups(prior).Lower))
								End If

								variance = variance + groups(prior).Deviance * groups(prior).Deviance * ((groups(prior).Upper - groups(prior).Coefficients(level)) / groups(prior).Upper) * (groups(prior).Coefficients(level) / (groups(prior).Upper * groups(prior).Upper))

								variance = variance - 2 * (diff * groups(prior).Deviance * (groups(prior).Coefficients(level) / (groups(prior).Upper * groups(prior).Upper)))
							End If
						Next prior

						With groups(row)
							' Abs keeps Sqrt defined if rounding makes the summed variance
							' slightly negative.
							.FittedValues(level) = Math.Sqrt(Math.Abs(variance))

							If .Residuals(level) > 0 Then
								' Builds the limits on the log scale: halfWidth is the relative
								' error FittedValues/Residuals times ConfidenceLevel, and the
								' limits are exp(ln r ± halfWidth). Example: r 0.5, error 0.05 and
								' level 1.96 give halfWidth 0.196 and limits about 0.411 and
								' 0.608.
								halfWidth = .FittedValues(level) / .Residuals(level) * state.ConfidenceLevel
								upperLimit = Math.Log(.Residuals(level))
								lowerLimit = Math.Exp(upperLimit - halfWidth)
								upperLimit = Math.Exp(upperLimit + halfWidth)
								' Both limits are capped at 1; the exponential form already keeps
								' them positive.
								If lowerLimit > 1 Then lowerLimit = 1
								If lowerLimit < 0 Then lowerLimit = 0
								If upperLimit > 1 Then upperLimit = 1
								' Weights4 receives the lower limit and Leverage the upper.
								.Weights4(level) = lowerLimit
								.Leverage(level) = upperLimit
							Else
								.Weights4(level) = 0
								.Leverage(level) = 0
							End If
						End With
					Next level
				End If
			Next row

			' Stores the number of groups that matched the column.
			.Groups(column).NumRowsTotal = rowTotal
		End With
	End Sub

	''' <summary>
	''' Fits a rank regression for the group at state.ColumnCount. One pass over the rows with
	''' nonzero Censor transforms their times into Y and gives them adjusted mean order numbers that
	''' account for suspensions; these become plotting positions and X quantiles. A second pass
	''' forms count-weighted centered sums, and the last block writes Shape and Scale into wPP. The
	''' wPP threshold must be set beforehand.
	''' </summary>
	Sub FitRankRegression(ByRef state As AnalysisModels.WeibullState, ByRef rows() As AnalysisModels.WeibullRowType)
		Dim intercept, adjustment As Double
		Dim tiedFlag As Integer
		Dim failedCount As Double = 0
		Dim column As Integer = state.ColumnCount
		Dim row As Integer
		Dim ratio, shifted, position As Double

		With state
			Dim rowCount As Integer = .Groups(column).N

			Dim rankSum, correlation, slope As Double
			Dim totalCount As Double = .Groups(column).SumTotalCount

			rankSum = 0
			adjustment = 0
			tiedFlag = 0
			.Groups(column).Nxy = 0

			Dim sumX As Double = 0
			Dim sxx, sxy As Double
			Dim sumY As Double = 0
			Dim syy, dx, meanX, dy, meanY As Double

			For row = 1 To rowCount
				With rows(row)
					If .Censor Then
						state.Groups(column).Nxy += 1

						' Rank8 picks the time scale: 0 keeps the shifted time, 1 takes its
						' natural log, and any other value its base-10 log.
						If state.Rank8 = 0 Then
							'Convert time to Delta time
							.Y = .Time - state.Groups(column).wPP.Threshold.Value
						Else
							shifted = .Time - state.Groups(column).wPP.Threshold.Value

							If shifted > 0 Then
								If state.Rank8 = 1 Then
									.Y = Math.Log(shifted)
								Else
									.Y = SpecialFunctions.LogBase10(shifted)
								End If
							Else
								' A non-positive shifted time has no logarithm and gets the fixed
								' value -99.
								.Y = -99
							End If
						End If

						' A suspension at the same time as this failure is counted before the rank
						' is computed, and tiedFlag stops its count being added again when that
						' row comes up.
						If row + 1 <= rowCount Then
							If .Time = rows(row + 1).Time And rows(row + 1).Censor = 0 Then
								adjustment += rows(row + 1).Count
								tiedFlag = 1
							End If
						End If

						' Adjusted rank increment = (N + 1 - previous rank) / (N + 1 - items
						' passed). With N 10, a first failure gives 11/11 = 1 and rank 1; after
						' one suspension the next failure gives 10/9 ≈ 1.111 and rank ≈ 2.111.
						ratio = (totalCount + 1 - rankSum) / (1 + totalCount - adjustment)
						failedCount += .Count
						rankSum += ratio * .Count

						' PlottingPosition turns the accumulated rank into the probability that is
						' mapped to X below.
						position = WeibullFitter2.PlottingPosition(state.GroupCount, rankSum, totalCount)

						' FirstRow picks the quantile: extreme-value for 4, 5 and 8, normal for 1,
						' 2 and 3, and logit for 6 and 7; other values leave X unchanged.
						Select Case state.FirstRow
							Case 4, 5, 8
								.X = DistributionFunctions.ExtremeValueQuantile(position)
							Case 1, 2, 3
								.X = DistributionFunctions.NormalQuantile(position)
							Case 6, 7
								.X = DistributionFunctions.Logit(position)
						End Select

						sumX += .X * .Count
						sumY += .Y * .Count
						adjustment += .Count
					Else
						' A suspension's count is added unless it was already added as a tie with
						' the previous failure; in that case only the flag is cleared.
						If tiedFlag = 0 Then
							adjustment += .Count
						Else
							tiedFlag = 0
						End If
					End If
				End With
			Next row

			' With no failures the means stay 0, and the centered sums below use raw X and Y.
			If failedCount > 0 Then
				meanX = sumX / failedCount
				meanY = sumY / failedCount
			End If

			sxx = 0
			sxy = 0
			syy = 0

			For row = 1 To rowCount
				With rows(row)
					If .Censor Then
						dx = .X - meanX
						dy = .Y - meanY
						sxy += dx * dy * .Count
						sxx += dx * dx * .Count
						syy += dy * dy * .Count
					End If
				End With
			Next row

			With .Groups(column)
				' Count12 chooses the regression direction: 0 regresses Y on X, and any other
				' value regresses X on Y.
				Select Case state.FirstRow
					Case 4, 5, 8
						If state.Count12 = 0 Then
							' The Y-on-X slope is sxy/sxx, so the shape stored here is its
							' reciprocal, and scale is exp of the Y intercept. Example: sxx 4 and
							' sxy 2 give shape 2.
							If sxy <> 0 Then .wPP.Shape.Value = sxx / sxy

							If .wPP.Shape.Value <> 0 Then
								intercept = meanY - 1 / .wPP.Shape.Value * meanX
								.wPP.Scale.Value = Math.Exp(intercept)
								If (sxx > 0 And syy > 0) Then correlation = sxy * sxy / sxx / syy
							End If
						Else
							If syy > 0 Then
								' Regressing X on Y makes the slope sxy/syy the shape directly.
								' Scale is exp(-intercept/shape), the time where the fitted line
								' crosses X = 0.
								.wPP.Shape.Value = sxy / syy
								intercept = meanX - .wPP.Shape.Value * meanY
								.wPP.Scale.Value = Math.Exp(-intercept / .wPP.Shape.Value)
								If (sxx > 0 And syy > 0) Then correlation = sxy * sxy / sxx / syy
							End If
						End If

					' For these cases Shape receives the fitted Y at X = 0 and Scale the slope
					' dY/dX, whichever direction is regressed.
					Case 1, 2, 3
						If state.Count12 = 0 Then
							slope = sxy / sxx

							If failedCount > 0 Then
								.wPP.Scale.Value = slope
								.wPP.Shape.Value = meanY - slope * meanX
							End If
						Else
							If failedCount > 0 Then
								slope = sxy / syy
								intercept = meanX - slope * meanY

								If slope <> 0 Then
									' Inverting the X-on-Y slope gives dY/dX, and -Scale ×
									' intercept is the Y where X = 0.
									.wPP.Scale.Value = 1 / slope
									.wPP.Shape.Value = -.wPP.Scale.Value * intercept
								End If
							End If
						End If
				End Select
			End With
		End With
	End Sub

	''' <summary>
	''' Fits maximum likelihood for a normal model on the scale chosen by Rank8: raw, natural-log or
	''' base-10-log of time minus the wMLE threshold. Without suspensions the failure mean and sd
	''' are used directly. With suspensions, each one is replaced by its expected value under the
	''' current fit until the estimates settle, and the information matrix then gives the variances.
	''' wMLE.Shape receives the mean and Scale the sd, plus bounds, covariance, reliabilities at
	''' state.Estimates and percentiles at state.Predictions.
	''' </summary>
	Sub FitMaximumLikelihood(ByRef state As AnalysisModels.WeibullState, ByRef rows() As AnalysisModels.WeibullRowType)
		Dim censorFlags() As Integer
		Dim counts() As Double
		Dim meanVariance As Double
		Dim covariance As Double = 0
		Dim sdVariance As Double
		Dim factor As Double = 0
		Dim meanChange, sdChange As Double
		Dim hazardTerm As Double = 0
		Dim column, index, iteration, row As Integer
		Dim logLike As Double
		Dim rawTime As Double = 0
		Dim zTerm As Double
		Dim maxIterations As Integer
		Dim newMean As Double = 0
		Dim tolerance As Double = state.Epsilon
		' The iteration limit comes from state.Sign and the tolerance from state.Epsilon.
		maxIterations = state.Sign
		Dim mean, meanSE As Double
		Dim rowTotal As Integer
		Dim survivalTerm, percentileSD, sd, variance As Double
		Dim newSD As Double = 0
		Dim sdSE, censoredSumSq, failedSumSq, totalSumSq, censoredSum, censorCount, totalCount, failedSum, failedCount As Double
		Dim expectedSumSq, residualSumSq, logSurvivalSum, logTimeSum, totalSum, deviation, expectedCount, threshold As Double
		Dim stepSize As Double = 0.000001
		Dim expectedSum, percentileVar, reliabilityVar As Double
		Dim hazardPoint As Double = 0
		Dim expected As Double
		Dim times() As Double
		Dim infoMean, infoCross, infoSD, transformed, zValue, lowerZ, standardized, upperZ, z As Double

		column = state.ColumnCount
		rowTotal = state.Groups(column).N
		failedSum = 0
		failedSumSq = 0
		censoredSumSq = 0
		censoredSum = 0
		logTimeSum = 0
		ReDim times(rowTotal)
		ReDim counts(rowTotal)
		ReDim censorFlags(rowTotal)
		threshold = state.Groups(state.ColumnCount).wMLE.Threshold.Value

		For row = 1 To rowTotal
			With rows(row)
				' Both branches shift by the threshold; only a nonzero Rank8 then takes a
				' logarithm, and non-positive shifted times become 0.
				If state.Rank8 = 0 Then
					times(row) = .Time - threshold
				Else
					times(row) = .Time - threshold
					rawTime = times(row)
					If times(row) > 0 Then
						If state.Rank8 = 1 Then
							times(row) = Math.Log(times(row))
						Else
							times(row) = SpecialFunctions.LogBase10(times(row))
						End If
					Else
						times(row) = 0
					End If
				End If

				counts(row) = .Count
				censorFlags(row) = .Censor
				' Censor 1 marks a failure; any other value is summed as a suspension.
				If censorFlags(row) = 1 Then
					' For Rank8 2, collects natural logs of the shifted times for the Jacobian
					' term of the log-likelihood.
					If state.Rank8 = 2 AndAlso rawTime > 0 Then
						logTimeSum += Math.Log(rawTime) * .Count
					End If
					failedSum += times(row) * .Count
					failedSumSq += times(row) * .Count * times(row)
				Else
					censoredSum += times(row) * .Count
					censoredSumSq += times(row) * .Count * times(row)
				End If
			End With
		Next row

		totalSum = censoredSum + failedSum
		totalSumSq = censoredSumSq + failedSumSq

		failedCount = state.Groups(column).SumFailedCount
		censorCount = state.Groups(column).SumCensorCount
		totalCount = failedCount + censorCount

		' Without failures no estimate is possible, and wMLE is left untouched.
		If failedCount <= 0 Then
			Exit Sub
		End If

		mean = failedSum / failedCount

		' The starting sd divides by the failure count, not by count minus one.
		sd = Math.Sqrt((failedSumSq - failedCount * mean * mean) / failedCount)

		iteration = 0
		' With no suspensions the failure mean and sd are final, and the variances are the closed
		' forms sd²/n and half of that.
		If censorCount = 0 Then
			meanVariance = sd * sd / failedCount
			sdVariance = meanVariance / 2
			iteration = 1
		Else
			meanChange = 1
			sdChange = 1
			' The loop stops as soon as either relative change falls to the tolerance, or at
			' maxIterations.
			Do While meanChange > tolerance And sdChange > tolerance And iteration < maxIterations
				iteration += 1
				expectedSum = failedSum
				expectedSumSq = failedSumSq
				expectedCount = failedCount

				For row = 1 To rowTotal
					If censorFlags(row) = 0 Then
						If sd <> 0 Then
							z = (times(row) - mean) / sd
						Else
							z = 0
						End If

						PlotMathHelpers.ComputeBesselTerm(z, hazardTerm, stepSize)

						' Each suspension is replaced by mean + sd × hazardTerm. It adds
						' hazardTerm × (hazardTerm - z) of a unit to expectedCount rather than a
						' whole unit.
						expected = mean + sd * hazardTerm
						expectedCount += hazardTerm * (hazardTerm - z) * counts(row)
						expectedSum += expected * counts(row)
						expectedSumSq += expected * expected * counts(row)
					End If
				Next row

				' newMean divides by all units. newSD² is Σ(x - mean)², expanded as Σx² + N·mean²
				' - 2·mean·Σx, divided by the effective count.
				newMean = expectedSum / totalCount
				newSD = (expectedSumSq + totalCount * mean * mean - 2 * expectedSum * mean) / expectedCount
				If newSD > 0 Then
					newSD = Math.Sqrt(newSD)
				Else
					newSD = 0
				End If

				' The relative changes divide by mean and sd, so a zero in either ends the routine
				' with no results written.
				If sd = 0 Or mean = 0 Then
					logLike = -1.7E+308
					Exit Sub
				End If
				meanChange = Math.Abs((mean - newMean) / mean)
				sdChange = Math.Abs((sd - newSD) / sd)
				mean = newMean
				sd = newSD
			Loop
			mean = newMean
			sd = newSD
			If newSD = 0 Then
				logLike = -1.7E+308
				Exit Sub
			End If
			variance = sd * sd

			'Evaluate information matrix
			infoMean = 0
			infoCross = 0
			infoSD = 0
			' Accumulates each row's information-matrix terms in sd units: suspensions use the
			' hazardPoint terms and failures the plain normal terms.
			For row = 1 To rowTotal
				If sd > 0 Then
					z = (times(row) - mean) / sd
				Else
					z = 0
				End If

				PlotMathHelpers.ComputeBesselTerm(z, hazardPoint, stepSize)

				zTerm = hazardPoint * (hazardPoint - z)
				If censorFlags(row) = 0 Then
					infoMean += zTerm * counts(row)
					infoSD += (2 * z * hazardPoint + z * z * zTerm) * counts(row)
					infoCross += (hazardPoint + z * zTerm) * counts(row)
				Else
					infoMean += counts(row)
					infoSD -= counts(row) * (1 - 3 * z * z)
					infoCross += 2 * z * counts(row)
				End If
			Next row

			' The variances are sd² times the inverse of [infoMean infoCross; infoCross infoSD]. A
			' zero determinant leaves factor at 0, so all three values become 0.
			If (infoMean * infoSD) - (infoCross * infoCross) <> 0 Then
				factor = variance / ((infoMean * infoSD) - (infoCross * infoCross))
			End If

			meanVariance = factor * infoSD
			sdVariance = factor * infoMean
			covariance = -factor * infoCross
		End If

		ChartHelpers.PollForCancel()
		meanSE = Math.Sqrt(meanVariance)
		sdSE = Math.Sqrt(sdVariance)

		'Now get the log likelihood value
		logLike = -failedCount * (Math.Log(2 * 3.14159265358979) / 2 + Math.Log(sd))
		' Subtracts the Jacobian of the time transform: Σ ln t for natural logs (failedSum already
		' holds it), and n·ln(ln 10) + Σ ln t for base-10 logs.
		If state.Rank8 = 1 Then
			logLike -= failedSum
		ElseIf state.Rank8 = 2 Then
			logLike = logLike - failedCount * Math.Log(2.30258509299405) - logTimeSum
		End If

		residualSumSq = 0
		logSurvivalSum = 0
		For row = 1 To rowTotal
			If censorFlags(row) = 1 Then
				deviation = times(row) - mean
				residualSumSq += deviation * deviation * counts(row)
			Else
				deviation = (times(row) - mean) / sd
				' Each suspension adds ln of the normal survival at its standardized time; a zero
				' survival is skipped, so ln 0 is never taken.
				survivalTerm = 1 - DistributionFunctions.NormalCdf(deviation)
				If survivalTerm > 0 Then logSurvivalSum += Math.Log(survivalTerm) * counts(row)
			End If
		Next row

		logLike = logLike - residualSumSq / 2 / sd / sd + logSurvivalSum
		' Stored negated, so smaller values mean a better fit.
		state.Groups(column).LogLikelihood = -logLike

		'Now fill in the results
		zValue = Math.Abs(DistributionFunctions.NormalQuantile(state.UpperBound / 2))
		With state.Groups(column)
			.wMLE.Shape.Value = mean
			.wMLE.Shape.SE = meanSE
			.wMLE.Shape.Lower = mean - zValue * meanSE
			.wMLE.Shape.Upper = mean + zValue * meanSE
			.wMLE.Scale.Value = sd
			.wMLE.Scale.SE = sdSE
			' The sd bounds are symmetric on the log scale, so the lower bound stays positive.
			.wMLE.Scale.Lower = sd / Math.Exp(zValue * sdSE / sd)
			.wMLE.Scale.Upper = sd * Math.Exp(zValue * sdSE / sd)
			' F2Int holds the sd variance at (1,1) and the mean variance at (2,2).
			.wMLE.F2Int(1, 1) = sdVariance
			.wMLE.F2Int(2, 2) = meanVariance
			.wMLE.F2Int(1, 2) = covariance
			.wMLE.F2Int(2, 1) = covariance

			ReDim .wMLE.Reliability(state.Iterations)
			ReDim .wMLE.Percentile(state.DegreesOfFreedom)

			For index = 1 To state.Iterations
				With .wMLE
					transformed = state.Estimates(index) - .Threshold.Value
					If transformed > 0 Then
						If state.Rank8 = 1 Then
							transformed = Math.Log(transformed)
						ElseIf state.Rank8 = 2 Then
							transformed = SpecialFunctions.LogBase10(transformed)
						End If

						' Standardizes the transformed time; its variance follows by the delta
						' method from the mean, sd and covariance terms, divided by sd².
						standardized = (transformed - .Shape.Value) / .Scale.Value
						.Reliability(index).Value = 1 - DistributionFunctions.NormalCdf(standardized)
						reliabilityVar = (meanVariance + standardized * standardized * sdVariance + 2 * standardized * covariance) / .Scale.Value ^ 2
						lowerZ = standardized - zValue * Math.Sqrt(Math.Abs(reliabilityVar))
						upperZ = standardized + zValue * Math.Sqrt(Math.Abs(reliabilityVar))
						' Reliability falls as z rises, so the upper reliability limit comes from
						' the lower z limit and vice versa.
						.Reliability(index).Upper = 1 - DistributionFunctions.NormalCdf(lowerZ)
						.Reliability(index).Lower = 1 - DistributionFunctions.NormalCdf(upperZ)
					Else
						.Reliability(index).Value = 1
						.Reliability(index).Lower = 1
						.Reliability(index).Upper = 1
					End If
				End With
			Next index

			For index = 1 To state.DegreesOfFreedom
				With .wMLE
					' The percentile on the transformed scale is mean + z_p × sd, then
					' back-transformed by Rank8 and shifted by the threshold. Example: mean 5, sd
					' 0.5 and probability 0.5 give z_p 0 and, for Rank8 1, e^5 ≈ 148.4 plus the
					' threshold.
					standardized = DistributionFunctions.NormalQuantile(state.Predictions(index))
					transformed = .Shape.Value + standardized * .Scale.Value
					percentileVar = meanVariance + standardized * standardized * sdVariance + 2 * standardized * covariance
					percentileSD = Math.Sqrt(Math.Abs(percentileVar))
					Select Case state.Rank8

						Case 0
							.Percentile(index).Value = transformed + .Threshold.Value
							.Percentile(index).Lower = transformed - zValue * percentileSD + .Threshold.Value
							.Percentile(index).Upper = transformed + zValue * percentileSD + .Threshold.Value

						Case 1
							.Percentile(index).Value = Math.Exp(transformed) + .Threshold.Value
							.Percentile(index).Lower = Math.Exp(transformed - zValue * percentileSD) + .Threshold.Value
							.Percentile(index).Upper = Math.Exp(transformed + zValue * percentileSD) + .Threshold.Value

						Case Else
							.Percentile(index).Value = Math.Pow(10, transformed) + .Threshold.Value
							.Percentile(index).Lower = Math.Pow(10, transformed - zValue * percentileSD) + .Threshold.Value
							.Percentile(index).Upper = Math.Pow(10, transformed + zValue * percentileSD) + .Threshold.Value

					End Select
				End With
			Next index

		End With
	End Sub

	''' <summary>
	''' Gives normal-approximation limits around a gamma reliability value, only when shape &gt; 0;
	''' otherwise lower and upper keep their incoming values. z = (rate × elapsed - shape)/√shape,
	''' so shape 4, rate 0.5 and elapsed 10 give z = 0.5. The variance is the squared density at z
	''' over failedCount times the bracketed term, and the limits are reliability ± zValue × its
	''' root, clipped to 0..1.
	''' </summary>
	Sub ComputeConfidenceBounds(ByRef elapsed As Double, ByRef reliability As Double, ByRef rate As Double, ByRef shape As Double, ByRef zValue As Double, ByRef failedCount As Double, ByRef lower As Double, ByRef upper As Double)
		Dim z, correction As Double
		Dim variance As Double
		Dim sqrtShape As Double
		Dim halfWidth As Double
		If shape > 0 Then
			sqrtShape = Math.Sqrt(shape)

			'get normally distributed z, no correction
			z = (rate * elapsed - shape) / sqrtShape

			Dim densityMean As Double = 0
			Dim densitySD As Double = 1
			variance = (DistributionFunctions.ScaledNormalDensity(z, densityMean, densitySD)) ^ 2 / failedCount

			correction = (2 * shape - 1) * (1 + z / (2 * sqrtShape)) * (1 + 3 * z / (2 * sqrtShape))
			variance *= (2 * rate * rate / shape * elapsed * elapsed - correction)

			halfWidth = Math.Sqrt(Math.Abs(variance))

			lower = reliability - zValue * halfWidth
			If lower < 0 Then lower = 0
			upper = reliability + zValue * halfWidth
			If upper > 1 Then upper = 1
		End If
	End Sub

	''' <summary>
	''' Fits a gamma model by maximum likelihood for the group at ColumnCount, on times minus the
	''' wMLE threshold. Starting values come from EstimateLogScaleParameter applied to the failure
	''' arithmetic and geometric means. Each pass replaces every suspended unit by its expected time
	''' beyond the censoring time and re-estimates, until the relative shape change reaches the
	''' tolerance. It then fills the log-likelihood, covariance, reliabilities and percentiles; no
	''' failures or any failed step lead to FitFailed.
	''' </summary>
	Function FitIterativeMle(ByRef state As AnalysisModels.WeibullState, ByRef rows() As AnalysisModels.WeibullRowType) As Double
		Dim errorCode As Integer = 0
		Dim reliabilityLower As Double = 0
		Dim reliabilityUpper As Double = 0
		Dim previousScale, absScale As Double
		Dim censorFlags() As Integer
		Dim unit As Double
		Dim counts() As Double
		Dim shapeArg, currentScale, survival, infoTerm, change, failedCount As Double
		Dim column, index, iteration, row As Integer
		Dim previousShape, logGammaShape, logLike, logTime As Double
		Dim maxIterations As Integer
		Dim tolerance As Double = state.Epsilon
		maxIterations = state.Sign
		Dim rowTotal As Integer
		Dim partialTerm, trigammaShape, absShape, expectedTimeSum, failedTimeSum, expectedLogSum, logTimeSum, scaledCensorTime, meanTime, threshold As Double
		Dim times() As Double
		Dim stepSize As Double = 0.000001
		Dim totalCount, timeSinceThreshold, geoMean, expectedTime, scaledTime, scaledEstimate, zValue As Double

		column = state.ColumnCount
		rowTotal = state.Groups(column).N
		logTimeSum = 0

		ReDim times(rowTotal)
		ReDim counts(rowTotal)
		ReDim censorFlags(rowTotal)

		threshold = state.Groups(state.ColumnCount).wMLE.Threshold.Value

		For row = 1 To rowTotal
			With rows(row)
				times(row) = .Time - threshold

				' A non-positive shifted time gets log 0 instead of an undefined logarithm.
				If times(row) > 0 Then
					logTime = Math.Log(times(row))
				Else
					logTime = 0
				End If
				counts(row) = .Count
				censorFlags(row) = .Censor
				If censorFlags(row) = 1 Then
					logTimeSum += logTime * .Count
				End If
			End With
		Next row

		failedCount = state.Groups(column).SumFailedCount
		totalCount = state.Groups(column).SumFailedCount + state.Groups(column).SumCensorCount
		' The failure time total is taken from the group's SumFailedTime, not summed here.
		failedTimeSum = state.Groups(column).SumFailedTime

		With state.Groups(column)
			If failedCount > 0 Then
				meanTime = failedTimeSum / failedCount
				geoMean = Math.Exp(logTimeSum / failedCount)

				ModelFormulaBuilder.EstimateLogScaleParameter(meanTime, geoMean, .wMLE.Shape.Value, .wMLE.Scale.Value, errorCode)

				' A positive errorCode from the starting estimate skips the fit and falls through
				' to FitFailed.
				If errorCode <= 0 Then
					iteration = 0
					change = 1
					Do While change > tolerance And iteration < maxIterations
						iteration += 1
						ChartHelpers.PollForCancel()

						expectedTimeSum = failedTimeSum
						expectedLogSum = logTimeSum
						currentScale = .wMLE.Scale.Value

						For row = 1 To rowTotal
							If censorFlags(row) = 0 Then
								shapeArg = .wMLE.Shape.Value
								scaledTime = times(row) / currentScale
								survival = 1 - DistributionFunctions.RegularizedGammaP(scaledTime, shapeArg)
								' A zero survival would make the conditional mean divide by zero,
								' so the fit is abandoned.
								If survival <= 0 Then GoTo FitFailed

								' Adds each unit of the count separately. The expected time is the
								' same for every unit: scale × shape × Q(shape+1, t/scale) /
								' Q(shape, t/scale), with Q one minus the regularized gamma.
								For unit = 1 To counts(row)
									shapeArg = .wMLE.Shape.Value + 1
									partialTerm = .wMLE.Scale.Value * .wMLE.Shape.Value * (1 - DistributionFunctions.RegularizedGammaP(scaledTime, shapeArg))
									expectedTime = partialTerm / survival

									If expectedTime <= 0 Then GoTo FitFailed

									expectedTimeSum += expectedTime
									' The log of the expected time stands in for each suspended
									' unit's log time in the geometric mean.
									expectedLogSum += Math.Log(expectedTime)
								Next unit
							End If
						Next row

						meanTime = expectedTimeSum / totalCount
						geoMean = Math.Exp(expectedLogSum / totalCount)

						previousScale = .wMLE.Scale.Value
						previousShape = .wMLE.Shape.Value

						ModelFormulaBuilder.EstimateLogScaleParameter(meanTime, geoMean, .wMLE.Shape.Value, .wMLE.Scale.Value, errorCode)
						If errorCode > 0 Then
							GoTo FitFailed
						End If

						' Convergence is tested on the relative change of shape only.
						change = Math.Abs((.wMLE.Shape.Value - previousShape) / .wMLE.Shape.Value)
					Loop

					logGammaShape = SpecialFunctions.LogGamma(.wMLE.Shape.Value)
					' Gamma log-likelihood for failures: -n(lnΓ(k) + k ln θ) + (k - 1)Σ ln t -
					' Σt/θ; suspensions then add ln of the survival at their times.
					logLike = (-failedCount * (logGammaShape + .wMLE.Shape.Value * Math.Log(.wMLE.Scale.Value)) + (.wMLE.Shape.Value - 1) * logTimeSum)
					logLike -= failedTimeSum / .wMLE.Scale.Value

					For row = 1 To rowTotal
						If censorFlags(row) = 0 Then
							scaledCensorTime = times(row) / .wMLE.Scale.Value
							survival = 1 - DistributionFunctions.RegularizedGammaP(scaledCensorTime, .wMLE.Shape.Value)
							logLike += Math.Log(survival) * counts(row)
						End If
					Next row

					absScale = Math.Abs(.wMLE.Scale.Value)
					absShape = Math.Abs(.wMLE.Shape.Value)

					state.Groups(column).LogLikelihood = -logLike

					zValue = Math.Abs(DistributionFunctions.NormalQuantile(state.UpperBound / 2))
					trigammaShape = DistributionFunctions.Trigamma(absShape)
					' kψ'(k) - 1 is the determinant term of the gamma information per failure;
					' when it is not positive, the SEs and bounds keep their earlier values.
					infoTerm = absShape * trigammaShape - 1

					If infoTerm > 0 Then
						infoTerm = 1 / (failedCount * infoTerm)

						' Inverse information: var θ = θ²ψ'(k)/(n(kψ'(k) - 1)), var k =
						' k/(n(kψ'(k) - 1)), and cov = -θ/(n(kψ'(k) - 1)).
						.wMLE.F2Int(1, 1) = absScale * absScale * trigammaShape * infoTerm
						.wMLE.F2Int(2, 2) = absShape * infoTerm
						.wMLE.F2Int(1, 2) = (-absScale * infoTerm)
						.wMLE.F2Int(2, 1) = .wMLE.F2Int(1, 2)

						.wMLE.Shape.SE = Math.Sqrt(.wMLE.F2Int(2, 2))
						.wMLE.Shape.Lower = (absShape - zValue * .wMLE.Shape.SE)
						.wMLE.Shape.Upper = (absShape + zValue * .wMLE.Shape.SE)
						.wMLE.Scale.SE = Math.Sqrt(.wMLE.F2Int(1, 1))
						' Scale bounds are symmetric on the log scale, like the normal fit's sd
						' bounds.
						.wMLE.Scale.Lower = absScale / Math.Exp(zValue * .wMLE.Scale.SE / absScale)
						.wMLE.Scale.Upper = absScale * Math.Exp(zValue * .wMLE.Scale.SE / absScale)
					End If

					ReDim .wMLE.Reliability(state.Iterations)
					ReDim .wMLE.Percentile(state.DegreesOfFreedom)

					For index = 1 To state.Iterations
						scaledEstimate = (state.Estimates(index) - .wMLE.Threshold.Value) / .wMLE.Scale.Value

						If scaledEstimate > 0 Then
							With .wMLE
								.Reliability(index).Value = 1 - DistributionFunctions.RegularizedGammaP(scaledEstimate, .Shape.Value)
								'estimate pdf for variance of R estimator
								timeSinceThreshold = state.Estimates(index) - .Threshold.Value
								' Passes the rate as 1/scale and failedCount as the sample size.
								Call ComputeConfidenceBounds(timeSinceThreshold, .Reliability(index).Value, 1 / .Scale.Value, .Shape.Value, zValue, failedCount, reliabilityLower, reliabilityUpper)

								.Reliability(index).Upper = reliabilityUpper
								.Reliability(index).Lower = reliabilityLower
							End With
						Else
							' At or below the threshold, Value and both limits are 1.
							.wMLE.Reliability(index).Value = 1
							.wMLE.Reliability(index).Lower = 1
							.wMLE.Reliability(index).Upper = 1
						End If
					Next index

					For index = 1 To state.DegreesOfFreedom
						' Percentile = inverse regularized gamma at the probability, times scale,
						' plus threshold.
						.wMLE.Percentile(index).Value = DistributionFunctions.InverseRegularizedGamma(state.Predictions(index), .wMLE.Shape.Value) * .wMLE.Scale.Value + .wMLE.Threshold.Value
					Next index

					' A successful fit leaves here, so FitFailed below runs only on the failure
					' paths.
					Exit Function
				End If
			End If
		End With

' The sentinel -1.7E+308 marks a failed fit in LogLikelihood, Shape and Scale.
FitFailed:
		state.Groups(column).LogLikelihood = -1.7E+308
		state.Groups(column).wMLE.Shape.Value = -1.7E+308
		state.Groups(column).wMLE.Scale.Value = -1.7E+308
	End Function

	''' <summary>
	''' Fits a censored linear regression on transformed times. Weighted least squares gives the
	''' starting coefficients, and sigma is appended as the last element of B. Each pass takes the
	''' log-likelihood from CensoredLikelihood, builds a numerical gradient and information matrix,
	''' inverts it and takes a Lambda-scaled Newton step. It stops when the largest change drops
	''' below MinRelChange or after MaxIters passes. On exit Vc holds the inverted information at
	''' the kept parameters, and RSquared is set from exact and interval observations.
	''' </summary>
	Sub FitCensoredRegression(ByRef model As AnalysisModels.CensorRegType, ByRef design(,) As Double, ByRef times() As Double, ByRef upperTimes() As Double, ByRef weights() As Double, ByRef observations() As AnalysisModels.CensorObservation)
		Dim determinant As Double = 0
		Dim paramCount As Integer = 0
		Dim change, maxChange, newValue As Double
		Dim savedModel, trialModel As AnalysisModels.CensorRegType
		Dim likelihoodPlus, likelihoodMinus, likelihoodBoth As Double
		Dim param1, iteration, finished, param2, obs As Integer
		Dim baseLikelihood As Double
		' Sigma sits just after the Nx1 regression coefficients.
		Dim sigmaIndex As Integer = model.Nx1 + 1
		ReDim model.XXInv(model.Nx1, model.Nx1)
		Dim stepFactor, weightSum, sigma, dfSum, residualSS, totalSS, initialSigma, errorSS As Double
		Dim message As String
		Dim predicted As Double
		Dim response(), upperResponse() As Double
		Dim meanResponse, midpoint As Double
		Dim delta(), gradient() As Double
		Dim xy(model.Nx1) As Double
		Dim likelihoodStep(), stepSizes() As Double
		Dim transposeFlag As Integer

		' upperResponse needs a full array only when interval data exist.
		If model.IntervalVar > 0 Then
			ReDim upperResponse(model.N)
		Else
			ReDim upperResponse(1)
		End If
		ReDim response(model.N)

		'First solve weighted least squares problem for unscaled data
		weightSum = 0
		meanResponse = 0

		For obs = 1 To model.N
			' Rows with zero weight or non-positive time are left out of the starting fit, and
			' their response stays 0.
			If weights(obs) > 0 And times(obs) > 0 Then
				' distribution sets the response scale: natural log for 2, 4, 6 and 8, base-10 log
				' for 1, and raw time for 3, 5 and 7.
				Select Case model.distribution
					Case 2, 4, 6, 8
						response(obs) = Math.Log(times(obs))

					Case 1
						response(obs) = SpecialFunctions.LogBase10(times(obs))

					Case 3, 5, 7
						response(obs) = times(obs)
				End Select

				For param1 = 1 To model.Nx1
					' Only the lower triangle of the weighted X'X is accumulated; it is mirrored
					' after the loop.
					For param2 = 1 To param1
						model.XXInv(param1, param2) = model.XXInv(param1, param2) + weights(obs) * design(param1, obs) * design(param2, obs)
					Next param2

					xy(param1) = xy(param1) + weights(obs) * design(param1, obs) * response(obs)
				Next param1

				' Column 1 rows enter the weighted mean at their response and Column 3 rows at
				' their interval midpoint; this mean is used later for RSquared.
				If observations(obs).Column = 1 Then
					weightSum += weights(obs)
					meanResponse += response(obs) * weights(obs)
				ElseIf observations(obs).Column = 3 Then
					If upperTimes(obs) > 0 Then
						Select Case model.distribution
							Case 2, 4, 6, 8
								upperResponse(obs) = Math.Log(upperTimes(obs))

							Case 1
								upperResponse(obs) = SpecialFunctions.LogBase10(upperTimes(obs))

							Case 3, 5, 7
								upperResponse(obs) = upperTimes(obs)

						End Select

						midpoint = (response(obs) + upperResponse(obs)) / 2
						meanResponse += midpoint * weights(obs)
						weightSum += weights(obs)
					End If
				End If
			End If
		Next obs

		If weightSum > 0 Then meanResponse = meanResponse / weightSum

		For param1 = 1 To model.Nx1
			For param2 = 1 To param1
				model.XXInv(param2, param1) = model.XXInv(param1, param2)
			Next param2
		Next param1

		' The starting coefficients are B = (X'WX)⁻¹X'Wy.
		Call MatrixPrintHelpers.InvertWithDeterminant(model.XXInv, model.Nx1, determinant, GlobalSettings.ChartScale)
		transposeFlag = 0

		MatrixRoutines.MultiplyMatrixVector(transposeFlag, model.Nx1, model.Nx1, model.XXInv, xy, model.B)

		' Distribution 4 fixes sigma at 1. Otherwise sigma is model.Sts when nonzero, or else the
		' weighted RMS residual of the starting fit.
		If model.distribution <> 4 Then
			If model.Sts = 0 Then
				'Compute standard deviation of residuals
				residualSS = 0
				dfSum = 0

				For obs = 1 To model.N
					If weights(obs) > 0 Then
						dfSum += weights(obs)
						predicted = 0

						For param1 = 1 To model.Nx1
							predicted += design(param1, obs) * model.B(param1)
						Next param1

						residualSS += weights(obs) * (response(obs) - predicted) ^ 2
					End If
				Next obs

				If dfSum > 0 Then
					sigma = Math.Sqrt(Math.Abs(residualSS / dfSum))
				Else
					sigma = 1
				End If
			Else
				sigma = model.Sts
			End If
		Else
			sigma = 1
		End If

		' Preserve keeps the Nx1 coefficients while adding the sigma slot.
		ReDim Preserve model.B(sigmaIndex)

		model.B(sigmaIndex) = sigma
		initialSigma = sigma

		ReDim delta(sigmaIndex)
		ReDim gradient(sigmaIndex)
		finished = 0
		' savedModel holds the parameters of the last completed step, so the finishing pass can
		' restore them.
		savedModel = CType(model.Clone(), AnalysisModels.CensorRegType)

		For iteration = 1 To model.MaxIters
			model.iter = iteration
			ReDim model.Vc(sigmaIndex, sigmaIndex)
			ReDim gradient(sigmaIndex)
			baseLikelihood = CensoredLikelihood.ComputeLogLikelihood(model, design, response, upperResponse, weights, observations)
			model.LogLikelihood = baseLikelihood

			If sigma > 0 Then
				trialModel = CType(model.Clone(), AnalysisModels.CensorRegType)
				stepFactor = model.MP
				ReDim likelihoodStep(sigmaIndex)
				ReDim stepSizes(sigmaIndex)

				If model.distribution = 4 Then
					' With distribution 4, sigma is left out of the derivatives and the step, so
					' it stays fixed.
					paramCount = sigmaIndex - 1
				Else
					paramCount = sigmaIndex
				End If

				'Numerical first derivatives
				For param1 = 1 To paramCount
					' The step grows with |B| and includes stepFactor, so a zero coefficient still
					' moves; stepFactor 0.001 and B 2 give 0.002001.
					stepSizes(param1) = stepFactor * (Math.Abs(model.B(param1)) + stepFactor)
					trialModel.B(param1) = model.B(param1) + stepSizes(param1)
					' Recomputing the step as the stored difference makes the divisor match what
					' floating point actually holds.
					stepSizes(param1) = trialModel.B(param1) - model.B(param1)
					likelihoodStep(param1) = CensoredLikelihood.ComputeLogLikelihood(trialModel, design, response, upperResponse, weights, observations)
					trialModel.B(param1) = model.B(param1) + stepSizes(param1) / 2
					likelihoodPlus = CensoredLikelihood.ComputeLogLikelihood(trialModel, design, response, upperResponse, weights, observations)
					trialModel.B(param1) = model.B(param1) - stepSizes(param1) / 2
					likelihoodMinus = CensoredLikelihood.ComputeLogLikelihood(trialModel, design, response, upperResponse, weights, observations)
					' Central difference using half-steps on each side of B.
					If stepSizes(param1) <> 0 Then gradient(param1) = (likelihoodPlus - likelihoodMinus) / stepSizes(param1)
					trialModel.B(param1) = model.B(param1)
				Next param1

				'Build information matrix by numerical second derivatives
				For param1 = 1 To paramCount
					For param2 = 1 To param1
						trialModel.B(param1) = trialModel.B(param1) + stepSizes(param1)
						trialModel.B(param2) = trialModel.B(param2) + stepSizes(param2)
						likelihoodBoth = CensoredLikelihood.ComputeLogLikelihood(trialModel, design, response, upperResponse, weights, observations)
						' Negative mixed second difference: -(L(bi+hi, bj+hj) - L(bi+hi) -
						' L(bj+hj) + L(b)) / (hi·hj); on the diagonal the same parameter moves by
						' 2h.
						model.Vc(param1, param2) = -(likelihoodBoth - likelihoodStep(param1) - (likelihoodStep(param2) - baseLikelihood)) / stepSizes(param1) / stepSizes(param2)
						model.Vc(param2, param1) = model.Vc(param1, param2)
						trialModel.B(param2) = model.B(param2)
						trialModel.B(param1) = model.B(param1)
					Next param2
				Next param1
			End If

			' Inverts Vc in place, so Vc becomes the covariance estimate and determinant shows
			' whether the inversion worked.
			Call MatrixPrintHelpers.InvertWithDeterminant(model.Vc, paramCount, determinant, (GlobalSettings.ChartScale))

			' The finishing pass recomputes Vc at the latest point, restores the saved parameters
			' and their log-likelihood, and leaves the loop.
			If finished = 1 Then
				For param1 = 1 To paramCount
					model.B(param1) = savedModel.B(param1)
				Next param1

				model.LogLikelihood = CensoredLikelihood.ComputeLogLikelihood(model, design, response, upperResponse, weights, observations)

				Exit For
			End If

			' A non-positive determinant ends the fit through Singular.
			If determinant <= 0 Then GoTo Singular
			transposeFlag = 0
			MatrixRoutines.MultiplyMatrixVector(transposeFlag, paramCount, paramCount, model.Vc, gradient, delta)
			maxChange = 0
			For param1 = 1 To paramCount
				' The Newton step is Lambda × Vc × gradient; maxChange tracks the largest absolute
				' parameter change.
				newValue = model.B(param1) + model.Lambda * delta(param1)
				change = Math.Abs(newValue - model.B(param1))
				If change > maxChange Then maxChange = change
				If param1 = sigmaIndex Then
					' A step that would make sigma non-positive halves it instead.
					If newValue <= 0 Then
						model.B(sigmaIndex) = model.B(sigmaIndex) / 2
					Else
						model.B(param1) = newValue
					End If
				Else
					model.B(param1) = newValue
				End If
			Next param1

			model.B(sigmaIndex) = Math.Abs(model.B(sigmaIndex))
			model.S = model.B(sigmaIndex)
			sigma = model.S

			' Convergence or reaching MaxIters sets finished. Decrementing iteration on the last
			' pass makes the For loop run once more, so the finishing pass can execute.
			If maxChange < model.MinRelChange Then finished = 1

			If iteration = model.MaxIters Then
				finished = 1
				iteration -= 1
			End If

			savedModel = CType(model.Clone(), AnalysisModels.CensorRegType)
		Next iteration

		'Calculate r squared statistic
		errorSS = 0
		totalSS = 0
		' RSquared compares weighted squared errors of the linear predictor with the spread around
		' meanResponse; results outside 0 to 1 become -1.7E+308.
		If model.B(sigmaIndex) > 0 Then
			For obs = 1 To model.N
				If weights(obs) > 0 Then
					If observations(obs).Column = 1 Then
						predicted = 0
						For param1 = 1 To model.Nx1
							predicted += design(param1, obs) * model.B(param1)
						Next param1

						totalSS += weights(obs) * (response(obs) - meanResponse) ^ 2
						errorSS += weights(obs) * (response(obs) - predicted) ^ 2
					ElseIf observations(obs).Column = 3 Then
						predicted = 0
						For param1 = 1 To model.Nx1
							predicted += design(param1, obs) * model.B(param1)
						Next param1

						' Intervals whose lower or upper time is not positive are left out.
						If times(obs) > 0 And upperTimes(obs) > 0 Then
							midpoint = (response(obs) + upperResponse(obs)) / 2
							totalSS += weights(obs) * (midpoint - meanResponse) ^ 2
							errorSS += weights(obs) * (midpoint - predicted) ^ 2
						End If
					End If
				End If
			Next obs

			If totalSS > 0 Then
				model.RSquared = 1 - errorSS / totalSS
				If model.RSquared < 0 Then model.RSquared = -1.7E+308
				If model.RSquared > 1 Then model.RSquared = -1.7E+308
			End If

		End If

		Exit Sub
' Keeps the current sigma in S and shows a message built from two string-table entries and the
' starting sigma; B keeps its values from the last step.
Singular:
		model.S = model.B(sigmaIndex)
		message = StringTable.ReadString(1053988) & CSng(initialSigma)
		message = message & StringTable.ReadString(1054128)
		Call MsgBox(message)
		message = ""

	End Sub
End Module
End Namespace
