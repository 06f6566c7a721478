' Stand-in for Extreme Optimization's Extreme.Mathematics.Calculus.AdaptiveIntegrator, written
' from its one caller (Reporting.Quadrature): it integrates a function of one variable between two
' limits, either of which may be infinite. The work is handed on to MathNet.Numerics' adaptive
' Gauss-Kronrod quadrature, which maps infinite limits onto a finite interval itself.

Namespace Extreme.Mathematics.Calculus

    ''' <summary>Adaptive numerical integration of a function of one variable.</summary>
    Public Class AdaptiveIntegrator

        ''' <summary>Relative accuracy that the integration aims for.</summary>
        Private Const RelativeTolerance As Double = 0.0000000001

        ''' <summary>The integral of integrand from lowerBound to upperBound.</summary>
        Public Function Integrate(integrand As Func(Of Double, Double), lowerBound As Double, upperBound As Double) As Double
            If integrand Is Nothing Then Throw New ArgumentNullException(NameOf(integrand))
            If lowerBound = upperBound Then Return 0
            If lowerBound > upperBound Then Return -Integrate(integrand, upperBound, lowerBound)
            Return Global.MathNet.Numerics.Integrate.GaussKronrod(integrand, lowerBound, upperBound, RelativeTolerance, 15, 15)
        End Function

    End Class

End Namespace
