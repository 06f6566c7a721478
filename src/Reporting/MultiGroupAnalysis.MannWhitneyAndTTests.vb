' Computes two-group comparison statistics and writes them into caller-supplied ByRef structures.
' Mann-Whitney results come from rank sums: an exact tail probability when both groups have at
' most 20 observations, and a normal approximation with and without continuity correction.
' TwoSampleTTest calls ComputeMeanInterval on each group before reading Mean and StdDev, then
' fills pooled and unequal-variance t results and an F ratio of standard deviations.
' ComputeSeriesSums accumulates central power sums and polls for cancellation. The Reset routines
' replace a structure with a newly constructed default.
Namespace Reporting
Partial Module MultiGroupAnalysis

	Public Sub MannWhitneyTest(ByRef Stats As GroupSequentialModule.MannWhitneytype)
		Dim N As Double

		' Either group being empty leaves every field of Stats as it was, probabilities included.
		If Stats.N(Stats.G1) < 1 Or Stats.N(Stats.G2) < 1 Then Exit Sub

		'Compute Exact probabilities
		'Use the lower of the two Samples to determine the U Statistic
		If Stats.N(Stats.G1) <= 20 And Stats.N(Stats.G2) <= 20 Then
			Dim Nu1 As Integer
			Dim Nu As Integer
			Nu1 = Stats.N(Stats.G1)
			Nu = Stats.N(Stats.G2)

			Dim NegU, Halfn1n2, x As Integer
			Dim ProbU As Double
			' U for G1 is its rank sum minus the smallest possible sum n1(n1+1)/2. For example,
			' n1=3 with ranks 1, 2 and 4 gives 7-6=1. Values below 0 or above n1*n2 get fixed
			' extreme probabilities.
			NegU = Stats.SumRanks(Stats.G1) - CDbl(Nu1) * (Nu1 + 1) / 2

			If NegU < 0 Then										  '100% Prob
				Stats.ExactProb.Lower = 0
				Stats.ExactProb.Upper = 1
				Stats.ExactProb.Both = 0
			ElseIf NegU > Nu1 * Nu Then								 '100% Prob
				Stats.ExactProb.Lower = 1
				Stats.ExactProb.Upper = 0
				Stats.ExactProb.Both = 1
			Else
				' Int of the negated product rounds n1*n2/2 up. For example, 3x4 gives 6 and 3x3
				' gives Int(-4.5)=-5, so 5.
				Halfn1n2 = Math.Abs(Int(-Nu1 * Nu / 2))
				If NegU > Halfn1n2 Then
					x = Nu1 * Nu - NegU
				Else
					x = NegU
				End If

				'Compute Gini Frequencies
				ProbU = ExactRankSumProbability(Nu1, Nu, Stats.SumRanks(Stats.G1))

				' In the lower half, ProbU is used as the lower tail, and otherwise its complement
				' is used. The two-sided value doubles the tail and is capped at 1 below.
				If NegU <= Halfn1n2 Then
					Stats.ExactProb.Lower = ProbU
					Stats.ExactProb.Both = 2 * Stats.ExactProb.Lower

				Else
					Stats.ExactProb.Lower = 1 - ProbU
					Stats.ExactProb.Both = 2 - 2 * Stats.ExactProb.Lower
				End If

				If Stats.ExactProb.Both > 1 Then Stats.ExactProb.Both = 1
				' Flipping Lower when G1 is 2 orients the tails the same way whichever group G1
				' names.
				If Stats.G1 = 2 Then Stats.ExactProb.Lower = 1 - Stats.ExactProb.Lower
				Stats.ExactProb.Upper = 1 - Stats.ExactProb.Lower
			End If
		Else
			' -1.7E+308 marks the exact probabilities as not computed for larger samples.
			Stats.ExactProb.Upper = -1.7E+308
			Stats.ExactProb.Lower = -1.7E+308
			Stats.ExactProb.Both = -1.7E+308
		End If

		'Z-Statistic by Asymptotic Normal Approximation
		N = Stats.N(Stats.G1) + Stats.N(Stats.G2)
		' The null mean rank sum is n_i(N+1)/2. For example, with n1=3 and n2=4, N=7 and G1 gets
		' 12.
		Stats.Wnmean(Stats.G1) = Stats.N(Stats.G1) * (N + 1) / 2
		Stats.Wnmean(Stats.G2) = Stats.N(Stats.G2) * (N + 1) / 2
		' n1(N+1)/2*n2/6 equals n1*n2*(N+1)/12. The next line subtracts the tie term
		' n1*n2*Multiplicity/(12N(N-1)). With no ties and 3x4 this gives 8, so sigma is about
		' 2.83. Abs keeps the Sqrt argument non-negative.
		Stats.wnsigma = Stats.Wnmean(Stats.G1) * Stats.N(Stats.G2) / 6
		Stats.wnsigma = Math.Sqrt(Math.Abs(Stats.wnsigma - Stats.N(Stats.G1) * Stats.N(Stats.G2) * Stats.Multiplicity / 12 / N / (N - 1)))
		' A zero sigma leaves Z and every approximate probability unset.
		If Stats.wnsigma > 0 Then
			Stats.Z = (Stats.SumRanks(Stats.G1) - Stats.Wnmean(Stats.G1)) / Stats.wnsigma

			Stats.ZProb.Lower = DistributionFunctions.NormalCdf(Stats.Z)
			If Stats.G1 = 2 Then Stats.ZProb.Lower = 1 - Stats.ZProb.Lower
			Stats.ZProb.Upper = 1 - Stats.ZProb.Lower
			' The two-sided probability is twice the smaller tail.
			If Stats.ZProb.Lower < Stats.ZProb.Upper Then Stats.ZProb.Both = 2 * Stats.ZProb.Lower Else Stats.ZProb.Both = 2 * Stats.ZProb.Upper

			'''''''''''''' Compute CC values
			If Stats.G1 = 1 Then
				' The half-unit continuity shift moves the rank-sum deviation toward the mean for
				' the tail being tested. The shift direction swaps with G1.
				Stats.zcc.Lower = (Stats.SumRanks(Stats.G1) - Stats.Wnmean(Stats.G1) + 0.5) / Stats.wnsigma
				Stats.zcc.Upper = (Stats.SumRanks(Stats.G1) - Stats.Wnmean(Stats.G1) - 0.5) / Stats.wnsigma
			Else
				Stats.zcc.Lower = (Stats.SumRanks(Stats.G1) - Stats.Wnmean(Stats.G1) - 0.5) / Stats.wnsigma
				Stats.zcc.Upper = (Stats.SumRanks(Stats.G1) - Stats.Wnmean(Stats.G1) + 0.5) / Stats.wnsigma
			End If
			' Both uses minus the absolute deviation plus 0.5, so its CDF is the smaller corrected
			' tail. It is doubled, capped at 1, and then stored as a magnitude.
			Stats.zcc.Both = (-Math.Abs(Stats.SumRanks(Stats.G1) - Stats.Wnmean(Stats.G1)) + 0.5) / Stats.wnsigma
			Stats.zProbcc.Lower = DistributionFunctions.NormalCdf(Stats.zcc.Lower)
			If Stats.G1 = 2 Then Stats.zProbcc.Lower = 1 - Stats.zProbcc.Lower
			Stats.zProbcc.Upper = 1 - DistributionFunctions.NormalCdf(Stats.zcc.Upper)
			If Stats.G1 = 2 Then Stats.zProbcc.Upper = 1 - Stats.zProbcc.Upper
			Stats.zProbcc.Both = 2 * DistributionFunctions.NormalCdf(Stats.zcc.Both)
			If Stats.zProbcc.Both > 1 Then Stats.zProbcc.Both = 1
			Stats.zcc.Both = Math.Abs(Stats.zcc.Both)
		End If
	End Sub

	''' <summary>
	''' Assigning a New instance resets every field to its default.
	''' </summary>
	Public Sub ResetMean(ByRef Value As GroupSequentialModule.MeanType)
		With Value
			Dim Empty As New GroupSequentialModule.MeanType
			Value = Empty
		End With
	End Sub

	''' <summary>
	''' Sums powers 2..MaxMoment of x(i)-DiffMean over x(1..Count), then divides by Count. Index 0
	''' of x is not read, and indices 0 and 1 of the outputs stay zero. For example, x=1,3 with
	''' DiffMean 2 and MaxMoment 3 gives Moment(2)=2, Moment(3)=0 and means 1 and 0.
	''' </summary>
	Public Sub ComputeSeriesSums(ByRef Count As Double, ByRef x() As Double, ByRef DiffMean As Double, ByRef MaxMoment As Integer, ByRef Moment() As Double, ByRef MomentMean() As Double, ByRef f3 As ZENDEZO.PanelFrm)
		Dim i As Integer
		Dim j As Integer
		Dim DeltaR, DeltaP As Double

		' ReDim discards earlier contents, so a Count below 1 returns zeroed arrays sized
		' MaxMoment+1.
		ReDim Moment(MaxMoment), MomentMean(MaxMoment)

		If Count < 1 Then Exit Sub

		For i = 1 To Count
			' Every 10000 items it polls for cancellation and appends a progress line ending with
			' the index to the notes box.
			If (i Mod 10000) = 0 Then ChartHelpers.PollForCancel()
			If (i Mod 10000) = 0 Then StyleMapper.AppendLine(f3.RichTextBox_Notes, StringTable.ReadString(570508) & i)
			DeltaP = SpecialFunctions.SafeAdd(x(i), -DiffMean)
			' DeltaR starts at the first power, and each inner pass multiplies once more, so pass
			' j adds the j-th power.
			DeltaR = DeltaP
			For j = 2 To MaxMoment
				DeltaR = DeltaR * DeltaP
				Moment(j) += DeltaR
			Next j
		Next i
		ChartHelpers.PollForCancel()
		For j = 2 To MaxMoment
			MomentMean(j) = Moment(j) / Count
		Next j
	End Sub

	Public Sub ResetOneSampleTTest(ByRef Value As GroupSequentialModule.Ttest1Type)
		With Value
			Dim Empty As New GroupSequentialModule.Ttest1Type
			Value = Empty
		End With
	End Sub

	Public Sub ResetTestStats(ByRef Value As GroupSequentialModule.IntervalStats)
		With Value
			Dim Empty As New GroupSequentialModule.IntervalStats
			Value = Empty
		End With
	End Sub

	Public Sub ResetTwoSampleTTest(ByRef Value As GroupSequentialModule.Ttest2Type)
		With Value
			Dim Empty As New GroupSequentialModule.Ttest2Type
			Value = Empty
		End With
	End Sub

	Public Sub ResetTwoMeansTTest(ByRef Value As GroupSequentialModule.Ttest2TwoMeansType)
		With Value
			Dim Empty As New GroupSequentialModule.Ttest2TwoMeansType
			Value = Empty
		End With
	End Sub

	Public Sub TwoSampleTTest(ByRef Group1 As GroupSequentialModule.MeanType, ByRef Group2 As GroupSequentialModule.MeanType, ByRef Result As GroupSequentialModule.Ttest2Type)
		' Faccept stays 1 on every early exit. It becomes 2 or 3 only when the F comparison runs.
		Result.Faccept = 1
		If Group1.N < 1 Or Group2.N < 1 Then Exit Sub

		ComputeMeanInterval(Group1)
		ComputeMeanInterval(Group2)

		Result.Equal.Diff = Group1.Mean - Group2.Mean
		Result.Unequal.Diff = Result.Equal.Diff
		' Pooled df is n1+n2-2. One observation per group gives 0, which exits before any pooled
		' or unequal results are computed.
		Result.Equal.df = Group1.N + Group2.N - 2
		If Result.Equal.df < 1 Then Exit Sub
		Dim SumVar, DF1, DF2 As Double
		Dim SE1, SE2, SumSE As Double
		' The pooled variance is (SS1+SS2)/df, and the standard error scales it by 1/n1+1/n2. For
		' example, SS 10 and 14 with n 5 and 7 give variance 2.4 and SE about 0.907.
		SumVar = Math.Abs((Group1.SumSquares + Group2.SumSquares) / Result.Equal.df)
		Result.Equal.StdDev = Math.Sqrt(SumVar)
		SumVar = SumVar * (1 / Group1.N + 1 / Group2.N)
		Result.Equal.SE = Math.Sqrt(SumVar)
		If Result.Equal.SE > 0 Then
			' HypoValue and Alpha are read from Result and never set here, so the caller must fill
			' them beforehand.
			Result.Equal.TValue = (Result.Equal.Diff - Result.Equal.HypoValue) / Result.Equal.SE
			Result.Equal.TprobBoth = DistributionFunctions.StudentTCdf(-Math.Abs(Result.Equal.TValue), Result.Equal.df) * 2
			Result.Equal.TprobLower = DistributionFunctions.StudentTCdf(Result.Equal.TValue, Result.Equal.df)
			Result.Equal.TprobUpper = 1 - Result.Equal.TprobLower
			Result.Equal.TAlpha = Math.Abs(DistributionFunctions.ComputeQuantile(Result.Equal.Alpha / 2, Result.Equal.df))
			Result.Equal.UCL = Result.Equal.Diff + Result.Equal.TAlpha * Result.Equal.SE
			Result.Equal.LCL = Result.Equal.Diff - Result.Equal.TAlpha * Result.Equal.SE

			' Tail codes 0, 1 and 2 correspond to Both, Lower and Upper, each at levels 0.05 and
			' 0.01.
			Result.Equal.Power05.Both = DistributionFunctions.ComputeRangeProbability(0, Result.Equal.TValue, Result.Equal.df, 0.05)
			Result.Equal.Power05.Lower = DistributionFunctions.ComputeRangeProbability(1, Result.Equal.TValue, Result.Equal.df, 0.05)
			Result.Equal.Power05.Upper = DistributionFunctions.ComputeRangeProbability(2, Result.Equal.TValue, Result.Equal.df, 0.05)
			Result.Equal.Power01.Both = DistributionFunctions.ComputeRangeProbability(0, Result.Equal.TValue, Result.Equal.df, 0.01)
			Result.Equal.Power01.Lower = DistributionFunctions.ComputeRangeProbability(1, Result.Equal.TValue, Result.Equal.df, 0.01)
			Result.Equal.Power01.Upper = DistributionFunctions.ComputeRangeProbability(2, Result.Equal.TValue, Result.Equal.df, 0.01)
		End If

		If Group1.N > 1 And Group2.N > 1 Then
			' Each term is s_i^2/n_i. The df follows Welch-Satterthwaite as
			' (v1+v2)^2/(v1^2/(n1-1)+v2^2/(n2-1)). For the example above, v=0.5 and 0.333, giving
			' df about 8.57.
			SE1 = Group1.SumSquares / (Group1.N * (Group1.N - 1))
			SE2 = Group2.SumSquares / (Group2.N * (Group2.N - 1))

			SumVar = SE1 + SE2
			' This StdDev is the square root of the sum of the two sample variances.
			Result.Unequal.StdDev = Math.Sqrt(Math.Abs(Group1.SumSquares / (Group1.N - 1) + Group2.SumSquares / (Group2.N - 1)))
			Result.Unequal.SE = Math.Sqrt(SumVar)
			SumSE = SE1 + SE2
			SE1 = SE1 * SE1 / (Group1.N - 1)
			SE2 = SE2 * SE2 / (Group2.N - 1)

			If SE1 + SE2 > 0 And Result.Unequal.SE > 0 Then
				Result.Unequal.df = SumSE * SumSE / (SE1 + SE2)

				Result.Unequal.TValue = (Result.Unequal.Diff - Result.Unequal.HypoValue) / Result.Unequal.SE
				Result.Unequal.TprobBoth = DistributionFunctions.StudentTCdf(-Math.Abs(Result.Unequal.TValue), Result.Unequal.df) * 2
				Result.Unequal.TprobLower = DistributionFunctions.StudentTCdf(Result.Unequal.TValue, Result.Unequal.df)
				Result.Unequal.TprobUpper = 1 - Result.Unequal.TprobLower
				Result.Unequal.TAlpha = Math.Abs(DistributionFunctions.ComputeQuantile(Result.Unequal.Alpha / 2, Result.Unequal.df))
				Result.Unequal.UCL = Result.Unequal.Diff + Result.Unequal.TAlpha * Result.Unequal.SE
				Result.Unequal.LCL = Result.Unequal.Diff - Result.Unequal.TAlpha * Result.Unequal.SE

				Result.Unequal.Power05.Both = DistributionFunctions.ComputeRangeProbability(0, Result.Unequal.TValue, Result.Unequal.df, 0.05)
				Result.Unequal.Power05.Lower = DistributionFunctions.ComputeRangeProbability(1, Result.Unequal.TValue, Result.Unequal.df, 0.05)
				Result.Unequal.Power05.Upper = DistributionFunctions.ComputeRangeProbability(2, Result.Unequal.TValue, Result.Unequal.df, 0.05)
				Result.Unequal.Power01.Both = DistributionFunctions.ComputeRangeProbability(0, Result.Unequal.TValue, Result.Unequal.df, 0.01)
				Result.Unequal.Power01.Lower = DistributionFunctions.ComputeRangeProbability(1, Result.Unequal.TValue, Result.Unequal.df, 0.01)
				Result.Unequal.Power01.Upper = DistributionFunctions.ComputeRangeProbability(2, Result.Unequal.TValue, Result.Unequal.df, 0.01)
			End If
		End If

		If Group1.N > 1 And Group2.N > 1 Then
			If Group1.StdDev > 0 And Group2.StdDev > 0 Then
				' The larger standard deviation goes on top, so the ratio is at least 1, and the
				' numerator df comes from that group. Squaring below turns it into a variance
				' ratio, and FProb=2(1-CDF) is capped at 1.
				If Group1.StdDev < Group2.StdDev Then
					Result.FRatio = Group2.StdDev / Group1.StdDev
					DF1 = Group2.N - 1
					DF2 = Group1.N - 1
				Else
					Result.FRatio = Group1.StdDev / Group2.StdDev
					DF1 = Group1.N - 1
					DF2 = Group2.N - 1
				End If
			ElseIf Group1.StdDev = 0 And Group2.StdDev > 0 Then
				Result.FRatio = 0
			Else
				Result.FRatio = 99999
			End If
			Result.FRatio = Result.FRatio * Result.FRatio
			Result.FProb = 2 - 2 * DistributionFunctions.FDistributionCdf(Result.FRatio, DF1, DF2)
			If Result.FProb > 1 Then Result.FProb = 1
			' 3 means FProb fell below Equal.Alpha, and 2 means it did not.
			If Result.FProb < Result.Equal.Alpha Then
				Result.Faccept = 3
			Else
				Result.Faccept = 2
			End If
		End If
	End Sub

End Module
End Namespace
