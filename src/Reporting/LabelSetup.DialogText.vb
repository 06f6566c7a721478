Namespace Reporting
    Partial Friend Module LabelSetup
        ''' <summary>
        ''' The dialog text stored under key. The program's dialog text store is not part of it, so
        ''' the text stays empty, as the string table's texts do.
        ''' </summary>
        Function DI(ByVal key As String) As String
            Return ""
        End Function
    End Module
End Namespace
