' Helpers for the reporting module's file dialogs and field text. TransformFieldText converts
' certain characters in a field to replacement strings from the string table, except inside
' delimited runs, and turns them back again when protect is False. BuildFileFilters and
' BuildDataFilters fill a 1-based array of filter entries and join them into one filter string.
' ChooseInputFile uses that array so the dialog's 1-based FilterIndex selects the entry directly.
' ShowOpenDialog, ShowSaveDialog and ChooseInputFile all set up shared dialog objects held in
' GlobalSettings, so a property left unset by one call keeps the value from an earlier call.
Namespace Reporting
    Partial Module ProcDataHelpers

#Region "Unprotect Commas"
        ''' <summary>
        ''' With protect True, walks the text one character at a time and copies it to the result.
        ''' Outside a delimited run, the printer-name character and the two separator characters are
        ''' swapped for string-table replacements. With protect False, Replace reverses those swaps
        ''' across the whole text. keepSeparators leaves both separators untouched in both
        ''' directions, so callers must pass the same value when protecting and unprotecting.
        ''' </summary>
        Friend Function TransformFieldText(ByVal text As String, ByVal protect As Boolean, Optional ByVal keepSeparators As Boolean = False) As String
            Dim result As String = ""
            Dim ch As String
            Dim inLabel As Boolean
            Dim length As Integer
            Dim depth As Integer
            Dim hasContent As Boolean
            Dim pos As Integer
            ' Len returns 0 for Nothing or an empty string, so the loop is skipped and the result
            ' stays "".
            If protect Then
                length = Len(text)
                For pos = 1 To length
                    ch = Mid(text, pos, 1)
                    ' A delimiter either opens a run at depth 1 or adjusts the depth of the
                    ' current run. Before any other character has been seen inside a run, another
                    ' delimiter raises the depth; once content has been seen, it lowers it.
                    ' Example: delimiter, "a", delimiter gives depth 1, then sets hasContent, then
                    ' depth 0, which closes the run. A leading pair of delimiters gives depth 1
                    ' then 2.
                    If ch = StringTable.ReadString(388185) Then
                        ' hasContent is only ever set to True and is not cleared when a run
                        ' closes, so it carries over into later runs in the same text.
                        If inLabel Then
                            If Not hasContent Then
                                depth = depth + 1
                            Else
                                depth = depth - 1
                            End If
                            If depth = 0 Then
                                inLabel = False
                            End If
                        Else
                            inLabel = True
                            depth = 1
                        End If
                        ' The delimiter itself is always copied unchanged, whether it opens, nests
                        ' or closes a run.
                        result = result & StringTable.ReadString(388185)
                    ElseIf ch = GlobalSettings.PrinterName Then
                        If inLabel Then
                            result = result & ch
                        Else
                            result = result & StringTable.ReadString(261249)
                        End If
                    ElseIf ch = Values.PrimaryText Then
                        If inLabel Or keepSeparators Then
                            result = result & ch
                        Else
                            result = result & StringTable.ReadString(293509)
                        End If
                    ElseIf ch = Values.SecondaryText Then
                        If inLabel Or keepSeparators Then
                            result = result & ch
                        Else
                            result = result & StringTable.ReadString(388016)
                        End If
                    Else
                        ' Only characters that match none of the special cases mark a run as
                        ' having content.
                        If inLabel Then
                            hasContent = True
                        End If
                        result = result & ch
                    End If
                Next pos
            Else
                ' Binary comparison makes the reverse replacement case-sensitive. Start 1 and
                ' count -1 replace every occurrence.
                result = Replace(text, StringTable.ReadString(261249), GlobalSettings.PrinterName, 1, -1, CompareMethod.Binary)
                If keepSeparators = False Then
                    result = Replace(result, StringTable.ReadString(293509), Values.PrimaryText, 1, -1, CompareMethod.Binary)
                    result = Replace(result, StringTable.ReadString(388016), Values.SecondaryText, 1, -1, CompareMethod.Binary)
                End If
            End If
            ' Turns a Nothing result into "".
            Return (If(result, ""))
        End Function
#End Region

#Region "Filter - SD"
        ''' <summary>
        ''' Index 0 of filters is never filled, so entry n sits at filters(n), matching the dialog's
        ''' 1-based FilterIndex. For Excel, one entry is placed before the common entry and 24 after
        ''' it, giving 26 entries. For any other format, only the common entry is added.
        ''' </summary>
        Public Sub BuildFileFilters(ByRef filters As String(), ByRef filterText As String, ByVal format As AppEnums.ExportFormat)
            Dim index As Integer = 1
            Dim count As Integer = 100
            ' 100 is a working upper bound. The array is trimmed once the real count is known.
            ReDim filters(count)

            If format = AppEnums.ExportFormat.Excel Then
                filters(index) = StringTable.ReadString(1437437) : index += 1
            End If
            filters(index) = StringTable.ReadString(487155) : index += 1
            If format = AppEnums.ExportFormat.Excel Then
                filters(index) = StringTable.ReadString(1437556) : index += 1
                filters(index) = StringTable.ReadString(1437629) : index += 1
                filters(index) = StringTable.ReadString(1437700) : index += 1
                filters(index) = StringTable.ReadString(1437793) : index += 1
                filters(index) = StringTable.ReadString(1437842) : index += 1
                filters(index) = StringTable.ReadString(1437897) : index += 1
                filters(index) = StringTable.ReadString(1437976) : index += 1
                filters(index) = StringTable.ReadString(1438025) : index += 1
                filters(index) = StringTable.ReadString(1438070) : index += 1
                filters(index) = StringTable.ReadString(1438121) : index += 1
                filters(index) = StringTable.ReadString(1438204) : index += 1
                filters(index) = StringTable.ReadString(1438255) : index += 1
                filters(index) = StringTable.ReadString(1438308) : index += 1
                filters(index) = StringTable.ReadString(1438357) : index += 1
                filters(index) = StringTable.ReadString(1438470) : index += 1
                filters(index) = StringTable.ReadString(1438519) : index += 1
                filters(index) = StringTable.ReadString(1438663) : index += 1
                filters(index) = StringTable.ReadString(1438712) : index += 1
                filters(index) = StringTable.ReadString(1438785) : index += 1
                filters(index) = StringTable.ReadString(1438834) : index += 1
                filters(index) = StringTable.ReadString(1438899) : index += 1
                filters(index) = StringTable.ReadString(1438962) : index += 1
                filters(index) = StringTable.ReadString(1439043) : index += 1
                filters(index) = StringTable.ReadString(1439120) : index += 1
            End If

            ' After the last store, index points one past the final entry. Example: Excel leaves
            ' index at 27. Trimming to 27 keeps one empty slot at the end, and the join loop stops
            ' on that slot.
            Dim last As Integer = index
            ReDim Preserve filters(last)

            ' filterText starts with the first entry. Each later non-empty entry is appended after
            ' the string-table separator, and the loop stops at the first empty element.
            filterText = filters(1)
            For index = 2 To last
                If Len(filters(index)) < 1 Then Exit For
                filterText += StringTable.ReadString(244252) & filters(index)
            Next index

        End Sub

        ''' <summary>
        ''' Same layout as BuildFileFilters. The common entry is always at index 1, and only the
        ''' Completed and Cancelled targets add 31 more entries (indices 2 to 32), leaving index at
        ''' 33 with an empty trailing slot.
        ''' </summary>
        Public Sub BuildDataFilters(ByRef filters As String(), ByRef filterText As String, ByVal target As AppEnums.ExportTarget)
            Dim index As Integer = 1
            Dim count As Integer = 100
            ReDim filters(count)

            filters(index) = StringTable.ReadString(487155) : index += 1
            If target = AppEnums.ExportTarget.Completed Or target = AppEnums.ExportTarget.Cancelled Then
                filters(index) = StringTable.ReadString(1437556) : index += 1
                filters(index) = StringTable.ReadString(1437629) : index += 1
                filters(index) = StringTable.ReadString(1439219) : index += 1
                filters(index) = StringTable.ReadString(1439286) : index += 1
                filters(index) = StringTable.ReadString(1439345) : index += 1
                filters(index) = StringTable.ReadString(1439436) : index += 1
                filters(index) = StringTable.ReadString(1437842) : index += 1
                filters(index) = StringTable.ReadString(1439487) : index += 1
                filters(index) = StringTable.ReadString(1439552) : index += 1
                filters(index) = StringTable.ReadString(1437976) : index += 1
                filters(index) = StringTable.ReadString(1439605) : index += 1
                filters(index) = StringTable.ReadString(1438025) : index += 1
                filters(index) = StringTable.ReadString(1438070) : index += 1
                filters(index) = StringTable.ReadString(1439682) : index += 1
                filters(index) = StringTable.ReadString(1438204) : index += 1
                filters(index) = StringTable.ReadString(1438255) : index += 1
                filters(index) = StringTable.ReadString(1438308) : index += 1
                filters(index) = StringTable.ReadString(1439731) : index += 1
                filters(index) = StringTable.ReadString(1439792) : index += 1
                filters(index) = StringTable.ReadString(1439865) : index += 1
                filters(index) = StringTable.ReadString(1439910) : index += 1
                filters(index) = StringTable.ReadString(1438663) : index += 1
                filters(index) = StringTable.ReadString(1439975) : index += 1
                filters(index) = StringTable.ReadString(1440022) : index += 1
                filters(index) = StringTable.ReadString(1438785) : index += 1
                filters(index) = StringTable.ReadString(1438834) : index += 1
                filters(index) = StringTable.ReadString(1438899) : index += 1
                filters(index) = StringTable.ReadString(1438962) : index += 1
                filters(index) = StringTable.ReadString(1440087) : index += 1
                filters(index) = StringTable.ReadString(1440138) : index += 1
                filters(index) = StringTable.ReadString(1440209) : index += 1
            End If

            Dim last As Integer = index
            ReDim Preserve filters(last)

            filterText = filters(1)
            For index = 2 To last
                If Len(filters(index)) < 1 Then Exit For
                filterText += StringTable.ReadString(244252) & filters(index)
            Next index

        End Sub
#End Region

#Region "Open SD"
        ''' <summary>
        ''' Shows the shared open dialog for one kind of file list and returns its DialogResult.
        ''' fileName and selectedFilter are both input and output: they seed the dialog and are
        ''' overwritten only when the user presses OK.
        ''' </summary>
        Public Function ShowOpenDialog(ByRef fileName As String, ByRef selectedFilter As Integer, _
                                ByVal fileList As Values._FileList) As DialogResult

            Try
                With GlobalSettings.OpenDataFileDialog

                    Dim folder As String
                    Dim shortName As String
                    Select Case fileList
                        ' Only Value_Label gets its own title and filter. RENLEVO_8 and every
                        ' other value share the same pair.
                        Case Values._FileList.Value_Label
                            .Title = StringTable.ReadString(1440284)
                            .Filter = StringTable.ReadString(1440335)

                        Case Values._FileList.RENLEVO_8
                            .Title = StringTable.ReadString(1440396)
                            .Filter = StringTable.ReadString(487155)

                        Case Else
                            .Title = StringTable.ReadString(1440396)
                            .Filter = StringTable.ReadString(487155)

                    End Select

                    ' The caller's index is passed straight in, so it must be a valid 1-based
                    ' position in the filter that was just set.
                    .FilterIndex = selectedFilter
                    .DereferenceLinks = True
                    .AddExtension = True
                    .CheckFileExists = True
                    .AutoUpgradeEnabled = True

                    ' fileName is split so its name part prefills the dialog. Its folder is used
                    ' as the starting directory only if that folder exists; otherwise the fallback
                    ' from GlobalSettings is used.
                    PathHelper.SplitPath(fileName, folder, shortName)
                    .FileName = shortName
                    If PathHelper.DirectoryExists(folder) Then
                        .InitialDirectory = folder
                    Else
                        .InitialDirectory = GlobalSettings.ImportFileFilter
                    End If

                    Dim result As DialogResult = .ShowDialog()

                    ' On any result other than OK, the ByRef arguments keep the values the caller
                    ' passed in.
                    If result = Windows.Forms.DialogResult.OK Then
                        selectedFilter = .FilterIndex
                        fileName = SeriesModule.TrimSurroundingChars(.FileName)
                    End If

                    Return result

                End With
            Catch Ex As Exception
                Return DialogResult.Cancel
            End Try

        End Function
