''' <summary>
''' The mixed model keeps each subject's record in a data file of the program's temporary folder:
''' CorrelationMatrixBuilder.BuildSubjectData writes it through PathHelper.OpenDataFile and
''' DataSession.WriteObject, and MixedModelCalculator reads it back a record at a time.
''' </summary>
Public Class MixedModelTests

    <Fact>
    Public Sub SubjectFileReadsItsRecordsAndRefusesOtherContent()
        Dim path As String = ""
        Dim file As DataSession = Nothing
        Dim record(0) As MixedModelData.MxM_SDataType
        record(0).Subject = 3
        record(0).Ni = 2
        ReDim record(0).Xi(2, 1), record(0).zi(2), record(0).Zr(2), record(0).Yi(2), record(0).Ri(2), record(0).Row(2)
        record(0).Xi(2, 1) = 1.5
        record(0).Yi(2) = 4.25
        ReDim record(0).zi(1).Grp(1)
        record(0).zi(1).Grp(1) = 1
        PathHelper.OpenDataFile(0, StringTable.ReadString(1245531), StringTable.ReadString(566682), path, file, PathHelper.OpenMode.CreateNew)
        file.WriteObject(record(0))
        file.Close()

        Dim subject(0) As MixedModelData.MxM_SDataType
        PathHelper.OpenDataFile(1, StringTable.ReadString(1245531), StringTable.ReadString(566682), path, file, PathHelper.OpenMode.Input)
        file.ReadObject(subject(0))
        file.Close()
        Assert.Equal(3, subject(0).Subject)
        Assert.Equal(1.5, subject(0).Xi(2, 1))
        Assert.Equal(4.25, subject(0).Yi(2))
        Assert.Equal(1, subject(0).zi(1).Grp(1))

        ' The same file holding a list of text instead of a subject's record.
        Using stream As New IO.FileStream(path, IO.FileMode.Create)
            Call New Runtime.Serialization.Formatters.Binary.BinaryFormatter().Serialize(stream, New List(Of String) From {"text"})
        End Using
        PathHelper.OpenDataFile(1, StringTable.ReadString(1245531), StringTable.ReadString(566682), path, file, PathHelper.OpenMode.Input)
        Dim other As Object = Nothing
        Assert.Throws(Of Runtime.Serialization.SerializationException)(Sub() file.ReadObject(other))
    End Sub

End Class
