Namespace Reporting
Partial Module Plots

    ''' <summary>
    ''' The one-sample t test of a mean against the hypothesised value interval.Intercept, as the
    ''' paired-difference and control-chart reports print it: the standard error, degrees of
    ''' freedom and t value, the two-sided, lower and upper probabilities, and the confidence
    ''' limit(s) at level 1 - intervalAlpha for tailMode 0 (both limits, alpha split over the two
    ''' tails), 1 (upper limit) or any other value (lower limit). means must hold N, Mean and
    ''' SumSquares; its own interval is left to MultiGroupAnalysis.ComputeMeanInterval. The last
    ''' two arguments (panel switches of the callers' range-test table) are not read here.
    ''' </summary>
    Public Sub ComputeMeanTest(ByRef means As GroupSequentialModule.MeanType, ByRef interval As GroupSequentialModule.IntervalStats, ByVal tailMode As Integer, ByVal intervalAlpha As Double, ByVal rangeOption As Double, ByVal rangeScale As Double)
        interval.LowerLimit = means.Mean
        interval.UpperLimit = means.Mean
        If means.N < 2 OrElse means.SumSquares <= 0 Then Exit Sub
        interval.DF = means.N - 1
        interval.StdErr = Math.Sqrt(means.SumSquares / (means.N - 1) / means.N)
        Dim df As Double = interval.DF
        If tailMode = 0 Then
            interval.TAlpha = Math.Abs(DistributionFunctions.ComputeQuantile(intervalAlpha / 2, df))
        Else
            interval.TAlpha = Math.Abs(DistributionFunctions.ComputeQuantile(intervalAlpha, df))
        End If
        interval.LowerLimit = means.Mean - interval.TAlpha * interval.StdErr
        interval.UpperLimit = means.Mean + interval.TAlpha * interval.StdErr
        interval.TValue = (means.Mean - interval.Intercept) / interval.StdErr
        Dim lowerT As Double = -Math.Abs(interval.TValue)
        interval.ProbBoth = DistributionFunctions.StudentTCdf(lowerT, df) * 2
        interval.ProbLower = DistributionFunctions.StudentTCdf(interval.TValue, df)
        interval.ProbUpper = 1 - interval.ProbLower
    End Sub

End Module
End Namespace
