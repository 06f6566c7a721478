Namespace ZENDEZO
''' <summary>
''' The group-by dialog of the data window: every data column with a check for the columns that
''' group the rows. OK marks the newly checked columns as group-by columns and clears the
''' unchecked ones, each through the same undoable change that EditGroupByColumn makes for one
''' column.
''' </summary>
Public NotInheritable Class GroupByFrm

    Public Sub New()
        InitializeComponent()
    End Sub

    Friend Sub Show_GroupBy_System_DialogBox(ByRef owner As Form)
        Dim grid As GrdFrm = Reporting.AppHost.ActiveDataFactory.GetActiveForm()
        Dim col As Integer
        Dim wasGrouped() As Boolean
        ReDim wasGrouped(GlobalSettings.FirstRowIndex)

        ' Grouping is applied first so that _groupBy lists the columns that group the rows now.
        ProcDataHelpers.ApplyGrouping(Enums.PanelKind.InputData, True, False, grid._groupBy)
        Cursor.Current = Cursors.Default
        ColumnList.Items.Clear()
        For col = 1 To GlobalSettings.FirstRowIndex
            wasGrouped(col) = grid._groupBy.NumGroupByColumns > 0 AndAlso grid._groupBy.inGroupByColumns.Contains(col)
            ColumnList.Items.Add(GlobalSettings.ColumnNames(col) & "", wasGrouped(col))
        Next

        If ShowDialog(owner) = DialogResult.OK Then
            ' Each added column gets the next group index, as EditGroupByColumn gives one column.
            Dim maxIndex As Integer = grid._groupBy.MaxIndexValue
            For col = 1 To GlobalSettings.FirstRowIndex
                Dim isGrouped As Boolean = ColumnList.GetItemChecked(col - 1)
                If isGrouped <> wasGrouped(col) Then
                    Dim varRec As Reporting.AppEnums.VarInfoType
                    If isGrouped Then
                        varRec.GroupBy = StringTable.ReadString(202321) & If(maxIndex > 0, StringTable.ReadString(49839) & CStr(maxIndex + 1) & StringTable.ReadString(37224), "")
                        maxIndex += 1
                    Else
                        varRec.GroupBy = ""
                    End If
                    grid.PreviewSpread.UndoManager.PerformUndoAction(New RangeUndoAction(Reporting.AppEnums.SettingKey.Eight, col, varRec))
                End If
            Next
        End If
        Dispose()
    End Sub

    Private Sub OnOkClick(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_OK.Click
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub OnCancelClick(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Cancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

End Class
End Namespace
