Namespace Reporting
Partial Module Evaluator

    ''' <summary>
    ''' The output level of the form that runs a root search; level 1 asks SolveRootBrentLogged
    ''' for a line per iteration in the form's RichTextBox1. The callers hand in the procedure
    ''' window, and no form of the program keeps an output level for its searches, so the level is
    ''' 0 and the search writes no iteration lines.
    ''' </summary>
    Public Function GetOutputLevel(ByVal caller As Object) As Integer
        Return 0
    End Function

End Module
End Namespace
