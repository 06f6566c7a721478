' Computes a set of effect measures for a two-by-two table held in the four cell counts of one
' ResultRecord and writes every result back into that record. The steps run in sequence: simple
' proportions and a risk ratio first, then several odds ratio intervals, then iterated odds ratio
' and relative risk limits, then paired-proportion results, and optionally extra intervals. The
' log-scale limits stored in ORLower95 and ORUpper95 are the starting values for the iterations,
' which then overwrite them. The paired section passes a sub-record to BoundsCalculator and
' IntervalCalculator. Interval fields that cannot be computed keep the value -1.7E+308.
Option Strict Off
Option Explicit On

Imports System.Math

Namespace Reporting
Partial Module HypothesisReport

	Public Sub ComputeMeasures(ByRef Data As Calculation.ResultRecord)
		'These are the proportions that can be computed from the four cell counts.
		If (Data.Table_TP + Data.Table_FP > 0.0) Then
			Data.Table_RiskWithExposure = Data.Table_TP / (Data.Table_TP + Data.Table_FP)
		End If
		If (Data.Table_FN + Data.Table_TN > 0.0) Then
			Data.Table_RiskWithNoExposure = Data.Table_TN / (Data.Table_FN + Data.Table_TN)
		End If
		If (Data.Table_TP + Data.Table_FN > 0.0) Then
			Data.Table_OverallRisk = Data.Table_TP / (Data.Table_TP + Data.Table_FN)
		End If
		If (Data.Table_FP + Data.Table_TN > 0.0) Then
			Data.Table_OverallNonRisk = Data.Table_TN / (Data.Table_FP + Data.Table_TN)
		End If
		If (Data.Table_TP + Data.Table_FN + Data.Table_FP + Data.Table_TN > 0.0) Then
			Data.Table_ProportionExposed = (Data.Table_TP + Data.Table_FP) / (Data.Table_TP + Data.Table_FN + Data.Table_FP + Data.Table_TN)
		End If

		'Compute risk ratio
		If (Data.Table_RiskWithNoExposure <> 1.0) Then
			Data.Table_RiskRatio = Data.Table_RiskWithExposure / (1.0 - Data.Table_RiskWithNoExposure)
		End If

		Dim TermA As Double
		Dim TermB As Double
		Dim TermC As Double
		Dim TermD As Double
		Dim ZSquared As Double
		Dim Correction As Double
		Dim PointEstimate As Double
		Dim Iteration As Integer
		Dim MaxIterations As Integer
		Dim State As PlotStructures.IterationState
		Dim Tolerance As Double
		Dim TPPrime As Double
		Dim FNPrime As Double
		Dim FPPrime As Double
		Dim TNPrime As Double
		Dim ZAlphaOver2 As Double

		' The absolute value makes ZAlphaOver2 positive whatever sign NormalQuantile returns for
		' Alpha/2. ZSquared is the squared critical value that the iterations below solve for.
		ZAlphaOver2 = Abs(DistributionFunctions.NormalQuantile(Data.Table_Alpha / 2))
		ZSquared = ZAlphaOver2 * ZAlphaOver2

		'***********************************************************************
		'Odds ratio with a correction added to each cell
		Correction = Data.Table_Correction
		' A zero correction is treated as unset and replaced by 0.5. Example: TP=10, FN=5, FP=4,
		' TN=20 give TermA..TermD = 10.5, 5.5, 4.5, 20.5, so the odds are 1.909 and 0.2195, and
		' the odds ratio is about 8.70.
		If (Correction = 0.0) Then
			Correction = 0.5
		End If
		TermA = Data.Table_TP + Correction
		TermB = Data.Table_FN + Correction
		TermC = Data.Table_FP + Correction
		TermD = Data.Table_TN + Correction

		Data.Table_SampleOdds1 = TermA / TermB
		Data.Table_SampleOdds2 = TermC / TermD
		Data.Table_SampleOddsRatio = Data.Table_SampleOdds1 / Data.Table_SampleOdds2

		Data.Table_LnORhat = Log(Data.Table_SampleOddsRatio)
		' Despite the name, this holds the square root of the summed reciprocals, which is the
		' standard error of the log odds ratio. With the counts above it is sqrt(0.548) ≈ 0.740.
		Data.Table_LnORVarianceEstimate = Sqrt(1 / TermA + 1 / TermB + 1 / TermC + 1 / TermD)

		' Multiplying by the odds ratio carries the log-scale standard error back to the odds
		' ratio scale.
		Data.Table_LnORRootMSE = Data.Table_SampleOddsRatio * Data.Table_LnORVarianceEstimate
		Data.Table_LnORUpper95 = Data.Table_LnORhat + ZAlphaOver2 * Data.Table_LnORVarianceEstimate
		Data.Table_LnORLower95 = Data.Table_LnORhat - ZAlphaOver2 * Data.Table_LnORVarianceEstimate

		Data.Table_ORUpper95 = Exp(Data.Table_LnORUpper95)
		Data.Table_ORLower95 = Exp(Data.Table_LnORLower95)
		' The Logit copies keep these log-scale limits, because ORLower95 and ORUpper95 are later
		' replaced by the iterated limits.
		Data.Table_LogitORUpper95 = Data.Table_ORUpper95
		Data.Table_LogitORLower95 = Data.Table_ORLower95

		'*******************************************************************
		'Simple odds ratio, point estimate and confidence interval.
		Data.Table_ORSimple.Lower = -1.7E+308
		' -1.7E+308 stays in every field whenever any cell is zero, since the division below needs
		' all four cells to be positive.
		Data.Table_ORSimple.Upper = -1.7E+308
		Data.Table_ORSimple.SE = -1.7E+308
		Data.Table_ORSimple.Value = -1.7E+308
		If (Data.Table_TP > 0.0 And Data.Table_FN > 0.0 And Data.Table_FP > 0.0 And Data.Table_TN > 0.0) Then
			' Evaluated left to right as ((TP/FN)*TN)/FP. With 10, 5, 4, 20 this gives 2*20/4 =
			' 10.
			Data.Table_ORSimple.Value = Data.Table_TP / Data.Table_FN * Data.Table_TN / Data.Table_FP
			Data.Table_ORSimple.SE = Data.Table_ORSimple.Value * Sqrt(1 / Data.Table_TP + 1 / Data.Table_FN + 1 / Data.Table_FP + 1 / Data.Table_TN)
			Data.Table_ORSimple.Lower = Data.Table_ORSimple.Value - Abs(ZAlphaOver2) * Data.Table_ORSimple.SE
			Data.Table_ORSimple.Upper = Data.Table_ORSimple.Value + Abs(ZAlphaOver2) * Data.Table_ORSimple.SE
			' A symmetric interval on the raw scale can fall below zero, so the lower limit is
			' floored at 0.
			If (Data.Table_ORSimple.Lower < 0.0) Then
				Data.Table_ORSimple.Lower = 0.0
			End If
		End If

		'**************************************************************
		'Simple odds ratio using counts corrected for continuity
		'**************************************************************
		Data.Table_ORSimpleCorrected.Lower = -1.7E+308
		Data.Table_ORSimpleCorrected.Upper = -1.7E+308
		Data.Table_ORSimpleCorrected.SE = -1.7E+308
		Data.Table_ORSimpleCorrected.Value = -1.7E+308
		' Int truncates each count before 0.5 is added, so 3.7 becomes 3.5 and a zero cell becomes
		' 0.5. No guard is needed because no denominator can be zero here.
		TPPrime = Int(Data.Table_TP) + 0.5
		FNPrime = Int(Data.Table_FN) + 0.5
		FPPrime = Int(Data.Table_FP) + 0.5
		TNPrime = Int(Data.Table_TN) + 0.5
		Data.Table_ORSimpleCorrected.Value = TPPrime / FNPrime * TNPrime / FPPrime
		Data.Table_ORSimpleCorrected.SE = Data.Table_ORSimpleCorrected.Value * Sqrt(1 / TPPrime + 1 / FNPrime + 1 / FPPrime + 1 / TNPrime)
		Data.Table_ORSimpleCorrected.Lower = Data.Table_ORSimpleCorrected.Value - Abs(ZAlphaOver2) * Data.Table_ORSimpleCorrected.SE
		Data.Table_ORSimpleCorrected.Upper = Data.Table_ORSimpleCorrected.Value + Abs(ZAlphaOver2) * Data.Table_ORSimpleCorrected.SE
		If (Data.Table_ORSimpleCorrected.Lower < 0.0) Then
			Data.Table_ORSimpleCorrected.Lower = 0.0
		End If

		'********************************************************************************
		'Odds ratio confidence limits computed on the log scale
		Data.Table_ORLogit.Lower = -1.7E+308
		Data.Table_ORLogit.Upper = -1.7E+308
		Data.Table_ORLogit.SE = -1.7E+308
		Data.Table_ORLogit.Value = -1.7E+308
		If (Data.Table_TP > 0.0 And Data.Table_FN > 0.0 And Data.Table_FP > 0.0 And Data.Table_TN > 0.0) Then
			' The value and limits are first formed on the log scale and exponentiated afterwards,
			' so the interval is asymmetric on the odds ratio scale.
			Data.Table_ORLogit.Value = Log(Data.Table_TP / Data.Table_FN * Data.Table_TN / Data.Table_FP)
			Data.Table_ORLogit.SE = Sqrt(1 / Data.Table_TP + 1 / Data.Table_FN + 1 / Data.Table_FP + 1 / Data.Table_TN)
			Data.Table_ORLogit.Lower = Data.Table_ORLogit.Value - Abs(ZAlphaOver2) * Data.Table_ORLogit.SE
			Data.Table_ORLogit.Upper = Data.Table_ORLogit.Value + Abs(ZAlphaOver2) * Data.Table_ORLogit.SE
			Data.Table_ORLogit.Lower = Exp(Data.Table_ORLogit.Lower)
			' Only the upper log limit is capped. At 100 or more it is replaced by 99999 instead
			' of being exponentiated, while the lower limit is always exponentiated.
			If (Data.Table_ORLogit.Upper < 100) Then
				Data.Table_ORLogit.Upper = Exp(Data.Table_ORLogit.Upper)
			Else
				Data.Table_ORLogit.Upper = 99999
			End If
			Data.Table_ORLogit.Value = Exp(Data.Table_ORLogit.Value)
		End If

		'********************************************************************************
		'Log scale limits using counts corrected for continuity
		Data.Table_ORLogitCorrected.Lower = -1.7E+308
		Data.Table_ORLogitCorrected.Upper = -1.7E+308
		Data.Table_ORLogitCorrected.SE = -1.7E+308
		Data.Table_ORLogitCorrected.Value = -1.7E+308
		' Recomputed in the same way as for the corrected simple ratio. Unlike TermA..TermD, this
		' correction ignores Table_Correction.
		TPPrime = Int(Data.Table_TP) + 0.5
		FNPrime = Int(Data.Table_FN) + 0.5
		FPPrime = Int(Data.Table_FP) + 0.5
		TNPrime = Int(Data.Table_TN) + 0.5
		Data.Table_ORLogitCorrected.Value = Log(TPPrime / FNPrime * TNPrime / FPPrime)
		Data.Table_ORLogitCorrected.SE = Sqrt(1 / TPPrime + 1 / FNPrime + 1 / FPPrime + 1 / TNPrime)
		Data.Table_ORLogitCorrected.Lower = Data.Table_ORLogitCorrected.Value - Abs(ZAlphaOver2) * Data.Table_ORLogitCorrected.SE
		Data.Table_ORLogitCorrected.Upper = Data.Table_ORLogitCorrected.Value + Abs(ZAlphaOver2) * Data.Table_ORLogitCorrected.SE
		Data.Table_ORLogitCorrected.Lower = Exp(Data.Table_ORLogitCorrected.Lower)
		If (Data.Table_ORLogitCorrected.Upper < 100) Then
			Data.Table_ORLogitCorrected.Upper = Exp(Data.Table_ORLogitCorrected.Upper)
		Else
			Data.Table_ORLogitCorrected.Upper = 99999
		End If
		Data.Table_ORLogitCorrected.Value = Exp(Data.Table_ORLogitCorrected.Value)

		'********************************************************************************
		'Marginal totals used by the iterative limits
		State.MarginAC = Data.Table_TP + Data.Table_FN
		State.MarginAB = Data.Table_FP + Data.Table_TP
		State.MarginBD = Data.Table_FP + Data.Table_TN
		State.MarginCD = Data.Table_TN + Data.Table_FN
		State.Total = Data.Table_FN + Data.Table_FP + Data.Table_TP + Data.Table_TN

		If (Data.Table_FP > 0.0) Then
			' This equals TP*(FP+TN)/(FP*(TP+FN)). It is computed only when FP is positive, so
			' otherwise the field keeps its prior value.
			Data.Table_RelativeRisk = Data.Table_TP * State.MarginBD / (Data.Table_FP * State.MarginAC)
		End If

		MaxIterations = 100
		Tolerance = 0.0000001

		'********************************************************************************
		'Iterate for the lower limit of the odds ratio
		State.Theta = Data.Table_ORLower95
		' Each pass calls UpdateQuadraticRoots and then reads ExpectedA..D, Gamma and P1 from
		' State for the current Theta. It then applies a Newton-type step Theta -=
		' QuadraticConst/QuadraticCoeff. The loop stops once VarInv*(TP-ExpectedA-0.5)^2 is within
		' 1e-7 of ZSquared, or after 100 passes.
		For Iteration = 1 To MaxIterations
			IntervalCalculator.UpdateQuadraticRoots(State)
			' If any expected cell is not positive, the pass changes nothing. Theta then stays
			' fixed for every remaining pass.
			If (State.ExpectedA > 0.0 And State.ExpectedC > 0.0 And State.ExpectedB > 0.0 And State.ExpectedD > 0.0) Then
				State.VarInv = 1 / State.ExpectedA + 1 / State.ExpectedB + 1 / State.ExpectedC + 1 / State.ExpectedD
				State.QuadraticConst = State.VarInv * (Data.Table_TP - State.ExpectedA - 0.5) ^ 2 - ZSquared
				If (Abs(State.QuadraticConst) < Tolerance) Then
					Exit For
				End If
				State.QuadraticCoeffX = 1 / (2 * (State.Theta - 1) ^ 2)
				State.QuadraticCoeffX = State.QuadraticCoeffX * (State.Gamma - State.Total - (State.Theta - 1) / State.Gamma * (State.P1 * (State.MarginAC + State.MarginAB) - 2 * State.MarginAC * State.MarginAB * (State.Theta + State.Theta - 1)))
				State.InverseSquareSum = (1 / State.ExpectedB) ^ 2 + (1 / State.ExpectedC) ^ 2 - (1 / State.ExpectedA) ^ 2 - (1 / State.ExpectedD) ^ 2
				State.QuadraticCoeff = State.QuadraticCoeffX * ((Data.Table_TP - State.ExpectedA - 0.5) ^ 2 * State.InverseSquareSum - 2 * State.VarInv * (Data.Table_TP - State.ExpectedA - 0.5))
				State.Theta = State.Theta - State.QuadraticConst / State.QuadraticCoeff
				' A step that goes to zero or below restarts the search at one tenth of the
				' log-scale starting limit. ORLower95 still holds that start because it is
				' overwritten only after the loop.
				If (State.Theta <= 0.0) Then
					State.Theta = Data.Table_ORLower95 * 0.1
				End If
			End If
		Next Iteration
		Data.Table_ORLower95 = State.Theta
		If (State.Theta <> 1.0) Then
			' Expected counts are refreshed for the final Theta before the relative risk limit is
			' formed from them.
			IntervalCalculator.UpdateQuadraticRoots(State)
			If (State.ExpectedC > 0.0 And State.MarginAC > 0.0) Then
				Data.Table_RelativeRiskLower95 = State.ExpectedA * State.MarginBD / (State.ExpectedC * State.MarginAC)
			End If
		Else
			Data.Table_RelativeRiskLower95 = 1.0
		End If

		'********************************************************************************
		'Iterate for the upper limit of the odds ratio
		State.Theta = Data.Table_ORUpper95
		For Iteration = 1 To MaxIterations
			IntervalCalculator.UpdateQuadraticRoots(State)
			If (State.ExpectedA > 0.0 And State.ExpectedC > 0.0 And State.ExpectedB > 0.0 And State.ExpectedD > 0.0) Then
				State.VarInv = 1 / State.ExpectedA + 1 / State.ExpectedB + 1 / State.ExpectedC + 1 / State.ExpectedD
				' The upper search uses +0.5 where the lower search used -0.5, so the continuity
				' correction works in the opposite direction.
				State.QuadraticConst = State.VarInv * (Data.Table_TP - State.ExpectedA + 0.5) ^ 2 - ZSquared
				If (Abs(State.QuadraticConst) < Tolerance) Then
					Exit For
				End If
				State.QuadraticCoeffX = 1 / (2 * (State.Theta - 1) ^ 2)
				State.QuadraticCoeffX = State.QuadraticCoeffX * (State.Gamma - State.Total - (State.Theta - 1) / State.Gamma * (State.P1 * (State.MarginAC + State.MarginAB) - 2 * State.MarginAC * State.MarginAB * (State.Theta + State.Theta - 1)))
				State.InverseSquareSum = (1 / State.ExpectedB) ^ 2 + (1 / State.ExpectedC) ^ 2 - (1 / State.ExpectedA) ^ 2 - (1 / State.ExpectedD) ^ 2
				State.QuadraticCoeff = State.QuadraticCoeffX * ((Data.Table_TP - State.ExpectedA + 0.5) ^ 2 * State.InverseSquareSum - 2 * State.VarInv * (Data.Table_TP - State.ExpectedA + 0.5))
				State.Theta = State.Theta - State.QuadraticConst / State.QuadraticCoeff
				' A non-positive step restarts the search at 1.1 times the log-scale upper limit.
				If (State.Theta <= 0.0) Then
					State.Theta = Data.Table_ORUpper95 * 1.1
				End If
			End If
		Next Iteration
		Data.Table_ORUpper95 = State.Theta
		If (State.Theta <> 1.0) Then
			' No fresh UpdateQuadraticRoots call is made here. The expected counts are those left
			' by the loop's last call.
			If (State.ExpectedC > 0.0 And State.MarginAC > 0.0) Then
				Data.Table_RelativeRiskUpper95 = State.ExpectedA * State.MarginBD / (State.ExpectedC * State.MarginAC)
			End If
		Else
			Data.Table_RelativeRiskUpper95 = 1.0
		End If

		'********************************************************************************
		'Paired proportions: tests and confidence intervals
		Data.Table_Paired.CellA = Data.Table_TP
		Data.Table_Paired.CellB = Data.Table_FN
		Data.Table_Paired.CellC = Data.Table_FP
		Data.Table_Paired.CellD = Data.Table_TN
		' The counts are copied both onto Table_Paired itself and into its Counts member. The
		' calculators below read Counts, whose marginal totals must be filled in before the
		' hypothesis statistics are computed.
		Data.Table_Paired.Counts.CellA = Data.Table_TP
		Data.Table_Paired.Counts.CellB = Data.Table_FN
		Data.Table_Paired.Counts.CellC = Data.Table_FP
		Data.Table_Paired.Counts.CellD = Data.Table_TN
		Data.Table_Paired.Table_Alpha = Data.Table_Alpha
		BoundsCalculator.ComputeMarginalTotals(Data.Table_Paired.Counts)
		Data.Table_Paired.Hypothesis1.HypoValue = Data.Table_Paired.Settings.NullValue
		Data.Table_Paired.Hypothesis2.HypoValue = Data.Table_Paired.Settings.NullValue
		BoundsCalculator.ComputeHypothesisStatistics(Data.Table_Paired.TestMethod, Data.Table_Paired.Counts, Data.Table_Paired.Hypothesis1, Data.Table_Paired.Hypothesis2)
		' The single-proportion limits use CellB out of the discordant total CellB+CellC.
		' PointEstimate receives the estimate only as a local.
		IntervalCalculator.ComputeSingleProportionLimits(0, Data.Table_Paired.Counts.CellB, Data.Table_Paired.Counts.CellB + Data.Table_Paired.Counts.CellC, Data.Table_Paired.Table_Alpha, PointEstimate, Data.Table_Paired.ProportionLimits)
		BoundsCalculator.ComputeLogRatioBounds(0, Data.Table_Paired.Counts.CellB, Data.Table_Paired.Counts.CellC, Data.Table_Paired.Table_Alpha, Data.Table_Paired.FirstRatioLimits)
		' The same discordant cells are passed twice, with the first argument 0 and then 1, to
		' fill the two ratio-limit records.
		BoundsCalculator.ComputeLogRatioBounds(1, Data.Table_Paired.Counts.CellB, Data.Table_Paired.Counts.CellC, Data.Table_Paired.Table_Alpha, Data.Table_Paired.SecondRatioLimits)

		'********************************************************************************
		'Additional odds ratio intervals
		If (Data.Table_ExtraIntervals = 1) Then
			' The exact bounds come from Evaluator. The point value is borrowed from the
			' continuity-corrected logit estimate, and SE keeps the -1.7E+308 value.
			Evaluator.ComputeConfidenceBounds(Data.Table_Alpha, Data.Table_TP, Data.Table_FN, Data.Table_FP, Data.Table_TN, Data.Table_ORExact.Lower, Data.Table_ORExact.Upper)
			Data.Table_ORExact.Value = Data.Table_ORLogitCorrected.Value
			Data.Table_ORExact.SE = -1.7E+308

			Data.Table_ORRobins.Lower = -1.7E+308
			Data.Table_ORRobins.Upper = -1.7E+308
			Data.Table_ORRobins.SE = -1.7E+308
			Data.Table_ORRobins.Value = -1.7E+308
			If (Data.Table_TP > 0.0 And Data.Table_FN > 0.0 And Data.Table_FP > 0.0 And Data.Table_TN > 0.0) Then
				Data.Table_ORRobins.Value = Log(Data.Table_TP / Data.Table_FN * Data.Table_TN / Data.Table_FP)
				' These terms are TP+TN, FP+FN, TP*TN and FP*FN. The TermA..TermD values from the
				' corrected odds ratio are no longer needed, so they are reused here.
				TermA = Data.Table_TP + Data.Table_TN
				TermB = Data.Table_FP + Data.Table_FN
				TermC = Data.Table_TP * Data.Table_TN
				TermD = Data.Table_FP * Data.Table_FN
				' The three-part sum is a variance of the log odds ratio, and its square root
				' follows. All four cells are positive here, so neither TermC nor TermD is zero.
				Data.Table_ORRobins.SE = TermA / (2 * TermC) + (TermA * TermD + TermB * TermC) / (2 * TermC * TermD) + TermB * TermD / (2 * TermD * TermD)
				Data.Table_ORRobins.SE = Sqrt(Data.Table_ORRobins.SE)
				Data.Table_ORRobins.Lower = Data.Table_ORRobins.Value - Abs(ZAlphaOver2) * Data.Table_ORRobins.SE
				Data.Table_ORRobins.Upper = Data.Table_ORRobins.Value + Abs(ZAlphaOver2) * Data.Table_ORRobins.SE
				Data.Table_ORRobins.Lower = Exp(Data.Table_ORRobins.Lower)
				' The same cap as in the logit intervals applies: an upper log limit of 100 or
				' more becomes 99999 instead of being exponentiated.
				If (Data.Table_ORRobins.Upper < 100) Then
					Data.Table_ORRobins.Upper = Exp(Data.Table_ORRobins.Upper)
				Else
					Data.Table_ORRobins.Upper = 99999
				End If
				Data.Table_ORRobins.Value = Exp(Data.Table_ORRobins.Value)
			End If
		End If

	End Sub

End Module
End Namespace
