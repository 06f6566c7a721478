Namespace Reporting
''' <summary>Steps the procedures call under this module's name; the first commit holds none of them.</summary>
Module SimplexSolver

    Public Sub SolveSimplex(ByRef tableau(,) As Double, ByRef numConstraints As Integer, ByRef numVars As Integer, ByRef numLessThan As Integer, ByRef numGreaterThan As Integer, ByRef numEqual As Integer, ByRef tolerance As Double, ByRef solveStatus As Integer, ByRef basisColumns() As Integer, ByRef basisRows() As Integer)
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it computes.
        Throw New NotSupportedException("SimplexSolver.SolveSimplex")
    End Sub

End Module
End Namespace
