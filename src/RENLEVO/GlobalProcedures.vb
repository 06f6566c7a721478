Namespace RENLEVO
Public Module GlobalProcedures

    ''' <summary>
    ''' Statistical information for a difference of two proportions p1 and p2 with group sizes n1
    ''' and n2, the inverse of the variance of p1 - p2. varEstType 0 uses the pooled proportion,
    ''' 1 / (p(1-p)(1/n1 + 1/n2)) with p = (n1 p1 + n2 p2)/(n1 + n2); any other value the unpooled
    ''' 1 / (p1(1-p1)/n1 + p2(1-p2)/n2). A zero variance or an empty group gives 0.
    ''' </summary>
    Public Function CalcInfoVal(ByVal p1 As Double, ByVal p2 As Double, ByVal n1 As Double, ByVal n2 As Double, ByVal varEstType As Integer) As Double
        If n1 <= 0 Or n2 <= 0 Then Return 0
        Dim variance As Double
        If varEstType = 0 Then
            Dim p As Double = (n1 * p1 + n2 * p2) / (n1 + n2)
            variance = p * (1 - p) * (1 / n1 + 1 / n2)
        Else
            variance = p1 * (1 - p1) / n1 + p2 * (1 - p2) / n2
        End If
        If variance > 0 Then Return 1 / variance
        Return 0
    End Function

End Module
End Namespace
