' Compares the means of two samples four ways and writes bootstrap summary tables. The four
' comparisons are a pooled-variance t test, a z test with known sigmas, an unequal-variance t test
' and a variance-ratio F test, which fill result's Equal, Z and Unequal blocks and its FRatio,
' FProb and Faccept fields. TwoMeansTTest prepares both samples with ComputeMeanInterval first,
' then runs each comparison behind its own size and positivity checks, so a failed check leaves
' later blocks unset. The two table writers print the same five fixed bootstrap rows with one
' confidence level per row beside them; they differ only in the title cell's row span and a
' closing AppendRow.
Namespace Reporting
Partial Module MultiGroupAnalysis
	''' <summary>
	''' Faccept is 1 until the F test at the end sets 2 or 3. intervalType 0 is two-sided, 1 lower
	''' and any other value upper. sigma1 and sigma2 feed only the z test.
	''' </summary>
	Public Sub TwoMeansTTest(ByRef sample1 As GroupSequentialModule.MeanType, ByRef sample2 As GroupSequentialModule.MeanType, ByRef result As GroupSequentialModule.Ttest2TwoMeansType, ByRef intervalType As Integer, ByRef alpha As Double, ByRef sigma1 As Double, ByRef sigma2 As Double)


		Dim numeratorDf As Double
		Dim denominatorDf As Double

		Dim term1 As Double
		Dim term2 As Double
		Dim totalTerm As Double
		Dim seSquared As Double

		'COMPARE TWO random samples
		result.Faccept = 1
		' With an empty sample the routine leaves after setting only Faccept, so every other
		' result field keeps its incoming value.
		If sample1.N < 1 Or sample2.N < 1 Then
			Exit Sub

		End If
		' The statistics below read each sample's Mean, SumSquares and StdDev, so these calls must
		' come first.
		ComputeMeanInterval(sample1)
		ComputeMeanInterval(sample2)

		'COMPUTE POOLED VARIANCE COMPARISON

		result.Equal.Diff = sample1.Mean - sample2.Mean
		result.Unequal.Diff = result.Equal.Diff
		' Two single-value samples give df 0, which exits at the next check before the Z, Unequal
		' and F sections run.
		result.Equal.df = sample1.N + sample2.N - 2

		If result.Equal.df < 1 Then
			Exit Sub
		End If

		' Pooled variance: with SumSquares 8 and 10, N 5 and 6, df is 9 and the variance is 2, so
		' StdDev is about 1.414. Abs keeps the square root defined.
		term1 = System.Math.Abs((sample1.SumSquares + sample2.SumSquares) / result.Equal.df)

		result.Equal.StdDev = System.Math.Sqrt(term1)


		' Scaling by 1/5 + 1/6 gives 0.733, so SE is about 0.856.
		term1 = term1 * (1 / sample1.N + 1 / sample2.N)

		result.Equal.SE = System.Math.Sqrt(term1)

		' SE is zero when every value is identical; the test fields and limits are then left
		' untouched.
		If result.Equal.SE > 0 Then
			' HypoValue is read from result and not set here, so the caller supplies the
			' hypothesised difference.
			result.Equal.TValue = (result.Equal.Diff - result.Equal.HypoValue) / result.Equal.SE

			' Two-sided p-value is twice the lower tail at -|t|, which is valid because the t
			' distribution is symmetric.
			result.Equal.TprobBoth = DistributionFunctions.StudentTCdf(-System.Math.Abs(result.Equal.TValue), result.Equal.df) * 2

			result.Equal.TprobLower = DistributionFunctions.StudentTCdf(result.Equal.TValue, result.Equal.df)

			result.Equal.TprobUpper = 1 - result.Equal.TprobLower


			' Only the two-sided case halves alpha, for example 0.05 becomes 0.025. Abs makes
			' TAlpha positive whichever tail the quantile comes from, and every branch sets both
			' UCL and LCL as Diff plus or minus TAlpha times SE.
			Select Case intervalType
				Case 0 'Both
					result.Equal.TAlpha = System.Math.Abs(DistributionFunctions.ComputeQuantile(alpha / 2, result.Equal.df))

					result.Equal.UCL = result.Equal.Diff + result.Equal.TAlpha * result.Equal.SE

					result.Equal.LCL = result.Equal.Diff - result.Equal.TAlpha * result.Equal.SE

				Case 1 'Lower
					result.Equal.TAlpha = System.Math.Abs(DistributionFunctions.ComputeQuantile(alpha, result.Equal.df))

					result.Equal.UCL = result.Equal.Diff + result.Equal.TAlpha * result.Equal.SE

					result.Equal.LCL = result.Equal.Diff - result.Equal.TAlpha * result.Equal.SE

				Case Else 'Upper
					result.Equal.TAlpha = System.Math.Abs(DistributionFunctions.ComputeQuantile(alpha, result.Equal.df))

					result.Equal.UCL = result.Equal.Diff + result.Equal.TAlpha * result.Equal.SE

					result.Equal.LCL = result.Equal.Diff - result.Equal.TAlpha * result.Equal.SE

			End Select

			' The first argument 0, 1 or 2 matches the Both, Lower and Upper field being filled.
			' Each tail is evaluated at levels 0.05 and 0.01.
			result.Equal.Power05.Both = DistributionFunctions.ComputeRangeProbability(0, result.Equal.TValue, result.Equal.df, 0.05)

			result.Equal.Power05.Lower = DistributionFunctions.ComputeRangeProbability(1, result.Equal.TValue, result.Equal.df, 0.05)

			result.Equal.Power05.Upper = DistributionFunctions.ComputeRangeProbability(2, result.Equal.TValue, result.Equal.df, 0.05)

			result.Equal.Power01.Both = DistributionFunctions.ComputeRangeProbability(0, result.Equal.TValue, result.Equal.df, 0.01)

			result.Equal.Power01.Lower = DistributionFunctions.ComputeRangeProbability(1, result.Equal.TValue, result.Equal.df, 0.01)

			result.Equal.Power01.Upper = DistributionFunctions.ComputeRangeProbability(2, result.Equal.TValue, result.Equal.df, 0.01)

		End If

		'PERFORM Z-TEST
		If sample1.N > 1 And sample2.N > 1 And sigma1 > 0 And sigma2 > 0 Then

			' This block runs only when both N exceed 1 and both sigmas are positive.
			result.Z.Diff = sample1.Mean - sample2.Mean

			' Variance of the difference: sigma 2 with N 4 gives 1 and sigma 3 with N 9 gives 1,
			' so SE is the square root of 2, about 1.414.
			totalTerm = (sigma1 * sigma1 / sample1.N + sigma2 * sigma2 / sample2.N)

			result.Z.SE = System.Math.Sqrt(totalTerm)

			If result.Z.SE > 0 Then

				result.Z.TValue = (result.Z.Diff - result.Z.HypoValue) / result.Z.SE

				result.Z.TprobBoth = DistributionFunctions.NormalCdf(-System.Math.Abs(result.Z.TValue)) * 2

				result.Z.TprobLower = DistributionFunctions.NormalCdf(result.Z.TValue)

				result.Z.TprobUpper = 1 - result.Z.TprobLower

				' Same tail handling as the pooled test, using the normal quantile instead of t.
				Select Case intervalType
					Case 0
						result.Z.TAlpha = System.Math.Abs(DistributionFunctions.NormalQuantile(alpha / 2))

						result.Z.UCL = result.Z.Diff + result.Z.TAlpha * result.Z.SE
						result.Z.LCL = result.Z.Diff - result.Z.TAlpha * result.Z.SE
					Case 1
						result.Z.TAlpha = System.Math.Abs(DistributionFunctions.NormalQuantile(alpha))

						result.Z.UCL = result.Z.Diff + result.Z.TAlpha * result.Z.SE
						result.Z.LCL = result.Z.Diff - result.Z.TAlpha * result.Z.SE

					Case Else ' 2

						result.Z.TAlpha = System.Math.Abs(DistributionFunctions.NormalQuantile(alpha))

						result.Z.UCL = result.Z.Diff + result.Z.TAlpha * result.Z.SE
						result.Z.LCL = result.Z.Diff - result.Z.TAlpha * result.Z.SE

				End Select

			End If
		End If

		'UNEQUAL VARIANCE COMPUTATION

		If sample1.N > 1 And sample2.N > 1 Then


			' Each term is a sample variance divided by its N, that is SumSquares over N(N-1).
			term1 = sample1.SumSquares / (sample1.N * (sample1.N - 1))
			term2 = sample2.SumSquares / (sample2.N * (sample2.N - 1))

			seSquared = term1 + term2

			' Unequal.StdDev is the square root of the two sample variances added, not a pooled
			' value.
			result.Unequal.StdDev = System.Math.Sqrt(System.Math.Abs(sample1.SumSquares / (sample1.N - 1) + sample2.SumSquares / (sample2.N - 1)))


			result.Unequal.SE = System.Math.Sqrt(seSquared)


			' totalTerm keeps the sum before term1 and term2 are overwritten below, because the df
			' formula needs both forms.
			totalTerm = term1 + term2


			term1 = term1 * term1 / (sample1.N - 1)

			term2 = term2 * term2 / (sample2.N - 1)


			If term1 + term2 > 0 And result.Unequal.SE > 0 Then
				' Degrees of freedom are (v1+v2)^2 / (v1^2/(n1-1) + v2^2/(n2-1)). With v1 = v2 = 1
				' and both N 5 this gives 4/0.5 = 8; the result is usually not a whole number.
				result.Unequal.df = totalTerm * totalTerm / (term1 + term2)

				result.Unequal.TValue = (result.Unequal.Diff - result.Unequal.HypoValue) / result.Unequal.SE

				result.Unequal.TprobBoth = DistributionFunctions.StudentTCdf(-System.Math.Abs(result.Unequal.TValue), result.Unequal.df) * 2

				result.Unequal.TprobLower = DistributionFunctions.StudentTCdf(result.Unequal.TValue, result.Unequal.df)

				result.Unequal.TprobUpper = 1 - result.Unequal.TprobLower
				Select Case intervalType
					Case 0
						result.Unequal.TAlpha = System.Math.Abs(DistributionFunctions.ComputeQuantile(alpha / 2, result.Unequal.df))

						result.Unequal.UCL = result.Unequal.Diff + result.Unequal.TAlpha * result.Unequal.SE

						result.Unequal.LCL = result.Unequal.Diff - result.Unequal.TAlpha * result.Unequal.SE

					Case 1
						result.Unequal.TAlpha = System.Math.Abs(DistributionFunctions.ComputeQuantile(alpha, result.Unequal.df))

						result.Unequal.UCL = result.Unequal.Diff + result.Unequal.TAlpha * result.Unequal.SE

						result.Unequal.LCL = result.Unequal.Diff - result.Unequal.TAlpha * result.Unequal.SE

					Case Else ' 2

						result.Unequal.TAlpha = System.Math.Abs(DistributionFunctions.ComputeQuantile(alpha, result.Unequal.df))

						result.Unequal.UCL = result.Unequal.Diff + result.Unequal.TAlpha * result.Unequal.SE

						result.Unequal.LCL = result.Unequal.Diff - result.Unequal.TAlpha * result.Unequal.SE

				End Select

				result.Unequal.Power05.Both = DistributionFunctions.ComputeRangeProbability(0, result.Unequal.TValue, result.Unequal.df, 0.05)

				result.Unequal.Power05.Lower = DistributionFunctions.ComputeRangeProbability(1, result.Unequal.TValue, result.Unequal.df, 0.05)

				result.Unequal.Power05.Upper = DistributionFunctions.ComputeRangeProbability(2, result.Unequal.TValue, result.Unequal.df, 0.05)

				result.Unequal.Power01.Both = DistributionFunctions.ComputeRangeProbability(0, result.Unequal.TValue, result.Unequal.df, 0.01)

				result.Unequal.Power01.Lower = DistributionFunctions.ComputeRangeProbability(1, result.Unequal.TValue, result.Unequal.df, 0.01)

				result.Unequal.Power01.Upper = DistributionFunctions.ComputeRangeProbability(2, result.Unequal.TValue, result.Unequal.df, 0.01)

			End If
		End If

		If sample1.N > 1 And sample2.N > 1 Then
			If sample1.StdDev > 0 And sample2.StdDev > 0 Then
				' The larger standard deviation goes in the numerator so the ratio is at least 1,
				' and the df pair follows the same order.
				If sample1.StdDev < sample2.StdDev Then
					result.FRatio = sample2.StdDev / sample1.StdDev
					numeratorDf = sample2.N - 1
					denominatorDf = sample1.N - 1
				Else
					result.FRatio = sample1.StdDev / sample2.StdDev
					numeratorDf = sample1.N - 1
					denominatorDf = sample2.N - 1
				End If
			ElseIf sample1.StdDev = 0 And sample2.StdDev > 0 Then
				' A zero first SD with a positive second gives ratio 0. If the second SD is zero,
				' the Else below uses 99999 instead, and in both cases the df pair stays 0.
				result.FRatio = 0
			Else
				result.FRatio = 99999
			End If
			' Squaring turns the SD ratio into a variance ratio, for example 3/2 becomes 2.25.
			result.FRatio = result.FRatio * result.FRatio
			' Doubles the upper tail for a two-sided p-value, then clamps it at 1.
			result.FProb = 2 - 2 * DistributionFunctions.FDistributionCdf(result.FRatio, numeratorDf, denominatorDf)

			If result.FProb > 1 Then
				result.FProb = 1.0#
			End If
			' The comparison uses result.Equal.Alpha, not the alpha argument.
			If result.FProb < result.Equal.Alpha Then
				result.Faccept = 3 ' This shows that we reject the equality hypothesis
			Else
				result.Faccept = 2 'This shows we accept the equality hyphothesis
			End If
		End If

	End Sub


	'for bootstrap t test
	Public Sub WriteBootstrapTableWithExtraRow(ByRef title As String, ByRef valueFormat As String, ByRef levelFormat As String, ByRef boot As AnalysisModels.BootDetailType, ByRef levelCount As Integer, ByRef levels As Double(), ByRef columnWidth As Integer, ByRef table As Reporting2.HeType)
		' The title cell spans two more rows than the body, and the AppendRow at the end supplies
		' the extra row.
		Dim row As Integer
		Dim rowCount As Integer
		Dim cells As Object()
		Dim estimate As Double

		' At least five rows are written so every fixed statistic appears; extra rows carry only
		' confidence levels.
		If levelCount > 5 Then
			rowCount = levelCount
		Else
			rowCount = 5
		End If

		AutoReportModule.WriteCell(title, 0, table, rowCount + 2, False, True, "", "Elapsed time: ", 0)
		For row = 1 To rowCount

			' ReDim clears the cells on each row, so columns without data stay Nothing. Index 0 is
			' never used.
			ReDim cells(6)
			Select Case row

				Case 1

					cells(1) = "Observed value: "

					cells(2) = ListSamples.FormatNumberValue(boot.Value, valueFormat)
				Case 2

					cells(1) = "Mean of the bootstrap distribution: "

					cells(2) = ListSamples.FormatNumberValue(boot.Mean, valueFormat)
				Case 3 ' Bootstrap Bias 

					cells(1) = "Bootstrap Estimate of Bias: "

					' -1.7E+308 marks a missing value, and any missing input passes the marker on.
					' With Value 10 and Mean 10.4 the bias is 0.4.
					If boot.Value <> -1.7E+308 And boot.Mean <> -1.7E+308 Then

						estimate = (boot.Mean - boot.Value)

					Else

						estimate = -1.7E+308

					End If
					cells(2) = ListSamples.FormatNumberValue(estimate, valueFormat)

				Case 4 ' Bias corrected estimate 

					If boot.Value <> -1.7E+308 And boot.Mean <> -1.7E+308 Then

						' The bias-corrected estimate is 2·Value − Mean, so 10 and 10.4 give 9.6.
						estimate = (boot.Value - (boot.Mean - boot.Value))

					Else

						estimate = -1.7E+308

					End If
					cells(1) = "Bootstrap bias-corrected estimate: "
					cells(2) = ListSamples.FormatNumberValue(estimate, valueFormat)
				Case 5

					cells(1) = "Standard deviaiton of the bootstrap analysis: "
					cells(2) = ListSamples.FormatNumberValue(boot.S, valueFormat)
			End Select

			' levels, LCL and UCL are read from index 1. Rows past levelCount get no level columns
			' and no line break in cells(6).
			If row <= levelCount Then

				cells(3) = ListSamples.FormatNumberValue(levels(row), levelFormat)

				cells(4) = ListSamples.FormatNumberValue(boot.LCL(row), valueFormat)

				cells(5) = ListSamples.FormatNumberValue(boot.UCL(row), valueFormat)

				cells(6) = vbCrLf
			End If

			' The argument order places cells(6) between the statistic pair and the level columns.
			AutoReportModule.AppendValues(cells(1), 0, cells(2), columnWidth, cells(6), 0, cells(3), columnWidth, cells(4), columnWidth, cells(5), columnWidth, table, "", 0)

		Next row

		AutoReportModule.AppendRow(table)

	End Sub


	''' <summary>
	''' Same layout as the writer above, but the title spans only the body plus one row and no
	''' closing row is appended.
	''' </summary>
	Public Sub WriteBootstrapTable(ByRef title As String, ByRef valueFormat As String, ByRef levelFormat As String, ByRef boot As AnalysisModels.BootDetailType, ByRef levelCount As Integer, ByRef levels As Double(), ByRef columnWidth As Integer, ByRef table As Reporting2.HeType)
		Dim row As Integer
		Dim cells As Object()
		Dim rowCount As Integer
		Dim estimate As Double

		If levelCount > 5 Then
			rowCount = levelCount
		Else
			rowCount = 5
		End If

		' The title span is one row shorter than in the extra-row variant.
		AutoReportModule.WriteCell(title, 0, table, rowCount + 1, False, True, "", "Elapsed time: ", 0)
		For row = 1 To rowCount

			ReDim cells(6)
			Select Case row

				Case 1
					cells(1) = "Observed value: "

					cells(2) = ListSamples.FormatNumberValue(boot.Value, valueFormat)
				Case 2
					cells(1) = "Mean of the bootstrap distribution: "

					cells(2) = ListSamples.FormatNumberValue(boot.Mean, valueFormat)
				Case 3 ' Bootstrap Bias 

					cells(1) = "Bootstrap Estimate of Bias: "
					If boot.Value <> -1.7E+308 And boot.Mean <> -1.7E+308 Then
						estimate = (boot.Mean - boot.Value)
					Else
						estimate = -1.7E+308
					End If
					cells(2) = ListSamples.FormatNumberValue(estimate, valueFormat)

				Case 4 ' Bias corrected estimate 


					If boot.Value <> -1.7E+308 And boot.Mean <> -1.7E+308 Then
						estimate = (boot.Value - (boot.Mean - boot.Value))
					Else
						estimate = -1.7E+308
					End If
					cells(1) = "Bootstrap bias-corrected estimate: "
					cells(2) = ListSamples.FormatNumberValue(estimate, valueFormat)
				Case 5
					cells(1) = "Standard deviaiton of the bootstrap analysis: "

					cells(2) = ListSamples.FormatNumberValue(boot.S, valueFormat)
			End Select

			' Level columns and the line break are written only while a confidence level exists
			' for this row.
			If row <= levelCount Then

				cells(3) = ListSamples.FormatNumberValue(levels(row), levelFormat)

				cells(4) = ListSamples.FormatNumberValue(boot.LCL(row), valueFormat)

				cells(5) = ListSamples.FormatNumberValue(boot.UCL(row), valueFormat)

				cells(6) = vbCrLf
			End If

			AutoReportModule.AppendValues(cells(1), 0, cells(2), columnWidth, cells(6), 0, cells(3), columnWidth, cells(4), columnWidth, cells(5), columnWidth, table, "", 0)

		Next row

	End Sub


End Module
End Namespace
