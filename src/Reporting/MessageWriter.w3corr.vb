Namespace Reporting
    Partial Module MessageWriter

        Public Sub ParseBaseValues(ByVal spec As String, ByVal count As Integer, ByRef values() As Double, ByRef errorMessage As String)
            ' Stand-in: the first commit holds no part of this parser and nothing beside its caller says what text it accepts.
            Throw New NotSupportedException("MessageWriter.ParseBaseValues")
        End Sub

    End Module
End Namespace
