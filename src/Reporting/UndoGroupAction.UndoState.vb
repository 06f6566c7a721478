' Deletes one sheet column in a way the spreadsheet's undo manager can reverse and repeat. The
' constructor records the column's filled cells as a range and exports them through SaveUndoState.
' Only then does it delete the column. Undo pastes the exported string back into that same range,
' and PerformUndoAction deletes the column again. Each path sets the active form's _autoRecalcFlag
' to True before its edits and back to False after, and runs FilterEvaluator.TryApplyRowChanges
' over the range in 1-based bounds.
Namespace Reporting
    'Used to undo delete column.
    Friend NotInheritable Class UndoGroupAction
        Inherits FarPoint.Win.Spread.UndoRedo.UndoAction

        ''' <summary>
        ''' Set after the first successful export, so later SaveUndoState calls keep the original
        ''' snapshot.
        ''' </summary>
        Private mblnUndone As Boolean
        ''' <summary>
        ''' Zero-based range that starts at row 0 in the deleted column, spans the last filled row
        ''' count and is one column wide.
        ''' </summary>
        Private mcrUndoRange As FarPoint.Win.Spread.Model.CellRange
        ''' <summary>
        ''' The string returned by the export, passed back unchanged to PasteTextToRange on undo.
        ''' </summary>
        Private mstrDeletedCells As String

        Public Sub New(ByVal intColumn As Integer)
            Dim intRowCount As Integer = ProcDataHelpers.FindLastFilledRow(AppHost.ActiveDataFactory.GetActiveForm().Sheet, intColumn)
            ' intColumn is 1-based, so column 3 with a last filled row of 10 gives CellRange(0, 2,
            ' 10, 1).
            mcrUndoRange = New FarPoint.Win.Spread.Model.CellRange(0, intColumn - 1, intRowCount, 1)
            ' The column is deleted only when saving the state does not fail.
            If SaveUndoState() Then
                ProcDataHelpers.DeleteColumn(intColumn, ProcDataHelpers.ToDataType(intColumn))
                With mcrUndoRange
                    ' Converts back to 1-based bounds, which for the example above are rows 1 to
                    ' 10 and column 3 to 3.
                    Dim blnChanged As Boolean = FilterEvaluator.TryApplyRowChanges(.Row + 1, .Row + .RowCount, .Column + 1, .Column + .ColumnCount, False, True)
                End With
            End If
        End Sub

        ''' <summary>
        ''' Redo repeats the deletion on the stored range and always returns True.
        ''' </summary>
        Public Overrides Function PerformUndoAction(ByVal sender As Object) As Boolean
            Dim crRange As FarPoint.Win.Spread.Model.CellRange = mcrUndoRange
            AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = True
            AppHost.ActiveDataFactory.GetActiveForm().Sheet.SetActiveCell(crRange.Row, crRange.Column)
            AppHost.ActiveDataFactory.GetActiveForm().Sheet.Models.Selection.ClearSelection()
            If (crRange.RowCount > 0) Then
                ProcDataHelpers.SelectSheetRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, crRange.Row, crRange.Column, crRange.RowCount, crRange.ColumnCount)
            End If
            ' crRange.Column is zero-based, so adding 1 names the same column the constructor
            ' deleted.
            ProcDataHelpers.DeleteColumn(crRange.Column + 1, ProcDataHelpers.ToDataType(crRange.Column + 1))
            Dim blnChanged As Boolean = FilterEvaluator.TryApplyRowChanges(crRange.Row + 1, crRange.Row + crRange.RowCount, crRange.Column + 1, crRange.Column + crRange.ColumnCount, False, True)
            ' Reset after the row changes, matching the True set before the edits.
            AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = False
            Dim _Dummy As Boolean = DirectCast(AppHost.ActiveDataFactory.GetActiveForm().Spread, Control).Focus()
            Return True
        End Function

        Protected Overrides Function SaveUndoState() As Boolean
            'Only save the undo state once.
            If Not mblnUndone Then
                ' The Nothing check comes after normalization, so a range that this call leaves
                ' unset skips the export.
                FormatParser.NormalizeRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, mcrUndoRange, False)
                If mcrUndoRange IsNot Nothing Then
                    If mcrUndoRange.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, False) Then
                        'Save the cell values so they can be re-inserted when the column is re-inserted.
                        mstrDeletedCells = SheetFileHelpers.ExportRangeToTempFile(AppHost.ActiveDataFactory.GetActiveForm().Sheet, mcrUndoRange, StringTable.ReadString(1453544) & CStr(mcrUndoRange.Column))
                        ' An empty export makes the method return False, which keeps the
                        ' constructor from deleting the column.
                        If mstrDeletedCells = "" Then
                            Return False
                        End If
                        mblnUndone = True
                    End If
                End If
            End If
            ' Reached when the state was already saved or the range is missing or invalid, because
            ' only an empty export returns False.
            Return True
        End Function

        Public Overrides Function Undo(ByVal sender As Object) As Boolean
            Dim crRange As FarPoint.Win.Spread.Model.CellRange = mcrUndoRange

            ' Undo changes nothing and returns False when the stored range no longer fits the
            ' active sheet.
            If (crRange.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, False)) Then
                AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = True
                AppHost.ActiveDataFactory.GetActiveForm().Sheet.SetActiveCell(crRange.Row, crRange.Column)
                AppHost.ActiveDataFactory.GetActiveForm().Sheet.Models.Selection.ClearSelection()
                If (crRange.RowCount > 0) Then
                    ProcDataHelpers.SelectSheetRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, crRange.Row, crRange.Column, crRange.RowCount, crRange.ColumnCount)
                End If
                'Re-insert the values back into the grid.
                SheetFileHelpers.PasteTextToRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, mcrUndoRange, mstrDeletedCells, False)
                ' Uses the same 1-based conversion as the constructor, applied after the values
                ' are back in place.
                Dim blnChanged As Boolean = FilterEvaluator.TryApplyRowChanges(crRange.Row + 1, crRange.Row + crRange.RowCount, crRange.Column + 1, crRange.Column + crRange.ColumnCount, False, True)
                AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = False
                Dim _Dummy As Boolean = DirectCast(AppHost.ActiveDataFactory.GetActiveForm().Spread, Control).Focus()
                Return True
            Else
                Return False
            End If
        End Function
    End Class
End Namespace