#End Region

#Region "Save SD"
        ''' <summary>
        ''' Mirrors ShowOpenDialog for the shared save dialog. It turns on OverwritePrompt and does
        ''' not require the chosen file to exist.
        ''' </summary>
        Public Function ShowSaveDialog(ByRef fileName As String, ByRef selectedFilter As Integer, _
                                      ByVal fileList As Values._FileList) As DialogResult

            Try
                With GlobalSettings.SaveDataFileDialog

                    Dim folder As String
                    Dim shortName As String
                    Select Case fileList
                        Case Values._FileList.RENLEVO_8
                            .Title = StringTable.ReadString(1440435)
                            .Filter = StringTable.ReadString(487155)

                        ' ASCII_CSV has its own title and filter. RENLEVO_8 and all other values
                        ' use the default pair.
                        Case Values._FileList.ASCII_CSV
                            .Title = StringTable.ReadString(1440460)
                            .Filter = StringTable.ReadString(1440485)

                        Case Else
                            .Title = StringTable.ReadString(1440435)
                            .Filter = StringTable.ReadString(487155)

                    End Select

                    .FilterIndex = selectedFilter
                    .DereferenceLinks = True
                    .AddExtension = True
                    .AutoUpgradeEnabled = True
                    .OverwritePrompt = True

                    PathHelper.SplitPath(fileName, folder, shortName)
                    .FileName = shortName
                    If PathHelper.DirectoryExists(folder) Then
                        .InitialDirectory = folder
                    Else
                        .InitialDirectory = GlobalSettings.ImportFileFilter
                    End If

                    Dim result As DialogResult = .ShowDialog()

                    If result = Windows.Forms.DialogResult.OK Then
                        selectedFilter = .FilterIndex
                        fileName = SeriesModule.TrimSurroundingChars(.FileName)
                    End If

                    Return result

                End With
            Catch Ex As Exception
                Return DialogResult.Cancel
            End Try

        End Function
