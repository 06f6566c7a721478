' RunImport2 drives an import into the active form's workbook. It resets the workbook, writes
' column headings from _columnInfos and dispatches on SourceFile.Type to a reader. It then
' recalculates cells, sizes the columns and sets CompatibilityFlag. LoadValues reads values from
' the native record file described by ImportRange, either writing cells straight to the active
' sheet or filling _cellValues pass by pass. Failures show a message box and set the shared
' HasError flag, which RunImport2 checks before starting and after reading so that later steps are
' skipped. The preview spread's layout is resumed after the Try block whatever the outcome.
Namespace Reporting
Partial Friend NotInheritable Class ImportForm
    Inherits System.Windows.Forms.Form

    Private Sub RunImport2()

        Dim i As Integer

        Try
            ' A HasError left set by an earlier step skips the whole import, though ResumeLayout
            ' after the Try still runs.
            If HasError Then Exit Try

            AppHost.ActiveDataFactory.GetActiveForm().ResetWorkbook()

            ProcDataHelpers.SetStatusMessage(_statusPrefix & StringTable.ReadString(202759), False, True)
            SetStatusText(_statusPrefix & StringTable.ReadString(202759))

            AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.SuspendLayout()

            'Initialize file. See what input format is used

            _columnCount = SourceFile.NumVarsToImport

            ' These two file types go straight to ImportFile, with no heading setup and no check
            ' on _columnCount.
            If SourceFile.Type = Values._FileList.RENLEVO_S0 Or SourceFile.Type = Values._FileList.RENLEVO_S0z Then
                ImportFile(False)
            ElseIf _columnCount <= 0 Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                ' A column count of zero or less leaves nothing to import, so the user is told and
                ' HasError stops the remaining steps.
                MsgBox(StringTable.ReadString(438105), , Nothing)
                HasError = True
                Exit Try
            Else
                ' Set the column headings

                AppHost.ActiveDataFactory.GetActiveForm().EnsureColumnCapacity(_columnCount, 256)
                SetStatusText(_statusPrefix & StringTable.ReadString(438259))
                For i = 1 To _columnCount
                    ' Column i (1-based) gets four heading entries keyed Zero, One, Two and Four:
                    ' trimmed name, caption, the type from GetSpecialDataType, and tooltip.
                    ProcDataHelpers.HandleSheetAction(Trim(_columnInfos(i).Name2), AppEnums.SettingKey.Zero, i) ' Name- this is the Variable's name
                    ProcDataHelpers.HandleSheetAction(Trim(_columnInfos(i).Caption), AppEnums.SettingKey.One, i) ' Description - usually a longer string to describe the variable
                    ProcDataHelpers.HandleSheetAction(GetSpecialDataType(i), AppEnums.SettingKey.Two, i)
                    ProcDataHelpers.HandleSheetAction(Trim(_columnInfos(i).Tooltip), AppEnums.SettingKey.Four, i)
                Next i

                AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.SuspendLayout()

                ' Import the data:
                Select Case SourceFile.Type
                    Case Values._FileList.ASCII_Fixed
                        ImportFile2(False)
                    Case Values._FileList.ASCII_CSV, Values._FileList.ASCII_Delimited
                        LoadData(False)
                    Case Else
                        'Enumerate the tables or if there are no tables, import the only one
                        _columnCount = 0
                        If SourceFile.HasTables Or SourceFile.HasSheets Then
                            ' TablesImported is zero-based while the loop counts from 1, hence i -
                            ' 1.
                            For i = 1 To SourceFile.NumTablesImported
                                ImportSheet(SourceFile.TablesImported(i - 1), False)
                            Next i
                        Else
                            ' A source with neither tables nor sheets is read as the single table
                            ' 1.
                            ImportSheet(1, False)
                        End If
                End Select
            End If

            If HasError Then Exit Try

            ' Both update passes run, first with True and then with False.
            ProcDataHelpers.UpdateAllCells(True)
            ProcDataHelpers.UpdateAllCells(False)

            SetStatusText(_statusPrefix & StringTable.ReadString(438302))

            AutoSizeColumns()

            ' Set the CompatibilityFlag so that the estimation engines import the data the same way
            AppHost.ActiveDataFactory.GetActiveForm().CompatibilityFlag = 1

        Catch ex As Exception

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            ' The message combines a prefix, a separator string, the error number and its text
            ' from Err.
            MsgBox(GlobalSettings.UpdateMessages(484) & StringTable.ReadString(280206) & Format(Err.Number, "") & ErrorToString(Err.Number))
            HasError = True

        End Try

        AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Walks the sheet's non-empty columns, fits each width via GetColumnWidth with _autoFitLimit,
    ''' and copies the width to the preview sheet.
    ''' </summary>
    Private Sub AutoSizeColumns()

        ' This is called at the end of the import. It adjusts the column widths to fit the data.

        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor


        Dim colWidth As Integer, i As Integer

        With AppHost.ActiveDataFactory.GetActiveForm()
            Try
                .PreviewSpread.SuspendLayout()
                For i = 0 To .Sheet.NonEmptyColumnCount - 1
                    SetStatusText(_statusPrefix & StringTable.ReadString(424151) & i + 1)
                    ' GetColumnWidth takes a 1-based column while Columns() is 0-based, so column
                    ' i + 1 sizes Columns(i).
                    colWidth = ProcDataHelpers.GetColumnWidth(.Sheet, i + 1, False, True, _autoFitLimit)
                    .Sheet.Columns(i).Width = colWidth
                    .PreviewSheet.Columns(i).Width = .Sheet.Columns(i).Width
                Next i
            Catch ex As Exception
                ' On any failure, all column widths and row heights fall back to their defaults
                ' and layout is resumed.
                .Sheet.Columns(0, .Sheet.ColumnCount - 1).ResetWidth()
                .Sheet.Rows(0, .Sheet.RowCount - 1).ResetHeight()
                .PreviewSheet.Columns(0, .PreviewSheet.ColumnCount - 1).ResetWidth()
                .PreviewSpread.ResumeLayout()
            End Try
        End With

    End Sub

    ''' <summary>
    ''' Reads each source column of ImportRange through StatTransferNative into ValueTypes.
    ''' Unbuffered mode writes selected slots to the sheet as it goes; buffered mode stores every
    ''' slot in _cellValues.
    ''' </summary>
    Private Sub LoadValues(buffered As Boolean)

        Dim v As Integer, i As Integer, p As Integer, j As Integer, co As Object, col As Integer
        Dim rowOffset As Integer, colIndex As Integer
        Dim cellValue As Object

        ' The record file is opened here only when Limit is 0.
        If ImportRange.Limit = 0 Then StatTransferNative.OpenRecordFile(ImportRange)

        ' Slot v maps to VarNo v + Margin - 1; with Margin 5, slot 1 becomes VarNo 5.
        rowOffset = ImportRange.Margin - 1
        ' The array has Revision + 1 entries; index 0 is unused because every loop starts at 1.
        Dim vx As Integer, ValueTypes(ImportRange.Revision) As Values.ValueType

        If Not buffered Then
            ' This imports it slot by slot. We ALWAYS import column by column. This is the chronological method.

            For v = 1 To ImportRange.Revision
                ' Progress is reported once every MaxRowsPerPass slots.
                If v Mod MaxRowsPerPass = 0 Then SetStatusText(_statusPrefix & StringTable.ReadString(438335) & v & StringTable.ReadString(278327) & ImportRange.Revision)
                p = v + rowOffset
                ValueTypes(v).VarNo = p
                ValueTypes(v).InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
            Next v

            For col = 1 To ImportRange.Status
                ' Shift sets the first source column read; with Shift 3, col 1 reads column 3.
                colIndex = col + ImportRange.Shift - 1
                If col Mod 100 = 0 Then SetStatusText(_statusPrefix & StringTable.ReadString(438366) & col & StringTable.ReadString(278327) & ImportRange.Status)
                StatTransferNative.ReadAndValidateValues(ImportRange, colIndex, ImportRange.Revision, ValueTypes, vx)
                ' Bound is 0 while a column's values are being handled and returns to 1 after.
                ImportRange.Bound = 0

                For i = 1 To ImportRange.Revision
                    ' Slots not listed in ImportVar are skipped. A kept slot's position j in
                    ' ImportVar is its destination column, and col is the row.
                    If SourceFile.ImportVar.Contains(i) Then   ' Do a LINQ query to see if we are importing it. Substantial increase in speed if we are selective.
                        co = SpecialFunctions.ParseValue(ValueTypes(i).Value)
                        j = Array.IndexOf(SourceFile.ImportVar, i)
                        If IsNumeric(co) Then
                            ' Numeric values equal to -1.7E+308 are not written, so those cells
                            ' stay empty.
                            If CDbl(co) <> -1.7E+308 Then
                                cellValue = CDbl(co)
                                ProcDataHelpers.WriteActiveSheetCell(cellValue, col, j)
                            End If
                        Else
                            ProcDataHelpers.WriteActiveSheetCell(co, col, j)

                        End If

                    End If
                Next i
                ImportRange.Bound = 1
            Next col
            SetStatusText(_statusPrefix & StringTable.ReadString(438366) & ImportRange.Status & StringTable.ReadString(278327) & ImportRange.Status)
        Else

            ' RowCount here is the pass count from PassCount(MaxRowsPerPass, Status), and each
            ' pass reads one colIndex.
            RowCount = SpecialFunctions.PassCount(MaxRowsPerPass, ImportRange.Status)

            For i = 1 To ImportRange.Revision
                p = i + rowOffset
                ValueTypes(i).VarNo = p
                ValueTypes(i).InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
            Next i

            ' This imports it frag by frag. Each fragment is a number of columns containing all rows.
            For col = 1 To RowCount
                colIndex = col + ImportRange.Shift - 1

                StatTransferNative.ReadAndValidateValues(ImportRange, colIndex, ImportRange.Revision, ValueTypes, vx)
                ImportRange.Bound = 0

                For i = 1 To ImportRange.Revision
                    co = SpecialFunctions.ParseValue(ValueTypes(i).Value)

                    If IsNumeric(co) Then
                        If CDbl(co) <> -1.7E+308 Then
                            ' Buffered values go to _cellValues(pass, slot) for every slot,
                            ' unfiltered by ImportVar, and the same -1.7E+308 skip applies.
                            _cellValues(col, i) = co
                        End If
                    Else
                        _cellValues(col, i) = co

                    End If

                Next i
                ImportRange.Bound = 1
            Next col


        End If

        ' Both branches finish by saving and closing the record with 1.
        StatTransferNative.SaveAndCloseRecord(ImportRange, 1)

    End Sub

End Class
End Namespace
