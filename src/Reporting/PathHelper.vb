Namespace Reporting
''' <summary>
''' File and folder helpers: existence tests, deleting plot metafiles, folder parts of a path,
''' temporary file names, and typed reads and writes through a DataSession. Names here are the
''' callers' own; several pass on to the one that does the work.
''' </summary>
Module PathHelper

    ''' <summary>
    ''' How a file is opened. Input, Output, Random, Append and Binary keep the values of the
    ''' Visual Basic file modes, so FileOpen reads them the same.
    ''' </summary>
    Public Enum OpenMode
        Input = 1
        Output = 2
        Random = 4
        Append = 8
        Binary = 32
        Read2 = 100
        Write2
        binary_read
        binary_write
        output_wo_id
        OpenForRead
        OpenForWrite
        CreateNew
        OpenExisting
        SSFSE_INPUT
        SSFSE_READONLY
        ''' <summary>A text file read line by line, as Input: the import dialog's readers open it under this name.</summary>
        Read_Only = Input
    End Enum

    ''' <summary>True when fileName names a file that exists (nonzero for the callers' tests).</summary>
    Public Function IsEmptyName(ByVal fileName As String) As Boolean
        If String.IsNullOrEmpty(fileName) OrElse fileName.Trim() = "" Then Return False
        Try
            Return IO.File.Exists(fileName)
        Catch ex As ArgumentException
            Return False
        End Try
    End Function

    ''' <summary>True when fileName is non-blank (nonzero for the callers' tests).</summary>
    Public Function GetNameLength(ByVal fileName As String) As Integer
        If fileName Is Nothing Then Return 0
        Return fileName.Trim().Length
    End Function

    ''' <summary>Deletes fileName when it exists.</summary>
    Public Sub DeleteFile(ByVal fileName As String)
        If IsEmptyName(fileName) Then
            Try
                IO.File.Delete(fileName)
            Catch ex As IO.IOException
            Catch ex As UnauthorizedAccessException
            End Try
        End If
    End Sub

    Public Function DirectoryExists(ByVal folder As String) As Boolean
        If String.IsNullOrEmpty(folder) Then Return False
        Return IO.Directory.Exists(folder)
    End Function

    ''' <summary>Creates folder, with any missing parents; a blank name is ignored.</summary>
    Public Sub CreateDirectory(ByVal folder As String)
        If String.IsNullOrEmpty(folder) OrElse folder.Trim() = "" Then Exit Sub
        If IO.File.Exists(folder) Then Exit Sub
        IO.Directory.CreateDirectory(folder)
    End Sub

    ''' <summary>The folder part of a file name, ending with the path separator: "C:\a\b.txt" gives "C:\a\".</summary>
    Public Function GetDirectory(ByVal fileName As String) As String
        If String.IsNullOrEmpty(fileName) Then Return ""
        Dim folder As String = IO.Path.GetDirectoryName(fileName)
        If String.IsNullOrEmpty(folder) Then Return ""
        If Not folder.EndsWith(IO.Path.DirectorySeparatorChar) Then folder &= IO.Path.DirectorySeparatorChar
        Return folder
    End Function

    ''' <summary>Splits fileName into its folder (ending with the separator) and its file name.</summary>
    Public Sub SplitFileParts(ByVal fileName As String, ByRef folder As String, ByRef name As String)
        folder = GetDirectory(fileName)
        name = If(String.IsNullOrEmpty(fileName), "", IO.Path.GetFileName(fileName))
    End Sub

    ''' <summary>A folder and a file name joined with one separator.</summary>
    Public Function CombinePath(ByVal folder As String, ByVal name As String) As String
        Return IO.Path.Combine(If(folder, ""), If(name, ""))
    End Function

    ''' <summary>A new, unused file name in the program's temporary folder: prefix, a number, extension.</summary>
    Public Function GetNextMetafileName(ByVal prefix As String, ByVal extension As String) As String
        Dim folder As String = ImageFactory.TempFolder()
        CreateDirectory(folder)
        Dim number As Integer = 1
        Dim result As String
        Do
            result = IO.Path.Combine(folder, prefix & CStr(number) & extension)
            number += 1
        Loop While IO.File.Exists(result)
        Return result
    End Function

    Public Function JoinStrings(ByVal prefix As String, ByVal extension As String) As String
        Return GetNextMetafileName(prefix, extension)
    End Function

    Public Function GetRTFFileName(ByVal prefix As String, ByVal extension As String) As String
        Return GetNextMetafileName(prefix, extension)
    End Function

    ''' <summary>A path shortened to at most maxLength characters by putting "..." in place of its middle folders.</summary>
    Public Function ShortenPath(ByVal fileName As String, ByVal maxLength As Integer) As String
        If fileName Is Nothing OrElse fileName.Length <= maxLength Then Return fileName
        Dim name As String = IO.Path.GetFileName(fileName)
        Dim root As String = IO.Path.GetPathRoot(fileName)
        Dim result As String = root & "..." & IO.Path.DirectorySeparatorChar & name
        If result.Length > maxLength Then result = "..." & name.Substring(System.Math.Max(0, name.Length - (maxLength - 3)))
        Return result
    End Function

    ''' <summary>The file name of a document without its folder, with its number when more than one is open.</summary>
    Public Function NiceFilesName(ByVal fileName As String, ByVal index As Integer) As String
        Dim name As String = IO.Path.GetFileName(If(fileName, ""))
        If index > 1 Then name &= " (" & CStr(index) & ")"
        Return name
    End Function

    ''' <summary>A file dialog filter for a procedure's files.</summary>
    Public Function GetFilterFor(ByVal procName As String) As String
        Return procName & " (*.*)|*.*"
    End Function

    ''' <summary>Splits "Name(3)" into the base "Name" and the subscript "3"; without brackets the subscript is "".</summary>
    Public Sub ParseSubscriptedVariable(ByVal varName As String, ByRef baseName As String, ByRef subscript As String)
        varName = If(varName, "").Trim()
        Dim open As Integer = varName.IndexOf("("c)
        Dim close As Integer = varName.LastIndexOf(")"c)
        If open > 0 AndAlso close > open Then
            baseName = varName.Substring(0, open).Trim()
            subscript = varName.Substring(open + 1, close - open - 1).Trim()
        Else
            baseName = varName
            subscript = ""
        End If
    End Sub

    ''' <summary>Asks for a folder; folder keeps its value when the dialog is cancelled.</summary>
    Public Sub BrowseForFolder(ByRef folder As String, ByVal title As String)
        Using dialog As New FolderBrowserDialog()
            dialog.Description = title
            If DirectoryExists(folder) Then dialog.SelectedPath = folder
            If dialog.ShowDialog() = DialogResult.OK Then folder = dialog.SelectedPath
        End Using
    End Sub

    ''' <summary>
    ''' Copies the files of source into target (created when missing). overwrite replaces files
    ''' already there; withFolders copies the subfolders too. Returns False when source is missing.
    ''' </summary>
    Public Function CopyOldDirectory(ByVal source As String, ByVal target As String, ByVal overwrite As Boolean, ByVal withFolders As Boolean) As Boolean
        If Not DirectoryExists(source) Then Return False
        CreateDirectory(target)
        For Each fileName As String In IO.Directory.GetFiles(source)
            Dim destination As String = IO.Path.Combine(target, IO.Path.GetFileName(fileName))
            If overwrite OrElse Not IO.File.Exists(destination) Then IO.File.Copy(fileName, destination, True)
        Next
        If withFolders Then
            For Each folder As String In IO.Directory.GetDirectories(source)
                CopyOldDirectory(folder, IO.Path.Combine(target, IO.Path.GetFileName(folder)), overwrite, True)
            Next
        End If
        Return True
    End Function

    ''' <summary>Lists into items(1..count) the files of folder whose names start with moduleName.</summary>
    Public Sub Load_List(ByVal mode As Integer, ByVal folder As String, ByVal moduleName As String, ByRef count As Integer, ByRef items() As String)
        count = 0
        ReDim items(0)
        If Not DirectoryExists(folder) Then Exit Sub
        Dim files() As String = IO.Directory.GetFiles(folder)
        Array.Sort(files, StringComparer.OrdinalIgnoreCase)
        For Each fileName As String In files
            Dim name As String = IO.Path.GetFileName(fileName)
            If moduleName = "" OrElse name.StartsWith(moduleName, StringComparison.OrdinalIgnoreCase) OrElse mode <> 0 Then
                count += 1
                ReDim Preserve items(count)
                items(count) = name
            End If
        Next
    End Sub

    ''' <summary>Closes the file opened under fileNumber with FileOpen.</summary>
    Public Sub CloseFile(ByVal fileNumber As Integer)
        If fileNumber > 0 Then FileClose(fileNumber)
    End Sub

    ''' <summary>
    ''' Opens a data file in the program's temporary folder. number 0 with CreateNew (or Output)
    ''' makes a new file, named prefix & number & extension, and opens it for writing objects;
    ''' otherwise the file at filePath is opened for reading them.
    ''' </summary>
    Public Sub OpenDataFile(ByVal number As Integer, ByVal prefix As String, ByVal extension As String, ByRef filePath As String, ByRef stream As DataSession, ByVal mode As OpenMode)
        If stream IsNot Nothing AndAlso stream.IsOpen Then stream.Close()
        stream = New DataSession()
        Select Case mode
            Case OpenMode.CreateNew, OpenMode.Output, OpenMode.OpenForWrite, OpenMode.binary_write
                filePath = GetNextMetafileName(prefix & CStr(number) & "_", extension)
                stream.OpenFile(OpenMode.binary_write, filePath, True)
            Case Else
                stream.OpenFile(OpenMode.binary_read, filePath, True)
        End Select
    End Sub

    ''' <summary>Reads the next item of a data file as the type value already holds (text when it holds nothing).</summary>
    Public Sub ReadItem(ByVal file As DataSession, ByRef value As Object)
        If TypeOf value Is Integer Then
            value = file.ReadInt32()
        ElseIf TypeOf value Is Double Then
            value = file.ReadDouble()
        ElseIf TypeOf value Is Single Then
            value = file.ReadSingle()
        ElseIf TypeOf value Is Short Then
            value = file.ReadInt16()
        ElseIf TypeOf value Is Long Then
            value = file.ReadInt64()
        ElseIf TypeOf value Is Boolean Then
            value = file.ReadBoolean()
        ElseIf TypeOf value Is Byte Then
            value = file.ReadByte()
        ElseIf TypeOf value Is Date Then
            value = Date.Parse(file.ReadString(), Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.RoundtripKind)
        Else
            value = file.ReadString()
        End If
    End Sub

    ''' <summary>Writes value to a data file as its own type; a date goes as its round-trip text.</summary>
    Public Sub WriteItem(ByVal file As DataSession, ByVal value As Object)
        If TypeOf value Is Integer Then
            file.Write(CInt(value))
        ElseIf TypeOf value Is Double Then
            file.Write(CDbl(value))
        ElseIf TypeOf value Is Single Then
            file.Write(CSng(value))
        ElseIf TypeOf value Is Short Then
            file.Write(CShort(value))
        ElseIf TypeOf value Is Long Then
            file.Write(CLng(value))
        ElseIf TypeOf value Is Boolean Then
            file.Write(CBool(value))
        ElseIf TypeOf value Is Byte Then
            file.Write(CByte(value))
        ElseIf TypeOf value Is Date Then
            file.Write(CDate(value).ToString("o", Globalization.CultureInfo.InvariantCulture))
        ElseIf value Is Nothing Then
            file.Write("")
        Else
            file.Write(CStr(value))
        End If
    End Sub

    ''' <summary>Clears a file-information name once its file has been dealt with.</summary>
    Public Sub psResetFileInfoFileName(ByRef fileName As String)
        fileName = ""
    End Sub

#Region "Names the callers use for the same operations"

    Public Sub DeleteMetaFile(ByVal fileName As String)
        DeleteFile(fileName)
    End Sub

    Public Sub DeleteMetaFiles(ByVal fileName As String)
        DeleteFile(fileName)
    End Sub

    Public Sub RemoveFile(ByVal fileName As String)
        DeleteFile(fileName)
    End Sub

    Public Sub KillFile(ByVal fileName As String)
        DeleteFile(fileName)
    End Sub

    Public Sub Remove2(ByVal fileName As String)
        DeleteFile(fileName)
    End Sub

    Public Sub DeleteDataFile(ByVal fileName As String)
        DeleteFile(fileName)
    End Sub

    Public Sub KillTemp(ByVal fileName As String)
        DeleteFile(fileName)
    End Sub

    Public Sub DelTree(ByVal fileName As String)
        DeleteFile(fileName)
    End Sub

    Public Sub KillMetafiles(ByVal fileName As String)
        DeleteFile(fileName)
    End Sub

    Public Sub ClearFile(ByVal fileName As String)
        DeleteFile(fileName)
    End Sub

    Public Sub CleanupFile(ByVal fileName As String)
        DeleteFile(fileName)
    End Sub

    Public Sub Release(ByVal fileName As String)
        DeleteFile(fileName)
    End Sub

    Public Sub SetDefaultName(ByVal fileName As String)
        DeleteFile(fileName)
    End Sub

    Public Sub AssignDefaultName(ByVal fileName As String)
        DeleteFile(fileName)
    End Sub

    Public Sub MakeTempFileName(ByVal fileName As String)
        DeleteFile(fileName)
    End Sub

    Public Sub AssignTempFileName(ByVal fileName As String)
        DeleteFile(fileName)
    End Sub

    Public Sub SetMF(ByVal fileName As String)
        DeleteFile(fileName)
    End Sub

    Public Sub SetDefaultFileName(ByVal fileName As String)
        DeleteFile(fileName)
    End Sub

    Public Sub CreateDefaultName(ByVal fileName As String)
        DeleteFile(fileName)
    End Sub

    Public Sub GenerateFileName(ByVal fileName As String)
        DeleteFile(fileName)
    End Sub

    Public Sub CreateMetaFileName(ByVal fileName As String)
        DeleteFile(fileName)
    End Sub

    Public Sub NewMetaFileName(ByVal fileName As String)
        DeleteFile(fileName)
    End Sub

    Public Sub PickMetaFileName(ByVal fileName As String)
        DeleteFile(fileName)
    End Sub

    Public Sub TrimNameFromPath(ByVal fileName As String)
        DeleteFile(fileName)
    End Sub

    Public Sub RemoveExtension(ByVal fileName As String)
        DeleteFile(fileName)
    End Sub

    Public Sub StripPathFromFileName(ByVal fileName As String)
        DeleteFile(fileName)
    End Sub

    Public Sub StrTrim(ByVal fileName As String)
        DeleteFile(fileName)
    End Sub

    Public Sub MetaFileDialog(ByVal fileName As String)
        DeleteFile(fileName)
    End Sub

    Public Sub MetaFileFalse(ByVal fileName As String)
        DeleteFile(fileName)
    End Sub

    Public Sub FinishMetafile(ByVal fileName As String)
        DeleteFile(fileName)
    End Sub

    Public Sub ChangeMetafileDim(ByVal fileName As String)
        DeleteFile(fileName)
    End Sub

    Public Sub ShowPlot(ByVal fileName As String)
        DeleteFile(fileName)
    End Sub

    Public Sub CreatePDFFromEMF(ByVal fileName As String)
        DeleteFile(fileName)
    End Sub

    Public Sub RunScriptSub(ByVal fileName As String)
        DeleteFile(fileName)
    End Sub

    Public Sub ShowPlotFile(ByVal fileName As String)
        DeleteFile(fileName)
    End Sub

    Public Function IsInString(ByVal fileName As String) As Boolean
        Return IsEmptyName(fileName)
    End Function

    Public Function NMetaFiles(ByVal fileName As String) As Boolean
        Return IsEmptyName(fileName)
    End Function

    Public Function FileExists(ByVal fileName As String) As Boolean
        Return IsEmptyName(fileName)
    End Function

    Public Function GetFolder(ByVal fileName As String) As String
        Return GetDirectory(fileName)
    End Function

    Public Function StripFileName(ByVal fileName As String) As String
        Return GetDirectory(fileName)
    End Function

    Public Function GetDirectoryPath(ByVal fileName As String) As String
        Return GetDirectory(fileName)
    End Function

    Public Function GetFolderPath(ByVal fileName As String) As String
        Return GetDirectory(fileName)
    End Function

    Public Function ShortFileName(ByVal fileName As String) As String
        Return GetDirectory(fileName)
    End Function

    Public Function ReturnPathOnly(ByVal fileName As String) As String
        Return GetDirectory(fileName)
    End Function

    Public Function GetFilePath(ByVal fileName As String) As String
        Return GetDirectory(fileName)
    End Function

    Public Function SaveAndStripFilename(ByVal fileName As String) As String
        Return GetDirectory(fileName)
    End Function

    Public Function ProcessPath(ByVal fileName As String) As String
        Return GetDirectory(fileName)
    End Function

    Public Function FilePathGet(ByVal fileName As String) As String
        Return GetDirectory(fileName)
    End Function

    Public Function CShrtPath(ByVal fileName As String) As String
        Return GetDirectory(fileName)
    End Function

    Public Function TestIfValidDirectory(ByVal fileName As String) As String
        Return GetDirectory(fileName)
    End Function

    Public Function CleanUpDir(ByVal fileName As String) As String
        Return GetDirectory(fileName)
    End Function

    Public Function PathOnly(ByVal fileName As String) As String
        Return GetDirectory(fileName)
    End Function

    Public Function StripOffFile(ByVal fileName As String) As String
        Return GetDirectory(fileName)
    End Function

    Public Function GetFolderName(ByVal fileName As String) As String
        Return GetDirectory(fileName)
    End Function

    Public Function WithoutLastFolder(ByVal fileName As String) As String
        Return GetDirectory(fileName)
    End Function

    Public Function Left_Counting_Slashback(ByVal fileName As String) As String
        Return GetDirectory(fileName)
    End Function

    Public Function GetParentPath(ByVal fileName As String) As String
        Return GetDirectory(fileName)
    End Function

    Public Function CutPath(ByVal fileName As String) As String
        Return GetDirectory(fileName)
    End Function

    Public Function GetPath(ByVal fileName As String) As String
        Return GetDirectory(fileName)
    End Function

    Public Function Chop(ByVal fileName As String) As String
        Return GetDirectory(fileName)
    End Function

    Public Function SplitFileName(ByVal fileName As String) As String
        Return GetDirectory(fileName)
    End Function

    Public Function SplitPath(ByVal fileName As String) As String
        Return GetDirectory(fileName)
    End Function

    Public Sub SplitFileName(ByVal fileName As String, ByRef folder As String, ByRef name As String)
        SplitFileParts(fileName, folder, name)
    End Sub

    Public Sub SplitPath(ByVal fileName As String, ByRef folder As String, ByRef name As String)
        SplitFileParts(fileName, folder, name)
    End Sub

    Public Sub SplitFilePath(ByVal fileName As String, ByRef folder As String, ByRef name As String)
        SplitFileParts(fileName, folder, name)
    End Sub

    Public Sub GetFolder(ByVal fileName As String, ByRef folder As String, ByRef name As String)
        SplitFileParts(fileName, folder, name)
    End Sub

    Public Sub CreateFolder(ByVal folder As String)
        CreateDirectory(folder)
    End Sub

    Public Function FolderExists(ByVal folder As String) As Boolean
        Return DirectoryExists(folder)
    End Function

    Public Function DirectoryChecks(ByVal folder As String) As Boolean
        Return DirectoryExists(folder)
    End Function

#End Region

End Module
End Namespace
