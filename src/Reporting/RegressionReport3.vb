' Statistical routines for a regression report: bootstrap confidence limits from resampled values,
' weighted linear or quadratic least-squares fits, and Pearson and Kendall correlation tests and
' intervals. The correlation routines follow one pattern. They screen for the -1.7E+308 marker, a
' perfect correlation or too few cases, and write -1.7E+308 into any output they cannot compute.
' They then work on the Fisher scale 0.5*Log((1+r)/(1-r)) with normal or Student t functions from
' DistributionFunctions. Results come back through ByRef arguments, except in CorrelationZScore,
' and the loops read arrays from index 1.
Imports System.Math

Namespace Reporting
Partial Module RegressionReport3

    ''' <summary>
    ''' Takes the first count entries of detail.X and stores their mean and standard deviation, then
    ''' sorts them. For each of alphas(1..alphaCount) it stores one limit pair in detail.LCL and
    ''' detail.UCL. percentileMethod is only passed on to StatisticsCalc.InterpolatedPercentile.
    ''' intervalMethod 0 keeps the raw percentiles, and any other value reflects them around
    ''' detail.Value.
    ''' </summary>
    Public Sub ComputeBootLimits(ByRef count As Integer, ByRef alphaCount As Integer, ByRef percentileMethod As Integer, ByRef intervalMethod As Integer, ByRef alphas As Double(), ByRef detail As AnalysisModels.BootDetailType)


        Dim alpha As Double
        Dim index As Integer, lowIndex As Integer, highIndex As Integer

        Dim lowerValue As Double, mean As Double

        Dim nm1 As Double = 0.0, delta As Double
        Dim nm2 As Double
        Dim halfCount As Integer

        Dim m2 As Double = 0.0, z As Double
        mean = 0.0

        ' One-pass running mean and sum of squared deviations. At the k-th value, delta = (x -
        ' mean)/k and m2 grows by (k-1)*delta*(x - old mean). Example with X = 2, 4: mean starts
        ' at 2, then z = 2, delta = 1, mean = 3 and m2 = 1*1*2 = 2, so S = Sqrt(2/1) ≈ 1.414.
        For index = 1 To count
            z = detail.X(index)
            If index > 1 Then
                nm2 = nm1
                nm1 += 1
                z = z - mean
                delta = z / nm1
                mean += delta
                m2 = m2 + nm2 * delta * z
            Else
                nm1 = 1.0
                mean = z
            End If
        Next index

        detail.Mean = mean
        ' nm1 ends equal to count, so with fewer than two values there is no n-1 divisor and S is
        ' set to 0.
        If nm1 >= 2 Then
            detail.S = Sqrt(Abs(m2 / (nm1 - 1.0)))
        Else
            detail.S = 0.0
        End If


        'This sorting is essential unless it's already sorted

        ArraySorter.SortLeadingDoubles(count, detail.X)

        halfCount = CInt(count / 2)
        ' ReDim drops earlier limits and sizes both arrays 0..alphaCount, and only indexes
        ' 1..alphaCount are filled.
        ReDim detail.LCL(alphaCount)
        ReDim detail.UCL(alphaCount)
        For index = 1 To alphaCount
            alpha = alphas(index)
            ' Levels above one half are folded to their two-sided error rate, so 0.95 and 0.05
            ' give the same interval.
            If alpha > 0.5 Then alpha = 1.0 - alpha
            ' The tails hold fewer than two points when 2/n exceeds alpha. Example: n = 20 gives
            ' 0.1 > 0.05, so both limits get -1.7E+308. n = 100 gives 0.02, so the 0.025 and 0.975
            ' percentiles are used. With count 0, 2/0 is infinite and also takes this branch.
            If 2.0 / nm1 > alpha Then
                'Easy to show that with a small sample size, the quantiles can not
                'be contained in a 2/n% conf int.

                lowIndex = 0
                highIndex = 0
                detail.LCL(index) = -1.7E+308
                detail.UCL(index) = -1.7E+308
            Else
                lowerValue = StatisticsCalc.InterpolatedPercentile(percentileMethod, alpha / 2, count, detail.X)

                ' mean is reused here to hold the upper percentile. detail.Mean was already
                ' stored, so the running mean is no longer needed.
                mean = StatisticsCalc.InterpolatedPercentile(percentileMethod, 1.0 - alpha / 2.0, count, detail.X)

                If intervalMethod = 0 Then
                    detail.LCL(index) = lowerValue
                    detail.UCL(index) = mean
                Else
                    ' Reflected interval, clamped to [detail.Min, detail.Max]. Example: Value 10,
                    ' percentiles 8 and 13 give LCL = 20 - 13 = 7 and UCL = 20 - 8 = 12, each then
                    ' pulled inside the Min..Max range.
                    detail.LCL(index) = 2.0 * detail.Value - mean
                    If detail.LCL(index) < detail.Min Then detail.LCL(index) = detail.Min
                    If detail.LCL(index) > detail.Max Then detail.LCL(index) = detail.Max
                    detail.UCL(index) = 2.0 * detail.Value - lowerValue
                    If detail.UCL(index) < detail.Min Then detail.UCL(index) = detail.Min
                    If detail.UCL(index) > detail.Max Then detail.UCL(index) = detail.Max
                End If
            End If
        Next index

    End Sub

    ''' <summary>
    ''' Weighted least-squares fit over count cases. Case row reads its data from xValues(rows(row))
    ''' and yValues(rows(row)), but its weight from weights(row) by position. order 2 fits intercept
    ''' + slope*x + quadratic*x^2, and any other order fits a line with quadratic = 0. When the
    ''' weighted spread is at or below tolerance, the fit falls back to a line or to the weighted
    ''' mean.
    ''' </summary>
    Public Sub FitWeightedRegression(ByRef count As Integer, ByRef order As Integer, ByRef xValues As Double(), ByRef yValues As Double(), ByRef weights As Double(), ByRef rows As Integer(), ByRef intercept As Double, ByRef slope As Double, ByRef quadratic As Double)

        ' The threshold comes from GlobalSettings.ChartScale and is floored at 1e-20, so it is
        ' never zero or negative. It is compared with raw weighted sums, so it depends on the
        ' scale of the data.
        Dim tolerance As Double = GlobalSettings.ChartScale
        If tolerance < 0.00000000000000000001 Then
            tolerance = 0.00000000000000000001
        End If

        'intercept, slope, quadratic term

        'Quadratic fit
        If order = 2 Then
            Dim y As Double, ix As Integer, row As Integer, cnt As Double

            Dim sumx As Double, sumx2 As Double, sumyx As Double
            Dim wt As Double 'Weight
            Dim xi As Double 'x at the current row
            Dim yi As Double 'y at the current row
            Dim xxi As Double

            Dim t As Double ' Squared deviation from x mean less its weighted mean
            Dim s As Double ' Deviation from y mean
            Dim u As Double ' Deviation from x mean

            Dim Sxx As Double
            Dim Sxu As Double
            Dim Suu As Double
            Dim Sy As Double
            Dim D1 As Double

            sumx = 0.0
            sumx2 = 0.0
            cnt = 0.0
            sumyx = 0.0

            'Compute the mean

            For row = 1 To count
                ' ix selects the data point, while row stays the position used for the weight.
                ix = rows(row)

                wt = weights(row)
                xi = xValues(ix)
                yi = yValues(ix)
                xxi = wt * xi
                sumx += xxi
                sumx2 += xxi * xi
                sumyx += wt * yi
                cnt += wt
            Next row

            ' A total weight at or below tolerance leaves nothing to fit, so all three
            ' coefficients are set to 0.
            If cnt > tolerance Then
                sumyx = sumyx / cnt
                sumx = sumx / cnt
                sumx2 = sumx2 / cnt

                Sxx = 0.0
                Sxu = 0.0
                Suu = 0.0
                Sy = 0.0
                D1 = 0.0

                For row = 1 To count

                    ix = rows(row)

                    wt = weights(row)
                    xi = xValues(ix)
                    yi = yValues(ix)
                    u = xi - sumx
                    ' t is the centred square minus the weighted variance of x, so t has weighted
                    ' mean zero. The normal equations in u and t then separate from the intercept,
                    ' which is just the weighted mean of y.
                    t = u * u - (sumx2 - sumx * sumx)
                    s = yi - sumyx
                    Sxx += wt * u * u
                    Sxu += wt * u * t
                    Suu += wt * t * t
                    Sy += wt * u * s
                    D1 += wt * t * s
                Next row

                ' y now holds the determinant of the 2x2 system [Sxx Sxu; Sxu Suu]. The next two
                ' lines solve that system by Cramer's rule.
                y = Sxx * Suu - Sxu * Sxu

                If y > tolerance Then
                    slope = (Suu * Sy - Sxu * D1) / y
                    quadratic = (Sxx * D1 - Sxu * Sy) / y
                    ' Converts from the centred basis back to raw x. Expanding b*u + c*(u^2 - v)
                    ' with u = x - m gives the x coefficient b - 2cm. The constant becomes mean(y)
                    ' - (b - 2cm)*m - c*mean(x^2), which is the next line.
                    slope = slope - 2.0 * quadratic * sumx
                    intercept = sumyx - (slope * sumx) - (quadratic * sumx2)
                ElseIf Sxx > tolerance Then
                    quadratic = 0
                    If Abs(Sxx) > tolerance Then
                        slope = Sy / Sxx
                        intercept = sumyx - slope * sumx
                    Else
                        intercept = sumyx
                        slope = 0.0
                    End If
                Else
                    intercept = sumyx
                    slope = 0
                    quadratic = 0
                End If
            Else
                intercept = 0
                slope = 0
                quadratic = 0
            End If

        Else
            'Linear fit
            Dim ix As Integer, row As Integer, cnt As Double

            Dim sumx As Double, sumyx As Double
            Dim wt As Double 'Weight
            Dim xi As Double 'x at the current row
            Dim yi As Double 'y at the current row
            Dim xxi As Double

            Dim t As Double ' Deviation from x mean
            Dim s As Double ' Deviation from y mean

            Dim Sxx As Double
            Dim Sxy As Double

            quadratic = 0
            sumx = 0.0
            cnt = 0.0
            sumyx = 0.0

            'Compute the mean

            For row = 1 To count

                ix = rows(row)
                wt = weights(row)
                xi = xValues(ix)
                yi = yValues(ix)
                sumx += wt * xi

                sumyx += wt * yi
                cnt += wt
            Next row

            If cnt > tolerance Then

                sumyx = sumyx / cnt
                sumx = sumx / cnt

                Sxx = 0.0
                Sxy = 0.0

                For row = 1 To count

                    ix = rows(row)
                    wt = weights(row)
                    xi = xValues(ix)
                    yi = yValues(ix)
                    t = xi - sumx
                    s = yi - sumyx
                    xxi = wt * t
                    Sxx += xxi * t
                    Sxy += xxi * s
                Next row

                ' Example with unit weights, x = 1, 2, 3 and y = 2, 4, 6: the means are 2 and 4,
                ' Sxx = 2 and Sxy = 4, so slope = 2 and intercept = 0. With no spread in x, a flat
                ' line at the weighted mean is returned.
                If Sxx > tolerance Then
                    slope = Sxy / Sxx
                    intercept = sumyx - slope * sumx
                Else
                    intercept = sumyx
                    slope = 0.0
                End If
            Else
                intercept = 0.0
                slope = 0.0
            End If

        End If

    End Sub

    ''' <summary>
    ''' Gives Pearson's t statistic and two-sided p. It also gives a Fisher-z confidence interval
    ''' and, unless skipExact is nonzero, exact limits found by bisection. The calls are qualified
    ''' with DistributionFunctions, so they reach that module's ComputeTailProbability and not this
    ''' module's three-argument sub.
    ''' </summary>
    Public Sub ComputeCorrelationBounds(ByRef count As Double, ByRef correlation As Double, ByRef alpha As Double, ByRef exactLower As Double, ByRef exactUpper As Double, ByRef fisherLower As Double, ByRef fisherUpper As Double, ByRef tValue As Double, ByRef pValue As Double, ByRef tolerance As Double, ByRef skipExact As Integer)

        ' Missing input, perfect correlation and count of 3 or less all end early. At ±1 the
        ' interval collapses to that value with p = 0. Otherwise every output gets -1.7E+308.
        If correlation = -1.7E+308 Then
            exactLower = -1.7E+308
            exactUpper = -1.7E+308
            fisherLower = -1.7E+308
            fisherUpper = -1.7E+308
            tValue = -1.7E+308
            pValue = -1.7E+308
            Exit Sub

        ElseIf correlation >= 1 Then
            exactLower = 1.0
            exactUpper = 1.0
            fisherLower = 1.0
            fisherUpper = 1.0
            tValue = -1.7E+308
            pValue = 0.0
            Exit Sub

        ElseIf correlation <= -1 Then
            exactLower = -1.0
            exactUpper = -1.0
            fisherLower = -1.0
            fisherUpper = -1.0
            tValue = -1.7E+308
            pValue = 0.0
            Exit Sub

        ElseIf count <= 3 Then
            exactLower = -1.7E+308
            exactUpper = -1.7E+308
            fisherLower = -1.7E+308
            fisherUpper = -1.7E+308
            tValue = -1.7E+308
            pValue = -1.7E+308
            Exit Sub

        End If

        Dim fisherZ As Double
        Dim iteration As Integer
        Dim x2 As Double, fs As Double

        Dim delta As Double
        Dim hdf As Double, stat As Double
        Dim tdelta As Double
        Dim stcl As Double
        Dim stcu As Double

        If count >= 3 Then
            'Compute Variance and standard error 
            'of the Product Moment Correlation Coefficient, Pearsons R
            tValue = Sqrt((Abs(1.0 - correlation * correlation)) / (count - 2.0))
            If tValue > 0 Then
                tValue = Abs(correlation) / tValue
                'Compute the two sided P value.
                pValue = (1.0 - DistributionFunctions.StudentTCdf(tValue, count - 2.0)) * 2.0
            Else
                tValue = -1.7E+308
                pValue = -1.7E+308
            End If

        Else
            tValue = -1.7E+308
            pValue = -1.7E+308
        End If


        'Confidence limits are obtained using the Fisher transformation of the correlation


        x2 = alpha / 2
        ' Fisher z with standard error 1/Sqrt(n-3). Example: r = 0.6 gives 0.5*Log(4) ≈ 0.693, and
        ' n = 28 gives fs = 0.2.
        fisherZ = Log((1 + correlation) / (1 - correlation)) / 2
        fs = Sqrt(1 / (count - 3))

        ' Abs makes the multiplier positive whichever tail NormalQuantile returns. alpha = 0.05
        ' gives about 1.96, so the example bounds are 0.693 ± 0.392 before ApplyTransform(3, ...)
        ' maps them back.
        stat = Abs(DistributionFunctions.NormalQuantile(x2))

        stcl = fisherZ - stat * fs
        stcu = fisherZ + stat * fs
        fisherLower = SpecialFunctions.ApplyTransform(3, stcl)
        fisherUpper = SpecialFunctions.ApplyTransform(3, stcu)


        ' With skipExact nonzero, exactLower and exactUpper keep whatever the caller passed in.
        If skipExact = 0 Then

            'Do a quick and dirty solution using bisection
            tdelta = correlation
            delta = -1.0
            iteration = 1
            ' Bisection for the lower limit over the bracket [-1, r]. When the probability at the
            ' midpoint exceeds alpha/2, the upper end tdelta moves down to it. Otherwise the lower
            ' end moves up.
            Do

                'Compute the mid point

                exactLower = (tdelta + delta) / 2.0

                'Compute the distance between the limit and correlation
                hdf = 1.0 - DistributionFunctions.ComputeTailProbability(correlation, count, exactLower)

                If hdf > x2 Then
                    tdelta = exactLower
                Else
                    delta = exactLower
                End If

                ' Stops when the bracket is narrower than tolerance or after 151 halvings. A
                ' tolerance of zero or less always runs all 151.
                If System.Math.Abs(tdelta - delta) < tolerance Then
                    Exit Do
                End If
                iteration += 1
            Loop Until iteration > 151

            'Initialize the interval with a
            'range that definitely contains the correct value

            tdelta = 1.0
            delta = correlation
            iteration = 1

            ' Bisection for the upper limit over [r, 1], with the ends moved in the opposite sense
            ' to the lower search.
            Do
                'Compute the mid point

                exactUpper = (tdelta + delta) / 2.0

                'Do a little bisection method solving for a root of the function


                'Compute the distance between the limit and correlation
                hdf = DistributionFunctions.ComputeTailProbability(correlation, count, exactUpper)

                If hdf > x2 Then
                    delta = exactUpper
                Else
                    tdelta = exactUpper
                End If


                If Abs(tdelta - delta) < tolerance Then Exit Do
                iteration += 1
            Loop Until iteration > 151
            ' The swap makes exactLower <= exactUpper even if the two searches cross.
            If exactLower > exactUpper Then SpecialFunctions.Swap(exactLower, exactUpper)
        End If

    End Sub

    'Statistical Methods for Research Workers
    'Ronald A. Fisher, formerly Fellow of Gonfville and Caius College,
    'Cambridge; Statistician, Rothompted Experimental Station
    'Ｃ 1946, Oliver and Boyd
    Public Sub ComputeFisherIntervals(ByRef count As Double, ByRef correlation As Double, ByRef alpha As Double, ByRef lower As Double, ByRef upper As Double)

        ' Fisher-z interval for r with standard error Sqrt((1 + r^2/2)/(n-3)), wider than
        ' 1/Sqrt(n-3). At r >= 1 only the upper bound 1 is set and the lower bound gets -1.7E+308.
        ' At r <= -1 it is the reverse.
        If correlation = -1.7E+308 Then
            lower = -1.7E+308
            upper = -1.7E+308
            Exit Sub

        ElseIf correlation >= 1 Then
            lower = -1.7E+308
            upper = 1.0
            Exit Sub

        ElseIf correlation <= -1 Then
            lower = -1.0
            upper = -1.7E+308
            Exit Sub

        ElseIf count <= 3 Then
            lower = -1.7E+308
            upper = -1.7E+308
            Exit Sub

        End If

        Dim x2 As Double
        Dim fisherZ As Double
        Dim fs As Double, stat As Double
        Dim stcl As Double
        Dim stcu As Double

        x2 = alpha / 2
        fisherZ = Log((1 + correlation) / (1 - correlation)) / 2
        ' Example: r = 0.6 and n = 28 give Sqrt(1.18/25) ≈ 0.217, against 0.2 without the r^2/2
        ' term.
        fs = Sqrt((1 + correlation * correlation / 2) / (count - 3))
        stat = Abs(DistributionFunctions.NormalQuantile(x2))


        stcl = fisherZ - stat * fs
        stcu = fisherZ + stat * fs
        lower = SpecialFunctions.ApplyTransform(3, stcl)
        upper = SpecialFunctions.ApplyTransform(3, stcu)

    End Sub

    'For comparison purposes
    Public Sub ComputeFisherIntervalsAlt(ByRef count As Double, ByRef correlation As Double, ByRef alpha As Double, ByRef lower As Double, ByRef upper As Double)

        ' Same interval as ComputeFisherIntervals, but the standard error is Sqrt(0.437/(n-4)).
        If correlation = -1.7E+308 Then
            lower = -1.7E+308
            upper = -1.7E+308
            Exit Sub

        ElseIf correlation >= 1 Then
            lower = -1.7E+308
            upper = 1.0
            Exit Sub

        ElseIf correlation <= -1 Then
            lower = -1.0
            upper = -1.7E+308
            Exit Sub

        ElseIf count <= 3 Then
            lower = -1.7E+308
            upper = -1.7E+308
            Exit Sub

        End If

        Dim x2 As Double
        Dim fisherZ As Double
        Dim fs As Double, stat As Double
        Dim stcl As Double
        Dim stcu As Double

        x2 = alpha / 2
        fisherZ = Log((1 + correlation) / (1 - correlation)) / 2
        fs = Sqrt(0.437 / (count - 4))
        stat = Abs(DistributionFunctions.NormalQuantile(x2))


        stcl = fisherZ - stat * fs
        stcu = fisherZ + stat * fs
        lower = SpecialFunctions.ApplyTransform(3, stcl)
        upper = SpecialFunctions.ApplyTransform(3, stcu)

    End Sub

    ''' <summary>
    ''' Student t test of r on n-2 degrees of freedom. testType 0 is two-sided, 1 tests for a
    ''' correlation below zero and any other value tests for one above zero.
    ''' </summary>
    Public Sub ComputeTypedIntervals(ByRef count As Double, ByRef testType As Integer, ByRef correlation As Double, ByRef tValue As Double, ByRef pValue As Double)

        If correlation = -1.7E+308 Then
            tValue = -1.7E+308
            pValue = -1.7E+308
            Exit Sub

        ElseIf correlation >= 1 Then
            tValue = -1.7E+308
            pValue = -1.7E+308
            Exit Sub

        ElseIf correlation <= -1 Then
            tValue = -1.7E+308
            pValue = -1.7E+308
            Exit Sub

        ElseIf count <= 3 Then
            tValue = -1.7E+308
            pValue = -1.7E+308
            Exit Sub

        End If
        Dim fs As Double

        If count >= 3 Then
            'Compute Variance and standard error 
            'of the Product Moment Correlation Coefficient, Pearsons R
            fs = Sqrt(Abs(1.0 - correlation * correlation) / (count - 2.0))
            If fs > 0 Then
                Select Case testType
                    Case 0 'Two sided = no less/greater
                        tValue = Abs(correlation) / fs
                        'Compute the P value depending on whether the test is one sided
                        'as specified or two sided.
                        pValue = (1.0 - DistributionFunctions.StudentTCdf(tValue, count - 2.0)) * 2.0

                    Case 1 'Less than

                        ' One-sided tests keep the sign of r. Example: r = -0.6 and n = 27 give t
                        ' = -3.75, a small p for "less" and a p near 1 for "greater".
                        tValue = correlation / fs
                        'Compute the P value for the one sided test

                        'Less:
                        pValue = DistributionFunctions.StudentTCdf(tValue, count - 2.0)

                    Case Else 'Greater than'
                        tValue = correlation / fs
                        'Compute the P value for the one sided test

                        'Greater:
                        pValue = 1.0 - DistributionFunctions.StudentTCdf(tValue, count - 2.0)
                End Select
            Else
                tValue = -1.7E+308
                pValue = -1.7E+308
            End If
        Else
            tValue = -1.7E+308
            pValue = -1.7E+308
        End If
    End Sub

    ''' <summary>
    ''' Tests r against nullCorrelation in two ways. zValue and zP come from the difference of
    ''' Fisher z values. exactP comes from DistributionFunctions.ComputeTailProbability evaluated at
    ''' nullCorrelation.
    ''' </summary>
    Public Sub ComputeDifferenceIntervals(ByRef count As Double, ByRef testType As Integer, ByRef correlation As Double, ByRef nullCorrelation As Double, ByRef exactP As Double, ByRef zValue As Double, ByRef zP As Double, ByRef extraValue As Double, ByRef extraFlag As Integer)

        If correlation = -1.7E+308 Then
            exactP = -1.7E+308
            zValue = -1.7E+308
            zP = -1.7E+308
            Exit Sub

        ElseIf correlation >= 1 Then
            exactP = -1.7E+308
            zValue = -1.7E+308
            zP = -1.7E+308
            Exit Sub

        ElseIf correlation <= -1 Then
            exactP = -1.7E+308
            zValue = -1.7E+308
            zP = -1.7E+308
            Exit Sub

        ElseIf count <= 3 Then
            exactP = -1.7E+308
            zValue = -1.7E+308
            zP = -1.7E+308
            Exit Sub

        End If

        Dim fisherZ As Double
        Dim nullZ As Double
        Dim fs As Double, stat As Double
        Dim tstat As Double
        Dim stcomp As Double
        Dim stcl As Double


        fisherZ = Log((1.0 + correlation) / (1.0 - correlation)) / 2.0
        nullZ = Log((1.0 + nullCorrelation) / (1.0 - nullCorrelation)) / 2.0
        fs = Sqrt(1.0 / (count - 3.0))
        ' Example: r = 0.6 and null 0.3 give z values 0.693 and 0.5*Log(1.3/0.7) ≈ 0.310. With n =
        ' 28, fs = 0.2, so the statistic is (0.693 - 0.310)/0.2 ≈ 1.92.
        tstat = (fisherZ - nullZ) / fs

        zValue = tstat

        Select Case testType
            Case 0
                'Two sided
                zP = DistributionFunctions.NormalCdf(-Abs(tstat)) * 2.0
            Case 1
                'Less

                zP = DistributionFunctions.NormalCdf(tstat)

            Case Else
                'Greater

                zP = 1.0 - DistributionFunctions.NormalCdf(tstat)
        End Select
        Select Case testType

            Case 0
                'Two sided
                stat = Abs(correlation - nullCorrelation)
                ' The two-sided exact p adds the lower tail at null - |r - null| to the upper tail
                ' at null + |r - null|. Example: r = 0.6 and null 0.3 use the tails at 0.0 and
                ' 0.6.
                stcomp = DistributionFunctions.ComputeTailProbability(nullCorrelation - stat, count, nullCorrelation)
                stcl = 1.0 - DistributionFunctions.ComputeTailProbability(nullCorrelation + stat, count, nullCorrelation)
                exactP = stcomp + stcl
            Case 1
                'Less
                exactP = DistributionFunctions.ComputeTailProbability(correlation, count, nullCorrelation)
            Case Else
                'Greater 
                exactP = 1.0 - DistributionFunctions.ComputeTailProbability(correlation, count, nullCorrelation)
        End Select
    End Sub

    ''' <summary>
    ''' Fisher z test of r against nullCorrelation. The standard error Sqrt((1 + r^2/2)/(n-3)) uses
    ''' the sample r, not the null value. testType is read the same way as in ComputeTypedIntervals.
    ''' </summary>
    Public Sub ComputeZDifference(ByRef count As Double, ByRef testType As Integer, ByRef correlation As Double, ByRef nullCorrelation As Double, ByRef zValue As Double, ByRef pValue As Double)

        If correlation = -1.7E+308 Then
            zValue = -1.7E+308
            pValue = -1.7E+308
            Exit Sub

        ElseIf correlation >= 1 Then
            zValue = -1.7E+308
            pValue = -1.7E+308
            Exit Sub

        ElseIf correlation <= -1 Then
            zValue = -1.7E+308
            pValue = -1.7E+308
            Exit Sub

        ElseIf count <= 3 Then
            zValue = -1.7E+308
            pValue = -1.7E+308
            Exit Sub

        End If

        Dim fisherZ As Double, nullZ As Double
        Dim fs As Double, stat As Double

        fisherZ = Log((1 + correlation) / (1 - correlation)) / 2.0
        nullZ = Log((1 + nullCorrelation) / (1 - nullCorrelation)) / 2.0
        fs = Sqrt((1 + correlation * correlation / 2.0) / (count - 3.0))
        stat = (fisherZ - nullZ) / fs
        zValue = stat

        Select Case testType
            Case 0 'Two sided
                pValue = DistributionFunctions.NormalCdf(-Abs(stat)) * 2.0
            Case 1 'Less than
                pValue = DistributionFunctions.NormalCdf(stat)
            Case Else 'Greater than'
                pValue = 1.0 - DistributionFunctions.NormalCdf(stat)
        End Select

    End Sub

    ''' <summary>
    ''' Turns a standard normal statistic into a p value. 0 is two-sided and equals twice the lower
    ''' tail at -|z|, 1 is the lower tail and any other value is the upper tail. Example: z = 1.96
    ''' two-sided gives about 0.05.
    ''' </summary>
    Public Sub ComputeTailProbability(ByRef testType As Integer, ByRef zValue As Double, ByRef pValue As Double)
        Select Case testType
            Case 0      'Two sided = no less/greater
                pValue = DistributionFunctions.NormalCdf(-Abs(zValue)) * 2.0
            Case 1      'Less than
                pValue = DistributionFunctions.NormalCdf(zValue)
            Case Else   'Greater than'
                pValue = 1.0 - DistributionFunctions.NormalCdf(zValue)
        End Select
    End Sub

    ''' <summary>
    ''' Same test as ComputeZDifference, but the standard error is Sqrt(0.437/(n-4)).
    ''' </summary>
    Public Sub ComputeZDifferenceAlt(ByRef count As Double, ByRef testType As Integer, ByRef correlation As Double, ByRef nullCorrelation As Double, ByRef zValue As Double, ByRef pValue As Double)

        If correlation = -1.7E+308 Then
            zValue = -1.7E+308
            pValue = -1.7E+308
            Exit Sub

        ElseIf correlation >= 1 Then
            zValue = -1.7E+308
            pValue = -1.7E+308
            Exit Sub

        ElseIf correlation <= -1 Then
            zValue = -1.7E+308
            pValue = -1.7E+308
            Exit Sub

        ElseIf count <= 3 Then
            zValue = -1.7E+308
            pValue = -1.7E+308
            Exit Sub

        End If

        Dim fisherZ As Double, nullZ As Double
        Dim fs As Double, stat As Double

        fisherZ = Log((1 + correlation) / (1 - correlation)) / 2.0
        nullZ = Log((1 + nullCorrelation) / (1 - nullCorrelation)) / 2.0
        fs = Sqrt(0.437 / (count - 4))
        stat = (fisherZ - nullZ) / fs
        zValue = stat

        Select Case testType
            Case 0 'Two sided
                pValue = DistributionFunctions.NormalCdf(-Abs(stat)) * 2.0
            Case 1 'Less than
                pValue = DistributionFunctions.NormalCdf(stat)
            Case Else 'Greater than'
                pValue = 1.0 - DistributionFunctions.NormalCdf(stat)
        End Select
    End Sub

    'Does not support NA values in X or Y.
    'If they exist, the solution is invalid.
    'The results of setting one or more values to NA is
    'undefined.

    Public Sub ComputeRankCorrelation(ByVal count As Integer, ByVal xValues As Double(), ByVal yValues As Double(), ByRef tau As Double, ByRef zValue As Double)

        ' Kendall tau-b between xValues and yValues, with a tie-corrected normal statistic for S,
        ' the signed count of concordant minus discordant pairs. Xindex and YIndex hold the index
        ' order from ArgSortDoubles, so equal values sit next to each other when walked in that
        ' order.
        Dim s As Double, SADI As Double, n As Double

        Dim Xindex(count) As Integer, YIndex(count) As Integer
        Dim RecNum(count) As Integer


        'Sort the data
        ArraySorter.ArgSortDoubles(count, xValues, Xindex)
        ArraySorter.ArgSortDoubles(count, yValues, YIndex)

        Dim rval As Integer
        rval = 0
        ArraySorter.ArgSortInts(rval, count, YIndex, RecNum)

        ChartHelpers.PollForCancel()
        Dim intermediate_value As Double = 0.0
        Dim z As Double = 0.0
        Dim zz As Double = 0.0
        Dim t As Double = (count + 1) / 2
        Dim T1 As Double = 0.0
        Dim T2 As Double = 0.0
        Dim T3 As Double = 0.0
        Dim U1 As Double = 0.0
        Dim U2 As Double = 0.0
        Dim U3 As Double = 0.0
        Dim I1 As Double
        Dim I2 As Double
        Dim m2 As Integer
        Dim m4 As Integer
        Dim row As Integer
        Dim other As Integer

        Dim nj As Double


        ' With two or fewer cases, both outputs are 0. This check comes after the sorts.
        If count <= 2 Then
            tau = 0
            zValue = 0
            Exit Sub
        End If

        'The X Tally
        For row = 1 To count
            ' Walks each run of tied x values. A run of length n adds n(n-1), n(n-1)(n-2) and
            ' n(n-1)(2n+5) to T1, T2 and T3. Example: sorted x 1, 2, 2, 2, 5 has one run of 3,
            ' giving 6, 6 and 66.
            m2 = Xindex(row)  'Row of the ranked data
            nj = xValues(m2) 'Ranked value'

            n = 1
            For other = row + 1 To count
                If xValues(Xindex(other)) <> nj Then Exit For
                n = n + 1
                ' Advancing the loop variable moves past the rest of the tied run, so each run is
                ' counted once.
                row = row + 1
            Next other

            'Tied Observation

            If n > 1 Then
                zz = n * n - n
                T1 = T1 + zz
                T2 = T2 + zz * (n - 2)
                T3 = T3 + zz * (2 * n + 5)
            End If

        Next row


        'The Y Tally
        For row = 1 To count
            m4 = YIndex(row)  'Row of the ranked data
            nj = yValues(m4) 'Ranked value'
            n = 1
            For other = row + 1 To count

                If yValues(YIndex(other)) <> nj Then Exit For
                n = n + 1
                row = row + 1
            Next other

            'Tied Observation

            If n > 1 Then
                zz = n * n - n
                U1 = U1 + zz
                U2 = U2 + zz * (n - 2)
                U3 = U3 + zz * (2 * n + 5)
            End If
        Next row

        'Sa + tau denominator piece
        z = count
        ' zz = N(N-1). The variance of S below is [zz(2N+5) - T3 - U3]/18 + T2*U2/(9*zz*(N-2)) +
        ' T1*U1/(2*zz), so ties in both variables reduce it.
        zz = z * z - z

        'Sigma t squared
        s = (zz * (2 * count + 5) - T3 - U3) / 18.0
        'Sigma t cubed
        s = s + T2 * U2 / (9.0 * zz * (count - 2))
        'Sigma t squared
        s = s + T1 * U1 / (2.0 * zz)
        SADI = 0
        ' Each unordered pair is visited once. The product of the x and y signs is +1 for a
        ' concordant pair, -1 for a discordant pair and 0 when either value is tied.
        For row = 2 To count
            m2 = Xindex(row)
            For other = 1 To row - 1
                m4 = Xindex(other)
                I1 = 0
                If xValues(m2) > xValues(m4) Then
                    I1 = 1.0
                ElseIf xValues(m2) < xValues(m4) Then
                    I1 = -1.0
                End If
                I2 = 0
                If yValues(m2) > yValues(m4) Then
                    I2 = 1.0
                ElseIf yValues(m2) < yValues(m4) Then
                    I2 = -1.0
                End If
                SADI = SADI + I1 * I2
            Next other
        Next row

        ' Square root of (N(N-1)/2 - x tie pairs) times (N(N-1)/2 - y tie pairs), written with zz,
        ' T1 and U1, which count ordered pairs.
        nj = System.Math.Sqrt(Abs((zz - T1) * (zz - U1) / 4.0))

        ' Example: x = 1, 2, 3 and y = 1, 3, 2 give S = +1 + 1 - 1 = 1, zz = 6 and nj = 3, so tau
        ' = 1/3. The variance is 6*11/18 ≈ 3.67, and the corrected S is 0, so z = 0.
        If nj <> 0 Then
            tau = SADI / nj
        Else
            tau = 0
        End If

        'Continuity correction
        If SADI < 0 Then
            ' Continuity correction moves S one unit toward zero before dividing by its standard
            ' deviation.
            zValue = (SADI + 1.0) / System.Math.Sqrt(s)
        ElseIf SADI > 0 Then
            'Continuity correction
            zValue = (SADI - 1.0) / System.Math.Sqrt(s)
        Else
            zValue = 0.0
        End If

    End Sub

    'F = (1/2) LOG((1+r)/(1-r))
    'f = SQRT(1/(n-3))

    Public Function CorrelationZScore(ByRef correlation As Double, ByRef count As Double) As Double
        ' Fisher z of r divided by its standard error 1/Sqrt(n-3), which equals z*Sqrt(n-3).
        ' Returns -1.7E+308 when count is 3 or less or |r| is 1 or more.
        If count <= 3 Or Abs(correlation) >= 1 Then
            Return -1.7E+308
        End If


        Dim r As Double, f As Double

        r = (Log((1.0 + correlation) / (1.0 - correlation))) / 2.0

        f = Sqrt(1.0 / (count - 3.0))

        ' Example: r = 0.6 and n = 28 give 0.693/0.2 ≈ 3.47.
        Return (r + 0) / f

    End Function

End Module
End Namespace
