' Writes a text box edit back into the shared _dendroStructure model and then starts background
' work. The sender's Name picks the target field. Most targets are arrays that start at 1, indexed
' by the selected item of a related checked list box plus one, sometimes through a mapping array.
' The handler acts only once the form is initialized and only on boxes whose Modified flag is set.
Namespace ZENDEZO
Partial Public NotInheritable Class DblDendroFrm
    Inherits System.Windows.Forms.Form



    Private Sub ApplyEditedText(ByVal d As Object, ByVal e As EventArgs)
        Dim tb As TextBox
        Dim Inx1 As Integer
        Dim i As Integer
        Dim Inx3 As Integer
        Dim Inx4 As Integer
        Dim T As Integer

        ' Until _isInitialized is set, edits are ignored, so text set while the form is still
        ' loading is not copied into the model.
        If _isInitialized = False Then
            Exit Sub
        End If
        If DirectCast(d, TextBox).Modified = True Then
            tb = DirectCast(d, TextBox)
            ' Clearing Modified first means a later call with no new typing falls through the
            ' outer If and changes nothing.
            tb.Modified = False

            Select Case DirectCast(d, TextBox).Name


                Case LineX1TextBox.Name
                    ' SelectedIndex counts from 0 and the Line array from 1, so selecting the
                    ' first list item writes Line(1). With no selection, -1 becomes index 0.
                    _dendroStructure.Line(GetCheckedListBox23().SelectedIndex + 1).X1 = LineX1TextBox.Text
                Case LineX2TextBox.Name
                    _dendroStructure.Line(GetCheckedListBox23().SelectedIndex + 1).X2 = LineX2TextBox.Text
                Case LineY1TextBox.Name
                    _dendroStructure.Line(GetCheckedListBox23().SelectedIndex + 1).Y1 = LineY1TextBox.Text
                Case LineY2TextBox.Name
                    _dendroStructure.Line(GetCheckedListBox23().SelectedIndex + 1).Y2 = LineY2TextBox.Text

                Case GetTextBox18().Name
                    _dendroStructure.Labs.Comments(GetCheckedListBox25().SelectedIndex + 1).Text = GetTextBox18().Text
                    ' Renames the list entry as well, so the checked list box keeps showing the
                    ' edited comment text.
                    GetCheckedListBox25().Items.Item(GetCheckedListBox25().SelectedIndex) = GetTextBox18().Text

                Case GetTextBox22().Name
                    ' The comment's LayType picks which slot of LocationV is edited. For example,
                    ' LayType 2 writes LocationV(2).
                    i = _dendroStructure.Labs.Comments(GetCheckedListBox25().SelectedIndex + 1).LayType
                    _dendroStructure.Labs.Comments(GetCheckedListBox25().SelectedIndex + 1).LocationV(i) = GetTextBox22().Text

                Case GetTextBox20().Name
                    Inx1 = _dendroStructure.Labs.Comments(GetCheckedListBox25().SelectedIndex + 1).LayType
                    _dendroStructure.Labs.Comments(GetCheckedListBox25().SelectedIndex + 1).LocationH(Inx1) = GetTextBox20().Text

                Case GetTextBox46().Name
                    Inx4 = GetCheckedListBox24().SelectedIndex + 1
                    _dendroStructure.ExtraSymbols.Ref(Inx4).LocationX = GetTextBox46().Text

                Case GetTextBox42().Name
                    Inx3 = GetCheckedListBox24().SelectedIndex + 1

                    _dendroStructure.ExtraSymbols.Ref(Inx3).LocationY = GetTextBox42().Text
                Case GetTextBox60().Name
                    ' GroupOrder maps the list position to a group index. Selecting item 0 reads
                    ' GroupOrder(1) and edits that group's label.
                    T = _dendroStructure.Legend.GroupOrder(GetCheckedListBox21().SelectedIndex + 1)
                    _dendroStructure.Legend.GroupLabels(T).TxT.Text = GetTextBox60().Text

                Case GetTextBox1().Name
                    ' _vLabIndexMap turns the list position into the matching ValueLabels2 index.
                    _dendroStructure.Legend.ValueLabels2(_vLabIndexMap(GetCheckedListBox20().SelectedIndex + 1)).TxT.Text = GetTextBox1().Text

                Case GetTextBox2().Name
                    ' _rowClusterIds likewise maps the list position to a SymbolLabels index.
                    _dendroStructure.Legend.SymbolLabels(_rowClusterIds(GetCheckedListBox19().SelectedIndex + 1)).TxT.Text = GetTextBox2().Text

                Case GetTextBox28().Name
                    T = _dendroStructure.Legend.GroupOrder(GetCheckedListBox21().SelectedIndex + 1)
                    _dendroStructure.Legend.GroupLabels(T).Title.Text = GetTextBox28().Text

                Case GetTextBox35().Name
                    _dendroStructure.Legend.ValueLabels2(_vLabIndexMap(GetCheckedListBox20().SelectedIndex + 1)).Title.Text = GetTextBox35().Text

                Case GetTextBox40().Name
                    _dendroStructure.Legend.SymbolLabels(_rowClusterIds(GetCheckedListBox19().SelectedIndex + 1)).Title.Text = GetTextBox40().Text

                Case TextBoxNc42.Name
                    _dendroStructure.GL.LabelNumberMin = TextBoxNc42.Text

                Case TextBoxNc40.Name
                    _dendroStructure.GL.LabelNumberMax = TextBoxNc40.Text

                Case TextBoxNc45.Name
                    _dendroStructure.GL.LabelList = TextBoxNc45.Text

                Case TextBox02.Name
                    _dendroStructure.GradientRangeCustomMin = TextBox02.Text

                Case TextBox01.Name
                    _dendroStructure.GradientRangeCustomMax = TextBox01.Text
                Case Else


                    ' For any other box no field is written. The group list is only refilled for
                    ' the currently selected group.
                    Inx1 = _dendroStructure.Legend.GroupOrder(GetCheckedListBox21().SelectedIndex + 1)
                    FillGroupList(Inx1)

            End Select
            ' Runs after every handled edit, including the Case Else branch.
            StartBackgroundWork()
        End If
    End Sub
End Class
End Namespace
