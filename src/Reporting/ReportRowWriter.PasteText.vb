Namespace Reporting
Partial Module ReportRowWriter

    Public Sub PasteText(ByVal sectionId As Integer, ByVal mode As Integer, ByRef text As String, ByRef headers() As String, ByVal prefix As String, ByVal suffix As String, ByRef document As Reporting2.HeType)
        ' Stand-in: the first commit holds no part of this step and nothing beside its caller says what it writes.
        Throw New NotSupportedException("ReportRowWriter.PasteText")
    End Sub

End Module
End Namespace
