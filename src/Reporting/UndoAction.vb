' Defines two undo commands for the Spread grid of the active form, which each reach through
' AppHost.ActiveDataFactory.GetActiveForm(). Both follow the same order. PerformUndoAction first
' calls SaveUndoState, which takes a snapshot only while bPerformed is False. It then applies the
' change and sets bPerformed, so later calls reuse that first snapshot. Undo reselects the saved
' ranges, switches the form's _dataProcessor to Read and reverts the change. FontChangeUndoAction
' applies a given font and fore color to selected columns and later restores each column's earlier
' values, while RemoveRowUndoAction inserts columns after the selection and deletes them again.
Imports FarPoint.Win.Spread.UndoRedo
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model

Namespace Reporting
''' <summary>
''' An undo command for Column Font Change Actions
''' </summary>
Friend NotInheritable Class FontChangeUndoAction
    Inherits FarPoint.Win.Spread.UndoRedo.UndoAction

    ''' <summary>
    ''' Set after the first successful perform, so SaveUndoState keeps the original snapshot instead
    ''' of capturing the already changed sheet.
    ''' </summary>
    Dim bPerformed As Boolean = False
    ''' <summary>
    ''' Upper bound of vSelections, one less than the sheet's SelectionCount at capture time.
    ''' </summary>
    Dim oldSelectionIndex As Integer
    Dim vSelections() As FarPoint.Win.Spread.Model.CellRange
    ''' <summary>
    ''' Saved fonts, one per column across all selections in selection order; slot 0 is never
    ''' written because the index is incremented before each use.
    ''' </summary>
    Dim arySelectionFont() As System.Drawing.Font
    ''' <summary>
    ''' Fore colors saved in step with arySelectionFont, using the same index for the same column.
    ''' </summary>
    Dim arySelectionForeColor() As System.Drawing.Color
    ''' <summary>
    ''' Total number of columns across all saved selections, used to size the saved font and color
    ''' arrays.
    ''' </summary>
    Dim nCellCount As Integer
    ''' <summary>
    ''' Running cursor shared by SaveUndoState and Undo; both walk selections and columns in the
    ''' same order, so each column maps to the same slot.
    ''' </summary>
    Dim nArrayIndex As Integer
    ''' <summary>
    ''' The new font and color that PerformUndoAction applies to every saved column.
    ''' </summary>
    Dim gotFont As System.Drawing.Font
    Dim gotForeColor As System.Drawing.Color

    ''' <summary>
    ''' constructor for creating the undo font change command
    ''' </summary>
    Public Sub New(ByVal Font As System.Drawing.Font, ByVal ForeColor As System.Drawing.Color)
        MyBase.New()
        gotFont = Font
        gotForeColor = ForeColor
    End Sub

    ''' <summary>
    ''' performs the undo
    ''' </summary>
    Public Overrides Function PerformUndoAction(ByVal sender As Object) As Boolean
        Dim t As Integer
        Dim i As Integer

        ' SaveUndoState is called here without parentheses; a False result, such as a column whose
        ' font cannot be resolved, makes the perform do nothing.
        If SaveUndoState = True Then
            'NOTE: Set Active Cell and clear selection for undo. Otherwise there is a selected range that cannot be erased.
            AppHost.ActiveDataFactory.GetActiveForm().Sheet.SetActiveCell(0, vSelections(0).Column)
            FilterEvaluator.EnsureActiveRowVisible()
            AppHost.ActiveDataFactory.GetActiveForm().Sheet.Models.Selection.ClearSelection()
            ' Selects the saved columns again, passing -1 for row and row count exactly as Undo
            ' does.
            For t = 0 To oldSelectionIndex
                ProcDataHelpers.SelectSheetRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, -1, vSelections(t).Column, -1, vSelections(t).ColumnCount)
            Next

            ' The data processor is set to Read before column styles change; Undo follows the same
            ' order before restoring.
            AppHost.ActiveDataFactory.GetActiveForm()._dataProcessor = AppEnums.DataProcessor.Read
            For i = 0 To oldSelectionIndex
                ' Styles the whole column block from Column to Column + ColumnCount - 1; for
                ' Column 2 and ColumnCount 3 that is columns 2 through 4.
                AppHost.ActiveDataFactory.GetActiveForm().Sheet.Columns(vSelections(i).Column, vSelections(i).Column + vSelections(i).ColumnCount - 1).Font = gotFont
                AppHost.ActiveDataFactory.GetActiveForm().Sheet.Columns(vSelections(i).Column, vSelections(i).Column + vSelections(i).ColumnCount - 1).ForeColor = gotForeColor
            Next
            bPerformed = True
            Return True
        End If
        Return False
    End Function

    Protected Overrides Function SaveUndoState() As Boolean
        If (bPerformed = False) Then
            If Not (AppHost.ActiveDataFactory.GetActiveForm().Sheet Is Nothing) Then

                ' Captures how many selections exist now; the change later applies to these ranges
                ' only.
                oldSelectionIndex = AppHost.ActiveDataFactory.GetActiveForm().Sheet.SelectionCount - 1
                ReDim vSelections(oldSelectionIndex)

                nCellCount = 0
                Dim i As Integer
                Dim j As Integer
                Dim k As Integer
                For i = 0 To oldSelectionIndex
                    ' Each selection, or the active cell when there is none, is normalized before
                    ' its ColumnCount is summed, so nCellCount counts exactly the columns later
                    ' restored.
                    vSelections(i) = FormatParser.GetSelectionOrActiveCell(AppHost.ActiveDataFactory.GetActiveForm().Sheet, i)
                    FormatParser.NormalizeRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, vSelections(i), False)
                    nCellCount = nCellCount + vSelections(i).ColumnCount
                Next
                ' ReDim takes an upper bound, so the arrays get nCellCount + 1 slots; with
                ' selections of 2 and 1 columns, nCellCount is 3 and slots 1 to 3 are filled.
                ReDim arySelectionFont(nCellCount)
                ReDim arySelectionForeColor(nCellCount)
                nArrayIndex = 0
                For j = 0 To oldSelectionIndex
                    If Not (vSelections(j) Is Nothing) Then
                        For k = 0 To vSelections(j).ColumnCount - 1
                            nArrayIndex = nArrayIndex + 1
                            ' A column without its own font is saved with the preview spread's
                            ' font and color instead.
                            If Not (AppHost.ActiveDataFactory.GetActiveForm().Sheet.Columns(vSelections(j).Column + k).Font Is Nothing) Then
                                arySelectionFont(nArrayIndex) = AppHost.ActiveDataFactory.GetActiveForm().Sheet.Columns(vSelections(j).Column + k).Font
                                arySelectionForeColor(nArrayIndex) = AppHost.ActiveDataFactory.GetActiveForm().Sheet.Columns(vSelections(j).Column + k).ForeColor
                            Else
                                arySelectionFont(nArrayIndex) = AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.Font
                                arySelectionForeColor(nArrayIndex) = AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.ForeColor
                            End If
                            ' If even the fallback font is Nothing the capture fails, and
                            ' PerformUndoAction then does nothing.
                            If arySelectionFont(nArrayIndex) Is Nothing Then Return False
                        Next

                    End If
                Next
            End If

        End If
        ' Also reached when a snapshot already exists or the sheet is Nothing, so both cases count
        ' as success.
        Return True
    End Function

    Public Overrides Function Undo(ByVal sender As Object) As Boolean
        Dim t As Integer
        Dim i As Integer
        Dim j As Integer
        AppHost.ActiveDataFactory.GetActiveForm().Sheet.SetActiveCell(0, vSelections(0).Column)
        FilterEvaluator.EnsureActiveRowVisible()
        AppHost.ActiveDataFactory.GetActiveForm().Sheet.Models.Selection.ClearSelection()
        For t = 0 To oldSelectionIndex
            ProcDataHelpers.SelectSheetRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, -1, vSelections(t).Column, -1, vSelections(t).ColumnCount)
        Next
        AppHost.ActiveDataFactory.GetActiveForm()._dataProcessor = AppEnums.DataProcessor.Read
        ' Restarts the cursor so the traversal below reads the slots in the order SaveUndoState
        ' filled them.
        nArrayIndex = 0
        For i = 0 To oldSelectionIndex

            ' An invalid range stops the restore with False; columns of earlier selections have
            ' already been reset by then.
            If vSelections(i).IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, False) Then
                For j = 0 To vSelections(i).ColumnCount - 1
                    nArrayIndex = nArrayIndex + 1
                    ' An empty slot falls back to the preview spread's font and color, as capture
                    ' did.
                    If Not arySelectionFont(nArrayIndex) Is Nothing Then
                        AppHost.ActiveDataFactory.GetActiveForm().Sheet.Columns(vSelections(i).Column + j).Font = arySelectionFont(nArrayIndex)
                        AppHost.ActiveDataFactory.GetActiveForm().Sheet.Columns(vSelections(i).Column + j).ForeColor = arySelectionForeColor(nArrayIndex)
                    Else
                        AppHost.ActiveDataFactory.GetActiveForm().Sheet.Columns(vSelections(i).Column + j).Font = AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.Font
                        AppHost.ActiveDataFactory.GetActiveForm().Sheet.Columns(vSelections(i).Column + j).ForeColor = AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.ForeColor
                    End If
                Next
            Else
                Return False
            End If
        Next
        Return True
    End Function

    Public Overrides Function ToString() As String
        ' Describes the action with a string-table entry.
        Return StringTable.ReadString(1448203)
    End Function

