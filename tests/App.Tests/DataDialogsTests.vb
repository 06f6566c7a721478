''' <summary>
''' Edit > Undo in the data window after typing and after deleting a variable, run as the Edit
''' menu's handler runs them (ExecuteEditCommand 9 for Undo, 4 for Delete), and while a cell is
''' edited; and the data dialogs' buttons and lists as the user works them: variable selection,
''' value label lists, the filter.
''' </summary>
Public Class DataDialogsTests

    ''' <summary>
    ''' The user types 42.5 over the 3 in row 2 of variable 1 and leaves the cell: Edit > Undo gives
    ''' the 3 back, since the grid taking the focus back from its editor ends the edit session
    ''' (OnFormStateLoad on the grid's GotFocus).
    ''' </summary>
    <Fact>
    Public Sub UndoAfterTypingGivesTheOldValueBack()
        Dim grd As ZENDEZO.GrdFrm = ProcedureRun.NewDataFile()
        TypeValue(grd, 1, 0, "3")
        TypeValue(grd, 1, 0, "42.5")
        Assert.Equal(42.5, CDbl(grd.Sheet.GetValue(1, 0)))

        grd.ExecuteEditCommand(9)

        Assert.Equal(3.0, CDbl(grd.Sheet.GetValue(1, 0)))
        grd.Sheet.ClearRange(0, 0, grd.Sheet.RowCount, grd.Sheet.ColumnCount, True)
    End Sub

    ''' <summary>
    ''' After the window's Load (DataMenusTests.LoadedDataWindow), the user types 5 in row 1 of X4
    ''' and then 8 in row 3 of X5: Edit > Undo empties the cell typed last and leaves the first, and
    ''' Edit > Redo (ExecuteEditCommand 33) puts the 8 back. The Load wires the undo list's refresh,
    ''' which names the edited cell.
    ''' </summary>
    <Fact>
    Public Sub UndoAfterTypingInTwoCellsTakesBackTheLastAndRedoPutsItBack()
        Dim grd As ZENDEZO.GrdFrm = DataMenusTests.LoadedDataWindow()
        TypeValue(grd, 0, 3, "5")
        TypeValue(grd, 2, 4, "8")

        grd.ExecuteEditCommand(9)
        Assert.Equal(5.0, CDbl(grd.Sheet.GetValue(0, 3)))
        Assert.Null(grd.Sheet.GetValue(2, 4))

        grd.ExecuteEditCommand(33)
        Assert.Equal(8.0, CDbl(grd.Sheet.GetValue(2, 4)))
        Assert.Equal(5.0, CDbl(grd.Sheet.GetValue(0, 3)))
        grd.Dispose()
    End Sub

    ''' <summary>
    ''' With no filter defined, deleting variable 2 moves variable 3 into its place and leaves the
    ''' deletion as the step Edit > Undo takes back.
    ''' </summary>
    <Fact>
    Public Sub DeletingAVariableMovesTheNextIntoItsPlaceAsOneUndoStep()
        Dim grd As ZENDEZO.GrdFrm = ProcedureRun.NewDataFile()
        TypeValue(grd, 0, 1, "7")
        TypeValue(grd, 0, 2, "9")
        Dim steps As Integer = grd.PreviewSpread.UndoManager.UndoList.Count

        ' The user selects the whole of variable 2 and chooses Edit > Delete.
        grd.Sheet.Models.Selection.ClearSelection()
        ProcDataHelpers.SelectSheetRange(grd.Sheet, -1, 1, 1, 1)
        grd.ExecuteEditCommand(4)

        Assert.Equal(4, GlobalSettings.FirstRowIndex)
        Assert.Equal(9.0, CDbl(grd.Sheet.GetValue(0, 1)))
        Assert.Equal(steps + 1, grd.PreviewSpread.UndoManager.UndoList.Count)
        Assert.IsType(Of ColumnFormatUndoAction)(grd.PreviewSpread.UndoManager.UndoList(steps))
        grd.Sheet.ClearRange(0, 0, grd.Sheet.RowCount, grd.Sheet.ColumnCount, True)
    End Sub

    ''' <summary>
    ''' With a typed value to undo, the user starts typing in a cell of the variable-information grid:
    ''' the toolbar's Undo and Redo are off while the cell is edited (OnEditStarted on the grid's
    ''' EditModeOn), and Undo is on again once Escape ends the edit (OnEditEnded on EditModeOff).
    ''' </summary>
    <Fact>
    Public Sub UndoIsOffWhileAVariableInformationCellIsEditedAndOnAfter()
        Dim grd As ZENDEZO.GrdFrm = ProcedureRun.NewDataFile()
        TypeValue(grd, 0, 0, "5")
        grd.PreviewSheet.SetActiveCell(1, 0)

        grd.Spread.StartCellEditing("a", True)
        Assert.False(grd.GetToolButtonFour().Enabled)
        Assert.False(grd.GetToolButtonFive().Enabled)

        grd.Spread.CancelCellEditing()
        Assert.True(grd.GetToolButtonFour().Enabled)
        Assert.True(grd.Menu_Edit_Undo.Enabled)
        grd.Sheet.ClearRange(0, 0, grd.Sheet.RowCount, grd.Sheet.ColumnCount, True)
    End Sub

    ''' <summary>
    ''' The variable selection dialog as a panel's variable box opens it (VarSelFrm.PromptForVariable,
    ''' several variables allowed): the user picks X2 to X4 in the available list and moves them with
    ''' the move button, picks X4 in the selected list and moves it to the top, and presses OK; the
    ''' box gets the selected list in its order. The lists paint their rows with the blank check-box
    ''' icons, which is where their painting stops.
    ''' </summary>
    <Fact>
    Public Sub VariableDialogMovesThePickedVariablesAndOrdersThem()
        Dim grd As ZENDEZO.GrdFrm = ProcedureRun.NewDataFile()
        Dim chosen As String = ""
        Dim moved, reordered As String()
        ProcedureRun.WithDialog(Of ZENDEZO.VarSelFrm)(
            Sub() ZENDEZO.VarSelFrm.PromptForVariable(chosen, True, False, "", "", grd),
            Sub(dialog)
                For Each row As Integer In {1, 2, 3}
                    dialog.SelectionListBox.SetSelected(row, True)
                Next
                dialog.CloseButton.PerformClick()
                moved = dialog.SecondaryListBox.Items.Cast(Of String)().ToArray()
                dialog.SecondaryListBox.ClearSelected()
                dialog.SecondaryListBox.SetSelected(2, True)
                dialog.ResetButton.PerformClick()
                reordered = dialog.SecondaryListBox.Items.Cast(Of String)().ToArray()
                dialog.SecondaryButton.PerformClick()
            End Sub,
            Function(dialog) dialog.SelectionListBox.Items.Count > 0)

        Assert.Equal({"X2", "X3", "X4"}, moved)
        Assert.Equal({"X4", "X2", "X3"}, reordered)
        Assert.Equal("X4,X2,X3", chosen)
    End Sub

    ''' <summary>
    ''' The variable dialog's lists keep its sheet on the variables they select when they repaint
    ''' without the focus, which Mono paints with the Selected state alone: X1, picked in the
    ''' available list with its sheet column selected (as the focused list's paint does), keeps the
    ''' column; X2, moved with X3 and picked in the selected list, gets its column. A paint that stops
    ''' at the blank icon leaves the list hidden, so each list is shown before it repaints.
    ''' </summary>
    <Fact>
    Public Sub VariableDialogsListsKeepTheSheetOnTheirSelectedRowsWithoutTheFocus()
        Dim grd As ZENDEZO.GrdFrm = ProcedureRun.NewDataFile()
        Dim chosen As String = ""
        Dim keptX1, selectedX2 As Boolean
        ProcedureRun.WithDialog(Of ZENDEZO.VarSelFrm)(
            Sub() ZENDEZO.VarSelFrm.PromptForVariable(chosen, True, False, "", "", grd),
            Sub(dialog)
                Dim sheet As FarPoint.Win.Spread.Model.DefaultSheetSelectionModel = dialog.SelectionSheet.Models.Selection
                dialog.SelectionListBox.SetSelected(0, True)
                ProcDataHelpers.SelectSheetRange(dialog.SelectionSheet, -1, 0, -1, 1)
                dialog.SelectionListBox.Visible = True
                dialog.SelectionListBox.Refresh()
                keptX1 = sheet.IsSelected(0, 0)
                dialog.SelectionListBox.ClearSelected()
                For Each row As Integer In {1, 2}
                    dialog.SelectionListBox.SetSelected(row, True)
                Next
                dialog.CloseButton.PerformClick()
                dialog.SecondaryListBox.ClearSelected()
                sheet.ClearSelection()
                dialog.SecondaryListBox.SetSelected(0, True)
                dialog.SecondaryListBox.Visible = True
                dialog.SecondaryListBox.Refresh()
                selectedX2 = sheet.IsSelected(0, 1)
                dialog.PrimaryButton.PerformClick()
            End Sub,
            Function(dialog) dialog.SelectionListBox.Items.Count > 0)

        Assert.True(keptX1, "X1's column after the available list's repaint")
        Assert.True(selectedX2, "X2's column after the selected list's repaint")
    End Sub

    ''' <summary>
    ''' Data > Value Labels > List Manager (ValueLabelFrm in its list mode) over a data file with the
    ''' lists Sex and Grade: picking Grade shows its value and label in the grid; the copy button adds
    ''' a numbered copy of it to the list and to the file's lists, and the delete button, answered Yes,
    ''' takes Sex out of both.
    ''' </summary>
    <Fact>
    Public Sub ValueLabelListManagerAddsACopyAndRemovesAList()
        Dim grd As ZENDEZO.GrdFrm = ProcedureRun.NewDataFile()
        GlobalSettings.CurrentFileInfoType.Name = New String(10) {}
        Dim lists(2) As AppEnums.ValueLabelListType
        lists(1) = New AppEnums.ValueLabelListType With {.Name = "Sex", .NumValueLabels = 2, .Values = {"", "1", "2"}, .Labels = {"", "Male", "Female"}}
        lists(2) = New AppEnums.ValueLabelListType With {.Name = "Grade", .NumValueLabels = 1, .Values = {"", "1"}, .Labels = {"", "A"}}
        grd._exportOptions.Lists = lists
        grd._exportOptions.Count = 2
        Dim shown As String = ""
        Dim added, removed As String()
        Dim manager As New ZENDEZO.ValueLabelFrm(grd)
        ProcedureRun.WithDialog(Of ZENDEZO.ValueLabelFrm)(
            Sub() manager.ShowDialog(),
            Sub(dialog)
                dialog.ItemList.SelectedIndex = 1
                shown = CStr(dialog.DataSheet.GetValue(0, 0)) & "=" & CStr(dialog.DataSheet.GetValue(0, 1))
                dialog.SaveButton.PerformClick()
                added = dialog.ItemList.Items.Cast(Of String)().ToArray()
                dialog.ItemList.SelectedIndex = 0
                ProcedureRun.AnswerFirstButton(Sub() dialog.CancelButton.PerformClick())
                removed = dialog.ItemList.Items.Cast(Of String)().ToArray()
                dialog.SecondButton.PerformClick()
            End Sub)
        manager.Dispose()

        Assert.Equal("1=A", shown)
        Assert.Equal({"Sex", "Grade", "1Grade"}, added)
        Assert.Equal({"Grade", "1Grade"}, removed)
        Assert.Equal(2, grd._exportOptions.Count)
        Assert.Equal({"Grade", "1Grade"}, {grd._exportOptions.Lists(1).Name, grd._exportOptions.Lists(2).Name})
    End Sub

    ''' <summary>
    ''' Data > Filter > Edit with no condition yet (GrdFrm.EditFilter -1 adds one typed condition):
    ''' the user types X1 > 2 into the condition's box and the condition list shows it.
    ''' </summary>
    <Fact>
    Public Sub FilterDialogListsTheConditionTheUserTypes()
        Dim grd As ZENDEZO.GrdFrm = ProcedureRun.NewDataFile()
        Dim listed As String = ""
        ProcedureRun.WithDialog(Of ZENDEZO.FilterEditFrmNew)(
            Sub() grd.EditFilter(-1, grd),
            Sub(dialog)
                dialog.NotesBox.Text = "X1 > 2"
                listed = CStr(dialog.OptionsListBox.SelectedItem)
                dialog.ActionButton.PerformClick()
            End Sub)

        Assert.Equal("X1 > 2", listed)
    End Sub

    ''' <summary>
    ''' Data > Transformations > Edit on X1, which has a transform (GrdFrm.EditTransform opens the
    ''' transform editor): the user types X1*2+1 in the formula box; the formula menu's Undo item,
    ''' the one on Ctrl+Z, takes it back, and its Redo item, on Ctrl+Y, puts it back.
    ''' </summary>
    <Fact>
    Public Sub TransformEditorsUndoItemOnCtrlZTakesBackTheTypingAndRedoPutsItBack()
        Dim grd As ZENDEZO.GrdFrm = ProcedureRun.NewDataFile()
        grd.PreviewSheet.SetValue(6, 0, "X1*2")
        Dim undoText, undone, redone As String
        ProcedureRun.WithDialog(Of ZENDEZO.TransformEditFrm)(
            Sub() grd.EditTransform(1, 0),
            Sub(dialog)
                Dim items = dialog.FormulaMenu.Items.OfType(Of System.Windows.Forms.ToolStripMenuItem)()
                Dim undoItem = items.First(Function(i) i.ShortcutKeys = (System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z))
                Dim redoItem = items.First(Function(i) i.ShortcutKeys = (System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y))
                undoText = undoItem.Text
                dialog.DescriptionBox.Select(dialog.DescriptionBox.TextLength, 0)
                dialog.DescriptionBox.SelectedText = "X1*2+1"
                undoItem.PerformClick()
                undone = dialog.DescriptionBox.Text
                redoItem.PerformClick()
                redone = dialog.DescriptionBox.Text
                dialog.Close()
            End Sub)
        grd.PreviewSheet.SetValue(6, 0, Nothing)

        Assert.Equal("Undo", undoText)
        Assert.Equal("", undone)
        Assert.Equal("X1*2+1", redone)
    End Sub

    ''' <summary>
    ''' Types text into a cell through the grid's editor and leaves the cell with Enter; the grid
    ''' takes the focus back from the closed editor.
    ''' </summary>
    Private Shared Sub TypeValue(ByVal grd As ZENDEZO.GrdFrm, ByVal row As Integer, ByVal column As Integer, ByVal text As String)
        grd.Sheet.SetActiveCell(row, column)
        grd.PreviewSpread.StartCellEditing(text.Substring(0, 1), True)
        grd.PreviewSpread.EditingControl.Text = text
        grd.PreviewSpread.StopCellEditing()
        ProcedureRun.RaiseControlEvent(grd.PreviewSpread, "OnGotFocus", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Data > Filter > Edit (FilterEditFrmNew.ShowFilterDialog): closed with Cancel it answers False and
    ''' closed with OK it answers True, so a caller can tell a cancelled dialog from an accepted one.
    ''' </summary>
    <Fact>
    Public Sub FilterDialogAnswersFalseOnCancelAndTrueOnOk()
        Dim grd As ZENDEZO.GrdFrm = ProcedureRun.NewDataFile()
        Dim cancelled As Boolean = True
        Dim accepted As Boolean = False
        ProcedureRun.WithDialog(Of ZENDEZO.FilterEditFrmNew)(
            Sub() cancelled = New ZENDEZO.FilterEditFrmNew().ShowFilterDialog(grd._groupByDefinition.FilterValue, 0, grd),
            Sub(dialog) dialog.ActionButton.PerformClick())
        ProcedureRun.WithDialog(Of ZENDEZO.FilterEditFrmNew)(
            Sub() accepted = New ZENDEZO.FilterEditFrmNew().ShowFilterDialog(grd._groupByDefinition.FilterValue, 0, grd),
            Sub(dialog) dialog.CancelButton.PerformClick())

        Assert.False(cancelled)
        Assert.True(accepted)
    End Sub

End Class
