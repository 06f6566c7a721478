' Runs a two-sample t-test comparing two group means, filling one result record with pooled
' equal-variance statistics, Welch unequal-variance statistics, confidence limits and an F-test on
' the variance ratio. Each group supplies N, Mean, SumSquares and StdDev and is first passed
' through MultiGroupAnalysis.ComputeMeanInterval. The pooled results are filled next, then the
' unequal-variance results, then the F-test. The F-test's code in Faccept says which t result to
' use. The hypothesized differences and the F-test alpha are read from fields already set in the
' result record.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic
Imports System.Math

Namespace Reporting
Partial Friend NotInheritable Class BoxPlotBuilder
	
	''' <summary>
	''' i picks the tails: 0 is two-tailed, 1 is lower-tailed and any other value is upper-tailed. j
	''' is the alpha level for the confidence limits.
	''' </summary>
	Private Sub ComputeTwoSampleTTest(ByRef d As GroupSequentialModule.MeanType, ByRef e As GroupSequentialModule.MeanType, ByRef g As GroupSequentialModule.Ttest2TwoMeansType, ByRef i As Integer, ByRef j As Double)
		'   Input: data (Mean, SumSquares, StdDev, N), method(0(2-tailed), 1(lower-tailed), 2(upper-tailed)
		'         Alpha level j
		'  Output: Equal/Unequal Variances Statistic Results,
		'          F Ratio, FProb, F-Test Decision
		Dim df1 As Double
		Dim df2 As Double
		Dim rVarTerm1 As Double
		Dim rVarTerm2 As Double
		'Step 1 Descriptive Statistics
		g.Faccept = 1
		' Faccept stays 1 whenever the F-test is skipped: an empty group, pooled df below 1, or a
		' group with N of 1.
		If d.N < 1 Or e.N < 1 Then Exit Sub
		MultiGroupAnalysis.ComputeMeanInterval(d)
		MultiGroupAnalysis.ComputeMeanInterval(e)
		g.Equal.Diff = d.Mean - e.Mean
		g.Unequal.Diff = g.Equal.Diff 'Difference
		'Step 4 (Equal Variance) Analysis
		'      Degrees of Freedom
		g.Equal.df = d.N + e.N - 2
		' Two groups of one observation each give df 0, so nothing further is computed.
		If g.Equal.df < 1 Then Exit Sub
		'      Standard Deviation Est(pooled)(s^2)
		Dim rPooledSquared As Double = Abs((d.SumSquares + e.SumSquares) / g.Equal.df)
		g.Equal.StdDev = Sqrt(rPooledSquared)
		'      Standard Error(of the mean)
		rPooledSquared = rPooledSquared * (1 / d.N + 1 / e.N)
		g.Equal.SE = Sqrt(rPooledSquared)
		'      T Ratio
		If g.Equal.SE > 0 Then
			g.Equal.TValue = (g.Equal.Diff - g.Equal.HypoValue) / g.Equal.SE
			' The two-sided p-value doubles the lower-tail area at -|t|.
			g.Equal.TprobBoth = DistributionFunctions.StudentTCdf(-Abs(g.Equal.TValue), g.Equal.df) * 2
			g.Equal.TprobLower = DistributionFunctions.StudentTCdf(g.Equal.TValue, g.Equal.df)
			g.Equal.TprobUpper = 1 - g.Equal.TprobLower
			'Confidence Limits for Equal Variance
			Select Case i
				Case 0 'Two-Tailed
					' With j = 0.05 the quantile is taken at 0.025. Abs makes TAlpha positive
					' whichever tail the quantile comes from.
					g.Equal.TAlpha = Abs(DistributionFunctions.ComputeQuantile(j / 2, g.Equal.df))
					g.Equal.UCL = g.Equal.Diff + g.Equal.TAlpha * g.Equal.SE
					g.Equal.LCL = g.Equal.Diff - g.Equal.TAlpha * g.Equal.SE
				Case 1 'Lower One-Tailed
					g.Equal.TAlpha = Abs(DistributionFunctions.ComputeQuantile(j, g.Equal.df))
					g.Equal.UCL = g.Equal.Diff + g.Equal.TAlpha * g.Equal.SE
					g.Equal.LCL = g.Equal.Diff - g.Equal.TAlpha * g.Equal.SE
				Case Else
					g.Equal.TAlpha = Abs(DistributionFunctions.ComputeQuantile(j, g.Equal.df))
					g.Equal.UCL = g.Equal.Diff + g.Equal.TAlpha * g.Equal.SE
					g.Equal.LCL = g.Equal.Diff - g.Equal.TAlpha * g.Equal.SE
			End Select
		End If
		
		'Step 5 (Unequal Variance) Analysis
		'      Standard Deviation and Error
		If d.N > 1 And e.N > 1 Then
			' Each term is the variance of that group's mean, SumSquares/(N-1)/N.
			rVarTerm1 = d.SumSquares / (d.N * (d.N - 1))
			rVarTerm2 = e.SumSquares / (e.N * (e.N - 1))
			rPooledSquared = rVarTerm1 + rVarTerm2
			' This is the square root of the sum of the two sample variances, not a pooled value.
			g.Unequal.StdDev = Sqrt(Abs(d.SumSquares / (d.N - 1) + e.SumSquares / (e.N - 1)))
			g.Unequal.SE = Sqrt(rPooledSquared)
			
			'      Degrees of Freedom
			Dim rSumSquares As Double = rVarTerm1 + rVarTerm2
			' These are the denominator terms of the Welch–Satterthwaite df. In the example, v1 =
			' 0.4 and v2 ≈ 0.833, so df ≈ 1.521/0.2715 ≈ 5.6, a fractional value.
			rVarTerm1 = (rVarTerm1 * rVarTerm1) / (d.N - 1)
			rVarTerm2 = (rVarTerm2 * rVarTerm2) / (e.N - 1)
			' If both groups have zero spread, the unequal-variance results are left untouched.
			If rVarTerm1 + rVarTerm2 > 0 And g.Unequal.SE > 0 Then
				g.Unequal.df = (rSumSquares * rSumSquares) / (rVarTerm1 + rVarTerm2)
				'      T Ratio
				g.Unequal.TValue = (g.Unequal.Diff - g.Unequal.HypoValue) / g.Unequal.SE
				g.Unequal.TprobBoth = DistributionFunctions.StudentTCdf(-Abs(g.Unequal.TValue), g.Unequal.df) * 2
				g.Unequal.TprobLower = DistributionFunctions.StudentTCdf(g.Unequal.TValue, g.Unequal.df)
				g.Unequal.TprobUpper = 1 - g.Unequal.TprobLower
				'Confidence Limits for Unequal Variance
				Select Case i
					Case 0 'Two-Tailed
						g.Unequal.TAlpha = Abs(DistributionFunctions.ComputeQuantile(j / 2, g.Unequal.df))
						g.Unequal.UCL = g.Unequal.Diff + g.Unequal.TAlpha * g.Unequal.SE
						g.Unequal.LCL = g.Unequal.Diff - g.Unequal.TAlpha * g.Unequal.SE
					Case 1 'Lower One-Tailed
						g.Unequal.TAlpha = Abs(DistributionFunctions.ComputeQuantile(j, g.Unequal.df))
						g.Unequal.UCL = g.Unequal.Diff + g.Unequal.TAlpha * g.Unequal.SE
						g.Unequal.LCL = g.Unequal.Diff - g.Unequal.TAlpha * g.Unequal.SE
					Case Else
						g.Unequal.TAlpha = Abs(DistributionFunctions.ComputeQuantile(j, g.Unequal.df))
						g.Unequal.UCL = g.Unequal.Diff + g.Unequal.TAlpha * g.Unequal.SE
						g.Unequal.LCL = g.Unequal.Diff - g.Unequal.TAlpha * g.Unequal.SE
				End Select
			End If
		End If
		
		'Step 3 F-Test Analysis
		If d.N > 1 And e.N > 1 Then
			If d.StdDev > 0 And e.StdDev > 0 Then
				' The larger StdDev goes on top so the ratio is at least 1, and the degrees of
				' freedom follow that order.
				If d.StdDev < e.StdDev Then
					g.FRatio = e.StdDev / d.StdDev
					df1 = e.N - 1
					df2 = d.N - 1
				Else
					g.FRatio = d.StdDev / e.StdDev
					df1 = d.N - 1
					df2 = e.N - 1
				End If
			ElseIf d.StdDev = 0 And e.StdDev > 0 Then 
				g.FRatio = 0
			Else
				g.FRatio = 99999
			End If
			' Squaring turns the ratio of standard deviations into a ratio of variances.
			g.FRatio = g.FRatio * g.FRatio
			' The two-sided p-value is 2 × (1 − CDF), capped at 1 on the next line.
			g.FProb = 2 - (2 * DistributionFunctions.FDistributionCdf(g.FRatio, df1, df2))
			If g.FProb > 1 Then g.FProb = 1
			' The decision uses Equal.Alpha, not j.
			If g.FProb < g.Equal.Alpha Then
				g.Faccept = 3 'Equal Var = False(Unequal Variances Test)
			Else
				g.Faccept = 2 'Equal Var = True(Equal Variances Test)
			End If
		End If
		
	End Sub
	
End Class
End Namespace
