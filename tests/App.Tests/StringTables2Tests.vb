''' <summary>
''' Every procedure loads its report table through StringTables2.LoadStringTable, whatever module
''' holds the table.
''' </summary>
Public Class StringTables2Tests

    <Fact>
    Public Sub ProcedureTablesReachTheCallerFromEveryModuleAndUnknownIdsLeaveTheArray()
        Dim text() As String = Nothing
        StringTables2.LoadStringTable(12, text)
        Assert.Equal(95, UBound(text))
        StringTables2.LoadStringTable(156, text)
        Assert.Equal(213, UBound(text))
        Dim kept() As String = {"a"}
        StringTables2.LoadStringTable(999, kept)
        Assert.Equal(New String() {"a"}, kept)
    End Sub

End Class
