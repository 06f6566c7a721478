' Computes probabilities, quantiles and power values for the normal, Student t, noncentral t, F
' and noncentral F distributions, plus normal-score coefficients, a log-factorial helper and a
' double-integral range probability. Many routines reduce to shared kernels: incomplete beta
' (BetaCdfSeries, BetaQuantileSearch), GammaMixtureCdf/GammaMixtureQuantile for the noncentral F,
' NormalCdf/NormalQuantile, and the noncentral t chain NoncentralCdf → ComputeSeriesProbability or
' ComputeNoncentralTail. Power routines first find a central critical value with a quantile
' function, then evaluate a noncentral CDF at it. ComputeProbabilities must have its grid filled
' by InitializeTables before integrating. Out-of-range inputs are answered with sentinel values
' such as 0, 999, ±999999 or −1.7E+308 rather than errors.
Option Strict Off
Option Explicit On

Imports System.Math

Namespace Reporting
Partial Module DistributionFunctions
    ''' <summary>
    ''' For each rank from 1 to halfSize, integrates x times a log-space integrand built from the
    ''' grid rows as a rectangle sum over 721 points, giving the expected value of the rank-th
    ''' largest of sampleSize standard normals. fault is 1 when sampleSize is at most 1 (scores is
    ''' allocated but left zero), 2 above 2000 (values are still computed), otherwise 0. scores is
    ''' 1-based; element 0 is never written.
    ''' </summary>
    Public Sub ComputeProbabilities(ByVal sampleSize As Integer, ByRef fault As Integer, ByRef scores As Double())
        Dim size, baseLog, logCoefficient, stepSize As Double
        ' CInt rounds halves to even, so sampleSize 5 gives 2 ranks while 7 gives 4.
        Dim halfSize As Integer = CInt(sampleSize / 2.0)
        Dim gridPoints As Integer
        Dim below, above, offset, total, exponent As Double
        Dim table(4, 721) As Double
        ' The grid must be filled before the rank loop reads rows 1–4.
        InitializeTables(table)
        ReDim scores(halfSize)
        stepSize = 0.025
        gridPoints = 721
        fault = 1
        If sampleSize <= 1 Then
            Return
        End If
        fault = 0
        If sampleSize > 2000 Then
            fault = 2
        End If
        size = sampleSize
        logCoefficient = baseLog - Log(size)
        For rank As Integer = 1 To halfSize
            ' below and above count the sample members on each side of the current rank; they
            ' weight the log upper-tail (row 3) and log lower-tail (row 4) entries.
            below = rank - 1
            above = sampleSize - rank
            ' baseLog cancels, so offset equals log(n·C(n−1, rank−1)); for n = 4, rank 2 it is log
            ' 4 − log(1/3) = log 12.
            offset = baseLog - logCoefficient
            total = 0.0
            For point As Integer = 1 To gridPoints
                ' Summing logs before Exp keeps the tail powers from underflowing for large
                ' samples.
                exponent = table(2, point) + below * table(3, point) + above * table(4, point) + offset
                total = total + Exp(exponent) * table(1, point)
            Next point
            ' Multiplying by the 0.025 grid spacing turns the sum of x·density values into the
            ' integral.
            scores(rank) = total * stepSize
            ' Adding log(rank/(n−rank)) makes the next offset larger by log((n−rank)/rank), the
            ' ratio between successive binomial coefficients.
            logCoefficient = logCoefficient + Log((below + 1.0) / above)
        Next rank
    End Sub
    '
    Public Function NormalCdf(ByVal x As Double, ByVal tail As Integer) As Double
        ' tail 1 returns the complement of the one-argument NormalCdf; every other tail value
        ' passes its result through unchanged.
        Dim probability As Double = NormalCdf(x)
        If tail = 1 Then
            probability = 1.0 - probability
        End If
        Return probability
    End Function
    '
    Public Sub InitializeTables(ByRef table As Double(,))
        Dim stepSize, logRootTwoPi, decrement, x, upperTail As Double
        Dim gridPoints As Integer
        Dim start As Double = -9.0
        '
        ' calculate initial values
        '
        stepSize = 0.025
        ' logRootTwoPi is stored negated, so row 2 is −ln√(2π) − x²/2.
        logRootTwoPi = -0.918938533
        gridPoints = 721
        x = start
        decrement = 0.41125
        For point As Integer = 1 To gridPoints
            table(1, point) = x
            table(2, point) = logRootTwoPi - x * x * 0.5
            ' Up to column 692 (x = 8.275) the tails come straight from NormalCdf; beyond it the
            ' upper-tail log is extrapolated from the value two columns back with a decrement that
            ' toggles each column, and the lower-tail log is frozen at its column-692 value.
            If point <= 692 Then
                upperTail = NormalCdf(x, 1)
                table(3, point) = Log(upperTail)
                table(4, point) = Log(1.0 - upperTail)
            Else
                table(3, point) = table(3, point - 2) - decrement
                table(4, point) = table(4, 692)
                If decrement = 0.41125 Then
                    decrement = 0.4125
                Else
                    decrement = 0.41125
                End If
            End If
            ' x is advanced after use, so column p holds −9 + (p−1)·0.025 and column 721 holds 9.
            x = start + point * stepSize
        Next point
    End Sub
    ''' <summary>
    ''' Values 0 to 6 are read from the table; from 7 up, shifted = value + 1 feeds a Stirling-type
    ''' series whose fraction expands to 1/(12z) − 1/(360z³) + 1/(1260z⁵) − 1/(1680z⁷) with z =
    ''' shifted, giving log Γ(shifted), i.e. log(value!).
    ''' </summary>
    Public Function LogFactorial(ByVal value As Integer) As Double
        Dim logRootTwoPi, result, seriesDenominator, seriesNumerator, seriesCoefficient As Double
        Dim table() As Double
        Dim shifted, inverseSquare As Double

        table = New Double() {0.0, 0.0, 0.693147180559945, 1.79175946923, 3.17805383035, 4.78749174278, 6.57925121101}

        logRootTwoPi = 0.918938533205
        seriesNumerator = 420.0
        seriesCoefficient = 14.0
        seriesDenominator = 5040.0

        If value < 0 Then
            result = 1.0
        ElseIf value < 7 Then
            result = table(value)
        Else
            ' Example: value 7 gives shifted 8, and the series evaluates log Γ(8) = log 5040 ≈
            ' 8.525.
            shifted = value + 1.0
            inverseSquare = 1.0 / (shifted * shifted)
            result = (shifted - 0.5) * Log(shifted) - shifted + logRootTwoPi + (((4.0 - 3.0 * inverseSquare) * inverseSquare - seriesCoefficient) * inverseSquare + seriesNumerator) / (seriesDenominator * shifted)
        End If

        Return result

    End Function
    ''' <summary>
    ''' Produces count symmetric scores in scores(1..count): count 0 sets only scores(0), counts 1
    ''' to 100 go to ExpandSymmetricCoefficients, and larger counts use a closed-form tail
    ''' probability per rank fed through NormalQuantile, filling the first half and mirroring it.
    ''' </summary>
    Public Sub ComputeCoefficients(ByVal count As Integer, ByRef scores As Double())
        Dim position, size, exponentSlope, exponentShift As Double
        Dim linearTerms, quadraticTerms As Double()
        Dim ratio, power As Double
        Dim offsets, scaleTerms As Double()
        Dim index As Integer
        Dim parity, firstCount, halfCount As Integer
        Dim exponent As Double
        Dim exponents As Double()
        Dim probabilities As Double()
        ReDim scores(count)
        Select Case count
            Case 0
                scores(0) = 0.0
                Exit Sub
            Case 1 To 100
                ExpandSymmetricCoefficients(count, scores)
                Exit Sub
        End Select
        ' Parity 0 is taken as even, and both halves are divided exactly so CInt never rounds.
        ' Example: count 101 gives halfCount 50, scores(101) = −scores(1) and scores(51) = 0.
        parity = SpecialFunctions.Parity(count)
        If parity = 0 Then
            halfCount = CInt(count / 2.0)
        Else
            halfCount = CInt((count - 1) / 2.0)
        End If
        ' Each array is indexed 1–4 with slot 0 unused: ranks 1–3 have their own constants and
        ' every later rank reuses slot 4.
        offsets = New Double() {0.0, 0.419885, 0.450536, 0.456936, 0.468488}
        linearTerms = New Double() {0.0, 0.112063, 0.12177, 0.239299, 0.215159}
        quadraticTerms = New Double() {0.0, 0.080122, 0.111348, -0.211867, -0.115049}
        scaleTerms = New Double() {0.0, 0.474798, 0.469051, 0.208597, 0.259784}
        exponents = New Double() {0.0, 0.282765, 0.304856, 0.407708, 0.414093}
        exponentSlope = -0.283833
        exponentShift = -0.106136
        ReDim probabilities(halfCount)
        size = count
        firstCount = 3
        If halfCount < firstCount Then
            firstCount = halfCount
        End If
        For index = 1 To firstCount
            position = index
            ' ratio is a shifted rank over a shifted size; the power term, scaled down by 1/size,
            ' corrects it into that rank's tail probability.
            ratio = (position - offsets(index)) / (size + scaleTerms(index))
            power = ratio ^ exponents(index)
            probabilities(index) = ratio + power * (linearTerms(index) + power * quadraticTerms(index)) / size
        Next index
        If halfCount <> firstCount Then
            For index = 4 To halfCount
                position = index
                ' From rank 4 on the exponent drifts with rank; for index 4 it is 0.414093 −
                ' 0.283833/3.893864 ≈ 0.341.
                exponent = exponents(4) + exponentSlope / (position + exponentShift)
                ratio = (position - offsets(4)) / (size + scaleTerms(4))
                power = ratio ^ exponent
                probabilities(index) = ratio + power * (linearTerms(4) + power * quadraticTerms(4)) / size
            Next index
        End If
        For index = 1 To halfCount
            ' A probability below 0.5 yields a negative score, which the mirrored slot then holds
            ' as positive.
            scores(index) = NormalQuantile(probabilities(index))
            scores(count - index + 1) = -scores(index)
        Next index
        If parity = 1 Then
            scores(halfCount + 1) = 0.0
        End If
    End Sub
    '
    Public Function GetCorrection(ByVal degree As Integer, ByVal df As Integer) As Double
        Dim inverseSquare As Double
        Dim means() As Double
        Dim threshold As Double
        Dim slopes() As Double
        Dim curvatures() As Double
        Dim scale, correction As Double
        '
        means = New Double() {0.0, 9.5, 28.7, 1.9, 0.0, -7.0, -6.2, -1.6}
        slopes = New Double() {0.0, -6195.0, -9569.0, -6728.0, -17614.0, -8278.0, -3570.0, 1075.0}
        curvatures = New Double() {0.0, 93380.0, 175160.0, 410400.0, 2157600.0, 2376000.0, 2065000.0, 2065000.0}
        '
        scale = 0.000001
        threshold = 0.000019
        correction = threshold
        If degree * df <> 4 Then
            correction = 0.0
            '
            ' values outside the range of application
            '
            If degree < 1 Or degree > 7 Then Return correction
            If degree <> 4 And df > 20 Then Return correction
            If degree = 4 And df > 40 Then Return correction
            inverseSquare = df
            inverseSquare = 1.0 / (inverseSquare * inverseSquare)
            ' Example: degree 1, df 10 gives inverseSquare 0.01 and (9.5 + 0.01·(−6195 +
            ' 0.01·93380))·1e-6 = −4.3112e-5; index 0 of the arrays is never read.
            correction = (means(degree) + inverseSquare * (slopes(degree) + inverseSquare * curvatures(degree))) * scale
        End If
        Return correction

    End Function
    '
    Public Function StudentTCdf(ByRef t As Double, ByRef degreesOfFreedom As Double) As Double
        Dim df, halfDf, half, probability, ratio As Double
        '
        ' Computes P(X<x) for Student's t distribution with dof degrees of freedom
        '
        df = degreesOfFreedom
        ' A zero df is nudged to 1e-7 so the beta shape and the ratio stay defined.
        If df = 0.0 Then df = 0.0000001
        If df > 10000.0 Then
            probability = NormalCdf(t)
        Else
            halfDf = df / 2.0
            half = 0.5
            ratio = df / (df + t * t)
            probability = BetaCdfSeries(ratio, halfDf, half)
            If t >= 0.0 Then
                ' This equals 1 − p/2. At t = 0 the ratio is 1, the beta value is 1 and the result
                ' is 0.5.
                probability = 1.0 - probability + probability / 2.0
            Else
                probability = probability / 2.0
            End If
        End If
        Return probability
    End Function
    '
    Public Function ComputeRangeProbability(ByRef testType As Integer, ByRef effect As Double, ByRef df As Double, ByRef alpha As Double) As Double
        Dim critical, quantile, result As Double
        If GlobalSettings.UpdateDownloadCount = 0 Then
            result = -1.7E+308
        ElseIf df >= 1.0 Then
            If df <= 500.0 Then
                Select Case testType
                    Case 0
                        ' A squared t statistic is F(1, df), so the two-sided case uses the
                        ' upper-alpha F quantile and a noncentral F with noncentrality effect².
                        critical = FQuantile(1.0 - alpha, 1.0, df)
                        result = 1.0 - BetaCdf(critical, 1.0, df, effect * effect)
                    Case 1
                        critical = ComputeQuantile(alpha, df)
                        result = NoncentralCdf(critical, df, effect)
                    Case Else
                        critical = ComputeQuantile(1.0 - alpha, df)
                        result = 1.0 - NoncentralCdf(critical, df, effect)
                End Select
                Return result
            End If
            Select Case testType
                Case 0
                    ' The statistic is treated as normal with mean effect, and two-sided power is
                    ' the mass outside ±quantile; with effect 0 and alpha 0.05 (quantile ≈ 1.96)
                    ' this reduces to 0.05.
                    quantile = NormalQuantile(1.0 - alpha / 2.0)
                    result = 1.0 - (NormalCdf(quantile - effect) - NormalCdf(-quantile - effect))
                Case 1
                    critical = NormalQuantile(alpha)
                    result = NormalCdf(critical - effect)
                Case Else
                    critical = NormalQuantile(1.0 - alpha)
                    result = 1.0 - NormalCdf(critical - effect)
            End Select
        Else
            result = -1.7E+308
        End If
        Return result

    End Function
    '
    Public Function ComputeQuantile(ByRef p As Double, ByRef df As Double) As Double
        Dim half, halfDf, betaQuantile As Double
        Dim tailFlag As Integer
        Dim probability, value, result As Double
        '
        ' check for boundary values
        '
        If p >= 1.0 Then
            result = 999999.0
        ElseIf p <= 0.0 Then
            result = 0.0
        ElseIf df > 600.0 Then
            result = NormalQuantile(p)
        ElseIf df < 0.0 Then
            result = 0.0
        Else
            half = 0.5
            halfDf = df / 2.0
            If p >= 0.5 Then
                ' Example: p = 0.975 and p = 0.025 both give 0.95 here, so their results share a
                ' magnitude and differ in sign.
                probability = 2.0 * p - 1.0
                tailFlag = 0
            Else
                tailFlag = -1
                '
                ' use right hand tail of distribution
                '
                probability = 2.0 * (1.0 - p) - 1.0
            End If
            betaQuantile = BetaQuantileSearch(probability, half, halfDf)
            ' Undoes x = t²/(t² + df).
            value = df * betaQuantile / (1.0 - betaQuantile)
            value = Sqrt(value)
            If tailFlag <> 0 Then value = -value
            result = value
        End If
        Return result

    End Function
    ''' <summary>
    ''' Same beta inversion as ComputeQuantile; the switch to the normal moves to df above 20000 and
    ''' uses NormalQuantileNewton.
    ''' </summary>
    Public Function ComputeQuantileLargeDf(ByRef p As Double, ByRef df As Double) As Double
        Dim half, halfDf, betaQuantile As Double
        Dim tailFlag As Integer
        Dim probability, value, result As Double
        '
        ' check for boundary values
        '
        If p >= 1.0 Then
            result = 999999.0
        ElseIf p <= 0.0 Then
            result = 0.0
        ElseIf df > 20000.0 Then
            result = NormalQuantileNewton(p)
        ElseIf df < 0.0 Then
            result = 0.0
        Else
            half = 0.5
            halfDf = df / 2.0
            If p >= 0.5 Then
                probability = 2.0 * p - 1.0
                tailFlag = 0
            Else
                tailFlag = -1
                '
                ' use right hand tail of distribution
                '
                probability = 2.0 * (1.0 - p) - 1.0
            End If
            betaQuantile = BetaQuantileSearch(probability, half, halfDf)
            value = df * betaQuantile / (1.0 - betaQuantile)
            value = Sqrt(value)
            If tailFlag <> 0 Then value = -value
            result = value
        End If
        Return result

    End Function
    ''' <summary>
    ''' Uses the series in ComputeSeriesProbability for |noncentrality| below 120 and the recurrence
    ''' in ComputeNoncentralTail otherwise; the recurrence needs whole df, so fractional df are
    ''' interpolated linearly between the neighbouring integers.
    ''' </summary>
    Public Function NoncentralCdf(ByRef t As Double, ByRef df As Double, ByRef noncentrality As Double) As Double
        Dim fraction, wholeDf, lowerValue, upperValue, result As Double
        '
        ' calculates the probability that a random variable from a
        ' non-central t distribution with v degrees of freedom is
        ' less than or equal to t when the noncentrality parameter
        ' is delta
        '
        If Abs(noncentrality) < 120.0 Then
            ' CDbl unboxes the Object returned by the series routine.
            result = CDbl(ComputeSeriesProbability(t, df, noncentrality))
        Else
            wholeDf = Fix(df)
            fraction = df - wholeDf
            If fraction = 0.0 Then
                result = ComputeNoncentralTail(t, df, noncentrality)
            Else
                lowerValue = ComputeNoncentralTail(t, wholeDf, noncentrality)
                upperValue = ComputeNoncentralTail(t, wholeDf + 1.0, noncentrality)
                ' Equivalent to (1 − fraction)·lower + fraction·upper; df 5.3 gives 0.7·F(5) +
                ' 0.3·F(6).
                result = (1.0 - fraction) * (lowerValue - upperValue) + upperValue
            End If
        End If
        Return result
    End Function
    '
    Public Function ComputeNoncentralTail(ByRef t As Double, ByRef df As Double, ByRef noncentrality As Double) As Double
        Dim a, b, rootB, deltaA, deltaRootB, factor, k, kMinusOne As Double
        Dim parity As Integer
        Dim result As Double
        Dim twoPi, inverseTwoPi, inverseRootTwoPi, rootTwoPi As Double
        Dim dof, sum, termEven, termOdd, limit, owen As Double
        Dim root, logGammaLower, halfDof, mean, argument, densityFactor As Double
        '
        '   to calculate the probability that a random variable from a
        '   non-central t distribution with v degrees of freedom is
        '   less than or equal to t when the noncentrality parameter
        '   is delta
        '
        If noncentrality < 0.0 Then
            ' Negative noncentrality is reflected through P(T ≤ t | δ) = 1 − P(T ≤ −t | −δ), so
            ' the main body only sees δ ≥ 0.
            result = 1.0 - ComputeNoncentralTail(-t, df, -noncentrality)
        Else
            '
            ' initialise
            '
            twoPi = 6.28318530717958
            inverseTwoPi = 1.0 / twoPi
            inverseRootTwoPi = 1.0 / Sqrt(twoPi)
            rootTwoPi = 1.0 / inverseRootTwoPi
            dof = df
            ' Above 1400 df the statistic is approximated as normal with mean
            ' δ·√(df/2)·Γ((df−1)/2)/Γ(df/2) and variance df(1+δ²)/(df−2) − mean²; the LogGamma
            ' difference keeps the gamma ratio from overflowing.
            If df > 1400.0 Then
                '
                ' get tail for large df
                '
                root = Sqrt(0.5 * dof)
                argument = 0.5 * (dof - 1.0)
                logGammaLower = SpecialFunctions.LogGamma(argument)
                halfDof = 0.5 * dof
                mean = root * Exp(logGammaLower - SpecialFunctions.LogGamma(halfDof)) * noncentrality
                argument = (t - mean) / Sqrt(dof * (1.0 + noncentrality * noncentrality) / (dof - 2.0) - mean * mean)
                result = NormalCdf(argument)
            Else
                ' parity selects the even-df closed form or the odd-df form with Owen's T; calls
                ' from NoncentralCdf pass only whole df.
                parity = CInt(df Mod 2.0)
                a = t / Sqrt(dof)
                ' a = t/√df and b = df/(df + t²) are the arguments shared by the recurrences and
                ' OwensTFunction.
                b = dof / (dof + t * t)
                rootB = Sqrt(b)
                deltaA = noncentrality * a
                deltaRootB = noncentrality * rootB
                sum = 0.0
                ' With one df the finite sum is empty, leaving only the normal tail and the
                ' OwensTFunction term.
                If df = 1.0 Then
                    result = 1.0 - NormalCdf(deltaRootB) + 2.0 * (sum + OwensTFunction(deltaRootB, a))
                Else
                    densityFactor = a * rootB * Exp(-0.5 * deltaRootB * deltaRootB)
                    argument = a * deltaRootB
                    ' termEven and termOdd seed two interleaved recurrences; only the one matching
                    ' the df parity is accumulated.
                    termEven = densityFactor * NormalCdf(argument) * inverseRootTwoPi
                    termOdd = b * deltaA * termEven
                    termOdd = termOdd + b * a * inverseTwoPi * Exp(-0.5 * noncentrality * noncentrality)
                    If parity = 0 Then sum = termEven
                    If parity = 1 Then sum = termOdd
                    ' The loop makes one pass per even index from 2 up to df − 2, advancing k by 2
                    ' each pass.
                    If df >= 4.0 Then
                        limit = df - 2.0
                        factor = 1.0
                        k = 2.0
                        For index As Integer = 2 To CInt(limit) Step 2
                            kMinusOne = k - 1.0
                            termEven = b * (deltaA * factor * termOdd + termEven) * kMinusOne / k
                            factor = 1.0 / (factor * kMinusOne)
                            termOdd = b * (deltaA * factor * termEven + termOdd) * k / (k + 1.0)
                            If parity = 0 Then sum = sum + termEven
                            If parity = 1 Then sum = sum + termOdd
                            factor = 1.0 / (factor * k)
                            k = k + 2.0
                        Next index
                    End If
                    ' Even df scale the sum by √(2π) and add it to the upper normal tail at δ; odd
                    ' df add twice the sum plus the Owen's T term to the tail at δ√b.
                    If parity = 0 Then
                        result = 1.0 - NormalCdf(noncentrality) + sum * rootTwoPi
                    Else
                        owen = OwensTFunction(deltaRootB, a)
                        result = 1.0 - NormalCdf(deltaRootB) + 2.0 * (sum + owen)
                    End If
                End If
            End If
        End If
        Return result
    End Function
    '
    Public Function ComputeSeriesProbability(ByRef t As Double, ByRef df As Double, ByRef noncentrality As Double) As Object
        Dim a, b, logBeta, tail, errorBound, tolerance, maxIterations As Double
        Dim x, logX, lambda, logLambda, logP, logQ, p, q, remaining, oneMinusX As Double
        Dim logGammaB, logGammaAB, work, xOdd, xEven, gOdd, gEven, bLogOneMinusX As Double
        Dim rootTwoOverPi, logRootPi, probability, del, counter, tSquared As Double
        Dim negativeDelta, negativeT As Integer
        '
        ' Algorithm AS 243  Appl. Statist. (1989) VOL. 38, NO. 1
        '
        maxIterations = 10000.0
        ' Iteration stops once the error bound falls to GlobalSettings.PlotRatio or after 10000
        ' terms; SolveForNoncentrality uses the same setting as its tolerance.
        tolerance = GlobalSettings.PlotRatio
        rootTwoOverPi = 0.797884560802865
        logRootPi = 0.5723649429247
        probability = 0.0
        If df > 0.0 Then
            ' A negative t is handled by flipping δ here and taking the complement at the end, so
            ' the series runs on |t|.
            If t < 0.0 Then
                negativeT = -1
                del = -noncentrality
            Else
                del = noncentrality
                negativeT = 0
            End If
            If del < 0.0 Then
                negativeDelta = -1
                del = -del
            Else
                negativeDelta = 0
            End If
            counter = 1.0
            tSquared = t * t
            x = tSquared / (tSquared + df)
            ' x is zero when t is zero; then the series is skipped and the result is 1 −
            ' NormalCdf(δ).
            If x > 0.0 Then
                logX = Log(x)
                If del <> 0.0 Then
                    lambda = del * del
                    logLambda = Log(lambda)
                    logP = Log(0.5) - 0.5 * lambda
                    logQ = Log(rootTwoOverPi) + logP + Log(del)
                    p = Exp(logP)
                    q = Exp(logQ)
                    If negativeDelta <> 0 Then
                        q = -q
                    End If
                Else
                    ' With δ = 0, Log(0) gives negative infinity, so every later p and q computes
                    ' as zero and only the first term 0.5·xOdd contributes.
                    lambda = 0.0
                    logLambda = Log(lambda)
                    logP = Log(0.5)
                    logQ = Log(0.0)
                    p = 0.5 * Exp(0.0)
                    q = 0.0
                End If
                ' remaining is the Poisson mass not yet used, which bounds the error of stopping
                ' early.
                remaining = 0.5 - p
                a = 0.5
                b = 0.5 * df
                oneMinusX = 1.0 - x
                logGammaB = SpecialFunctions.LogGamma(b)
                work = a + b
                logGammaAB = SpecialFunctions.LogGamma(work)
                ' logBeta is log B(1/2, df/2), with ln√π standing for log Γ(1/2).
                logBeta = logRootPi + logGammaB - logGammaAB
                xOdd = BetaCdfSeries(x, a, b)
                bLogOneMinusX = b * Log(oneMinusX)
                gOdd = Log(2.0) + bLogOneMinusX + a * logX - logBeta
                ' xEven starts as the beta value at shape 1, whose closed form is 1 − (1 − x)^b.
                xEven = 1.0 - (oneMinusX ^ b)
                gEven = Log(b) + logX + bLogOneMinusX
                probability = p * xOdd + q * xEven
                '
                '   iterate until sufficient precision
                '
                Do
                    a = a + 1.0
                    xOdd = xOdd - Exp(gOdd)
                    xEven = xEven - Exp(gEven)
                    work = a + b
                    gOdd = gOdd + logX + Log((work - 1.0) / a)
                    gEven = gEven + logX + Log((work - 0.5) / (a + 0.5))
                    work = counter + counter
                    logP = logP + logLambda - Log(work)
                    logQ = logQ + logLambda - Log(work + 1.0)
                    p = Exp(logP)
                    q = Exp(logQ)
                    If negativeDelta <> 0 Then
                        q = -q
                    End If
                    remaining = remaining - p
                    counter = counter + 1.0
                    probability = probability + p * xOdd + q * xEven
                    ' The bound is twice the unused mass times the next odd beta value.
                    errorBound = remaining * (xOdd - Exp(gOdd))
                    errorBound = errorBound + errorBound
                Loop While errorBound > tolerance And counter <= maxIterations
            End If
            If negativeDelta = -1 Then
                del = -del
            End If
            ' The normal tail at the signed δ completes the distribution function.
            tail = 1.0 - NormalCdf(del)
            probability = probability + tail
            If negativeT <> 0 Then
                probability = 1.0 - probability
            End If
            ' Clamping keeps the result a valid probability; df ≤ 0 skips everything and returns
            ' 0.
            If probability < 0.0 Then
                probability = 0.0
            End If
            If probability > 1.0 Then
                probability = 1.0
            End If
        End If
        Return probability

    End Function
    ''' <summary>
    ''' Brackets the root by stepping t in units of 2 from 3, then bisects until NoncentralCdf is
    ''' within GlobalSettings.PlotRatio of p or 1000 evaluations are used; p below 0 or df ≤ 0
    ''' returns −999999 and p above 1 returns 999999.
    ''' </summary>
    Public Function SolveForNoncentrality(ByRef p As Double, ByRef df As Double, ByRef noncentrality As Double) As Double
        '
        '   This function inverts the cumulative noncentral t distribution:
        '   returns t for prob(t|v,delta) = p
        '
        Dim probability, t, lower, upper As Double
        Dim evaluations, maxEvaluations As Integer
        Dim result As Double
        '
        ' check for scalar relations
        '
        If p < 0.0 Or df <= 0.0 Then
            result = -999999.0
        ElseIf p > 1.0 Then
            result = 999999.0
        Else
            maxEvaluations = 1000
            '
            ' use t as first approx
            '
            t = 3.0
            probability = NoncentralCdf(t, df, noncentrality)
            evaluations = evaluations + 1
            ' When the first value is too small, t climbs 7, 9, 11, … until the probability
            ' reaches p; lower stays at 3, which lies below the root because the CDF increases in
            ' t.
            If probability < p Then
                lower = t
                upper = t + 2.0
                '
                ' up for second point
                '
                Do While probability < p
                    t = upper + 2.0
                    probability = NoncentralCdf(t, df, noncentrality)
                    evaluations = evaluations + 1
                    upper = t
                Loop
            ElseIf probability > p Then
                upper = t
                lower = t
                '
                ' down for second point
                '
                Do While probability > p
                    t = lower - 2.0
                    probability = NoncentralCdf(t, df, noncentrality)
                    evaluations = evaluations + 1
                    lower = t
                Loop
            Else
                upper = t
                lower = t
            End If
            ' Evaluations made while bracketing count toward the 1000 limit.
            Do While Abs(p - probability) > GlobalSettings.PlotRatio And evaluations <= maxEvaluations
                t = (upper + lower) / 2.0
                probability = NoncentralCdf(t, df, noncentrality)
                evaluations = evaluations + 1
                If probability < p Then
                    lower = t
                ElseIf probability > p Then
                    upper = t
                Else
                    ' An exact hit collapses the bracket onto t, and the loop exits on its next
                    ' test.
                    lower = t
                    upper = t
                End If
            Loop
            result = t
        End If
        Return result
    End Function
    ''' <summary>
    ''' When df1 exceeds df2 the dfs are swapped and f inverted, using F(f; d1, d2) = 1 − F(1/f; d2,
    ''' d1). Example: df1 10, df2 5, f 2 become 5, 10 and 0.5, x = 2.5/12.5 = 0.2, and the result is
    ''' the complement of the beta value at 0.2. Nonpositive df return 1; f ≤ 0 returns 0.
    ''' </summary>
    Public Function FDistributionCdf(ByRef f As Double, ByRef df1 As Double, ByRef df2 As Double) As Double
        Dim first, second, value, result As Double
        Dim x, halfFirst, halfSecond, probability As Double
        '
        ' check for scalar relations
        '
        If df1 <= 0.0 Or df2 <= 0.0 Then
            result = 1.0
        ElseIf f <= 0.0 Then
            result = 0.0
        Else
            first = df1
            second = df2
            value = f
            If first > second Then
                SpecialFunctions.Swap(first, second)
                value = 1.0 / value
            End If
            x = first * value / (second + first * value)
            halfFirst = first / 2.0
            halfSecond = second / 2.0
            probability = BetaCdfSeries(x, halfFirst, halfSecond)
            ' df1 differs from first only after a swap, which is why the complement is taken here.
            If df1 <> first Then
                probability = 1.0 - probability
            End If
            result = probability
        End If
        Return result
    End Function
    '
    Public Function FQuantile(ByRef p As Double, ByRef df1 As Double, ByRef df2 As Double) As Double
        Dim betaQuantile, halfFirst, halfSecond As Double
        Dim quantile As Double
        '
        quantile = 0.0
        '        check for scalar relations
        If Not (p <= 0.0 Or df1 <= 0.0 Or df2 <= 0.0) Then
            If p >= 1.0 Then
                quantile = 999.0
            Else
                halfFirst = df1 / 2.0
                halfSecond = df2 / 2.0
                betaQuantile = BetaQuantileSearch(p, halfFirst, halfSecond)
                If betaQuantile < 1.0 Then
                    quantile = df2 * betaQuantile / (df1 * (1.0 - betaQuantile))
                Else
                    quantile = 999.0
                End If
            End If
        End If
        Return quantile

    End Function
    ''' <summary>
    ''' Power of an F test: the central upper-alpha critical value comes from FQuantile, and the
    ''' noncentral F distribution at that point, with noncentrality df1·effect, is complemented;
    ''' invalid arguments give 0.
    ''' </summary>
    Public Function NoncentralFPower(ByRef effect As Double, ByRef df1 As Double, ByRef df2 As Double, ByRef factor As Double, ByRef alpha As Double) As Double
        Dim critical, power As Double
        '
        If df1 <= 0.0 Or df2 <= 0.0 Or effect < 0.0 Or factor <= 0.0 Or alpha <= 0.0 Or alpha >= 1.0 Then
            power = 0.0
        Else
            critical = FQuantile(1.0 - alpha, df1, df2)
            power = 1.0 - BetaCdf(critical, df1, df2, df1 * effect)
        End If
        Return power
    End Function
    ''' <summary>
    ''' Takes an F value f: converts it to the beta argument df1·f/(df1·f + df2) and passes it with
    ''' shapes df1/2, df2/2 and the noncentrality to GammaMixtureCdf; invalid arguments return 0.
    ''' </summary>
    Public Function BetaCdf(ByRef f As Double, ByRef df1 As Double, ByRef df2 As Double, ByRef noncentrality As Double) As Double
        Dim halfFirst, halfSecond, probability, result As Double
        Dim x As Double
        '
        If f < 0.0 Or df1 <= 0.0 Or df2 <= 0.0 Or noncentrality < 0.0 Then
            result = 0.0
        Else
            halfFirst = df1 / 2.0
            halfSecond = df2 / 2.0
            x = df1 * f
            If x + df2 > 0.0 Then
                x = x / (x + df2)
                probability = GammaMixtureCdf(x, halfFirst, halfSecond, noncentrality)
            Else
                probability = 1.0
            End If
            result = probability
        End If
        Return result
    End Function
    '
    Public Function ComputeRatio(ByRef p As Double, ByRef df1 As Double, ByRef df2 As Double, ByRef noncentrality As Double) As Object
        Dim betaQuantile, halfFirst, halfSecond As Double
        Dim result As Object
        '
        '   check for scalar relations
        '
        If p <= 0.0 Or df1 <= 0.0 Or df2 <= 0.0 Or noncentrality < 0.0 Then
            result = 0.0
        ElseIf p >= 1.0 Then
            result = 999999
        Else
            halfFirst = df1 / 2.0
            halfSecond = df2 / 2.0
            betaQuantile = GammaMixtureQuantile(p, halfFirst, halfSecond, noncentrality)
            If 1.0 - betaQuantile <> 0.0 Then
                result = df2 / df1 * betaQuantile / (1.0 - betaQuantile)
            Else
                result = 0.0
            End If
        End If
        Return result
    End Function
    '
    Public Function EvaluateQuadratureProbability(ByRef q As Double, ByRef groups As Double, ByRef df As Double) As Double
        Dim survival, rangeProbability, effectiveDf, limit, underflowLimit As Double
        Dim outerIndex As Integer
        Dim innerWeight As Double
        Dim innerPoints As Integer
        Dim innerStep, innerStart, innerEnd As Double
        Dim innerIndex As Integer
        Dim logConstant, logDensityConstant, logGroups, outerWeight As Double
        Dim outerPoints As Integer
        Dim outerStep, lowerLimit, upperLimit, innerSum, logInnerTerm, innerTerm, halfWidth, logTerm, outerTerm, result As Double
        Dim logConstantBase, work, total, abscissa, ratio, logTotal, innerAbscissa As Double
        '
        If df <= 4.0 And groups > 20.0 Then
            outerPoints = 33
            innerPoints = 33
        Else
            outerPoints = 33
            innerPoints = 17
        End If
        If q <= 0.0 Then
            result = 1.0
        Else
            logDensityConstant = -0.918938533204672
            ' Terms whose log lies below −90 are treated as zero instead of calling Exp.
            underflowLimit = 90.0
            logConstantBase = Log(2.0) + df * Log(Sqrt(3.14159265358979 * df) / 4.0)
            work = df / 2.0
            logConstant = logConstantBase - SpecialFunctions.LogGamma(work)
            ' effectiveDf caps df at 100·ln(q + 1) when sizing the outer window; for q = 3 and df
            ' = 20 the cap is about 138.6, so 20 is used.
            limit = Log(q + 1.0) * 100.0
            If df <= limit Then
                effectiveDf = df
            Else
                effectiveDf = limit
            End If
            ' Continuing that example: 5.2 + 1.5 − ln 20 − 1/√3 ≈ 3.13, so the window becomes [0,
            ' 6.13] after clipping and the outer step is about 0.19.
            halfWidth = 5.2 + q * 0.5 - Log(effectiveDf) - 1.0 / Sqrt(q)
            If halfWidth < 0.0 Or q < 1.0 Then
                result = 1.0 - SumLatticeTerms(q, groups, df)
            Else
                ' A minimum half-width of 0.15 keeps the window from collapsing.
                If halfWidth < 0.15 Then
                    halfWidth = 0.15
                End If
                lowerLimit = q - halfWidth
                If lowerLimit < 0.0 Then
                    lowerLimit = 0.0
                End If
                upperLimit = q + halfWidth
                outerStep = (upperLimit - lowerLimit) / (outerPoints - 1)
                outerWeight = 0.0
                total = 0.0
                For outerIndex = 2 To outerPoints
                    abscissa = lowerLimit + outerStep * (outerIndex - 1.0)
                    ratio = abscissa / q
                    ' logTerm is df times the log of a scaled density in abscissa/q, kept in logs
                    ' until the survival factor is added.
                    logTerm = (logDensityConstant - ratio * ratio / 2.0 + Log(4.0 * ratio)) * df
                    innerSum = 0.0
                    ' The inner integral covers [w/2, w/2 + 8] with integrand 2·groups·φ(z)·(Φ(z)
                    ' − Φ(z − w))^(groups − 1); logGroups supplies the 2·groups factor.
                    innerStart = abscissa / 2.0
                    innerEnd = innerStart + 8.0
                    innerStep = (innerEnd - innerStart) / (innerPoints - 1.0)
                    innerWeight = 0.0
                    logGroups = Log(groups + groups)
                    For innerIndex = 1 To innerPoints
                        innerAbscissa = (innerIndex - 1.0) * innerStep + innerStart
                        innerTerm = 0.0
                        rangeProbability = NormalCdf(innerAbscissa) - NormalCdf(innerAbscissa - abscissa)
                        If rangeProbability > 0.0 Then
                            logInnerTerm = logDensityConstant - innerAbscissa * innerAbscissa / 2.0 + Log(rangeProbability) * (groups - 1.0) + logGroups
                            If logInnerTerm + underflowLimit > 0.0 Then
                                innerTerm = Exp(logInnerTerm)
                            End If
                        End If
                        ' Weights follow Simpson's 1, 4, 2, 4, …, 4, 1: index 2 gets 4, after
                        ' which the weight flips between 2 and 4 based on its previous value,
                        ' which works because it is reassigned on every pass.
                        If innerIndex = 1 Or innerIndex = innerPoints Then
                            innerWeight = 1.0
                        ElseIf innerIndex = 2 Or innerWeight = 2.0 Then
                            innerWeight = 4.0
                        Else
                            innerWeight = 2.0
                        End If
                        If rangeProbability > 0.0 Then
                            innerSum = innerSum + innerWeight * innerTerm
                        End If
                    Next innerIndex
                    innerSum = innerStep * innerSum / 3.0
                    work = abscissa / 2.0
                    ' Adding (2Φ(w/2) − 1)^groups, the chance that all groups values fall within
                    ' ±w/2, completes the range probability.
                    innerSum = innerSum + (2.0 * (NormalCdf(work) - 0.5)) ^ groups
                    outerTerm = 0.0
                    ' survival is the chance that the range exceeds w, divided by w; it enters the
                    ' log term only when positive.
                    survival = (1.0 - innerSum) / abscissa
                    If survival > 0.0 Then
                        logTerm = logTerm + Log(survival)
                        If logTerm + underflowLimit > 0.0 Then
                            outerTerm = Exp(logTerm)
                        End If
                    End If
                    ' Same Simpson weighting as the inner loop.
                    If outerIndex = 1 Or outerIndex = outerPoints Then
                        outerWeight = 1.0
                    ElseIf outerIndex = 2 Or outerWeight = 2.0 Then
                        outerWeight = 4.0
                    Else
                        outerWeight = 2.0
                    End If
                    total = total + outerWeight * outerTerm
                Next outerIndex
                ' The outer sum is scaled by step/3 and exp(logConstant) while still in logs; a
                ' zero total or step leaves 0.
                If total > 0.0 And outerStep > 0.0 Then
                    logTotal = Log(outerStep) + Log(total) - Log(3.0) + logConstant
                    total = Exp(logTotal)
                Else
                    total = 0.0
                End If
                If total < 0.0 Then
                    total = 0.0
                End If
                If total > 1.0 Then
                    total = 1.0
                End If
                result = total
            End If
        End If
        Return result
    End Function
End Module
End Namespace
