' Rewrites the start of a path according to a kind code, and reads a file into one string with
' certain characters left out. Both functions take their constant strings from StringTable and
' their locations from GlobalSettings. When reading, a name without either of two separator
' strings is resolved against the folder of the current file info first.
Namespace Reporting
Module StoragePaths
    Public Function RewritePathPrefix(ByRef kind As Integer, ByRef path As String) As String
        Dim length As Integer
        Dim result As String

        length = Len(path)
        result = path
        Select Case kind
            Case 0
                ' Only kind 0 rewrites, and only for paths longer than 8 characters. Every other
                ' input comes back unchanged. Prefixes are matched case-insensitively through
                ' UCase.
                If length > 8 Then
                    If UCase(Left(path, 3)) = StringTable.ReadString(1423461) Then
                        ' For example, a 20-character path matching the 3-character prefix keeps
                        ' its last 17 characters, then ExportFileName is put in front.
                        result = Right(path, length - 3)
                        result = GlobalSettings.ExportFileName + result
                    ElseIf UCase(Left(path, 13)) = StringTable.ReadString(1423468) Then
                        result = Right(path, length - 13)
                        result = GlobalSettings.ReportFileFilter + StringTable.ReadString(163827) + GlobalSettings.SourceFilePath + result
                    End If
                End If
        End Select

        RewritePathPrefix = result

    End Function

    Public Function ReadFileWithoutLineBreaks(ByRef fileName As String, ByRef errorMessage As String) As String
        Dim fullPath, text As String
        ' InStr gives a position or 0, so the combined test is nonzero when either string occurs,
        ' and the name is then used as it stands.
        If InStr(fileName, StringTable.ReadString(163827)) Or InStr(fileName, StringTable.ReadString(244237)) Then
            fullPath = fileName
        Else
            text = PathHelper.GetFolderPath(GlobalSettings.CurrentFileInfoType.Name(0))
            fullPath = text & fileName
        End If

        ' The file is read only when IsEmptyName returns True; otherwise an empty string is
        ' returned and errorMessage is set.
        If Not PathHelper.IsEmptyName(fullPath) Then
            ReadFileWithoutLineBreaks = ""
            errorMessage = StringTable.ReadString(418905)
        Else
            Dim fileNumber As Integer
            fileNumber = FreeFile()
            FileOpen(fileNumber, fullPath, OpenMode.Input, , , 1024)
            fullPath = ""
            text = ""
            ' Characters are read one at a time, and either of two StringTable characters is
            ' skipped. errorMessage is not touched on this path.
            Do While Not EOF(fileNumber)
                Dim character As String
                character = InputString(fileNumber, 1)
                If character = StringTable.ReadString(293051) Or character = StringTable.ReadString(280206) Then
                Else
                    text &= character
                End If
            Loop
            FileClose(fileNumber)
            ReadFileWithoutLineBreaks = text
            text = ""
        End If

    End Function

End Module
End Namespace
