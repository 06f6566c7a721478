' Numerical routines for cumulative probabilities, quantiles and a grouped-data parameter fit.
' Many cumulative functions are series whose terms are updated in log space by ratio recurrences,
' and then clamped or capped to [0, 1]. Several quantile functions invert a cumulative function
' from this same module by bracketing and then bisecting, stopping at GlobalSettings.PlotRatio or
' an iteration cap. Most invalid inputs return a fixed value (0, 1, a clamp constant or the marker
' -1.7E+308) rather than raising. BracketedRootSearch and FitDistributionParameters pack their
' inputs into a 1-based Double array with a leading code (22 or 23), let
' Evaluator.BracketRootInArray scan a fixed grid, and pass the resulting bracket to
' Evaluator.SolveRootBrentLogged.
Namespace Reporting
    Partial Module DistributionFunctions

        ''' <summary>
        ''' Returns 0 for probability at or below 0 and the constant 99999999 at or above 1.
        ''' Otherwise it returns twice the value InverseRegularizedGamma gives for shape df/2.
        ''' Halving df and doubling the result mirror the x/2 and df/2 scaling used by the gamma
        ''' terms in SeriesCumulativeProbability.
        ''' </summary>
        Public Function TruncatedMean(ByRef probability As Double, ByRef df As Double) As Double

            Dim result As Double
            Dim halfDf As Double

            halfDf = df / 2

            If (probability <= 0) Then
                result = 0
            ElseIf (probability >= 1) Then
                result = 99999999
            Else
                Dim zz As Double
                zz = InverseRegularizedGamma(probability, halfDf)
                result = zz * 2
            End If

            TruncatedMean = result

        End Function

        ''' <summary>
        ''' Sums a Poisson-weighted series in which term k weights a cumulative value at shape df/2
        ''' + k by exp(-λ/2)(λ/2)^k/k!, where λ is the noncentrality. Only the k = 0 cumulative
        ''' value comes from ChiSquareCdf; each later one is obtained by subtracting a density term,
        ''' so ChiSquareCdf is called once. Returns 0 when x or df is not positive, and falls back
        ''' to ChiSquareCdf alone when the noncentrality is not positive.
        ''' </summary>
        Public Function SeriesCumulativeProbability(ByRef x As Double, ByRef df As Double, ByRef noncentrality As Double) As Double

            Dim started As Integer
            Dim halfDf, shapeLessOne, k, halfLambda, logGammaHalfDf, logHalfLambda, logWeight, logDensity, logX, maxTerms, result As Double

            If (x <= 0) Or (df <= 0) Then
                result = 0
            ElseIf (noncentrality <= 0) Then
                result = ChiSquareCdf(x, df)
            Else
                ' Hard cap on the series length; the loop normally leaves earlier through the
                ' weight-underflow test at its end.
                maxTerms = 30000
                halfLambda = noncentrality / 2
                halfDf = df / 2

                ' Weights are tracked as logs and exponentiated at each step, so (λ/2)^k and k!
                ' are never formed directly and cannot overflow for large λ or k; the k = 0 weight
                ' is exp(-λ/2).
                logWeight = -halfLambda
                logHalfLambda = System.Math.Log(halfLambda)
                Dim weight As Double = System.Math.Exp(logWeight)
                Dim density As Double

                Dim centralCdf As Double = ChiSquareCdf(x, df)

                logGammaHalfDf = SpecialFunctions.LogGamma(halfDf)
                shapeLessOne = halfDf - 1

                logX = System.Math.Log(x)
                ' With y = x/2 and a = df/2, and LogGamma supplying the log-gamma term, this is
                ' (a-1)·ln y - y - lnΓ(a). The first loop update adds ln y - ln a, giving a·ln y -
                ' y - lnΓ(a+1), which is the drop in the cumulative value when the shape rises
                ' from a to a+1.
                logDensity = shapeLessOne * (logX - System.Math.Log(2)) - x / 2 - logGammaHalfDf
                density = System.Math.Exp(logDensity)

                Dim total As Double = weight * centralCdf

                k = 0
                started = 0
                For k = 1 To maxTerms
                    ' Weight recurrence w_k = w_(k-1)·(λ/2)/k, taken in logs. Example λ = 4: w0 =
                    ' e^-2 ≈ 0.135, w1 ≈ 0.271, w2 ≈ 0.271.
                    logWeight = logHalfLambda - System.Math.Log(k) + logWeight

                    weight = System.Math.Exp(logWeight)

                    ' df + 2k - 2 equals 2(a + k - 1), so this adds ln y - ln(a + k - 1) and moves
                    ' the density term from shape a + k - 1 to shape a + k.
                    logDensity = logDensity + logX - System.Math.Log(df + 2 * k - 2)

                    density = System.Math.Exp(logDensity)

                    ' Each step lowers the cumulative value by the current density term, so the
                    ' cumulative values fall as k grows.
                    centralCdf = -density + centralCdf

                    total = total + (weight * centralCdf)

                    ' Stopping rule: the loop first waits for a nonzero weight, because exp can
                    ' underflow to 0 for the early terms when λ is very large. It then stops at
                    ' the first weight that underflows to 0 again past the peak.
                    If (started = 0) Then
                        If (weight > 0) Then started = 1
                    Else
                        If (weight = 0) Then Exit For
                    End If
                Next k

                ' Rounding in the recurrence can push the sum slightly outside [0, 1], so it is
                ' clamped.
                If (total < 0) Then total = 0
                If (total > 1) Then total = 1
                result = total
            End If

            SeriesCumulativeProbability = result

        End Function

        ''' <summary>
        ''' Finds x such that SeriesCumulativeProbability(x, df, noncentrality) is close to
        ''' probability. It first brackets the answer starting from x = 1, then bisects. Returns 0
        ''' when probability is negative or df is not positive, and 999999 when probability exceeds
        ''' 1.
        ''' </summary>
        Public Function InverseSeriesQuantile(ByRef probability As Double, ByRef df As Double, ByRef noncentrality As Double) As Double

            Dim iterations, maxIterations As Integer
            Dim result As Double

            If (probability < 0) Or (df <= 0) Then
                result = 0
            ElseIf (probability > 1) Then
                result = 999999
            Else
                maxIterations = 2000
                iterations = 0

                Dim cdf As Double
                Dim estimate As Double = 1
                cdf = SeriesCumulativeProbability(estimate, df, noncentrality)
                iterations = iterations + 1

                Dim upper, lower As Double
                ' Expansion step is 8 when df + noncentrality is below 100, otherwise one sixth of
                ' that sum. Example: df 10 and noncentrality 5 give 15, so the step is 8; df 300
                ' and noncentrality 60 give 360/6 = 60.
                Dim stepSize As Double = df + noncentrality
                If (stepSize < 100) Then
                    stepSize = 8
                Else
                    stepSize = stepSize / 6
                End If

                ' Upward search: lower stays at 1 while upper moves outward. With step 8 the first
                ' probe is 1 + 8 + 8 = 17, then 25, 33 and so on, until the cumulative value
                ' reaches probability.
                If (cdf < probability) Then
                    lower = estimate
                    upper = estimate + stepSize
                    Do While (cdf < probability)
                        estimate = upper + stepSize
                        cdf = SeriesCumulativeProbability(estimate, df, noncentrality)
                        iterations = iterations + 1
                        upper = estimate
                    Loop
                ElseIf (cdf > probability) Then
                    ' Downward search halves the point (0.5, 0.25, ...) until the cumulative value
                    ' falls to probability or below, while upper stays at 1.
                    upper = estimate
                    lower = estimate
                    Do While (cdf > probability)
                        estimate = lower * 0.5
                        cdf = SeriesCumulativeProbability(estimate, df, noncentrality)
                        iterations = iterations + 1
                        lower = estimate
                    Loop
                Else
                    ' An exact hit at x = 1 gives a zero-width bracket, and estimate stays 1.
                    upper = estimate
                    lower = estimate
                End If

                'bisecting search
                Do While (Math.Abs(probability - cdf) > GlobalSettings.PlotRatio) And (iterations <= maxIterations)
                    ' Both bracketing branches keep lower on the side where cdf < probability and
                    ' upper on the side where it is not, so the answer stays between them. The
                    ' iteration count includes the bracketing calls, so the 2000 cap covers the
                    ' whole search.
                    estimate = (upper + lower) / 2
                    cdf = SeriesCumulativeProbability(estimate, df, noncentrality)
                    iterations = iterations + 1
                    If (cdf < probability) Then
                        lower = estimate
                    ElseIf (cdf > probability) Then
                        upper = estimate
                    Else
                        lower = estimate
                        upper = estimate
                    End If
                Loop
                result = estimate
            End If

            InverseSeriesQuantile = result
        End Function

        ''' <summary>
        ''' With tail = 0, returns P(X ≤ count) for a Poisson variable with the given mean; with any
        ''' other tail, returns 1 - P(X ≤ count - 1), that is P(X ≥ count). Returns 0 when mean is
        ''' not positive or count is negative.
        ''' </summary>
        Public Function PoissonCumulativeSum(ByVal tail As Integer, ByVal count As Double, ByVal mean As Double) As Double

            Dim lastTerm, logTerm, logMean, result As Double

            If (mean <= 0) Then
                result = 0
            ElseIf (count < 0) Then
                result = 0
            Else
                logMean = System.Math.Log(mean)
                Dim total As Double = 0
                ' lastTerm is the top index summed. Because count is a Double and the For loop
                ' runs while k ≤ lastTerm, count = 2.5 with tail 0 sums k = 0, 1 and 2.
                If (tail = 0) Then
                    lastTerm = count
                Else
                    lastTerm = count - 1
                End If
                ' With tail ≠ 0 and count = 0, lastTerm is -1, so nothing is summed and the result
                ' is 1 - 0 = 1.
                If (lastTerm >= 0) Then
                    Dim k As Double
                    For k = 0 To lastTerm
                        If (k > 0) Then
                            ' Terms are built in logs from ln P(0) = -mean using ln P(k) = ln
                            ' P(k-1) + ln mean - ln k, so mean^k and k! are never formed. Example
                            ' mean = 2, count = 1, tail 0: e^-2 + 2e^-2 ≈ 0.406.
                            logTerm = logTerm + logMean - System.Math.Log(k)
                        Else
                            logTerm = -mean
                        End If
                        total = total + System.Math.Exp(logTerm)
                    Next
                End If
                If (tail <> 0) Then
                    total = 1 - total
                End If
                ' Rounded terms and the subtraction from 1 can leave tiny excursions outside [0,
                ' 1], hence the clamp.
                If (total < 0) Then total = 0
                If (total > 1) Then total = 1
                result = total
            End If

            PoissonCumulativeSum = result
        End Function

        ''' <summary>
        ''' Walks the cumulative Poisson sum for k = 0, 1, 2, ... up to GlobalSettings.BarSpacing
        ''' and stops at the first k where the running total exceeds a target. With tail = 0 the
        ''' target is probability and that k is returned. Otherwise the target is 1 - probability
        ''' and k + 1 is returned.
        ''' </summary>
        Public Function PoissonQuantile(ByVal tail As Integer, ByVal probability As Double, ByVal mean As Double) As Double

            Dim result As Double = 0
            Dim k, logTerm, logMean, total, target, previousTotal As Double

            Select Case tail
                Case 0
                    target = probability
                    logMean = System.Math.Log(mean)
                    logTerm = -mean
                    total = System.Math.Exp(logTerm)
                    ' When P(0) alone exceeds the target the answer is 0. Otherwise result starts
                    ' at 1 and keeps that value if no k up to BarSpacing pushes the total past the
                    ' target.
                    If (total > target) Then
                        result = 0
                    Else
                        result = 1
                        For k = 1 To GlobalSettings.BarSpacing
                            logTerm = logTerm + logMean - System.Math.Log(k)
                            total = total + System.Math.Exp(logTerm)
                            If (total > target) Then
                                result = k
                                Exit For
                            End If
                        Next
                    End If
                Case Else
                    ' Example mean = 1, probability = 0.5: the target is 0.5; k = 0 gives 0.368
                    ' and k = 1 gives 0.736 > 0.5, so result is 1 and the function returns 2. If
                    ' the total never passes the target, result ends at BarSpacing and the
                    ' function returns BarSpacing + 1.
                    target = 1 - probability
                    For k = 0 To GlobalSettings.BarSpacing
                        ' The k = 0 pass seeds the log recurrence with ln P(0) = -mean; later
                        ' passes add ln mean - ln k.
                        If (k = 0) Then
                            logMean = System.Math.Log(mean)
                            logTerm = -mean
                            total = System.Math.Exp(logTerm)
                        Else
                            logTerm = logTerm + logMean - System.Math.Log(k)
                            total = total + System.Math.Exp(logTerm)
                        End If
                        result = k
                        If (total > target) Then Exit For
                        previousTotal = total
                    Next
                    result = result + 1
            End Select

            If (result < 0) Then result = 0
            PoissonQuantile = result
        End Function

        ''' <summary>
        ''' Returns 1 - exp(-(rate·x)^shape), using -1.7E+308 as the marker for a non-positive rate
        ''' or shape or a negative x. Example rate 0.5, x 2, shape 2: (0.5·2)^2 = 1, so the result
        ''' is 1 - e^-1 ≈ 0.632.
        ''' </summary>
        Public Function WeibullCdf(ByRef x As Double, ByRef rate As Double, ByRef shape As Double) As Double

            Dim result As Double

            If (rate <= 0) Then
                result = -1.7E+308
            ElseIf (shape <= 0) Then
                result = -1.7E+308
            ElseIf (x < 0) Then
                result = -1.7E+308
            ElseIf (shape = 1) Then
                result = 1 - System.Math.Exp(-rate * x)
            Else
                Dim scaledPower As Double
                scaledPower = System.Math.Pow(rate * x, shape)
                result = 1 - System.Math.Exp(-scaledPower)
            End If

            WeibullCdf = result

        End Function

        ''' <summary>
        ''' Inverts WeibullCdf in closed form as x = (-ln(1 - p))^(1/shape)/rate for p in [0, 1). p
        ''' = 1 would need ln 0, so it gets the -1.7E+308 marker, as do an invalid rate or shape.
        ''' Example p ≈ 0.632, rate 0.5, shape 2: -ln(0.368) ≈ 1, and 1^(1/2)/0.5 = 2, matching the
        ''' WeibullCdf example.
        ''' </summary>
        Public Function WeibullQuantile(ByRef probability As Double, ByRef rate As Double, ByRef shape As Double) As Double

            Dim check, quantile, result As Double

            If (rate <= 0) Then
                result = -1.7E+308
            ElseIf (shape <= 0) Then
                result = -1.7E+308
            ElseIf (probability < 0) Or (probability >= 1) Then
                result = -1.7E+308
            Else
                If (shape = 1) Then
                    result = -System.Math.Log(1 - probability) / rate
                Else
                    result = System.Math.Pow(-System.Math.Log(1 - probability), 1 / shape) / rate
                End If

                quantile = System.Math.Pow(-System.Math.Log(1 - probability), 1 / shape) / rate
                check = WeibullCdf(quantile, rate, shape)
            End If

            WeibullQuantile = result

        End Function

        ''' <summary>
        ''' Converts mean and sd on the original scale to log-scale parameters μ = ln(mean²/√(mean²
        ''' + sd²)) and σ² = ln(1 + sd²/mean²), then returns NormalCdf((ln x - μ)/σ). Example mean
        ''' 1, sd 1: μ = ln(1/√2) ≈ -0.347, σ² = ln 2 ≈ 0.693 and σ ≈ 0.833, so x = 1 gives z ≈
        ''' 0.416.
        ''' </summary>
        Public Function LogNormalProbability(ByRef x As Double, ByRef mean As Double, ByRef sd As Double) As Double

            Dim logScale, logMean, rootSum As Double

            rootSum = Math.Sqrt(mean * mean + sd * sd)
            If (rootSum > 0) Then
                logMean = mean * mean / rootSum
                logMean = System.Math.Log(logMean)
            Else
                ' Fallback for mean and sd both 0.
                logMean = 1
            End If

            Dim meanSquared As Double

            meanSquared = mean * mean

            If (meanSquared > 0) Then
                logScale = System.Math.Log(1 + sd * sd / meanSquared)
            Else
                ' With mean 0 the ratio sd²/mean² cannot be formed, so a small fixed log-scale
                ' variance is used instead.
                logScale = 0.0001
            End If

            Dim logX As Double, z As Double

            If (x > 0) Then
                logX = System.Math.Log(x)
            Else
                ' x ≤ 0 has no logarithm; using -100 puts z far into the lower tail, so the result
                ' is near 0.
                logX = -100
            End If

            z = (logX - logMean) / System.Math.Sqrt(logScale)

            LogNormalProbability = NormalCdf(z)

        End Function

        ''' <summary>
        ''' Logistic cumulative value 1/(1 + e^-x); beyond ±300 the saturated values 1 and 0 are
        ''' returned directly. Example: x = 0 gives 0.5.
        ''' </summary>
        Public Function LogisticCdf(ByRef x As Double) As Double

            If (x > 300) Then
                LogisticCdf = 1
            ElseIf (x < -300) Then
                LogisticCdf = 0
            Else
                LogisticCdf = 1 / (1 + System.Math.Exp(-x))
            End If
        End Function

        ''' <summary>
        ''' Inverse of LogisticCdf on (0, 1), computed as ln(x/(1 - x)). Inputs at or beyond the
        ''' ends are clamped to ±20 instead of infinity. Example: x = 0.75 gives ln 3 ≈ 1.099.
        ''' </summary>
        Public Function Logit(ByRef x As Double) As Double

            If (x <= 0) Then
                Logit = -20
            ElseIf (x >= 1) Then
                Logit = 20
            Else
                Logit = System.Math.Log(x / (1 - x))
            End If

        End Function

        ''' <summary>
        ''' Computes 1 - exp(-e^x). For x ≥ 300 it returns 1 directly, where the formula would
        ''' already round to 1.
        ''' </summary>
        Public Function GumbelCdf(ByRef x As Double) As Double

            If (x < 300) Then
                GumbelCdf = 1 - System.Math.Exp(-System.Math.Exp(x))
            Else
                GumbelCdf = 1
            End If
        End Function

        ''' <summary>
        ''' Inverse of GumbelCdf, computed as ln(-ln(1 - p)), with the same ±20 clamps that Logit
        ''' uses. Example p = 0.5: ln(ln 2) ≈ -0.367, and GumbelCdf(-0.367) = 1 - e^-0.693 ≈ 0.5.
        ''' </summary>
        Public Function ExtremeValueQuantile(ByRef probability As Double) As Double

            If (probability <= 0) Then
                ExtremeValueQuantile = -20
            ElseIf (probability >= 1) Then
                ExtremeValueQuantile = 20
            Else
                ExtremeValueQuantile = System.Math.Log(-System.Math.Log(1 - probability))
            End If

        End Function

        ''' <summary>
        ''' Sums C(k + size - 1, k)·probability^size·(1 - probability)^k for k = 0 to count. Returns
        ''' 0 for size &lt; 1, probability ≤ 0 or count &lt; 0, and 1 for probability ≥ 1. The sum
        ''' is not clamped.
        ''' </summary>
        Public Function NegativeBinomialSum(ByRef count As Double, ByRef size As Double, ByRef probability As Double) As Double

            Dim term, logTerm, logFailure, result As Double

            If (size < 1) Then
                result = 0
            ElseIf (probability <= 0) Then
                result = 0
            ElseIf (probability >= 1) Then
                result = 1
            ElseIf (count < 0) Then
                result = 0
            Else
                logFailure = System.Math.Log(1 - probability)
                logTerm = System.Math.Log(probability) * size
                term = System.Math.Exp(logTerm)

                Dim total As Double
                total = term

                Dim k As Double

                If (count > 0) Then
                    For k = 1 To count
                        ' Log-form ratio recurrence: term(k) = term(k-1)·(k + size - 1)/k·(1 -
                        ' probability). Example size 1, probability 0.5, count 1: 0.5 + 0.5·1·0.5
                        ' = 0.75. A fractional count stops at its floor, because the loop runs
                        ' while k ≤ count.
                        logTerm = logTerm + System.Math.Log(k + size - 1) - System.Math.Log(k) + logFailure

                        term = System.Math.Exp(logTerm)

                        total = total + term
                    Next
                End If
                result = total
            End If

            NegativeBinomialSum = result

        End Function

        ''' <summary>
        ''' Multiplies two binomial-form probabilities p^k·q^(n-k), computed together as one log sum
        ''' that includes the logs returned by Evaluator.LogBinomialTerm for (n1, k1) and (n2, k2),
        ''' then exponentiated. Counts and trials are floored with Int first. Returns 0 if either
        ''' trial count is not positive or either probability lies outside (0, 1).
        ''' </summary>
        Public Function DoubleBinomialLikelihood(ByRef successes1 As Double, ByRef successes2 As Double, ByRef trials1 As Double, ByRef trials2 As Double, ByRef probability1 As Double, ByRef probability2 As Double) As Double

            Dim exponentSum, result As Double

            If (trials1 <= 0) Or (trials2 <= 0) Or (probability1 <= 0) Or (probability1 >= 1) Or (probability2 <= 0) Or (probability2 >= 1) Then
                result = 0
            Else
                Dim logChoose1, logChoose2, logLikelihood, logP1, logP2, logQ1, logQ2, n1, n2 As Double
                Dim k1 As Double = Int(successes1)
                Dim k2 As Double = Int(successes2)
                n1 = Int(trials1)
                n2 = Int(trials2)
                logP1 = System.Math.Log(probability1)
                logQ1 = System.Math.Log(1 - probability1)
                logP2 = System.Math.Log(probability2)
                logQ2 = System.Math.Log(1 - probability2)

                logChoose1 = Evaluator.LogBinomialTerm(n1, k1)
                logChoose2 = Evaluator.LogBinomialTerm(n2, k2)

                exponentSum = k1 * logP1 + k2 * logP2 + (n1 - k1) * logQ1 + (n2 - k2) * logQ2

                logLikelihood = logChoose1 + logChoose2 + exponentSum

                ' A log value of 0 or more is returned as 1, so the result never exceeds 1.
                If (logLikelihood < 0) Then
                    result = System.Math.Exp(logLikelihood)
                Else
                    result = 1
                End If
            End If

            DoubleBinomialLikelihood = result
        End Function

        ''' <summary>
        ''' Sums C(draws, k)·C(population - draws, successes - k)/C(population, successes) for k
        ''' from minCount to maxCount, building each coefficient as a product of ratios in logs. By
        ''' symmetry this equals C(successes, k)·C(population - successes, draws - k)/C(population,
        ''' draws), so the result is the probability of at most count successes in the sample.
        ''' Returns 0 for non-positive population, successes or sampleSize, and for a negative
        ''' count.
        ''' </summary>
        Public Function HypergeometricSum(ByRef count As Double, ByRef population As Double, ByRef successes As Double, ByRef sampleSize As Double) As Double

            Dim maxCount As Double
            HypergeometricSum = 0
            maxCount = count

            Dim factor, choose, logChoose, logTerm, draws, minCount As Double
            Dim populationSize As Double = population
            draws = sampleSize
            Dim term As Double
            Dim successCount As Double = successes

            If Not (populationSize <= 0) Then
                If (successCount <= 0) Then Exit Function
                ' successes and sampleSize are capped at population, and maxCount is capped at
                ' both, since no more successes than that can be drawn.
                If (successCount > populationSize) Then successCount = populationSize
                If (draws <= 0) Then Exit Function
                If (draws > populationSize) Then draws = populationSize
                If (maxCount < 0) Then Exit Function
                If (maxCount > draws) Then maxCount = draws
                If (maxCount > successCount) Then maxCount = successCount

                Dim total As Double = 0
                ' At least draws + successes - population successes must appear in the sample.
                ' Example population 10, successes 3, sampleSize 2: minCount = max(0, -5) = 0.
                If (draws + successCount - populationSize > 0) Then
                    minCount = draws + successCount - populationSize
                Else
                    minCount = 0
                End If

                Dim k, nValue As Double
                For k = minCount To maxCount
                    nValue = draws
                    choose = k
                    logChoose = 0
                    If (choose > 0) Then
                        ' Uses ln C(n, c) = Σ_{f=1..c} [ln(n - f + 1) - ln f]; c = 0 leaves it at
                        ' 0, so C(n, 0) = 1.
                        For factor = 1 To choose
                            logChoose = logChoose + System.Math.Log(nValue - factor + 1) - System.Math.Log(factor)
                        Next
                    End If
                    logTerm = logChoose

                    nValue = populationSize - draws
                    choose = successCount - k
                    logChoose = 0
                    If (choose > 0) Then
                        For factor = 1 To choose
                            logChoose = logChoose + System.Math.Log(nValue - factor + 1) - System.Math.Log(factor)
                        Next
                    End If
                    logTerm = logTerm + logChoose

                    nValue = populationSize
                    choose = successCount
                    logChoose = 0
                    If (choose > 0) Then
                        For factor = 1 To choose
                            logChoose = logChoose + System.Math.Log(nValue - factor + 1) - System.Math.Log(factor)
                        Next
                    End If
                    logTerm = logTerm - logChoose

                    ' Example population 10, successes 3, sampleSize 2, count 0:
                    ' C(2,0)·C(8,3)/C(10,3) = 56/120 ≈ 0.467, the same as C(3,0)·C(7,2)/C(10,2) =
                    ' 21/45.
                    term = System.Math.Exp(logTerm)
                    total = total + term
                Next

                ' When the floor exceeds the cap the loop body never runs, and total is set to 0
                ' explicitly.
                If (maxCount < minCount) Then
                    term = 0
                    total = 0
                End If
                HypergeometricSum = total
            End If

        End Function

        ''' <summary>
        ''' Sums a power series for the regularized incomplete beta value. When a &lt; (a + b)·x it
        ''' runs the series on the other tail, with x and 1 - x swapped and a and b swapped, and
        ''' returns 1 minus that result. Terms are added until one is within accuracy
        ''' (PlotRatio/100), both absolutely and relative to the sum, or until 2000 reduction steps
        ''' have run. The sum is then scaled by x^p(1-x)^(q-1)/(p·B), with B built from LogGamma.
        ''' </summary>
        Public Function BetaCdfSeries(ByRef x As Double, ByRef a As Double, ByRef b As Double) As Double

            Dim iterations As Integer
            Dim termIndex, logBeta, result, complement As Double
            Dim swapFlag As Integer
            Dim remaining, sum, shapeP, shapeSum As Double
            Dim accuracy As Double = GlobalSettings.PlotRatio / 100

            If (x <= 0) Then
                result = 0
            ElseIf (x >= 1) Then
                result = 1
            Else
                result = x
                If (a <= 0) Or (b <= 0) Then
                    result = 0
                Else
                    sum = x
                    shapeSum = a + b
                    logBeta = SpecialFunctions.LogGamma(a) + SpecialFunctions.LogGamma(b) - SpecialFunctions.LogGamma(shapeSum)
                    complement = 1 - x

                    Dim shapeQ, ratio, temp, term, xValue As Double
                    ' Example x = 0.3, a = 2, b = 3: a + b = 5 and 2 ≥ 1.5, so there is no swap.
                    ' With x = 0.6 the test 2 ≥ 3 fails, so the series runs on 0.4 with p = 3 and
                    ' q = 2.
                    If (a >= shapeSum * x) Then
                        xValue = x
                        shapeP = a
                        shapeQ = b
                        swapFlag = 0
                    Else
                        xValue = complement
                        complement = x
                        shapeP = b
                        shapeQ = a
                        swapFlag = -1
                    End If

                    term = 1
                    termIndex = 1
                    sum = 1
                    ' remaining counts the steps that use the factor (q - i)·x/(1 - x) before the
                    ' switch to the growing a + b + i form. When it reaches 0 the ratio becomes
                    ' plain x, which absorbs one 1/(1 - x) factor.
                    remaining = Int(shapeQ + complement * shapeSum)
                    ratio = xValue / complement

                    temp = shapeQ - termIndex
                    If (remaining = 0) Then ratio = xValue
                    Do
                        ' term_i = term_(i-1)·temp·ratio/(p + i), where temp is q - i in the first
                        ' phase and afterwards the increasing shapeSum.
                        term = term * temp * ratio / (shapeP + termIndex)
                        sum = sum + term
                        temp = Math.Abs(term)
                        If (temp <= accuracy) And (temp <= accuracy * sum) Then Exit Do

                        termIndex = termIndex + 1
                        remaining = remaining - 1
                        If (remaining >= 0) Then
                            iterations = iterations + 1
                            If (iterations >= 2000) Then Exit Do
                            temp = shapeQ - termIndex
                            If (remaining = 0) Then ratio = xValue
                        Else
                            temp = shapeSum
                            shapeSum = shapeSum + 1
                        End If
                    Loop

                    ' Log of the prefactor x^p·(1-x)^(q-1)/B. Exponents below -80 give a prefactor
                    ' of 0 instead of a tiny exp value.
                    temp = shapeP * System.Math.Log(xValue) + (shapeQ - 1) * System.Math.Log(complement) - logBeta

                    If (temp > -80) Then
                        temp = System.Math.Exp(temp)
                    Else
                        temp = 0
                    End If

                    sum = sum * temp / shapeP

                    ' Undoes the swap by taking the complement.
                    If (swapFlag = -1) Then
                        sum = 1 - sum
                    End If

                    result = sum
                End If
            End If

            BetaCdfSeries = result
        End Function

        ''' <summary>
        ''' Bisects [0, 1] for the x where BetaCdfSeries(x, a, b) equals probability, for at most
        ''' 200 halvings. lowDifference (-probability) and highDifference (1 - probability) are the
        ''' differences at the two ends. They have opposite signs for any probability in (0, 1), so
        ''' the same-sign guard returns 0 only outside that range.
        ''' </summary>
        Public Function BetaQuantileSearch(ByRef probability As Double, ByRef a As Double, ByRef b As Double) As Double

            Dim midpoint As Double
            Dim result As Double

            If (probability <= 0) Then
                result = 0
            ElseIf (probability >= 1) Then
                result = 1
            ElseIf (a <= 0) Or (b <= 0) Then
                result = 0
            Else
                Dim difference, lowDifference, highDifference As Double
                Dim iterations As Integer
                Dim maxIterations As Integer = 200
                Dim cdf As Double
                Dim tolerance As Double = GlobalSettings.PlotRatio / 100

                ' The tolerance is capped at 1E-30. The exit below needs both the bracket width
                ' and |cdf - probability| at or under it; otherwise all 200 halvings run and the
                ' last midpoint is returned.
                If (tolerance > 1.0E-30) Then tolerance = 1.0E-30

                iterations = 0

                Dim lower As Double = 0
                Dim upper As Double = 1

                lowDifference = -probability
                highDifference = 1 - probability
                If (lowDifference * highDifference > 0) Then
                    result = 0
                Else
                    Do While (iterations < maxIterations)
                        iterations = iterations + 1
                        midpoint = (lower + upper) / 2

                        cdf = BetaCdfSeries(midpoint, a, b)

                        difference = cdf - probability

                        ' A difference with the same sign as at the lower end means the cdf is
                        ' still below probability, so the root lies above the midpoint.
                        If (difference * lowDifference > 0) Then
                            lower = midpoint
                            lowDifference = difference
                        Else
                            upper = midpoint
                            highDifference = difference
                        End If
                        Dim width As Double
                        width = upper - lower

                        If (width <= tolerance) And (Math.Abs(difference) <= tolerance) Then
                            result = midpoint
                            Exit Do
                        End If
                    Loop
                    result = midpoint
                End If

            End If

            BetaQuantileSearch = result
        End Function

        ''' <summary>
        ''' Poisson mixture of beta cumulative values, Σ_k e^(-λ/2)(λ/2)^k/k!·I(a + k, b) with λ =
        ''' noncentrality. I(a, b) comes from one call to BetaCdfSeries, and each later shape is
        ''' reached by subtracting a term from the previous value. Returns 0 for invalid or NaN
        ''' shapes, negative noncentrality or x ≤ 0, and 1 for x ≥ 1; the sum is capped at 1.
        ''' </summary>
        Public Function GammaMixtureCdf(ByRef x As Double, ByRef a As Double, ByRef b As Double, ByRef noncentrality As Double) As Double

            Dim shapeSum, total, logBeta, sum, halfLambda, stopValue As Double
            Dim tolerance As Double = GlobalSettings.PlotRatio
            Dim density As Double
            Dim maxTerms As Integer = 1000000
            sum = x
            Dim logGammaA, logGammaSum, logGammaB, logTerm, logHalfLambda, logDensity, logWeight, logX As Double
            Dim result As Double = x
            Dim weight, remainingWeight, betaCdf As Double

            If (noncentrality < 0) Or (a <= 0) Or (b <= 0) Or Double.IsNaN(a) Or Double.IsNaN(b) Then
                result = 0
            ElseIf (x <= 0) Then
                result = 0
            ElseIf (x >= 1) Then
                result = 1
            Else
                halfLambda = noncentrality * 0.5
                If (noncentrality > 0) Then
                    logHalfLambda = System.Math.Log(halfLambda)
                End If
                logX = System.Math.Log(x)
                shapeSum = a + b
                logGammaA = SpecialFunctions.LogGamma(a)
                logGammaB = SpecialFunctions.LogGamma(b)
                logGammaSum = SpecialFunctions.LogGamma(shapeSum)
                logBeta = logGammaA + logGammaB - logGammaSum
                betaCdf = BetaCdfSeries(x, a, b)
                ' Log of x^a(1-x)^b/(a·B(a, b)), the drop from shape a to a + 1. The loop
                ' multiplies it by x·(a + b + k - 1)/(a + k) to move to each next shape.
                logDensity = a * System.Math.Log(x) + b * System.Math.Log(1 - x) - logBeta - System.Math.Log(a)
                density = System.Math.Exp(logDensity)
                logWeight = -halfLambda
                weight = System.Math.Exp(-halfLambda)
                Dim k As Double = 0
                total = weight * betaCdf
                ' remainingWeight is the Poisson mass not yet used, and it bounds the contribution
                ' of the terms still to come.
                remainingWeight = 1 - weight
                sum = total
                shapeSum = a + b
                Do
                    k = k + 1
                    betaCdf = betaCdf - density
                    logDensity = logDensity + logX + System.Math.Log((shapeSum + k - 1) / (a + k))
                    density = System.Math.Exp(logDensity)
                    ' With noncentrality 0 the weight is 1 and remainingWeight is 0, so sum stays
                    ' the plain beta value and the stop test ends the loop after one pass.
                    If (noncentrality > 0) Then
                        logWeight = logWeight + logHalfLambda - System.Math.Log(k)
                        remainingWeight = remainingWeight - System.Math.Exp(logWeight)
                        logTerm = System.Math.Log(betaCdf) + logWeight
                        sum = sum + System.Math.Exp(logTerm)
                    End If
                    ' Stops once the next cumulative value times the unused weight is at most
                    ' GlobalSettings.PlotRatio, or after a million terms.
                    stopValue = (betaCdf - density) * remainingWeight
                Loop While (k < maxTerms) And (stopValue > tolerance)
                sum = Math.Min(sum, 1)
                result = sum
            End If

            GammaMixtureCdf = result
        End Function

        ''' <summary>
        ''' Inverts GammaMixtureCdf on [0, 1]. One probe at 0.5 picks the half that holds the
        ''' answer, then bisection runs until |probability - cdf| is within GlobalSettings.PlotRatio
        ''' or more than 1000 evaluations have been made. Returns 0 or 1 at the probability limits,
        ''' and 0 for invalid shapes or negative noncentrality.
        ''' </summary>
        Public Function GammaMixtureQuantile(ByRef probability As Double, ByRef a As Double, ByRef b As Double, ByRef noncentrality As Double) As Double

            Dim upper As Double, lower As Double, estimate As Double
            Dim iterations As Integer, maxIterations As Integer
            Dim result As Double

            If (probability <= 0) Then
                result = 0
            ElseIf (probability >= 1) Then
                result = 1
            ElseIf (a <= 0) Or (b <= 0) Or (noncentrality < 0) Then
                result = 0
            Else
                maxIterations = 1000
                iterations = 0
                estimate = 0.5
                Dim cdf As Double
                cdf = GammaMixtureCdf(estimate, a, b, noncentrality)
                iterations = iterations + 1
                If (cdf < probability) Then
                    lower = estimate
                    upper = 1
                ElseIf (cdf > probability) Then
                    upper = estimate
                    lower = 0
                Else
                    upper = estimate
                    lower = estimate
                End If

                Do While (Math.Abs(probability - cdf) > GlobalSettings.PlotRatio) And (iterations <= maxIterations)
                    estimate = (upper + lower) / 2
                    cdf = GammaMixtureCdf(estimate, a, b, noncentrality)
                    iterations = iterations + 1
                    If (cdf < probability) Then
                        lower = estimate
                    ElseIf (cdf > probability) Then
                        upper = estimate
                    Else
                        lower = estimate
                        upper = estimate
                    End If
                Loop
                result = estimate
            End If

            GammaMixtureQuantile = result

        End Function

        ''' <summary>
        ''' Rescales x to fValue = x·df2/(trials·successes), with df1 = successes and df2 = trials -
        ''' successes + 1, and returns FDistributionCdf(fValue, df1, df2). Example trials 10,
        ''' successes 3: df2 = 8 and fValue = 8x/30. Returns 0 for x ≤ 0, trials &lt; 1, successes
        ''' &lt; 1 or df2 ≤ 0.
        ''' </summary>
        Public Function BinomialTailProbability(ByRef x As Double, ByRef successes As Integer, ByRef trials As Double) As Double

            Dim df1 As Double, df2 As Double, fValue As Double, result As Double

            If (x <= 0) Or (trials < 1) Or (successes < 1) Then
                result = 0
            Else
                df1 = successes
                df2 = trials - successes + 1
                If (df2 <= 0) Then
                    result = 0
                Else
                    fValue = df2 / trials / successes * x

                    result = FDistributionCdf(fValue, df1, df2)
                End If

            End If

            BinomialTailProbability = result

        End Function

        ''' <summary>
        ''' Reverses the BinomialTailProbability mapping: it takes FQuantile(probability, df1, df2)
        ''' with the same degrees of freedom and multiplies by trials·successes/df2. Example trials
        ''' 10, successes 3: a quantile of 2 gives 2·30/8 = 7.5. probability ≥ 1 returns 1.7E+308.
        ''' </summary>
        Public Function ExpectedTailCount(ByRef probability As Double, ByRef successes As Integer, ByRef trials As Double) As Double

            Dim df1 As Double, df2 As Double, fQuantileValue As Double, result As Double

            If (probability <= 0) Or (trials < 1) Or (successes < 1) Then
                result = 0
            ElseIf (probability >= 1) Then
                result = Math.Abs(-1.7E+308)
            Else
                df1 = successes
                df2 = trials - successes + 1
                If (df2 <= 0) Then
                    result = 0
                Else
                    fQuantileValue = FQuantile(probability, df1, df2)
                    result = fQuantileValue * trials * successes / df2
                End If
            End If

            ExpectedTailCount = result
        End Function

        ''' <summary>
        ''' Packs center, spread, lowerBound, upperBound and value into params(1) to params(5). It
        ''' picks a grid in [0, 0.5] when value is below center, or in [0.5, 0.99999999] when above,
        ''' hands that grid to Evaluator.BracketRootInArray, then passes bracketLow and bracketHigh
        ''' to Evaluator.SolveRootBrentLogged with tolerance 1E-10; both calls receive code 22.
        ''' value equal to center returns 0.5 and lowerBound ≥ upperBound returns -1.7E+308. value
        ''' is ByRef and is overwritten with the root, so the caller's variable changes too.
        ''' </summary>
        Public Function BracketedRootSearch(ByRef value As Double, ByRef center As Double, ByRef spread As Double, ByRef lowerBound As Double, ByRef upperBound As Double, ByRef ownerForm As Form) As Double

            Dim bracketHigh As Double, bracketLow As Double
            Dim maxIterations As Integer
            Dim params() As Double
            Dim gridCount As Integer

            If (lowerBound >= upperBound) Then
                BracketedRootSearch = -1.7E+308
            Else
                ReDim params(6)
                params(1) = center
                params(2) = spread
                params(3) = lowerBound
                params(4) = upperBound
                params(5) = value

                Dim tolerance As Double
                Dim grid() As Double

                If (value < center) Then
                    gridCount = 6
                    ReDim grid(gridCount)
                    grid(1) = 0
                    grid(2) = 0.1
                    grid(3) = 0.2
                    grid(4) = 0.3
                    grid(5) = 0.4
                    grid(6) = 0.5
                    Evaluator.BracketRootInArray(22, gridCount, grid, bracketLow, bracketHigh, params, maxIterations, ownerForm)
                ElseIf (value > center) Then
                    gridCount = 11
                    ReDim grid(gridCount)
                    ' The upper grid crowds toward 1 (0.99, 0.9999, up to 0.99999999), so a root
                    ' very close to 1 can still fall between two grid points.
                    grid(1) = 0.5
                    grid(2) = 0.6
                    grid(3) = 0.7
                    grid(4) = 0.8
                    grid(5) = 0.9
                    grid(6) = 0.99
                    grid(7) = 0.9999
                    grid(8) = 0.99999
                    grid(9) = 0.999999
                    grid(10) = 0.9999999
                    grid(11) = 0.99999999
                    Evaluator.BracketRootInArray(22, gridCount, grid, bracketLow, bracketHigh, params, maxIterations, ownerForm)
                Else
                    BracketedRootSearch = 0.5
                    Exit Function
                End If

                maxIterations = 500
                tolerance = 1.0E-10
                value = Evaluator.SolveRootBrentLogged(22, 0, bracketLow, bracketHigh, tolerance, params, maxIterations, ownerForm)
                BracketedRootSearch = value
            End If

        End Function

        ''' <summary>
        ''' Returns location plus the difference of one closed form evaluated at p and at 0.5:
        ''' p^L/(scale·L)·(1 + L·p^D/D·S), where L = 1 - shape1, D = shape2 - shape1, and S is
        ''' EvaluateSeries applied to p^D with ratio 1 + L/D. At p = 0.5 the two parts cancel and
        ''' the result is location. probability is clamped to [0, 0.99999], and shape1 ≥ shape2
        ''' returns -1.7E+308.
        ''' </summary>
        Public Function GeneralizedParetoMean(ByRef probability As Double, ByRef location As Double, ByRef scale As Double, ByRef shape1 As Double, ByRef shape2 As Double) As Double

            Dim ratio As Double, tolerance As Double
            Dim p As Double = probability

            If (p < 0) Then p = 0
            If (p > 0.99999) Then p = 0.99999

            Dim half, halfPowerDiff, halfPowerLow, pPowerDiff, pPowerLow, diffShape, lowShape As Double
            Dim maxTerms As Integer
            Dim seriesP, seriesHalf, result As Double

            If (shape1 >= shape2) Then
                result = -1.7E+308
            Else
                maxTerms = 100000000
                tolerance = 1.0E-10
                lowShape = 1 - shape1
                ' shape1 = 1 would make L zero and divide by zero below, so L is nudged to 1E-10.
                If (lowShape = 0) Then lowShape = tolerance
                diffShape = shape2 - shape1
                half = 0.5
                ' At p = 0 the p^L term is set to 0 directly instead of calling Pow.
                If (p > 0) Then
                    pPowerLow = System.Math.Pow(p, lowShape)
                Else
                    pPowerLow = 0
                End If
                halfPowerLow = System.Math.Pow(half, lowShape)
                pPowerDiff = System.Math.Pow(p, diffShape)
                halfPowerDiff = System.Math.Pow(half, diffShape)
                ratio = 1 + lowShape / diffShape

                seriesP = EvaluateSeries(pPowerDiff, ratio, tolerance, maxTerms)
                seriesHalf = EvaluateSeries(halfPowerDiff, ratio, tolerance, maxTerms)

                Dim meanValue As Double = location + pPowerLow / (scale * lowShape) * (1 + lowShape * pPowerDiff / diffShape * seriesP)
                meanValue = meanValue - halfPowerLow / (scale * lowShape) * (1 + lowShape * halfPowerDiff / diffShape * seriesHalf)
                result = meanValue
            End If

            GeneralizedParetoMean = result
        End Function

        ''' <summary>
        ''' Fits location, scale, shapeA and shapeB to grouped data. A root found through Evaluator
        ''' with code 23 gives the exponent used throughout. shapeA and shapeB follow from it in
        ''' closed form, scale from frequency-weighted log sums over the groups, and location from
        ''' StatisticsCalc.Percentile at 0.5 over the weighted values. With one group or fewer it
        ''' sets location = values(1), scale 1, shapeB 1 and shapeA 0 without fitting; a -1.7E+308
        ''' root sets all four outputs to that marker.
        ''' </summary>
        Public Sub FitDistributionParameters(ByRef valueCount As Integer, ByRef values() As Double, ByRef weights() As Double, ByRef groupCount As Integer, ByRef proportions() As Double, ByRef ratios() As Double, ByRef frequencies() As Double, ByRef location As Double, ByRef scale As Double, ByRef shapeA As Double, ByRef shapeB As Double, ByRef panel As ZENDEZO.PanelFrm)

            If (groupCount <= 1) Then
                location = values(1)
                scale = 1
                shapeB = 1
                shapeA = 0
                Exit Sub
            End If

            Dim lowerSlope, complement, proportion, bracketHigh, gradientA, gradientB, bracketLow As Double
            ' Layout: params(1) holds the group count, (2) location, (3) lowerSlope, (4) shapeA,
            ' (6) the index 10 that precedes the proportions block, and (7) the index of its last
            ' entry. Proportions fill 11..10+groupCount and frequencies the next groupCount slots,
            ' within the 2·groupCount + 10 upper bound. Example groupCount 3: proportions at
            ' 11–13, params(7) = 13, frequencies at 14–16.
            Dim params(groupCount * 2 + 10) As Double
            params(1) = groupCount
            params(2) = location
            params(3) = lowerSlope
            params(4) = shapeA

            Dim index As Integer
            Dim position As Integer = 10
            params(6) = position

            Dim root As Double
            Dim grid() As Double
            Dim logProportion As Double
            Dim maxIterations, gridCount As Integer
            Dim logTerm, sumLogRatio, sumLogProportion, sumLogComplement, totalFrequency As Double
            Dim cumulativeWeights() As Double
            Dim ranks() As Integer
            Dim shapeSum, tolerance As Double

            For index = 1 To groupCount
                position = position + 1
                params(position) = proportions(index)
            Next
            params(7) = position
            For index = 1 To groupCount
                position = position + 1
                params(position) = frequencies(index)
            Next

            gridCount = 7
            ReDim grid(gridCount)
            ' Candidate points for the root, all above 1 and running from just over 1 to 50.1;
            ' BracketRootInArray looks for the bracket among them.
            grid(1) = 1.00000001
            grid(2) = 1.001
            grid(3) = 1.01
            grid(4) = 1.999
            grid(5) = 5
            grid(6) = 10.1
            grid(7) = 50.1
            maxIterations = 500
            Evaluator.BracketRootInArray(23, gridCount, grid, bracketLow, bracketHigh, params, maxIterations, panel)

            tolerance = 1.0E-13
            root = Evaluator.SolveRootBrentLogged(23, 0, bracketLow, bracketHigh, tolerance, params, maxIterations, panel)

            If (root = -1.7E+308) Then
                shapeA = -1.7E+308
                shapeB = -1.7E+308
                location = -1.7E+308
                scale = -1.7E+308
                Exit Sub
            End If

            ' params(4), packed above with the incoming shapeA, is read back as shapeSum s. With
            ' root r, shapeA = r²·s/(1 - r·s) - 1 and shapeB = r + shapeA. Example r = 2, s =
            ' 0.25: 4·0.25/0.5 - 1 = 1, so shapeA = 1 and shapeB = 3.
            shapeSum = params(4)
            shapeA = root * root * shapeSum / (1 - root * shapeSum) - 1
            shapeB = root + shapeA

            sumLogRatio = 0
            sumLogProportion = 0
            sumLogComplement = 0
            totalFrequency = 0
            For index = 1 To groupCount
                totalFrequency = totalFrequency + frequencies(index)
                ' A group is left out of a log sum when its ratio or proportion is not positive,
                ' or when 1 - proportion^root ≤ 0, since those logs are undefined.
                If (ratios(index) > 0) Then
                    sumLogRatio = sumLogRatio + System.Math.Log(ratios(index)) * frequencies(index)
                End If
                If (proportions(index) > 0) Then
                    sumLogProportion = sumLogProportion + System.Math.Log(proportions(index)) * frequencies(index)
                End If
                complement = 1 - System.Math.Pow(proportions(index), root)
                If (complement > 0) Then
                    sumLogComplement = sumLogComplement + System.Math.Log(complement) * frequencies(index)
                End If
            Next

            ' scale is exp of the frequency-weighted average of ln ratio - shapeA·ln proportion -
            ' ln(1 - proportion^root). An exponent of 200 or more is replaced by a fixed 1000000
            ' instead of calling Exp.
            scale = (sumLogRatio - shapeA * sumLogProportion - sumLogComplement) / totalFrequency
            If (scale < 200) Then
                scale = System.Math.Exp(scale)
            Else
                scale = 1000000
            End If

            sumLogRatio = 0
            totalFrequency = totalFrequency / 2
            sumLogProportion = Int(totalFrequency)

            ReDim cumulativeWeights(valueCount)
            ReDim ranks(valueCount)
            ' cumulativeWeights(0) is 0 from ReDim, so entry i holds the total weight of values
            ' 1..i; ranks lists the values in their stored order.
            For index = 1 To valueCount
                ranks(index) = index
                cumulativeWeights(index) = weights(index) + cumulativeWeights(index - 1)
            Next
            location = StatisticsCalc.Percentile(1, 0.5, valueCount, values, ranks, 1, cumulativeWeights)

            shapeSum = 0
            sumLogProportion = 0
            totalFrequency = 0
            For index = 1 To groupCount
                totalFrequency = totalFrequency + frequencies(index)
                proportion = proportions(index)
                If (proportion < 1) And (proportion > 0) Then
                    logProportion = System.Math.Log(proportion)
                    sumLogProportion = sumLogProportion + logProportion * frequencies(index)
                    logTerm = logProportion / (1 - System.Math.Pow(proportion, -root))
                    shapeSum = shapeSum + logTerm * frequencies(index)
                End If
            Next

            gradientA = totalFrequency / (shapeA + 1) + totalFrequency / (root + shapeA + 1) + sumLogProportion
            gradientB = -totalFrequency / root + totalFrequency / (root + shapeA + 1) + shapeSum

        End Sub

        ''' <summary>
        ''' Over values v in (0, 1], forms the weighted means of ln v and of ln v/(1 - v^-shape);
        ''' the latter is returned as meanTerm m. Both are divided by the weight of all values. It
        ''' then derives d = (shape²·m + shape·m - 1)/(1 - shape·m), which equals shape²·m/(1 -
        ''' shape·m) - 1, the same form as shapeA in FitDistributionParameters. It returns gradient
        ''' = 1/(d + 1) + 1/(shape + d + 1) + mean ln v.
        ''' </summary>
        Public Sub EstimateTailIndex(ByRef count As Integer, ByRef weights() As Double, ByRef values() As Double, ByRef shape As Double, ByRef gradient As Double, ByRef meanTerm As Double)

            Dim value, denominator As Double
            Dim index As Integer
            Dim logValue, term, totalWeight As Double
            Dim meanLog As Double = 0

            meanTerm = 0
            totalWeight = 0

            For index = 1 To count
                value = values(index)
                totalWeight = totalWeight + weights(index)
                ' v = 1 gives ln v = 0 and v^shape = 1, so 1 - 1/term is 0 and the value adds
                ' nothing to meanTerm.
                If (value <= 1) And (value > 0) Then
                    logValue = System.Math.Log(value)
                    meanLog = meanLog + logValue * weights(index)
                    term = System.Math.Exp(shape * logValue)
                    If (term > 0) Then
                        term = 1 - 1 / term
                        If (term <> 0) Then
                            term = logValue / term
                            meanTerm = meanTerm + term * weights(index)
                        End If
                    End If
                End If
            Next

            ' totalWeight includes values outside (0, 1], so those dilute both means. With zero
            ' total weight the sums are left undivided.
            If (totalWeight > 0) Then
                meanTerm = meanTerm / totalWeight
                meanLog = meanLog / totalWeight
            End If

            denominator = 1 - shape * meanTerm
            ' A zero first denominator, d = 0 or d = -1 each set gradient to 0; d = -1 would
            ' otherwise make 1/(d + 1) divide by zero.
            If (denominator <> 0) Then
                denominator = (shape * shape * meanTerm + shape * meanTerm - 1) / denominator
                If (denominator <> 0) Then
                    If (denominator <> -1) Then
                        gradient = 1 / (denominator + 1) + 1 / (shape + denominator + 1) + meanLog
                    Else
                        gradient = 0
                    End If
                Else
                    gradient = 0
                End If
            Else
                gradient = 0
            End If

        End Sub

    End Module
End Namespace
