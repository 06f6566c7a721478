' Computes probabilities and critical values for rank, two-sample, binomial and correlation
' statistics, some through other distribution helpers. GlobalSettings.PlotRatio is the convergence
' tolerance in the correlation series and in its bisection inverse, and it is also the value
' substituted for a zero sample correlation. GlobalSettings.ZoomFactor caps the binomial interval
' search. NoncentralTQuantile inverts ComputeTailProbability, so any change to the latter moves
' the quantiles too. Out-of-range input is signalled by -1.7E+308, by -1 or 1, or by zeroed
' outputs.
Namespace Reporting
Partial Module DistributionFunctions
    ''' <summary>
    ''' Returns a signed-rank probability from WilcoxonExactDistribution for sampleSize up to 38;
    ''' larger samples return -1.7E+308. tailType 0 passes statistic straight through. Any other
    ''' tailType gives the upper tail P(W &gt;= statistic) by evaluating mode 0 at the nearer of
    ''' statistic-1 and its mirror about the rank-sum total n(n+1)/2.
    ''' </summary>
    Public Function WilcoxonSignedRankProbability(ByRef tailType As Integer, ByRef sampleSize As Integer, ByRef statistic As Double) As Double
        Const MaxExactSize As Integer = 38
        Dim rankSum As Double, otherSide As Integer, adjusted As Double = statistic, maxSum As Integer, tail As Single
        Dim flip As Integer, result As Double = -1.7E+308, probability As Double
        Dim mode As Integer

        If sampleSize <= MaxExactSize Then
            rankSum = (sampleSize * (sampleSize + 1)) / 2
            maxSum = CInt(rankSum)
            If tailType = 0 Then
                mode = 0
                probability = WilcoxonExactDistribution(mode, sampleSize, statistic)
            Else
                ' An upper tail needs everything below statistic, so the cut point is statistic-1.
                ' A statistic of 0 or less therefore gives probability 1.
                adjusted -= 1
                If adjusted < 0 Then
                    probability = 1
                Else
                    ' Example with n 4 (maxSum 10) and statistic 8: adjusted is 7, its mirror 3 is
                    ' smaller, so flip is set and otherSide becomes 2. The tail is then 1 - F(2),
                    ' and the result 1 - (1 - F(2)) is F(2). With statistic 3, adjusted 2 is kept
                    ' and the result is 1 - F(2).
                    otherSide = CInt(maxSum - adjusted)
                    If otherSide < adjusted Then
                        flip = -1
                        otherSide = otherSide - 1
                    Else
                        flip = 0
                        otherSide = CInt(adjusted)
                    End If
                    ' When statistic exceeds maxSum, the flipped otherSide is negative and
                    ' probability keeps its default of 0.
                    If otherSide >= 0 Then
                        mode = 0
                        ' tail is a Single, so the returned value carries only single precision
                        ' even though the function returns Double.
                        tail = CSng(WilcoxonExactDistribution(mode, sampleSize, otherSide))
                        If flip = -1 Then
                            tail = 1 - tail
                        End If
                        probability = 1 - tail
                    End If
                End If
            End If
            result = probability
        End If
        Return result
    End Function

    ''' <summary>
    ''' Returns the cumulative probability of a sample correlation sampleR over sampleSize
    ''' observations when the population correlation is populationRho. Endpoints 1 and -1 return 1
    ''' and 0, and rho 0 reduces to Student t with n-2 degrees of freedom. Otherwise it sums a
    ''' series of F-distribution CDFs weighted by powers of rho squared until the terms fall below
    ''' PlotRatio.
    ''' </summary>
    Public Function ComputeTailProbability(ByRef sampleR As Double, ByRef sampleSize As Double, ByRef populationRho As Double) As Double
        Dim maxIterations As Integer = 500000
        Dim scaledR As Double, fArg As Double, fArgOdd As Double, converged As Integer
        Dim degreesOfFreedom As Double, evenCdf As Double, oddCdf As Double, termIndex As Double, twiceIndex As Double
        Dim powerTerm As Double, nextEven As Double, evenWeight As Double, nextOdd As Double, oddWeight As Double
        Dim logGammaLower As Double, logGammaHalfN As Double
        Dim halfNMinusOne As Double, dfArg As Double, baseCdf As Double, baseTerm As Double, total As Double, workingR As Double
        Dim rSquared As Double, rhoValue As Double, rhoSquared As Double, sqrtPi As Double, result As Double
        Dim term As Double, evenDf As Double, dfOther As Double

        ' A zero correlation is replaced by PlotRatio before any test. The final sign check
        ' further down still reads the original sampleR, so zero takes the non-negative branch.
        If sampleR = 0.0# Then
            workingR = GlobalSettings.PlotRatio
        Else
            workingR = sampleR
        End If
        If workingR = 1.0# Then
            result = 1.0#
        ElseIf workingR = -1.0# Then
            result = 0.0#
        Else
            If populationRho = 0.0# Then
                degreesOfFreedom = sampleSize - 2.0#
                ' Example: r 0.5 with 12 observations gives t = 0.5*sqrt(10)/sqrt(0.75), about
                ' 1.826, on 10 degrees of freedom.
                Dim tValue As Double = workingR * Math.Sqrt(sampleSize - 2.0#) / Math.Sqrt(1.0# - workingR * workingR)
                result = StudentTCdf(tValue, degreesOfFreedom)
            Else
                'Compute the cdf
                '  This allows us to carry out all the computations
                '    with a non-negative rho.
                rhoValue = populationRho
                If workingR < 0.0# Then
                    workingR = -workingR
                    rhoValue = -rhoValue
                End If
                sqrtPi = 1.77245385090552
                rhoSquared = rhoValue * rhoValue
                halfNMinusOne = (sampleSize - 1.0#) * 0.5
                rSquared = (workingR * workingR)
                scaledR = (sampleSize - 2.0#) * rSquared / (1.0# - rSquared)
                powerTerm = (1.0# - rhoSquared) ^ (halfNMinusOne)
                ' If (1-rho^2)^((n-1)/2) underflows to 0, every series weight would be 0. With
                ' more than three observations the Fisher z approximation is used instead, with
                ' standard error 1/sqrt(n-3) and the unreflected sampleR and populationRho.
                If (powerTerm = 0.0# AndAlso sampleSize > 3.0#) Then
                    'EDGE CASE
                    Dim zScore As Double = (Math.Log((1.0# + sampleR) / (1.0# - sampleR)) - Math.Log((1.0# + populationRho) / (1.0# - populationRho))) / 2.0#
                    Dim standardError As Double = Math.Sqrt(1.0# / (sampleSize - 3.0#))
                    zScore /= standardError
                    result = NormalCdf(zScore)
                Else
                    dfArg = sampleSize * 0.5
                    logGammaHalfN = SpecialFunctions.LogGamma(dfArg)
                    logGammaLower = SpecialFunctions.LogGamma(halfNMinusOne)
                    evenWeight = 0.5 * powerTerm
                    ' oddWeight is the gamma ratio Gamma(n/2)/Gamma((n-1)/2) over sqrt(pi), times
                    ' rho and powerTerm. It is formed as an exponentiated LogGamma difference
                    ' instead of a quotient of gammas.
                    oddWeight = Math.Exp(logGammaHalfN - logGammaLower) / sqrtPi * rhoValue * powerTerm
                    'two terms in the index sum
                    dfArg = sampleSize - 2.0#
                    Dim numeratorDf As Double = 1.0#
                    ' The index-0 terms use F CDFs with 1 and 2 numerator degrees of freedom and
                    ' n-2 denominator degrees. scaledR is the F form (n-2)r^2/(1-r^2) of the
                    ' reflected correlation.
                    evenCdf = FDistributionCdf(scaledR, numeratorDf, dfArg)
                    fArg = scaledR * 0.5
                    numeratorDf = 2.0#
                    oddCdf = FDistributionCdf(fArg, numeratorDf, dfArg)
                    fArg = (sampleSize - 1.0#) * rhoSquared / (1.0# - rhoSquared)
                    dfOther = sampleSize - 1.0#
                    numeratorDf = 1.0#
                    ' baseCdf is an F CDF at (n-1)rho^2/(1-rho^2). baseTerm turns it into a half
                    ' weight on the side matching the sign of rho, and the negative-sampleR branch
                    ' below rebuilds it with the opposite convention.
                    baseCdf = FDistributionCdf(fArg, numeratorDf, dfOther)
                    If rhoValue < 0.0# Then
                        baseTerm = 0.5 * (1.0# - baseCdf)
                    Else
                        baseTerm = 0.5 * (1.0# + baseCdf)
                    End If
                    total = (evenCdf * evenWeight) + (oddCdf * oddWeight)
                    termIndex = 0.0#
                    converged = 0
                    Dim tooMany As Boolean
                    Dim absTerm As Double
                    Do
                        termIndex += 1
                        twiceIndex = termIndex + termIndex
                        ' Each step scales the previous weights by rho squared and a ratio in the
                        ' index. For index 1 with n 10, the even weight is multiplied by (2+7)/2 =
                        ' 4.5 and the odd weight by (2+8)/3, about 3.33.
                        nextEven = evenWeight * (twiceIndex + sampleSize - 3.0#) / twiceIndex * rhoSquared
                        nextOdd = oddWeight * (twiceIndex + sampleSize - 2.0#) / (twiceIndex + 1.0#) * rhoSquared
                        evenDf = twiceIndex + 1.0#
                        dfOther = twiceIndex + 2.0#
                        fArg = scaledR / evenDf
                        fArgOdd = scaledR / dfOther
                        evenCdf = FDistributionCdf(fArg, evenDf, dfArg)
                        oddCdf = FDistributionCdf(fArgOdd, dfOther, dfArg)
                        term = (evenCdf * nextEven) + (oddCdf * nextOdd)
                        total += term
                        ' converged latches once any term has exceeded PlotRatio, so the loop
                        ' cannot stop on small leading terms before the series has grown.
                        If (term > GlobalSettings.PlotRatio) Then
                            converged = 1
                        End If
                        evenWeight = nextEven
                        oddWeight = nextOdd
                        ' And binds tighter than Or, so the exit reads tooMany Or (small term And
                        ' converged). This means maxIterations, 500000, alone can end the loop.
                        tooMany = termIndex > maxIterations
                        absTerm = Math.Abs(term)
                    Loop Until (tooMany Or absTerm < GlobalSettings.PlotRatio And converged = 1)
                    'The threshold checks that we've reached limit of
                    '  machine precision, and that our convergence
                    '  condition has been met too.
                    If (sampleR >= 0.0#) Then
                        ' For non-negative sampleR the series is added to 1 - baseTerm. For
                        ' negative sampleR both the series and baseTerm are subtracted from 1,
                        ' giving the reflected tail.
                        total = 1.0# - baseTerm + total
                    Else
                        If (rhoValue > 0.0#) Then
                            baseTerm = 0.5 * (1.0# - baseCdf)
                        Else
                            baseTerm = 0.5 * (1.0# + baseCdf)
                        End If
                        total = 1.0# - total - baseTerm
                    End If
                    result = total
                End If
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Finds by bisection on [-1, 1] the correlation r whose ComputeTailProbability equals
    ''' probability for the given sampleSize and rho. probability at or below 0, or |rho| above 1,
    ''' returns -1. probability at or above 1, or fewer than 3 observations, returns 1. The result
    ''' is returned as Object.
    ''' </summary>
    Public Function NoncentralTQuantile(ByRef probability As Double, ByRef sampleSize As Double, ByRef rho As Double) As Object
        Dim iteration As Integer, maxIterations As Integer, current As Double, midpoint As Double, upper As Double, lower As Double
        'Quantile
        If probability <= 0.0# Then
            Return -1.0#
        ElseIf probability >= 1.0# Then
            Return 1.0#
        Else
            If Math.Abs(rho) > 1.0# Then
                Return -1.0#
            Else
                maxIterations = 1000
                ' current starts at 1, so the loop is entered for any probability further than
                ' PlotRatio below 1.
                current = 1.0#
                iteration = 0
                If sampleSize < 3.0# Then
                    Return 1.0#
                Else
                    lower = -1.0#
                    upper = 1.0#
                    ' Stops when the computed probability is within PlotRatio of the target or
                    ' after 1001 evaluations. The last midpoint is returned even if the tolerance
                    ' was not met. The first midpoint is 0, which ComputeTailProbability replaces
                    ' by PlotRatio.
                    While (Math.Abs(probability - current) > GlobalSettings.PlotRatio And iteration <= maxIterations)
                        midpoint = (upper + lower) / 2.0#
                        current = ComputeTailProbability(midpoint, sampleSize, rho)
                        iteration += 1
                        ' Bisection relies on ComputeTailProbability rising with r. An exact hit
                        ' collapses both bounds onto midpoint.
                        If current < probability Then
                            lower = midpoint
                        ElseIf current > probability Then
                            upper = midpoint
                        Else
                            lower = midpoint
                            upper = midpoint
                        End If
                    End While
                    Return midpoint
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Counts monotone lattice paths from (0,0) to (sizeM, sizeN) that stay within |n*i - m*j|
    ''' &lt;= threshold. Each row factor row/(row+n) multiplies out to 1/C(m+n, n), so the last cell
    ''' holds the fraction of all paths that stay inside. The result is one minus that fraction.
    ''' Sizes below 1 return -1.7E+308.
    ''' </summary>
    Public Function SmirnovStatisticCdf(ByRef sizeM As Double, ByRef sizeN As Double, ByRef statistic As Double) As Double
        Dim row As Integer, col As Integer, threshold As Double, result As Double = -1.7E+308

        If sizeM < 1.0# Or sizeN < 1.0# Then
            Return result
        End If

        ' Columns are offset by one (counts(j+1) holds column j), so index 0 is unused and the
        ' array has sizeN+2 entries.
        Dim counts(CInt(sizeN + 1.0#)) As Double
        ' Example: m 3, n 4 and statistic 0.5 give Int(6.5) - 1 = 5. A cell is kept only while |4i
        ' - 3j| is at most 5, that is, strictly below m*n*statistic.
        threshold = Int(sizeM * sizeN * statistic + 0.5) - 1.0#
        counts(1) = 1.0#

        ' In row 0, a column stays reachable only while m*j is within threshold. Because m*j grows
        ' with j, every column past the first failure is 0.
        For col = 1 To CInt(sizeN)
            counts(col + 1) = 1.0#
            If (sizeM * col > threshold) Then counts(col + 1) = 0.0#
        Next

        For row = 1 To CInt(sizeM)
            Dim ratio As Double
            ratio = row / (row + sizeN)

            If (sizeN * row > threshold) Then
                counts(1) = 0.0#
            Else
                counts(1) = ratio * counts(1)
            End If

            For col = 1 To CInt(sizeN)
                If (Math.Abs(sizeN * row - sizeM * col) > threshold) Then
                    counts(col + 1) = 0.0#
                Else
                    ' counts(col) already holds this row's previous column, and counts(col+1)
                    ' still holds the previous row's value, so one array suffices.
                    counts(col + 1) = counts(col) + counts(col + 1) * ratio
                End If
            Next
        Next

        result = 1.0# - counts(CInt(sizeN + 1.0#))
        Array.Clear(counts, 0, counts.Length)
        Return result
    End Function

    ''' <summary>
    ''' Searches for a range of success counts around trials*probability whose binomial mass first
    ''' exceeds target = 1 - confidence. It returns the range in lower and upper and its mass in
    ''' coverage. It grows the range one count at a time, then tries dropping the lowest count. If
    ''' the search cannot start or stalls, all three outputs are set to 0.
    ''' </summary>
    Public Sub ComputeBinomialBounds(ByRef trials As Double, ByRef probability As Double, ByRef confidence As Double, ByRef lower As Double, ByRef upper As Double, ByRef coverage As Double)
        'Output variables
        coverage = 0.0
        Dim target As Double, lowerTail As Double, status As Integer, upperTail As Double, iterations As Integer
        Dim expected As Double = trials * probability
        target = 1.0# - confidence
        Dim oddsRatio As Double, leftTerm As Double, rightTotal As Double, leftTotal As Double, bothTotal As Double, rightTerm As Double
        Dim complement As Double = 1.0# - probability
        ' If the chance of zero successes, (1-p)^trials, already exceeds confidence, the search is
        ' skipped.
        If complement ^ trials > confidence Then
            status = -1
        Else
            status = 0
        End If
        ' For non-negative expected, lower becomes floor(expected) and upper becomes
        ' ceiling(expected). So 4.3 gives 4 and 5, while an integer 4 gives 4 twice and is widened
        ' to 3 and 5.
        lower = Math.Abs(Fix(-expected))
        upper = Math.Abs(Int(-expected))
        If (lower = upper) Then
            lower = lower - 1.0#
            upper = upper + 1.0#
        End If
        iterations = 0
        If lower < 1.0# Then
            lower = 1.0#
        End If
        If upper > trials Then
            upper = trials
        End If
        ' The search needs an expected count of at least 1 and, after clamping, a range strictly
        ' inside 1..trials. Otherwise status -1 zeroes the outputs.
        If (lower < trials And upper > 1.0# And expected >= 1.0# And status = 0) Then
            Dim inverseOdds As Double, betaUpper As Double, betaLower As Double
            Dim canExtendLeft As Integer
            Dim k As Double
            Dim canExtendRight As Integer
            Dim term As Double
            'INITIAL STEP
            Dim betaA As Double = trials - lower
            Dim betaB As Double = lower + 1.0#
            ' The difference of two BetaCdfSeries values at 1-p is treated as the mass at count
            ' lower. The loop below steps through binomial terms with the ratio
            ' p/(1-p)*(trials-k+1)/k, so coverage holds the mass of lower..upper-1.
            betaUpper = BetaCdfSeries(complement, betaA, betaB)
            betaB = trials - lower + 1.0#
            betaLower = BetaCdfSeries(complement, betaB, lower)
            coverage = betaUpper - betaLower
            term = coverage
            leftTerm = term
            oddsRatio = probability / complement
            inverseOdds = complement / probability
            rightTerm = term
            For k = lower + 1.0# To upper - 1.0#
                term = term * oddsRatio * (trials - (k - 1.0#)) / k
                coverage = coverage + term
                If k = upper - 1.0# Then rightTerm = term
            Next

            ' Each pass prices one count above, using rightTerm at upper, and one below, using
            ' leftTerm with the reverse ratio. It grows both sides while the combined total stays
            ' below target, the larger single side once either alone reaches target, and otherwise
            ' both. If only one side is still inside 1..trials, it grows that side. With neither
            ' side available, status -1 ends the search.
            Do
                If (upper < trials) Then
                    rightTerm = rightTerm * oddsRatio * (trials - upper + 1.0#) / upper
                    canExtendRight = -1
                Else
                    canExtendRight = 0
                End If

                If (lower > 1.0#) Then
                    leftTerm = leftTerm * inverseOdds * lower / (trials - lower + 1.0#)
                    canExtendLeft = -1
                Else
                    canExtendLeft = 0
                End If
                rightTotal = coverage + rightTerm
                leftTotal = coverage + leftTerm
                bothTotal = leftTotal + rightTerm

                If (canExtendRight = -1) Then
                    If (canExtendLeft = -1) Then
                        If (bothTotal < target) Then
                            upper = upper + 1.0#
                            lower = lower - 1.0#
                            coverage = bothTotal
                        ElseIf (rightTotal >= target Or leftTotal >= target) Then
                            If (rightTotal > leftTotal) Then
                                coverage = rightTotal
                                upper = upper + 1.0#
                            Else
                                coverage = leftTotal
                                lower = lower - 1.0#
                            End If
                        Else
                            upper = upper + 1.0#
                            lower = lower - 1.0#
                            coverage = bothTotal
                        End If
                    Else
                        upper = upper + 1.0#
                        coverage = rightTotal
                    End If
                Else
                    If (canExtendLeft = -1) Then
                        lower = lower - 1.0#
                        coverage = leftTotal
                    Else
                        status = -1
                    End If
                End If

                iterations += 1
                ' ZoomFactor caps the number of passes. Exceeding it sets status -1, which zeroes
                ' all outputs.
                If (iterations > GlobalSettings.ZoomFactor) Then
                    status = -1
                End If
            Loop Until (coverage > target Or status = -1)
            ' To trim the lowest count, the mass of the shortened range is recomputed from two
            ' BetaCdfSeries values at p. The trim is kept only if that mass still exceeds target.
            If (lower < upper - 1.0#) Then
                lower = lower + 1.0#
                betaB = trials - lower + 1.0#
                lowerTail = 1.0# - BetaCdfSeries(probability, lower, betaB)
                betaB = trials - upper + 1.0#
                upperTail = 1.0# - BetaCdfSeries(probability, upper, betaB)
                rightTotal = upperTail - lowerTail
                If (rightTotal > target) Then
                    coverage = rightTotal
                Else
                    lower = lower - 1.0#
                End If
            End If
        Else
            status = -1
        End If
        'TRIVIAL PROBS
        If (status = -1) Then
            lower = 0.0#
            upper = 0.0#
            coverage = 0.0#
        End If
    End Sub

    ''' <summary>
    ''' Returns z*((0.8843 - 0.2368z)*ln(groups-1) + 1.4142), where z is the two-sided normal
    ''' quantile for confidence. Both z and the coefficient are adjusted when df is below 120, and
    ''' groups must exceed 1 for the logarithm. Example: with groups 2 the log is 0, so with df of
    ''' at least 120 and confidence 0.95 the result is 1.96*1.4142, about 2.77.
    ''' </summary>
    Public Function ApproximateTestStatistic(ByRef confidence As Double, ByRef groups As Integer, ByRef df As Double) As Double
        Dim coefA As Double, coefB As Double, coefC As Double, coefD As Double, sqrtTwo As Double
        Dim correction As Double, result As Double, z As Double, largeDf As Double = 120.0#

        coefA = 0.8843
        coefB = 0.2368
        coefC = 1.214
        coefD = 1.208
        sqrtTwo = 1.4142
        ' confidence 0.95 maps to p 0.975, the upper point of a two-sided interval.
        Dim p As Double = 0.5 + 0.5 * confidence
        z = NormalQuantile(p)

        ' Example: z 1.96 and df 10 give 1.96 + 14.76/10/4, about 2.33.
        If df < largeDf Then z = z + ((z ^ 4.0#) / df) / 4.0#
        correction = coefA - (coefB * z)
        If df < largeDf Then
            correction = correction - (coefC / df) + coefD * z / df
        End If
        result = z * (correction * Math.Log(groups - 1.0#) + sqrtTwo)
        Return result
    End Function

    ''' <summary>
    ''' Sums a two-term recurrence to return a probability for df, tValue, noncentrality and limit.
    ''' df of at most 1, or a non-positive limit, returns 0. Even df starts from
    ''' NormalCdf(-noncentrality) and scales the series by sqrt(2*pi). Odd df starts from a
    ''' combination of three OwensTFunction values and doubles the series.
    ''' </summary>
    Public Function NoncentralTSeriesProbability(ByRef df As Double, ByRef tValue As Double, ByRef noncentrality As Double, ByRef limit As Double) As Double
        Dim ratioA As Double, factor As Double, aLimit As Double, aLimitMinusDelta As Double, bValue As Double, deltaA As Double
        Dim deltaAB As Double, shifted As Double, shiftedScaled As Double, deltaASqrtB As Double, deltaSqrtB As Double, termC As Double
        Dim termD As Double, termE As Double, owensThird As Double, densityAtLimit As Double, caseKind As Integer
        Dim densityProduct As Double, evenTerm As Double, index As Double, fraction As Double, oddTerm As Double, nextTerm As Double
        Dim currentTerm As Double, previousTerm As Double, parity As Integer, result As Double
        Dim recurrence As Double

        If df <= 1.0# Then
            result = 0.0#
        ElseIf limit <= 0.0# Then
            result = 0.0#
        Else
            Dim baseProbability As Double

            Const SqrtTwoPi As Double = 2.506628274631 'SQRT(2.D0 * PI)
            Const InvSqrtTwoPi As Double = 0.398942280401433 'SQRT(1.D0/TWOPI)
            ' ratioA = t/sqrt(df) and bValue = df/(df+t^2) feed every term. With t 2 and df 4 they
            ' are 1 and 0.5.
            ratioA = tValue / Math.Sqrt(df)
            bValue = df / (df + tValue * tValue)
            Dim sqrtB As Double = Math.Sqrt(bValue)
            deltaSqrtB = noncentrality * sqrtB
            deltaA = noncentrality * ratioA
            deltaAB = deltaA * bValue
            shifted = deltaAB - limit
            deltaASqrtB = deltaA * sqrtB
            aLimit = ratioA * limit
            aLimitMinusDelta = aLimit - noncentrality

            ' densityAtLimit is the standard normal density at limit. previousTerm and currentTerm
            ' seed the recurrence that the loop advances.
            densityAtLimit = InvSqrtTwoPi * Math.Exp(-0.5 * limit * limit)
            termC = NormalCdf(deltaASqrtB)
            shiftedScaled = shifted / sqrtB
            termE = NormalCdf(shiftedScaled)
            previousTerm = ratioA * sqrtB * InvSqrtTwoPi * Math.Exp(-0.5 * deltaSqrtB * deltaSqrtB) * (termC - termE)
            termC = InvSqrtTwoPi * Math.Exp(-0.5 * shiftedScaled * shiftedScaled)
            termD = InvSqrtTwoPi * Math.Exp(-0.5 * deltaASqrtB * deltaASqrtB)
            termE = InvSqrtTwoPi * Math.Exp(-0.5 * deltaSqrtB * deltaSqrtB)
            currentTerm = bValue * (deltaA * previousTerm + ratioA * termE * (termD - termC))

            densityProduct = (-densityAtLimit) * NormalCdf(aLimitMinusDelta)
            evenTerm = limit * densityProduct

            Dim seriesSum As Double
            'EVEN CASE
            If df Mod 2.0# = 0.0# Then
                termC = -noncentrality
                baseProbability = NormalCdf(termC)
                seriesSum = densityProduct + previousTerm
                parity = 0
                caseKind = 1
            Else
                'ODD CASE
                baseProbability = NormalCdf(limit)
                termC = aLimitMinusDelta / limit
                termD = OwensTFunction(limit, termC)
                termC = shifted / (bValue * noncentrality)
                termE = OwensTFunction(deltaSqrtB, termC)
                owensThird = OwensTFunction(deltaSqrtB, ratioA)
                baseProbability -= 2.0# * (termD + termE - owensThird)
                ' For non-negative noncentrality the odd-case base is lowered by a further 1.
                If noncentrality >= 0 Then
                    baseProbability -= 1.0#
                End If
                seriesSum = evenTerm + currentTerm
                parity = 1
                caseKind = 2
            End If

            ' index runs from 2 to df-1, and index 2 seeds oddTerm. From index 4 on, recurrence =
            ' 1/((index-2)*previous recurrence), which gives 1, 1, 0.5 and 2/3 for index 2 through
            ' 5.
            index = 1.0#
            While index <= df - 2.0#
                index += 1
                fraction = (index - 1.0#) / index
                If index <= 3.0# Then
                    recurrence = 1.0#
                Else
                    recurrence = 1.0# / ((index - 2.0#) * recurrence)
                End If
                factor = recurrence * fraction
                evenTerm = factor * limit * evenTerm
                If index > 2.0# Then
                    oddTerm = factor * limit * oddTerm
                Else
                    oddTerm = 0.5 * aLimit * bValue * densityAtLimit * InvSqrtTwoPi * Math.Exp(-0.5 * aLimitMinusDelta * aLimitMinusDelta)
                End If
                nextTerm = fraction * bValue * (recurrence * deltaA * currentTerm + previousTerm) - oddTerm
                previousTerm = currentTerm
                currentTerm = nextTerm
                ' Only indices with the same parity as df add to seriesSum: index 3 for df 5, and
                ' indices 2 and 4 for df 6. The other indices still advance evenTerm, oddTerm and
                ' the recurrence.
                If index Mod 2.0# = parity Then
                    seriesSum = seriesSum + evenTerm + nextTerm
                End If
            End While

            If caseKind = 1 Then
                result = baseProbability + SqrtTwoPi * seriesSum
            Else
                result = baseProbability + (2.0# * seriesSum)
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Combines LogBinomialCoefficientSum values in log space and exponentiates the result. An even
    ''' order uses half = order/2 and doubles one exponential. An odd order uses half = (order-1)/2
    ''' and adds two exponentials, swapping the half and half-1 arguments between first and second.
    ''' Both arrays are read from index 1.
    ''' </summary>
    Public Function LogBetaCombination(total As Double, first As Double, second As Double, order As Double) As Double
        Dim half As Double, logTerms() As Double, sums() As Double, result As Double
        'correlation distributions

        If (order Mod 2.0# = 0.0#) Then
            half = order / 2.0#
            ReDim logTerms(3)
            'even
            logTerms(1) = LogBinomialCoefficientSum(first - 1.0#, half - 1.0#)
            logTerms(2) = LogBinomialCoefficientSum(second - 1.0#, half - 1.0#)
            logTerms(3) = LogBinomialCoefficientSum(total, second)
            ReDim sums(1)
            ' Subtracting logTerms(3) inside the exponent performs the division as a log
            ' difference.
            sums(1) = logTerms(1) + logTerms(2) - logTerms(3)
            result = 2.0# * Math.Exp(sums(1))

        Else

            'odd case here
            half = (order - 1.0#) / 2.0#

            ' Example: order 5 gives half 2, pairing (first-1, 1) with (second-1, 2) and (first-1,
            ' 2) with (second-1, 1), each less the (total, second) term.
            ReDim logTerms(5)
            logTerms(1) = LogBinomialCoefficientSum(first - 1.0#, half - 1.0#)
            logTerms(2) = LogBinomialCoefficientSum(second - 1.0#, half)
            logTerms(3) = LogBinomialCoefficientSum(first - 1.0#, half)
            logTerms(4) = LogBinomialCoefficientSum(second - 1.0#, half - 1.0#)
            logTerms(5) = LogBinomialCoefficientSum(total, second)
            ReDim sums(2)
            sums(1) = logTerms(1) + logTerms(2) - logTerms(5)
            sums(2) = logTerms(3) + logTerms(4) - logTerms(5)
            result = Math.Exp(sums(1)) + Math.Exp(sums(2))
        End If
        Return result
    End Function

End Module
End Namespace
