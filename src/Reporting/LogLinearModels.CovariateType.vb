Option Strict Off
Option Explicit On
Namespace Reporting
Partial Module LogLinearModels

    ''' <summary>
    ''' The covariates of a mixed model at which least-squares means are evaluated: the ids of the
    ''' covariate variables (1-based), the number of combinations of their chosen values, and the
    ''' value of each covariate in each combination (Value(combination, covariate)).
    ''' </summary>
    <Serializable()>
    Public Structure MdlCovType
        Public NumCovVars As Integer
        Public CovVarId() As Integer
        Public NumCombos As Integer
        Public Value(,) As Double
    End Structure

    Partial Public Structure MdlModelType
        Public COV As MdlCovType
    End Structure

End Module
End Namespace
