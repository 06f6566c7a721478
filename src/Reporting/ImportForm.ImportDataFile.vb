' Imports a worksheet-style data file through the StatTransferNative library. ImportDataFile opens
' a native environment, opens the input file, reads its dictionary and marks every variable as
' selected and read as text. It then reads records one by one in one of two modes: GetValsOnly = 0
' reads header rows (one per column), and any other value reads cell values. When ShowMessage is
' False, results go straight to the active form's worksheet; otherwise they go into the
' _columnInfos or _cellValues arrays. ReadCell extracts one cell's text, BuildTableIndex turns
' requested table names or numbers into indices, and OnEncodingChanged reloads the preview when
' the encoding changes.
Option Strict Off
Option Explicit On

Namespace Reporting
    Partial Friend NotInheritable Class ImportForm
        Inherits System.Windows.Forms.Form

        Private Sub ImportDataFile(ByVal tmpFilePath As String, ByRef tmpSheet As Integer, ByVal GetValsOnly As Integer, ByVal ShowMessage As Boolean)
            ' If GetValsOnly = 0 the column headers are read, otherwise the cell values

            Dim FileHandle As Integer
            ' EnvOpen and CloseFile record which native resources are open, so the cleanup at
            ' ExitSub releases only those.
            Dim EnvOpen As Integer
            Dim IndexInData As Integer
            Dim CloseFile As Integer
            Dim ColIndex As Integer
            Dim SelectResult As Integer
            Dim ReadResult As Integer
            Dim VarIndex As Integer
            Dim VarCount As Integer
            Dim StatView As Integer
            Dim tmpString As String
            Dim OpenResult As Integer

            ' Every failure path, including exceptions, ends at ExitSub so that the file is closed
            ' before the environment.
            Try
                EnvOpen = 0
                FileHandle = StatTransferNative.ST_OpenEnvironment()
                StatTransferNative.ST_UseGFormat(FileHandle, 1)
                StatTransferNative.ST_SetWksReadMode(FileHandle, 2)
                StatTransferNative.ST_SetWksNameRow(FileHandle, 1, 0)
                EnvOpen = 1

                CloseFile = 0

                ' ------------------------------------------------------------------------
                ' Open the input file
                ' ------------------------------------------------------------------------
                OpenResult = StatTransferNative.ST_OpenInputFile(FileHandle, 7, StatTransferNative.GetUtf8Bytes(tmpFilePath))

                ' A nonzero result means the file did not open; CloseFile is still 0 here, so
                ' cleanup closes only the environment.
                If OpenResult <> 0 Then
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    If ShowMessage Then
                        MsgBox(StringTable.ReadString(439209) & ListSamples.Quote(tmpFilePath, False) & StringTable.ReadString(439238), MsgBoxStyle.OkOnly, StringTable.ReadString(439293))
                    End If
                    ' A failed open counts as an error only in header mode; in value mode only the
                    ' message is shown.
                    If GetValsOnly = 0 Then
                        HasError = True
                    End If
                    GoTo ExitSub
                End If

                CloseFile = 1
                StatTransferNative.ST_SetWksUseNullCol(FileHandle, 1)
                StatTransferNative.ST_SetWksMinStrWidth(FileHandle, 255)

                VarCount = StatTransferNative.ST_ReadDict(FileHandle)
                ' A file with no variables is always reported and flagged, whatever ShowMessage
                ' is.
                If VarCount <= 0 Then
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    MsgBox(StringTable.ReadString(439318), MsgBoxStyle.OkOnly)
                    HasError = True
                    GoTo ExitSub
                End If

                For VarIndex = 1 To VarCount
                    ColIndex = VarIndex - 1
                    SelectResult = StatTransferNative.ST_SetVarSelect(FileHandle, ColIndex, 1)
                Next VarIndex

                StatTransferNative.ST_SetWksRetNullRows(FileHandle, 1)

                For VarIndex = 1 To VarCount
                    ColIndex = VarIndex - 1
                    StatTransferNative.ST_SetDictVarToString(FileHandle, ColIndex, 255)
                Next VarIndex

                ' RowCount is a shared field, not a local; starting it one below the worksheet's
                ' start row makes the first record read count as that start row.
                RowCount = StatTransferNative.ST_GetWksStartRow(FileHandle) - 1

                StatTransferNative.ST_InitReadOnly(FileHandle)

                ' StatView becomes 1 only when the date parsed from this string-table entry has
                ' exactly this OLE Automation serial value; it is passed to ReadCell as
                ' ConfirmExists, which turns on date reordering.
                If CDate(StringTable.ReadString(438943)).ToOADate() = 36436.0# Then
                    StatView = 1
                Else
                    StatView = 0
                End If

                ' Header mode reads only the first six columns of each record, one per column
                ' attribute.
                If GetValsOnly = 0 Then
                    VarCount = 6
                End If

                ' ShowMessage = False selects the path that writes directly into the active form's
                ' worksheet.
                If Not ShowMessage Then
                    If GetValsOnly = 1 Then
                        AppHost.Forms.GetActiveForm().TheWorkSheet().SuspendLayout()
                    End If

                    Do
                        ReadResult = StatTransferNative.ST_ReadRecord(FileHandle)
                        If ReadResult = 0 Then
                            RowCount = RowCount + 1

                            ' In value mode the status text is refreshed every 100 rows, for
                            ' example at rows 100, 200 and 300.
                            If RowCount Mod 100 = 0 And GetValsOnly = 1 Then
                                SetStatusText(_statusPrefix & StringTable.ReadString(439403) & CStr(tmpSheet) & StringTable.ReadString(439432) & CStr(RowCount))
                            End If

                            ' The first header row holds the field count in column 10; each field
                            ' spans 256 columns, so a count of 2 gives 512 columns.
                            If GetValsOnly = 0 And RowCount = 1 Then
                                'only want to get the headers for variables
                                tmpString = ReadCell(FileHandle, 10, 0)
                                _fieldCount = CInt(tmpString)
                                ' If no column selection exists, every column is selected: with a
                                ' field count of 2, ImportVar(1) to ImportVar(512) become 1 to 512
                                ' and element 0 keeps its default.
                                If SourceFile.NumVarsToImport = 0 Then
                                    SourceFile.NumVarsToImport = _fieldCount * 256
                                    ReDim SourceFile.ImportVar(SourceFile.NumVarsToImport)
                                    For VarIndex = 1 To SourceFile.NumVarsToImport
                                        SourceFile.ImportVar(VarIndex) = VarIndex
                                    Next VarIndex
                                End If
                                AppHost.Forms.GetActiveForm().SetGridSize(SourceFile.NumVarsToImport, 256)

                            ElseIf GetValsOnly = 0 AndAlso RowCount > _fieldCount * 256 Then
                                Exit Do
                            End If

                            If GetValsOnly = 1 Then
                                AppHost.Forms.GetActiveForm().SetTopLeft(RowCount, 1000)
                            Else
                                ' IndexInData is the position of this row's column number in
                                ' ImportVar, or -1 when that column is not selected.
                                IndexInData = Array.IndexOf(SourceFile.ImportVar, RowCount)
                            End If

                            ' Header rows are processed only for selected columns; every value row
                            ' is processed.
                            If SourceFile.ImportVar.Contains(RowCount) Or GetValsOnly = 1 Then
                                For VarIndex = 1 To VarCount
                                    ' Columns are numbered across sheets in blocks of 256, so
                                    ' column 3 of sheet 2 is (2 - 1) * 256 + 3 = 259.
                                    If SourceFile.ImportVar.Contains((tmpSheet - 1) * 256 + VarIndex) Or GetValsOnly = 0 Then
                                        ColIndex = VarIndex - 1
                                        tmpString = ReadCell(FileHandle, ColIndex, StatView)

                                        If GetValsOnly = 0 Then
                                            If VarIndex = 1 Then
                                                ProcDataHelpers.HandleSheetAction(tmpString, AppEnums.SettingKey.Zero, IndexInData)
                                            ElseIf VarIndex = 2 Then
                                                ProcDataHelpers.HandleSheetAction(tmpString, AppEnums.SettingKey.One, IndexInData)
                                            ElseIf VarIndex = 3 Then
                                                ProcDataHelpers.HandleSheetAction(tmpString, AppEnums.SettingKey.Six, IndexInData)
                                            ElseIf VarIndex = 4 Then
                                                ' For columns of kind Tertiary, one string-table
                                                ' text in this cell is replaced by another before it
                                                ' is stored.
                                                If GetSpecialDataType(IndexInData) = Values.DataKind.Tertiary Then
                                                    tmpString = Replace(tmpString, StringTable.ReadString(438649), StringTable.ReadString(306703))
                                                End If
                                                ProcDataHelpers.HandleSheetAction(tmpString, AppEnums.SettingKey.Three, IndexInData)
                                            ElseIf VarIndex = 5 Then
                                                ' Column 5's own text is not used; the setting gets
                                                ' the column's data kind instead.
                                                ProcDataHelpers.HandleSheetAction(GetSpecialDataType(IndexInData), AppEnums.SettingKey.Two, IndexInData)
                                                If GetSpecialDataType(IndexInData) = Values.DataKind.Primary Then
                                                    ProcDataHelpers.ApplyColumnCellType(IndexInData, True)
                                                End If
                                            ElseIf VarIndex = 6 Then
                                                ProcDataHelpers.HandleSheetAction(tmpString, AppEnums.SettingKey.Four, IndexInData)
                                            End If

                                        ElseIf tmpString <> "" Then
                                            ' In value mode the target grid column is the position
                                            ' of the global column number in ImportVar.
                                            IndexInData = Array.IndexOf(SourceFile.ImportVar, (tmpSheet - 1) * 256 + VarIndex)
                                            ProcDataHelpers.WriteCellText(tmpString, RowCount, IndexInData)
                                        End If
                                    End If
                                Next VarIndex
                            End If
                        End If
                    Loop While ReadResult = 0

                    SetStatusText(_statusPrefix & StringTable.ReadString(439403) & CStr(tmpSheet) & StringTable.ReadString(439445))
                    GoTo ExitSub
                End If

                ' This array path differs from the grid path: value mode stops once RowCount
                ' reaches MaxRowsPerPass, and header rows are stored by row number in
                ' _columnInfos.
                Do
                    ReadResult = StatTransferNative.ST_ReadRecord(FileHandle)
                    If ReadResult = 0 Then
                        RowCount = RowCount + 1

                        If GetValsOnly = 0 And RowCount = 1 Then
                            tmpString = ReadCell(FileHandle, 10, 0)
                            _fieldCount = CInt(tmpString)

                            'determine variable names first
                            ReDim _columnInfos(_fieldCount * 256)
                        ElseIf GetValsOnly = 0 AndAlso RowCount > _fieldCount * 256 Then
                            Exit Do
                        End If

                        For VarIndex = 1 To VarCount
                            ColIndex = VarIndex - 1
                            tmpString = ReadCell(FileHandle, ColIndex, StatView)
                            If tmpString <> "" Then
                                If GetValsOnly = 0 Then
                                    If ColIndex = 0 Then
                                        _columnInfos(RowCount).Name2 = tmpString
                                        ' Setting VarIndex to 4 makes Next move it to 5, so the
                                        ' next cell read is column 4 and columns 1 to 3 are
                                        ' skipped.
                                        VarIndex = 4
                                    ElseIf ColIndex = 4 Then
                                        ' Non-numeric style text leaves Style at its default; a
                                        ' numeric value n is stored as option n + 10, so 2 becomes
                                        ' 12.
                                        If IsNumeric(tmpString) Then
                                            _columnInfos(RowCount).Style = CType(CInt(tmpString) + 10, Values.ProcessingOption)
                                        End If
                                        Exit For
                                    End If
                                Else
                                    If IsNumeric(tmpString) Then
                                        _cellValues(RowCount, (tmpSheet - 1) * 256 + VarIndex) = tmpString
                                    Else
                                        _cellValues(RowCount, (tmpSheet - 1) * 256 + VarIndex) = tmpString
                                    End If
                                End If
                            End If
                        Next VarIndex
                    End If
                Loop While ReadResult = 0 And (GetValsOnly = 0 OrElse RowCount < MaxRowsPerPass)

                If GetValsOnly = 0 Then
                    ' The upper bound equals the field count times 256, the number of column
                    ' slots.
                    _columnCount = _columnInfos.GetUpperBound(0)
                Else
                    RecordCount = SpecialFunctions.CeilingOf(MaxRowsPerPass, RowCount)
                End If

            Catch ex As Exception
                ' Execution then continues to ExitSub, so native resources are still released.
                HasError = True
            End Try

