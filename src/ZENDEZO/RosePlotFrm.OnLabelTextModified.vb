' Copies a user's edit in one of the form's text boxes into the matching part of the rose plot
' model, then calls StartPlotWorker. The sender's Name picks the target field. The selected index
' of the related list picks which line, comment, extra symbol or legend entry is changed,
' sometimes through a mapping array. Handling is skipped while _handlersActive is off and when the
' edit did not set the box's Modified flag.
Namespace ZENDEZO
Partial Public Class RosePlotFrm
    Inherits System.Windows.Forms.Form

#Region " ChangeLeg "

    Private Sub OnLabelTextModified(sender As Object, e As System.EventArgs)
        If Not _handlersActive Then Exit Sub
        ' Modified is set by user typing, not by assigning Text in code, so values loaded into the
        ' boxes by the form do not write back into the model.
        If Not CType(sender, TextBox).Modified Then Exit Sub
        Dim tb2 As TextBox = CType(sender, TextBox)
        ' Clearing the flag means the same edit is not applied again by a later event.
        tb2.Modified = False


        ' Select Case takes the first branch whose Name matches. List indexes start at zero and
        ' model collections here are used from 1, so list index 0 maps to Line(1).
        Select Case CType(sender, TextBox).Name
            Case GetFourthTextBox().Name
                _rosePlot.Line(GetCheckedList2().SelectedIndex + 1).X1 = GetFourthTextBox().Text
            Case GetSecondTextBox().Name
                _rosePlot.Line(GetCheckedList2().SelectedIndex + 1).X2 = GetSecondTextBox().Text
            Case GetThirdTextBox().Name
                _rosePlot.Line(GetCheckedList2().SelectedIndex + 1).Y1 = GetThirdTextBox().Text
            Case GetFirstTextBox().Name
                _rosePlot.Line(GetCheckedList2().SelectedIndex + 1).Y2 = GetFirstTextBox().Text
            Case GetTextBox01().Name
                _rosePlot.Labs.Comments(GetCheckedList4().SelectedIndex + 1).Text = GetTextBox01().Text
                ' Keeps the list entry's caption the same as the comment's new text.
                GetCheckedList4().Items(GetCheckedList4().SelectedIndex) = GetTextBox01().Text
            Case GetTextBox03().Name
                Dim y As Integer = GetCheckedList4().SelectedIndex + 1
                ' The position is stored for each layout type, so only the comment's current
                ' LayType entry changes.
                _rosePlot.Labs.Comments(y).LocationV(_rosePlot.Labs.Comments(y).LayType) = GetTextBox03().Text
            Case GetTextBox02().Name
                Dim y As Integer = GetCheckedList4().SelectedIndex + 1
                _rosePlot.Labs.Comments(y).LocationH(_rosePlot.Labs.Comments(y).LayType) = GetTextBox02().Text
            Case GetTextBox05().Name
                Dim L2 As Integer = GetCheckedList3().SelectedIndex + 1
                _rosePlot.ExtraSymbols.Ref(L2).LocationX = GetTextBox05().Text
            Case GetTextBox04().Name
                Dim L2 As Integer = GetCheckedList3().SelectedIndex + 1
                _rosePlot.ExtraSymbols.Ref(L2).LocationY = GetTextBox04().Text
            Case GetTextBox06().Name
                ' GroupOrder converts the list position into the group number that GroupLabels
                ' uses.
                Dim L As Integer = _rosePlot.Legend.GroupOrder(GetCheckedList1().SelectedIndex + 1)
                _rosePlot.Legend.GroupLabels(L).TxT.Text = GetTextBox06().Text
            Case GetTextBox1().Name
                ' _groupIds, _indexesC and _indexesB do the same kind of mapping for their own
                ' lists.
                _rosePlot.Legend.TextLabels(_groupIds(GetCheckedListBox1().SelectedIndex + 1)).CombiningText = GetTextBox1().Text
            Case TextBoxNC2().Name
                _rosePlot.Legend.ValueLabels2(_indexesC(CheckedListBox2().SelectedIndex + 1)).TxT.Text = TextBoxNC2().Text
            Case GetTextBoxSlot48().Name
                _rosePlot.Legend.SymbolLabels(_indexesB(CheckedListBox1().SelectedIndex + 1)).TxT.Text = GetTextBoxSlot48().Text
            Case GetTextBox12().Name
                Dim L As Integer = _rosePlot.Legend.GroupOrder(GetCheckedList1().SelectedIndex + 1)
                _rosePlot.Legend.GroupLabels(L).Title.Text = GetTextBox12().Text
            Case GetTextBox2().Name
                _rosePlot.Legend.TextLabels(_groupIds(GetCheckedListBox1().SelectedIndex + 1)).Title.Text = GetTextBox2().Text
            Case TextBoxNC1().Name
                _rosePlot.Legend.ValueLabels2(_indexesC(CheckedListBox2().SelectedIndex + 1)).Title.Text = TextBoxNC1().Text
            Case GetTextBoxSlot38().Name
                _rosePlot.Legend.SymbolLabels(_indexesB(CheckedListBox1().SelectedIndex + 1)).Title.Text = GetTextBoxSlot38().Text
            Case Else
                ' Any other sender refills the group list for the selected group and does not
                ' write a value.
                Dim L2 As Integer = _rosePlot.Legend.GroupOrder(GetCheckedList1().SelectedIndex + 1)
                FillGroupList(L2)
        End Select
        StartPlotWorker()
    End Sub


#End Region


End Class
End Namespace