End Class

''' <summary>
''' An undo command for Insert Cells Actions
''' </summary>
Friend NotInheritable Class RemoveRowUndoAction
    Inherits FarPoint.Win.Spread.UndoRedo.UndoAction

    ''' <summary>
    ''' Same role as in the font action: once True, SaveUndoState keeps the first snapshot.
    ''' </summary>
    Dim bPerformed As Boolean = False
    ''' <summary>
    ''' Range after whose first column columns are inserted and later removed; SaveUndoState builds
    ''' it differently for each view kind.
    ''' </summary>
    Dim vSelection As FarPoint.Win.Spread.Model.CellRange
    ''' <summary>
    ''' Cell made active again before both the perform and the undo.
    ''' </summary>
    Dim activecell As FarPoint.Win.Spread.Cell


    ''' <summary>
    ''' performs the undo
    ''' </summary>
    Public Overrides Function PerformUndoAction(ByVal sender As Object) As Boolean
        ' Unlike the font action, SaveUndoState is called with parentheses here; the effect is the
        ' same.
        If SaveUndoState() = True Then
            AppHost.ActiveDataFactory.GetActiveForm().Sheet.SetActiveCell(activecell.Row.Index, activecell.Column.Index)
            AppHost.ActiveDataFactory.GetActiveForm().Sheet.Models.Selection.ClearSelection()
            ProcDataHelpers.SelectSheetRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, vSelection.Row, vSelection.Column, vSelection.RowCount, vSelection.ColumnCount)
            AppHost.ActiveDataFactory.GetActiveForm()._dataProcessor = AppEnums.DataProcessor.Read
            Dim dataloaded As Boolean = AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag
            ' Inserts ColumnCount columns just after the range's first column; for Column 4 and
            ' ColumnCount 2 that adds columns at 5 and 6, the block Undo deletes.
            AppHost.ActiveDataFactory.GetActiveForm().AddSpreadColumns(vSelection.Column + 1, vSelection.ColumnCount)
            ' Clears the pending group-by refresh flag right after the insert.
            AppHost.ActiveDataFactory.GetActiveForm()._groupByDefinition.IsRefreshPending = False

            ' Returns focus to the preview spread; the result is not used.
            Dim b As Boolean = AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.Focus()
            bPerformed = True
            Return True
        End If
        Return False
    End Function

    Protected Overrides Function SaveUndoState() As Boolean
        If (bPerformed = False) Then
            ' Normal view: capture the sheet's own active cell and normalized selection.
            If (AppHost.ActiveDataFactory.GetActiveForm()._activeViewKind = AppEnums.ActiveTarget.Normal) Then
                activecell = AppHost.ActiveDataFactory.GetActiveForm().Sheet.ActiveCell
                vSelection = FormatParser.GetSelectionOrActiveCell(AppHost.ActiveDataFactory.GetActiveForm().Sheet, 0)
                FormatParser.NormalizeRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, vSelection, False)
            ElseIf (AppHost.ActiveDataFactory.GetActiveForm()._activeViewKind = AppEnums.ActiveTarget.Disabled) Then
                ' Disabled view: the selection comes from GetSheetView() and is reshaped into a
                ' range with row -1, row count 1 and the same columns; the active cell becomes row
                ' 0 of its first column.
                vSelection = FormatParser.GetSelectionOrActiveCell(AppHost.ActiveDataFactory.GetActiveForm().GetSheetView(), 0)
                vSelection = New FarPoint.Win.Spread.Model.CellRange(-1, vSelection.Column, 1, vSelection.ColumnCount)
                FormatParser.NormalizeRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, vSelection, False)
                activecell = AppHost.ActiveDataFactory.GetActiveForm().Sheet.Cells(0, vSelection.Column)

            ElseIf (AppHost.ActiveDataFactory.GetActiveForm()._activeViewKind = AppEnums.ActiveTarget.Pressed) Then
                ' Pressed view with SplitMode Disabled reads the selection from PreviewSheet and
                ' reshapes it the same way.
                If (AppHost.ActiveDataFactory.GetActiveForm().SplitMode = AppEnums.DataStore.Disabled) Then
                    vSelection = FormatParser.GetSelectionOrActiveCell(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, 0)
                    vSelection = New FarPoint.Win.Spread.Model.CellRange(-1, vSelection.Column, 1, vSelection.ColumnCount)
                    FormatParser.NormalizeRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, vSelection, False)
                    activecell = AppHost.ActiveDataFactory.GetActiveForm().Sheet.Cells(0, vSelection.Column)
                Else
                    ' Otherwise the selection from GetSheetView2() is reshaped using its Row and
                    ' RowCount as the column and column count.
                    vSelection = FormatParser.GetSelectionOrActiveCell(AppHost.ActiveDataFactory.GetActiveForm().GetSheetView2(), 0)
                    vSelection = New FarPoint.Win.Spread.Model.CellRange(-1, vSelection.Row, 1, vSelection.RowCount)
                    FormatParser.NormalizeRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, vSelection, False)
                    activecell = AppHost.ActiveDataFactory.GetActiveForm().Sheet.Cells(0, vSelection.Column)
                End If
            End If
            ' Also returns False when the view kind matches no branch and no range was captured
            ' before.
            If vSelection Is Nothing Then Return False
        End If
        Return True
    End Function

    Public Overrides Function Undo(ByVal sender As Object) As Boolean
        ' Restores the active cell and selection saved at capture before removing the columns.
        AppHost.ActiveDataFactory.GetActiveForm().Sheet.SetActiveCell(activecell.Row.Index, activecell.Column.Index)
        AppHost.ActiveDataFactory.GetActiveForm().Sheet.Models.Selection.ClearSelection()

        ProcDataHelpers.SelectSheetRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, vSelection.Row, vSelection.Column, vSelection.RowCount, vSelection.ColumnCount)

        AppHost.ActiveDataFactory.GetActiveForm()._dataProcessor = AppEnums.DataProcessor.Read

        ' Columns are deleted only while the saved range is still valid for the sheet, using the
        ' same Column + 1 offset as the insert.
        If (vSelection.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, False)) Then
            AppHost.ActiveDataFactory.GetActiveForm().DeleteSpreadColumns(vSelection.Column + 1, vSelection.ColumnCount)
        Else
            Return False
        End If

        Dim b As Boolean = AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.Focus()
        Return True

    End Function

    Public Overrides Function ToString() As String
        ' Picks one of two string-table entries depending on whether more than one column is
        ' involved.
        If vSelection.ColumnCount > 1 Then
            Return StringTable.ReadString(1448240)
        Else : Return StringTable.ReadString(1448269)
        End If
    End Function
End Class
End Namespace