#End Region


#Region "Open Example Databases"

        ''' <summary>
        ''' Lets the user pick an input file and loads its details into the active form's
        ''' current-file record. cancelled and fileName report the outcome: "" with cancelled True
        ''' on cancel or on any exception.
        ''' </summary>
        Public Sub ChooseInputFile(ByRef fileName As String, ByRef cancelled As Boolean, _
                                   ByVal format As AppEnums.ExportFormat, ByVal defaultType As String)
            Dim fileType As String
            Dim filterText As String = ""
            Dim filters As String() = New String(0) {}

            Try
                'Setup
                If GlobalSettings.CurrentFileInfoType.Directory <> "" And Not GlobalSettings.CurrentFileInfoType.IsExample Then
                    GlobalSettings.OpenDataFileDialog.InitialDirectory = GlobalSettings.CurrentFileInfoType.Directory
                Else
                    GlobalSettings.OpenDataFileDialog.InitialDirectory = GlobalSettings.ImportFileFilter
                End If

                If format = AppEnums.ExportFormat.Csv Then
                    GlobalSettings.OpenDataFileDialog.InitialDirectory = GlobalSettings.ReportFooter
                End If

                ' The title is set only for Text and Excel. For other formats the shared dialog
                ' keeps whatever title it was last given.
                If format = AppEnums.ExportFormat.Text Then
                    GlobalSettings.OpenDataFileDialog.Title = StringTable.ReadString(1440530)
                ElseIf format = AppEnums.ExportFormat.Excel Then
                    GlobalSettings.OpenDataFileDialog.Title = StringTable.ReadString(1440573)
                End If

                'Create file listing and filters
                BuildFileFilters(filters, filterText, format)
                GlobalSettings.OpenDataFileDialog.Filter = filterText
                ' The index FindColumnIndex returns for defaultType within filters becomes the
                ' preselected filter. This relies on the 1-based layout built above.
                GlobalSettings.OpenDataFileDialog.FilterIndex = FindColumnIndex(filters, defaultType)
                GlobalSettings.OpenDataFileDialog.DereferenceLinks = True
                GlobalSettings.OpenDataFileDialog.AddExtension = True
                GlobalSettings.OpenDataFileDialog.CheckFileExists = True
                GlobalSettings.OpenDataFileDialog.AutoUpgradeEnabled = True
                GlobalSettings.OpenDataFileDialog.FileName = ""

                ' Only Cancel counts as cancellation here; any other result continues as if a file
                ' was chosen.
                If GlobalSettings.OpenDataFileDialog.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                    cancelled = True
                    fileName = ""
                    Exit Sub
                End If
                ' FilterIndex is 1-based like the filters array, so it picks the matching entry
                ' directly. Example: the second filter shown is filters(2).
                fileType = filters(GlobalSettings.OpenDataFileDialog.FilterIndex)
                fileName = SeriesModule.TrimSurroundingChars(GlobalSettings.OpenDataFileDialog.FileName)

                'Hold current file information
                AppHost.ActiveDataFactory.GetActiveForm()._currentFile = CType(AppHost.ActiveDataFactory.GetActiveForm()._lastSavedFileInfo.Clone, AppEnums.FileInfoType)

                'Reset to example database info
                If format = AppEnums.ExportFormat.Csv Then
                    AppHost.ActiveDataFactory.GetActiveForm()._currentFile.IsExample = True
                ElseIf format = AppEnums.ExportFormat.Excel Then
                    ' For Excel, the chosen filter index is kept in DefaultColumnWidth and written
                    ' out through ImageFactory.WriteValue as text.
                    GlobalSettings.DefaultColumnWidth = GlobalSettings.OpenDataFileDialog.FilterIndex
                    ImageFactory.WriteValue(ImageFactory.GridArea.Default2, StringTable.ReadString(387238), StringTable.ReadString(1427916), CStr(GlobalSettings.DefaultColumnWidth), True)
                End If

                ' ParseFileInfo receives the trimmed path and the filter entry chosen above, and
                ' fills the record that was just reset.
                ParseFileInfo(fileName, AppHost.ActiveDataFactory.GetActiveForm()._currentFile, fileType)

                cancelled = False
            Catch
                cancelled = True
                fileName = ""
            End Try
        End Sub

#End Region

    End Module
End Namespace
