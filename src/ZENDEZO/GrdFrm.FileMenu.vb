' Keeps the form's recent-file and favorites menu items in step with a semicolon-separated log
' whose name is GlobalSettings.LegendTitle followed by RENLEVO.LOG. FileMenuUpdate only reads that
' log and rebuilds the items. SaveFileMenu reads the same log into a list of up to 20 entries,
' moves the given file to the top, rewrites the log and rebuilds the items in the same pass. Each
' log line holds a path, a type, a read-only flag and two optional fields, which both routines
' store in the item Tag as "fourth; fifth". ResetFileInfo resets the file-info records, and
' SaveFileMenu takes a new top entry's type and read-only flag from one of them.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GrdFrm
    Inherits Form

    ''' <summary>
    ''' Both menu routines make this visible once one of the first eight slots is filled, and
    ''' neither hides it again.
    ''' </summary>
    Public WithEvents Menu_File_Separator As ToolStripSeparator

    ''' <summary>
    ''' All items are hidden first, and then one is shown per usable log line, so entries that have
    ''' left the log disappear from the menu.
    ''' </summary>
    Public Sub FileMenuUpdate()

        'Purpose: Update file menu items with most recently used
        Dim lastIndex As Integer
        Dim lineText As String = ""
        Dim Ext As String
        Dim LogFileName As String = ""

        Dim logFile As New DataSession

        Dim i As Integer
        Dim Cnt As Integer

        Dim fields() As String
        Dim nameParts() As String
        Dim ReturnN As Integer
        Dim fileType As String
        Dim fullName As String
        Dim readOnlyFlag As String
        Dim Ignore As String 'Items to be ignored but necessary for input of data

        Dim menuCaption As String

        Try
            ' The item arrays are used from index 1, so slot 0 is never touched.
            For i = 1 To 8
                _recentFileMenuItems(i).Visible = False
            Next i

            For i = 1 To 20
                _favoritesMenuItems(i).Visible = False
            Next i

            LogFileName = GlobalSettings.LegendTitle & "RENLEVO.LOG"

            ' Reading goes ahead only when IsEmptyName returns nonzero, which is the same test
            ' later applied to each path.
            If PathHelper.IsEmptyName(LogFileName) <> 0 Then
                logFile.OpenFile(PathHelper.OpenMode.OpenForRead, LogFileName, False)
                Cnt = 0
                ' Cnt grows only for lines with a usable path, so blank or empty-path lines do not
                ' use up a menu slot.
                While Not logFile.AtEndOfText() And Cnt <= 20
                    logFile.ReadLineInto(lineText)
                    lineText = Trim(lineText)

                    ' The arrays and the field values are reset for each line, so a line with
                    ' fewer fields leaves the missing values empty.
                    fullName = ""
                    fileType = ""
                    readOnlyFlag = ""
                    Ignore = ""
                    Ext = ""
                    ReDim fields(0)
                    ReDim nameParts(0)
                    ' SplitFields fills fields from index 1 and returns how many it found, which
                    ' is why each later field is read only when ReturnN reaches its position.
                    ReturnN = SeriesModule.SplitFields(lineText, fields) 'reads in fields separated by ;
                    If ReturnN >= 1 Then
                        fullName = fields(1)
                    End If
                    If ReturnN >= 2 Then
                        fileType = UCase(fields(2))
                    End If
                    If ReturnN >= 3 Then
                        readOnlyFlag = UCase(fields(3))
                    End If
                    If ReturnN >= 4 Then
                        Ignore = fields(4)
                    End If
                    If ReturnN >= 5 Then
                        Ext = fields(5)
                    End If

                    If PathHelper.IsEmptyName(fullName) <> 0 Then
                        Cnt = Cnt + 1
                        ' lastIndex is the index SplitByAnyChar returns, and it is used as the
                        ' position of the final dot-separated segment of the path.
                        lastIndex = SeriesModule.SplitByAnyChar(fullName, ".", nameParts) 'reads in fields separated by .
                        If fileType = "NOCSV" Then
                            ' For NOCSV entries, the last five characters are cut from the final
                            ' segment and no extension text is added.
                            menuCaption = "&" & CStr(Cnt) & " " & Strings.Left(nameParts(lastIndex), nameParts(lastIndex).Length - 5)
                        Else
                            menuCaption = "&" & CStr(Cnt) & " " & nameParts(lastIndex)
                            ' The fifth field picks the suffix: "0" gives ".csv", "-1" gives
                            ' ".80D", and anything else, including an absent field, gives " .csv"
                            ' with a leading space. For example, a final segment of run and Ext
                            ' "0" make "&1 run.csv", where the ampersand makes the digit the menu
                            ' access key.
                            Select Case Ext
                                Case "0"
                                    menuCaption = menuCaption & ".csv"
                                Case "-1"
                                    menuCaption = menuCaption & ".80D"
                                Case Else
                                    menuCaption = menuCaption & " .csv"
                            End Select
                        End If
                        ' Only the first eight usable entries reach the recent list, while every
                        ' usable entry also goes to the favorites slot with the same number.
                        If Cnt <= 8 Then
                            _recentFileMenuItems(Cnt).Text = menuCaption
                            _recentFileMenuItems(Cnt).Visible = True
                            ' The Tag joins the fourth and fifth fields in the same "a; b" form
                            ' that SaveFileMenu writes, so handlers can split it back the same
                            ' way.
                            _recentFileMenuItems(Cnt).Tag = Ignore & "; " & Ext
                            _recentFileMenuItems(Cnt).ToolTipText = fullName
                            Menu_File_Separator.Visible = True
                            ' The [R/O] marker is added only when the third field reads True,
                            ' in any letter case.
                            If readOnlyFlag = "TRUE" Then
                                _recentFileMenuItems(Cnt).Text &= " [R/O]"
                            End If
                        End If
                        Menu_File_Recent.Visible = True
                        _favoritesMenuItems(Cnt).Text = menuCaption
                        _favoritesMenuItems(Cnt).Visible = True
                        _favoritesMenuItems(Cnt).Tag = Ignore & "; " & Ext
                        _favoritesMenuItems(Cnt).ToolTipText = fullName
                        If readOnlyFlag = "TRUE" Then
                            _favoritesMenuItems(Cnt).Text &= " [R/O]"
                        End If
                    End If
                End While
            End If
        Catch ex As Exception
            ' The log file name is shown under the label Error Code.
            MessageBox.Show("Error updating file menu" & vbCr & vbCr & "Error Code = " & ListSamples.Quote(LogFileName, False) & vbCr & vbCr & "Please report this error to RENLEVO using 'Report a Problem' and including the .LOG, .DX, and any .ERR file(s) in your data directory, NOT the DX.DIR (the two .LOG and .DX files are renamed to .TXT and you must rename them back to .LOG and .DX).", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' Close sits outside the Try, so it runs even after an error has been reported.
        logFile.Close()
    End Sub

    ''' <summary>
    ''' ImportSettingsString and Permanent become the fourth and fifth fields of the file's new top
    ''' entry, and FileName is trimmed before it is compared or stored.
    ''' </summary>
    Public Sub SaveFileMenu(FileName As String,
                            Optional ImportSettingsString As String = "",
                            Optional Permanent As Integer = 0)
        Dim LogFileName As String
        Dim lineText As String
        Dim Temp(0) As String
        Dim ReturnN As Integer
        Dim i As Integer
        Dim Cnt As Integer
        Dim logFile As New DataSession
        Dim Found As Integer
        Dim HoldRecent() As AppEnums.FileEntry
        Dim menuCaption As String

        Dim nameParts(0) As String
        Dim dotCount As Integer

        Try
            ' A plain string comparison, so any non-empty FileName passes.
            If FileName > "" Then

                If PathHelper.IsEmptyName(FileName) <> 0 Then

                    LogFileName = GlobalSettings.LegendTitle & "RENLEVO.LOG"

                    ' Entries use slots 1 to 20, and slot 0 stays unused.
                    ReDim HoldRecent(20)

                    FileName = Trim(FileName)

                    'if FileName is in the FileMenu, it is moved up to the top.

                    Found = 0
                    If PathHelper.IsEmptyName(LogFileName) <> 0 Then
                        logFile.OpenFile(PathHelper.OpenMode.OpenForRead, LogFileName, False)
                        ' Cnt starts at its default of 0 and ends as the number of entries loaded.
                        While Not logFile.AtEndOfText() And Cnt <= 20
                            Try
                                Cnt = Cnt + 1
                                With HoldRecent(Cnt)
                                    logFile.ReadLineInto(lineText)
                                    ReturnN = SeriesModule.SplitFields(Trim(lineText), Temp) 'reads in fields separated by ;
                                    If ReturnN >= 1 Then
                                        .Caption = Temp(1)
                                    End If
                                    If ReturnN >= 2 Then
                                        .Prefix = Temp(2)
                                    Else
                                        ' With fewer than two fields, the type comes from the text
                                        ' after the last dot: CSV for csv in any letter case,
                                        ' otherwise 80D. The dot segments are kept apart from the
                                        ' fields, so ReturnN still holds the field count.
                                        dotCount = SeriesModule.SplitByAnyChar(.Caption, ".", nameParts)
                                        ' Example: "data.CSV" gives CSV, while "data.txt" gives
                                        ' 80D.
                                        If UCase(Trim(nameParts(dotCount))) = "CSV" Then
                                            .Prefix = "CSV"
                                        Else
                                            .Prefix = "80D"
                                        End If
                                    End If
                                    If ReturnN >= 3 Then
                                        ' CBool throws on text that is not a Boolean, and the
                                        ' Catch below then drops that line.
                                        .IsRequired = CBool(Temp(3))
                                    End If
                                    If ReturnN >= 4 Then
                                        .Suffix = Trim(Temp(4))
                                    End If
                                    If ReturnN >= 5 Then
                                        ' A fifth field that is not numeric is stored as 0.
                                        .MaxWidth = If(IsNumeric(Temp(5)), CInt(Temp(5)), 0)
                                    End If
                                    ' The comparison is exact and case-sensitive against the
                                    ' trimmed name, and when the name appears more than once,
                                    ' Found keeps the last match.
                                    If FileName = .Caption Then
                                        Found = Cnt
                                    End If
                                End With
                            Catch ex As Exception
                                ' The line has already been read, so stepping Cnt back lets the
                                ' next line overwrite this slot.
                                Cnt = Cnt - 1
                            End Try
                        End While

                        logFile.Close()
                    End If

                    Select Case Found
                        Case 0
                            ' When the file is new, entries 1 to 19 each move down one slot,
                            ' working from the bottom up so no entry is overwritten before it is
                            ' copied, and entry 20 falls off the list.
                            For i = 20 To 2 Step -1
                                HoldRecent(i) = HoldRecent(i - 1).Clone
                            Next i
                            With HoldRecent(1)
                                .Caption = FileName
                                .Prefix = GlobalSettings.CurrentFileInfoType.Extension
                                .IsRequired = GlobalSettings.CurrentFileInfoType.IsExample
                                .Suffix = ImportSettingsString
                                .MaxWidth = Permanent
                            End With
                        Case Else
                            ' Example with Found = 3: slot 3 takes slot 2, slot 2 takes slot 1,
                            ' and slot 1 then gets the file, so its old copy is removed and the
                            ' other entries keep their order.
                            For i = Found To 2 Step -1
                                HoldRecent(i) = HoldRecent(i - 1).Clone
                            Next i
                            With HoldRecent(1)
                                .Caption = FileName
                                .Prefix = GlobalSettings.CurrentFileInfoType.Extension
                                .IsRequired = GlobalSettings.CurrentFileInfoType.IsExample
                                .Suffix = ImportSettingsString
                                .MaxWidth = Permanent
                            End With
                    End Select

                    ' When the current data set shows a prompt, the top entry is stored without
                    ' the read-only mark.
                    If GlobalSettings.CurrentDataSetInfo.ShowPrompt Then
                        HoldRecent(1).IsRequired = False
                    End If

                    ' The log is rewritten from HoldRecent, so the read order above becomes the
                    ' new order in the file.
                    logFile.OpenFile(PathHelper.OpenMode.OpenForWrite, LogFileName, False)
                    Cnt = 0
                    For i = 1 To 20
                        Try

                        ' Hiding each slot just before it may be refilled means slots past the
                        ' last written entry stay hidden.
                        If i <= 8 Then
                            _recentFileMenuItems(i).Visible = False
                        End If

                        If i <= 20 Then
                            _favoritesMenuItems(i).Visible = False
                        End If

                        With HoldRecent(i)
                            If .Caption <> "" Then

                                If PathHelper.IsEmptyName(.Caption) <> 0 Then
                                    ' Example line: "C:\d\a.csv; CSV; True; opts; 0". When Suffix
                                    ' is empty, only the first three fields are written.
                                    ' IsRequired is written as True or False, which FileMenuUpdate
                                    ' upper-cases and compares with TRUE.
                                    logFile.WriteLine(.Caption & "; " & .Prefix & "; " & .IsRequired & If(.Suffix <> "", "; " & .Suffix & "; " & .MaxWidth, ""))
                                    Cnt = Cnt + 1

                                    ReturnN = SeriesModule.SplitByAnyChar(.Caption, ".", nameParts)

                                    If UCase(.Prefix) = "NOCSV" Then
                                        menuCaption = "&" & CStr(Cnt) & " " & Strings.Left(nameParts(ReturnN), nameParts(ReturnN).Length - 5)
                                    Else
                                        menuCaption = "&" & CStr(Cnt) & " " & nameParts(ReturnN)
                                        ' MaxWidth is an Integer compared against string cases, so
                                        ' Visual Basic converts between them: 0 adds ".csv", -1
                                        ' adds ".80D", and any other value adds " .csv".
                                        Select Case .MaxWidth
                                            Case "0"
                                                menuCaption = menuCaption & ".csv"
                                            Case "-1"
                                                menuCaption = menuCaption & ".80D"
                                            Case Else
                                                menuCaption = menuCaption & " .csv"
                                        End Select
                                    End If

                                    If Cnt <= 8 Then
                                        _recentFileMenuItems(Cnt).Text = menuCaption
                                        _recentFileMenuItems(Cnt).Visible = True
                                        _recentFileMenuItems(Cnt).Tag = .Suffix & "; " & .MaxWidth
                                        _recentFileMenuItems(Cnt).ToolTipText = .Caption
                                        Menu_File_Separator.Visible = True
                                        If .IsRequired = True Then
                                            _recentFileMenuItems(Cnt).Text &= " [R/O]"
                                        End If
                                    End If

                                    Menu_File_Recent.Visible = True
                                    _favoritesMenuItems(Cnt).Text = menuCaption
                                    _favoritesMenuItems(Cnt).Visible = True
                                    _favoritesMenuItems(Cnt).Tag = .Suffix & "; " & .MaxWidth
                                    _favoritesMenuItems(Cnt).ToolTipText = .Caption
                                    If .IsRequired = True Then
                                        _favoritesMenuItems(Cnt).Text &= " [R/O]"
                                    End If

                                End If
                            End If
                        End With
                        Catch ex As Exception
                            ' An entry whose menu item cannot be built does not stop the
                            ' remaining entries from being written.
                        End Try

                    Next i
                    ' The list is cleared once written, because the log file is now the only
                    ' record of it.
                    Array.Clear(HoldRecent, 0, HoldRecent.Length)
                    LogFileName = ""
                    logFile.Close()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error updating file menu" & vbCr & vbCr & "File = " & ListSamples.Quote(LogFileName, False) & vbCr & vbCr & "Please report this error to RENLEVO using 'Report a Problem' and including the .LOG, .DX, and any .ERR file(s) in your data directory, NOT the DX.DIR (the two .LOG and .DX files are renamed to .TXT and you must rename them back to .LOG and .DX).", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Resets the last-saved file info, and three other file-info records are then built from it.
    ''' </summary>
    Public Sub ResetFileInfo()

        ' The Name array gets eleven slots (0 to 10), each set to the wildcard "*.*".
        ReDim _lastSavedFileInfo.Name(10)
        Dim i As Integer
        For i = 0 To 10
            _lastSavedFileInfo.Name(i) = "*.*"
        Next i
        ' The auto-recover name is built from the series name format, a dot, the wildcard first
        ' name, a backslash, the current page index and ".log". For example, a format of S and
        ' page 2 give "S.*.*\2.log".
        _lastSavedFileInfo.AutoRecoverFileName = GlobalSettings.SeriesNameFormat & "." & _lastSavedFileInfo.Name(0) & "\" & GlobalSettings.CurrentPageIndex & ".log"

        ' The current file-info type, the backup record and the current-file record are each set
        ' from the reset record with Clone. SaveFileMenu later reads the Extension and IsExample
        ' values of the current type for a new entry.
        GlobalSettings.CurrentFileInfoType = _lastSavedFileInfo.Clone
        _backupFile = _lastSavedFileInfo.Clone
        _currentFile = _lastSavedFileInfo.Clone
    End Sub

End Class
End Namespace
