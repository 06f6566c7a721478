Namespace Reporting

    Partial Friend NotInheritable Class NegBinomialFitter

        ''' <summary>
        ''' log Γ(y + k) − log Γ(k), the sum of log(k + j) for j = 0 to y − 1: the part of a
        ''' negative binomial log likelihood that depends on the count y and on k = 1/Lambda. The
        ''' caller subtracts the log y! terms itself (SumLogFactorialY).
        ''' </summary>
        Private Function LogFactorialSum(ByVal y As Double, ByVal k As Double) As Double
            Return SpecialFunctions.LogGamma(y + k) - SpecialFunctions.LogGamma(k)
        End Function

    End Class
End Namespace
