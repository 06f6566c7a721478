Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.UndoRedo
Imports FarPoint.Win.Spread.Model

Namespace Reporting
''' <summary>
''' Clears every selected range in one undoable step, saving each range's text first so Undo can
''' paste it back.
''' </summary>
Friend NotInheritable Class SelectAllUndoAction
    Inherits UndoAction
    ''' <summary>
    ''' Highest index into Ranges, so the loops run from 0 to LastIndex inclusive; -1 means there is
    ''' no range to work on.
    ''' </summary>
    Friend LastIndex As Integer
    Private savedTexts As String()
    Private isDone As Boolean
    Private sheet As SheetView
    Friend Ranges As CellRange()
    Private activeCell As Cell
    Private isMainSheet As Boolean
    Public Sub New()
    End Sub

    Public Overrides Function PerformUndoAction(ByVal sender As Object) As Boolean
        ' The sheet and its kind are only picked on the first run; a redo reuses the sheet, ranges
        ' and active cell stored then.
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
        ' Once isDone is set, SaveUndoState captures nothing and returns True, so a redo clears
        ' the same ranges again.
        If SaveUndoState() Then
            ' The active cell and selection are restored first, so the clear acts on what was
            ' selected when the action was first done.
            Me.sheet.SetActiveCell(
                Me.activeCell.Row.Index,
                Me.activeCell.Column.Index)
            Me.sheet.Models.Selection.ClearSelection()
            Dim num2 As Integer = 0
            For num As Integer = num2 To Me.LastIndex
                selectionRange = Me.Ranges(num)
                ProcDataHelpers.SelectSheetRange(Me.sheet, selectionRange.Row,
                    selectionRange.Column, selectionRange.RowCount,
                    selectionRange.ColumnCount)
            Next num
            If Me.isMainSheet Then
                AppHost.ActiveDataFactory.GetActiveForm().AddNoteSelection = True
                ProcDataHelpers.SetStatusMessage(StringTable.ReadString(1446511), True, True)
                ' Layout is held back while every range is filled, then resumed below.
                AppHost.ActiveDataFactory.GetActiveForm().SheetPanel().SuspendLayout()
                Dim num7 As Integer = 0
                For num4 As Integer = num7 To Me.LastIndex
                    selectionRange = Me.Ranges(num4)
                    ' These bounds are 1-based and inclusive: Row 4 with RowCount 3 gives rows 5
                    ' to 7.
                    isBorders = isBorders Or SheetFileHelpers.FillUnlockedColumns(selectionRange.Row + 1,
                        selectionRange.Row + selectionRange.RowCount,
                        selectionRange.Column + 1,
                        selectionRange.Column + selectionRange.ColumnCount,
                        False)
                Next num4
                If isBorders Then
                    Dim num8 As Integer = 0
                    For num3 As Integer = num8 To Me.LastIndex
                        selectionRange = Me.Ranges(num3)
                        ' The loop stops at the first range for which this returns True.
                        If FilterEvaluator.TryApplyRowChanges(selectionRange.Row + 1,
                            selectionRange.Row + selectionRange.RowCount,
                            selectionRange.Column + 1,
                            selectionRange.Column +
                            selectionRange.ColumnCount, False, True) Then
                            Exit For
                        End If
                    Next num3
                End If
                AppHost.ActiveDataFactory.GetActiveForm().AddNoteSelection = False
                AppHost.ActiveDataFactory.GetActiveForm().SheetPanel().ResumeLayout()
            Else
                Cursor.Current = Cursors.WaitCursor
                Dim tmpValue As Object = Nothing
                Dim num6 As Integer = 0
                Dim num9 As Integer = 0
                For num5 As Integer = num6 To Me.LastIndex
                    selectionRange = Me.Ranges(num5)
                    Dim num10 As Integer = 1
                    Dim rowCount As Integer = selectionRange.RowCount
                    ' The counters are 1-based offsets: cell (Row + r - 1, Column + c - 1) for r
                    ' in 1..RowCount.
                    For num9 = num10 To rowCount
                        Dim num11 As Integer = 1
                        Dim columnCount As Integer = selectionRange.ColumnCount
                        For num6 = num11 To columnCount
                            Me.sheet.SetValue(
                                selectionRange.Row + num9 -
                                1, selectionRange.Column +
                                   num6 - 1, tmpValue)
                        Next num6
                    Next num9
                Next num5
            End If
            Me.isDone = True
            Return True
        End If
        Return False
    End Function

    Protected Overrides Function SaveUndoState() As Boolean
        If Not Me.isDone Then
            ' SelectionCount 0 gives -1, which leads to the warning below.
            Me.LastIndex = Me.sheet.SelectionCount - 1
            Me.Ranges = New CellRange(Me.LastIndex) {}
            Me.activeCell =
                Me.sheet.ActiveCell
            Dim num2 As Integer = 0
            For num As Integer = num2 To Me.LastIndex
                ' Each index takes its own selection, or the active cell when there is none.
                Me.Ranges(num) =
                    FormatParser.GetSelectionOrActiveCell(Me.sheet,
                       num)
            Next num
            FormatParser.RemoveLockedColumns(Me.LastIndex,
                Me.Ranges, Me.isMainSheet)
            ' No range is left once locked columns are taken out, so the user is warned and
            ' nothing is cleared.
            If Me.LastIndex = -1 Then
                MessageBox.Show(StringTable.ReadString(1446653), StringTable.ReadString(1446933),
                    MessageBoxButtons.OK)
                Return False
            End If
            ReDim Me.savedTexts(0 To Me.LastIndex)
            Dim num3 As Integer = 0
            For num As Integer = num3 To Me.LastIndex
                If Me.isMainSheet Then
                    FormatParser.NormalizeRange(Me.sheet,
                        Me.Ranges(num), True)
                Else
                    FormatParser.NormalizeRange(Me.sheet,
                        Me.Ranges(num), False)
                End If
                If Me.Ranges(num) IsNot Nothing Then
                    If Me.Ranges(num) _
                        .IsValidRange(Me.sheet, False) Then
                        ' The index is appended to the name so each range gets its own saved
                        ' export.
                        Me.savedTexts(num) =
                            SheetFileHelpers.ExportRangeToTempFile(
                                Me.sheet,
                                Me.Ranges(num),
                                 StringTable.ReadString(1446954) & num)
                        ' An empty export aborts the whole action before any cell is cleared.
                        If Me.savedTexts(num) =
                           "" Then
                            Return False
                        End If
                    End If
                End If
            Next num
            Return True
        End If
        ' On a redo the state captured the first time is kept as it is.
        Return True
    End Function

    Public Overrides Function Undo(ByVal sender As Object) As Boolean
        Dim selectionRange As CellRange
        AppHost.ActiveDataFactory.GetActiveForm().AddNoteSelection = True
        Me.sheet.SetActiveCell(
            Me.activeCell.Row.Index,
            Me.activeCell.Column.Index)
        Me.sheet.Models.Selection.ClearSelection()
        Dim num2 As Integer = 0
        For num As Integer = num2 To Me.LastIndex
            selectionRange = Me.Ranges(num)
            ProcDataHelpers.SelectSheetRange(Me.sheet, selectionRange.Row,
                selectionRange.Column, selectionRange.RowCount,
                selectionRange.ColumnCount)
        Next num
        Dim num5 As Integer = 0
        For num3 As Integer = num5 To Me.LastIndex
            selectionRange = Me.Ranges(num3)
            If selectionRange.IsValidRange(Me.sheet, False) Then
                ' Ranges that were not valid when saved keep Nothing here, and in Visual Basic
                ' Nothing equals "", so they are skipped.
                If Me.savedTexts(num3) <> "" Then
                    SheetFileHelpers.PasteTextToRange(Me.sheet,
                        Me.Ranges(num3),
                       Me.savedTexts(num3), False)
                End If
            Else
                ' An invalid range stops the restore, and later ranges are not pasted back.
                AppHost.ActiveDataFactory.GetActiveForm().AddNoteSelection = False
                Return False
            End If
        Next num3
        If Me.isMainSheet Then
            Dim num6 As Integer = 0
            For num3 As Integer = num6 To Me.LastIndex
                selectionRange = Me.Ranges(num3)
                If FilterEvaluator.TryApplyRowChanges(selectionRange.Row + 1,
                    selectionRange.Row + selectionRange.RowCount,
                    selectionRange.Column + 1,
                    selectionRange.Column + selectionRange.ColumnCount,
                    False, True) Then
                    Exit For
                End If
            Next num3
        End If
        AppHost.ActiveDataFactory.GetActiveForm().AddNoteSelection = False
        Return True
    End Function

    Public Overrides Function ToString() As String
        Return StringTable.ReadString(1446959)
    End Function
End Class
End Namespace
