' Copies edits from the form's text boxes into the matching part of the plot model, then starts a
' new background render. One handler serves many boxes and tells them apart by control name. The
' selection in a related checked list box picks which line, comment, reference symbol or legend
' label gets the new text. The _initialized check makes events raised before setup is done do
' nothing.
Namespace ZENDEZO
Partial Public NotInheritable Class BAPlotFrm
	Inherits System.Windows.Forms.Form

    Private Sub TextBoxModified(ByVal d As Object, ByVal e As System.EventArgs)
        If _initialized Then
            If CType(d, TextBox).Modified Then
                ' Clearing the flag first means a later event from the same box does nothing until
                ' the user edits the text again.
                CType(d, TextBox).Modified = False
                Dim iRef, iRef2, iGLab, iGLab2, iIndex As Int32
                Select Case CType(d, TextBox).Name
                    Case TextBox4.Name
                        ' List boxes count from 0 but the plot collections are indexed from 1, so
                        ' selecting the third item (index 2) edits Line(3).
                        _plot.Line(GetCheckedListBox5().SelectedIndex + 1).X1 = TextBox4.Text
                    Case TextBox23.Name
                        _plot.Line(GetCheckedListBox5().SelectedIndex + 1).X2 = TextBox23.Text
                    Case TextBox3.Name
                        _plot.Line(GetCheckedListBox5().SelectedIndex + 1).Y1 = TextBox3.Text
                    Case TextBox13.Name
                        _plot.Line(GetCheckedListBox5().SelectedIndex + 1).Y2 = TextBox13.Text
                    Case GetTextBox5().Name
                        _plot.Labs.Comments(GetCheckedListBox7().SelectedIndex + 1).Text = GetTextBox5().Text
                        ' The list item is renamed too, so the list shows the new comment text.
                        GetCheckedListBox7().Items(GetCheckedListBox7().SelectedIndex) = GetTextBox5().Text
                    Case TextBox7.Name
                        ' The comment keeps a location for each layout type, and only the one for
                        ' its current LayType is written.
                        _plot.Labs.Comments(GetCheckedListBox7().SelectedIndex + 1).LocationV(_plot.Labs.Comments(GetCheckedListBox7().SelectedIndex + 1).LayType) = TextBox7.Text
                    Case TextBox6.Name
                        _plot.Labs.Comments(GetCheckedListBox7().SelectedIndex + 1).LocationH(_plot.Labs.Comments(GetCheckedListBox7().SelectedIndex + 1).LayType) = TextBox6.Text
                    Case TextBox9.Name
                        iRef = GetCheckedListBox6().SelectedIndex + 1
                        _plot.ExtraSymbols.Ref(iRef).LocationX = TextBox9.Text
                    Case RefYTextBox.Name
                        iRef2 = GetCheckedListBox6().SelectedIndex + 1
                        _plot.ExtraSymbols.Ref(iRef2).LocationY = RefYTextBox.Text
                    Case TextBox10.Name
                        ' GroupOrder maps the list position to the stored group label, so the
                        ' label edited follows the displayed order.
                        iGLab = _plot.Legend.GroupOrder(GetCheckedListBox4().SelectedIndex + 1)
                        _plot.Legend.GroupLabels(iGLab).TxT.Text = TextBox10.Text
                    Case TextBox14.Name
                        ' _intArrayA, _intArrayB and _intArrayC map list positions to label
                        ' indices in the same way.
                        _plot.Legend.TextLabels(_intArrayA(GetCheckedListBox1().SelectedIndex + 1)).CombiningText = TextBox14.Text
                    Case TextBox12.Name
                        _plot.Legend.ValueLabels2(_intArrayC(GetCheckedListBox3().SelectedIndex + 1)).TxT.Text = TextBox12.Text
                    Case TextBox2.Name
                        _plot.Legend.SymbolLabels(_intArrayB(GetCheckedListBox2().SelectedIndex + 1)).TxT.Text = TextBox2.Text
                    Case TextBox15.Name
                        iGLab2 = _plot.Legend.GroupOrder(GetCheckedListBox4().SelectedIndex + 1)
                        _plot.Legend.GroupLabels(iGLab2).Title.Text = TextBox15.Text
                    Case TextBox22.Name
                        _plot.Legend.TextLabels(_intArrayA(GetCheckedListBox1().SelectedIndex + 1)).Title.Text = TextBox22.Text
                    Case TextBox32.Name
                        _plot.Legend.ValueLabels2(_intArrayC(GetCheckedListBox3().SelectedIndex + 1)).Title.Text = TextBox32.Text
                    Case TextBox1.Name
                        _plot.Legend.SymbolLabels(_intArrayB(GetCheckedListBox2().SelectedIndex + 1)).Title.Text = TextBox1.Text
                    Case Else
                        ' Any other box stores nothing and only refills the group list for the
                        ' selected group.
                        iIndex = _plot.Legend.GroupOrder(GetCheckedListBox4().SelectedIndex + 1)
                        FillGroupList(iIndex)
                End Select

                ' Every accepted edit reaches this render call, including the Case Else path.
                StartBackgroundRender()
            End If
        End If
    End Sub

End Class
End Namespace
