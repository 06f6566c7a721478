' Binomial and hypergeometric probability routines: point and cumulative probabilities, quantile
' searches, multi-stage sums of binomial terms, a normal approximation and a normal-theory
' interval for a proportion. Cumulative and point probabilities are kept in triangular tables,
' where row n, column k sits at n(n+1)/2 + k. InitializeTables fills the GlobalSettings tables for
' MeanValue (row 0) and VarianceValue (row 1), and GetCoefficient and GetDifferenceCoefficient
' call it on demand before reading them. CachedBinomialCdf keeps its own private tables in Static
' locals for up to two probabilities. GlobalSettings.PlotRatio serves as the tolerance in every
' quantile search.
Option Strict Off
Option Explicit On

Namespace Reporting
Module BinomialFunctions

	' --------------------------------------------------------------
	' Returns the rounded product of the two values, but never less than one.
	Function MultiplyAtLeastOne(ByRef proportion As Double, ByRef populationSize As Double) As Double

		Dim rounded As Double

		Dim product As Double = populationSize * proportion
		' Example: proportion 0.004 and population 100 give a product of 0.4, which rounds below
		' one, so the result is raised to 1 and later hypergeometric calls get at least one
		' success.
		rounded = Math.Max(PowerPlotHelper.RoundHalfAway(product), 1.0#)

		MultiplyAtLeastOne = rounded

	End Function

	' --------------------------------------------------------------
	Function FindQuantile(ByRef target As Double, ByRef sampleSize As Double, ByRef proportion As Double, ByRef populationSize As Double) As Object

		Dim successes As Double
		Dim cumulative As Double
		Dim count As Double
		Dim lowerTail As Integer

		' A population of zero means no finite population is used, so the plain binomial quantile
		' is returned.
		If (populationSize = 0) Then
			lowerTail = 0
			FindQuantile = CumulativeBinomialTail(lowerTail, target, sampleSize, proportion)
			Exit Function
		ElseIf (sampleSize > populationSize) Then
			FindQuantile = 0.0#
			Exit Function
		End If

		' Successes in the population come from the proportion times the population size, and are
		' never less than one.
		successes = MultiplyAtLeastOne(proportion, populationSize)

		' These early exits repeat the ones in CumulativeBinomialTail, so the result matches the
		' binomial search at the extremes.
		If ((target > 1.0# - GlobalSettings.PlotRatio) Or (proportion > 1.0# - GlobalSettings.PlotRatio)) Then
			FindQuantile = sampleSize
			Exit Function
		ElseIf (((target <= 0.0#) Or (proportion <= 0.0#)) Or (sampleSize <= 0.0#)) Then
			FindQuantile = 0.0#
			Exit Function
		End If

		lowerTail = 0
		' The binomial quantile is only a starting guess; the hypergeometric cumulative sum then
		' moves it up or down.
		count = CumulativeBinomialTail(lowerTail, target, sampleSize, proportion)

		cumulative = DistributionFunctions.HypergeometricSum(count, populationSize, sampleSize, successes)

		' If the guess already meets the target, the code walks down to the first count that
		' fails, then steps back up one. Otherwise it walks up until the target is met or the
		' sample size is reached. Either way the result is the smallest count whose cumulative
		' value plus the tolerance reaches the target.
		If (target <= cumulative + GlobalSettings.PlotRatio) Then

			Do
				count = count - 1.0#
				cumulative = DistributionFunctions.HypergeometricSum(count, populationSize, sampleSize, successes)
			Loop While ((target <= cumulative + GlobalSettings.PlotRatio) And (count >= 0.0#))
			' The loop ends one step past the last passing count, or at -1 when every count
			' passes, so adding one gives that count, or zero.
			count = count + 1.0#
		Else

			Do
				count = count + 1.0#
				cumulative = DistributionFunctions.HypergeometricSum(count, populationSize, sampleSize, successes)
			Loop Until ((target <= cumulative + GlobalSettings.PlotRatio) Or (count >= sampleSize))
		End If

		FindQuantile = count

	End Function

	' --------------------------------------------------------------
	Function EvaluateProbability(ByRef value As Double, ByRef sampleSize As Double, ByRef proportion As Double, ByRef populationSize As Double) As Double

		Dim successes As Double

		' With no population size this falls back to the binomial cumulative probability at value.
		If (populationSize = 0.0#) Then
			Dim lowerTail As Integer = 0
			EvaluateProbability = RegularizedBeta(lowerTail, value, sampleSize, proportion)
			Exit Function
		Else
			successes = MultiplyAtLeastOne(proportion, populationSize)
		End If

		EvaluateProbability = DistributionFunctions.HypergeometricSum(value, populationSize, sampleSize, successes)

	End Function

	' --------------------------------------------------------------
	Sub ComputeSecondMoment(ByRef tableIndex As Integer, ByRef firstSize As Integer, ByRef secondSize As Integer, ByRef thirdSize As Integer, ByRef startCount As Integer, ByRef firstLimit As Integer, ByRef secondLimit As Integer, ByRef total As Double, ByRef baseProbability As Double, ByRef partialTotal As Double, ByRef extraTerm As Double)

		Dim outerIndex, innerIndex As Integer
		Dim outerTerm, middleTerm, innerTerm As Double
		Dim upperBound, innerUpperBound, innerStart As Integer

		' baseValue is the cumulative probability of at most startCount in the first stage, and it
		' is also returned through baseProbability.
		Dim baseValue As Double = GetCoefficient(startCount, firstSize, tableIndex)
		baseProbability = baseValue
		Dim firstSum As Double = 0.0#

		If (firstLimit < firstSize) Then
			upperBound = firstLimit
		Else
			upperBound = firstSize
		End If

		' Each term is P(first = i) times P(second <= firstLimit - i), for i above startCount. The
		' bound of min(firstLimit, firstSize) keeps firstLimit - i non-negative.
		For outerIndex = startCount + 1 To upperBound
			outerTerm = GetCoefficient(firstLimit - outerIndex, secondSize, tableIndex)
			middleTerm = GetDifferenceCoefficient(outerIndex, firstSize, tableIndex)
			firstSum = firstSum + outerTerm * middleTerm
		Next

		' partialTotal covers acceptance at the first stage plus acceptance after two stages.
		partialTotal = baseValue + firstSum
		Dim secondSum As Double = 0.0#

		If (firstSize < secondLimit) Then
			upperBound = firstSize
		Else
			upperBound = secondLimit
		End If

		' These are cases where the first stage is above startCount and reaches secondLimit at
		' most; the third stage then decides within secondLimit.
		For outerIndex = startCount + 1 To upperBound

			outerTerm = GetDifferenceCoefficient(outerIndex, firstSize, tableIndex)

			If (secondSize < (secondLimit - outerIndex)) Then
				innerUpperBound = secondSize
			Else
				innerUpperBound = secondLimit - outerIndex
			End If

			' Only second-stage counts that push the two-stage total past firstLimit are counted
			' here, since lower ones already sit in partialTotal. Example: firstLimit 3 and
			' outerIndex 5 give -1, which is clamped to 0, because every second-stage count
			' already exceeds the limit.
			innerStart = firstLimit - outerIndex + 1

			If (innerStart < 0) Then
				innerStart = 0
			End If

			' innerIndex never exceeds secondLimit - outerIndex, so the third-stage argument stays
			' non-negative.
			For innerIndex = innerStart To innerUpperBound
				middleTerm = GetDifferenceCoefficient(innerIndex, secondSize, tableIndex)
				innerTerm = GetCoefficient(secondLimit - outerIndex - innerIndex, thirdSize, tableIndex)
				secondSum = secondSum + outerTerm * middleTerm * innerTerm
			Next

		Next

		total = partialTotal + secondSum

	End Sub

	' --------------------------------------------------------------
	Function GetCoefficient(ByRef value As Integer, ByRef size As Integer, ByRef tableIndex As Integer) As Double

		Dim useTable As Integer
		Dim position As Integer

		useTable = 1

		' Tables are rebuilt at twice the requested size plus two, so nearby larger sizes reuse
		' them. Example: size 10 against 5 rows builds 22 rows. Size 500 would need 1002, above
		' the 1000 cap, so that call computes directly without changing the tables. Tables keep
		' the MeanValue and VarianceValue in force when they were built; only the size check
		' triggers a rebuild.
		If ((size + 1) > GlobalSettings.CurrentRowCount) Then
			Dim tableSize As Integer = size + size + 2

			If (tableSize <= 1000) Then
				InitializeTables(tableSize)
			Else
				useTable = 0
			End If

		End If

		' At or beyond the number of trials the cumulative probability is 1, which also covers
		' size 0 without reading the table.
		If (value >= size) Then
			GetCoefficient = 1.0#
		ElseIf (useTable = 1) Then
			' Triangular index: size 2 with value 1 gives 3 + 1 = 4, the middle entry of the
			' second row.
			position = CInt(size * (size + 1) / 2.0# + value)
			GetCoefficient = GlobalSettings.CorrelationMatrix(tableIndex - 1, position)
		Else
			Dim probability As Double

			' tableIndex 1 selects MeanValue and any other value selects VarianceValue, matching
			' rows 0 and 1 of the tables.
			If (tableIndex = 1) Then
				probability = GlobalSettings.MeanValue
			Else
				probability = GlobalSettings.VarianceValue
			End If

			Dim lowerTail As Integer = 0
			Dim valueAsDouble As Double = value
			Dim sizeAsDouble As Double = size
			GetCoefficient = RegularizedBeta(lowerTail, valueAsDouble, sizeAsDouble, probability)
		End If

	End Function

	' --------------------------------------------------------------
	Function GetDifferenceCoefficient(ByRef value As Integer, ByRef size As Integer, ByRef tableIndex As Integer) As Double

		Dim useTable As Integer
		Dim position As Integer

		useTable = 1

		' Same rebuild rule as GetCoefficient, so either function can be the first to fill the
		' shared tables.
		If ((size + 1) > GlobalSettings.CurrentRowCount) Then
			Dim tableSize As Integer = size + size + 2

			If (tableSize <= 1000) Then
				InitializeTables(tableSize)
			Else
				useTable = 0
			End If

		End If

		If (useTable = 1) Then
			' Reads the point probability P(X = value) from the second table, at the same
			' triangular position as the cumulative one.
			position = CInt(size * (size + 1) / 2.0# + value)
			GetDifferenceCoefficient = GlobalSettings.CovarianceMatrix(tableIndex - 1, position)
		Else
			Dim probability As Double

			If (tableIndex = 1) Then
				probability = GlobalSettings.MeanValue
			Else
				probability = GlobalSettings.VarianceValue
			End If

			' Without a table, the point probability is F(value) - F(value - 1); at zero it is
			' F(0) itself.
			If (value > 0) Then
				Dim valueAsDouble As Double = value
				Dim sizeAsDouble As Double = size
				Dim upperValue As Double = RegularizedBeta(0, valueAsDouble, sizeAsDouble, probability)
				Dim previousValue As Double = value - 1
				GetDifferenceCoefficient = upperValue - RegularizedBeta(0, previousValue, sizeAsDouble, probability)
			Else
				Dim valueAsDouble As Double = value
				Dim sizeAsDouble As Double = size
				GetDifferenceCoefficient = RegularizedBeta(0, valueAsDouble, sizeAsDouble, probability)
			End If

		End If

	End Function

	' --------------------------------------------------------------
	Sub ComputeFirstMoment(ByRef tableIndex As Integer, ByRef probabilityLevel As Double, ByRef firstSize As Integer, ByRef totalSize As Integer, ByRef startCount As Integer, ByRef limit As Integer, ByRef total As Double, ByRef baseProbability As Double)

		Dim index As Integer
		Dim outerTerm, innerTerm As Double
		Dim startIndex, upperBound As Integer

		' Two-stage form of ComputeSecondMoment: P(X1 <= startCount) plus P(X1 > startCount and X1
		' + X2 <= limit), where X2 has totalSize - firstSize trials at the same probability.
		Dim baseValue As Double = GetCoefficient(startCount, firstSize, tableIndex)
		baseProbability = baseValue
		Dim sum As Double = 0.0#

		' When the first stage already covers the whole size, there is no second stage and total
		' equals baseValue.
		If (firstSize < totalSize) Then
			startIndex = startCount + 1

			If (limit < firstSize) Then
				upperBound = limit
			Else
				upperBound = firstSize
			End If

			For index = startIndex To upperBound
				innerTerm = GetCoefficient(limit - index, totalSize - firstSize, tableIndex)
				outerTerm = GetDifferenceCoefficient(index, firstSize, tableIndex)
				sum = sum + outerTerm * innerTerm
			Next

		End If

		total = baseValue + sum

	End Sub

	' --------------------------------------------------------------
	' Fills the cumulative and point probability tables of the global settings
	' for the mean and variance probabilities up to the given size.
	Sub InitializeTables(ByRef size As Integer)

		Dim logRatio As Double
		Dim cumulativeMean As Double
		Dim cumulativeVariance As Double
		Dim position As Integer
		Dim logValues(size) As Double
		' The row count is recorded before filling, so GetCoefficient and GetDifferenceCoefficient
		' skip a rebuild on later calls up to this size.
		GlobalSettings.CurrentRowCount = size
		Dim logMean, logVariance, meanOdds, varianceOdds, logMeanComplement, logVarianceComplement As Double
		' The tables hold rows 1 through size, and each row n has n + 1 entries, so the last index
		' is tableSize - 1. Position 0 is never written.
		Dim tableSize As Integer = CInt((size + 1) * (size + 2) / 2.0#)
		Dim rowValue As Double
		Dim row As Integer
		Dim meanTerm, varianceTerm As Double
		Dim meanProbability As Double = GlobalSettings.MeanValue
		Dim varianceProbability As Double = GlobalSettings.VarianceValue

		' ReDim without Preserve discards the old contents, so both rows are always rebuilt
		' together.
		ReDim GlobalSettings.CorrelationMatrix(1, tableSize)
		ReDim GlobalSettings.CovarianceMatrix(1, tableSize)

		Dim meanPoint, variancePoint As Double
		Dim column As Integer

		For position = 1 To size
			logValues(position) = Math.Log(CDbl(position))
		Next

		logMean = Math.Log(meanProbability)
		logVariance = Math.Log(varianceProbability)
		logMeanComplement = Math.Log(1.0# - meanProbability)
		logVarianceComplement = Math.Log(1.0# - varianceProbability)
		' These are log odds. Each step along a row multiplies the point probability by p/(1-p) *
		' (n-k+1)/k, done as a sum of logs.
		meanOdds = logMean - logMeanComplement
		varianceOdds = logVariance - logVarianceComplement
		position = 0

		' Each row starts from (1-p)^n at column 0 and sums point probabilities for the cumulative
		' value. The last column is set to exactly 1 so rounding cannot leave the CDF short of
		' one.
		For row = 1 To size
			rowValue = row
			meanTerm = rowValue * logMeanComplement
			varianceTerm = rowValue * logVarianceComplement

			For column = 0 To row
				position = position + 1

				If (column = 0) Then
					meanPoint = Math.Exp(meanTerm)
					variancePoint = Math.Exp(varianceTerm)
					cumulativeMean = meanPoint
					cumulativeVariance = variancePoint
				ElseIf (column < row) Then
					' logValues(row - column + 1) is log(n-k+1). Its highest index is row at
					' column 1, within the array bound of size.
					logRatio = logValues(row - column + 1) - logValues(column)
					meanTerm = meanTerm + meanOdds + logRatio
					varianceTerm = varianceTerm + varianceOdds + logRatio
					meanPoint = Math.Exp(meanTerm)
					variancePoint = Math.Exp(varianceTerm)
					cumulativeMean = cumulativeMean + meanPoint
					cumulativeVariance = cumulativeVariance + variancePoint
				Else
					' The last point probability p^n is computed directly instead of by the
					' recursion.
					meanPoint = Math.Exp(rowValue * logMean)
					variancePoint = Math.Exp(rowValue * logVariance)
					cumulativeMean = 1.0#
					cumulativeVariance = 1.0#
				End If

				GlobalSettings.CorrelationMatrix(0, position) = cumulativeMean
				GlobalSettings.CorrelationMatrix(1, position) = cumulativeVariance
				GlobalSettings.CovarianceMatrix(0, position) = meanPoint
				GlobalSettings.CovarianceMatrix(1, position) = variancePoint
			Next
		Next

	End Sub

	' --------------------------------------------------------------
	' If tail = 0 the result is F(x)
	' Otherwise the result is 1-F(x-1)
	Function RegularizedBeta(ByRef tail As Integer, ByRef value As Double, ByRef trials As Double, ByRef probability As Double) As Double

		If (tail = 0) Then

			If (probability <= 0.0#) Then
				RegularizedBeta = 0.0#
			ElseIf (probability >= 1.0#) Then
				RegularizedBeta = 1.0#
			Else
				Dim cumulative As Double

				' Negative counts give 0, and counts at or above the number of trials give 1.
				If (value < trials) Then
					If (value >= 0.0#) Then
						Dim firstShape As Double
						Dim secondShape As Double
						' The shapes value+1 and trials-value are those of the identity P(X <= k)
						' = 1 - I_p(k+1, n-k).
						firstShape = value + 1.0#
						secondShape = trials - value
						cumulative = 1.0# - DistributionFunctions.BetaCdfSeries(probability, firstShape, secondShape)
					Else
						cumulative = 0.0#
					End If
				Else
					cumulative = 1.0#
				End If

				RegularizedBeta = cumulative
			End If

		Else
			' The upper tail is P(X >= value), obtained as 1 minus the lower CDF at value - 1.
			Dim one As Double = 1.0#
			Dim lowerTail As Integer = 0
			Dim previousValue As Double = value - 1.0#
			RegularizedBeta = one - RegularizedBeta(lowerTail, previousValue, trials, probability)
		End If

	End Function

	' --------------------------------------------------------------
	Function CumulativeBinomialTail(ByRef tail As Integer, ByRef target As Double, ByRef trials As Double, ByRef probability As Double) As Double

		Dim logProbability, logOdds, logTerm, logComplement As Double
		Dim cumulative As Double

		If (tail = 0) Then
			Dim complement, count As Double

			' Near-certain targets or probabilities return every trial. Non-positive inputs return
			' zero.
			If ((target > 1.0# - GlobalSettings.PlotRatio) Or (probability > 1.0# - GlobalSettings.PlotRatio)) Then
				count = trials
			ElseIf (((target <= 0.0#) Or (probability <= 0.0#)) Or (trials <= 0.0#)) Then
				count = 0.0#
			Else
				complement = 1.0# - probability
				logProbability = Math.Log(probability)
				logComplement = Math.Log(complement)
				logOdds = logProbability - logComplement
				' Starts from log P(X = 0) = n log(1-p); each later step adds log odds, minus log
				' k, plus log(n-k+1).
				logTerm = trials * logComplement
				count = -1.0#

				Do
					Dim previous As Double = count
					count = count + 1.0#

					If (count = 0.0#) Then
						cumulative = Math.Exp(logTerm)
					Else
						logTerm = logTerm + logOdds - Math.Log(count)

						' The factor n-k+1 is skipped once the count passes the number of trials,
						' which keeps the log argument positive.
						If ((trials - previous) > 0.0#) Then
							logTerm = logTerm + Math.Log(trials - previous)
						End If

						' Example: n = 2, p = 0.5, target 0.7: P(0) = 0.25, then P(1) = 0.5 brings
						' the sum to 0.75, which meets the target and returns 1.
						cumulative = cumulative + Math.Exp(logTerm)
					End If

				Loop Until (target <= cumulative + GlobalSettings.PlotRatio)
			End If

			CumulativeBinomialTail = count
		Else
			' The upper-tail quantile follows from the symmetry X -> n - X: the lower quantile of
			' the complement at 1 - target with probability 1 - p is subtracted from the number of
			' trials.
			CumulativeBinomialTail = trials - CumulativeBinomialTail(0, 1.0# - target, trials, 1.0# - probability)
		End If

	End Function

	' --------------------------------------------------------------
	Function FindMedianRoot(ByRef lower As Double, ByRef upper As Double, ByRef level As Double) As Double

		Dim root As Double
		Dim rootState(3) As Double

		' Degenerate inputs return the midpoint 0.5 without calling the solver.
		If ((level = 1.0#) Or (lower = upper)) Then
			FindMedianRoot = 0.5#
			Exit Function
		End If

		' rootState slots 1 to 3 pass lower, upper and level to the solver; slot 0 stays zero.
		rootState(1) = lower
		rootState(2) = upper
		rootState(3) = level
		root = Evaluator.SolveRootBrent(1, 0, 1.0E-30, 0.999999999999999, 0.000000000000001, rootState, 500)
		FindMedianRoot = root
	End Function

	' --------------------------------------------------------------
	' Mode -1 clears the cached tables.
	' Mode 0 returns a point probability, any other mode a cumulative probability.
	Function CachedBinomialCdf(ByRef mode As Integer, ByRef successes As Integer, ByRef trials As Integer, ByRef probability As Double) As Double

		' Static locals hold the cache across calls: two probability slots, a toggle that picks
		' the next slot to replace, the built size, and the two triangular tables.
		Static secondCachedProbability As Double
		Static cachedSize As Integer
		Static cacheToggle As Integer
		Static firstCachedProbability As Double
		Static requiredSize As Integer
		Static cumulativeTable(,) As Double
		Static pointTable(,) As Double

		Dim logRatio As Double
		Dim result, cumulativeFirst, cumulativeSecond As Double
		Dim alreadyDone As Integer
		Dim slot As Integer
		Dim position As Integer
		Dim logFirst, logSecond, oddsFirst, oddsSecond, logFirstComplement, logSecondComplement As Double
		Dim tableSize, row, column As Integer
		Dim rowValue, termFirst, termSecond, pointFirst, pointSecond As Double
		Dim logValues() As Double

		' Mode -1 only resets the cache and returns 0.
		If (mode = -1) Then
			cachedSize = 0
			firstCachedProbability = 0.0#
			secondCachedProbability = 0.0#
			ReDim cumulativeTable(1, 1)
			ReDim pointTable(1, 1)
		ElseIf (trials = 0) Then
			result = 0.0#
		Else
			alreadyDone = 0

			' Probabilities at or beyond 0 and 1 are answered directly. Point mode puts all mass
			' on 0 or on all trials; cumulative mode returns 1 when p <= 0, and when p >= 1 it
			' returns 1 only if successes reach the number of trials.
			If (mode = 0) Then
				If (probability <= 0.0#) Then
					If (successes = 0) Then
						result = 1.0#
					Else
						result = 0.0#
					End If
					alreadyDone = 1
				ElseIf (probability >= 1.0#) Then
					If (successes = trials) Then
						result = 1.0#
					Else
						result = 0.0#
					End If
					alreadyDone = 1
				End If
			ElseIf (probability <= 0.0#) Then
				result = 1.0#
				alreadyDone = 1
			ElseIf (probability >= 1.0#) Then
				If (successes < trials) Then
					result = 0.0#
				Else
					result = 1.0#
				End If
				alreadyDone = 1
			End If

			If (alreadyDone <> 1) Then

				' A slot of 0 means the probability is not cached.
				If (firstCachedProbability = probability) Then
					slot = 1
				ElseIf (secondCachedProbability = probability) Then
					slot = 2
				Else
					slot = 0
				End If

				Const maxSize As Integer = 1000

				' Rebuilds only for fewer than 1000 trials, and only when the tables are too small
				' or the probability is new.
				If ((trials < maxSize) AndAlso ((cachedSize < trials) Or (slot = 0))) Then
					' The size is at least 100 and twice the trials plus two, and it never
					' shrinks. It can reach 1998, so tables can grow large.
					requiredSize = trials + trials + 2

					If (requiredSize < 100) Then
						requiredSize = 100
					End If

					If (cachedSize < requiredSize) Then
						cachedSize = requiredSize
					End If

					' The first probability seen fills both slots. After that, new probabilities
					' alternate between slots. Example: 0.3 fills both; 0.4 then replaces slot 1;
					' 0.5 replaces slot 2.
					If (slot = 0) Then
						If (firstCachedProbability = 0.0#) Then
							firstCachedProbability = probability
							secondCachedProbability = probability
							slot = 1
						ElseIf (cacheToggle = 0) Then
							cacheToggle = 1
							firstCachedProbability = probability
							slot = 1
						Else
							cacheToggle = 0
							secondCachedProbability = probability
							slot = 2
						End If
					End If

					' Both rows are rebuilt from scratch by the same recursion as
					' InitializeTables, including the probability that was already cached.
					ReDim logValues(cachedSize)
					tableSize = CInt(((cachedSize + 1) * (cachedSize + 2)) / 2.0#)
					ReDim cumulativeTable(1, tableSize)
					ReDim pointTable(1, tableSize)

					For position = 1 To cachedSize
						logValues(position) = Math.Log(CDbl(position))
					Next

					logFirst = Math.Log(firstCachedProbability)
					logSecond = Math.Log(secondCachedProbability)
					logFirstComplement = Math.Log(1.0# - firstCachedProbability)
					logSecondComplement = Math.Log(1.0# - secondCachedProbability)
					oddsFirst = logFirst - logFirstComplement
					oddsSecond = logSecond - logSecondComplement
					position = 0

					For row = 1 To cachedSize
						rowValue = row
						termFirst = rowValue * logFirstComplement
						termSecond = rowValue * logSecondComplement

						For column = 0 To row
							position = position + 1

							If (column = 0) Then
								pointFirst = Math.Exp(termFirst)
								pointSecond = Math.Exp(termSecond)
								cumulativeFirst = pointFirst
								cumulativeSecond = pointSecond
							ElseIf (column < row) Then
								logRatio = logValues(row - column + 1) - logValues(column)
								termFirst = termFirst + oddsFirst + logRatio
								termSecond = termSecond + oddsSecond + logRatio
								pointFirst = Math.Exp(termFirst)
								pointSecond = Math.Exp(termSecond)
								cumulativeFirst = cumulativeFirst + pointFirst
								cumulativeSecond = cumulativeSecond + pointSecond
							Else
								pointFirst = Math.Exp(rowValue * logFirst)
								pointSecond = Math.Exp(rowValue * logSecond)
								cumulativeFirst = 1.0#
								cumulativeSecond = 1.0#
							End If

							cumulativeTable(0, position) = cumulativeFirst
							cumulativeTable(1, position) = cumulativeSecond
							pointTable(0, position) = pointFirst
							pointTable(1, position) = pointSecond
						Next
					Next
				End If

				If (mode = 0) Then
					' Cached point values are used only within the built size and below 1000
					' trials; otherwise the difference of two beta-based CDF values is used.
					If ((trials <= cachedSize) And (trials < maxSize)) Then
						position = CInt(trials * (trials + 1) / 2.0# + successes)
						result = pointTable(slot - 1, position)
					ElseIf (successes > 0) Then
						Dim successValue As Double = successes
						Dim trialValue As Double = trials
						Dim upperValue As Double = RegularizedBeta(0, successValue, trialValue, probability)
						Dim previousValue As Double = successes - 1
						result = upperValue - RegularizedBeta(0, previousValue, trialValue, probability)
					Else
						Dim successValue As Double = successes
						Dim trialValue As Double = trials
						result = RegularizedBeta(0, successValue, trialValue, probability)
					End If
				ElseIf (trials <= cachedSize) Then
					' Cumulative lookup uses the same triangular index as the point table.
					position = CInt(trials * (trials + 1) / 2.0# + successes)
					result = cumulativeTable(slot - 1, position)
				Else
					Dim successValue As Double = successes
					Dim trialValue As Double = trials
					result = RegularizedBeta(0, successValue, trialValue, probability)
				End If
			End If
		End If

		CachedBinomialCdf = result
	End Function

	' --------------------------------------------------------------
	' Normal approximation with continuity correction.
	Function NormalApproximationProbability(ByRef tail As Integer, ByRef count As Double, ByRef trials As Double, ByRef probability As Double) As Double

		If (tail = 0) Then

			' Zero trials or zero probability return 0. Probability one returns 1 only when the
			' count equals the number of trials.
			If ((trials <= 0.0#) Or (probability <= 0.0#)) Then
				NormalApproximationProbability = 0.0#
			ElseIf (probability >= 1.0#) Then
				If (count = trials) Then
					NormalApproximationProbability = 1.0#
				Else
					NormalApproximationProbability = 0.0#
				End If
			ElseIf (count < 0.0#) Then
				NormalApproximationProbability = 0.0#
			ElseIf (count > trials) Then
				NormalApproximationProbability = 1.0#
			Else
				' Example: 100 trials, p = 0.5, count 55: mean 50, standard deviation 5, z = (55.5
				' - 50) / 5 = 1.1.
				Dim mean As Double = trials * probability
				Dim complement As Double = 1.0# - probability
				Dim standardDeviation As Double = Math.Sqrt(mean * complement)
				Dim corrected As Double = count + 0.5#
				Dim z As Double = (corrected - mean) / standardDeviation
				NormalApproximationProbability = DistributionFunctions.NormalCdf(z)
			End If

		Else
			' The upper tail here is 1 - F(count), with count itself excluded; RegularizedBeta's
			' upper tail starts at value.
			Dim one As Double = 1.0#
			Dim lowerTail As Integer = 0
			NormalApproximationProbability = one - NormalApproximationProbability(lowerTail, count, trials, probability)
		End If

	End Function

	' --------------------------------------------------------------
	Function ComplementProbability(ByRef tail As Integer, ByRef target As Double, ByRef trials As Double, ByRef probability As Double) As Double

		If (tail <> 0) Then
			ComplementProbability = trials - ComplementProbability(0, 1.0# - target, trials, 1.0# - probability)
		End If

	End Function

	' --------------------------------------------------------------
	Sub ComputeConfidenceInterval(ByRef observations As Integer, ByRef proportion As Double, ByRef alpha As Double, ByRef halfWidth As Double, ByRef lowerLimit As Double, ByRef upperLimit As Double)

		' These very negative values are returned unchanged when the proportion or the number of
		' observations is not positive.
		halfWidth = -1.7E+308

		lowerLimit = -1.7E+308

		upperLimit = -1.7E+308

		If ((proportion > 0.0#) And (observations > 0)) Then
			Dim criticalValue As Double
			Dim halfAlpha As Double = alpha / 2.0#
			' The absolute value gives the positive critical value whichever tail the quantile of
			' alpha/2 falls in.
			criticalValue = Math.Abs(DistributionFunctions.NormalQuantile(halfAlpha))
			' Example: proportion 0.5, 100 observations, alpha 0.05 give a critical value of about
			' 1.96 and a half width of about 0.098, so limits of about 0.402 and 0.598. Abs keeps
			' the square root defined when the proportion exceeds one.
			halfWidth = criticalValue * Math.Sqrt(Math.Abs((proportion * (1.0# - proportion)) / observations))
			lowerLimit = proportion - halfWidth
			upperLimit = proportion + halfWidth

			' Both limits are clamped to [0, 1]; halfWidth is left unclamped.
			If (lowerLimit < 0.0#) Then
				lowerLimit = 0.0#
			End If

			If (lowerLimit > 1.0#) Then
				lowerLimit = 1.0#
			End If

			If (upperLimit < 0.0#) Then
				upperLimit = 0.0#
			End If

			If (upperLimit > 1.0#) Then
				upperLimit = 1.0#
			End If
		End If
	End Sub

End Module
End Namespace
