' Turns a statement argument into a nonzero integer, reading it as a literal number or as a
' variable index, and raises error 33000 if the result is zero.
Namespace Reporting
Partial Module MacroRunner
    Private Function ParseIntegerOrRaise(Optional ByVal value As String = "") As Integer
        Dim text As String
        If value <> "" Then
            text = value
        Else
            ' An empty or omitted value falls back to the current statement's argument at index 1.
            text = ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(1))
        End If
        If IsNumeric(text) Then
            ParseIntegerOrRaise = CInt(text)
        Else
            ParseIntegerOrRaise = ProcDataHelpers.FindVariableIndex(text)
        End If
        ' A literal "0" raises here too, just as a zero variable index does.
        If ParseIntegerOrRaise = 0 Then
            Err.Description = StringTable.ReadString(1426104) + GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName + StringTable.ReadString(1427238)
            Err.Description = Err.Description + StringTable.ReadString(1427249) + ListSamples.Quote(text, False)
            Err.Raise(33000)
        End If
    End Function

End Module
End Namespace
