Namespace Reporting
''' <summary>
''' Sample statistics of the two-group comparison reports (ReportBuilder9). A MomentAccumulator
''' holds a sample's count (Value02), mean (Value03) and sum of squared deviations (Value04);
''' the sums of squares and cross products of a pair of values go into Value05 (first value),
''' Value07 (second value) and Value06 (cross products); ComputeSampleStatistics adds the
''' standard deviation (Value08) and standard error (Value09).
''' A test row (AxisSettings) holds the total count (Value01), the estimate (Value02), its
''' standard error (Value03 and Value09), t (Value04), the pooled standard deviation (Value05),
''' the p value (Value06), the confidence limits (Value07 and Value08) and the degrees of
''' freedom (Value10).
''' </summary>
Module DescriptiveStatistics

    ''' <summary>Adds the squared deviation of value from mean to sumSquares.</summary>
    Public Sub AccumulateSumOfSquares(ByVal value As Double, ByVal mean As Double, ByRef sumSquares As Double)
        sumSquares = sumSquares + (value - mean) * (value - mean)
    End Sub

    ''' <summary>
    ''' Adds the squared deviations of x and y from their means to sumSquaresX and sumSquaresY,
    ''' and their product to crossProducts.
    ''' </summary>
    Public Sub AccumulateCrossProducts(ByVal x As Double, ByVal y As Double, ByVal meanX As Double, ByVal meanY As Double,
                                       ByRef sumSquaresX As Double, ByRef sumSquaresY As Double, ByRef crossProducts As Double)
        sumSquaresX = sumSquaresX + (x - meanX) * (x - meanX)
        sumSquaresY = sumSquaresY + (y - meanY) * (y - meanY)
        crossProducts = crossProducts + (x - meanX) * (y - meanY)
    End Sub

    ''' <summary>
    ''' The standard deviation and standard error of the mean of a sample whose count, mean and
    ''' sum of squared deviations are accumulated. With fewer than two values both are 0.
    ''' </summary>
    Public Sub ComputeSampleStatistics(ByVal confidenceLevel As Double, ByRef sample As RegressionModule.MomentAccumulator)
        If sample.Value02 < 2 Then
            sample.Value08 = 0
            sample.Value09 = 0
            Exit Sub
        End If
        sample.Value08 = Math.Sqrt(sample.Value04 / (sample.Value02 - 1))
        sample.Value09 = sample.Value08 / Math.Sqrt(sample.Value02)
    End Sub

    ''' <summary>
    ''' The pooled standard deviation of two samples and the standard error of the unweighted
    ''' average of their two means.
    ''' </summary>
    Public Sub ComputePooledStandardError(ByVal count1 As Double, ByVal stdDev1 As Double, ByVal count2 As Double, ByVal stdDev2 As Double,
                                          ByRef pooledStdDev As Double, ByRef standardError As Double)
        pooledStdDev = 0
        standardError = 0
        If count1 + count2 > 2 Then
            pooledStdDev = Math.Sqrt(((count1 - 1) * stdDev1 * stdDev1 + (count2 - 1) * stdDev2 * stdDev2) / (count1 + count2 - 2))
        End If
        If count1 > 0 And count2 > 0 Then
            standardError = Math.Sqrt(stdDev1 * stdDev1 / count1 + stdDev2 * stdDev2 / count2) / 2
        End If
    End Sub

    ''' <summary>
    ''' Two-sample t test on the pooled variance of two samples. Test 1 and 3 estimate the
    ''' difference of the two means, test 2 their sum; t compares the estimate with nullValue
    ''' under the alternative given, and the limits are those of a two-sided interval at
    ''' confidenceLevel.
    ''' </summary>
    Public Sub ComputeTwoSampleTest(ByVal test As Integer, ByVal confidenceLevel As Double, ByRef result As RegressionModule.AxisSettings,
                                    ByRef sample1 As RegressionModule.MomentAccumulator, ByRef sample2 As RegressionModule.MomentAccumulator,
                                    ByVal nullValue As Double, ByVal alternative As ZENDEZO.Enums._AlternativeHypo)
        Dim n1, n2, df, pooledVariance, standardError, estimate, t, tail, quantile As Double
        n1 = sample1.Value02
        n2 = sample2.Value02
        df = n1 + n2 - 2
        result.Value01 = n1 + n2
        result.Value10 = df
        If test = 2 Then
            estimate = sample1.Value03 + sample2.Value03
        Else
            estimate = sample1.Value03 - sample2.Value03
        End If
        result.Value02 = estimate
        If df <= 0 Or n1 <= 0 Or n2 <= 0 Then
            result.Value03 = 0
            result.Value09 = 0
            result.Value04 = 0
            result.Value05 = 0
            result.Value06 = 1
            result.Value07 = estimate
            result.Value08 = estimate
            Exit Sub
        End If
        pooledVariance = (sample1.Value04 + sample2.Value04) / df
        standardError = Math.Sqrt(pooledVariance * (1 / n1 + 1 / n2))
        result.Value05 = Math.Sqrt(pooledVariance)
        result.Value03 = standardError
        result.Value09 = standardError
        If standardError > 0 Then
            t = (estimate - nullValue) / standardError
            Select Case alternative
                Case ZENDEZO.Enums._AlternativeHypo.LessThan
                    result.Value06 = DistributionFunctions.StudentTCdf(t, df)
                Case ZENDEZO.Enums._AlternativeHypo.GreaterThan
                    result.Value06 = 1 - DistributionFunctions.StudentTCdf(t, df)
                Case Else
                    result.Value06 = 2 * (1 - DistributionFunctions.StudentTCdf(Math.Abs(t), df))
            End Select
        Else
            t = 0
            result.Value06 = 1
        End If
        result.Value04 = t
        tail = (1 + confidenceLevel) / 2
        quantile = DistributionFunctions.ComputeQuantile(tail, df)
        result.Value07 = estimate - quantile * standardError
        result.Value08 = estimate + quantile * standardError
    End Sub

    ''' <summary>
    ''' The symmetric confidence interval (-deviation, deviation) about zero for the difference
    ''' of the means meanTest - meanReference: its t limits lowerT and upperT lie symmetric about
    ''' the estimate, (estimate - deviation) / standardError and (estimate + deviation) /
    ''' standardError, and hold 1 - 2 alpha of the t distribution with count - 2 degrees of
    ''' freedom between them.
    ''' </summary>
    Public Sub SolveForNoncentrality(ByRef upperT As Double, ByRef lowerT As Double, ByRef deviation As Double, ByVal alpha As Double,
                                     ByVal standardError As Double, ByVal count As Double, ByVal meanTest As Double, ByVal meanReference As Double)
        Dim df, estimate, coverage, low, high, middle As Double
        Dim i As Integer
        df = count - 2
        estimate = meanTest - meanReference
        deviation = Math.Abs(estimate)
        lowerT = 0
        upperT = 0
        If df <= 0 Or standardError <= 0 Then Exit Sub
        coverage = 1 - 2 * alpha
        low = 0
        high = Math.Abs(estimate) + standardError
        Do While CoveredBetween(estimate, high, standardError, df) < coverage
            high = high * 2
        Loop
        For i = 1 To 200
            middle = (low + high) / 2
            If CoveredBetween(estimate, middle, standardError, df) < coverage Then low = middle Else high = middle
            If high - low <= 0.000000000001 * Math.Max(1, high) Then Exit For
        Next i
        deviation = (low + high) / 2
        lowerT = (estimate - deviation) / standardError
        upperT = (estimate + deviation) / standardError
    End Sub

    Private Function CoveredBetween(ByVal estimate As Double, ByVal deviation As Double, ByVal standardError As Double, ByVal df As Double) As Double
        Dim upper As Double = (estimate + deviation) / standardError
        Dim lower As Double = (estimate - deviation) / standardError
        Return DistributionFunctions.StudentTCdf(upper, df) - DistributionFunctions.StudentTCdf(lower, df)
    End Function

End Module
End Namespace
