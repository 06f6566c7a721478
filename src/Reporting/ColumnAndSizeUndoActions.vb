' Three undoable sheet actions are defined here, and each acts on the form that is active at the
' time of the call. Each action follows the same cycle. PerformUndoAction first calls
' SaveUndoState, which captures a snapshot only once because _stateSaved is set afterwards, so a
' redo reuses the original snapshot. It then changes the sheet, and Undo replays the snapshot in
' reverse. Two actions insert or delete the selected rows and re-sync them through FilterEvaluator
' when the active cell lies within the non-empty rows. The third captures every column width and
' row height before an automatic resize.
Option Strict Off
Option Explicit On

Namespace Reporting
	''' <summary>
	''' Performing this action inserts rows at the saved selection, and undoing it deletes the same
	''' rows again.
	''' </summary>
	Friend NotInheritable Class RemoveColumnUndoAction
		Inherits FarPoint.Win.Spread.UndoRedo.UndoAction
		Private _reservedA As Integer
		Private _reservedB As Integer
		Private _stateSaved As Boolean
		Private _range As FarPoint.Win.Spread.Model.CellRange
		Private _activeCell As FarPoint.Win.Spread.Cell
		Private _observationCount As Integer

		Public Sub New()

		End Sub
		''' <summary>
		''' If SaveUndoState returns False, the method returns False and the sheet is left
		''' untouched.
		''' </summary>
		Public Overrides Function PerformUndoAction(ByVal sender As Object) As Boolean
			If (SaveUndoState) Then
				' This saves the active cell (prior to executing the event)
				AppHost.ActiveDataFactory.GetActiveForm().Sheet.SetActiveCell(_activeCell.Row.Index, _activeCell.Column.Index)
				AppHost.ActiveDataFactory.GetActiveForm().Sheet.Models.Selection.ClearSelection()
				With _range
					ProcDataHelpers.SelectSheetRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, .Row, .Column, .RowCount, .ColumnCount)
				End With
				' The saved range row is passed plus one, so a range starting at row 4 with 3 rows
				' inserts 3 rows from argument 5.
				AppHost.ActiveDataFactory.GetActiveForm().AddSpreadRows((_range.Row + 1), _range.RowCount)
				' This runs only when the active cell is within the non-empty rows. For example, a
				' count of 10 accepts row indexes 0 through 9.
				If _activeCell.Row.Index <= _observationCount - 1 Then
					With _range
						' The row bounds are passed as an inclusive one-based span. Row 4 with
						' RowCount 3 gives 5 through 7.
						FilterEvaluator.TryApplyRowChanges(.Row + 1, .Row + .RowCount, 1, GlobalSettings.FirstRowIndex, False, True)
					End With
				End If
				_stateSaved = True
				Return True
			Else
				Return False
			End If

		End Function
		''' <summary>
		''' The snapshot is taken only on the first call. Redo passes skip it, so the original cell
		''' and range are kept.
		''' </summary>
		Protected Overrides Function SaveUndoState() As Boolean
			If Not _stateSaved Then
				_observationCount = ProcDataHelpers.GetNonEmptyRowCount()
				_activeCell = AppHost.ActiveDataFactory.GetActiveForm().Sheet.ActiveCell
				_range = FormatParser.GetSelectionOrActiveCell(AppHost.ActiveDataFactory.GetActiveForm().Sheet, 0)
				FormatParser.NormalizeRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, _range, False)
				' A Nothing range makes PerformUndoAction report failure.
				If _range Is Nothing Then
					Return False
				End If
			End If

			Return True

		End Function
		''' <summary>
		''' The saved selection is restored before deleting, so the removed rows are exactly the
		''' ones that were inserted.
		''' </summary>
		Public Overrides Function Undo(ByVal sender As Object) As Boolean
			With _range
				AppHost.ActiveDataFactory.GetActiveForm().Sheet.SetActiveCell(_activeCell.Row.Index, _activeCell.Column.Index)
				AppHost.ActiveDataFactory.GetActiveForm().Sheet.Models.Selection.ClearSelection()
				ProcDataHelpers.SelectSheetRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, .Row, .Column, .RowCount, .ColumnCount)
				' If the range no longer fits the sheet, nothing is deleted and False is returned.
				If _range.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, False) Then
					AppHost.ActiveDataFactory.GetActiveForm().DeleteSpreadRows(.Row, .RowCount)
				Else
					Return False
				End If
				If _activeCell.Row.Index <= _observationCount - 1 Then FilterEvaluator.TryApplyRowChanges(.Row + 1, .Row + .RowCount, .Column + 1, .Column + .ColumnCount, False, True)
			End With
			Return True
		End Function
		''' <summary>
		''' The description is chosen by whether one row or several rows are affected.
		''' </summary>
		Public Overrides Function ToString() As String
			If _range.RowCount > 1 Then
				Return StringTable.ReadString(1449284)
			Else
				Return StringTable.ReadString(1449307)
			End If
		End Function
	End Class
	''' <summary>
	''' Performing this action deletes the selected rows after saving their text and heights.
	''' Undoing it re-inserts the rows and restores both.
	''' </summary>
	Friend NotInheritable Class InsertColumnUndoAction
		Inherits FarPoint.Win.Spread.UndoRedo.UndoAction
		Private _stateSaved As Boolean
		Private _activeCell As FarPoint.Win.Spread.Cell
		Private _range As FarPoint.Win.Spread.Model.CellRange
		Private _rowRange As FarPoint.Win.Spread.Model.CellRange
		Private _rangeText As String
		Private _rowHeights() As Integer
		Private _observationCount As Integer

		Public Sub New()
		End Sub
		Public Overrides Function PerformUndoAction(ByVal sender As Object) As Boolean
			If SaveUndoState() Then
				With _range
					AppHost.ActiveDataFactory.GetActiveForm().Sheet.SetActiveCell(_activeCell.Row.Index, _activeCell.Column.Index)
					AppHost.ActiveDataFactory.GetActiveForm().Sheet.Models.Selection.ClearSelection()
					ProcDataHelpers.SelectSheetRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, .Row, .Column, .RowCount, .ColumnCount)
					' The rows are deleted only after SaveUndoState has exported their contents,
					' so Undo can rebuild them.
					AppHost.ActiveDataFactory.GetActiveForm().DeleteSpreadRows(.Row, .RowCount)

					If _activeCell.Row.Index <= _observationCount - 1 Then
						FilterEvaluator.TryApplyRowChanges(.Row + 1, .Row + .RowCount, .Column + 1, .Column + .ColumnCount, False, True)
					End If
				End With
				_stateSaved = True
				Return True
			Else
				Return False
			End If

		End Function
		Protected Overloads Overrides Function SaveUndoState() As Boolean
			If Not _stateSaved Then
				_observationCount = ProcDataHelpers.GetNonEmptyRowCount()
				_range = FormatParser.GetSelectionOrActiveCell(AppHost.ActiveDataFactory.GetActiveForm().Sheet, 0)
				Dim i As Integer
				FormatParser.NormalizeRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, _range, False)
				_activeCell = AppHost.ActiveDataFactory.GetActiveForm().Sheet.ActiveCell
				' The copied block spans the selected rows across every column up to
				' NonEmptyColumnCount, not just the selected columns.
				_rowRange = New FarPoint.Win.Spread.Model.CellRange(_range.Row, 0, _range.RowCount, AppHost.ActiveDataFactory.GetActiveForm().Sheet.NonEmptyColumnCount)
				If (Not _rowRange Is Nothing) Then
					If _rowRange.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, False) Then
						_rangeText = SheetFileHelpers.ExportRangeToTempFile(AppHost.ActiveDataFactory.GetActiveForm().Sheet, _rowRange, StringTable.ReadString(1449328))
						' An empty export is treated as a failure, so the delete is never
						' performed.
						If _rangeText = "" Then
							Return False
						End If
						' The array is sized RowCount plus one and filled from index 1, leaving
						' slot 0 unused. For rows 4 to 6, slots 1 to 3 hold the heights of rows 4,
						' 5 and 6.
						ReDim _rowHeights(_rowRange.RowCount)
						For i = 1 To _rowRange.RowCount
							_rowHeights(i) = AppHost.ActiveDataFactory.GetActiveForm().Sheet.Rows(_rowRange.Row + i - 1).Height
						Next
					End If
				End If
			End If
			Return True
		End Function
		Public Overrides Function Undo(ByVal sender As Object) As Boolean
			' The flag stays True for the whole restore and is reset to False on both exit paths
			' below.
			AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = True
			AppHost.ActiveDataFactory.GetActiveForm().Sheet.SetActiveCell(_range.Row, _range.Column)
			AppHost.ActiveDataFactory.GetActiveForm().Sheet.Models.Selection.ClearSelection()
			Dim blnarySetting As Boolean
			Dim i As Integer

			ProcDataHelpers.SelectSheetRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, _range.Row, _range.Column, _range.RowCount, _range.ColumnCount)
			' The current value of GrdFrmLoadedFlag is kept so it can be forced to False while
			' heights are set and then put back.
			blnarySetting = AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag

			AppHost.ActiveDataFactory.GetActiveForm().AddSpreadRows((_rowRange.Row + 1), _rowRange.RowCount)
			AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = False

			For i = 1 To _rowRange.RowCount
				' Slot i maps back to sheet row Row + i - 1, which mirrors the loop in
				' SaveUndoState.
				AppHost.ActiveDataFactory.GetActiveForm().Sheet.SetRowHeight(_rowRange.Row + i - 1, _rowHeights(i))
			Next

			AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = blnarySetting
			If _rowRange.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, False) Then
				If _rangeText <> "" Then
					' The exported text is pasted only when something was captured. The rows
					' themselves are inserted either way.
					SheetFileHelpers.PasteTextToRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, _rowRange, _rangeText, False)
				End If
			Else
				AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = False
				Return False
			End If
			' The column bounds come from _rowRange and are one-based inclusive. With
			' NonEmptyColumnCount of 8, this gives columns 1 through 8.
			If _activeCell.Row.Index <= _observationCount - 1 Then FilterEvaluator.TryApplyRowChanges(_rowRange.Row + 1, _rowRange.Row + _rowRange.RowCount, _rowRange.Column + 1, _rowRange.Column + _rowRange.ColumnCount, False, True)
			AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = False

			Return True
		End Function
		Public Overrides Function ToString() As String
			If _range.RowCount > 1 Then
				Return StringTable.ReadString(1449347)
			Else
				Return StringTable.ReadString(1449370)
			End If
		End Function
	End Class
	''' <summary>
	''' This action records every column width and row height, then calls the form's automatic
	''' resize using the mode given to the constructor.
	''' </summary>
	Friend NotInheritable Class UndoCommand
		Inherits FarPoint.Win.Spread.UndoRedo.UndoAction
		Private _stateSaved As Boolean
		Private _columnWidths() As Integer
		Private _rowHeights() As Integer
		Private _resizeMode As Integer
		Private _lastRow As Integer
		Private _lastColumn As Integer

		Public Sub New(ByVal mode As Integer)
			_resizeMode = mode
		End Sub

		Public Overrides Function PerformUndoAction(ByVal sender As Object) As Boolean
			If (SaveUndoState) Then
				' The mode passed to the constructor is forwarded unchanged to the resize.
				AppHost.ActiveDataFactory.GetActiveForm().ResizeRowsColsAuto(_resizeMode, True)
				_stateSaved = True
				Return True
			Else
				Return False
			End If

		End Function
		Protected Overrides Function SaveUndoState() As Boolean
			If Not _stateSaved Then
				' The stored values are the last indexes, not the counts. A sheet with 5 columns
				' gives 4, so ReDim creates slots 0 through 4.
				_lastColumn = AppHost.ActiveDataFactory.GetActiveForm().Sheet.ColumnCount - 1
				_lastRow = AppHost.ActiveDataFactory.GetActiveForm().Sheet.RowCount - 1
				ReDim _columnWidths(_lastColumn)
				ReDim _rowHeights(_lastRow)
				Dim i As Integer

				For i = 0 To _lastColumn
					_columnWidths(i) = AppHost.ActiveDataFactory.GetActiveForm().Sheet.Columns(i).Width
				Next

				For i = 0 To _lastRow
					_rowHeights(i) = AppHost.ActiveDataFactory.GetActiveForm().Sheet.Rows(i).Height
				Next

			End If

			Return True
		End Function
		''' <summary>
		''' Undo uses the bounds saved earlier, so only the columns and rows that existed at capture
		''' time are restored.
		''' </summary>
		Public Overrides Function Undo(ByVal sender As Object) As Boolean
			Dim i As Integer

			For i = 0 To _lastColumn
				AppHost.ActiveDataFactory.GetActiveForm().Sheet.SetColumnWidth(i, _columnWidths(i))
				' Widths are mirrored onto the preview sheet, and onto the descriptive statistics
				' view only while it is shown. Row heights go to the main sheet alone.
				AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet.SetColumnWidth(i, _columnWidths(i))
				If AppHost.ActiveDataFactory.GetActiveForm().DescStatShowingFlag Then
					AppHost.ActiveDataFactory.GetActiveForm().GetSheetView().SetColumnWidth(i, _columnWidths(i))
				End If
			Next

			For i = 0 To _lastRow
				AppHost.ActiveDataFactory.GetActiveForm().Sheet.SetRowHeight(i, _rowHeights(i))
			Next

			Return True
		End Function
		Public Overrides Function ToString() As String
			Dim str As String = StringTable.ReadString(1449391)
			' Modes 0, 1 and 2 each append their own suffix. Any other mode returns only the base
			' text.
			Select Case _resizeMode
				Case 0
					str = str & StringTable.ReadString(679364)
				Case 1
					str = str & StringTable.ReadString(1449444)
				Case 2
					str = str & StringTable.ReadString(201744)
				Case Else
			End Select
			Return str
		End Function
	End Class
End Namespace
