Namespace Reporting
Partial Class PlotGenerator

    Private Sub EvaluateFunction()
        ' Stand-in: applies operator FunctionCode to the operand stack, but the operators are known only by their position in an encoded string-table entry (OperatorChars), so nothing says which operation a code stands for.
        Throw New NotSupportedException("PlotGenerator.EvaluateFunction")
    End Sub

End Class
End Namespace
