''' <summary>
''' Edit > Undo in the data window after typing and after deleting a variable, run as the Edit
''' menu's handler runs them (ExecuteEditCommand 9 for Undo, 4 for Delete), and while a cell is
''' edited.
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

End Class
