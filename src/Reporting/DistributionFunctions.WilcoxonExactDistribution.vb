Namespace Reporting
Partial Module DistributionFunctions

    ''' <summary>
    ''' Exact null distribution of the Wilcoxon signed-rank statistic W (the sum of the ranks
    ''' 1 to sampleSize that carry a plus sign, each sign equally likely): mode 0 gives
    ''' P(W &lt;= statistic), any other mode P(W = statistic). For example, sampleSize 3 and
    ''' statistic 1 give 2/8 in mode 0.
    ''' </summary>
    Public Function WilcoxonExactDistribution(ByVal mode As Integer, ByVal sampleSize As Integer, ByVal statistic As Double) As Double
        If sampleSize < 0 Then Return 0.0#
        Dim maxSum As Integer = sampleSize * (sampleSize + 1) \ 2
        Dim target As Integer = CInt(Math.Floor(statistic))
        If mode = 0 Then
            If target < 0 Then Return 0.0#
            If target >= maxSum Then Return 1.0#
        ElseIf target < 0 Or target > maxSum Or target <> statistic Then
            Return 0.0#
        End If
        ' counts(s) is the number of sign patterns of ranks 1..k whose plus ranks sum to s.
        Dim counts(maxSum) As Double
        counts(0) = 1.0#
        For k As Integer = 1 To sampleSize
            For s As Integer = k * (k + 1) \ 2 To k Step -1
                counts(s) += counts(s - k)
            Next
        Next
        Dim total As Double = Math.Pow(2.0#, sampleSize)
        If mode <> 0 Then Return counts(target) / total
        Dim cumulative As Double = 0.0#
        For s As Integer = 0 To target
            cumulative += counts(s)
        Next
        Return cumulative / total
    End Function

End Module
End Namespace
