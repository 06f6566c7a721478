' Loads a chosen source file into the import preview grid and lays out its columns for review.
' LoadImportedData picks a loader by file type, which fills _cellValues (1-based rows and
' columns), _columnCount and _columnInfos. It then clears every column Tag and, if HasError is
' set, puts in a one-column placeholder. LoadSheetLayout writes _cellValues into PreviewSheet,
' where row 0 holds each column's import flag, row 1 its data kind, and data starts at row 2.
' ConfigureColumn keeps a column's Tag, colours, cell type and those two header cells in step.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports ZENDEZO.Enums

Namespace Reporting
Partial Friend NotInheritable Class ImportForm
    Inherits System.Windows.Forms.Form

#Region "Local Variables"


#End Region 
    ''' <summary>
    ''' Loaders run inside the Try, while the cleanup after it runs on success and on failure, so
    ''' the grid always ends with untagged columns and a clean state.
    ''' </summary>
    Private Sub LoadImportedData()
        Dim tableNumber As Integer

        Try
            Cursor.Current = Cursors.WaitCursor
            ' Reset before any loader runs so the width is counted afresh for this file.
            _columnCount = 0
            ProcDataHelpers.SetStatusMessage(StringTable.ReadString(435305), False, True)

            Select Case SourceFile.Type
                Case Values._FileList.ASCII_Fixed
                    ParseLayout()
                    ' A failed layout parse skips the import; HasError is then handled by the
                    ' placeholder block below.
                    If HasError Then
                        Exit Select
                    Else
                        ImportFile2(True)
                    End If

                Case Values._FileList.ASCII_Delimited, Values._FileList.ASCII_CSV
                    ReadDelimitedData()
                    LoadData(True)

                Case Values._FileList.RENLEVO_S0, Values._FileList.RENLEVO_S0z
                    ImportFile(True)

                Case Else
                    If SourceFile.HasTables Or SourceFile.HasSheets Then
                        ' When columns were auto-named, the file's items are listed and the first
                        ' one is selected; clearing the flag stops this from repeating on the next
                        ' load.
                        If _isColumnAutoNamed Then
                            LoadFileItems()
                            If HasError Then Exit Select
                            CType(ChoiceList, ListBox).SetSelected(0, True)
                            _isColumnAutoNamed = False
                        End If

                        ' TableIndexes is read from index 1, while TablesImported is 0-based, so
                        ' the single selected table lands in slot 0.
                        If TableCount = 1 Then
                            SourceFile.NumTablesImported = 1
                            ReDim SourceFile.TablesImported(0)
                            SourceFile.TablesImported(0) = TableIndexes(1)
                            LoadSheet(SourceFile.TablesImported(0))

                            ' The array is sized only after LoadSheet has run, using the width it
                            ' left in _columnCount. That count is then reset to zero before
                            ' ImportSheet fills the rows.
                            ReDim _cellValues(MaxRowsPerPass, _columnCount)
                            _columnCount = 0
                            ImportSheet(SourceFile.TablesImported(0), True)
                            FooterPanel.Visible = False
                        Else
                            ' Every selected table goes through LoadSheet before the single ReDim,
                            ' so the array is sized once and then filled table by table.
                            BuildTableIndex()
                            For tableNumber = 1 To SourceFile.NumTablesImported
                                LoadSheet(SourceFile.TablesImported(tableNumber - 1))
                            Next tableNumber
                            ReDim _cellValues(MaxRowsPerPass, _columnCount)
                            _columnCount = 0
                            For tableNumber = 1 To SourceFile.NumTablesImported
                                ImportSheet(SourceFile.TablesImported(tableNumber - 1), True)
                            Next tableNumber
                        End If
                    Else
                        ' A source with no tables or sheets is treated as one sheet at index 1.
                        LoadSheet(1)
                        ReDim _cellValues(MaxRowsPerPass, _columnCount)
                        _columnCount = 0
                        ImportSheet(1, True)

                    End If
                    ' Only reached for table or sheet sources; the other file types leave the
                    ' label unchanged.
                    EncodingErrorsLabel.Visible = SourceFile.NumEncodingErrors > 0
            End Select
        Catch excep As Exception
            ' The cursor is restored here only on failure. The message shows the VB error number
            ' and its text, and HasError triggers the placeholder below.
            Cursor.Current = Cursors.Default
            MsgBox(GlobalSettings.UpdateMessages(484) & StringTable.ReadString(280206) & Format(Err.Number) & StringTable.ReadString(50523) & ErrorToString(Err.Number))
            HasError = True
        End Try
        Dim columnNumber As Integer
        ' Clearing every Tag makes LoadSheetLayout(False) treat each column as new and give it a
        ' flag and kind inferred from its values.
        For columnNumber = 1 To PreviewSheet.ColumnCount
            PreviewSheet.Columns(columnNumber - 1).Tag = Nothing
        Next

        ' On any error, one column and one record are kept, with a single fallback name, so the
        ' layout code still has a valid grid to draw. HasError is cleared here so later steps run
        ' normally.
        If HasError Then
            HasError = False
            _columnCount = 1
            RecordCount = 1
            ReDim _cellValues(RecordCount, _columnCount)
            ReDim _columnInfos(1)
            _columnInfos(1).Name2 = StringTable.ReadString(435364)
        End If

        _isDirty = False

    End Sub

    ''' <summary>
    ''' With showHeaders True, each column is rebuilt from its existing Tag and the two header rows
    ''' are shown. With False, the column count is reset from _columnCount, the header rows are
    ''' hidden, and each column's type is guessed from its values.
    ''' </summary>
    Private Sub LoadSheetLayout(ByVal showHeaders As Boolean)
        Dim columnNumber As Integer
        Dim rowNumber As Integer
        Dim isDate As Boolean
        Dim isLongText As Boolean

        Dim dateCount As Integer
        Dim row As Integer
        Dim cellError As System.Exception
        Dim valueRow As Integer
        Dim column As Integer
        Dim longCount As Integer 'count of text values
        Dim cellText As String
        Dim valueCount As Integer
        Dim textRow As Integer
        Dim dateRow As Integer
        Dim layoutError As System.Exception
        Dim sheet As SheetView
        Dim tempSheet As SheetView
        Dim defaultColor As System.Drawing.Color

        Try

            sheet = PreviewSheet

            If showHeaders Then
                ' Row 2 is the first data row; rows 0 and 1 are the header cells edited in this
                ' mode.
                sheet.Rows(2).Locked = True
                PreviewSpread.SelectionBlockOptions = SelectionBlockOptions.Cells Or SelectionBlockOptions.Rows
                sheet.Rows(0, 1).Visible = True
                sheet.RowHeader.Columns(0).Width = 100.0F

                tempSheet = PreviewSheet
                ' Clearing starts at row 2, so the flag and kind rows survive. The sheet is passed
                ' through tempSheet and assigned back to PreviewSheet.
                ProcDataHelpers.ClearSheetRange(tempSheet, 2, 0, sheet.RowCount, sheet.ColumnCount, False)
                PreviewSheet = tempSheet

                PreviewSheet.SetActiveCell(0, 0)
                tempSheet = PreviewSheet
                ProcDataHelpers.SelectSheetRange(tempSheet, -1, 0, -1, 1)
                PreviewSheet = tempSheet

                PreviewSpread.ShowActiveCell(VerticalPosition.Nearest, HorizontalPosition.Nearest)

                For columnNumber = 1 To sheet.ColumnCount
                    ' ConfigureColumn runs without filling, so this loop writes the values itself,
                    ' converted to the kind parsed from the same Tag. Value row 1 maps to sheet
                    ' row 2.
                    Me.ConfigureColumn(columnNumber, CStr(sheet.Columns(columnNumber - 1).Tag), False)
                    For rowNumber = 1 To MaxRowsPerPass
                        If _cellValues(rowNumber, columnNumber) IsNot Nothing Then
                            sheet.SetValue(rowNumber + 2 - 1, columnNumber - 1, FormatParser.ConvertCellValue(_cellValues(rowNumber, columnNumber), ProcDataHelpers.ParseReference(CStr(sheet.Columns(columnNumber - 1).Tag))))
                        End If
                    Next rowNumber
                    sheet.Columns(columnNumber - 1).Width = ProcDataHelpers.GetColumnWidth(PreviewSheet, columnNumber, False, True, _autoFitLimit) + 15
                Next columnNumber

                NotifyColumnMoved(0)
                NotifyColumnSelected(0)

            Else

                PreviewSpread.SelectionBlockOptions = 0
                sheet.ClearSelection()
                ' ReDim Preserve keeps the existing names while making sure indices 1 to
                ' _columnCount exist for the loop below.
                sheet.ColumnCount = _columnCount
                ReDim Preserve _columnInfos(_columnCount)


                sheet.Rows(0, 1).Visible = False
                sheet.RowHeader.Columns(0).Width = 40.0F

                'Clear cell range and cell formatting.
                tempSheet = PreviewSheet
                ProcDataHelpers.ClearSheetRange(tempSheet, 2, 0, sheet.RowCount, sheet.ColumnCount, False)
                PreviewSheet = tempSheet

                ' The active cell goes to row 2 because the header rows are hidden in this mode.
                PreviewSheet.SetActiveCell(2, 0)
                PreviewSpread.ShowActiveCell(VerticalPosition.Nearest, HorizontalPosition.Nearest)

                For column = 1 To sheet.ColumnCount
                    sheet.Columns(column - 1).Visible = True
                    ' A blank name becomes a fixed prefix plus the column number, so column 3 gets
                    ' the prefix followed by "3".
                    If _columnInfos(column).Name2 = "" Then
                        _columnInfos(column).Name2 = StringTable.ReadString(2922) & column
                    End If
                    sheet.Columns(column - 1).Label = Trim(_columnInfos(column).Name2)
                    ' Start 1 and count -1 replace every occurrence in the label.
                    sheet.Columns(column - 1).Label = Replace(sheet.Columns(column - 1).Label, StringTable.ReadString(279731), StringTable.ReadString(435247), 1, -1)
                    ' defaultColor is never assigned, so it holds Color.Empty; this undoes the
                    ' grey colours ConfigureColumn gives columns that are not imported.
                    sheet.Columns(column - 1).BackColor = defaultColor
                    sheet.Columns(column - 1).ForeColor = defaultColor
                    'Determine data type of each column
                    dateCount = 0
                    valueCount = 0
                    longCount = 0
                    isDate = False
                    isLongText = False
                    ' Only non-empty cells are counted. Numeric cells longer than 16 characters,
                    ' after the filtering below, count as long text, so a 17-digit code such as
                    ' 12345678901234567 makes the column text. Non-numeric cells that parse as
                    ' dates count as dates.
                    For row = 1 To MaxRowsPerPass
                        If _cellValues(row, column) IsNot Nothing Then
                            Try
                                cellText = UCase(_cellValues(row, column).ToString)
                            Catch cellError
                                cellText = ""
                            End Try
                            If cellText <> "" Then 'cell has data
                                valueCount = valueCount + 1
                                If IsNumeric(_cellValues(row, column)) Then

                                    If InStr(cellText, GlobalSettings.PrinterName) = 0 Then
                                        If InStr(cellText, StringTable.ReadString(435369)) = 0 Then
                                            ListSamples.RemoveAllOccurrences(cellText, StringTable.ReadString(295317))
                                            If cellText.ToString.Length > 16 Then
                                                longCount = longCount + 1
                                            End If
                                        End If
                                    End If
                                Else
                                    If ProcDataHelpers.IsDateValue(_cellValues(row, column)) Then
                                        dateCount = dateCount + 1
                                    End If
                                End If
                            End If
                        End If
                    Next row

                    ' Any long value wins over dates. Dates must exceed 80% of the non-empty
                    ' cells: 9 of 10 gives 0.9 and a date column, while 8 of 10 gives 0.8, which
                    ' is not a date. valueCount is at least dateCount here, so the division never
                    ' sees zero.
                    If longCount > 0 Then
                        isLongText = True
                    ElseIf dateCount > 0 AndAlso dateCount / valueCount > 0.8 Then
                        isDate = True
                    End If

                    sheet.Columns(column - 1).CellType = _cellType

                    'Properly header flag (using text) in header row
                    If sheet.Columns(column - 1).Tag = Nothing Then
                        sheet.Columns(column - 1).Tag = StringTable.ReadString(435372)
                        sheet.SetValue(0, column - 1, True)
                        sheet.SetValue(1, column - 1, 0)
                        If isDate Then
                            sheet.Columns(column - 1).Tag &= Values.DataKind.Tertiary
                        ElseIf isLongText Then
                            sheet.Columns(column - 1).Tag &= Values.DataKind.Secondary
                        Else
                            sheet.Columns(column - 1).Tag &= ResolveDataType(_columnInfos(column).Style)
                        End If
                    End If
                    'header selection
                    If isLongText Then 'Only populate text cells
                        For textRow = 1 To MaxRowsPerPass
                            If _cellValues(textRow, column) IsNot Nothing Then
                                sheet.SetValue(textRow + 2 - 1, column - 1, _cellValues(textRow, column))
                            End If
                        Next textRow
                    ElseIf isDate Then
                        For dateRow = 1 To MaxRowsPerPass
                            If _cellValues(dateRow, column) IsNot Nothing Then
                                sheet.SetValue(dateRow + 2 - 1, column - 1, _cellValues(dateRow, column))
                            End If
                        Next dateRow
                    Else
                        For valueRow = 1 To MaxRowsPerPass
                            If _cellValues(valueRow, column) IsNot Nothing Then
                                If IsNumeric(_cellValues(valueRow, column)) Then
                                    sheet.SetValue(valueRow + 2 - 1, column - 1, CDbl(_cellValues(valueRow, column)))
                                Else
                                    sheet.SetValue(valueRow + 2 - 1, column - 1, _cellValues(valueRow, column))
                                End If
                            End If
                        Next valueRow
                    End If
                    ' This mode pads the width by 6; the header mode and ConfigureColumn pad by
                    ' 15.
                    sheet.Columns(column - 1).Width = ProcDataHelpers.GetColumnWidth(PreviewSheet, column, False, False, _autoFitLimit) + 6
                Next column
            End If
            sheet = Nothing

        Catch layoutError
        End Try
        RangeSolver.ShowDefaultCursor()
    End Sub
    ''' <summary>
    ''' Reads the import flag and kind back out of a Tag and hands them to the typed overload.
    ''' Option Strict Off lets the parsed _DataType pass as a DataKind.
    ''' </summary>
    Private Sub ConfigureColumn(columnNumber As Integer, columnTag As String, fillValues As Boolean)
        Dim NewColumnCellType As ZENDEZO.Enums._DataType
        Dim isImported As Boolean

        isImported = ProcDataHelpers.ParseFlag(columnTag)
        NewColumnCellType = CType(ProcDataHelpers.ParseReference(columnTag), ZENDEZO.Enums._DataType)

        ConfigureColumn(columnNumber, isImported, NewColumnCellType, fillValues)
    End Sub
    Private Sub ConfigureColumn(columnNumber As Integer, isImported As Boolean, dataType As Values.DataKind, fillValues As Boolean)
        Dim numberCell As Values.FormattedCellType
        Dim dateCell As AppEnums.TransformationStore
        Dim rowNumber As Integer

        Dim sheet As SheetView
        Dim defaultColor As System.Drawing.Color

        sheet = PreviewSheet
        ' The Tag is rebuilt as flag, separator and kind, the same form that ParseFlag and
        ' ParseReference read in the overload above.
        sheet.Columns(columnNumber - 1).Tag = CStr(isImported) & StringTable.ReadString(244252) & CStr(dataType)
        sheet.SetValue(0, columnNumber - 1, isImported)

        ' Imported columns are always shown in default colours. The others are greyed out, and
        ' hidden when the hide checkbox is ticked.
        If isImported Then
            sheet.Columns(columnNumber - 1).BackColor = defaultColor
            sheet.Columns(columnNumber - 1).ForeColor = defaultColor
            sheet.Columns(columnNumber - 1).Visible = True
        Else
            sheet.Columns(columnNumber - 1).Visible = Not HideNonImportColumnsCheckBox.Checked
            sheet.Columns(columnNumber - 1).BackColor = System.Drawing.Color.WhiteSmoke
            sheet.Columns(columnNumber - 1).ForeColor = System.Drawing.Color.Gray
        End If

        ' Row 1 stores the kind as an integer, so it can be read back from the grid as well as
        ' from the Tag.
        sheet.SetValue(1, columnNumber - 1, CInt(dataType))
        ' Primary and Tertiary get formatted number and date cell types. Secondary and any other
        ' kind share _layoutMode.
        Select Case dataType
            Case Values.DataKind.Primary
                numberCell = New Values.FormattedCellType(StringTable.ReadString(251290), 0)
                sheet.Columns(columnNumber - 1).CellType = numberCell
            Case Values.DataKind.Secondary
                sheet.Columns(columnNumber - 1).CellType = _layoutMode
            Case Values.DataKind.Tertiary
                dateCell = New AppEnums.TransformationStore(StringTable.ReadString(24607), 0)
                sheet.Columns(columnNumber - 1).CellType = dateCell
            Case Else
                sheet.Columns(columnNumber - 1).CellType = _layoutMode
        End Select

        ' When filling, stored values are converted to the new kind and the column is autosized
        ' with the same +15 padding used in the header mode.
        If fillValues Then
            For rowNumber = 1 To MaxRowsPerPass
                If _cellValues(rowNumber, columnNumber) IsNot Nothing Then
                    sheet.SetValue(rowNumber + 2 - 1, columnNumber - 1, FormatParser.ConvertCellValue(_cellValues(rowNumber, columnNumber), dataType))
                End If
            Next rowNumber
            sheet.Columns(columnNumber - 1).Width = ProcDataHelpers.GetColumnWidth(PreviewSheet, columnNumber, False, True, _autoFitLimit) + 15
        End If
        sheet = Nothing

    End Sub
    ''' <summary>
    ''' Maps a column style to a kind: 11 gives Secondary, and any other value, including 0, gives
    ''' Primary.
    ''' </summary>
    Private Function ResolveDataType(style As Integer) As Values.DataKind
        Select Case style
            Case 11
                Return Values.DataKind.Secondary
            Case Else
                Return Values.DataKind.Primary
        End Select
    End Function


End Class
End Namespace
