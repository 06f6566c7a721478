' Dialog for editing the value order of the active grid column's variable: it either leaves the
' order alphabetical or builds a custom list the user can reorder, prune and extend. On each load,
' Formload_Part1 reads the column's stored info into VarCol and VariableInfo, which every later
' handler reuses. PutValueOrderIntoListBox merges the stored order, the current list items and,
' when asked, the column's distinct cell values. OK joins the list back into one string and, if it
' differs from the stored one, applies it to the grid as an undoable action.
Imports Reporting

Namespace ZENDEZO
Public NotInheritable Class ValueOrderFrm

    ''' <summary>
    ''' Guards one-time layout work, so that reloading the same instance refreshes the data without
    ''' re-running ImageFactory.SetupForm or moving the buttons again.
    ''' </summary>
    Dim FormAlreadyLoaded As Boolean = False

    Private VarCol As Integer
    Private VariableInfo As AppEnums.VarInfoType


    Private Sub ValueOrderFrm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        If FormAlreadyLoaded = False Then

            ImageFactory.SetupForm(Me, True)

            ' The insert button overhangs the list box by one pixel on each side, and the delete
            ' button's bottom edge lines up with the list box's bottom.
            Btn_InsertValues.Left = ListBox_ValueOrder.Left - 1
            Btn_InsertValues.Width = ListBox_ValueOrder.Width + 2
            Btn_Delete.Top = ListBox_ValueOrder.Bottom - Btn_Delete.Height + 1

        End If

        ' Runs on every load, so the list always reflects the current active column rather than
        ' the one from an earlier showing.
        Formload_Part1()

        Const Row As Integer = 3

        Dim Frms As AppHost.FormFactory = AppHost.Forms
        Dim GridForm As Form = Frms.GetGrdForm()
        ChartHelpers.AlignFormTo(CType(Row, ChartHelpers.WindowTarget), GridForm, Me)
        Frms.SetGrdForm(CType(GridForm, GrdFrm))

        FormAlreadyLoaded = True

    End Sub

    Private Sub Btn_ValUp_Click(sender As Object, e As EventArgs) Handles Btn_ValUp.Click
        Dim BottomIndex, AboveIndex, SelIndex, k As Integer

        With ListBox_ValueOrder

            ' Each selected item swaps places with the item above it. Indices are taken in
            ' ascending order so that a contiguous block moves as a unit. For example, with items
            ' 3 and 4 selected, item 3 swaps with 2 first, and then item 4 swaps with the old item
            ' 2, which now sits at 3.
            If ChartHelpers.CanMoveSelection(Enums._UpDown.Up, ListBox_ValueOrder) Then

                For k = 1 To .SelectedItems.Count
                    SelIndex = .SelectedIndices(k - 1)
                    AboveIndex = SelIndex - 1
                    ' Copies the upper neighbour to just below the selection and removes the
                    ' original, which amounts to a swap. The selected item ends up at SelIndex -
                    ' 1.
                    .Items.Insert(SelIndex + 1, .Items(AboveIndex))
                    .Items.RemoveAt(AboveIndex)
                Next

                Btn_ValUp.Enabled = ChartHelpers.CanMoveSelection(Enums._UpDown.Up, ListBox_ValueOrder)
                Btn_ValDown.Enabled = True

                BottomIndex = ChartHelpers.GetVisibleBottomIndex(ListBox_ValueOrder)

                ' Scrolls so that the first selected item shows with one row of context above it,
                ' clamped at 0.
                If .SelectedIndices(0) <= .TopIndex Then
                    .TopIndex = SpecialFunctions.Max(.SelectedIndices(0) - 1, 0)
                ElseIf .SelectedIndices(0) > BottomIndex Then
                    .TopIndex = SpecialFunctions.Max(.SelectedIndices(0) - 1, 0)
                End If

            End If

        End With
    End Sub

    Private Sub Btn_ValDown_Click(sender As Object, e As EventArgs) Handles Btn_ValDown.Click
        Dim BottomIndex, LastSelIndex, BelowIndex, SelIndex, k As Integer

        With ListBox_ValueOrder

            If ChartHelpers.CanMoveSelection(Enums._UpDown.Down, ListBox_ValueOrder) Then

                ' This mirrors the Up case. It walks from the last selection upward so that a
                ' block of adjacent selections shifts down without items overtaking each other.
                For k = .SelectedItems.Count To 1 Step -1
                    SelIndex = .SelectedIndices(k - 1)
                    BelowIndex = SelIndex + 1
                    ' Inserting the lower neighbour at SelIndex pushes the selected item to
                    ' SelIndex + 1 and the original neighbour to SelIndex + 2, which is then
                    ' removed.
                    .Items.Insert(SelIndex, .Items(BelowIndex))
                    .Items.RemoveAt(BelowIndex + 1)
                Next

                Btn_ValUp.Enabled = True
                Btn_ValDown.Enabled = ChartHelpers.CanMoveSelection(Enums._UpDown.Down, ListBox_ValueOrder)

                BottomIndex = ChartHelpers.GetVisibleBottomIndex(ListBox_ValueOrder)

                LastSelIndex = .SelectedIndices(.SelectedItems.Count - 1)

                If LastSelIndex >= BottomIndex Then
                    ' Shifts the view down so the last selection is no longer on the bottom
                    ' visible row. With TopIndex 0, BottomIndex 9 and LastSelIndex 9, TopIndex
                    ' becomes 1.
                    .TopIndex = LastSelIndex - (BottomIndex - .TopIndex) + 1
                ElseIf LastSelIndex < .TopIndex Then
                    .TopIndex = SpecialFunctions.Max(.SelectedIndices(0) - 1, 0)
                End If

            End If

        End With
    End Sub

    Private Sub Btn_Delete_Click(sender As Object, e As EventArgs) Handles Btn_Delete.Click
        Dim FirstSelIndex As Integer

        With ListBox_ValueOrder

            ' Keeps the position of the first selection so the cursor can stay roughly in place
            ' after deletion. It stays 0 when nothing is selected.
            If .SelectedItems.Count > 0 Then
                FirstSelIndex = .SelectedIndices(0)
            End If

            ' Removes items one at a time because each removal changes SelectedItems.
            Do While .SelectedItems.Count > 0
                .Items.Remove(.SelectedItems(0))
            Loop

            If .Items.Count = 0 Then
                Btn_Delete.Enabled = False
                Btn_ValUp.Enabled = False
                Btn_ValDown.Enabled = False
            Else
                ' Reselects the same slot, or the new last item if that slot is now past the end.
                ' For example, deleting indices 3 and 4 from five items leaves three, so index 2
                ' is selected.
                If FirstSelIndex <= .Items.Count - 1 Then
                    .SelectedIndex = FirstSelIndex
                Else
                    .SelectedIndex = .Items.Count - 1
                End If
                Btn_Delete.Enabled = True
            End If

        End With
    End Sub

    Private Sub Btn_InsertValues_Click(sender As Object, e As EventArgs) Handles Btn_InsertValues.Click
        ' Passing an empty order with LoadXML True and Overwrite False appends only those column
        ' values not already listed, and reports when nothing was added.
        PutValueOrderIntoListBox(VariableInfo.DataType, "", True, False)
    End Sub

    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        ' Saves before setting DialogResult, so the caller sees OK only after the change has been
        ' applied.
        Oktheform()
        Application.DoEvents()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        ' Closes without calling Oktheform, so no edits are saved.
        Me.Close()
    End Sub

    Private Sub RB_Custom_CheckedChanged(sender As Object, e As EventArgs) Handles RB_Custom.CheckedChanged
        Panel_Custom.Enabled = RB_Custom.Checked
    End Sub

    Private Sub ListBox_ValueOrder_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox_ValueOrder.SelectedIndexChanged
        Btn_ValUp.Enabled = ChartHelpers.CanMoveSelection(Enums._UpDown.Up, ListBox_ValueOrder)
        Btn_ValDown.Enabled = ChartHelpers.CanMoveSelection(Enums._UpDown.Down, ListBox_ValueOrder)
        Btn_Delete.Enabled = True
    End Sub

    Private Sub Formload_Part1()

        VarCol = ProcDataHelpers.GetActiveColumnNumber()
        ' Fills VariableInfo by reference, and both the rest of this method and Oktheform compare
        ' against it.
        ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Minus1, VarCol, VariableInfo)

        HeadingUnderline_VarName.LabelText = "Value Order for " & CStr(VarCol) & ". " & ListSamples.Quote(ChartHelpers.TruncateToDefaultLength(VariableInfo.Name, 15), False) & ""
        Btn_InsertValues.Text = "Insert Value Order List for " & CStr(VarCol) & ". " & ListSamples.Quote(ChartHelpers.TruncateToDefaultLength(VariableInfo.Name, 15), False) & ""


        ' An empty stored order means alphabetical. In that case the list is seeded from the
        ' column's own values, because RB_Alphabet.Checked becomes the LoadXML argument below.
        If VariableInfo.ValueOrder = "" Then
            RB_Alphabet.Checked = True
        Else
            RB_Custom.Checked = True
        End If

        ListBox_ValueOrder.Items.Clear()
        PutValueOrderIntoListBox(VariableInfo.DataType, VariableInfo.ValueOrder, RB_Alphabet.Checked, Overwrite:=True)

        Btn_Delete.Enabled = False
        Btn_ValUp.Enabled = False
        Btn_ValDown.Enabled = False

    End Sub

    ''' <summary>
    ''' Arrays here are 1-based and slot 0 stays unused. The list box is rebuilt only when Overwrite
    ''' is True or at least one column value was added.
    ''' </summary>
    Private Sub PutValueOrderIntoListBox(ByVal Datatype As Values.DataKind, ByVal ValueOrder As String,
                                 ByVal LoadXML As Boolean, ByVal Overwrite As Boolean)


        Dim ValuesENT As Object
        Dim GridVarvalues(0) As Object

        Dim NumOfValues As Integer = 0
        Dim NumberOfValues As Integer = 0
        Dim NumberOfGridValues As Integer
        Dim Values(0) As String
        Dim NewValues2(0) As Object
        Dim i As Integer
        Dim j As Integer
        Dim Keep As Boolean
        Dim Newvalueindex As Integer = 0
        Dim Values_New(0) As Object
        Dim NumberOfValues_New As Integer

        RangeSolver.ShowWaitCursor()

        With ListBox_ValueOrder

            If ValueOrder.Length > 0 Then
                SpecParser.SplitNested(ValueOrder, NumOfValues, Values)
            End If

            ' Sized for the worst case of every existing item plus every parsed value, then
            ' trimmed after empty entries are skipped.
            ReDim NewValues2(.Items.Count + NumOfValues)

            If .Items.Count > 0 Then

                NumberOfValues = .Items.Count

                For i = 1 To .Items.Count
                    NewValues2(i) = .Items(i - 1)
                Next

            End If

            For i = 1 To NumOfValues

                If Values(i) <> "" Then
                    NumberOfValues = NumberOfValues + 1
                    ' Strips ValListDelimiter from each parsed entry before trimming it.
                    NewValues2(NumberOfValues) = Trim(Replace(Values(i), ValListDelimiter, ""))
                End If

            Next i

            ReDim Preserve NewValues2(NumberOfValues)

            If LoadXML = True Then

                'Extract values from the grid

                Dim NumberOfNonEmptyDataRows As Integer = AppHost.Forms.GetGrdForm().Sheet.NonEmptyRowCount
                NumberOfGridValues = ProcDataHelpers.FindLastFilledRow(VarCol, NumberOfNonEmptyDataRows)
                ReDim GridVarvalues(NumberOfGridValues)

                For i = 1 To NumberOfGridValues
                    ValuesENT = ProcDataHelpers.GetCellValue(AppHost.Forms.GetGrdForm().Sheet, i, VarCol)

                    If Not IsNothing(ValuesENT) Then
                        ' Blank cells stay Nothing and are skipped during de-duplication.
                        GridVarvalues(i) = Trim(CStr(ValuesENT))
                    End If

                Next

                'Sort the grid values

                ArraySorter.SortObjectsInPlace(Datatype, NumberOfGridValues, GridVarvalues)

                'Put the distinct grid values into the Values_New() array

                If NumberOfGridValues > 0 Then

                    ReDim Values_New(NumberOfGridValues)

                    For i = 1 To NumberOfGridValues

                        ' At i = 1 the predecessor is the unused slot 0.
                        If Not DuplicateChecker.ValuesEqual(Datatype, GridVarvalues(i), GridVarvalues(i - 1)) AndAlso GridVarvalues(i) IsNot Nothing Then

                            NumberOfValues_New = NumberOfValues_New + 1
                            Values_New(NumberOfValues_New) = GridVarvalues(i)

                        End If

                    Next i

                    If NumberOfValues_New > 0 Then

                        If Overwrite = True Then
                            ' On a full reload, only the first 1000 distinct values in sorted
                            ' order are kept.
                            NumberOfValues_New = SpecialFunctions.Min(NumberOfValues_New, 1000)
                        End If

                        ReDim Preserve NewValues2(NumberOfValues + NumberOfValues_New)

                        For i = 1 To NumberOfValues_New

                            Keep = True

                            ' Each column value is compared only against entries already in the
                            ' list, since the column values are already distinct among themselves.
                            For j = 1 To NumberOfValues

                                If DuplicateChecker.ValuesEqual(Datatype, NewValues2(j), Values_New(i)) Then
                                    Keep = False
                                    Exit For
                                End If

                            Next j

                            If Keep = True Then

                                Newvalueindex = Newvalueindex + 1
                                ' New values are appended after the existing ones in sorted order,
                                ' and Newvalueindex counts how many were added.
                                NewValues2(NumberOfValues + Newvalueindex) = Values_New(i)

                            End If

                        Next i

                        NumberOfValues = NumberOfValues + Newvalueindex

                        If Newvalueindex = 0 Then
                            If Overwrite = False Then
                                MsgBox("All of the values in this column are already in the Value Order list. No values were added.", MsgBoxStyle.OkOnly, "Value Order")
                            End If
                        End If

                    End If

                Else  'This Else is for the case where the GridVarvalues array is empty.
                    If Overwrite = False Then
                        MsgBox(ChartHelpers.TruncateToDefaultLength(GlobalSettings.ColumnNames(VarCol), 20) &
                                   " is empty. No values were added to the Value Order list.", MsgBoxStyle.OkOnly, "Value Order")
                    End If
                End If

            End If

            If Overwrite = True Or Newvalueindex > 0 Then

                ' Replaces the whole list with the merged array, which already contains the
                ' previous items at the front.
                .Items.Clear()

                .SuspendLayout()

                For i = 1 To NumberOfValues
                    .Items.Add(NewValues2(i))
                Next

                .ResumeLayout()

            End If

            ' Shrinks the working arrays back to a single slot so they no longer hold copies of
            ' the values.
            ReDim NewValues2(0)
            ReDim Values_New(0)
            ReDim GridVarvalues(0)
            ReDim Values(0)

        End With

        RangeSolver.ShowDefaultCursor()

    End Sub

    Private Sub Oktheform()


        Dim n As Integer
        Dim VariableInfoNew As AppEnums.VarInfoType
        Dim ValueOrderChanged As Boolean

        ' An alphabetical choice always saves as an empty order, even if the list still contains
        ' items.
        VariableInfoNew.ValueOrder = ""
        ValueOrderChanged = False

        If RB_Custom.Checked Then

            If ListBox_ValueOrder.Items.Count > 0 Then
                For n = 1 To ListBox_ValueOrder.Items.Count
                    VariableInfoNew.ValueOrder = VariableInfoNew.ValueOrder & ListBox_ValueOrder.Items(n - 1)
                    If n <> ListBox_ValueOrder.Items.Count Then
                        ' Values.PrimaryText goes between items only, not after the last one.
                        VariableInfoNew.ValueOrder = VariableInfoNew.ValueOrder & Values.PrimaryText
                    End If
                Next
            End If

        End If

        If VariableInfoNew.ValueOrder <> VariableInfo.ValueOrder Then
            ValueOrderChanged = True
        End If

        If ValueOrderChanged = True Then

            ' Applies the new order through the grid's undo manager so that the change can be
            ' undone. Only ValueOrder is set on VariableInfoNew.
            Dim UndoReItem As New RangeUndoAction(AppEnums.SettingKey.Five, VarCol, VariableInfoNew)
            Dim success As Boolean = AppHost.Forms.GetGrdForm().PreviewSpread.UndoManager.PerformUndoAction(UndoReItem)

        End If

    End Sub

    Private Sub Btn_Video_Click(sender As Object, e As EventArgs) Handles Btn_Video.Click
        ' Opens the Keyboard help target.
        HelpMenuHandlers.OpenHelpTarget(HelpMenuHandlers.HelpTarget.Keyboard)
    End Sub
End Class
End Namespace
