Namespace Reporting
Partial Module MultiGroupAnalysis

    ''' <summary>
    ''' Exact probability of the Mann-Whitney U of a group of n1 values among n1 + n2, with U the
    ''' group's rank sum less n1(n1 + 1)/2: the probability, with no ties, that U is at most the
    ''' smaller of U and n1 n2 - U, counted from the frequencies of every split of the ranks.
    ''' </summary>
    Public Function ExactRankSumProbability(ByVal n1 As Integer, ByVal n2 As Integer, ByVal rankSum As Double) As Double
        Dim u As Double = rankSum - n1 * (n1 + 1) / 2.0
        Dim maxU As Integer = n1 * n2
        Dim x As Integer = CInt(Math.Floor(Math.Min(u, maxU - u)))
        If x < 0 Then Return 0
        If x >= maxU Then Return 1

        ' freq(i, j)(k): the number of orderings of i values of the group and j of the other with
        ' U = k, built from the last value being in the group (U rises by j) or not.
        Dim freq(n1, n2)() As Double
        Dim i, j, k As Integer
        For i = 0 To n1
            For j = 0 To n2
                freq(i, j) = New Double(i * j) {}
                If i = 0 Or j = 0 Then
                    freq(i, j)(0) = 1
                Else
                    For k = 0 To i * j
                        If k - j >= 0 And k - j <= (i - 1) * j Then freq(i, j)(k) = freq(i - 1, j)(k - j)
                        If k <= i * (j - 1) Then freq(i, j)(k) = freq(i, j)(k) + freq(i, j - 1)(k)
                    Next k
                End If
            Next j
        Next i

        Dim total, tail As Double
        For k = 0 To maxU
            total = total + freq(n1, n2)(k)
            If k <= x Then tail = tail + freq(n1, n2)(k)
        Next k
        Return tail / total
    End Function

End Module
End Namespace
