' Cuts a single rectangular block on the active spreadsheet as a Spread undo action.
' PerformUndoAction picks the target sheet from the active form's command kind. SaveUndoState then
' records the range, the active cell and an exported text snapshot before anything changes. The
' cut copies the block to the clipboard and then either runs the unlocked-column fill and
' row-change pass (main sheet) or blanks every cell (other sheet). Undo reselects the saved block
' and pastes the snapshot back, so it depends on PerformUndoAction having succeeded first.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.UndoRedo
Imports FarPoint.Win.Spread.Model

Namespace Reporting
Friend NotInheritable Class CutUndoAction
    Inherits UndoAction
    ''' <summary>
    ''' Text returned by ExportRangeToTempFile for the captured block. It stays Nothing when the
    ''' range was not valid at capture, and VB compares Nothing equal to an empty string, so Undo
    ''' then skips the paste.
    ''' </summary>
    Private savedText As String
    ''' <summary>
    ''' Set after the first successful cut, so later calls (redo) reuse the sheet, range, active
    ''' cell and snapshot captured the first time.
    ''' </summary>
    Private isDone As Boolean
    Private sheet As SheetView
    Private rangeLastIndex As Integer
    ''' <summary>
    ''' Holds one element here, and only Ranges(0) is used, because SaveUndoState refuses multi-area
    ''' selections.
    ''' </summary>
    Friend Ranges As CellRange()
    Private activeCell As Cell
    ''' <summary>
    ''' True when the cut targets the form's main sheet (Normal command), which sends both the cut
    ''' and the undo down the fill and row-change path.
    ''' </summary>
    Private isMainSheet As Boolean
    Public Sub New()
        Me.Ranges = New CellRange(0) {}
    End Sub

    Public Overrides Function PerformUndoAction(ByVal sender As Object) As Boolean
        If Not Me.isDone Then
            ' Only the Normal and Pressed command kinds have a target sheet; any other kind fails
            ' the action before any state is captured.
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
        If SaveUndoState() Then
            Dim isSuccess As Boolean
            Dim tmpExpression As Object
            Dim selectionRange As CellRange = Me.Ranges(0)
            ' Restores the recorded active cell and selection so a redo acts on the same block
            ' even if the user has since moved.
            Me.sheet.SetActiveCell(
                Me.activeCell.Row.Index,
                Me.activeCell.Column.Index)
            Me.sheet.Models.Selection.ClearSelection()
            Me.sheet.Models.Selection.SetSelection(
                selectionRange.Row,
                selectionRange.Column,
                selectionRange.RowCount,
                selectionRange.ColumnCount)
            If Me.isMainSheet Then
                AppHost.ActiveDataFactory.GetActiveForm().AddNoteSelection = True
                AppHost.ActiveDataFactory.GetActiveForm().SheetPanel().SuspendLayout()
                ProcDataHelpers.CopyRangeToClipboard(Me.sheet, Me.Ranges(0))
                ' The helpers take 1-based inclusive bounds while CellRange is zero-based: a block
                ' at row 4, column 2 with 3 rows and 2 columns becomes rows 5 to 7 and columns 3
                ' to 4.
                isSuccess = SheetFileHelpers.FillUnlockedColumns(selectionRange.Row + 1,
                    selectionRange.Row + selectionRange.RowCount,
                    selectionRange.Column + 1,
                    selectionRange.Column +
                    selectionRange.ColumnCount, False)
                If isSuccess Then
                    FilterEvaluator.TryApplyRowChanges(selectionRange.Row + 1,
                        selectionRange.Row + selectionRange.RowCount,
                        selectionRange.Column + 1,
                        selectionRange.Column +
                        selectionRange.ColumnCount, False, True)
                End If
                AppHost.ActiveDataFactory.GetActiveForm().SheetPanel().ResumeLayout()
                AppHost.ActiveDataFactory.GetActiveForm().AddNoteSelection = False
            Else
                ProcDataHelpers.CopyRangeToClipboard(Me.sheet, Me.Ranges(0))
                tmpExpression = Nothing

                ' Offsets start at 1 and subtract 1, so in the same example zero-based rows 4 to 6
                ' and columns 2 to 3 are set to Nothing after the clipboard copy.
                For rowOffset As Integer = 1 To selectionRange.RowCount
                    For columnOffset As Integer = 1 To selectionRange.ColumnCount
                        Me.sheet.SetValue(
                            selectionRange.Row + rowOffset - 1,
                            selectionRange.Column + columnOffset - 1,
                            tmpExpression)
                    Next columnOffset
                Next rowOffset
            End If
            Me.isDone = True
            Return True
        End If
        Return False
    End Function

    Protected Overrides Function SaveUndoState() As Boolean
        If Not Me.isDone Then
            ' A multi-area selection is refused with a message before anything is recorded.
            If Me.sheet.SelectionCount > 1 Then
                Cursor.Current = Cursors.Default
                MessageBox.Show(StringTable.ReadString(1446982), StringTable.ReadString(1447134),
                    MessageBoxButtons.OK)
                Return False
            End If
            If Me.sheet IsNot Nothing Then
                Me.rangeLastIndex = 0
                Me.Ranges(0) = FormatParser.GetSelectionOrActiveCell(Me.sheet,
                    0)

                FormatParser.RemoveLockedColumns(Me.rangeLastIndex,
                    Me.Ranges, Me.isMainSheet)
                ' After RemoveLockedColumns, a value of -1 aborts with one message and any value
                ' above 0 aborts with another. Only a single remaining range at index 0 goes on.
                If Me.rangeLastIndex = -1 Then
                    MessageBox.Show(StringTable.ReadString(1447161), StringTable.ReadString(1447134),
                        MessageBoxButtons.OK)
                    Return False
                End If
                If Me.rangeLastIndex > 0 Then
                    MessageBox.Show(StringTable.ReadString(1447433), StringTable.ReadString(1447134),
                        MessageBoxButtons.OK)
                    Return False
                End If
                ProcDataHelpers.NormalizeRange(Me.sheet, Me.Ranges(0))
                Me.activeCell =
                    Me.sheet.ActiveCell
                If Me.Ranges(0) IsNot Nothing Then
                    If Me.Ranges(0) _
                        .IsValidRange(Me.sheet, False) Then
                        ' The snapshot is taken before the cut so Undo can paste it back; an empty
                        ' result fails the capture, and the cut does not run.
                        Me.savedText =
                            SheetFileHelpers.ExportRangeToTempFile(Me.sheet,
                                Me.Ranges(0), StringTable.ReadString(1447985))
                        If Me.savedText = "" Then
                            Return False
                        End If
                    End If
                End If
            End If
        End If
        Return True
    End Function

    Public Overrides Function Undo(ByVal sender As Object) As Boolean
        Dim selectionRange As CellRange = Me.Ranges(0)
        AppHost.ActiveDataFactory.GetActiveForm().AddNoteSelection = True
        Me.sheet.SetActiveCell(
            Me.activeCell.Row.Index,
            Me.activeCell.Column.Index)
        Me.sheet.Models.Selection.ClearSelection()
        ProcDataHelpers.SelectSheetRange(Me.sheet, selectionRange.Row,
            selectionRange.Column, selectionRange.RowCount,
            selectionRange.ColumnCount)
        ' If the block is no longer valid on the sheet, the note-selection flag is cleared and the
        ' undo reports failure without pasting.
        If selectionRange.IsValidRange(Me.sheet, False) Then
            If Me.savedText <> "" Then
                SheetFileHelpers.PasteTextToRange(Me.sheet,
                    Me.Ranges(0),
                   Me.savedText, False)
            End If
        Else
            AppHost.ActiveDataFactory.GetActiveForm().AddNoteSelection = False
            Return False
        End If
        ' A main-sheet undo reruns the row-change pass over the same 1-based bounds the cut used.
        If Me.isMainSheet Then
            FilterEvaluator.TryApplyRowChanges(selectionRange.Row + 1,
                selectionRange.Row + selectionRange.RowCount,
                selectionRange.Column + 1,
                selectionRange.Column +
                selectionRange.ColumnCount, False, True)
        End If
        AppHost.ActiveDataFactory.GetActiveForm().AddNoteSelection = False
        Return True
    End Function

    Public Overrides Function ToString() As String
        Return StringTable.ReadString(415673)
    End Function

End Class
End Namespace
