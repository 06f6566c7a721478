' Builds and maintains a data-entry grid (GridSheet) listing the unlocked fields of the active
' form's data sheet, one row per field, with a name, a type label and a per-row drop-down of
' existing values. RebuildSheet drives the layout: it filters _fieldIndexes, fills rows through
' ApplyListCellType, then sizes columns, with ResizeColumns running last because it reads the
' widths set before it. The _isInitialized flag is cleared around each rebuild or mode change so
' autosize and selection handlers skip work. Edits in the grid set _isDirty, and UndoLastChange
' hands the grid's values to the data spread's undo manager and then resets the grid's own undo
' state.
Imports FarPoint.Win.Spread
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class DataEntryToolFrm
	Inherits Form

	''' <summary>
	''' Set through SetEditingEnabled; UndoLastChange acts only while this is True.
	''' </summary>
	Private _isDirty As Boolean
	''' <summary>
	''' Mirrors the data type column's visibility (set in SetDetailsVisible); when True,
	''' ResizeColumns also subtracts column 1's width.
	''' </summary>
	Private _suppressEvents As Boolean

	''' <summary>
	''' Field indexes are 1-based data-sheet columns, hence the "- 1" when looking up Locked. Slot 0
	''' of d1 is unused, and kept fields are packed from slot 1. Example: indexes {3,5,7} with
	''' column 4 locked become {0,3,7} and _fieldCount becomes 2.
	''' </summary>
	Private Sub RebuildSheet(d As Boolean)
		_isInitialized = False ' bypass processing in autosize events that occur while we are initializing the grid
		Dim i, j As Integer
		Dim d1(0 To _fieldCount) As Integer
		j = 0
		For i = 1 To _fieldCount
			If Not AppHost.Forms.GetActiveForm().GetDataSheet().Columns(_fieldIndexes(i) - 1).Locked Then
				j = j + 1
				d1(j) = _fieldIndexes(i)
			End If
		Next
		_fieldCount = j
		ReDim Preserve d1(0 To _fieldCount)
		_fieldIndexes = d1

		' When d is True, both the value and label columns are cleared, and the undo history is
		' reset, before rows are refilled.
		If d Then
			FormatValueColumn()
			FormatLabelColumn()
		End If

		' setup the DataEntry grid to show the user the default set of variables
		GridSheet.RowCount = _fieldCount
		Dim k As Integer
		For k = 1 To _fieldCount
			' Grid rows are 0-based, so field k goes to row k-1 and is labeled with its data-sheet
			' field index.
			GridSheet.SetRowLabel(k - 1, 0, _fieldIndexes(k))
			Dim objVarInfoLocal As AppEnums.VarInfoType
			Call ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Minus1, Me._fieldIndexes(k), objVarInfoLocal)

			ProcDataHelpers.WriteCellValue(GridSheet, k, 1, objVarInfoLocal.Name)
			ProcDataHelpers.WriteCellValue(GridSheet, k, 2, ProcDataHelpers.DataTypeToString(objVarInfoLocal.DataType))
			ApplyListCellType(k, _fieldIndexes(k), objVarInfoLocal.DataType)
		Next
		Dim w As Single
		Dim w2 As Single

		' AutoFit the width for the Variable Name column.
		w = GridSheet.GetPreferredColumnWidth(0) + ImageFactory.ScaleForDpi(5)
		' Preferred width plus 5 scaled pixels of padding, capped at 300 scaled pixels so long
		' names cannot crowd out the value column; the role column below is capped at 150.
		w = Math.Min(w, ImageFactory.ScaleForDpi(300))
		Call GridSheet.SetColumnWidth(0, w)

		' AutoFit the Variable Role column.
		w2 = GridSheet.GetPreferredColumnWidth(1) + ImageFactory.ScaleForDpi(5)
		w2 = Math.Min(w2, ImageFactory.ScaleForDpi(150))
		Call GridSheet.SetColumnWidth(1, w2)

		ConfirmButton.Visible = False
		OnCountChanged(_currentRow)

		Call SpreadGrid.Focus()
		GridSheet.SetActiveCell(0, 3)

		' Row header width must be set before ResizeColumns, which subtracts it from the space
		' left for the value column.
		GridSheet.RowHeader.Columns(0).Width = MeasureHeaderWidth()
		ResizeColumns()

		_isInitialized = True ' restore processing in autosize event
	End Sub

	Private Sub ResizeColumns()
		Try

			Dim w As Integer
			' Space left for the value columns is the grid width minus the row header, column 0
			' and the vertical scroll bar.
			w = SpreadGrid.Width - (GridSheet.RowHeader.Columns(0).Width + GridSheet.Columns(0).Width + SpreadGrid.VerticalScrollBar.Width)
			If _suppressEvents Then
				Select Case 1
					Case 1
						w = w - GridSheet.Columns(1).Width
				End Select
			End If
			Select Case _searchMode
				Case SearchMode.Empty, SearchMode.Complete
					GridSheet.Columns(3).Width = w
				' Column 2 gets the smaller of half the space and its preferred width, and column
				' 3 gets the rest. Example: w = 400 and preferred 120 gives 120 and 280. Any
				' exception is caught and ignored, leaving whatever widths were already applied.
				Case SearchMode.Partial
					Dim w1 As Integer
					Dim w2 As Integer
					w1 = Math.Min(w / 2, GridSheet.GetPreferredColumnWidth(2))
					w2 = w - w1
					If w2 < w1 Then
						w1 = w / 2
						w2 = w - w1
					End If
					GridSheet.Columns(2).Width = w1
					GridSheet.Columns(3).Width = w2
			End Select
		Catch ex As Exception

		End Try
	End Sub

	Private Sub FitFormHeight() ' AutoSize form height
		' Grid height counts at most 20 rows. Example: header 20, 30 rows of height 18 gives 20 +
		' 360 + 5 = 385. additionalHeight adds the border and title bar difference between Height
		' and ClientSize.
		Dim f1 As Integer = GridSheet.ColumnHeader.Rows(0).Height + (Math.Min(GridSheet.Rows.Count, 20) * CType(GridSheet.Rows.Default, Row).Height) + 5
		Dim additionalHeight As Integer = (Me.Height - ClientSize.Height)
		Me.Height = f1 _
					+ HeaderPanel.Height _
					+ FooterPanel.Height _
					+ TopLabelPanel.Height _
					+ PanelFormBack.Padding.Top _
					+ additionalHeight
	End Sub

	Private Sub FormatValueColumn()
		Dim sv As SheetView = GridSheet
		' Range starts at row 0, column 3 and spans every current row and one column; the undo
		' history is cleared afterwards, which also disables the editing buttons.
		ProcDataHelpers.ClearSheetRange(sv, 0, 3, GridSheet.RowCount, 1, True)
		GridSheet = sv
		ClearUndoHistory()
	End Sub

	Private Sub FormatLabelColumn()
		Dim sv As SheetView = GridSheet
		ProcDataHelpers.ClearSheetRange(sv, 0, 2, GridSheet.RowCount, 1, True)
		GridSheet = sv
	End Sub

	''' <summary>
	''' d is the 1-based grid row, e the data-sheet column, g the data kind used for sorting. Values
	''' from rows 1 to numCells are trimmed if strings and sorted, so duplicates sit next to each
	''' other.
	''' </summary>
	Private Sub ApplyListCellType(ByVal d As Integer, ByVal e As Integer, ByVal g As Values.DataKind)
		' add combobox to row for choosing unique values for nominal variable
		Dim sv As SheetView
		sv = GridSheet
		Dim values(0) As String
		Dim varValues(0) As Object
		Dim numCells As Integer
		numCells = ProcDataHelpers.GetNonEmptyRowCount()
		Dim col As Integer
		If e > 0 Then
			col = ProcDataHelpers.FindLastFilledRow(e, numCells)
		Else
			col = 0
		End If
		ReDim varValues(0 To numCells)
		Dim i As Integer
		For i = 1 To numCells
			varValues(i) = ProcDataHelpers.GetCellValue(AppHost.Forms.GetActiveForm().GetDataSheet(), i, e)
			If varValues(i) IsNot Nothing Then
				If VarType(varValues(i)) = vbString Then
					varValues(i) = Trim(varValues(i))
				End If
			End If
		Next

		ArraySorter.SortObjectsInPlace(g, numCells, varValues)

		Dim nextUniqueValue As String
		ReDim values(0 To numCells)
		Dim n, j As Integer
		' A value is kept only when it differs from its predecessor, and Nothing entries are
		' skipped. Example: sorted {"a","a","b"} yields {"a","b"}. Collection stops at 100
		' distinct values.
		For j = 1 To numCells
			If varValues(j) IsNot Nothing Then
				nextUniqueValue = CStr(varValues(j))
				If nextUniqueValue <> CStr(varValues(j - 1)) Then
					n = n + 1
					values(n - 1) = nextUniqueValue
					If n = 100 Then
						' if there are too many unique values, just display the first ones and quit
						Exit For
					End If
				End If
			End If
		Next
		ReDim Preserve values(0 To n - 1)
		Dim t As Object = New AppEnums.ValueTypeComboCellType(g)
		t.Items = values
		sv.Cells(d - 1, 3).CellType = t
		sv.Rows(d - 1).Resizable = False
	End Sub

	''' <summary>
	''' Marks the grid as edited or clean and enables or disables ButtonTwo and ButtonFive together.
	''' </summary>
	Private Sub SetEditingEnabled(ByVal d As Boolean)

		_isDirty = d

		ButtonTwo.Enabled = d
		ButtonFive.Enabled = d
	End Sub

	Private Sub UndoLastChange()
		If _fieldCount > 0 Then
			If _isDirty Then
				Dim previousValues() As Object
				' save the values now in the grid
				ReDim previousValues(_fieldCount)
				Dim i As Integer
				For i = 1 To _fieldCount
					' Values are read from helper column 4 for rows 1 to _fieldCount, matching the
					' 1-based _fieldIndexes passed to the undo action.
					previousValues(i) = ProcDataHelpers.GetCellValue(GridSheet, i, 4)
				Next
				Dim ua As MultiRangeEditUndoAction
				ua = New MultiRangeEditUndoAction(_currentRow, _fieldCount, _fieldIndexes, previousValues)

				Dim success As Boolean = AppHost.Forms.GetActiveForm().GetDataSpread().UndoManager.PerformUndoAction(ua)

				' Once the values have been handed over, the grid's own undo lists are cleared and
				' each typed value is added to that row's drop-down.
				ClearUndoHistory()
				UpdateListItems()
			End If
		End If
	End Sub

	Private Sub UpdateListItems()
		Dim row, j As Integer
		Dim v6 As String
		Dim filterItems() As String
		' Rows whose value is not already a drop-down item get it appended, then the list is
		' sorted and capped at 50 items.
		For row = 1 To _fieldCount
			v6 = ProcDataHelpers.GetCellValue(GridSheet, row, 4)
			If v6 <> "" Then
				Dim v1 As AppEnums.ValueTypeComboCellType
				v1 = GridSheet.Cells(row - 1, 3).CellType

				Dim v3 As Integer
				v3 = v1.Items.Count()
				' Items are copied into slots 1 to v3, leaving slot 0 empty; after sorting, the
				' loop moves them down to slots 0 to v3-1. Example: {"a","c"} plus "b" becomes
				' {"a","b","c"}.
				ReDim filterItems(0 To v3)
				Dim v4 As Integer
				For v4 = 1 To v3
					filterItems(v4) = v1.Items(v4 - 1)
				Next
				If Not filterItems.Contains(v6) Then
					v3 = v3 + 1
					ReDim Preserve filterItems(0 To v3)
					filterItems(v3) = v6
					ArraySorter.SortObjectsInPlace(v1.GetValueType(), v3, filterItems)
					For j = 1 To v3
						filterItems(j - 1) = filterItems(j)
					Next
					ReDim Preserve filterItems(0 To SpecialFunctions.Min(v3, 50) - 1)
					v1.Items = filterItems
				End If
			End If

		Next
	End Sub

	Private Function MeasureHeaderWidth() As Single
		' Each field index is folded through SpecialFunctions.MeasureWidth, and the resulting
		' number's text is measured in the row header font plus 16 scaled pixels, since row labels
		' are those indexes.
		Using g As Graphics = Me.CreateGraphics()
			Dim varNameString As Integer
			Dim i As Integer
			For i = 1 To _fieldCount
				varNameString = SpecialFunctions.MeasureWidth(varNameString, _fieldIndexes(i))
			Next
			Return g.MeasureString(CStr(varNameString), GridSheet.RowHeader.DefaultStyle.Font).Width + ImageFactory.ScaleForDpi(16)
		End Using
	End Function

	Private Sub ClearUndoHistory()

		' Either list may be Nothing, so each is checked before clearing.
		If SpreadGrid.UndoManager.UndoList IsNot Nothing Then
			SpreadGrid.UndoManager.UndoList.Clear()
		End If

		If SpreadGrid.UndoManager.RedoList IsNot Nothing Then
			SpreadGrid.UndoManager.RedoList.Clear()
		End If

		SetEditingEnabled(False)

	End Sub

	''' <summary>
	''' SelectedIndex is assigned the mode value directly, so the combo's item order must match the
	''' SearchMode values.
	''' </summary>
	Private Sub SetColumnMode(ByVal d As SearchMode)
		_searchMode = d
		_isInitialized = False ' bypass processing in autosize events and selected index change events for Combo Boxes

		ComboBoxNavigationType.SelectedIndex = _searchMode

		Select Case _searchMode
			Case SearchMode.Empty
				ConfirmButton.Visible = False

				ToolTipHelper.SetToolTip(HelpToolTip, PreviousButton, "Swap selected variable(s) with the variable above")
				ToolTipHelper.SetToolTip(HelpToolTip, ResetButton, "Swap selected variable(s) with the variable below")
				ToolTipHelper.SetToolTip(HelpToolTip, SearchButton, "Move to Top")
				ToolTipHelper.SetToolTip(HelpToolTip, NextButton, "Move to Bottom")

				' Column 2 is hidden in this mode, so an active cell there is moved to row 0,
				' column 3; only Partial shows column 2 and the filter combo.
				FilterComboBox.Visible = False
				GridSheet.Columns(2).Visible = False
				If GridSheet.ActiveColumnIndex = 2 Then
					GridSheet.SetActiveCell(0, 3)
				End If
			Case SearchMode.Partial
				ToolTipHelper.SetToolTip(HelpToolTip, PreviousButton, "Swap selected variable(s) with the variable above")
				ToolTipHelper.SetToolTip(HelpToolTip, ResetButton, "Swap selected variable(s) with the variable below")
				ToolTipHelper.SetToolTip(HelpToolTip, SearchButton, "Move to Top")
				ToolTipHelper.SetToolTip(HelpToolTip, NextButton, "Move to Bottom")

				FilterComboBox.Visible = True
				GridSheet.Columns(2).Visible = True
			Case SearchMode.Complete
				ConfirmButton.Visible = False

				ToolTipHelper.SetToolTip(HelpToolTip, PreviousButton, "Swap selected variable(s) with the variable above")
				ToolTipHelper.SetToolTip(HelpToolTip, ResetButton, "Swap selected variable(s) with the variable below")
				ToolTipHelper.SetToolTip(HelpToolTip, SearchButton, "Move to Top")
				ToolTipHelper.SetToolTip(HelpToolTip, NextButton, "Move to Bottom")

				FilterComboBox.Visible = False
				GridSheet.Columns(2).Visible = False
				If GridSheet.ActiveColumnIndex = 2 Then
					GridSheet.SetActiveCell(0, 3)
				End If
		End Select

		Call SpreadGrid.Focus()

		ResizeColumns()

		_isInitialized = True ' restore processing in autosize events and selected index change events for Combo Boxes
	End Sub

	Private Sub SetDetailsVisible(d As Boolean)
		_isInitialized = False ' bypass processing in autosize events and selected index change event for the checkbox
		' ResizeColumns reads this flag, so it must be set before the resize call below.
		_suppressEvents = d
		CheckBoxDisplayDataType.Checked = d
		GridSheet.Columns(1).Visible = _suppressEvents
		ResizeColumns()
		_isInitialized = True ' restore processing in autosize events and selected index change event for the checkbox
	End Sub

	Private Sub UpdateButtonStates()
		' Enable/Disable necessary toolbar buttons if necessary
		Select Case _searchMode
			Case SearchMode.Empty
				' In Empty mode the buttons depend on _currentRow: the first two need a row above
				' 1, the last two a row below GlobalSettings.LastRowIndex.
				PreviousButton.Enabled = _currentRow > 1
				ResetButton.Enabled = _currentRow > 1
				SearchButton.Enabled = _currentRow < GlobalSettings.LastRowIndex
				NextButton.Enabled = _currentRow < GlobalSettings.LastRowIndex

			Case SearchMode.Partial, SearchMode.Complete
				PreviousButton.Enabled = True
				ResetButton.Enabled = True
				SearchButton.Enabled = True
				NextButton.Enabled = True
		End Select
	End Sub
End Class
End Namespace
