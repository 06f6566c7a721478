Namespace Reporting
    ''' <summary>
    ''' Reads the term lists of ParameterOptimizer's model (the numerator and denominator terms the
    ''' panel gives in its first label cell) into per-term exponents of the predictors.
    ''' </summary>
    Public Class GolombSolver

        ''' <summary>
        ''' Parses the term list in labels(1, 1) for up to maxTerms terms over the predictors of
        ''' variables, giving the term count and exponents(1..4, term); errorMessage on failure.
        ''' </summary>
        Public Sub ParseTermList(ByVal maxTerms As Integer, ByVal lowPower As Integer, ByVal highPower As Integer, ByRef variables() As Integer, ByRef labels(,) As String, ByVal pattern As String, ByRef termCount As Integer, ByRef exponents(,) As Integer, ByRef errorMessage As String)
            ' Stand-in: the first commit holds no part of this parser and nothing beside its callers says how a term list is written.
            Throw New NotSupportedException("GolombSolver.ParseTermList")
        End Sub

    End Class
End Namespace
