' Builds the confidence limits, hypothesis tests and equivalence decisions for a paired 2x2 table
' whose cells are CellA to CellD. ComputeMarginalTotals fills the shared totals and proportions in
' the Cursor2 record, and every other routine reads those fields. RunFullAnalysis is the driver:
' it fills each part of a ResultSet in a fixed order. Along the way it uses ComputeLimits for six
' interval methods, ComputeQuadraticEstimate and ComputeScoreBounds for difference and ratio z
' statistics, and ComputeLogRatioBounds for the b/c ratio. Results that cannot be computed are
' written as -1.7E+308, and later checks test for that exact value.
Imports System.Math

Namespace Reporting

''' <summary>
''' Throughout the module, -1.7E+308 marks a statistic or limit as unavailable, and callers compare
''' against that literal, so any new failure path must write the same value.
''' </summary>
Module BoundsCalculator

	''' <summary>
	''' Fills CI for the method chosen by Piecetype. Methods 0 to 3 give the difference P1 - P2, and
	''' methods 4 and 5 give the ratio P1 / P2. Alpha is a z multiplier, not a probability. A
	''' Piecetype outside 0 to 5 leaves all three fields as sentinels.
	''' </summary>
	Public Sub ComputeLimits(ByRef Piecetype As Integer, ByRef Tpar As Calculation.Cursor2, ByRef Alpha As Double, ByRef CI As EstimateTypes.ConLimType)

		' The totals must exist before Tpar.N, P1, P2 and the other derived fields are read below;
		' the cached flag keeps repeat calls cheap.
		ComputeMarginalTotals(Tpar)
		' The sentinels are preset so that every early Exit Sub below leaves any limit that was
		' not reached marked unavailable.
		CI.Lower = -1.7E+308
		CI.Upper = -1.7E+308
		CI.Value = -1.7E+308
		If Tpar.N <= 0 Then Exit Sub

		Dim K As Integer
		Dim X1, X2, Y1, Y2, Y3, Y4, W1, W2, A1, Bi, Ct, Z1, Zsq, Phi As Double

		If Piecetype = 0 Then
			Dim CLimit(6) As Double

			' The difference of two proportions lies in [-1, 1], so the search bracket stays just
			' inside that range.
			X1 = 0.9999999
			X2 = -X1
			CI.Value = Tpar.Difference

			' Slot 0 is never filled, and the evaluator reads slots 1 to 6: the two discordant
			' proportions, the difference, N, the z value and a side flag.
			CLimit(1) = Tpar.P12
			CLimit(2) = Tpar.P21
			CLimit(3) = Tpar.Difference
			CLimit(4) = Tpar.N
			CLimit(5) = Alpha
			CLimit(6) = 0
			K = 500
			Y1 = 0.0000000001

			CI.Lower = Evaluator.SolveRootBrent(9, 0, X2, X1, Y1, CLimit, K)
			X1 = 0.9999999
			X2 = -X1

			' Only the side flag changes between the two searches: 0 produces the value stored as
			' Lower, and 1 produces the value stored as Upper.
			CLimit(6) = 1

			CI.Upper = Evaluator.SolveRootBrent(9, 0, X2, X1, Y1, CLimit, K)
		ElseIf Piecetype = 1 Then
			CI.Value = Tpar.Difference
			' Each proportion p gets the roots of (1 + z²/n)y² - (2p + z²/n)y + p² = 0. For
			' example, p = 0.5, n = 100 and z = 1.96 give Zsq = 0.038416 and roots of about 0.4038
			' and 0.5962.
			Zsq = (Alpha * Alpha) / Tpar.N
			X1 = Tpar.P1
			W1 = Tpar.P1
			A1 = 1 + Zsq
			Bi = -Tpar.P1 - Tpar.P1 - Zsq
			Ct = Tpar.P1 * Tpar.P1

			Z1 = (Bi * Bi) - 4 * A1 * Ct
			' A negative discriminant leaves CI.Value set but both limits at the sentinel.
			If Z1 < 0 Then Exit Sub

			Z1 = Sqrt(Z1)
			Y1 = (-Bi - Z1) / (A1 + A1)
			Y3 = (-Bi + Z1) / (A1 + A1)
			' The swap keeps Y1 as the smaller root even if the algebra returns them reversed; the
			' distance steps below rely on this order.
			If Y1 > Y3 Then
				SpecialFunctions.Swap(Y1, Y3)
			End If

			X2 = Tpar.P2
			W2 = Tpar.P2
			A1 = 1 + Zsq
			Bi = -Tpar.P2 - Tpar.P2 - Zsq
			Ct = Tpar.P2 * Tpar.P2
			Z1 = (Bi * Bi) - 4 * A1 * Ct
			If Z1 < 0 Then Exit Sub

			Z1 = Sqrt(Z1)
			Y2 = (-Bi - Z1) / (A1 + A1)
			Y4 = (-Bi + Z1) / (A1 + A1)
			If Y2 > Y4 Then
				SpecialFunctions.Swap(Y2, Y4)
			End If

			' Each proportion is turned into distances from its estimate: X1 and X2 reach down to
			' its lower root, and W1 and W2 reach up to its upper root.
			X1 = X1 - Y1
			X2 = X2 - Y2
			W1 = Y3 - W1
			W2 = Y4 - W2
			' Phi is the correlation of the 2x2 table built from the four cell counts. It is 0
			' when any margin is empty, which also prevents a division by zero.
			Phi = (Tpar.Sum1 + Tpar.Sum2) * (Tpar.Sum3 + Tpar.Sum4) * (Tpar.Sum1 + Tpar.Sum3) * (Tpar.Sum2 + Tpar.Sum4)
			If (Phi > 0) Then
				Ct = (Tpar.Sum1 * Tpar.Sum4) - (Tpar.Sum2 * Tpar.Sum3)
				If (Ct > 0) Then
					' Only a positive cross product is shrunk by N/2, and it is floored at 0; a
					' negative one is used as it is.
					Ct = Ct - (Tpar.N / 2)
					If (Ct <= 0) Then Ct = 0
				End If
				Phi = Ct / Sqrt(Phi)
			Else
				Phi = 0
			End If

			' The lower distance pairs P1's downward reach with P2's upward reach, and the upper
			' distance pairs the opposite sides, each reduced by the correlation term.
			Z1 = (X1 * X1) - 2 * Phi * X1 * W2 + (W2 * W2)
			If Z1 < 0 Then Exit Sub
			Z1 = Sqrt(Z1)
			Zsq = (W1 * W1) - 2 * Phi * W1 * X2 + (X2 * X2)
			If Zsq < 0 Then Exit Sub
			Zsq = Sqrt(Zsq)

			Y1 = Tpar.Difference - Z1
			Y2 = Tpar.Difference + Zsq
			' The limits are clipped to [-1, 1] because a difference of proportions cannot leave
			' that range.
			If (Y1 < -1) Then Y1 = -1
			If (Y2 > 1) Then Y2 = 1
			CI.Lower = Y1
			CI.Upper = Y2
		ElseIf Piecetype = 2 Then

			' This is a symmetric Wald-type half-width. For cells 40, 10, 5, 45 the inner term is
			' 1475, so A1 = sqrt(14.75)/100 ≈ 0.0384, and z = 1.96 gives 0.05 ± 0.0753.
			A1 = Sqrt(Abs((Tpar.CellA + Tpar.CellD) * (Tpar.CellB + Tpar.CellC) + 4 * Tpar.CellB * Tpar.CellC) / Tpar.N) / Tpar.N

			CI.Value = Tpar.Difference

			CI.Lower = CI.Value - (Alpha * A1)
			CI.Upper = CI.Value + (Alpha * A1)
			If (CI.Lower < -1) Then
				CI.Lower = -1
			End If

			If (CI.Upper > 1) Then
				CI.Upper = 1
			End If

		ElseIf Piecetype = 3 Then

			A1 = Sqrt(Abs((Tpar.CellA + Tpar.CellD) * (Tpar.CellB + Tpar.CellC) + 4 * Tpar.CellB * Tpar.CellC) / Tpar.N) / Tpar.N

			CI.Value = Tpar.Difference

			' This is the same interval widened by 1/N on each side, which is 0.01 when N = 100,
			' then clipped to [-1, 1].
			CI.Lower = CI.Value - (Alpha * A1) - (1 / Tpar.N)
			CI.Upper = CI.Value + (Alpha * A1) + (1 / Tpar.N)

			If (CI.Lower < -1) Then
				CI.Lower = -1
			End If

			If (CI.Upper > 1) Then
				CI.Upper = 1
			End If

		ElseIf Piecetype = 4 Then

			Dim offset(9) As Double

			' A ratio is positive, so the search runs from 1e-8 to 1e7; X2 is passed as the low
			' end of the bracket.
			X1 = 10000000
			X2 = 0.00000001
			CI.Value = Tpar.Ratio

			offset(1) = Tpar.Sum2
			offset(2) = Tpar.Sum3
			offset(3) = Tpar.P12
			offset(4) = Tpar.P21
			offset(5) = Tpar.P22
			offset(6) = Tpar.N
			offset(7) = Alpha
			offset(8) = Tpar.P1
			offset(9) = Tpar.P2
			K = 500
			Y1 = 0.0000000001

			CI.Lower = Evaluator.SolveRootBrent(10, 0, X2, X1, Y1, offset, K)
			' Flipping the sign of the z slot turns the lower-limit search into the upper-limit
			' search; every other parameter stays the same.
			offset(7) = -Alpha

			CI.Upper = Evaluator.SolveRootBrent(10, 0, X2, X1, Y1, offset, K)

		ElseIf Piecetype = 5 Then

			CI.Value = Tpar.Ratio
			' The ratio limits are the roots of P2²R² - (2·P1·P2 + z²(P12 + P21)/n)R + P1² = 0.
			' When A1 > 0, the minus root X2 is the smaller one and becomes Lower.
			A1 = Tpar.P2 * Tpar.P2
			X1 = Tpar.P1 * Tpar.P1
			Zsq = (Alpha * Alpha) / Tpar.N * (Tpar.P12 + Tpar.P21)
			Zsq = (-2 * Tpar.P2 * Tpar.P1) - Zsq
			Y2 = (Zsq * Zsq) - 4 * A1 * X1
			If (Y2 >= 0 And (A1 > 0)) Then
				Y2 = Sqrt(Y2)
				X2 = ((-Zsq) - Y2) / (A1 + A1)
				X2 = SpecialFunctions.Add(X2, 0)
				Y1 = ((-Zsq) + Y2) / (A1 + A1)
				Y1 = SpecialFunctions.Add(Y1, 0)
				' If both roots land exactly on 1, the interval is treated as unavailable rather
				' than reported as a single point.
				If (Y1 = 1 And (X2 = 1)) Then
					Y1 = -1.7E+308
					X2 = -1.7E+308
				End If
			Else
				X2 = -1.7E+308
				Y1 = -1.7E+308
			End If
			CI.Lower = X2
			CI.Upper = Y1

		End If
	End Sub


	''' <summary>
	''' Runs the equivalence test for one method. The interval from ComputeLimits is checked against
	''' T1.LowBound and T1.UpBound for an overall decision and for one decision per side. The root
	''' searches then produce the one-sided p-values PValue1 and PValue2, which are combined into
	''' PValue.
	''' </summary>
	Public Sub EvaluateEquivalence(ByRef Piecetype As Integer, ByRef Alpha As Double, ByRef Tpar As Calculation.Cursor2, ByRef T1 As EstimateTypes.EquivTestType)

		Dim AbsAlpha As Double = Abs(Alpha)
		Call ComputeLimits(Piecetype, Tpar, AbsAlpha, T1.CI)

		' Both limits must be real. The lower comparison is strict and the upper one allows
		' equality, so a CI.Lower exactly on LowBound fails here but still passes Decision1.
		If (T1.CI.Lower <> -1.7E+308) And (T1.CI.Upper <> -1.7E+308) Then
			If ((T1.CI.Lower > T1.LowBound) And (T1.CI.Upper <= T1.UpBound)) Then
				T1.Decision = StringTable.ReadString(202321)
			Else
				T1.Decision = StringTable.ReadString(202328)
			End If
		Else
			T1.Decision = StringTable.ReadString(167297)
		End If
		' Decision2 judges the upper side alone, so it can be decided even when the lower limit is
		' the sentinel.
		If (T1.CI.Upper <> -1.7E+308) Then
			If (T1.CI.Upper <= T1.UpBound) Then
				T1.Decision2 = StringTable.ReadString(202321)
			Else
				T1.Decision2 = StringTable.ReadString(202328)
			End If
		Else
			T1.Decision2 = StringTable.ReadString(167297)
		End If
		If (T1.CI.Lower <> -1.7E+308) Then
			If (T1.CI.Lower >= T1.LowBound) Then
				T1.Decision1 = StringTable.ReadString(202321)
			Else
				T1.Decision1 = StringTable.ReadString(202328)
			End If
		Else
			T1.Decision1 = StringTable.ReadString(167297)
		End If

		'Look for the Value of delta which would make T exactly alpha
		Dim CLimit(8), K2, Root As Double
		Dim K As Integer
		Dim Tol, X1, X2 As Double
		' Slot 1 passes the method number to the evaluator, slot 2 chooses the side (0 is lower, 1
		' is upper), slot 3 holds the margin, and slots 4 to 7 hold the raw cells.
		CLimit(1) = Piecetype
		CLimit(2) = 0
		CLimit(3) = T1.LowBound
		CLimit(4) = Tpar.CellA
		CLimit(5) = Tpar.CellB
		CLimit(6) = Tpar.CellC
		CLimit(7) = Tpar.CellD

		K = 500
		Tol = 0.000000000001
		' The z range -10 to 10 is scanned in steps of 1 to return a bracket in Root and K2, and
		' that bracket is then refined to tolerance 1e-12 with at most 500 iterations.
		Call Evaluator.BracketRootScan(14, -10, 10, 1, Root, K2, CLimit, K)
		X1 = Evaluator.SolveRootBrent(14, 0, Root, K2, Tol, CLimit, K)

		' Methods 1 and 5 take the lower normal tail and all other methods take the upper tail.
		' When the root is missing, the p-value falls back to 1 for methods 1 and 5 or to 0 for
		' the others.
		If ((Piecetype = 1) Or (Piecetype = 5)) Then
			If (X1 <> -1.7E+308) Then
				T1.PValue1 = DistributionFunctions.NormalCdf(X1)
			Else
				T1.PValue1 = 1
			End If
		Else
			If (X1 <> -1.7E+308) Then
				T1.PValue1 = 1 - DistributionFunctions.NormalCdf(X1)
			Else
				T1.PValue1 = 0
			End If
		End If

		' The same search is repeated against the upper margin, with the side flag set to 1.
		CLimit(3) = T1.UpBound
		CLimit(2) = 1

		Call Evaluator.BracketRootScan(14, -10, 10, 1, Root, K2, CLimit, K)
		X2 = Evaluator.SolveRootBrent(14, 0, Root, K2, Tol, CLimit, K)

		If ((Piecetype = 1) Or (Piecetype = 5)) Then
			If (X2 <> -1.7E+308) Then
				T1.PValue2 = DistributionFunctions.NormalCdf(X2)
			Else
				T1.PValue2 = 1
			End If
		Else
			If (X2 <> -1.7E+308) Then
				T1.PValue2 = 1 - DistributionFunctions.NormalCdf(X2)
			Else
				T1.PValue2 = 0
			End If
		End If

		' The two one-sided p-values are passed together to SpecialFunctions.Add, and the result
		' becomes PValue.
		T1.PValue = SpecialFunctions.Add(T1.PValue1, T1.PValue2)

	End Sub

	''' <summary>
	''' Fills the McNemar-type statistics, with the plain version in Txpar and the corrected version
	''' in Typar. Nothing is written when the discordant total CellB + CellC is 0, so both records
	''' keep whatever values they had.
	''' </summary>
	Public Sub ComputeHypothesisStatistics(ByRef piecetype As Integer, ByRef Tpar As Calculation.Cursor2, ByRef Txpar As AnalysisModels.HypoType, ByRef Typar As AnalysisModels.HypoType)

		If (Tpar.CellB + Tpar.CellC) > 0 Then
			ComputeMarginalTotals(Tpar)
			If piecetype = 0 Then
				' For b = 10 and c = 5, the plain statistic is 25/15 ≈ 1.667 and the corrected one
				' is (5 - 1)²/15 ≈ 1.067.
				Txpar.Ts = (Abs(Tpar.CellB - Tpar.CellC) ^ 2) / (Tpar.CellB + Tpar.CellC)
				Typar.Ts = ((Abs(Tpar.CellB - Tpar.CellC) - 1) ^ 2) / (Tpar.CellB + Tpar.CellC)

			Else
				Dim delt As Double
				delt = Txpar.HypoValue
				' A nonzero null difference delt is tested on the proportion scale, and the 1/N
				' term in the Typar version acts as its correction.
				Txpar.Ts = (Tpar.N * ((Abs(Tpar.P12 - Tpar.P21) - Abs(delt)) ^ 2)) / ((Tpar.P12 + Tpar.P21) - (delt * delt))
				Typar.Ts = (Tpar.N * ((Abs(Tpar.P12 - Tpar.P21) - Abs(delt) - (1 / Tpar.N)) ^ 2)) / ((Tpar.P12 + Tpar.P21) - (delt * delt))

			End If
			' Both p-values are upper-tail areas of a chi-square distribution with 1 degree of
			' freedom.
			Txpar.Prob = 1 - DistributionFunctions.ChiSquareCdf(Txpar.Ts, 1)
			Typar.Prob = 1 - DistributionFunctions.ChiSquareCdf(Typar.Ts, 1)
			' Txpar.Value is skipped when CellC is 0. Typar adds 0.5 to both counts so that its
			' ratio is always defined.
			If Tpar.CellC > 0 Then Txpar.Value = (Tpar.CellB / Tpar.CellC)

			Typar.Value = ((Tpar.CellB + 0.5) / (Tpar.CellC + 0.5))

			If Tpar.CellB > 0 And Tpar.CellC > 0 Then

				' This is exp(sqrt(1/b + 1/c)); a root of 100 or more is stored as the sentinel
				' instead of being exponentiated.
				Txpar.SE = Sqrt((1 / Tpar.CellB) + (1 / Tpar.CellC))
				If (Txpar.SE < 100) Then
					Txpar.SE = Exp(Txpar.SE)
				Else
					Txpar.SE = -1.7E+308
				End If
				Typar.SE = Sqrt((1 / (Tpar.CellB + 0.5)) + (1 / (0.5 + Tpar.CellC)))
				Typar.SE = Exp(Typar.SE)
			End If
		End If

	End Sub

	''' <summary>
	''' Computes a z score for testing P1/P2 = Tol in matched pairs, with Tol as the null ratio:
	''' Score = sqrt(N)(P1 - Tol·P2)/X0. A zero denominator gives Score = 0 rather than the
	''' sentinel.
	''' </summary>
	Public Sub ComputeScoreBounds(ByRef Tpar As Calculation.Cursor2, ByRef Tol As Double, ByRef Score As Double)

		Dim Alpha2 As Double
		Dim X0 As Double
		Dim XR As Double
		Alpha2 = Tol * Tol
		' A negative discriminant is clamped to 0 before the square root, so the later steps still
		' run.
		X0 = ((Tpar.P1 - (Alpha2 * Tpar.P2)) ^ 2) + 4 * Alpha2 * Tpar.P12 * Tpar.P21
		If (X0 < 0) Then
			X0 = 0
		Else
			X0 = Sqrt(X0)
		End If
		X0 = X0 - Tpar.P1 + (Alpha2 * (Tpar.P2 + Tpar.P12 + Tpar.P12))
		XR = X0 / (2 * Tol * (Tol + 1))
		' Alpha2 is reused as a second variance component, so its earlier meaning of Tol² no
		' longer holds after this line.
		Alpha2 = (Tol * XR) - ((Tol - 1) * (1 - Tpar.P22))
		X0 = Sqrt(Abs(Tol * (XR + Alpha2)))
		If (X0 > 0) Then
			Score = (Sqrt(Tpar.N) * (Tpar.P1 - (Tol * Tpar.P2))) / X0
		Else
			Score = 0
		End If

	End Sub

	''' <summary>
	''' Computes limits for the ratio p0/px of two counts, here CellB and CellC; Tol is a two-sided
	''' error probability. If either count is 0, all three fields stay as sentinels.
	''' </summary>
	Public Sub ComputeLogRatioBounds(ByRef Piecetype As Integer, ByRef p0 As Double, ByRef px As Double, ByRef Tol As Double, ByRef CI As EstimateTypes.ConLimType)

		CI.Upper = -1.7E+308
		CI.Value = -1.7E+308
		CI.Lower = -1.7E+308
		Dim AlphaO2 As Double
		' Tol = 0.05 gives AlphaO2 = 0.975.
		AlphaO2 = 1 - (Tol / 2)
		If (px > 0) And (p0 > 0) Then
			Select Case Piecetype
				Case 0
					Dim Df1, Df2 As Double
					Dim LowBound As Double
					Dim UpBound As Double
					' Case 0 scales the ratio by F quantiles: degrees of freedom (2px + 2, 2p0)
					' for the lower limit and (2p0 + 2, 2px) for the upper.
					Df1 = (px + px) + 2
					Df2 = p0 + p0
					LowBound = DistributionFunctions.FQuantile(AlphaO2, Df1, Df2)
					Df2 = p0 + p0 + 2
					Df1 = px + px
					UpBound = DistributionFunctions.FQuantile(AlphaO2, Df2, Df1)
					CI.Lower = p0 / ((px + 1) * LowBound)
					CI.Upper = (p0 + 1) / px * UpBound
					CI.Value = p0 / px
				Case 1
					CI.Value = p0 / px
					Dim o2 As Double
					Dim u As Double
					' Case 1 forms log(p0/px) ± z·sqrt(1/p0 + 1/px). For example, p0 = 10, px = 5
					' and z ≈ 1.96 give about 0.693 ± 1.074, which becomes 0.684 to 5.85.
					o2 = Log(CI.Value)
					Dim zAOD2 As Double
					zAOD2 = DistributionFunctions.NormalQuantile(AlphaO2)
					u = Sqrt(1 / p0 + 1 / px)
					CI.Lower = o2 - zAOD2 * u
					' An exponent of 200 or more is stored as the sentinel instead of being
					' exponentiated.
					If (CI.Lower < 200) Then
						CI.Lower = Exp(CI.Lower)
					Else
						CI.Lower = -1.7E+308
					End If

					CI.Upper = o2 + zAOD2 * u
					If (CI.Upper < 200) Then
						CI.Upper = Exp(CI.Upper)
					Else
						CI.Upper = -1.7E+308
					End If
			End Select
		End If
	End Sub

	''' <summary>
	''' Computes the z statistic rVal for the null difference x2Value. The variance comes from the
	''' larger root of 2r² + ckp·r + mC = 0, and its square root is written to Tolh. Tolh is written
	''' only when that variance is non-negative, so callers must check it before trusting rVal.
	''' </summary>
	Public Sub ComputeQuadraticEstimate(ByRef Tpar As Calculation.Cursor2, ByRef x2Value As Double, ByRef rVal As Double, ByRef Tolh As Double)

		Dim C As Double
		Dim mC As Double
		Dim ckp As Double
		Dim Disc As Double

		C = -x2Value
		ckp = (-Tpar.Difference * (1 - C)) - (2 * (Tpar.P21 + C))
		mC = C * (1 + C) * Tpar.P21
		' The discriminant belongs to the quadratic above; a negative value is clamped to 0, so
		' the double root -ckp/4 is used.
		Disc = (ckp * ckp) - (8 * mC)
		If Disc >= 0 Then
			Disc = Sqrt(Disc)
		Else
			Disc = 0
		End If

		Dim rtz As Double
		Dim rtzp As Double
		rtz = (-ckp + Disc) / 4
		rtzp = rtz - C
		' The null variance is the root plus that root shifted by x2Value, minus x2Value², all
		' divided by N.
		C = (rtz + rtzp - (x2Value * x2Value)) / Tpar.N
		If (C >= 0) Then
			Tolh = Sqrt(C)
			rVal = (Tpar.Difference - x2Value) / Tolh
		Else
			rVal = 0
		End If
	End Sub

	''' <summary>
	''' Fills the table's totals and proportions from the four cells. P1 is the first row share, P2
	''' is the first column share, and Difference and Ratio compare them.
	''' </summary>
	Public Sub ComputeMarginalTotals(ByRef Tpar As Calculation.Cursor2)

		' The Computed flag caches the work. Because of it, later changes to the cells are ignored
		' until something resets Computed.
		If Tpar.Computed = 1 Then Exit Sub
		Tpar.Computed = 1
		Tpar.Sum1 = Tpar.CellA
		Tpar.Sum2 = Tpar.CellB
		Tpar.Sum3 = Tpar.CellC
		Tpar.Sum4 = Tpar.CellD
		Tpar.Row1 = Tpar.CellA + Tpar.CellB
		Tpar.Row2 = Tpar.CellC + Tpar.CellD
		Tpar.Col1 = Tpar.CellA + Tpar.CellC
		Tpar.Col2 = Tpar.CellB + Tpar.CellD
		Tpar.N = Tpar.Row1 + Tpar.Row2
		' When N is 0, the proportions, Difference and Ratio are left untouched to avoid dividing
		' by zero.
		If Tpar.N > 0 Then
			Tpar.P1 = Tpar.Row1 / Tpar.N
			Tpar.P11 = Tpar.CellA / Tpar.N
			Tpar.P12 = Tpar.CellB / Tpar.N
			Tpar.P2 = Tpar.Col1 / Tpar.N
			Tpar.P21 = Tpar.CellC / Tpar.N
			Tpar.P22 = Tpar.CellD / Tpar.N
			Tpar.Difference = Tpar.P1 - Tpar.P2
			' Ratio is set to 0 when P2 is 0. For cells 40, 10, 5, 45 the results are P1 = 0.5, P2
			' = 0.45, Difference = 0.05 and Ratio ≈ 1.111.
			If Tpar.P2 > 0 Then
				Tpar.Ratio = Tpar.P1 / Tpar.P2
			Else
				Tpar.Ratio = 0
			End If
		End If

	End Sub

	''' <summary>
	''' Fills every part of the ResultSet from Res.Table. Later steps reuse values from earlier
	''' ones, such as the totals, the difference and the standard error shared by the two one-sided
	''' difference tests, so the order of the steps matters.
	''' </summary>
	Public Sub RunFullAnalysis(ByRef Res As ResultHolder.ResultSet)

		ComputeMarginalTotals(Res.Table)
		Res.McNemar.HypoValue = Res.ChiSquareTest.NullValue
		Res.McNemarCorrected.HypoValue = Res.ChiSquareTest.NullValue
		' The McNemar statistics and the binomial tail are only computed for a zero null value;
		' for any other null value all five results are marked unavailable.
		If Res.ChiSquareTest.NullValue = 0 Then
			ComputeHypothesisStatistics(Res.HypoMethod, Res.Table, Res.McNemar, Res.McNemarCorrected)
			SumBinomialTailProbability(Res.Table.CellB + Res.Table.CellC, Res.McNemar.Ts, Res.ResultC.Prob)
		Else
			Res.McNemar.Ts = -1.7E+308
			Res.McNemar.Prob = -1.7E+308
			Res.McNemarCorrected.Ts = -1.7E+308
			Res.McNemarCorrected.Prob = -1.7E+308
			Res.ResultC.Prob = -1.7E+308
		End If

		Dim Work As Double
		Dim Se1 As Double
		Dim Se2 As Double
		Dim Method As Integer = 0
		Dim Temp As Double = Res.Table.CellB + Res.Table.CellC
		' The exact limits for CellB out of CellB + CellC, and both odds-ratio variants, are
		' computed before the N check, so they are filled even for an empty table.
		IntervalCalculator.ComputeSingleProportionLimits(Method, Res.Table.CellB, Temp, Res.OneMinusConfidence, Work, Res.ExactCI)
		Method = 0
		' Res.OneMinusConfidence is a probability here, unlike the z values passed to ComputeLimits.
		ComputeLogRatioBounds(Method, Res.Table.CellB, Res.Table.CellC, Res.OneMinusConfidence, Res.OddsRatioExact)
		Method = 1
		ComputeLogRatioBounds(Method, Res.Table.CellB, Res.Table.CellC, Res.OneMinusConfidence, Res.OddsRatioLog)
		' For an empty table, every result after this point keeps its previous contents.
		If Res.Table.N <= 0 Then Exit Sub

		Res.ReinforcementRatio.Value = Res.Table.P1
		Res.ShearRatio.Value = Res.Table.P2
		Method = 1
		IntervalCalculator.ComputeSingleProportionLimits(Method, Res.Table.Row1, Res.Table.N, Work, Res.IntervalAlpha, Res.ReinforcementRatio)
		Method = 1
		IntervalCalculator.ComputeSingleProportionLimits(Method, Res.Table.Col1, Res.Table.N, Work, Res.IntervalAlpha, Res.ShearRatio)

		' All six interval methods are run in turn. Each receives Abs(IntervalAlpha), which is
		' treated as a z multiplier, so a negative setting cannot flip the interval.
		Method = 0
		Temp = Abs(Res.IntervalAlpha)
		ComputeLimits(Method, Res.Table, Temp, Res.DifferenceExact)
		Method = 1
		Temp = Abs(Res.IntervalAlpha)
		ComputeLimits(Method, Res.Table, Temp, Res.DifferenceScore)
		Method = 2
		Temp = Abs(Res.IntervalAlpha)
		ComputeLimits(Method, Res.Table, Temp, Res.DifferenceRatio)
		Method = 3
		Temp = Abs(Res.IntervalAlpha)
		ComputeLimits(Method, Res.Table, Temp, Res.DifferenceCorrected)
		Method = 4
		Temp = Abs(Res.IntervalAlpha)
		ComputeLimits(Method, Res.Table, Temp, Res.Ratio)
		Method = 5
		Temp = Abs(Res.IntervalAlpha)
		ComputeLimits(Method, Res.Table, Temp, Res.RatioScore)

		Res.NonInfLower.Estimate = Res.Table.Difference
		Res.NonInfLower.NullValue = Res.DiffEquivalence.UpBound
		Temp = -Res.NonInfLower.NullValue
		ComputeQuadraticEstimate(Res.Table, Temp, Res.NonInfLower.Statistic, Se1)
		If Se1 > 0 Then
			Res.NonInfLower.Probability = 1 - DistributionFunctions.NormalCdf(Res.NonInfLower.Statistic)
		Else
			Res.NonInfLower.Statistic = -1.7E+308
			Res.NonInfLower.Probability = -1.7E+308
		End If

		Res.NonInfUpper.Estimate = Res.Table.Difference
		Res.NonInfUpper.NullValue = Res.DiffEquivalence.UpBound
		ComputeQuadraticEstimate(Res.Table, Res.NonInfUpper.NullValue, Res.NonInfUpper.Statistic, Se2)
		If Se2 > 0 Then
			Res.NonInfUpper.Probability = DistributionFunctions.NormalCdf(Res.NonInfUpper.Statistic)
		Else
			Res.NonInfUpper.Statistic = -1.7E+308
			Res.NonInfUpper.Probability = -1.7E+308
		End If
		' The two one-sided probabilities are passed together to SpecialFunctions.Add, which
		' supplies the equivalence p-value for the difference.
		Res.DiffEquivalence.PValue = SpecialFunctions.Add(Res.NonInfLower.Probability, Res.NonInfUpper.Probability)

		Method = 0
		Temp = Abs(Res.EquivAlpha)
		' The equivalence interval uses method 0 with EquivAlpha, which is a separate value from
		' IntervalAlpha.
		ComputeLimits(Method, Res.Table, Temp, Res.DiffEquivalence.CI)
		If (Res.DiffEquivalence.CI.Lower <> -1.7E+308) And (Res.DiffEquivalence.CI.Upper <> -1.7E+308) Then
			' MinBound is derived from the absolute values of the two limits; it is the sentinel
			' when either limit is missing.
			Res.DiffEquivalence.MinBound = SpecialFunctions.Add(Abs(Res.DiffEquivalence.CI.Lower), Abs(Res.DiffEquivalence.CI.Upper))
			If (Res.DiffEquivalence.CI.Lower > Res.DiffEquivalence.LowBound) And (Res.DiffEquivalence.CI.Upper <= Res.DiffEquivalence.UpBound) Then
				Res.DiffEquivalence.Decision = StringTable.ReadString(202321)
			Else
				Res.DiffEquivalence.Decision = StringTable.ReadString(202328)
			End If
		Else
			Res.DiffEquivalence.MinBound = -1.7E+308
			Res.DiffEquivalence.Decision = StringTable.ReadString(167297)
		End If

		Res.RatioLower.NullValue = Res.RatioEquivalence.LowBound
		ComputeScoreBounds(Res.Table, Res.RatioLower.NullValue, Res.RatioLower.Statistic)
		Res.RatioLower.Probability = 1 - DistributionFunctions.NormalCdf(Res.RatioLower.Statistic)
		Res.RatioUpper.NullValue = Res.RatioEquivalence.UpBound
		ComputeScoreBounds(Res.Table, Res.RatioUpper.NullValue, Res.RatioUpper.Statistic)
		Res.RatioUpper.Probability = DistributionFunctions.NormalCdf(Res.RatioUpper.Statistic)
		Res.RatioEquivalence.PValue = SpecialFunctions.Add(Res.RatioLower.Probability, Res.RatioUpper.Probability)

		Method = 4
		Temp = Abs(Res.EquivAlpha)
		ComputeLimits(Method, Res.Table, Temp, Res.RatioEquivalence.CI)
		' A zero lower ratio limit is also excluded, because its reciprocal is used for MinBound.
		If (Res.RatioEquivalence.CI.Lower <> -1.7E+308) And (Res.RatioEquivalence.CI.Lower <> 0) And (Res.RatioEquivalence.CI.Upper <> -1.7E+308) Then
			Res.RatioEquivalence.MinBound = SpecialFunctions.Add(1 / Res.RatioEquivalence.CI.Lower, Res.RatioEquivalence.CI.Upper)
			If (Res.RatioEquivalence.CI.Lower > Res.RatioEquivalence.LowBound) And (Res.RatioEquivalence.CI.Upper <= Res.RatioEquivalence.UpBound) Then
				Res.RatioEquivalence.Decision = StringTable.ReadString(202321)
			Else
				Res.RatioEquivalence.Decision = StringTable.ReadString(202328)
			End If
		Else
			Res.RatioEquivalence.MinBound = -1.7E+308
			Res.RatioEquivalence.Decision = StringTable.ReadString(167297)
		End If

		Res.DiffUpperTest.Estimate = Res.Table.Difference
		' One standard error, sqrt(|P12 + P21 - d²|/N), is shared by both one-sided difference
		' tests.
		Res.DiffUpperTest.StdError = Sqrt(Abs(Res.Table.P12 + Res.Table.P21 - Res.DiffUpperTest.Estimate * Res.DiffUpperTest.Estimate) / Res.Table.N)
		If Res.DiffUpperTest.StdError > 0 Then
			' The 1/(2N) term is a continuity adjustment that moves the statistic toward the null;
			' N = 50 shifts it by 0.01 before dividing.
			Res.DiffUpperTest.Statistic = (Res.DiffUpperTest.Estimate + Res.DiffUpperTest.NullValue - 1 / (Res.Table.N + Res.Table.N)) / Res.DiffUpperTest.StdError
			Res.DiffUpperTest.Probability = 1 - DistributionFunctions.NormalCdf(Res.DiffUpperTest.Statistic)
			If Res.DiffUpperTest.Probability < Res.DiffUpperTest.Alpha Then
				Res.DiffUpperTest.Decision = StringTable.ReadString(202321)
			Else
				Res.DiffUpperTest.Decision = StringTable.ReadString(202328)
			End If
		Else
			Res.DiffUpperTest.Statistic = -1.7E+308
			Res.DiffUpperTest.Probability = -1.7E+308
		End If

		Res.DiffLowerTest.Estimate = Res.Table.Difference
		Res.ChiSquareTest.Estimate = Res.Table.Difference
		Res.DiffLowerTest.StdError = Res.DiffUpperTest.StdError
		If Res.DiffLowerTest.StdError > 0 Then
			Res.DiffLowerTest.Statistic = (Res.DiffLowerTest.Estimate - Res.DiffLowerTest.NullValue + 1 / (Res.Table.N + Res.Table.N)) / Res.DiffLowerTest.StdError
			Res.DiffLowerTest.Probability = DistributionFunctions.NormalCdf(Res.DiffLowerTest.Statistic)
			If Res.DiffLowerTest.Probability < Res.DiffLowerTest.Alpha Then
				Res.DiffLowerTest.Decision = StringTable.ReadString(202321)
			Else
				Res.DiffLowerTest.Decision = StringTable.ReadString(202328)
			End If
			' The two-sided chi-square is the square of the lower one-sided z statistic, so it is
			' only available when that statistic is.
			Res.ChiSquareTest.Statistic = Res.DiffLowerTest.Statistic * Res.DiffLowerTest.Statistic
			Res.ChiSquareTest.Probability = 1 - DistributionFunctions.ChiSquareCdf(Res.ChiSquareTest.Statistic, 1)
			If Res.ChiSquareTest.Probability < Res.ChiSquareTest.Alpha Then
				Res.ChiSquareTest.Decision = StringTable.ReadString(202321)
			Else
				Res.ChiSquareTest.Decision = StringTable.ReadString(202328)
			End If
		Else
			Res.DiffLowerTest.Statistic = -1.7E+308
			Res.DiffLowerTest.Probability = -1.7E+308
			Res.ChiSquareTest.Statistic = -1.7E+308
			Res.ChiSquareTest.Probability = -1.7E+308
		End If

		' The null value is passed with its sign flipped, matching the way NonInfLower is set up
		' above.
		Res.NonInfTest.Estimate = Res.Table.Difference
		Temp = -Res.NonInfTest.NullValue
		ComputeQuadraticEstimate(Res.Table, Temp, Res.NonInfTest.Statistic, Se1)
		If Se1 > 0 Then
			Res.NonInfTest.Probability = 1 - DistributionFunctions.NormalCdf(Res.NonInfTest.Statistic)
			If Res.NonInfTest.Probability < Res.AlphaValue Then
				Res.NonInfTest.Decision = StringTable.ReadString(202321)
			Else
				Res.NonInfTest.Decision = StringTable.ReadString(202328)
			End If
		Else
			Res.NonInfTest.Statistic = -1.7E+308
			Res.NonInfTest.Probability = -1.7E+308
		End If

		' The superiority test and its chi-square share one statistic, so both become unavailable
		' together when Se2 is not positive.
		Res.SuperTest.Estimate = Res.Table.Difference
		ComputeQuadraticEstimate(Res.Table, Res.SuperTest.NullValue, Res.SuperTest.Statistic, Se2)
		If Se2 > 0 Then
			Res.SuperTest.Probability = DistributionFunctions.NormalCdf(Res.SuperTest.Statistic)
			If Res.SuperTest.Probability < Res.AlphaValue Then
				Res.SuperTest.Decision = StringTable.ReadString(202321)
			Else
				Res.SuperTest.Decision = StringTable.ReadString(202328)
			End If
			Res.SuperChiSquare.Statistic = Res.SuperTest.Statistic * Res.SuperTest.Statistic
			Res.SuperChiSquare.Probability = 1 - DistributionFunctions.ChiSquareCdf(Res.SuperChiSquare.Statistic, 1)
			If Res.SuperChiSquare.Probability < Res.SuperChiSquare.Alpha Then
				Res.SuperChiSquare.Decision = StringTable.ReadString(202321)
			Else
				Res.SuperChiSquare.Decision = StringTable.ReadString(202328)
			End If
		Else
			Res.SuperTest.Statistic = -1.7E+308
			Res.SuperTest.Probability = -1.7E+308
			Res.SuperChiSquare.Statistic = -1.7E+308
			Res.SuperChiSquare.Probability = -1.7E+308
		End If

		' The ratio tests read ComputeScoreBounds directly, and that routine returns 0 rather than
		' the sentinel when its denominator is zero.
		ComputeScoreBounds(Res.Table, Res.RatioSuperTest.NullValue, Res.RatioSuperTest.Statistic)
		Res.RatioSuperTest.Probability = DistributionFunctions.NormalCdf(Res.RatioSuperTest.Statistic)
		If Res.RatioSuperTest.Probability < Res.RatioSuperTest.Alpha Then
			Res.RatioSuperTest.Decision = StringTable.ReadString(202321)
		Else
			Res.RatioSuperTest.Decision = StringTable.ReadString(202328)
		End If

		ComputeScoreBounds(Res.Table, Res.RatioNonInfTest.NullValue, Res.RatioNonInfTest.Statistic)
		If Res.RatioNonInfTest.Statistic > -1.7E+308 Then
			Res.RatioNonInfTest.Probability = 1 - DistributionFunctions.NormalCdf(Res.RatioNonInfTest.Statistic)
			If Res.RatioNonInfTest.Probability < Res.RatioNonInfTest.Alpha Then
				Res.RatioNonInfTest.Decision = StringTable.ReadString(202321)
			Else
				Res.RatioNonInfTest.Decision = StringTable.ReadString(202328)
			End If
			' A zero null ratio falls back to the plain McNemar form on the discordant cells. Any
			' other null value squares the score statistic.
			If Res.RatioNonInfTest.NullValue = 0 Then
				If Res.Table.CellB + Res.Table.CellC > 0 Then
					Res.RatioChiSquare.Statistic = (Abs(Res.Table.CellB - Res.Table.CellC) ^ 2) / (Res.Table.CellB + Res.Table.CellC)
					Res.RatioChiSquare.Probability = 1 - DistributionFunctions.ChiSquareCdf(Res.RatioChiSquare.Statistic, 1)
				Else
					Res.RatioChiSquare.Statistic = -1.7E+308
					Res.RatioChiSquare.Probability = -1.7E+308
				End If
			Else
				Res.RatioChiSquare.Statistic = Res.RatioNonInfTest.Statistic * Res.RatioNonInfTest.Statistic
				Res.RatioChiSquare.Probability = 1 - DistributionFunctions.ChiSquareCdf(Res.RatioChiSquare.Statistic, 1)
			End If
			' The decision is written only when the probability is real; a sentinel probability
			' leaves the previous text in place.
			If Res.RatioChiSquare.Probability < Res.RatioChiSquare.Alpha Then
				If Res.RatioChiSquare.Probability > -1.7E+308 Then
					Res.RatioChiSquare.Decision = StringTable.ReadString(822485)
				End If
			ElseIf Res.RatioChiSquare.Probability > -1.7E+308 Then
				Res.RatioChiSquare.Decision = StringTable.ReadString(202328)
			End If
		Else
			Res.RatioNonInfTest.Probability = -1.7E+308
			Res.RatioNonInfTest.Decision = ""
		End If

	End Sub

	''' <summary>
	''' Builds an exact p-value for McNemar's test: it adds up terms over outcomes m of Trials fair
	''' trials whose statistic (2m - Trials)²/Trials is at least Stat. Trials is rounded to an
	''' integer first.
	''' </summary>
	Friend Sub SumBinomialTailProbability(ByVal Trials As Double, ByVal Stat As Double, ByRef Prob As Double)

		Dim Lower As Double
		Dim Upper As Double = 0
		Lower = 0
		Prob = 0
		Dim m As Integer
		Dim n As Integer = CInt(Trials)
		' The binomial tables are sized for n before any lookup is made.
		BinomialFunctions.InitializeTables(n)
		Trials = n
		For m = 0 To CInt(Trials)
			' With Trials = 15 and Stat ≈ 1.667, the qualifying outcomes are m ≤ 5 and m ≥ 10,
			' because |2m - 15| must be at least 5.
			If ((m - (Trials - m)) ^ 2) / Trials >= Stat Then
				Dim Kd As Double = m
				Upper = BinomialFunctions.RegularizedBeta(0, Kd, Trials, 0.5)
				m = CInt(Kd)
				Lower = BinomialFunctions.RegularizedBeta(0, m - 1, Trials, 0.5)
				' Each qualifying m adds the difference between the values returned for m and m -
				' 1 with p = 0.5.
				Prob = Prob + (Upper - Lower)
			End If
		Next

	End Sub
End Module
End Namespace
