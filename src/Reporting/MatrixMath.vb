Namespace Reporting
''' <summary>Steps the procedures call under this module's name; the first commit holds none of them.</summary>
Module MatrixMath

    Public Sub ScaleAndOrthonormalize(ByRef matrix(,) As Double, ByRef size As Integer, ByRef scaled(,) As Double, ByRef rotation(,) As Double, ByRef eigenvalues() As Double, ByRef order As Integer, ByRef tolerance As Double, ByRef retained As Integer)
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it computes.
        Throw New NotSupportedException("MatrixMath.ScaleAndOrthonormalize")
    End Sub

End Module
End Namespace
