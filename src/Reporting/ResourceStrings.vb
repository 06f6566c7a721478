Namespace Reporting
''' <summary>
''' The program's text by its offset in the string store. The same store as StringTable, under
''' the name some files use.
''' </summary>
Module ResourceStrings

    Public Function ReadString(ByVal offset As Integer) As String
        Return StringTable.ReadString(offset)
    End Function

    Public Function GetString(ByVal offset As Integer) As String
        Return StringTable.ReadString(offset)
    End Function

End Module
End Namespace
