' Imports one sheet or table of a source file through the StatTransferNative library, either
' straight into the active form's data grid or, when appending, into the _cellValues matrix. Each
' call opens an environment handle, sets reading options, opens the file, picks the sheet, reads
' the dictionary for the column count and then pulls records one at a time, with ReadCell turning
' each cell into text. Columns are numbered across calls through the shared _columnCount, which
' grows by each sheet's column count; RowCount, HasError and the form's GrdFrmLoadedFlag are also
' shared state. Handles are closed after the Try block, guided by two flags recording how far
' opening got.
Option Strict Off
Option Explicit On

Imports System.Math
Imports System.IO
Imports TXTextControl

Namespace Reporting
Partial Friend Class ImportForm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' SheetNum counts from 1, so the page and member lookups both use SheetNum - 1; Append False
	''' writes straight to the grid, True fills _cellValues instead. Failures are reported through
	''' HasError and messages rather than thrown.
	''' </summary>
	Private Sub ImportSheet(ByVal SheetNum As Integer, ByVal Append As Boolean)
        Dim DBFhandle As Integer
        Dim EnvOpenFlag, FileOpenFlag As Integer
        Dim ByteArrayThreeL(3) As Byte
        Dim FileFolder, FileTitle As String
        Dim CharVar As String
        Dim Readol As Integer
        Dim ReadIncr As Integer
        Dim UsingExcelDate As Integer
        Dim Cellval As Double
        Dim ncas, nvar As Integer
        Dim ncase, vlnum, LabelIdx As Integer
        Dim ar As Integer
        Dim Buf, Buf2 As String
        Dim ss As String
        Dim NumValueLabelLists As Integer
        Dim ThisVarHasValueLabels As Boolean
        Dim CurVarValueLabelList As AppEnums.ValueLabelListType
        Dim VarInfo As AppEnums.VarInfoType
        Dim BCFlag As Integer
        Dim Bytes(255), CBytes(255) As Byte
        Dim ValueVar, SVI As Integer
        Dim MatrCase As Integer
        Dim RvarBC As Integer

        ' Keeps the grid form's loaded flag from entry so it can be put back at the end, after the
        ' Try block, even when the import fails.
        Dim ImportFormExistsFlag As Boolean

        ImportFormExistsFlag = AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag
        Try

            If Append = False Then
                'do this if not Appending a file.  If Appending, this is part way through.
                '
                SetStatusText(_statusPrefix & StringTable.ReadString(438898))
                ' Cleared for the duration of a fresh import and restored at the end of the
                ' method.
                AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = False

                ' EnvOpenFlag and FileOpenFlag tell the cleanup after the Try block which handles
                ' to close; each becomes 1 only once the matching open has happened.
                EnvOpenFlag = 0
                DBFhandle = StatTransferNative.ST_OpenEnvironment()
                EnvOpenFlag = 1
                StatTransferNative.ST_UseGFormat(DBFhandle, 1)
                StatTransferNative.ST_SetWksReadMode(DBFhandle, 2)
                ' The custom encoding is passed only when the source needs encoding, custom
                ' encoding is chosen and a name is actually given.
                If SourceFile.NeedsEncoding AndAlso SourceFile.UseCustomEncoding Then
                    If SourceFile.CustomEncoding <> "" Then
                        StatTransferNative.ST_SetOption(DBFhandle, 25, 0, SourceFile.CustomEncoding)
                    End If
                End If
                FileOpenFlag = 0
                ' A nonzero return means the file could not be opened; the jump to ImportData1
                ' skips all reading, and since FileOpenFlag is still 0 only the environment is
                ' closed afterwards.
                If StatTransferNative.ST_OpenInputFile(DBFhandle, SourceFile.Type, StatTransferNative.GetUtf8Bytes(_filePath)) <> 0 Then
                    Cursor.Current = System.Windows.Forms.Cursors.Default
                    MsgBox(StringTable.ReadString(438652))
                    HasError = True
                    GoTo ImportData1
                End If
                ' Both checks can apply: sheet sources pick the page by zero-based number, table
                ' sources pick the member by the name at the same zero-based position in
                ' _columnNames.
                If SourceFile.HasSheets Then
                    'Old way of calling using specific sheet numbers.
                    RvarBC = StatTransferNative.ST_SetWksPage(DBFhandle, SheetNum - 1)
                End If

                If SourceFile.HasTables Then
                    'Newer way of accessing. 2/9/10
                    RvarBC = StatTransferNative.ST_SetMember(DBFhandle, _columnNames(SheetNum - 1))
                End If


                ' Set only after a successful open, so ST_CloseFiles is called only for a file
                ' that was opened.
                FileOpenFlag = 1
                StatTransferNative.ST_SetWksUseNullCol(DBFhandle, 1)
                StatTransferNative.ST_SetWksMinStrWidth(DBFhandle, 255)

                ' The returned count is the number of columns in the chosen sheet, despite the
                ' variable name; zero or less skips all reading but still runs the cleanup.
                ncas = StatTransferNative.ST_ReadDict(DBFhandle)
                If ncas > 0 Then
                    ' Each column is selected by its zero-based index so that every one is
                    ' returned by ST_ReadRecord.
                    For ncase = 1 To ncas
                        ar = ncase - 1
                        nvar = StatTransferNative.ST_SetVarSelect(DBFhandle, ar, 1)
                    Next ncase
                    Select Case SourceFile.Type
                        ' For spreadsheet formats each column is converted to a string of width
                        ' 255, so these cells come back as text.
                        Case Values._FileList.Excel_XLS, Values._FileList.Excel_XLSX, Values._FileList.Lotus123, Values._FileList.Quattro
                            'reset field selections so they are displayed or not and deleted flags are set. 10/17/07
                            StatTransferNative.ST_SetWksRetNullRows(DBFhandle, 1)
                            For ncase = 1 To ncas
                                ar = ncase - 1
                                StatTransferNative.ST_SetDictVarToString(DBFhandle, ar, 255)
                            Next ncase
                        Case Else
                    End Select

                    Buf = Space(255)
                    StatTransferNative.ST_InitReadOnly(DBFhandle)
                    ' RowCount starts at the sheet's first data row. CInt(True) is -1 in VB, so
                    ' Abs gives 1 when the header flag is set: with a start row of 5 and a header,
                    ' XLS, Quattro and Lotus sources start at 4 and the first record brings
                    ' RowCount to 5. XLSX uses the start row as is; other formats start at 0.
                    If SourceFile.Type = Values._FileList.Excel_XLS Or SourceFile.Type = Values._FileList.Quattro Or SourceFile.Type = Values._FileList.Lotus123 Then
                        RowCount = StatTransferNative.ST_GetWksStartRow(DBFhandle) - Abs(CInt(_hasHeaderRow2))
                    ElseIf SourceFile.Type = Values._FileList.Excel_XLSX Then
                        RowCount = StatTransferNative.ST_GetWksStartRow(DBFhandle)
                    Else
                        RowCount = 0
                    End If


                    ' UsingExcelDate is 1 only when this date conversion yields that serial
                    ' number, and ReadCell receives it for every cell.
                    If CDate("01/01/1900").ToOADate = 36436 Then UsingExcelDate = 1 Else UsingExcelDate = 0
                    SetStatusText(_statusPrefix & StringTable.ReadString(438964))
                    AppHost.ActiveDataFactory.GetActiveForm().GetDataGrid().SuspendLayout()

                    Readol = 0
                    ' Status updates come every 1000 rows for sheets with fewer than 100 columns
                    ' and every 100 rows for wider ones, so a 20-column sheet reports at rows
                    ' 1000, 2000 and so on.
                    ReadIncr = If(ncas < 100, 1000, 100)
                    'read each case and put it into the variable matrix
                    Do
                        ' A return of 0 means a record was read; any other value ends the loop.
                        RvarBC = StatTransferNative.ST_ReadRecord(DBFhandle)
                        If RvarBC = 0 Then
                            RowCount = RowCount + 1
                            Readol = Readol + 1
                            AppHost.ActiveDataFactory.GetActiveForm().UpdateGridRows(Readol, 1000)
                            If Readol Mod ReadIncr = 0 Then SetStatusText(_statusPrefix & StringTable.ReadString(438366) & CStr(Readol))

                            For ncase = 1 To ncas
                                ' Columns are numbered from 1 across all sheets read so far: with
                                ' _columnCount 3 from an earlier sheet, column 2 here is number 5.
                                ' It is written only if that number is in SourceFile.ImportVar,
                                ' and its zero-based position there is the grid column, so
                                ' ImportVar {1, 5} sends it to column 1.
                                If SourceFile.ImportVar.Contains(_columnCount + ncase) Then
                                    ar = ncase - 1
                                    CharVar = ReadCell(DBFhandle, ar, UsingExcelDate)
                                    ' Empty cells are skipped, so nothing is written for them.
                                    If CharVar <> "" Then
                                        SVI = System.Array.IndexOf(SourceFile.ImportVar, _columnCount + ncase)
                                        ProcDataHelpers.WriteActiveSheetCell(CharVar, Readol, SVI)
                                    End If
                                End If
                            Next ncase
                        End If
                    Loop While RvarBC = 0

                    ' Advancing _columnCount lets the next sheet continue the numbering; the
                    ' value-label pass below subtracts ncas again to get back to this sheet's
                    ' numbers.
                    _columnCount = _columnCount + ncas

                    BCFlag = 255
                    PathHelper.SplitFilePath(_filePath, FileFolder, FileTitle)

                    Bytes = New Byte(255) {}
                    CBytes = New Byte(255) {}
                    For ncase = 1 To ncas
                        ar = ncase - 1
                        NumValueLabelLists = StatTransferNative.ST_GetNValueLabels(DBFhandle, ar)
                        ' Only columns that carry value labels get a list and a value-label
                        ' setting.
                        If NumValueLabelLists > 0 Then
                            SetStatusText(_statusPrefix & StringTable.ReadString(438995) & ncase)
                            CurVarValueLabelList.NumValueLabels = NumValueLabelLists
                            ' ReDim to N gives indices 0 to N; entries are stored from 1, so index
                            ' 0 stays unused and the comparison below also runs from 1.
                            ReDim CurVarValueLabelList.Values(NumValueLabelLists)
                            ReDim CurVarValueLabelList.Labels(NumValueLabelLists)

                            For vlnum = 0 To NumValueLabelLists - 1
                                ' Both buffers and the length argument are reset before each entry
                                ' so every call starts with fresh 256-byte arrays.
                                BCFlag = 255
                                ReDim Bytes(BCFlag)
                                ReDim CBytes(BCFlag)
                                ' CBytes receives the label text; the value arrives in Bytes when
                                ' it is a string and in Cellval when it is a number, and the
                                ' return code says which.
                                ValueVar = StatTransferNative.ST_GetValueLabelExt(DBFhandle, vlnum, Cellval, Bytes, CBytes, BCFlag)
                                Buf = StatTransferNative.GetStringFromUtf8(CBytes)
                                Buf2 = StatTransferNative.GetStringFromUtf8(Bytes)
                                ' Tabs are removed and the ends trimmed, so a label of a space,
                                ' Male and a tab becomes Male.
                                Buf = Trim(Replace(Buf, vbTab, ""))
                                Buf2 = Trim(Replace(Buf2, vbTab, ""))

                                ' Any return other than 1 or 2 stores nothing, leaving that slot
                                ' as it was.
                                Select Case ValueVar
                                    Case 1
                                        'double 
                                        CurVarValueLabelList.Values(vlnum + 1) = CStr(Cellval)
                                        CurVarValueLabelList.Labels(vlnum + 1) = Buf
                                    Case 2
                                        'string
                                        CurVarValueLabelList.Values(vlnum + 1) = Buf2
                                        CurVarValueLabelList.Labels(vlnum + 1) = Buf
                                    Case Else
                                        'end of valuelabels
                                End Select


                            Next vlnum

                            ss = ""
                            ' Searches existing lists for one equal to the new list: same entry
                            ' count and, at every index, the same value and label. The first match
                            ' supplies its name in ss and ends the search; a count mismatch rules
                            ' a list out without comparing entries.
                            For vlnum = 1 To AppHost.ActiveDataFactory.GetActiveForm().VarAttributes.Count
                                ThisVarHasValueLabels = True
                                Dim ValueLabelListWithCurrentVarNum = AppHost.ActiveDataFactory.GetActiveForm().VarAttributes.ValueLabelList


                                If ValueLabelListWithCurrentVarNum(vlnum).NumValueLabels = CurVarValueLabelList.NumValueLabels Then
                                    For LabelIdx = 1 To ValueLabelListWithCurrentVarNum(vlnum).NumValueLabels
                                        If ValueLabelListWithCurrentVarNum(vlnum).Values(LabelIdx) <> CurVarValueLabelList.Values(LabelIdx) Or ValueLabelListWithCurrentVarNum(vlnum).Labels(LabelIdx) <> CurVarValueLabelList.Labels(LabelIdx) Then
                                            ThisVarHasValueLabels = False
                                            Exit For
                                        End If
                                    Next LabelIdx

                                    If ThisVarHasValueLabels = True Then
                                        ss = ValueLabelListWithCurrentVarNum(vlnum).Name
                                        Exit For
                                    End If
                                Else
                                    ThisVarHasValueLabels = False
                                End If


                            Next vlnum

                            ' With no match, the new list is copied into slot VarAttributes.Count
                            ' and named "List" plus that count, e.g. List7 when Count is 7.
                            If ThisVarHasValueLabels = False Then
                                LabelFormatter.SetLastLabelName("")
                                AppHost.ActiveDataFactory.GetActiveForm()._exportOptions.ValueLabelList(AppHost.ActiveDataFactory.GetActiveForm().VarAttributes.Count) = CurVarValueLabelList.Clone()
                                ss = "List" & AppHost.ActiveDataFactory.GetActiveForm().VarAttributes.Count
                                AppHost.ActiveDataFactory.GetActiveForm().VarAttributes.ValueLabelList(AppHost.ActiveDataFactory.GetActiveForm().VarAttributes.Count).Name = ss
                            End If

                            ' The list name in ss is wrapped by two string-table entries to build
                            ' the setting text.
                            VarInfo.ValueLabel = StringTable.ReadString(387714) & ss & StringTable.ReadString(37224)
                            ' _columnCount was already advanced by ncas, so subtracting it gives
                            ' the same column number used while reading, and its position in
                            ' ImportVar is the grid column receiving the setting.
                            SVI = System.Array.IndexOf(SourceFile.ImportVar, _columnCount - ncas + ncase)
                            ProcDataHelpers.ApplyVarInfoField(AppEnums.SettingKey.Four, SVI, VarInfo)

                        End If

                    Next ncase

                    ' Only for sources that need encoding, the dataset is queried once more after
                    ' reading, with SourceFile.NumEncodingErrors given as the result argument.
                    If SourceFile.NeedsEncoding Then
                        RvarBC = StatTransferNative.ST_GetDatasetInfo(DBFhandle, 103, SourceFile.NumEncodingErrors, Nothing)
                    End If
                End If
            Else
                'Appending a file.
                ProcDataHelpers.SetStatusMessage("", False, True)

                ' The append path opens and configures the handle the same way, but raises
                ' EnvOpenFlag only after the options are set.
                EnvOpenFlag = 0
                DBFhandle = StatTransferNative.ST_OpenEnvironment()
                StatTransferNative.ST_UseGFormat(DBFhandle, 1)
                StatTransferNative.ST_SetWksReadMode(DBFhandle, 2)
                If SourceFile.NeedsEncoding AndAlso SourceFile.UseCustomEncoding Then
                    If SourceFile.CustomEncoding <> "" Then
                        StatTransferNative.ST_SetOption(DBFhandle, 25, 0, SourceFile.CustomEncoding)
                    End If
                End If
                EnvOpenFlag = 1
                FileOpenFlag = 0
                If StatTransferNative.ST_OpenInputFile(DBFhandle, SourceFile.Type, StatTransferNative.GetUtf8Bytes(_filePath)) <> 0 Then
                    Cursor.Current = System.Windows.Forms.Cursors.Default
                    MsgBox(StringTable.ReadString(438652))
                    HasError = True
                    GoTo ImportData1
                End If
                If SourceFile.HasSheets Then
                    '    'Old way of calling using specific sheet numbers.
                    RvarBC = StatTransferNative.ST_SetWksPage(DBFhandle, SheetNum - 1)
                End If

                If SourceFile.HasTables Then
                    'Newer way of accessing. 2/9/10
                    RvarBC = StatTransferNative.ST_SetMember(DBFhandle, _columnNames(SheetNum - 1))
                End If

                FileOpenFlag = 1
                StatTransferNative.ST_SetWksUseNullCol(DBFhandle, 1)

                StatTransferNative.ST_SetWksMinStrWidth(DBFhandle, 255)
                ncas = StatTransferNative.ST_ReadDict(DBFhandle)
                ProcDataHelpers.SetStatusMessage("", False, True)

                If ncas > 0 Then
                    For ncase = 1 To ncas
                        ar = ncase - 1
                        nvar = StatTransferNative.ST_SetVarSelect(DBFhandle, ar, 1)
                    Next ncase
                    Select Case SourceFile.Type
                        Case Values._FileList.Excel_XLS, Values._FileList.Excel_XLSX, Values._FileList.Lotus123, Values._FileList.Quattro
                            StatTransferNative.ST_SetWksRetNullRows(DBFhandle, 1)
                            For ncase = 1 To ncas
                                ar = ncase - 1
                                StatTransferNative.ST_SetDictVarToString(DBFhandle, ar, 255)
                            Next ncase
                        Case Else
                    End Select

                    Buf = Space(255)
                    StatTransferNative.ST_InitReadOnly(DBFhandle)
                    If SourceFile.Type = Values._FileList.Excel_XLS Or SourceFile.Type = Values._FileList.Quattro Or SourceFile.Type = Values._FileList.Lotus123 Then
                        RowCount = StatTransferNative.ST_GetWksStartRow(DBFhandle) - Abs(CInt(_hasHeaderRow2))
                    ElseIf SourceFile.Type = Values._FileList.Excel_XLSX Then
                        RowCount = StatTransferNative.ST_GetWksStartRow(DBFhandle)
                    Else
                        RowCount = 0
                    End If

                    If CDate("01/01/1900").ToOADate = 36436 Then UsingExcelDate = 1 Else UsingExcelDate = 0

                    ' MatrCase counts this pass's rows from 1 and is the row index into
                    ' _cellValues.
                    MatrCase = 0
                    ' Reading stops at the end of the records or once MaxRowsPerPass rows are
                    ' stored, so one pass fills at most that many matrix rows.
                    Do
                        RvarBC = StatTransferNative.ST_ReadRecord(DBFhandle)
                        If RvarBC = 0 Then
                            RowCount = RowCount + 1
                            MatrCase = MatrCase + 1
                            ' Unlike the grid path, every column is stored, at column _columnCount
                            ' + ncase of _cellValues, whether or not it is in ImportVar.
                            For ncase = 1 To ncas
                                ar = ncase - 1
                                CharVar = ReadCell(DBFhandle, ar, UsingExcelDate)
                                If CharVar <> "" Then
                                    If IsNumeric(CharVar) Then
                                        _cellValues(MatrCase, _columnCount + ncase) = CharVar
                                    Else
                                        _cellValues(MatrCase, _columnCount + ncase) = CharVar
                                    End If
                                End If
                            Next ncase
                        End If
                    Loop While RvarBC = 0 And MatrCase < MaxRowsPerPass

                    RecordCount = SpecialFunctions.MeasureWidth(MatrCase, RecordCount)
                    ' As in the grid path, the column numbering moves on by this sheet's column
                    ' count.
                    _columnCount = _columnCount + ncas

                    If SourceFile.NeedsEncoding Then
                        RvarBC = StatTransferNative.ST_GetDatasetInfo(DBFhandle, 103, SourceFile.NumEncodingErrors, Nothing)
                    End If
                End If

            End If

' The label sits inside the Try, so a failed open jumps here and then falls through to the same
' cleanup as a normal finish.
ImportData1:
        Catch ex As Exception
            ' Any exception ends the import with a status message and HasError set; the handles
            ' are still closed below because cleanup sits after the Try.
            ProcDataHelpers.SetStatusMessage(_statusPrefix & "Unable to import the data file", False, True)
            HasError = True
        End Try
        If FileOpenFlag = 1 Then
            ' A return of -1 from closing counts as an error and is shown to the user, even when
            ' reading succeeded.
            If StatTransferNative.ST_CloseFiles(DBFhandle) = -1 Then
                HasError = True
                Cursor.Current = System.Windows.Forms.Cursors.Default
                MsgBox(GlobalSettings.UpdateMessages(485))
            End If
        End If
        If EnvOpenFlag = 1 Then
            StatTransferNative.ST_CloseEnvironment(DBFhandle)
            EnvOpenFlag = 0
        End If
        ' Restored after both normal finishes and caught errors, so the form's flag matches its
        ' state on entry.
        AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = ImportFormExistsFlag

    End Sub
End Class
End Namespace
