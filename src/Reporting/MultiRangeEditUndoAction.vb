' Records cell values written to one row so the edit can be reversed, and snapshots the affected
' column ranges as exported text before the old values are reapplied. The constructor captures the
' active sheet and builds the ranges. PerformUndoAction calls SaveUndoState first and writes
' values only when the snapshot succeeds, while Undo pastes each saved snapshot back. Both methods
' select every range, then hand the ranges to the row-change filter, stopping at the first one it
' accepts. The copied flag limits the snapshot to the first perform.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.UndoRedo
Namespace Reporting
Friend NotInheritable Class MultiRangeEditUndoAction
    Inherits UndoAction
    ''' <summary>
    ''' Exported text per range, indexed 1 to RangeCount; slot 0 and the slots for missing or
    ''' invalid ranges stay Nothing.
    ''' </summary>
    Private m_aSelectionString As String()
    Friend RangeCount As Integer
    ''' <summary>
    ''' Set after the first successful perform, so later performs keep the first snapshot and skip
    ''' the display refresh.
    ''' </summary>
    Private m_arCopiedCells As Boolean
    Private m_Sheet As SheetView
    Friend Ranges As CellRange()
    Private m_index As Integer
    Private m_indexCount As Integer
    Private m_columns() As Integer
    ''' <summary>
    ''' Like m_columns, this is read from index 1 to m_indexCount, so both arrays need at least
    ''' iCount + 1 elements.
    ''' </summary>
    Private m_oldValues() As Object

    Public Overrides Function ToString() As String
        Return StringTable.ReadString(1453985) & m_index
    End Function

    Public Sub New(ByVal iIndex As Integer, ByVal iCount As Integer, ByVal columns() As Integer, ByVal oldValues() As Object)
        m_Sheet = AppHost.Forms.GetActiveForm().GetActiveSheet()
        m_index = iIndex
        m_indexCount = iCount
        ' Cloned so that later changes to the caller's arrays do not alter what this action writes
        ' back.
        m_columns = CType(columns.Clone, Integer())
        m_oldValues = CType(oldValues.Clone, Object())
        ' With a zero or negative row or count no ranges are built, leaving RangeCount at 0 and
        ' the range loops empty.
        If iCount > 0 And iIndex > 0 Then
            CellRangeBuilder.BuildColumnRanges(iIndex, iCount, columns, Me.RangeCount, Me.Ranges)
        End If
    End Sub

    Public Overrides Function PerformUndoAction(ByVal sender As Object) As Boolean
        If SaveUndoState() Then
            If RangeCount > 0 Then m_Sheet.SetActiveCell(m_index - 1, Ranges(1).Column)
            m_Sheet.Models.Selection.ClearSelection()
            Dim i As Integer
            For i = 1 To RangeCount
                Dim range1 As CellRange = Me.Ranges(i)
                ProcDataHelpers.SelectSheetRange(Me.m_Sheet, range1.Row, range1.Column, range1.RowCount, range1.ColumnCount)
            Next
            AppHost.Forms.GetActiveForm().IsBusy = True
            Dim flag As Boolean = True
            ProcDataHelpers.SetStatusMessage(StringTable.ReadString(1453941), True, True)
            AppHost.Forms.GetActiveForm().GetSpread().SuspendLayout()
            Dim j As Integer
            For j = 1 To m_indexCount
                ProcDataHelpers.WriteCellValue(m_Sheet, m_index, m_columns(j), m_oldValues(j))
            Next
            If Not m_arCopiedCells Then
                AppHost.Forms.GetActiveForm().RefreshDisplay(AppEnums.DataProcessor.ShowActiveCell)
            End If
            If flag Then
                Dim rangeIndex As Integer
                For rangeIndex = 1 To RangeCount
                    Dim range2 As CellRange = Me.Ranges(rangeIndex)
                    ' Bounds are shifted by one: a range at row 4 with 3 rows and column 2 with 2
                    ' columns passes rows 5 to 7 and columns 3 to 4.
                    If FilterEvaluator.TryApplyRowChanges(range2.Row + 1, range2.Row + range2.RowCount, range2.Column + 1, range2.Column + range2.ColumnCount, False, True) Then
                        Exit For
                    End If
                Next
            End If
            AppHost.Forms.GetActiveForm().IsBusy = False
            AppHost.Forms.GetActiveForm().GetSpread().ResumeLayout()
            m_arCopiedCells = True
            Return True
        End If
        Return False
    End Function

    Protected Overrides Function SaveUndoState() As Boolean
        Dim i As Integer
        If Not m_arCopiedCells Then
            ' ReDim to RangeCount gives slots 0 to RangeCount, matching the 1-based loop.
            ReDim Me.m_aSelectionString(Me.RangeCount)
            For i = 1 To RangeCount
                If Me.Ranges(i) IsNot Nothing Then
                    If Me.Ranges(i).IsValidRange(Me.m_Sheet, False) Then
                        Me.m_aSelectionString(i) = SheetFileHelpers.ExportRangeToTempFile(Me.m_Sheet, Me.Ranges(i), StringTable.ReadString(1453964) & i)
                        ' An empty export aborts the whole snapshot, so PerformUndoAction writes
                        ' nothing.
                        If Me.m_aSelectionString(i) = "" Then
                            Return False
                        End If
                    End If
                End If
            Next
        End If
        Return True
    End Function

    Public Overrides Function Undo(ByVal sender As Object) As Boolean
        AppHost.Forms.GetActiveForm().IsBusy = True
        If Me.RangeCount > 0 Then m_Sheet.SetActiveCell(m_index - 1, Ranges(1).Column)
        m_Sheet.Models.Selection.ClearSelection()
        Dim i As Integer
        For i = 1 To Me.RangeCount
            Dim range1 As CellRange = Me.Ranges(i)
            ProcDataHelpers.SelectSheetRange(Me.m_Sheet, range1.Row, range1.Column, range1.RowCount, range1.ColumnCount)
        Next
        Dim j As Integer
        For j = 1 To Me.RangeCount
            Dim range2 As CellRange = Me.Ranges(j)
            If range2.IsValidRange(Me.m_Sheet, False) Then
                If Me.m_aSelectionString(j) <> "" Then
                    SheetFileHelpers.PasteTextToRange(Me.m_Sheet, Me.Ranges(j), Me.m_aSelectionString(j), False)
                End If
            Else
                ' An invalid range stops the undo midway; ranges before it have already been
                ' pasted back.
                AppHost.Forms.GetActiveForm().IsBusy = False
                Return False
            End If
        Next
        Dim k As Integer
        For k = 1 To Me.RangeCount
            Dim range3 As CellRange = Me.Ranges(k)
            If FilterEvaluator.TryApplyRowChanges(range3.Row + 1, range3.Row + range3.RowCount, range3.Column + 1, range3.Column + range3.ColumnCount, False, True) Then
                Exit For
            End If
        Next
        AppHost.Forms.GetActiveForm().IsBusy = False
        Return True
    End Function
End Class
End Namespace
