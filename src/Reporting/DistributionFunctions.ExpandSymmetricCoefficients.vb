Namespace Reporting
Partial Module DistributionFunctions

    ''' <summary>
    ''' The expected normal scores of ranks 1 to count (count 1 to 100, for which
    ''' ComputeCoefficients has no fitted constants), in ascending order and antisymmetric about
    ''' the middle like the larger counts: Blom's score NormalQuantile((i - 0.375) / (count +
    ''' 0.25)) for the lower half, mirrored to the upper half, with 0 at the middle rank of an odd
    ''' count.
    ''' </summary>
    Private Sub ExpandSymmetricCoefficients(ByVal count As Integer, ByRef scores As Double())
        Dim halfCount As Integer = count \ 2
        For index As Integer = 1 To halfCount
            scores(index) = NormalQuantile((index - 0.375) / (count + 0.25))
            scores(count - index + 1) = -scores(index)
        Next index
        If count Mod 2 = 1 Then scores(halfCount + 1) = 0.0
    End Sub

End Module
End Namespace
