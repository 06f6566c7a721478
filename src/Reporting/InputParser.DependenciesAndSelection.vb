' Maintains the column-selection state of the active grid form: which columns a linked column
' pulls in, how column ids map to display slots, and which rows are marked selected. Most routines
' read the form through AppHost.ActiveDataFactory.GetActiveForm() and work on its _columnSelection
' rows, which are addressed from 1, so slot 0 of the local integer lists is left unused.
' CollectDependencies and RebuildIndexMap grow such lists with ReDim Preserve, and RebuildIndexMap
' relies on InsertSorted to move group children ahead of the row that owns them. SyncSelection
' marks rows from an id list and then hands the outcome to SetSelectionState, which drives the
' form's button.
Namespace Reporting
	Partial Module InputParser

		'k Adds the columns that a linked column depends on to the used list.
		Public Sub CollectDependencies(ByVal columnId As Integer, ByRef usedCount As Integer, ByRef usedList() As Integer)
			Dim levelCount, columnIndex As Integer
			Dim children(0) As Integer
			' FindIndexById yields the row number; a result not above zero means the id has no
			' row, and nothing is added.
			columnIndex = FindIndexById(columnId)
			If columnIndex > 0 Then
				Dim found As Boolean
				Dim childIdx, usedIdx As Integer
				With AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.Rows(columnIndex)
					' Rows whose Alignment is Right or Center contribute nothing; for the others,
					' Level gives how many entries of Children, read from index 1, are
					' dependencies.
					If Not .Alignment = AppEnums.ColumnType.Right And Not .Alignment = AppEnums.ColumnType.Center Then
						levelCount = .Level
						If levelCount > 0 Then
							children = CType(.Children.Clone, Integer())
						End If
						For childIdx = 1 To levelCount
							found = False
							For usedIdx = 1 To usedCount
								If children(childIdx) = usedList(usedIdx) Then
									found = True
									Exit For
								End If
							Next
							' The duplicate check also bounds the recursion: a child already in
							' the list is neither re-added nor descended into, so a chain that
							' loops back stops here.
							If Not found Then
								usedCount = usedCount + 1
								ReDim Preserve usedList(usedCount)
								usedList(usedCount) = children(childIdx)
								ArraySorter.SortLateBoundArray(usedCount, usedList)
								'k Now, for error/multiple linking
								CollectDependencies(children(childIdx), usedCount, usedList)
							End If
						Next
					End If
				End With
			End If
		End Sub

		'k Rebuilds the map between column ids and displayed column numbers.
		Public Sub RebuildIndexMap()
			Dim match, childCount, mapCount, position As Integer
			Dim children(0) As Integer
			Dim map(0) As Integer
			Dim col, searchIdx, childIdx, mapIdx, childIdx2, mapIdx2, rowIdx, slot As Integer
			' Only Left-aligned rows drive the map; Parent gives how many entries of Order, from
			' index 1, are that row's children, and only those passing IsGroupRow are placed.
			For col = 1 To AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.RowCount
				With AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.Rows(col)
					If .Alignment = AppEnums.ColumnType.Left Then
						childCount = .Parent
						If childCount > 0 Then
							children = CType(.Order.Clone, Integer())
						End If
						position = 0
						For searchIdx = 1 To mapCount
							If .Index = map(searchIdx) Then
								position = searchIdx
								Exit For
							End If
						Next
						' A row not yet in the map is appended after any of its missing group
						' children, so they precede it; with map [4], row 9 with group children 4
						' and 6 gives [4, 6, 9].
						If position = 0 Then
							For childIdx = 1 To childCount
								If IsGroupRow(children(childIdx)) Then
									match = 0
									For mapIdx = 1 To mapCount
										If children(childIdx) = map(mapIdx) Then
											match = mapIdx
											Exit For
										End If
									Next
									If match = 0 Then
										mapCount = mapCount + 1
										ReDim Preserve map(mapCount)
										map(mapCount) = children(childIdx)
									End If
								End If
							Next
							mapCount = mapCount + 1
							ReDim Preserve map(mapCount)
							map(mapCount) = .Index
						Else
							' The row was already placed as another row's child, so its missing
							' group children are inserted at its own slot, pushing it right;
							' InsertSorted searches only after that slot, which is why slots 1 to
							' position are checked here first. With map [6, 9] and row 6 having
							' group child 9, the result is [9, 6].
							For childIdx2 = 1 To childCount
								If IsGroupRow(children(childIdx2)) Then
									match = 0
									For mapIdx2 = 1 To position
										If children(childIdx2) = map(mapIdx2) Then
											match = mapIdx2
											Exit For
										End If
									Next
									If match = 0 Then
										InsertSorted(children(childIdx2), position, mapCount, map)
									End If
								End If
							Next
						End If
					End If
				End With
			Next
			' IndexMap receives a copy of the map, slot to column id; PositionMap then records for
			' each slot the row number whose Index sits there, so both lookups are rebuilt
			' together.
			With AppHost.ActiveDataFactory.GetActiveForm()
				._columnSelection.IndexMap = CType(map.Clone, Integer())
				._columnSelection.PositionMap = New Integer(._columnSelection.RowCount) {}
				For rowIdx = 1 To ._columnSelection.RowCount
					For slot = 1 To mapCount
						If ._columnSelection.Rows(rowIdx).Index = map(slot) Then
							._columnSelection.PositionMap(slot) = rowIdx
							Exit For
						End If
					Next
				Next
			End With
		End Sub

		'k Moves or inserts a value at the given position of the list.
		Public Sub InsertSorted(ByVal value As Integer, ByVal position As Integer, ByRef count As Integer, ByRef list() As Integer)
			Dim found As Boolean
			Dim searchIdx, shiftIdx, moveIdx As Integer
			' Only entries after position are searched; a match is removed by shifting the entries
			' from position up one, so the count is unchanged. In [5, 7, 9], value 9 at position 2
			' gives [5, 9, 7].
			For searchIdx = position + 1 To count
				If value = list(searchIdx) Then
					found = True
					For shiftIdx = searchIdx To position Step -1
						list(shiftIdx) = list(shiftIdx - 1)
					Next
				End If
			Next
			' Otherwise the list grows by one and everything from position on shifts right; value
			' 4 at position 2 in [5, 7, 9] gives [5, 4, 7, 9].
			If Not found Then
				count = count + 1
				ReDim Preserve list(count)
				For moveIdx = count To position Step -1
					list(moveIdx) = list(moveIdx - 1)
				Next
			End If
			list(position) = value
		End Sub

		Public Sub ValidateRowCount()
			Dim valid As Boolean
			Dim form As ZENDEZO.GrdFrm = AppHost.ActiveDataFactory.GetActiveForm()
			If form._columnSelection.RowCount <= 0 Then
				valid = False
			End If
		End Sub

		''' <summary>
		''' Turning selection off also deselects every row unless the selection is read-only;
		''' turning it on changes no rows, only the flag and the button.
		''' </summary>
		Public Sub SetSelectionState(ByVal selected As Boolean)
			If selected Then
				AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.IsSelectionActive = True
				AppHost.ActiveDataFactory.GetActiveForm().GetButton().IsSelected = True
				AppHost.ActiveDataFactory.GetActiveForm().GetButton().Enabled = False
				AppHost.ActiveDataFactory.GetActiveForm().GetButton().Enabled = True
				AppHost.ActiveDataFactory.GetActiveForm().GetButton().Visible = True
				AppHost.ActiveDataFactory.GetActiveForm().GetButton().Refresh()
			Else
				AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.IsSelectionActive = False
				AppHost.ActiveDataFactory.GetActiveForm().GetButton().IsSelected = False
				AppHost.ActiveDataFactory.GetActiveForm().GetButton().Visible = False
				If Not AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.IsReadOnly Then
					For rowIndex As Integer = 1 To AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.RowCount
						SetItemSelected(False, AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.Rows(rowIndex), True)
					Next
				End If
			End If
		End Sub

		Public Sub UpdateButtonState(ByVal refresh As Boolean)
			Dim form As ZENDEZO.GrdFrm = AppHost.ActiveDataFactory.GetActiveForm()
			' A filter or sort shows the second button with a caption from StringTable; the recalc
			' menu item is enabled only when formulas exist and the selection is not read-only.
			If form._columnSelection.HasActiveFilter Or form._columnSelection.HasActiveSort Then
				AppHost.ActiveDataFactory.GetActiveForm().GetButton02().Text = StringTable.ReadString(1422604)
				AppHost.ActiveDataFactory.GetActiveForm().GetButton02().Visible = True
			Else
				AppHost.ActiveDataFactory.GetActiveForm().GetButton02().Visible = False
			End If
			If form._columnSelection.HasFormulas Then
				AppHost.ActiveDataFactory.GetActiveForm().Menu_Data_Transformations_RecalcAll.Enabled = Not form._columnSelection.IsReadOnly
			Else
				AppHost.ActiveDataFactory.GetActiveForm().Menu_Data_Transformations_RecalcAll.Enabled = False
			End If
		End Sub

		'k Checks that the brackets of an expression are balanced.
		Public Function IsBalancedExpression(ByVal expression As String, Optional ByVal allowQuotes As Boolean = False) As Boolean
			Dim ch As String
			Dim inQuote As Boolean
			Dim openers As Stack
			Dim length As Integer
			Dim text As String = expression
			length = text.Length
			openers = New Stack()
			' The four replacements rewrite other strings into the opener and closer strings
			' tested below, so those are counted as brackets too.
			text = Replace(text, StringTable.ReadString(424612), StringTable.ReadString(37525))
			text = Replace(text, StringTable.ReadString(279562), StringTable.ReadString(37224))
			text = Replace(text, StringTable.ReadString(424615), StringTable.ReadString(37525))
			text = Replace(text, StringTable.ReadString(388013), StringTable.ReadString(37224))
			For pos As Integer = 1 To length
				ch = Mid(text, pos, 1)
				' The quote string opens a quoted span only when allowQuotes is set, but closes an
				' open one regardless; inside a span openers are not pushed and closers not
				' matched.
				If ch = StringTable.ReadString(388185) Then
					If inQuote Then
						inQuote = False
					ElseIf allowQuotes Then
						inQuote = True
					End If
				ElseIf ch = StringTable.ReadString(37525) Then
					If Not inQuote Then
						openers.Push(ch)
					End If
				ElseIf ch = StringTable.ReadString(37224) AndAlso Not inQuote Then
					' A closer with nothing open fails at once, so a closer followed by an opener
					' fails here even though the counts match.
					If openers.Count = 0 OrElse openers.Pop() <> StringTable.ReadString(37525) Then
						Return False
					End If
				End If
			Next
			' Openers still on the stack mean some bracket was never closed.
			If openers.Count <> 0 Then
				Return False
			End If
			Return True
		End Function

		''' <summary>
		''' Columns are counted from 1 here but Sheet.Columns from 0, hence col - 1; start 3 with
		''' count 2 checks Columns(2) and Columns(3). With no rows, or a count of 0, the result is
		''' False.
		''' </summary>
		Public Function HasLockedColumns(ByVal startColumn As Integer, ByVal columnCount As Integer) As Boolean
			If AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.RowCount > 0 Then
				Dim lastColumn As Integer = startColumn + columnCount - 1
				For col As Integer = startColumn To lastColumn
					If AppHost.ActiveDataFactory.GetActiveForm().Sheet.Columns(col - 1).Locked Then
						Return True
					End If
				Next
			End If
			Return False
		End Function

		Public Sub CollectSelectedRows(ByRef count As Integer, ByRef ids() As Integer)
			Dim rowIdx As Integer
			Dim form As ZENDEZO.GrdFrm = AppHost.ActiveDataFactory.GetActiveForm()
			count = 0
			' ids is sized for every row and then trimmed to count, so with no visible rows it
			' keeps only the unused slot 0 and count is 0.
			ReDim ids(form._columnSelection.RowCount)
			For rowIdx = 1 To form._columnSelection.RowCount
				If form._columnSelection.Rows(rowIdx).IsVisible Then
					count = count + 1
					ids(count) = form._columnSelection.Rows(rowIdx).Index
				End If
			Next
			ReDim Preserve ids(count)
		End Sub

		Public Sub SyncSelection(ByRef count As Integer, ByRef ids() As Integer)
			Dim anySelected As Boolean
			Dim rowIdx, idIdx As Integer
			Dim form As ZENDEZO.GrdFrm = AppHost.ActiveDataFactory.GetActiveForm()
			' Each row is cleared first, then marked again if its Index appears among the first
			' count ids; anySelected records whether any matched.
			For rowIdx = 1 To form._columnSelection.RowCount
				SetItemSelected(False, form._columnSelection.Rows(rowIdx), False)
				For idIdx = 1 To count
					If form._columnSelection.Rows(rowIdx).Index = ids(idIdx) Then
						SetItemSelected(True, form._columnSelection.Rows(rowIdx), True)
						anySelected = True
						Exit For
					End If
				Next
			Next
			' On no match SetSelectionState also hides the button and clears the rows again unless
			' the selection is read-only.
			SetSelectionState(anySelected)
		End Sub

	End Module
End Namespace
