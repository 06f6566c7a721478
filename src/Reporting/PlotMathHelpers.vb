Namespace Reporting
''' <summary>Small numeric helpers of the survival plots and fits.</summary>
Module PlotMathHelpers

    ''' <summary>
    ''' The normal hazard (inverse Mills ratio) at z, phi(z) / (1 - Phi(z)): the expected
    ''' standardized value of a normal observation known to lie above z. Where the upper tail
    ''' falls below tolerance the asymptotic form z + 1/z is used (z itself when z is 0).
    ''' </summary>
    Public Sub ComputeBesselTerm(ByVal z As Double, ByRef result As Double, ByVal tolerance As Double)
        Dim upperTail As Double = 1.0# - DistributionFunctions.NormalCdf(z)
        If upperTail > tolerance Then
            result = Math.Exp(-z * z / 2.0#) / Math.Sqrt(2.0# * Math.PI) / upperTail
        ElseIf z <> 0 Then
            result = z + 1.0# / z
        Else
            result = z
        End If
    End Sub

End Module
End Namespace
