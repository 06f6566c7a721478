' Two undo actions for the Spread undo/redo stack take a snapshot of whole columns on the active
' form's sheet before a column transform, so that the transform can be reversed. Each 1-based
' column number becomes a range that starts at row 0 and spans NonEmptyRowCount rows. That range
' is exported to a temp file, and the returned text is kept per range. Undo pastes that text back,
' while PerformUndoAction runs the transform. Both classes index their arrays from 1 to RangeCount
' and set the form's _autoRecalcFlag to True while they work, then back to False.
Imports FarPoint.Win.Spread.Model

Namespace Reporting
''' <summary>
''' Takes the snapshot on the first PerformUndoAction rather than in the constructor, capturing the
''' column selection as well. It transforms either all columns or only _columns(1).
''' </summary>
Friend NotInheritable Class ArrayRangeUndoAction
	Inherits FarPoint.Win.Spread.UndoRedo.UndoAction
	''' <summary>
	''' Holds the text returned by exporting each range, with the same index as _undoRanges. An
	''' empty string means the export failed.
	''' </summary>
	Private _savedText As String()
	Private _undoRanges As CellRange()
	''' <summary>
	''' Set only after PerformUndoAction completes, so a redo skips the recapture. A perform that
	''' returns False leaves it False, and the snapshot is retaken on the next try.
	''' </summary>
	Private _stateSaved As Boolean
	''' <summary>
	''' Holds 1-based column numbers, read from index 1. Subtracting 1 gives the 0-based sheet
	''' column.
	''' </summary>
	Private _columns As Integer()
	Friend RangeCount As Integer
	Private _transformAll As Boolean
	''' <summary>
	''' Filled by CollectSelectedRows during the snapshot and handed back to SyncSelection in Undo.
	''' </summary>
	Private _selectedCount As Integer
	Private _selectedColumns As Integer()

	Public Sub New(ByVal _cols As Integer(), ByVal _ranges As Integer, ByVal transform As Boolean)
		_columns = _cols
		RangeCount = _ranges
		_transformAll = transform
		' A bound of _ranges gives _ranges + 1 slots. Slot 0 is never used.
		_undoRanges = New CellRange(_ranges) {}
		_savedText = New String(_ranges) {}
		ProcDataHelpers.SetStatusMessage(StringTable.ReadString(1448127), False, True)
	End Sub

	Public Overrides Function PerformUndoAction(ByVal sender As Object) As Boolean
		If Me.SaveUndoState() Then
			AppHost.Forms.GetActiveForm()._autoRecalcFlag = True

			' Reads _undoRanges(1) directly, so RangeCount must be at least 1.
			AppHost.Forms.GetActiveForm().Sheet.SetActiveCell(_undoRanges(1).Row, _undoRanges(1).Column)

			FilterEvaluator.EnsureActiveRowVisible()

			AppHost.Forms.GetActiveForm().Sheet.Models.Selection.ClearSelection()

			For i As Integer = 1 To RangeCount
				Dim cr As CellRange = _undoRanges(i)
				' A range with zero rows, as on a sheet with no data, is left out of the
				' selection.
				If cr.RowCount > 0 And cr.ColumnCount > 0 Then
					ProcDataHelpers.SelectSheetRange(AppHost.Forms.GetActiveForm().Sheet, cr.Row, cr.Column, cr.RowCount, cr.ColumnCount)
				End If
			Next

			If _transformAll Then
				InputParser.SetSelectionState(False)
				Dim _tcols As Integer = 0
				AppHost.Forms.GetActiveForm().TransformAllColumns(_tcols)
				' When _tcols comes back as 1, the perform stops here and returns False.
				' _stateSaved stays False, so the next attempt takes the snapshot again.
				If _tcols = 1 Then
					AppHost.Forms.GetActiveForm()._autoRecalcFlag = False
					Return False
				End If
			Else
				AppHost.Forms.GetActiveForm().TransformOneColumn(_columns(1))

				' last column occupies the last datagridcolumn, and therefore no other data will be changed by not transforming the rest of the non-text columns
				If AppHost.Forms.GetActiveForm()._columnSelection.LastColumnOccupied Then
					InputParser.SetSelectionState(False)
				Else
					' this is not the last column, and we can't determine if another column to the right of this is occupied with data or not: need to transform
					' except when this column and the last column happen to be the same.
					If _selectedCount = 1 Then
						' only one column was selected for transform.
						If _columns(1) = _selectedColumns(1) Then
							' the column selected was the last column, no need to transform the other columns
							InputParser.SetSelectionState(False)
						Else
							InputParser.SetSelectionState(True)
						End If
					Else
						InputParser.SetSelectionState(True)
					End If
				End If
			End If

			' Row changes are applied only while grouping is active. The loop stops at the first
			' range for which TryApplyRowChanges returns True.
			If AppHost.Forms.GetActiveForm()._groupByDefinition.IsActive Then
				For i As Integer = 1 To RangeCount
					Dim cr As CellRange = _undoRanges(i)
					' Turns the 0-based start and count into 1-based inclusive bounds. For
					' example, a range at row 0 with 120 rows in column 4 gives rows 1 to 120 and
					' columns 5 to 5.
					If FilterEvaluator.TryApplyRowChanges(cr.Row + 1, cr.Row + cr.RowCount, cr.Column + 1, cr.Column + cr.ColumnCount, True, True) Then
						Exit For
					End If
				Next
			End If

			AppHost.Forms.GetActiveForm()._autoRecalcFlag = False
			_stateSaved = True
			Return True
		End If

		Return False
	End Function

	Protected Overrides Function SaveUndoState() As Boolean
		If _stateSaved = False Then
			' Captures the selection before any range is built, so Undo can restore it.
			InputParser.CollectSelectedRows(_selectedCount, _selectedColumns)
			For i As Integer = 1 To RangeCount
				If _undoRanges(i) Is Nothing Then
					' Builds a whole-column range. Column number 5 becomes sheet column 4,
					' starting at row 0 and spanning NonEmptyRowCount rows and one column.
					_undoRanges(i) = New CellRange(0, _columns(i) - 1, AppHost.Forms.GetActiveForm().Sheet.NonEmptyRowCount, 1)
				End If
				If _undoRanges(i) IsNot Nothing Then
					If _undoRanges(i).IsValidRange(AppHost.Forms.GetActiveForm().Sheet, False) Then
						' Each range gets its own temp name from a string-table prefix plus its
						' index. An empty result aborts the whole save, so PerformUndoAction
						' changes nothing.
						_savedText(i) = SheetFileHelpers.ExportRangeToTempFile(AppHost.Forms.GetActiveForm().Sheet, _undoRanges(i), StringTable.ReadString(1447992) & CStr(i))
						If _savedText(i) = "" Then
							Return False
						End If
					End If
				End If
			Next
		End If

		Return True
	End Function

	Public Overrides Function Undo(ByVal sender As Object) As Boolean

		AppHost.Forms.GetActiveForm()._autoRecalcFlag = True

		' Restores the selection recorded at save time before the cells are pasted back.
		InputParser.SyncSelection(_selectedCount, _selectedColumns)

		' click first cell in range for active cell
		AppHost.Forms.GetActiveForm().Sheet.SetActiveCell(_undoRanges(1).Row, _undoRanges(1).Column)

		FilterEvaluator.EnsureActiveRowVisible()

		AppHost.Forms.GetActiveForm().Sheet.Models.Selection.ClearSelection()

		' paint changed cells white
		For i As Integer = 1 To RangeCount
			Dim cr As CellRange = _undoRanges(i)
			If cr.RowCount > 0 And cr.ColumnCount > 0 Then
				ProcDataHelpers.SelectSheetRange(AppHost.Forms.GetActiveForm().Sheet, cr.Row, cr.Column, cr.RowCount, cr.ColumnCount)
			End If
		Next

		' do the following only if all cells in the range are valid
		For i As Integer = 1 To RangeCount
			' Ranges are pasted in order. If any range is no longer valid, the method returns
			' False, but earlier ranges have already been restored.
			If _undoRanges(i).IsValidRange(AppHost.Forms.GetActiveForm().Sheet, False) Then
				If _savedText(i) <> "" Then
					SheetFileHelpers.PasteTextToRange(AppHost.Forms.GetActiveForm().Sheet, _undoRanges(i), _savedText(i), True)
				End If
			Else
				Return False
			End If
		Next

		For i As Integer = 1 To RangeCount
			Dim cr As CellRange = _undoRanges(i)
			' Unlike PerformUndoAction, Undo applies row changes whether or not grouping is
			' active.
			If FilterEvaluator.TryApplyRowChanges(cr.Row + 1, cr.Row + cr.RowCount, cr.Column + 1, cr.Column + cr.ColumnCount, True, True) Then
				Exit For
			End If
		Next

		AppHost.Forms.GetActiveForm()._autoRecalcFlag = False
		Return True
	End Function

	Public Overrides Function ToString() As String
		' A single range is labelled with its column name cut to 20 characters. Several ranges get
		' one generic label.
		If RangeCount = 1 Then
			Return StringTable.ReadString(1448003) & ChartHelpers.TruncateToDefaultLength(GlobalSettings.ColumnNames(_columns(1)), 20)
		Else
			Return StringTable.ReadString(1448064)
		End If
	End Function
End Class

''' <summary>
''' The constructor builds the ranges, takes the snapshot and auto-transforms the columns at once.
''' PerformUndoAction repeats only the transform, and Undo pastes the snapshot back.
''' </summary>
Friend NotInheritable Class SelectionUndoAction
	Inherits FarPoint.Win.Spread.UndoRedo.UndoAction
	Private _savedText As String()
	Private _undoRanges As CellRange()
	Private _stateSaved As Boolean
	Private _columns As Integer()
	Friend RangeCount As Integer

	Public Sub New(ByVal _cols As Integer(), ByVal _ranges As Integer)
		_columns = _cols
		RangeCount = _ranges
		_undoRanges = New CellRange(_ranges) {}
		_savedText = New String(_ranges) {}

		' set undo range: the entire column
		For i As Integer = 1 To _ranges
			If _undoRanges(i) Is Nothing Then
				_undoRanges(i) = New CellRange(0, _columns(i) - 1, AppHost.Forms.GetActiveForm().Sheet.NonEmptyRowCount, 1)
			End If
		Next
		' If any export fails, no transform is run, yet the action object is still created.
		If Me.SaveUndoState() Then
			Dim _tcols As Integer = 0
			AppHost.Forms.GetActiveForm().AutoTransformColumns(_tcols)
			If AppHost.Forms.GetActiveForm()._groupByDefinition.IsActive Then
				For i As Integer = 1 To _ranges
					Dim cr As CellRange = _undoRanges(i)
					If FilterEvaluator.TryApplyRowChanges(cr.Row + 1, cr.Row + cr.RowCount, cr.Column + 1, cr.Column + cr.ColumnCount, True, True) Then
						Exit For
					End If
				Next
			End If
		End If
	End Sub

	''' <summary>
	''' Does not call SaveUndoState, so it relies on the snapshot taken in the constructor.
	''' </summary>
	Public Overrides Function PerformUndoAction(ByVal sender As Object) As Boolean

		AppHost.Forms.GetActiveForm()._autoRecalcFlag = True

		' click first cell in range for active cell
		AppHost.Forms.GetActiveForm().Sheet.SetActiveCell(_undoRanges(1).Row, _undoRanges(1).Column)

		FilterEvaluator.EnsureActiveRowVisible()

		AppHost.Forms.GetActiveForm().Sheet.Models.Selection.ClearSelection()

		' paint changed cells white
		For i As Integer = 1 To RangeCount
			Dim cr As CellRange = _undoRanges(i)
			If cr.RowCount > 0 And cr.ColumnCount > 0 Then
				ProcDataHelpers.SelectSheetRange(AppHost.Forms.GetActiveForm().Sheet, cr.Row, cr.Column, cr.RowCount, cr.ColumnCount)
			End If
		Next

		Dim _tcols As Integer = 0
		AppHost.Forms.GetActiveForm().AutoTransformColumns(_tcols)
		If AppHost.Forms.GetActiveForm()._groupByDefinition.IsActive Then
			For i As Integer = 1 To RangeCount
				Dim cr As CellRange = _undoRanges(i)
				If FilterEvaluator.TryApplyRowChanges(cr.Row + 1, cr.Row + cr.RowCount, cr.Column + 1, cr.Column + cr.ColumnCount, True, True) Then
					Exit For
				End If
			Next
		End If

		AppHost.Forms.GetActiveForm()._autoRecalcFlag = False

		Return True
	End Function

	''' <summary>
	''' Sets _stateSaved itself once every export succeeds, so a later call keeps the first
	''' snapshot. It does not record the column selection.
	''' </summary>
	Protected Overrides Function SaveUndoState() As Boolean
		If _stateSaved = False Then
			' save undo current cell values
			For i As Integer = 1 To RangeCount
				If _undoRanges(i) IsNot Nothing Then
					If _undoRanges(i).IsValidRange(AppHost.Forms.GetActiveForm().Sheet, False) Then
						_savedText(i) = SheetFileHelpers.ExportRangeToTempFile(AppHost.Forms.GetActiveForm().Sheet, _undoRanges(i), StringTable.ReadString(1448184) & CStr(i))
						If _savedText(i) = "" Then
							Return False
						End If
					End If
				End If
			Next
			_stateSaved = True
		End If

		Return True
	End Function

	Public Overrides Function Undo(ByVal sender As Object) As Boolean
		AppHost.Forms.GetActiveForm()._autoRecalcFlag = True

		' click first cell in range for active cell
		AppHost.Forms.GetActiveForm().Sheet.SetActiveCell(_undoRanges(1).Row, _undoRanges(1).Column)
		FilterEvaluator.EnsureActiveRowVisible()
		AppHost.Forms.GetActiveForm().Sheet.Models.Selection.ClearSelection()

		' paint changed cells white
		For i As Integer = 1 To RangeCount
			Dim cr As CellRange = _undoRanges(i)
			If cr.RowCount > 0 And cr.ColumnCount > 0 Then
				ProcDataHelpers.SelectSheetRange(AppHost.Forms.GetActiveForm().Sheet, cr.Row, cr.Column, cr.RowCount, cr.ColumnCount)
			End If
		Next

		' do the following only if all cells in the range are valid
		For i As Integer = 1 To RangeCount
			' The first range that is no longer valid stops the restore with False, leaving
			' earlier ranges already pasted back.
			If _undoRanges(i).IsValidRange(AppHost.Forms.GetActiveForm().Sheet, False) Then
				If _savedText(i) <> "" Then
					SheetFileHelpers.PasteTextToRange(AppHost.Forms.GetActiveForm().Sheet, _undoRanges(i), _savedText(i), True)
				End If
			Else
				Return False
			End If
		Next

		For i As Integer = 1 To RangeCount
			Dim cr As CellRange = _undoRanges(i)
			If FilterEvaluator.TryApplyRowChanges(cr.Row + 1, cr.Row + cr.RowCount, cr.Column + 1, cr.Column + cr.ColumnCount, True, True) Then
				Exit For
			End If
		Next

		AppHost.Forms.GetActiveForm()._autoRecalcFlag = False
		Return True
	End Function
End Class
End Namespace
