''' <summary>
''' Every caption and message of the program is read from StringTable's store; without its encoded
''' resource the store is blank and each read gives an empty string, up to the highest offset read.
''' </summary>
Public Class StringTableTests

    <Fact>
    Public Sub BlankStoreReadsEmptyStringsUpToTheHighestOffset()
        Assert.Equal("", StringTable.ReadString(0))
        Assert.Equal("", StringTable.ReadString(1746654))
    End Sub

End Class
