''' <summary>
''' Edit > Undo in the data window after typing and after deleting a variable, run as the Edit
''' menu's handler runs them (ExecuteEditCommand 9 for Undo, 4 for Delete).
''' </summary>
Public Class DataDialogsTests

    ''' <summary>
    ''' The user types 42.5 over the 3 in row 2 of variable 1 and leaves the cell: Edit > Undo gives
    ''' the 3 back, since leaving the cell ends the edit session (OnFormStateLoad on EditModeOff).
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

    ''' <summary>Types text into a cell through the grid's editor and leaves the cell with Enter.</summary>
    Private Shared Sub TypeValue(ByVal grd As ZENDEZO.GrdFrm, ByVal row As Integer, ByVal column As Integer, ByVal text As String)
        grd.Sheet.SetActiveCell(row, column)
        grd.PreviewSpread.StartCellEditing(text.Substring(0, 1), True)
        grd.PreviewSpread.EditingControl.Text = text
        grd.PreviewSpread.StopCellEditing()
    End Sub

End Class
