' Records a sort of the active form's grid so that it can be undone and redone. PerformUndoAction
' checks the sort variables and calls SaveUndoState, which saves the used block of the sheet to a
' temp file as text. It then sorts that block and reapplies row changes over it. Undo pastes the
' saved text back over the same range and then reapplies row changes. m_copyRange, m_sUndoStr and
' m_bGridCreatedByMe are shared between these calls, and the snapshot is taken only on the first
' successful perform, so later redos reuse it.
Namespace Reporting
    Friend NotInheritable Class SortUndoAction
        Inherits FarPoint.Win.Spread.UndoRedo.UndoAction
        Private m_iLastRow As Integer
        Private m_iLastCol As Integer
        Private m_sUndoStr As String
        ''' <summary>
        ''' False until the first successful perform. Once it is True, SaveUndoState skips the
        ''' snapshot, and later performs reselect the saved range before sorting.
        ''' </summary>
        Private m_bGridCreatedByMe As Boolean
        Private m_copyRange As FarPoint.Win.Spread.Model.CellRange
        Private m_oRowClipInfo As FarPoint.Win.Spread.RowClipInfoRange
        Private m_oColClipInfo As FarPoint.Win.Spread.ColumnClipInfoRange
        Private m_oCellClipInfo As FarPoint.Win.Spread.CellInfoRange
        Private m_iVariableIdxs() As Integer
        Private m_bAsc() As Boolean
        Private m_bIsBatch As Boolean

        ''' <summary>
        ''' The arrays are stored as given; any pairing of an index with a direction is left to
        ''' CheckSortVars and SortExecute.
        ''' </summary>
        Public Sub New(ByVal variableIndexes() As Integer, ByVal ascending() As Boolean, ByVal isBatch As Boolean)
            m_iVariableIdxs = variableIndexes
            m_bAsc = ascending
            m_bIsBatch = isBatch
        End Sub

        Public Overrides Function PerformUndoAction(ByVal sender As Object) As Boolean
            ' If the active form rejects the variables, nothing is saved or sorted and False is
            ' returned. A stop message box is shown only when the action is not part of a batch.
            If AppHost.ActiveDataFactory.GetActiveForm().CheckSortVars(m_iVariableIdxs) Then
                ProcDataHelpers.SetStatusMessage(StringTable.ReadString(1449475), False, True)
                If SaveUndoState() Then
                    If m_bGridCreatedByMe Then
                        AppHost.ActiveDataFactory.GetActiveForm().Sheet.SetActiveCell(0, 0)
                        AppHost.ActiveDataFactory.GetActiveForm().Sheet.Models.Selection.ClearSelection()
                        Dim gridObj = AppHost.ActiveDataFactory.GetActiveForm()
                        Dim oSheet = gridObj.Sheet
                        ' On a redo, the range captured on the first run is reselected so that the
                        ' sort covers the same cells as the saved snapshot.
                        ProcDataHelpers.SelectSheetRange(oSheet, m_copyRange.Row, m_copyRange.Column, m_copyRange.RowCount, m_copyRange.ColumnCount)
                        gridObj.Sheet = oSheet
                    End If
                    AppHost.ActiveDataFactory.GetActiveForm().SortExecute(m_iVariableIdxs, m_bAsc)
                    Dim cRange = m_copyRange
                    ' The range is zero-based, but this call takes 1-based inclusive bounds. For
                    ' example, a range at row 0 with 10 rows gives rows 1 to 10.
                    FilterEvaluator.TryApplyRowChanges(cRange.Row + 1, cRange.Row + cRange.RowCount, cRange.Column + 1, cRange.Column + cRange.ColumnCount, True, True)
                    m_bGridCreatedByMe = True
                    Return True
                Else
                    Return False
                End If
            Else
                If Not m_bIsBatch Then
                    Dim result = Windows.Forms.MessageBox.Show(StringTable.ReadString(1449506), StringTable.ReadString(428757), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Stop)
                End If
                Return False
            End If
        End Function

        Protected Overrides Function SaveUndoState() As Boolean
            If Not m_bGridCreatedByMe Then
                ' The range starts at 0,0 and spans NonEmptyRowCount by NonEmptyColumnCount cells,
                ' so cells outside that block are neither saved nor restored.
                m_copyRange = New FarPoint.Win.Spread.Model.CellRange(0, 0, AppHost.ActiveDataFactory.GetActiveForm().Sheet.NonEmptyRowCount, AppHost.ActiveDataFactory.GetActiveForm().Sheet.NonEmptyColumnCount)
                Dim gridObj = AppHost.ActiveDataFactory.GetActiveForm()
                Dim oSheet = gridObj.Sheet
                m_sUndoStr = SheetFileHelpers.ExportRangeToTempFile(oSheet, m_copyRange, StringTable.ReadString(1449692))
                gridObj.Sheet = oSheet
                ' An empty result from the export counts as failure, so PerformUndoAction returns
                ' False without sorting.
                If m_sUndoStr = "" Then
                    Return False
                End If
            End If
            Return True
        End Function

        Public Overrides Function Undo(ByVal sender As Object) As Boolean
            ' If the saved range no longer fits the current sheet, nothing is restored and False
            ' is returned.
            If m_copyRange.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, False) Then
                Dim currentRange = m_copyRange
                ' The flag stays set while the paste and the row changes run, and it is cleared
                ' before returning.
                AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = True
                AppHost.ActiveDataFactory.GetActiveForm().Sheet.SetActiveCell(0, 0)
                AppHost.ActiveDataFactory.GetActiveForm().Sheet.Models.Selection.ClearSelection()
                AppHost.ActiveDataFactory.GetActiveForm().Sheet.Models.Selection.SetSelection(currentRange.Row, currentRange.Column, currentRange.RowCount, currentRange.ColumnCount)
                Dim gridObj = AppHost.ActiveDataFactory.GetActiveForm()
                Dim oSheet = gridObj.Sheet
                SheetFileHelpers.PasteTextToRange(oSheet, m_copyRange, m_sUndoStr, True)
                gridObj.Sheet = oSheet
                FilterEvaluator.TryApplyRowChanges(currentRange.Row + 1, currentRange.Row + currentRange.RowCount, currentRange.Column + 1, currentRange.Column + currentRange.ColumnCount, True, True)
                AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = False
                Return True
            Else
                Return False
            End If
        End Function

        Public Overrides Function ToString() As String
            Return StringTable.ReadString(1449701)
        End Function

    End Class
End Namespace
