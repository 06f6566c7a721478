' Computes agreement and association statistics for cross-tabulated counts: unweighted, linear or
' quadratic weighted kappa with standard errors and confidence limits, two trend tests for a
' two-row table with ordered columns, and chi-square and exact tests for a 2x2 table.
' KappaResult.ComputeKappa fills its own fields. The trend and 2x2 routines write into a
' PanelEntry or ResultRecord that the caller passes ByRef. Tables are indexed from 1, and in the
' trend routines row 0 and column 0 carry the margins, with counts(0,0) as the grand total.
' ComputeLogBinomialSum supplies the log binomial coefficients for the exact 2x2 probabilities,
' and DistributionFunctions supplies the normal and chi-square tails.
Namespace Reporting
Module AgreementStatistics

	'Kappa agreement result
	Friend Structure KappaResult
		''' <summary>
		''' Each ComputeKappa call first sets all ten fields to -1.7E+308, so a field still holding
		''' that value was not reached by the computation.
		''' </summary>
		Public Kappa As Double                'Kappa
		Public SimpleKappa As Double          'Maximum Kappa (unweighted only)
		Public KappaRatio As Double           'Kappa divided by maximum Kappa
		Public StandardError As Double        'Standard error of Kappa
		Public LowerLimit As Double           'Lower confidence limit
		Public UpperLimit As Double           'Upper confidence limit
		Public NullStandardError As Double    'Standard error of Kappa when Kappa=0
		Public ZScore As Double               'Kappa z when Kappa=0
		Public OneSidedPValue As Double       'Kappa one-tail significance
		Public TwoSidedPValue As Double       'Kappa two-tail significance

		' Variables:
		'   rowCount, columnCount = numbers of categories
		'   counts = matrix of frequencies (both raters)
		'   rowLabels, columnLabels = category labels of both raters
		'   confidenceLevel = confidence level in percent
		'   weighting = 0, unweighted Kappa
		'               1, linear weighted Kappa
		'               2, quadratic weighted Kappa
		Public Function ComputeKappa(ByVal rowCount As Integer, ByVal columnCount As Integer, ByVal counts As Double(,), ByVal rowLabels As String(), ByVal columnLabels As String(), ByVal confidenceLevel As Double, ByVal weighting As WeightScheme) As Boolean
			Dim alpha As Double             'Significance level
			Dim totalCount As Integer       'Total number of observations
			Dim columnTotals() As Double    'Column proportions
			Dim rowTotals() As Double       'Row proportions
			Dim expectedAgreement As Double 'Expected agreement
			Dim proportions(,) As Double    'Observed proportions
			Dim observedAgreement As Double 'Observed agreement
			Dim varianceSum As Double
			Dim varianceCorrection As Double
			Dim varianceDenominator As Double
			Dim variance As Double
			Dim rowWeightSums() As Double   'Weighted column proportions for each row
			Dim columnWeightSums() As Double 'Weighted row proportions for each column
			Dim weights(,) As Double        'Agreement weights
			Dim row As Integer
			Dim col As Integer
			Dim chanceDiagonal As Double
			Dim maxDiagonal As Double

			Kappa = -1.7E+308
			StandardError = -1.7E+308
			NullStandardError = -1.7E+308
			LowerLimit = -1.7E+308
			UpperLimit = -1.7E+308
			ZScore = -1.7E+308
			OneSidedPValue = -1.7E+308
			TwoSidedPValue = -1.7E+308
			SimpleKappa = -1.7E+308
			KappaRatio = -1.7E+308
			' Rejected input returns False with every output at the sentinel: fewer than two
			' categories, a non-square table, labels that differ by position, or a zero total.
			If rowCount < 2 Or columnCount < 2 Then
				Return False
			End If
			If rowCount <> columnCount Then
				Return False
			End If
			For row = 1 To rowCount
				' Arrays are used from index 1, and each position must carry the same label for
				' both raters because diagonal cells count as agreement.
				If rowLabels(row) <> columnLabels(row) Then
					Return False
				End If
			Next
			For row = 1 To rowCount
				For col = 1 To columnCount
					' CInt rounds the running sum after each addition, so fractional cell counts
					' are rounded while totalling.
					totalCount = CInt(totalCount + counts(row, col))
				Next
			Next
			If totalCount = 0 Then
				Return False
			End If
			rowTotals = New Double(rowCount) {}
			columnTotals = New Double(columnCount) {}
			proportions = New Double(rowCount, columnCount) {}
			For row = 1 To rowCount
				For col = 1 To columnCount
					' Cells become proportions of the total, so rowTotals and columnTotals hold
					' marginal proportions that each sum to 1.
					proportions(row, col) = counts(row, col) / totalCount
					rowTotals(row) = rowTotals(row) + proportions(row, col)
					columnTotals(col) = columnTotals(col) + proportions(row, col)
				Next
			Next
			'Agreement weights
			weights = New Double(rowCount, columnCount) {}
			For row = 1 To rowCount
				For col = 1 To columnCount
					Select Case weighting
						Case WeightScheme.Unweighted
							If row = col Then
								weights(row, col) = 1.0
							Else
								weights(row, col) = 0.0
							End If
						Case WeightScheme.LinearWeighted
							' Linear weights fall off with distance from the diagonal; with 3
							' categories, cells one apart get 1 - 1/2 = 0.5 and cells two apart
							' get 0.
							weights(row, col) = 1.0 - Math.Abs(row - col) / (rowCount - 1)
						Case WeightScheme.QuadraticWeighted
							' Quadratic weights fall off with squared distance; with 3 categories,
							' one apart gives 1 - 1/4 = 0.75 and two apart gives 0.
							weights(row, col) = 1.0 - (row - col) ^ 2 / (rowCount - 1) ^ 2
					End Select
				Next
			Next
			rowWeightSums = New Double(rowCount) {}
			columnWeightSums = New Double(columnCount) {}
			For row = 1 To rowCount
				For col = 1 To columnCount
					' rowWeightSums(i) is the weight-averaged column proportion for row i, and
					' columnWeightSums(j) is the same for column j; both feed the variance sums
					' below.
					rowWeightSums(row) = rowWeightSums(row) + columnTotals(col) * weights(row, col)
					columnWeightSums(col) = columnWeightSums(col) + rowTotals(row) * weights(row, col)
				Next
			Next
			observedAgreement = 0
			expectedAgreement = 0
			For row = 1 To rowCount
				For col = 1 To columnCount
					observedAgreement += weights(row, col) * proportions(row, col)
					' Observed agreement sums weighted cell proportions, while expected agreement
					' uses products of margins, the agreement expected if the raters were
					' independent.
					expectedAgreement += weights(row, col) * rowTotals(row) * columnTotals(col)
				Next
			Next
			' When expected agreement is exactly 1 the denominator is zero and Kappa keeps its
			' sentinel. Example: observed 0.8 and expected 0.5 give (0.8 - 0.5) / (1 - 0.5) = 0.6.
			If expectedAgreement <> 1 Then
				Kappa = (observedAgreement - expectedAgreement) / (1 - expectedAgreement)
			End If
			'Variance of Kappa
			varianceSum = 0
			varianceCorrection = 0
			varianceDenominator = 0
			For row = 1 To rowCount
				For col = 1 To columnCount
					' Each cell adds its proportion times the squared gap between its weight and
					' its row and column weighted sums scaled by (1 - Kappa); the correction is
					' subtracted and the result divided by N times (1 - expected)^2.
					varianceSum += proportions(row, col) * (weights(row, col) - (rowWeightSums(row) + columnWeightSums(col)) * (1 - Kappa)) ^ 2
				Next
			Next
			varianceCorrection = (Kappa - expectedAgreement * (1 - Kappa)) ^ 2
			varianceDenominator = totalCount * (1 - expectedAgreement) ^ 2
			variance = SpecialFunctions.SafeAdd(varianceSum, -varianceCorrection) / varianceDenominator
			' If the variance is not positive the function still returns True, but the standard
			' errors, limits, z and p-values stay at the sentinel.
			If variance > 0 Then
				StandardError = Math.Sqrt(variance)
				alpha = 1 - confidenceLevel / 100
				' The limits use the normal quantile at alpha/2; a confidence level of 95 gives
				' alpha 0.05 and a quantile of magnitude about 1.96, then each limit is combined
				' with -1 or 1 through the SpecialFunctions helpers.
				LowerLimit = SpecialFunctions.Add(Kappa - StandardError * Math.Abs(DistributionFunctions.NormalQuantile(alpha / 2)), -1)
				UpperLimit = SpecialFunctions.CountCombinations(Kappa + StandardError * Math.Abs(DistributionFunctions.NormalQuantile(alpha / 2)), 1)
				'Variance of Kappa when Kappa=0
				varianceSum = 0
				varianceDenominator = totalCount * (1 - expectedAgreement) ^ 2
				For row = 1 To rowCount
					For col = 1 To columnCount
						' Under Kappa = 0, cell proportions are replaced by products of margins
						' and the (1 - Kappa) factor drops out.
						varianceSum += rowTotals(row) * columnTotals(col) * (weights(row, col) - (rowWeightSums(row) + columnWeightSums(col))) ^ 2
					Next
				Next
				varianceCorrection = expectedAgreement ^ 2
				varianceDenominator = totalCount * (1 - expectedAgreement) ^ 2
				If varianceDenominator > 0 Then
					variance = (varianceSum - varianceCorrection) / varianceDenominator
					NullStandardError = Math.Sqrt(variance)
					If NullStandardError > 0 Then
						' ZScore tests Kappa against zero using the null standard error, and
						' OneSidedPValue is the upper normal tail above it.
						ZScore = Kappa / NullStandardError
						OneSidedPValue = 1 - DistributionFunctions.NormalCdf(ZScore)
						TwoSidedPValue = SpecialFunctions.CountCombinations(1, 2 * OneSidedPValue)
						Select Case weighting
							Case WeightScheme.Unweighted
								' chanceDiagonal is the expected diagonal agreement, and
								' maxDiagonal combines each category's row and column margins
								' through CountCombinations; SimpleKappa is built from the two in
								' the form of a kappa.
								chanceDiagonal = 0
								maxDiagonal = 0
								For row = 1 To rowCount
									chanceDiagonal += rowTotals(row) * columnTotals(row)
									maxDiagonal += SpecialFunctions.CountCombinations(rowTotals(row), columnTotals(row))
								Next
								SimpleKappa = (maxDiagonal - chanceDiagonal) / (1 - chanceDiagonal)
								' KappaRatio stays at the sentinel when SimpleKappa is zero.
								If SimpleKappa <> 0 Then
									KappaRatio = Kappa / SimpleKappa
								End If
							Case WeightScheme.LinearWeighted, WeightScheme.QuadraticWeighted
								' Weighted schemes set neither value, so both stay at the
								' sentinel.
								SimpleKappa = -1.7E+308
								KappaRatio = -1.7E+308
						End Select
						Return True
					End If
				End If
			End If
			Return True
		End Function
	End Structure

	''' <summary>
	''' Holds one trend-test result: statistic, variance, standard deviation, the continuity
	''' correction used, z-score and its normal tail probabilities, plus two labels that the
	''' routines here do not set.
	''' </summary>
	Friend Structure PanelEntry
		Public Statistic As Double
		Public Variance As Double
		Public StandardDeviation As Double
		Public TieCorrection As Double
		Public ZScore As Double
		Public UpperTailProbability As Double
		Public LowerTailProbability As Double
		Public TwoSidedPValue As Double
		Public LeftLabel As String
		Public RightLabel As String
	End Structure

	''' <summary>
	''' Passed to ComputeKappa as weighting to choose how much credit off-diagonal cells get.
	''' </summary>
	Friend Enum WeightScheme As Integer
		Unweighted = 0
		LinearWeighted = 1
		QuadraticWeighted = 2
	End Enum

	''' <summary>
	''' Compares row 1 with row 2 of counts across ordered columns 1..categoryCount, reading the
	''' margins from row 0 and column 0.
	''' </summary>
	Public Sub ComputeTrendStatistic(ByRef categoryCount As Integer, ByRef counts As Double(,), ByRef result As PanelEntry)
		Dim concordant As Double
		Dim discordant As Double = 0
		Dim i As Integer
		Dim j As Integer
		Dim total As Double
		Dim value1 As Double
		Dim value2 As Double
		concordant = 0
		For i = 1 To categoryCount - 1
			value1 = counts(1, i)
			value2 = counts(2, i)
			For j = i + 1 To categoryCount
				' Concordant counts pairs with row 1 in an earlier column than row 2, and
				' discordant the reverse; rows (2,1) and (1,3) give 2*3 = 6 and 1*1 = 1, so
				' Statistic = 5.
				concordant += counts(2, j) * value1
				discordant += counts(1, j) * value2
			Next
		Next
		result.Statistic = concordant - discordant
		result.Variance = 0
		total = counts(0, 0)
		For i = 1 To categoryCount
			value1 = counts(0, i)
			' Sums each column total cubed over the grand total, the tie term of the variance.
			result.Variance = result.Variance + value1 * value1 / total * value1
		Next
		value1 = counts(1, 0)
		value2 = counts(2, 0)
		' The variance is r1 * r2 / (N - 1) * (N^2 - sum of t^3 / N) / 3, with r1 and r2 the row
		' totals and t the column totals, so ties lower it.
		result.Variance = value1 * value2 / (total - 1) * (total * total - result.Variance) / 3
		If result.Variance > 0 Then
			result.StandardDeviation = Math.Sqrt(result.Variance)
		Else
			result.StandardDeviation = 0
		End If
		' A non-positive variance gives ZScore 0, which puts 0.5 in each tail.
		If result.StandardDeviation > 0 Then
			result.ZScore = result.Statistic / result.StandardDeviation
		Else
			result.ZScore = 0
		End If
		result.LowerTailProbability = DistributionFunctions.NormalCdf(result.ZScore)
		result.UpperTailProbability = 1 - result.LowerTailProbability
		If result.ZScore >= 0 Then
			result.TwoSidedPValue = 2 * result.UpperTailProbability
		Else
			result.TwoSidedPValue = 2 * result.LowerTailProbability
		End If
	End Sub

	''' <summary>
	''' Scores the columns, then compares row-2 counts with their expectation under no trend. The
	''' sums are added onto result.Statistic and result.Variance, so the caller passes an entry with
	''' both at zero.
	''' </summary>
	Public Sub ComputeOrderedTrend(ByVal categoryCount As Integer, ByVal labels As String(), ByVal counts As Double(,), ByRef result As PanelEntry, ByVal continuityCorrection As Boolean)
		Dim labelsAreNumeric As Boolean
		Dim total As Double
		Dim proportion As Double
		Dim complement As Double
		Dim scores(categoryCount) As Double
		Dim meanScore As Double
		Dim k As Integer
		labelsAreNumeric = True
		'Use numeric labels as scores when they are increasing
		For k = 1 To categoryCount
			If IsNumeric(labels(k)) Then
				scores(k) = CDbl(labels(k))
				If k > 1 Then
					' Labels must parse as strictly increasing numbers; labels 1, 2, 5 give scores
					' 1, 2, 5, while 2, 1 or any non-numeric label switches every score to
					' 1..categoryCount.
					If scores(k) <= scores(k - 1) Then
						labelsAreNumeric = False
						Exit For
					End If
				End If
			Else
				labelsAreNumeric = False
				Exit For
			End If
		Next
		If Not labelsAreNumeric Then
			For k = 1 To categoryCount
				scores(k) = k
			Next
		End If
		total = counts(0, 0)
		' proportion is row 2's share of the grand total; the variance is later multiplied by
		' proportion times its complement.
		proportion = counts(2, 0) / total
		complement = 1 - proportion
		For k = 1 To categoryCount
			meanScore += counts(0, k) * scores(k)
		Next
		meanScore /= total
		For k = 1 To categoryCount
			' Statistic sums row-2 counts times centred scores, and Variance sums column totals
			' times squared centred scores.
			result.Statistic = result.Statistic + counts(2, k) * (scores(k) - meanScore)
			result.Variance = result.Variance + counts(0, k) * (scores(k) - meanScore) ^ 2
		Next
		result.Variance = result.Variance * (proportion * complement)
		If result.Variance > 0 Then
			result.StandardDeviation = Math.Sqrt(result.Variance)
		Else
			result.StandardDeviation = 0
		End If
		If continuityCorrection Then
			result.TieCorrection = 0
			For k = 1 To categoryCount - 1
				' TieCorrection is the mean gap between neighbouring scores; scores 1, 2, 5 give
				' (1 + 3) / 2 = 2, so a Statistic of 3.5 drops by 1 to 2.5.
				result.TieCorrection = result.TieCorrection + (scores(k + 1) - scores(k))
			Next
			result.TieCorrection = result.TieCorrection / (categoryCount - 1)
			If result.Statistic > 0 Then
				' The correction moves Statistic toward zero and clamps it there, so its sign
				' never flips.
				result.Statistic = Math.Max(result.Statistic - result.TieCorrection / 2, 0)
			ElseIf result.Statistic < 0 Then
				result.Statistic = Math.Min(result.Statistic + result.TieCorrection / 2, 0)
			End If
		End If
		If result.StandardDeviation > 0 Then
			result.ZScore = result.Statistic / result.StandardDeviation
		Else
			result.ZScore = 0
		End If
		result.LowerTailProbability = DistributionFunctions.NormalCdf(result.ZScore)
		result.UpperTailProbability = 1 - result.LowerTailProbability
		' The tail comes from the sign of Statistic after the correction, and the doubled value is
		' capped at 1.
		If result.Statistic >= 0 Then
			result.TwoSidedPValue = 2 * result.UpperTailProbability
		Else
			result.TwoSidedPValue = 2 * result.LowerTailProbability
		End If
		result.TwoSidedPValue = Math.Min(result.TwoSidedPValue, 1)
	End Sub

	'Log of the binomial coefficient (first + second) over the smaller of the two
	Public Sub ComputeLogBinomialSum(ByRef first As Double, ByRef second As Double, ByRef logValue As Double)
		Dim counter As Double
		Dim k As Integer
		Dim larger As Double
		Dim smaller As Double
		If first < second Then
			smaller = first
			larger = second
		Else
			smaller = second
			larger = first
		End If
		logValue = 0
		counter = 0
		' Adds log((larger + k) / k) for k = 1..smaller, giving log C(larger + smaller, smaller);
		' first 2 and second 3 give log 4 + log 2.5 = log 10. A smaller value of 0 leaves 0, and
		' CInt rounds a fractional one.
		For k = 1 To CInt(smaller)
			counter += 1
			larger += 1
			logValue = logValue + Math.Log(larger / counter)
		Next
	End Sub

	''' <summary>
	''' Runs a Yates-corrected chi-square, the phi coefficient and Fisher's exact probabilities on
	''' the 2x2 table in the record, enumerating every table with the same margins.
	''' </summary>
	Public Sub TwoByTwoKappa(ByRef table As Calculation.ResultRecord)
		Dim previousCount12 As Double
		Dim previousCount21 As Double
		Dim observedDifference As Double
		Dim logProbability As Double
		Dim lowerBound As Double
		Dim upperBound As Double
		Dim count11 As Double
		Dim count12 As Double
		Dim rowTotal1 As Double
		Dim count21 As Double
		Dim count22 As Double
		Dim rowTotal2 As Double
		Dim columnTotal1 As Double
		Dim columnTotal2 As Double
		Dim grandTotal As Double
		Dim proportion1 As Double
		Dim proportion2 As Double
		Dim probability As Double
		Dim observedProbability As Double
		Dim logPart1 As Double
		Dim logPart2 As Double
		Dim logPart3 As Double
		Dim firstStep As Integer
		Dim row1 As Double
		Dim row2 As Double
		Dim column1 As Double
		Dim column2 As Double
		Dim total As Double
		With table
			row1 = .Cell11 + .Cell12
			row2 = .Cell21 + .Cell22
			column1 = .Cell11 + .Cell21
			column2 = .Cell12 + .Cell22
			total = row1 + row2

			' An empty row or column sets ErrorCode 1 and leaves the other outputs untouched.
			If row1 <= 0 Or row2 <= 0 Or column1 <= 0 Or column2 <= 0 Then
				.ErrorCode = 1
				Exit Sub
			End If
			'Expected frequencies
			count11 = row1 / total * column1
			count22 = row2 / total * column2
			count12 = row1 / total * column2
			count21 = row2 / total * column1
			'Chi-square sum
			If count11 > 0 Then
				' Each term takes 0.5 off the absolute deviation from the expected count before
				' squaring, the Yates continuity correction.
				.ChiSquare = ((Math.Abs(.Cell11 - count11) - 0.5) ^ 2) / count11
			Else
				.ChiSquare = 0
			End If
			If count12 > 0 Then .ChiSquare = .ChiSquare + ((Math.Abs(.Cell12 - count12) - 0.5) ^ 2) / count12
			If count21 > 0 Then .ChiSquare = .ChiSquare + ((Math.Abs(.Cell21 - count21) - 0.5) ^ 2) / count21
			If count22 > 0 Then .ChiSquare = .ChiSquare + ((Math.Abs(.Cell22 - count22) - 0.5) ^ 2) / count22
			.ChiSquareProbability = 1.0 - DistributionFunctions.ChiSquareCdf(.ChiSquare, 1)
			.ErrorCode = 0
			' Phi is (a*d - b*c) over the root of the four margins' product; the check above keeps
			' every margin positive, so the divisor is nonzero.
			.PhiCoefficient = Math.Sqrt(row1) * Math.Sqrt(row2) * Math.Sqrt(column1) * Math.Sqrt(column2)
			.PhiCoefficient = (.Cell11 * .Cell22 - .Cell12 * .Cell21) / .PhiCoefficient
			'Probability of the observed table
			Call ComputeLogBinomialSum(.Cell11, .Cell21, logPart1)
			Call ComputeLogBinomialSum(.Cell12, .Cell22, logPart2)
			Call ComputeLogBinomialSum(row1, row2, logPart3)
			ChartHelpers.PollForCancel()
			logProbability = logPart1 + logPart2 - logPart3
			observedProbability = Math.Exp(logProbability)
			proportion1 = .Cell11 / row1
			proportion2 = .Cell21 / row2
			observedDifference = proportion1 - proportion2
			'Range of the first cell
			lowerBound = row1 + column1 - total
			If lowerBound < 0 Then
				lowerBound = 0
			End If
			If row1 < column1 Then
				upperBound = row1
			Else
				upperBound = column1
			End If
			.LowerProbability = 0
			.UpperProbability = 0
			.TwoSidedProbability = 0
			firstStep = -1
			logProbability = 0
			For count11 = lowerBound To upperBound
				If count11 Mod 100 = 0 Then
					ChartHelpers.PollForCancel()  'Avoid freeze up and query a break key
				End If
				count12 = row1 - count11
				count21 = column1 - count11
				count22 = total - count11 - count12 - count21
				rowTotal1 = count11 + count12
				rowTotal2 = count21 + count22
				columnTotal1 = count11 + count21
				columnTotal2 = count12 + count22
				grandTotal = rowTotal1 + rowTotal2
				'Difference of proportions
				.Proportion1 = count11 / rowTotal1
				.Proportion2 = count21 / rowTotal2
				.ProportionDifference = .Proportion1 - .Proportion2
				'Hypergeometric probability
				If firstStep <> 0 Then
					firstStep = 0
					Call ComputeLogBinomialSum(count11, count21, logPart1)
					Call ComputeLogBinomialSum(count12, count22, logPart2)
					Call ComputeLogBinomialSum(rowTotal1, rowTotal2, logPart3)
					logProbability = logPart1 + logPart2 - logPart3
				Else
					' Raising count11 by one multiplies the probability by old b times old c over
					' new a times new d, and the guards skip zero factors.
					If previousCount12 > 0 Then logProbability = logProbability + Math.Log(previousCount12)
					If previousCount21 > 0 Then logProbability = logProbability + Math.Log(previousCount21)
					If count11 > 0 Then logProbability = logProbability - Math.Log(count11)
					If count22 > 0 Then logProbability = logProbability - Math.Log(count22)
				End If
				probability = Math.Exp(logProbability)
				'Prepare for next iteration
				previousCount12 = count12
				previousCount21 = count21
				' The lower and upper tails take tables whose difference of proportions is at
				' most, or at least, the observed one.
				If SpecialFunctions.SafeAdd(.ProportionDifference, -observedDifference) <= 0 Then .LowerProbability = .LowerProbability + probability
				If SpecialFunctions.SafeAdd(.ProportionDifference, -observedDifference) >= 0 Then .UpperProbability = .UpperProbability + probability
				' The two-sided sum takes every table no more likely than the observed one; the
				' 1E-11 tolerance keeps tables equal to it up to rounding.
				If probability <= observedProbability + 0.00000000001 Then .TwoSidedProbability = .TwoSidedProbability + probability
			Next
			'Restore the observed table
			count11 = .Cell11
			count12 = .Cell12
			count21 = .Cell21
			count22 = .Cell22
			' The loop overwrote the proportion fields, so they are reset from the observed cells.
			.Proportion1 = .Cell11 / row1
			.Proportion2 = .Cell21 / row2
			.ProportionDifference = .Proportion1 - .Proportion2
		End With
	End Sub

	''' <summary>
	''' Converts a cell to Double, first stripping one leading character when it equals a string
	''' read from StringTable.
	''' </summary>
	Public Function ParseNumericCell(ByRef cell As Object) As Double
		Dim emptyValue As Object = Nothing
		Dim length As Integer
		Dim value As Object
		Dim text As String
		text = CStr(cell)
		value = cell
		length = Len(text)
		If Left(text, 1) = StringTable.ReadString(559482) Then
			If length > 1 Then
				text = Right(text, length - 1)
				value = text
			Else
				' A cell holding only that character becomes Nothing, which CDbl turns into 0.
				value = emptyValue
			End If
		End If
		' Text that is not numeric makes CDbl throw.
		ParseNumericCell = CDbl(value)
	End Function
End Module
End Namespace
