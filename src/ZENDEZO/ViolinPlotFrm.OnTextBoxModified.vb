' Copies each edited text box's text into the matching part of _violinPlot, then re-runs the plot
' worker. One shared handler serves all the boxes. It finds the target by comparing the sender's
' Name with each known box. It finds the target item from the current selection in a paired list
' control. That list's zero-based SelectedIndex becomes a 1-based index with +1, and some targets
' are further routed through an index map or Legend.GroupOrder.
Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

#Region "Private Subs and Functions"

    ''' <summary>
    ''' The sender d must be a TextBox, because every cast on it here is an unchecked CType.
    ''' </summary>
    Private Sub OnTextBoxModified(ByVal d As Object, ByVal e As EventArgs)

        ' Until _isReady is set, edits change nothing, and the box's Modified flag is left as it
        ' is.
        If Me._isReady Then
            If CType(d, TextBox).Modified Then
                Dim a As TextBox = CType(d, TextBox)
                ' Modified is cleared before any work is done. Any further event for the same box
                ' then finds it false and skips both the write and the worker run, until WinForms
                ' sets Modified again on the next user edit.
                a.Modified = False

                Dim Lay As Integer
                Dim LayY As Integer
                Dim LabIndex As Integer
                Dim IndexY As Integer

                ' Branches are tested in order, and only the first box whose Name equals the
                ' sender's is handled.
                Dim Nm As String = CType(d, TextBox).Name

                If Nm = CType(UnitTextBox, Control).Name Then
                    ' The selected line in the second checked list becomes a 1-based Line index,
                    ' so SelectedIndex 2 edits Line(3).
                    With Me._violinPlot.Line(GetCheckedList02().SelectedIndex + 1)
                        .X12 = CType(UnitTextBox, TextBox).Text
                    End With
                ElseIf Nm = CType(LabelTextBox, Control).Name Then
                    With Me._violinPlot.Line(GetCheckedList02().SelectedIndex + 1)
                        .X22 = CType(LabelTextBox, TextBox).Text
                    End With
                ElseIf Nm = CType(ValueTextBox, Control).Name Then
                    With Me._violinPlot.Line(GetCheckedList02().SelectedIndex + 1)
                        .Y12 = CType(ValueTextBox, TextBox).Text
                    End With
                ElseIf Nm = CType(TitleTextBox, Control).Name Then
                    With Me._violinPlot.Line(GetCheckedList02().SelectedIndex + 1)
                        .Y22 = CType(TitleTextBox, TextBox).Text
                    End With
                ElseIf Nm = CType(TextBox22, Control).Name Then
                    With Me._violinPlot.Labs.Comments(GetCheckedList04().SelectedIndex + 1)
                        .Text = CType(TextBox22, TextBox).Text
                    End With
                    ' The list item's caption is rewritten so it shows the same text as the
                    ' comment just edited.
                    GetCheckedList04().Items(GetCheckedList04().SelectedIndex) = CType(TextBox22, TextBox).Text
                ElseIf Nm = CType(TextBox26, Control).Name Then
                    ' The selected comment's LayType picks which LocationV slot receives the text,
                    ' so each layout type keeps its own vertical location. TextBox24 does the same
                    ' for LocationH.
                    Lay = Me._violinPlot.Labs.Comments(GetCheckedList04().SelectedIndex + 1).LayType
                    Me._violinPlot.Labs.Comments(GetCheckedList04().SelectedIndex + 1).LocationV(Lay) = CType(TextBox26, TextBox).Text
                ElseIf Nm = CType(TextBox24, Control).Name Then
                    LayY = Me._violinPlot.Labs.Comments(GetCheckedList04().SelectedIndex + 1).LayType
                    Me._violinPlot.Labs.Comments(GetCheckedList04().SelectedIndex + 1).LocationH(LayY) = CType(TextBox24, TextBox).Text
                ElseIf Nm = CType(TextBox50, Control).Name Then
                    ' ExtraSymbols.Ref is also 1-based: list position 0 edits Ref(1).
                    LabIndex = GetCheckedList03().SelectedIndex + 1
                    With Me._violinPlot.ExtraSymbols.Ref(LabIndex)
                        .LocationX = CType(TextBox50, TextBox).Text
                    End With
                ElseIf Nm = CType(TextBox46, Control).Name Then
                    LabIndex = GetCheckedList03().SelectedIndex + 1
                    With Me._violinPlot.ExtraSymbols.Ref(LabIndex)
                        .LocationY = CType(TextBox46, TextBox).Text
                    End With
                ElseIf Nm = CType(TextBox1, Control).Name Then
                    ' GroupOrder turns the 1-based position shown in the list into the GroupLabels
                    ' index. For the first list item, GroupOrder(1) names the label to edit.
                    IndexY = Me._violinPlot.Legend.GroupOrder(GetCheckList1().SelectedIndex + 1)
                    Me._violinPlot.Legend.GroupLabels(IndexY).TxT.Text = CType(TextBox1, TextBox).Text
                ElseIf Nm = CType(TextBoxSlot19, Control).Name Then
                    ' _tLabIndexMap turns the 1-based list position into a TextLabels index. The
                    ' _bpLabIndexMap, _vLabIndexMap and _sLabIndexMap branches map their lists in
                    ' the same way.
                    With Me._violinPlot.Legend.TextLabels(_tLabIndexMap(GetCheckedListBoxSlot24().SelectedIndex + 1))
                        .CombiningText = CType(TextBoxSlot19, TextBox).Text
                    End With
                ElseIf Nm = CType(TitleTextBox, Control).Name Then
                    With Me._violinPlot.LegendBP.Lab(_bpLabIndexMap(GroupsListBox.SelectedIndex + 1))
                        .CombiningText = CType(TitleTextBox, TextBox).Text
                    End With
                ElseIf Nm = CType(TextBox01, Control).Name Then
                    Me._violinPlot.Legend.ValueLabels2(_vLabIndexMap(GetCheckedList01().SelectedIndex + 1)).TxT.Text = CType(TextBox01, TextBox).Text
                ElseIf Nm = CType(TextBox03, Control).Name Then
                    Me._violinPlot.Legend.SymbolLabels(_sLabIndexMap(GetCheckedListBox01().SelectedIndex + 1)).TxT.Text = CType(TextBox03, TextBox).Text
                ElseIf Nm = CType(TextBox2, Control).Name Then
                    IndexY = Me._violinPlot.Legend.GroupOrder(GetCheckList1().SelectedIndex + 1)
                    Me._violinPlot.Legend.GroupLabels(IndexY).Title.Text = CType(TextBox2, TextBox).Text
                ElseIf Nm = CType(SearchTextBox, Control).Name Then
                    Me._violinPlot.LegendBP.Lab(_bpLabIndexMap(GroupsListBox.SelectedIndex + 1)).TxT.Text = CType(SearchTextBox, TextBox).Text
                ElseIf Nm = CType(LabelTextBox, Control).Name Then
                    Me._violinPlot.LegendBP.Lab(_bpLabIndexMap(GroupsListBox.SelectedIndex + 1)).Title.Text = CType(LabelTextBox, TextBox).Text
                ElseIf Nm = CType(TextBoxSlot29, Control).Name Then
                    Me._violinPlot.Legend.TextLabels(_tLabIndexMap(GetCheckedListBoxSlot24().SelectedIndex + 1)).Title.Text = CType(TextBoxSlot29, TextBox).Text
                ElseIf Nm = CType(TextBox3, Control).Name Then
                    Me._violinPlot.Legend.ValueLabels2(_vLabIndexMap(GetCheckedList01().SelectedIndex + 1)).Title.Text = CType(TextBox3, TextBox).Text
                ElseIf Nm = CType(TextBox02, Control).Name Then
                    Me._violinPlot.Legend.SymbolLabels(_sLabIndexMap(GetCheckedListBox01().SelectedIndex + 1)).Title.Text = CType(TextBox02, TextBox).Text
                ElseIf Nm = CType(TextBox28, Control).Name Then
                    ' The bin limits are stored as the raw text, with no parsing in this handler.
                    Me._violinPlot.HP.BinNumMinStr = CType(TextBox28, TextBox).Text
                ElseIf Nm = CType(TextBox38, Control).Name Then
                    Me._violinPlot.HP.BinIntMinStr = CType(TextBox38, TextBox).Text
                ElseIf Nm = CType(TextBox30, Control).Name Then
                    Me._violinPlot.HP.BinNumMaxStr = CType(TextBox30, TextBox).Text
                Else
                    ' Any other sender stores no text. It only rebuilds the group label combo for
                    ' the group chosen through GroupOrder.
                    IndexY = Me._violinPlot.Legend.GroupOrder(GetCheckList1().SelectedIndex + 1)
                    BuildGroupLabCombo(IndexY)
                End If
                ' The worker runs once for every handled edit, including the Else branch.
                Call Me.RunPlotWorker()
            End If
        End If
    End Sub

#End Region

End Class
End Namespace
