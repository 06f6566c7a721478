' Snapshots a cell range together with its row and column clip information, then clears the range,
' and on undo pastes the snapshot back. PerformUndoAction takes the sheet from the SpreadView
' sender when none was given, calls SaveUndoState to pick and capture the range, and clears the
' range only if a snapshot exists. Undo wraps the saved snapshot in a DataObject and pastes it at
' the range's top-left cell.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.UndoRedo
Namespace Reporting
Friend NotInheritable Class PasteRangeUndoAction
    Inherits UndoAction
    Private _sheetview As SheetView
    Private _celrng As CellRange
    Private _RowCRCollection As RowClipInfoRange
    Private _ColCRCollection As ColumnClipInfoRange
    Private undoCellRange As CellInfoRange

    ''' <summary>
    ''' Leaves sheet and range empty; PerformUndoAction then takes the sheet from the view, and
    ''' SaveUndoState takes the range from the selection.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal sheet As SheetView, ByVal celrng As CellRange)
        Me._sheetview = sheet
        Me._celrng = celrng
    End Sub

    Public Overrides Function PerformUndoAction(ByVal sender As Object) As Boolean
        Dim view As SpreadView = Nothing
        If TypeOf sender Is SpreadView Then
            view = DirectCast(sender, SpreadView)
        Else
            Return False
        End If
        If Me._sheetview Is Nothing Then
            Me._sheetview = view.GetSheetView()
        End If

        Dim allowUndo As Boolean = Me.SaveUndoState

        If allowUndo = True And Not Me._sheetview Is Nothing Then
            ProcDataHelpers.ClearSheetRange(Me._sheetview, Me._celrng.Row, Me._celrng.Column, Me._celrng.RowCount, Me._celrng.ColumnCount, True)
            Return True
        Else
            Return False
        End If
    End Function

    Protected Overrides Function SaveUndoState() As Boolean
        If Not Me._sheetview Is Nothing Then
            ' Without a given range, the first selection is used, or the active cell as a 1x1
            ' range when nothing is selected.
            If Me._celrng Is Nothing Then
                Me._celrng = Me._sheetview.GetSelection(0)
                If Me._celrng Is Nothing Then
                    Me._celrng = New CellRange(Me._sheetview.ActiveRowIndex, Me._sheetview.ActiveColumnIndex, 1, 1)
                End If
                FormatParser.NormalizeRange(Me._sheetview, Me._celrng, True)
            End If
            If Not Me._celrng Is Nothing Then
                If Me._celrng.IsValidRange(Me._sheetview, False) Then
                    Me.undoCellRange = FarPoint.Win.Spread.CellInfoRange.FromCellRange(Me._sheetview, Me._celrng, Me._RowCRCollection, Me._ColCRCollection)
                    Me._sheetview.SetActiveCell(Me._celrng.Row, Me._celrng.Column)
                    Me._sheetview.Models.Selection.ClearSelection()
                    ' A range with zero rows or columns leaves the selection cleared.
                    If Me._celrng.RowCount > 0 And Me._celrng.ColumnCount > 0 Then
                        Me._sheetview.Models.Selection.SetSelection(Me._celrng.Row, Me._celrng.Column, Me._celrng.RowCount, Me._celrng.ColumnCount)
                    End If
                End If
            End If
        End If
        ' A snapshot taken by an earlier call also counts, even if the range is no longer valid
        ' now.
        Return Not Me.undoCellRange Is Nothing
    End Function

    Public Overrides Function Undo(ByVal sender As Object) As Boolean
        Dim view As SpreadView = Nothing
        If TypeOf sender Is SpreadView Then
            view = DirectCast(sender, SpreadView)
        Else
            Return False
        End If
        ' Fails without pasting when the range no longer fits the sheet or nothing was captured.
        If Me._celrng.IsValidRange(Me._sheetview, False) AndAlso Me.undoCellRange IsNot Nothing Then
            Dim data As New DataObject()
            data.SetData(Me.undoCellRange)
            If Me._ColCRCollection IsNot Nothing Then
                data.SetData(Me._ColCRCollection)
            End If
            If Me._RowCRCollection IsNot Nothing Then
                data.SetData(Me._RowCRCollection)
            End If
            ' ClipboardPaste targets the active cell, so the active cell is moved to the range's
            ' top-left corner first.
            If Not Me._sheetview.ActiveRowIndex = Me._celrng.Row Or Not Me._sheetview.ActiveColumnIndex = Me._celrng.Column Then
                Me._sheetview.SetActiveCell(Me._celrng.Row, Me._celrng.Column)
            End If
            Me._sheetview.ClipboardPaste(ClipboardPasteOptions.All, data)
            Return True
        Else
            Return False
        End If
    End Function
End Class
End Namespace
