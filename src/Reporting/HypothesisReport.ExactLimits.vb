Imports System.Math

Namespace Reporting
Partial Module HypothesisReport

	''' <summary>
	''' Fills oddsLimits with the corrected Wald interval and exactLimits with the iterated
	''' interval. Both receive the same corrected odds ratio as Value. The counts and z are passed
	''' ByRef but are not changed.
	''' </summary>
	Public Sub ComputeExactLimits(ByRef countA As Double, ByRef countB As Double, ByRef countC As Double, ByRef countD As Double, ByRef z As Double, ByRef oddsLimits As EstimateTypes.ConLimType, ByRef exactLimits As EstimateTypes.ConLimType)

		'---------------------------------------------------------------------------------
		' This calculates the odds ratio and its 100(1-alpha) confidence limits assuming a
		'   stratified study.  See Breslow and Day (1980).
		'
		' Raw data arrangement (compiled across K strata)
		'
		'   Exposed  Positives    A    Negatives    B
		'   Unexposed Positives   C    Negatives    D
		'   Update 7/11/99
		'---------------------------------------------------------------------------------
		Dim adjA As Double
		Dim adjB As Double
		Dim adjC As Double
		Dim adjD As Double

		Dim iter As Integer
		Dim logOdds As Double
		Dim maxIter As Integer
		Dim state As PlotStructures.IterationState
		Dim oddsRatio As Double
		Dim tolerance As Double
		Dim stdErr As Double
		' z squared is the target value of the corrected chi-square in both searches.
		Dim zSquared As Double = z * z

		'Adjust the cell counts by adding 0.5
		adjA = countA + 0.5
		' Adding 0.5 keeps the divisions and the logarithm defined when a cell is zero. For
		' example, A=10, B=20, C=5, D=40 gives 10.5/20.5 / (5.5/40.5) = 3.77.
		adjB = countB + 0.5
		adjC = countC + 0.5
		adjD = countD + 0.5

		'Compute the odds ratio and its logarithm.
		oddsRatio = adjA / adjB / (adjC / adjD)
		' The interval is symmetric on the log scale. With the counts above and z=1.96, the
		' standard error is sqrt(0.3505) = 0.592, and the limits are exp(1.328 -/+ 1.160) = 1.18
		' and 12.0. Both limits are always positive.
		logOdds = (Log(oddsRatio))
		'compute sig
		stdErr = Sqrt((1 / adjA) + (1 / adjB) + (1 / adjC) + (1 / adjD))
		'conf for OR
		oddsLimits.Upper = Exp(logOdds + z * stdErr)
		oddsLimits.Lower = Exp(logOdds - z * stdErr)
		'Calculate the confidence limits around the odds ratio.

		exactLimits.Upper = oddsLimits.Upper
		exactLimits.Lower = oddsLimits.Lower

		'Assign the value of the odds ratio to the log-likelihood so that the value of the odds ratio can be
		'displayed even in the case of no value positives.
		oddsLimits.Value = oddsRatio
		exactLimits.Value = oddsRatio


		'Calculate the confidence limit using the complex method of Miettinen.
		'The upper and lower limits are computed separated.

		state.MarginAB = countA + countB
		' The margins use the uncorrected counts, while the Wald interval above uses the counts
		' plus 0.5.
		state.MarginAC = countC + countA
		state.MarginCD = countC + countD
		state.MarginBD = countD + countB
		state.Total = countB + countC + countA + countD

		' After 100 steps without the residual falling below the tolerance, the last Theta is
		' still reported as the limit.
		maxIter = 100
		tolerance = 0.0000001

		'compute the limits
		state.Theta = oddsLimits.Lower
		' The search starts from the Wald lower limit, so a reasonable interval makes convergence
		' quick.
		For iter = 1 To maxIter
			IntervalCalculator.UpdateQuadraticRoots(state)
			' If any expected cell is not positive, nothing is updated and Theta stays the same.
			' The remaining iterations then repeat that state until the loop runs out.
			If (state.ExpectedA > 0 And state.ExpectedC > 0 And state.ExpectedB > 0 And state.ExpectedD > 0) Then
				state.VarInv = 1 / state.ExpectedA + 1 / state.ExpectedB + 1 / state.ExpectedC + 1 / state.ExpectedD
				state.QuadraticConst = state.VarInv * ((countA - state.ExpectedA - 0.5) ^ 2) - zSquared
				If (Abs(state.QuadraticConst) < tolerance) Then Exit For
				' A Theta of exactly 1 divides by zero here. With Double this gives an infinity,
				' not an exception.
				state.QuadraticCoeffX = 0.5 / ((state.Theta - 1) ^ 2)

				state.QuadraticCoeffX = state.QuadraticCoeffX * (state.Gamma - state.Total - (state.Theta - 1) / state.Gamma * (state.P1 * (state.MarginAB + state.MarginAC) - 2 * state.MarginAB * state.MarginAC * (state.Theta + state.Theta - 1)))
				state.InverseSquareSum = (1 / state.ExpectedB) ^ 2 + (1 / state.ExpectedC) ^ 2 - (1 / state.ExpectedA) ^ 2 - (1 / state.ExpectedD) ^ 2
				state.QuadraticCoeff = state.QuadraticCoeffX * ((countA - state.ExpectedA - 0.5) ^ 2 * state.InverseSquareSum - 2 * state.VarInv * (countA - state.ExpectedA - 0.5))
				' Newton step: Theta moves by the residual divided by its derivative with respect
				' to Theta.
				state.Theta = state.Theta - state.QuadraticConst / state.QuadraticCoeff

				'Make sure the search stays within bounds.
				If (state.Theta <= 0) Then state.Theta = exactLimits.Lower * 0.1
			End If
		Next

		'You are getting the value of theta and that is the lower limit
		exactLimits.Lower = state.Theta

		If (state.Theta <> 1) Then IntervalCalculator.UpdateQuadraticRoots(state)

		' The upper search starts again from the Wald upper limit, so it does not depend on where
		' the lower search ended.
		state.Theta = oddsLimits.Upper
		For iter = 1 To maxIter

			IntervalCalculator.UpdateQuadraticRoots(state)
			If (state.ExpectedA > 0 And state.ExpectedC > 0 And state.ExpectedB > 0 And state.ExpectedD > 0) Then
				state.VarInv = 1 / state.ExpectedA + 1 / state.ExpectedB + 1 / state.ExpectedC + 1 / state.ExpectedD
				state.QuadraticConst = state.VarInv * ((countA - state.ExpectedA + 0.5) ^ 2) - zSquared
				If (Abs(state.QuadraticConst) < tolerance) Then Exit For
				state.QuadraticCoeffX = 0.5 / ((state.Theta - 1) ^ 2)
				state.QuadraticCoeffX = state.QuadraticCoeffX * (state.Gamma - state.Total - (state.Theta - 1) / state.Gamma * (state.P1 * (state.MarginAB + state.MarginAC) - 2 * state.MarginAB * state.MarginAC * (state.Theta + state.Theta - 1)))
				state.InverseSquareSum = (1 / state.ExpectedB) ^ 2 + (1 / state.ExpectedC) ^ 2 - (1 / state.ExpectedA) ^ 2 - (1 / state.ExpectedD) ^ 2
				state.QuadraticCoeff = state.QuadraticCoeffX * ((countA - state.ExpectedA + 0.5) ^ 2 * state.InverseSquareSum - 2 * state.VarInv * (countA - state.ExpectedA + 0.5))
				state.Theta = state.Theta - state.QuadraticConst / state.QuadraticCoeff
				'Make sure the search stays within bounds.
				If (state.Theta <= 0) Then state.Theta = exactLimits.Upper * 1.1
			End If
		Next

		exactLimits.Upper = state.Theta				 'you are getting the value of theta and that is the upper limit


	End Sub

	''' <summary>
	''' Same as ComputeExactLimits, and also fills rawLimits with the Wald interval from the
	''' uncorrected counts.
	''' </summary>
	Public Sub ComputeLimits(ByRef countA As Double, ByRef countB As Double, ByRef countC As Double, ByRef countD As Double, ByRef z As Double, ByRef oddsLimits As EstimateTypes.ConLimType, ByRef exactLimits As EstimateTypes.ConLimType, ByRef rawLimits As EstimateTypes.ConLimType)

		'---------------------------------------------------------------------------------
		' This calculates the odds ratio and its 100(1-alpha) confidence limits assuming a
		'   stratified study.  See Breslow and Day (1980).
		'
		' Raw data arrangement (compiled across K strata)
		'
		'   Exposed  Positives    A    Negatives    B
		'   Unexposed Positives   C    Negatives    D
		'   Update 7/11/99
		'---------------------------------------------------------------------------------
		Dim adjA As Double
		Dim rawA As Double
		Dim adjB As Double
		Dim rawB As Double
		Dim adjC As Double
		Dim rawC As Double
		Dim adjD As Double
		Dim rawD As Double
		Dim iter As Integer
		Dim logOdds As Double
		Dim rawLogOdds As Double
		Dim maxIter As Integer
		Dim state As PlotStructures.IterationState
		Dim oddsRatio As Double
		Dim rawOdds As Double
		Dim tolerance As Double
		Dim stdErr As Double
		Dim rawStdErr As Double
		Dim zSquared As Double = z * z

		'Adjust the cell counts by adding 0.5
		adjA = countA + 0.5
		adjB = countB + 0.5
		adjC = countC + 0.5
		adjD = countD + 0.5

		'Compute the odds ratio and its logarithm.
		oddsRatio = adjA / adjB / (adjC / adjD)
		logOdds = (Log(oddsRatio))
		'compute sig
		stdErr = Sqrt((1 / adjA) + (1 / adjB) + (1 / adjC) + (1 / adjD))
		'conf for OR
		oddsLimits.Upper = Exp(logOdds + z * stdErr)
		oddsLimits.Lower = Exp(logOdds - z * stdErr)
		'Calculate the confidence limits around the odds ratio.

		exactLimits.Upper = oddsLimits.Upper
		exactLimits.Lower = oddsLimits.Lower

		'Assign the value of the odds ratio to the log-likelihood so that the value of the odds ratio can be
		'displayed even in the case of no value positives.
		oddsLimits.Value = oddsRatio
		exactLimits.Value = oddsRatio

		'Odds ratio from the unadjusted counts, only when every cell is positive.
		If (countA > 0 And countB > 0 And countC > 0 And countD > 0) Then
			rawA = countA
			rawB = countB
			rawC = countC
			rawD = countD
			rawOdds = rawA / rawB / (rawC / rawD)
			rawLogOdds = (Log(rawOdds))
			'compute sig
			rawStdErr = Sqrt((1 / rawA) + (1 / rawB) + (1 / rawC) + (1 / rawD))
			'conf for OR
			rawLimits.Upper = Exp(rawLogOdds + z * rawStdErr)
			rawLimits.Lower = Exp(rawLogOdds - z * rawStdErr)
			rawLimits.Value = rawOdds
		Else
			rawLimits.Upper = 0
			rawLimits.Lower = 0
			rawLimits.Value = 0
		End If

		'Calculate the confidence limit using the complex method of Miettinen.
		'The upper and lower limits are computed separated.

		state.MarginAB = countA + countB
		state.MarginAC = countC + countA
		state.MarginCD = countC + countD
		state.MarginBD = countD + countB
		state.Total = countB + countC + countA + countD

		maxIter = 100
		tolerance = 0.0000001

		'compute the limits
		state.Theta = oddsLimits.Lower
		For iter = 1 To maxIter
			IntervalCalculator.UpdateQuadraticRoots(state)
			If (state.ExpectedA > 0 And state.ExpectedC > 0 And state.ExpectedB > 0 And state.ExpectedD > 0) Then
				state.VarInv = 1 / state.ExpectedA + 1 / state.ExpectedB + 1 / state.ExpectedC + 1 / state.ExpectedD
				state.QuadraticConst = state.VarInv * ((countA - state.ExpectedA - 0.5) ^ 2) - zSquared
				If (Abs(state.QuadraticConst) < tolerance) Then Exit For
				state.QuadraticCoeffX = 0.5 / ((state.Theta - 1) ^ 2)

				state.QuadraticCoeffX = state.QuadraticCoeffX * (state.Gamma - state.Total - (state.Theta - 1) / state.Gamma * (state.P1 * (state.MarginAB + state.MarginAC) - 2 * state.MarginAB * state.MarginAC * (state.Theta + state.Theta - 1)))
				state.InverseSquareSum = (1 / state.ExpectedB) ^ 2 + (1 / state.ExpectedC) ^ 2 - (1 / state.ExpectedA) ^ 2 - (1 / state.ExpectedD) ^ 2
				state.QuadraticCoeff = state.QuadraticCoeffX * ((countA - state.ExpectedA - 0.5) ^ 2 * state.InverseSquareSum - 2 * state.VarInv * (countA - state.ExpectedA - 0.5))
				state.Theta = state.Theta - state.QuadraticConst / state.QuadraticCoeff

				'Make sure the search stays within bounds.
				If (state.Theta <= 0) Then state.Theta = exactLimits.Lower * 0.1
			End If
		Next

		'You are getting the value of theta and that is the lower limit
		exactLimits.Lower = state.Theta

		If state.Theta <> 1 Then IntervalCalculator.UpdateQuadraticRoots(state)

		state.Theta = oddsLimits.Upper
		For iter = 1 To maxIter

			IntervalCalculator.UpdateQuadraticRoots(state)
			If (state.ExpectedA > 0 And state.ExpectedC > 0 And state.ExpectedB > 0 And state.ExpectedD > 0) Then
				state.VarInv = 1 / state.ExpectedA + 1 / state.ExpectedB + 1 / state.ExpectedC + 1 / state.ExpectedD
				state.QuadraticConst = state.VarInv * ((countA - state.ExpectedA + 0.5) ^ 2) - zSquared
				If (Abs(state.QuadraticConst) < tolerance) Then Exit For
				state.QuadraticCoeffX = 0.5 / ((state.Theta - 1) ^ 2)
				state.QuadraticCoeffX = state.QuadraticCoeffX * (state.Gamma - state.Total - (state.Theta - 1) / state.Gamma * (state.P1 * (state.MarginAB + state.MarginAC) - 2 * state.MarginAB * state.MarginAC * (state.Theta + state.Theta - 1)))
				state.InverseSquareSum = (1 / state.ExpectedB) ^ 2 + (1 / state.ExpectedC) ^ 2 - (1 / state.ExpectedA) ^ 2 - (1 / state.ExpectedD) ^ 2
				state.QuadraticCoeff = state.QuadraticCoeffX * ((countA - state.ExpectedA + 0.5) ^ 2 * state.InverseSquareSum - 2 * state.VarInv * (countA - state.ExpectedA + 0.5))
				state.Theta = state.Theta - state.QuadraticConst / state.QuadraticCoeff
				'Make sure the search stays within bounds.
				If (state.Theta <= 0) Then state.Theta = exactLimits.Upper * 1.1
			End If
		Next

		exactLimits.Upper = state.Theta				 'you are getting the value of theta and that is the upper limit


	End Sub


End Module

End Namespace
