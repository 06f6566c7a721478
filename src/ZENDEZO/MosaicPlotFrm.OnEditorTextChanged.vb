' Writes an edit made in one of the mosaic plot editor's text boxes back into the matching
' MosaicPlot property, then requests a redraw. The sender is identified by control name. The
' selected entry of the related checked list box, shifted by one, picks which element is changed.
' Any other sender reloads group items instead.
Namespace ZENDEZO
Partial Public NotInheritable Class MosaicPlotFrm
    Inherits System.Windows.Forms.Form

    ' --- Mosaic Plot ---

    Private Sub OnEditorTextChanged(sender As Object, e As EventArgs)
        If _eventsEnabled = False Then
            Exit Sub
        End If
        If CType(sender, TextBox).Modified = False Then
            Exit Sub
        End If
        ' Clearing Modified means the next event only gets past the check above after another user
        ' edit, because setting Text from code leaves Modified False.
        CType(sender, TextBox).Modified = False
        Dim i, j, K, m, k1, k2, Index As Integer
        Dim s1 As String = Nothing

        s1 = CType(sender, TextBox).Name
        ' Cases are matched by Name, so each listed text box needs a distinct Name, and the first
        ' matching case wins.
        Select Case s1
            Case CType(GetTextBox11(), Control).Name
                ' SelectedIndex is zero-based while Line is addressed from 1, so with the first
                ' entry selected (index 0), Line(1) is changed.
                MosaicPlot.Line(GetCheckedListBox3().SelectedIndex + 1).X1 = CType(GetTextBox11(), TextBox).Text
            Case CType(GetTextBox7(), Control).Name
                MosaicPlot.Line(GetCheckedListBox3().SelectedIndex + 1).X2 = CType(GetTextBox7(), TextBox).Text
            Case CType(GetTextBox9(), Control).Name
                MosaicPlot.Line(GetCheckedListBox3().SelectedIndex + 1).Y1 = CType(GetTextBox9(), TextBox).Text
            Case CType(GetTextBox5(), Control).Name
                MosaicPlot.Line(GetCheckedListBox3().SelectedIndex + 1).Y2 = CType(GetTextBox5(), TextBox).Text

            Case CType(GetTextBox25(), Control).Name
                MosaicPlot.Labs.Comments(GetCheckedListBox5().SelectedIndex + 1).Text = CType(GetTextBox25(), TextBox).Text
                ' The list entry is updated too, so the comment list shows the edited text.
                GetCheckedListBox5().Items(GetCheckedListBox5().SelectedIndex) = CType(GetTextBox25(), TextBox).Text
            Case CType(GetTextBox27(), Control).Name
                ' The comment's LayType chooses which LocationV slot receives the value, so each
                ' layout type keeps its own position.
                i = MosaicPlot.Labs.Comments(GetCheckedListBox5().SelectedIndex + 1).LayType
                MosaicPlot.Labs.Comments(GetCheckedListBox5().SelectedIndex + 1).LocationV(i) = CType(GetTextBox27(), TextBox).Text
            Case CType(GetTextBox26(), Control).Name
                j = MosaicPlot.Labs.Comments(GetCheckedListBox5().SelectedIndex + 1).LayType
                MosaicPlot.Labs.Comments(GetCheckedListBox5().SelectedIndex + 1).LocationH(j) = CType(GetTextBox26(), TextBox).Text


            Case CType(GetTextBox39(), Control).Name
                K = GetCheckedListBox4().SelectedIndex + 1
                MosaicPlot.ExtraSymbols.Ref(K).LocationX = CType(GetTextBox39(), TextBox).Text
            Case CType(GetTextBox37(), Control).Name
                m = GetCheckedListBox4().SelectedIndex + 1
                MosaicPlot.ExtraSymbols.Ref(m).LocationY = CType(GetTextBox37(), TextBox).Text

            Case CType(GetTextBox46(), Control).Name
                ' GroupOrder maps list position to label index; for example, if GroupOrder(1) is
                ' 3, editing with the first entry selected changes GroupLabels(3).
                k1 = MosaicPlot.Legend.GroupOrder(GetCheckedListBox2().SelectedIndex + 1)
                MosaicPlot.Legend.GroupLabels(k1).TxT.Text = CType(GetTextBox46(), TextBox).Text
            Case CType(GetMinValueTextBox(), Control).Name
                ' _rowOrder maps list position to a ValueLabels2 index, as _sLabIndexMap does for
                ' SymbolLabels.
                MosaicPlot.Legend.ValueLabels2(_rowOrder(GetCheckedListBox1().SelectedIndex + 1)).TxT.Text = CType(GetMinValueTextBox(), TextBox).Text
            Case CType(GetTextBox20(), Control).Name
                MosaicPlot.Legend.SymbolLabels(_sLabIndexMap(GetCheckedListBox28().SelectedIndex + 1)).TxT.Text = CType(GetTextBox20(), TextBox).Text
            Case CType(GetTextBox1(), Control).Name
                k2 = MosaicPlot.Legend.GroupOrder(GetCheckedListBox2().SelectedIndex + 1)
                MosaicPlot.Legend.GroupLabels(k2).Title.Text = CType(GetTextBox1(), TextBox).Text
            Case CType(GetTitleTextBox(), Control).Name
                MosaicPlot.Legend.ValueLabels2(_rowOrder(GetCheckedListBox1().SelectedIndex + 1)).Title.Text = CType(GetTitleTextBox(), TextBox).Text
            Case CType(GetTextBox4(), Control).Name
                MosaicPlot.Legend.SymbolLabels(_sLabIndexMap(GetCheckedListBox28().SelectedIndex + 1)).Title.Text = CType(GetTextBox4(), TextBox).Text

            Case Else
                Index = MosaicPlot.Legend.GroupOrder(GetCheckedListBox2().SelectedIndex + 1)
                LoadGroupItems(Index)
        End Select
        ' Every edit that passes the guards ends here with a redraw request.
        RequestPlot()
    End Sub

End Class
End Namespace