ExitSub:
            If CloseFile = 1 Then
                ' A close failure is flagged and reported even when the read itself succeeded.
                If StatTransferNative.ST_CloseFiles(FileHandle) = -1 Then
                    HasError = True
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    MsgBox(GlobalSettings.UpdateMessages(485), MsgBoxStyle.OkOnly)
                End If
            End If
            If EnvOpen = 1 Then
                StatTransferNative.ST_CloseEnvironment(FileHandle)
                EnvOpen = 0
            End If

        End Sub


        ''' <summary>
        ''' The cell is copied into a 32001-byte buffer, and the byte count returned decides whether
        ''' any text is decoded.
        ''' </summary>
        Friend Function ReadCell(ByVal FileHandle As Integer, ByVal ColIndex As Integer, Optional ByVal ConfirmExists As Integer = 0) As String
            Dim Length As Integer
            Dim tmpString As String
            Dim tmpBytes(32000) As Byte

            Length = StatTransferNative.ST_CopyVarDataStr(FileHandle, ColIndex, tmpBytes)

            ' Cutting the buffer to the returned length keeps trailing unused bytes out of the
            ' UTF-8 decode; a length of 0 leaves an empty array.
            ReDim Preserve tmpBytes(Length - 1)
            If Length > 0 Then
                tmpString = StatTransferNative.GetStringFromUtf8(tmpBytes)
                tmpString = SpecialFunctions.TrimText(tmpString)

                ' Numeric text is left unchanged; other text split into exactly three parts has
                ' its first two parts swapped, so A, B, C becomes B, A, C joined by the same
                ' separator.
                If ConfirmExists = 1 Then
                    If IsNumeric(tmpString) Then

                    Else
                        Dim Parts(1) As String
                        Dim PartCount As Integer = SeriesModule.SplitByAnyChar(tmpString, StringTable.ReadString(244237), Parts)
                        If PartCount = 3 Then
                            Dim NewDate As String
                            NewDate = Trim(Parts(2)) & StringTable.ReadString(244237) & Trim(Parts(1)) & StringTable.ReadString(244237) & Trim(Parts(3))
                            ' The reordered text replaces the original only when it is accepted as
                            ' a date; otherwise the cell text is kept as read.
                            If ProcDataHelpers.IsDateValue(NewDate) Then
                                tmpString = NewDate
                            End If
                        End If
                    End If
                End If
            Else
                tmpString = ""
            End If

            ReadCell = tmpString

        End Function

        ''' <summary>
        ''' Turns each entry of TablesImportedName into a table index, either a number up to
        ''' TableIndexes(TableCount) or the position J of a name matched case-insensitively against
        ''' _columnNames.
        ''' </summary>
        Private Sub BuildTableIndex()
            If SourceFile.NumTablesImported > 0 Then
                Dim TableTotal As Integer = SourceFile.NumTablesImported
                ' ReDim without Preserve clears the array, and NumTablesImported is reset to serve
                ' as the write position while valid entries are packed in.
                ReDim SourceFile.TablesImported(TableTotal - 1)
                SourceFile.NumTablesImported = 0

                Dim I As Integer
                Dim J As Integer
                For I = 1 To TableTotal
                    If IsNumeric(SourceFile.TablesImportedName(I - 1)) Then
                        ' Numeric entries above the last table index are dropped.
                        If CInt(SourceFile.TablesImportedName(I - 1)) <= TableIndexes(TableCount) Then
                            SourceFile.TablesImported(SourceFile.NumTablesImported) = CInt(SourceFile.TablesImportedName(I - 1))
                            SourceFile.NumTablesImported = SourceFile.NumTablesImported + 1
                        End If
                    Else
                        For J = 1 To TableCount
                            If UCase(_columnNames(TableIndexes(J) - 1)) = UCase(SourceFile.TablesImportedName(I - 1)) Then
                                SourceFile.TablesImported(SourceFile.NumTablesImported) = J
                                SourceFile.NumTablesImported = SourceFile.NumTablesImported + 1
                                Exit For
                            End If
                        Next J
                    End If
                Next I

                ' If no entry matched, table 1 is used, so the result is never empty.
                If SourceFile.NumTablesImported = 0 Then
                    SourceFile.NumTablesImported = SourceFile.NumTablesImported + 1
                    SourceFile.TablesImported(0) = 1
                End If

                ' The array is trimmed to the number of entries actually kept.
                ReDim Preserve SourceFile.TablesImported(SourceFile.NumTablesImported - 1)
            End If
        End Sub

        Private Sub OnEncodingChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EncodingComboBox.SelectedIndexChanged
            ' Changes are ignored unless the source file needs an encoding.
            If SourceFile.NeedsEncoding = True Then
                Dim tmpText As String
                tmpText = CType(EncodingComboBox, System.Windows.Forms.ComboBox).SelectedItem.ToString()

                ' A custom encoding is used only when the selected text does not contain this
                ' string-table text; the encoding name is then taken from the text by
                ' TrimAfterDelimiter.
                SourceFile.UseCustomEncoding = (InStr(tmpText, StringTable.ReadString(65128)) = 0)
                SourceFile.CustomEncoding = ""

                If SourceFile.UseCustomEncoding = True Then
                    SourceFile.CustomEncoding = StatTransferNative.TrimAfterDelimiter(tmpText)
                End If

                ' Once a preview exists, the data is reloaded before the layout is rebuilt;
                ' clearing _isDirty afterwards keeps this automatic reload from counting as a user
                ' change.
                If _isPreviewReady = True Then
                    LoadImportedData()
                    LoadSheetLayout(False)
                    _isDirty = False
                End If

            End If
        End Sub

    End Class
End Namespace
