Namespace Reporting
''' <summary>The effect size the two-group effect size reports estimate and differentiate.</summary>
Module HeterogeneityEstimator

    ''' <summary>
    ''' The integral of Phi(delta + sdRatio * z) times phi(z) over the z band between the
    ''' normal quantiles of lowerProportion and upperProportion: the chance that a value of the
    ''' other group exceeds one of the reference group drawn from that band of its
    ''' distribution. A lowerProportion of 0 or less leaves the band open below and an
    ''' upperProportion of 1 or more open above; with both open it is
    ''' Phi(delta / Sqrt(1 + sdRatio^2)). Its derivatives are the ones the reports use for the
    ''' standard error.
    ''' </summary>
    Public Function EstimateTauSquared(ByVal delta As Double, ByVal sdRatio As Double, ByVal lowerProportion As Double, ByVal upperProportion As Double) As Double
        Dim openBelow As Boolean = lowerProportion <= 0
        Dim openAbove As Boolean = upperProportion >= 1
        If openBelow And openAbove Then
            Return DistributionFunctions.NormalCdf(delta / Math.Sqrt(1.0# + sdRatio * sdRatio))
        End If
        ' Beyond 8 standard deviations the density adds nothing at Double precision.
        Dim a As Double = If(openBelow, -8.0#, Math.Max(-8.0#, DistributionFunctions.NormalQuantile(lowerProportion)))
        Dim b As Double = If(openAbove, 8.0#, Math.Min(8.0#, DistributionFunctions.NormalQuantile(upperProportion)))
        If b <= a Then Return 0.0#
        ' Composite Simpson rule on an even number of panels.
        Const Panels As Integer = 2000
        Dim h As Double = (b - a) / Panels
        Dim total As Double = Integrand(delta, sdRatio, a) + Integrand(delta, sdRatio, b)
        For i As Integer = 1 To Panels - 1
            total += If(i Mod 2 = 1, 4.0#, 2.0#) * Integrand(delta, sdRatio, a + i * h)
        Next
        Return total * h / 3.0#
    End Function

    Private Function Integrand(ByVal delta As Double, ByVal sdRatio As Double, ByVal z As Double) As Double
        Dim x As Double = delta + sdRatio * z
        Return DistributionFunctions.NormalCdf(x) * Math.Exp(-z * z / 2.0#) / Math.Sqrt(2.0# * Math.PI)
    End Function

End Module
End Namespace
