' Converts the panel's grid layout, meaning its cell text and any non-default column widths, to a
' delimited string and back, and resizes the panel's spreadsheet with numbered labels and
' placeholder headers depending on ProcIdNum (164 or 166). UpdateRowCount and UpdateColumnCount
' read the chosen counts from PanelObjects and pass them to SetRowCount and SetColumnCount, which
' can reload the text through LoadPanel and then call FillEmpty*Headers. Those routines copy the
' headers they write back into Layout.Cells through CopySheetRange. Each routine that changes the
' sheet saves _isRunning, sets it True, and restores the saved value, so nested calls leave the
' outer state intact.
Imports Reporting

Namespace ZENDEZO
Partial Public Class PanelFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the row count, the column count, then every cell in row-major order. Cells are joined
    ''' only by the column separator, so rows are not split by the row separator. After that come
    ''' the count of custom widths and the column/width pairs. For a 2x2 grid with cells a, b, c, d
    ''' and width 80 on column 2, with R and C as the separators, the result is
    ''' "2R2RaCbCcCdR1R2C80".
    ''' </summary>
    Friend Function BuildExportText(ByVal panelIndex As Integer) As String

		Dim RowSepChar As String = StringTable.ReadString(293506)
		Dim ColSepChar As String = StringTable.ReadString(293509)

		Dim RetStr As String = Layout.RowCount & RowSepChar

		RetStr = RetStr & Layout.ColCount & RowSepChar

		Dim rowIdx As Integer
		Dim colIdx As Integer
		For rowIdx = 1 To Layout.RowCount
			For colIdx = 1 To Layout.ColCount
				Dim ColSepStr As String
				' The condition is true only for the final cell, so no column separator trails the
				' cell block.
				If rowIdx >= Layout.RowCount And colIdx >= Layout.ColCount Then
					ColSepStr = ""
				Else
					ColSepStr = ColSepChar
				End If
				RetStr = RetStr & Layout.Cells(rowIdx, colIdx) & ColSepStr
			Next colIdx
		Next rowIdx

		RetStr = RetStr & RowSepChar

        ' This discards any earlier width lists. Index 0 stays unused, and only entries 1 to
        ' WidthCount are filled below.
        ReDim Layout.WidthColumns(Layout.ColCount)
		ReDim Layout.WidthValues(Layout.ColCount)

		Layout.WidthCount = 0

		Dim colNum As Integer
		For colNum = 1 To Layout.ColCount

			' Widths of 0 or equal to the sheet's default width are skipped, so only customized
			' widths are exported.
			If Layout.ColumnWidths(colNum) <> 0 And Layout.ColumnWidths(colNum) <> Spreadsheet(panelIndex).Sheets(0).Columns.Default.Width Then
				Layout.WidthCount = Layout.WidthCount + 1
				Layout.WidthColumns(Layout.WidthCount) = colNum
				Layout.WidthValues(Layout.WidthCount) = Layout.ColumnWidths(colNum)
			End If
		Next colNum

		RetStr = RetStr & Layout.WidthCount & RowSepChar

		Dim widthIdx As Integer
		For widthIdx = 1 To Layout.WidthCount

			RetStr = RetStr & Layout.WidthColumns(widthIdx) & ColSepChar

			' No separator follows the last pair. When WidthCount is 0, the string ends with "0"
			' and the row separator.
			RetStr = RetStr & Layout.WidthValues(widthIdx) & IIf(widthIdx < Layout.WidthCount, ColSepChar, "")

		Next widthIdx

		Return RetStr

	End Function

	''' <summary>
	''' Parses tableText into Layout. It then writes the non-empty cells into sheet 0, clipped to
	''' the sheet's current size, and applies the stored column widths.
	''' </summary>
	Friend Sub LoadPanel(ByVal panelIndex As Integer, ByVal tableText As String, ByVal resetFirst As Boolean)

		Dim savedRunning As Boolean = _isRunning

		' _isRunning stays True for the whole load. It is restored after the Try block, so an
		' exception swallowed by the Catch still restores it.
		_isRunning = True

		Try

			Dim widthIdx As Integer
			Dim rowIdx As Integer
			Dim colIdx As Integer

			If resetFirst Then
				ResetSheet(panelIndex)
			End If

			Call PanelLoader.LoadTableData(tableText, Layout, False)

			' Clamping to the sheet size means that cells beyond the current rows or columns are
			' ignored instead of written.
			Dim ColCount As Integer = SpecialFunctions.MinOf(Layout.ColCount, Spreadsheet(panelIndex).Sheets(0).ColumnCount)
			Dim RowCount As Integer = SpecialFunctions.MinOf(Layout.RowCount, Spreadsheet(panelIndex).Sheets(0).RowCount)

			For colIdx = 1 To ColCount
				For rowIdx = 1 To RowCount
					If Layout.Cells(rowIdx, colIdx) <> "" Then
						ProcDataHelpers.WriteCellValue(Spreadsheet(panelIndex).Sheets(0), rowIdx, colIdx, Layout.Cells(rowIdx, colIdx))
					End If
				Next rowIdx
			Next colIdx

			For widthIdx = 1 To Layout.WidthCount
				' Widths for columns past the sheet's ColumnCount are dropped. Layout column
				' numbers start at 1, while sheet Columns are indexed from 0, hence the -1.
				If Layout.WidthColumns(widthIdx) <= Spreadsheet(panelIndex).Sheets(0).ColumnCount Then
					Spreadsheet(panelIndex).Sheets(0).Columns(Layout.WidthColumns(widthIdx) - 1).Width = Layout.WidthValues(widthIdx)
				End If
			Next widthIdx

			If resetFirst = True Then
				' Passing False stops SetColumnCount and SetRowCount from calling LoadPanel a
				' second time for the same load.
				Call UpdateColumnCount(False)
				Call UpdateRowCount(False)
			End If

		Catch ex As Exception
		End Try

		_isRunning = savedRunning

	End Sub

	''' <summary>
	''' Always acts on panel _panelOffsetX, not on a passed index. The optional reload reapplies
	''' that panel's stored text after the resize.
	''' </summary>
	Private Sub SetRowCount(ByVal newRowCount As Integer, ByVal reload As Boolean)

		Dim savedRunning As Boolean = _isRunning

		_isRunning = True

		Dim rowNum As Integer
		Dim rowIdx As Integer

		With Spreadsheet(_panelOffsetX)

			.SuspendLayout()

            .Sheets(0).RowCount = newRowCount

			If reload = True Then
				Call LoadPanel(_panelOffsetX, PanelObjects(_panelOffsetX).V(0), False)
			End If

			Select Case ProcIdNum
				Case 164
                    ' For 164, sheet rows 0 and 1 are headers, and numbering starts at sheet row
                    ' 2. With newRowCount 5, rows 2 to 4 get the labels "1" to "3". For 166,
                    ' numbering starts at sheet row 1.
                    For rowIdx = 3 To newRowCount
                        .Sheets(0).SetRowLabel(rowIdx - 1, 0, CStr(rowIdx - 2))
                    Next rowIdx
					FillEmptyRowHeaders(.Sheets(0))
				Case 166
                    For rowNum = 2 To newRowCount
                        .Sheets(0).SetRowLabel(rowNum - 1, 0, CStr(rowNum - 1))
                    Next rowNum
					FillEmptyRowHeaders(.Sheets(0))
			End Select

			.ResumeLayout()

		End With

		_isRunning = savedRunning

	End Sub

	''' <summary>
	''' Mirrors SetRowCount for columns, with the extra header-cell layout used by 164.
	''' </summary>
	Private Sub SetColumnCount(ByVal newColCount As Integer, ByVal reload As Boolean)

		Dim savedRunning As Boolean = _isRunning

		_isRunning = True

		With Spreadsheet(_panelOffsetX)

			.SuspendLayout()

            .Sheets(0).ColumnCount = newColCount

			Dim colNum As Integer
			Dim colIdx As Integer

			If reload = True Then
				Call LoadPanel(_panelOffsetX, PanelObjects(_panelOffsetX).V(0), False)
			End If

			Select Case ProcIdNum
				Case 164
                    ' Under 164, header cell (0,1) spans all columns after the first. Its text is
                    ' centered for 7 or fewer columns and left-aligned otherwise.
                    .Sheets(0).Cells(0, 1).ColumnSpan = newColCount - 1
                    For colIdx = 2 To newColCount
                        .Sheets(0).SetColumnLabel(0, colIdx - 1, CStr(colIdx - 1))
                    Next colIdx
                    If newColCount <= 7 Then
                        .Sheets(0).Cells(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                    Else
                        .Sheets(0).Cells(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
                    End If
					FillEmptyColumnHeaders(.Sheets(0))
				Case 166
                    For colNum = 2 To newColCount
                        .Sheets(0).SetColumnLabel(0, colNum - 1, StringTable.ReadString(149670) & CStr(colNum - 1))
                    Next colNum
					FillEmptyColumnHeaders(.Sheets(0))
			End Select

			.ResumeLayout()

		End With

		_isRunning = savedRunning

	End Sub

	''' <summary>
	''' The sheet's row count equals the chosen data rows plus MinRowCnt header rows. For 164, with
	''' a clamped result of 5, ChosenRows becomes 7. A result of 0 selects MaxRows instead.
	''' </summary>
	Private Sub UpdateRowCount(ByVal reload As Boolean)

		Dim MinRowCnt As Integer
		Dim RowCntIdx As Integer
		Dim NewRowCount As Integer

		Select Case ProcIdNum

			Case 164
				MinRowCnt = 2
				RowCntIdx = 124

			Case 166
				MinRowCnt = 1
				RowCntIdx = 105

		End Select

		' For any other ProcIdNum, RowCntIdx stays 0 and the existing ChosenRows value is used
		' unchanged.
		If RowCntIdx > 0 Then
            Layout.ChosenRows = PanelLoader.ParseClamped(PanelObjects(RowCntIdx).V(0), Layout.MinRows - MinRowCnt, Layout.MaxRows - MinRowCnt)
            If Layout.ChosenRows = 0 Then
                NewRowCount = Layout.MaxRows
            Else
                Layout.ChosenRows = Layout.ChosenRows + MinRowCnt
                NewRowCount = Layout.ChosenRows
            End If
		Else
            NewRowCount = Layout.ChosenRows
		End If

		SetRowCount(NewRowCount, reload)

	End Sub

	''' <summary>
	''' Works like UpdateRowCount. Here the bounds subtract a fixed 1, which equals MinColCnt in
	''' both known cases.
	''' </summary>
	Private Sub UpdateColumnCount(ByVal reload As Boolean)

		Dim MinColCnt As Integer
		Dim ColCntIdx As Integer
		Dim SetColCount As Integer

		Select Case ProcIdNum
			Case 164
				MinColCnt = 1
				ColCntIdx = 125

			Case 166
				MinColCnt = 1
				ColCntIdx = 106

		End Select

		If ColCntIdx > 0 Then
            Layout.ChosenColumns = PanelLoader.ParseClamped(PanelObjects(ColCntIdx).V(0), Layout.MinColumns - 1, Layout.MaxColumns - 1)
            If Layout.ChosenColumns = 0 Then
                SetColCount = Layout.MaxColumns
            Else
                Layout.ChosenColumns = Layout.ChosenColumns + MinColCnt
                SetColCount = Layout.ChosenColumns
            End If
		Else
            SetColCount = Layout.ChosenColumns
		End If

		SetColumnCount(SetColCount, reload)

	End Sub

	''' <summary>
	''' Under 164, the routine fills cell (1,2) and then row 2. Under 166 it fills row 1. Only empty
	''' cells receive placeholder text, and the filled rows are copied back into Layout.Cells only
	''' if something was written.
	''' </summary>
	Private Sub FillEmptyColumnHeaders(ByRef sheet As FarPoint.Win.Spread.SheetView)

		Dim savedRunning As Boolean = _isRunning
		_isRunning = True
		Dim changed As Boolean
		changed = False

		Select Case ProcIdNum
			Case 164

				If ProcDataHelpers.GetCellValue(sheet, 1, 2) = Nothing Then
					ProcDataHelpers.WriteCellValue(sheet, 1, 2, StringTable.ReadString(293512))
					changed = True
				End If

                ' When ChosenColumns is 0, the sheet's non-empty column count is used. A value of
                ' exactly 2 falls back to the full ColumnCount. The result is always capped at
                ' ColumnCount.
                Dim HeaderColCnt As Integer = Layout.ChosenColumns
                If Layout.ChosenColumns = 0 Then
					HeaderColCnt = sheet.NonEmptyColumnCount
					If HeaderColCnt = 2 Then
						HeaderColCnt = sheet.ColumnCount
					End If
				End If

				If HeaderColCnt > sheet.ColumnCount Then HeaderColCnt = sheet.ColumnCount

                For col As Integer = 2 To HeaderColCnt
                    If ProcDataHelpers.GetCellValue(sheet, 2, col) = Nothing Then
                        ProcDataHelpers.WriteCellValue(sheet, 2, col, StringTable.ReadString(293541) & CStr(col - 1) & StringTable.ReadString(279562))
                        changed = True
                    End If
                Next col
				If changed = True Then
					' Copies rows 1 to 2 and columns 2 to HeaderColCnt. For example, HeaderColCnt
					' 5 gives a column count of 4, covering columns 2 to 5.
					CopySheetRange(1, 2, 2, HeaderColCnt - 1, sheet)
				End If

			Case 166

                Dim HeaderColCnt As Integer = Layout.ChosenColumns

                If Layout.ChosenColumns = 0 Then
					HeaderColCnt = sheet.NonEmptyColumnCount
					If HeaderColCnt = 2 Then
						HeaderColCnt = sheet.ColumnCount
					End If
				End If

				If HeaderColCnt > sheet.ColumnCount Then HeaderColCnt = sheet.ColumnCount

                For col As Integer = 2 To HeaderColCnt
                    If ProcDataHelpers.GetCellValue(sheet, 1, col) = Nothing Then
                        ProcDataHelpers.WriteCellValue(sheet, 1, col, StringTable.ReadString(293556) & CStr(col - 1) & StringTable.ReadString(279562))
                        changed = True
                    End If
                Next col
				If changed = True Then
					CopySheetRange(1, 2, 2, HeaderColCnt - 1, sheet)
				End If

		End Select

		_isRunning = savedRunning

	End Sub

	''' <summary>
	''' Fills the row headers in column 1 the same way. Under 164, rows start at 3 and are numbered
	''' row-2, with a fallback threshold of 2. Under 166, rows start at 2 and are numbered row-1,
	''' with a threshold of 1.
	''' </summary>
	Private Sub FillEmptyRowHeaders(ByRef sheet As FarPoint.Win.Spread.SheetView)

		Dim savedRunning As Boolean = _isRunning
		_isRunning = True
		Dim changed As Boolean
		changed = False

		Select Case ProcIdNum
			Case 164

				If ProcDataHelpers.GetCellValue(sheet, 2, 1) = Nothing Then
					ProcDataHelpers.WriteCellValue(sheet, 2, 1, StringTable.ReadString(293569))
					changed = True
				End If

                Dim HeaderRowCnt As Integer = Layout.ChosenRows
                If Layout.ChosenRows = 0 Then
					HeaderRowCnt = sheet.NonEmptyRowCount
					If HeaderRowCnt = 2 Then
						HeaderRowCnt = sheet.RowCount
					End If
				End If

				If HeaderRowCnt > sheet.RowCount Then HeaderRowCnt = sheet.RowCount

                For row As Integer = 3 To HeaderRowCnt
                    If ProcDataHelpers.GetCellValue(sheet, row, 1) = Nothing Then
                        ProcDataHelpers.WriteCellValue(sheet, row, 1, StringTable.ReadString(293541) & CStr(row - 2) & StringTable.ReadString(279562))
                        changed = True
                    End If
                Next row
				If changed = True Then
					' Copies column 1 for rows 2 to HeaderRowCnt back into Layout.Cells.
					CopySheetRange(2, HeaderRowCnt - 1, 1, 1, sheet)
				End If

			Case 166

                Dim HeaderRowCnt As Integer = Layout.ChosenRows
                If Layout.ChosenRows = 0 Then
					HeaderRowCnt = sheet.NonEmptyRowCount
					If HeaderRowCnt = 1 Then
						HeaderRowCnt = sheet.RowCount
					End If
				End If

				If HeaderRowCnt > sheet.RowCount Then HeaderRowCnt = sheet.RowCount

                For row As Integer = 2 To HeaderRowCnt
                    If ProcDataHelpers.GetCellValue(sheet, row, 1) = Nothing Then
                        ProcDataHelpers.WriteCellValue(sheet, row, 1, StringTable.ReadString(293592) & CStr(row - 1) & StringTable.ReadString(279562))
                        changed = True
                    End If
                Next row
				If changed = True Then
					CopySheetRange(2, HeaderRowCnt - 1, 1, 1, sheet)
				End If

		End Select

		_isRunning = savedRunning

	End Sub

	''' <summary>
	''' Stores sheet values for a rectangle into Layout.Cells. The last row is startRow+rowCount-1
	''' and the last column is startCol+colCount-1, and the Layout counts grow to cover both.
	''' </summary>
	Private Sub CopySheetRange(ByVal startRow As Integer, ByVal rowCount As Integer, ByVal startCol As Integer, ByVal colCount As Integer, ByRef sheet As FarPoint.Win.Spread.SheetView)

		Dim rowIdx As Integer
		Dim colIdx As Integer
		Dim row As Integer
		Dim col As Integer

        ' ReDim Preserve can change only the last dimension, so growing the row dimension requires
        ' copying into a freshly allocated array.
        If Layout.RowCount < startRow + rowCount - 1 Then
            Layout.RowCount = startRow + rowCount - 1
            Dim newCells(,) As String = New String(Layout.RowCount, Layout.ColCount) {}
            For rowIdx = 0 To Layout.Cells.GetUpperBound(0)
                For colIdx = 0 To Layout.Cells.GetUpperBound(1)
                    newCells(rowIdx, colIdx) = Layout.Cells(rowIdx, colIdx)
                Next colIdx
            Next rowIdx
            Layout.Cells = newCells.Clone
        End If
        If Layout.ColCount < startCol + colCount - 1 Then Layout.ColCount = startCol + colCount - 1
		' With the rows already grown, this extends the column dimension while keeping the
		' existing contents.
		ReDim Preserve Layout.Cells(Layout.RowCount, Layout.ColCount)
		For row = 1 To rowCount
			For col = 1 To colCount
				' CStr turns an empty (Nothing) cell value into an empty string.
				Layout.Cells(startRow + row - 1, startCol + col - 1) = CStr(ProcDataHelpers.GetCellValue(sheet, startRow + row - 1, startCol + col - 1))
			Next col
		Next row

	End Sub

End Class
End Namespace
