' Clears every area of a possibly multi-area selection on the active spreadsheet as a Spread undo
' action. PerformUndoAction picks the target sheet from the active form's command kind.
' SaveUndoState then records one range per selection area, the active cell and one exported text
' snapshot per range. The clear either runs the unlocked-column fill and row-change pass over each
' range (main sheet) or sets every cell of each range to Nothing (other sheet). Undo reselects the
' areas and pastes each snapshot back, so LastIndex, Ranges and savedTexts must stay aligned index
' by index.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.UndoRedo
Imports FarPoint.Win.Spread.Model

Namespace Reporting
Friend NotInheritable Class SelectAllUndoAction
    Inherits UndoAction
    ''' <summary>
    ''' Highest valid index into Ranges and savedTexts, shared by every loop in the class.
    ''' </summary>
    Friend LastIndex As Integer
    ''' <summary>
    ''' One snapshot per range at the same index as Ranges. An entry stays Nothing for a range that
    ''' was invalid at capture, and Undo skips it because VB compares Nothing equal to an empty
    ''' string.
    ''' </summary>
    Private savedTexts As String()
    ''' <summary>
    ''' Set after the first successful clear so a redo reuses the captured state instead of reading
    ''' the current selection again.
    ''' </summary>
    Private isDone As Boolean
    Private sheet As SheetView
    ''' <summary>
    ''' Stays Nothing until SaveUndoState sizes it from the selection count.
    ''' </summary>
    Friend Ranges As CellRange()
    Private activeCell As Cell
    Private isMainSheet As Boolean
    Public Sub New()
    End Sub

    Public Overrides Function PerformUndoAction(ByVal sender As Object) As Boolean
        If Not Me.isDone Then
            If AppHost.ActiveDataFactory.GetActiveForm().kindOfCommand = AppEnums.ActiveTarget.Normal Then
                Me.sheet =
                    AppHost.ActiveDataFactory.GetActiveForm().ActiveSheet()
                Me.isMainSheet = True
            ElseIf AppHost.ActiveDataFactory.GetActiveForm().kindOfCommand = AppEnums.ActiveTarget.Pressed Then
                Me.sheet =
                    AppHost.ActiveDataFactory.GetActiveForm().FpSpread1().ActiveSheet
                Me.isMainSheet = False
            Else
                Return False
            End If
        End If
        Dim selectionRange As CellRange
        Dim isBorders As Boolean
        If SaveUndoState() Then
            Me.sheet.SetActiveCell(
                Me.activeCell.Row.Index,
                Me.activeCell.Column.Index)
            Me.sheet.Models.Selection.ClearSelection()
            ' The selection is cleared once, then each saved range is passed to SelectSheetRange
            ' in capture order.
            For rangeIndex As Integer = 0 To Me.LastIndex
                selectionRange = Me.Ranges(rangeIndex)
                ProcDataHelpers.SelectSheetRange(Me.sheet, selectionRange.Row,
                    selectionRange.Column, selectionRange.RowCount,
                    selectionRange.ColumnCount)
            Next rangeIndex
            If Me.isMainSheet Then
                AppHost.ActiveDataFactory.GetActiveForm().AddNoteSelection = True
                ProcDataHelpers.SetStatusMessage(StringTable.ReadString(1446511), True, True)
                AppHost.ActiveDataFactory.GetActiveForm().SheetPanel().SuspendLayout()
                For rangeIndex As Integer = 0 To Me.LastIndex
                    selectionRange = Me.Ranges(rangeIndex)
                    ' VB's Or evaluates both operands, so FillUnlockedColumns runs on every range
                    ' even after one has returned True. Bounds are 1-based inclusive, so
                    ' zero-based row 0 with 5 rows becomes rows 1 to 5.
                    isBorders = isBorders Or SheetFileHelpers.FillUnlockedColumns(selectionRange.Row + 1,
                        selectionRange.Row + selectionRange.RowCount,
                        selectionRange.Column + 1,
                        selectionRange.Column + selectionRange.ColumnCount,
                        False)
                Next rangeIndex
                ' If any range was filled, the row-change pass is tried range by range and stops
                ' at the first one that reports True.
                If isBorders Then
                    For rangeIndex As Integer = 0 To Me.LastIndex
                        selectionRange = Me.Ranges(rangeIndex)
                        If FilterEvaluator.TryApplyRowChanges(selectionRange.Row + 1,
                            selectionRange.Row + selectionRange.RowCount,
                            selectionRange.Column + 1,
                            selectionRange.Column +
                            selectionRange.ColumnCount, False, True) Then
                            Exit For
                        End If
                    Next rangeIndex
                End If
                AppHost.ActiveDataFactory.GetActiveForm().AddNoteSelection = False
                AppHost.ActiveDataFactory.GetActiveForm().SheetPanel().ResumeLayout()
            Else
                ' On the other sheet, offsets start at 1 and subtract 1, so a range at row 2 with
                ' 3 rows clears zero-based rows 2, 3 and 4.
                Cursor.Current = Cursors.WaitCursor
                Dim tmpValue As Object = Nothing
                For rangeIndex As Integer = 0 To Me.LastIndex
                    selectionRange = Me.Ranges(rangeIndex)
                    Dim rowCount As Integer = selectionRange.RowCount
                    For rowOffset As Integer = 1 To rowCount
                        Dim columnCount As Integer = selectionRange.ColumnCount
                        For columnOffset As Integer = 1 To columnCount
                            Me.sheet.SetValue(
                                selectionRange.Row + rowOffset -
                                1, selectionRange.Column +
                                   columnOffset - 1, tmpValue)
                        Next columnOffset
                    Next rowOffset
                Next rangeIndex
            End If
            Me.isDone = True
            Return True
        End If
        Return False
    End Function

    Protected Overrides Function SaveUndoState() As Boolean
        If Not Me.isDone Then
            ' An empty selection gives -1 and a zero-length array, so the capture loop below does
            ' nothing.
            Me.LastIndex = Me.sheet.SelectionCount - 1
            Me.Ranges = New CellRange(Me.LastIndex) {}
            Me.activeCell =
                Me.sheet.ActiveCell
            For rangeIndex As Integer = 0 To Me.LastIndex
                Me.Ranges(rangeIndex) =
                    FormatParser.GetSelectionOrActiveCell(Me.sheet,
                       rangeIndex)
            Next rangeIndex
            ' RemoveLockedColumns receives the index and the list. If LastIndex is -1 afterwards,
            ' a message is shown and the capture fails.
            FormatParser.RemoveLockedColumns(Me.LastIndex,
                Me.Ranges, Me.isMainSheet)
            If Me.LastIndex = -1 Then
                MessageBox.Show(StringTable.ReadString(1446653), StringTable.ReadString(1446933),
                    MessageBoxButtons.OK)
                Return False
            End If
            ' Sized after the locked-column step so it matches the final LastIndex.
            ReDim Me.savedTexts(0 To Me.LastIndex)
            For rangeIndex As Integer = 0 To Me.LastIndex
                If Me.isMainSheet Then
                    ' Each range is normalized with the main-sheet flag before its validity is
                    ' checked and it is exported.
                    FormatParser.NormalizeRange(Me.sheet,
                        Me.Ranges(rangeIndex), True)
                Else
                    FormatParser.NormalizeRange(Me.sheet,
                        Me.Ranges(rangeIndex), False)
                End If
                If Me.Ranges(rangeIndex) IsNot Nothing Then
                    If Me.Ranges(rangeIndex) _
                        .IsValidRange(Me.sheet, False) Then
                        ' The range index is appended to each export name so the snapshots of
                        ' different areas stay distinct. An empty result aborts the whole capture.
                        Me.savedTexts(rangeIndex) =
                            SheetFileHelpers.ExportRangeToTempFile(
                                Me.sheet,
                                Me.Ranges(rangeIndex),
                                 StringTable.ReadString(1446954) & rangeIndex)
                        If Me.savedTexts(rangeIndex) =
                           "" Then
                            Return False
                        End If
                    End If
                End If
            Next rangeIndex
            Return True
        End If
        ' On redo, the captured state is kept and the action proceeds.
        Return True
    End Function

    Public Overrides Function Undo(ByVal sender As Object) As Boolean
        Dim selectionRange As CellRange
        AppHost.ActiveDataFactory.GetActiveForm().AddNoteSelection = True
        Me.sheet.SetActiveCell(
            Me.activeCell.Row.Index,
            Me.activeCell.Column.Index)
        Me.sheet.Models.Selection.ClearSelection()
        For rangeIndex As Integer = 0 To Me.LastIndex
            selectionRange = Me.Ranges(rangeIndex)
            ProcDataHelpers.SelectSheetRange(Me.sheet, selectionRange.Row,
                selectionRange.Column, selectionRange.RowCount,
                selectionRange.ColumnCount)
        Next rangeIndex
        For rangeIndex As Integer = 0 To Me.LastIndex
            selectionRange = Me.Ranges(rangeIndex)
            ' Ranges are restored in order. If one is no longer valid, the undo stops there with
            ' False, and earlier ranges stay pasted back.
            If selectionRange.IsValidRange(Me.sheet, False) Then
                If Me.savedTexts(rangeIndex) <> "" Then
                    SheetFileHelpers.PasteTextToRange(Me.sheet,
                        Me.Ranges(rangeIndex),
                       Me.savedTexts(rangeIndex), False)
                End If
            Else
                AppHost.ActiveDataFactory.GetActiveForm().AddNoteSelection = False
                Return False
            End If
        Next rangeIndex
        ' As in the clear, the main-sheet row-change pass stops at the first range that reports
        ' True.
        If Me.isMainSheet Then
            For rangeIndex As Integer = 0 To Me.LastIndex
                selectionRange = Me.Ranges(rangeIndex)
                If FilterEvaluator.TryApplyRowChanges(selectionRange.Row + 1,
                    selectionRange.Row + selectionRange.RowCount,
                    selectionRange.Column + 1,
                    selectionRange.Column + selectionRange.ColumnCount,
                    False, True) Then
                    Exit For
                End If
            Next rangeIndex
        End If
        AppHost.ActiveDataFactory.GetActiveForm().AddNoteSelection = False
        Return True
    End Function

    Public Overrides Function ToString() As String
        Return StringTable.ReadString(1446959)
    End Function
End Class
End Namespace
