' Copies a text box edit into the matching property of the `_boxPlot` model, then triggers a
' refresh. A single handler serves many text boxes and tells them apart by the sender's `Name`.
' Most edits go to the entry picked in a companion checked list. That list's zero-based
' `SelectedIndex` is turned into a one-based model index, sometimes through an index map or
' `GroupOrder`. Edits are ignored until `_isReady` is set. Each accepted edit ends with
' `RunBackgroundUpdate`.
Namespace ZENDEZO
Partial Public NotInheritable Class BoxPlotFrm
    Inherits System.Windows.Forms.Form

    Private Sub OnTextBoxModified(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not _isReady Then
            Return
        End If

        ' Only user edits set `Modified`, so text set from code passes through here without
        ' touching the model.
        If CType(sender, TextBox).Modified = False Then
            Return
        End If
        ' Clearing the flag first means a later event with no new typing returns early and does
        ' not write the same value again.
        CType(sender, TextBox).Modified = False

        ' Only the first case whose `Name` matches runs. With no selection, `SelectedIndex` is -1,
        ' so the lookup uses index 0.
        Select Case CType(sender, TextBox).Name
            Case TextBoxFour.Name
                _boxPlot.Line(GetCheckedList2().SelectedIndex + 1).X1 = CStr(TextBoxFour.Text)
            Case TextBoxTwo.Name
                _boxPlot.Line(GetCheckedList2().SelectedIndex + 1).X2 = CStr(TextBoxTwo.Text)
            Case TextBoxThree.Name
                _boxPlot.Line(GetCheckedList2().SelectedIndex + 1).Y1 = CStr(TextBoxThree.Text)
            Case TextBoxOne.Name
                _boxPlot.Line(GetCheckedList2().SelectedIndex + 1).Y2 = CStr(TextBoxOne.Text)

            Case GetTextBoxSlot11().Name
                _boxPlot.Labs.Comments(GetCheckedList4().SelectedIndex + 1).Text = CStr(GetTextBoxSlot11().Text)
                ' Writes the new text back into the list item so the list shows the edited comment
                ' text.
                GetCheckedList4().Items(GetCheckedList4().SelectedIndex) = GetTextBoxSlot11().Text

            Case TextBoxSlot13.Name
                ' A comment keeps one vertical position per layout type; `LayType` picks which
                ' slot this edit replaces.
                Dim LayOut As Integer = _boxPlot.Labs.Comments(GetCheckedList4().SelectedIndex + 1).LayType
                _boxPlot.Labs.Comments(GetCheckedList4().SelectedIndex + 1).LocationV(LayOut) = TextBoxSlot13.Text
            Case TextBoxSlot12.Name
                Dim LayOut As Integer = _boxPlot.Labs.Comments(GetCheckedList4().SelectedIndex + 1).LayType
                _boxPlot.Labs.Comments(GetCheckedList4().SelectedIndex + 1).LocationH(LayOut) = TextBoxSlot12.Text

            Case GetTextBoxSlot25().Name
                Dim N As Integer = GetCheckedList3().SelectedIndex + 1
                _boxPlot.ExtraSymbols.Ref(N).LocationX = GetTextBoxSlot25().Text
            Case GetTextBoxSlot23().Name
                Dim N As Integer = GetCheckedList3().SelectedIndex + 1
                _boxPlot.ExtraSymbols.Ref(N).LocationY = GetTextBoxSlot23().Text

            Case GetTextBoxSlot47().Name
                ' `GroupOrder` turns the list position into the group's own index. For example,
                ' position 0 becomes key 1, and the stored value at that key is the label to edit.
                Dim I As Integer = _boxPlot.Legend.GroupOrder(GetCheckedListBox09().SelectedIndex + 1)
                _boxPlot.Legend.GroupLabels(I).TxT.Text = GetTextBoxSlot47().Text
            Case TextBoxNC40.Name
                ' `_itemIndexMap` maps the one-based list position to the `TextLabels` entry shown
                ' there, as `_vLabIndexMap`, `_sLabIndexMap` and `_boxLabIndexes` do for their
                ' lists below.
                _boxPlot.Legend.TextLabels(_itemIndexMap(GetCheckedListBox50().SelectedIndex + 1)).CombiningText = TextBoxNC40.Text
            Case TextBoxControl48.Name
                _boxPlot.LegendBP.Lab(_boxLabIndexes(GetCheckedListBoxControl58().SelectedIndex + 1)).CombiningText = TextBoxControl48.Text
            Case TextBox23.Name
                _boxPlot.Legend.ValueLabels2(_vLabIndexMap(GetCheckedList1().SelectedIndex + 1)).TxT.Text = TextBox23.Text
            Case GetTextBox45().Name
                _boxPlot.Legend.SymbolLabels(_sLabIndexMap(GetCheckedListBox49().SelectedIndex + 1)).TxT.Text = GetTextBox45().Text

            Case TextBoxSlot51.Name
                Dim I As Integer = _boxPlot.Legend.GroupOrder(GetCheckedListBox09().SelectedIndex + 1)
                _boxPlot.Legend.GroupLabels(I).Title.Text = TextBoxSlot51.Text
            Case GetTextBox1().Name
                _boxPlot.LegendBP.Lab(_boxLabIndexes(GetCheckedListBoxControl58().SelectedIndex + 1)).TxT.Text = GetTextBox1().Text


            Case TextBoxControl68.Name
                _boxPlot.LegendBP.Lab(_boxLabIndexes(GetCheckedListBoxControl58().SelectedIndex + 1)).Title.Text = TextBoxControl68.Text
            Case TextBoxNC60.Name
                _boxPlot.Legend.TextLabels(_itemIndexMap(GetCheckedListBox50().SelectedIndex + 1)).Title.Text = TextBoxNC60.Text
            Case TextBox19.Name
                _boxPlot.Legend.ValueLabels2(_vLabIndexMap(GetCheckedList1().SelectedIndex + 1)).Title.Text = TextBox19.Text
            Case GetTextBox37().Name
                _boxPlot.Legend.SymbolLabels(_sLabIndexMap(GetCheckedListBox49().SelectedIndex + 1)).Title.Text = GetTextBox37().Text

            Case TextBox3.Name
                ' These three values are stored as strings, exactly as typed.
                _boxPlot.HP.BinNumMinStr = TextBox3.Text
            Case TextBox7.Name
                _boxPlot.HP.BinIntMinStr = TextBox7.Text
            Case TextBox5.Name
                _boxPlot.HP.BinNumMaxStr = TextBox5.Text

            Case Else
                ' Any other sender reloads the current group through `LoadGroups` instead of
                ' writing a field.
                Dim I As Integer = _boxPlot.Legend.GroupOrder(GetCheckedListBox09().SelectedIndex + 1)
                LoadGroups(I)

        End Select

        ' Runs after every case, including the reload above, so each accepted edit is followed by
        ' the update.
        RunBackgroundUpdate()
    End Sub

End Class
End Namespace
