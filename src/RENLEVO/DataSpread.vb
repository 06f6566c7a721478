Namespace RENLEVO
Public Module DataSpread

    ''' <summary>
    ''' Statistical information for a difference of two means: 1 / (s1^2/n1 + s2^2/n2), written as
    ''' n1*n2 / (n2*s1^2 + n1*s2^2). With both SDs 1 and n1 = n2 = 50 it gives 25. An empty design
    ''' (no positive denominator) has no information, 0.
    ''' </summary>
    Public Function InfoMaxVal(ByVal sigma1 As Double, ByVal sigma2 As Double, ByVal n1 As Double, ByVal n2 As Double) As Double
        Dim den As Double = n2 * sigma1 * sigma1 + n1 * sigma2 * sigma2
        If den > 0 Then Return n1 * n2 / den
        Return 0
    End Function

End Module
End Namespace
