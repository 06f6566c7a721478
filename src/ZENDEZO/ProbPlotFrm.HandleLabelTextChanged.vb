' Handles text edits on the plot form's text boxes, so that the user's typed values reach the plot
' model. The edited box's name chooses the target: line endpoints, comment text or position, extra
' symbol positions, or legend labels and titles. Each target is found from the selected entry of
' the matching checked list box. Every handled edit then starts a background redraw.
Namespace ZENDEZO
Partial Public NotInheritable Class ProbPlotFrm
    Inherits System.Windows.Forms.Form

    'general declarations


    Private Sub HandleLabelTextChanged(ByVal o As Object, ByVal e As System.EventArgs)
        ' While the flag is False, edits are ignored, so the model is not touched.
        If _flagThree = False Then Exit Sub
        ' Modified becomes True on user typing, and is cleared here so the same edit is handled
        ' only once.
        If CType(o, TextBox).Modified Then
            With CType(o, TextBox)
                .Modified = False
            End With

            Dim M1, M2, M3, M4, M5 As Integer

            ' Select Case runs the first case whose name matches, so each text box reaches at most
            ' one branch.
            Select Case CType(o, System.Windows.Forms.TextBox).Name
                Case TextBox04.Name
                    ' The model collections are indexed from one while SelectedIndex starts at
                    ' zero; selecting the third line (index 2) writes Line(3).
                    _probPlot.Line(GetCheckedListBox5().SelectedIndex + 1).X1 = TextBox04.Text
                Case TextBox02.Name
                    _probPlot.Line(GetCheckedListBox5().SelectedIndex + 1).X2 = TextBox02.Text
                Case TextBox03.Name
                    _probPlot.Line(GetCheckedListBox5().SelectedIndex + 1).Y1 = TextBox03.Text
                Case TextBox01.Name
                    _probPlot.Line(GetCheckedListBox5().SelectedIndex + 1).Y2 = TextBox01.Text
                    ' ------------- How to treat other Text ---------------------------------------
                Case GetTextBox05().Name
                    _probPlot.Labs.Comments(GetCheckedListBox7().SelectedIndex + 1).Text = GetTextBox05().Text
                    ' Renames the selected list entry so the list keeps showing the edited comment
                    ' text.
                    GetCheckedListBox7().Items(GetCheckedListBox7().SelectedIndex) = GetTextBox05().Text
                Case TextBox07.Name
                    ' The vertical position is stored per layout type, so only the slot for the
                    ' comment's current LayType changes.
                    _probPlot.Labs.Comments(GetCheckedListBox7().SelectedIndex + 1).LocationV(_probPlot.Labs.Comments(GetCheckedListBox7().SelectedIndex + 1).LayType) = TextBox07.Text
                Case TextBox06.Name
                    _probPlot.Labs.Comments(GetCheckedListBox7().SelectedIndex + 1).LocationH(_probPlot.Labs.Comments(GetCheckedListBox7().SelectedIndex + 1).LayType) = TextBox06.Text
                    ' -------------- How to treat Symbol position -----------------------------
                Case TextBox09.Name
                    M1 = GetCheckedListBox6().SelectedIndex + 1
                    _probPlot.ExtraSymbols.Ref(M1).LocationX = TextBox09.Text
                Case TextBox08.Name
                    M2 = GetCheckedListBox6().SelectedIndex + 1
                    _probPlot.ExtraSymbols.Ref(M2).LocationY = TextBox08.Text

                    ' -------------- How to treat Group position -----------------------------
                Case TextBox1.Name
                    ' GroupOrder turns the list position into the group label index; the group
                    ' label is reached only through this mapping.
                    M1 = _probPlot.Legend.GroupOrder(GetCheckedListBox4().SelectedIndex + 1)
                    _probPlot.Legend.GroupLabels(M1).TxT.Text = TextBox1.Text
                Case TextBox12.Name
                    ' The text labels are reached through _groupIndexMap, which maps the list
                    ' position to the label slot.
                    _probPlot.Legend.TextLabels(_groupIndexMap(GetCheckedListBox1().SelectedIndex + 1)).CombiningText = TextBox12.Text
                Case TextBox01.Name
                    _probPlot.Legend.ValueLabels2(_vLabIndexes(GetCheckedListBox3().SelectedIndex + 1)).TxT.Text = TextBox01.Text
                Case TextBox2.Name
                    _probPlot.Legend.SymbolLabels(_sLabIndexes(GetCheckedListBox2().SelectedIndex + 1)).TxT.Text = TextBox2.Text
                Case TextBox22.Name
                    M3 = _probPlot.Legend.GroupOrder(GetCheckedListBox4().SelectedIndex + 1)
                    _probPlot.Legend.GroupLabels(M3).Title.Text = TextBox22.Text
                Case TextBox3.Name
                    _probPlot.Legend.TextLabels(_groupIndexMap(GetCheckedListBox1().SelectedIndex + 1)).Title.Text = TextBox3.Text
                Case TextBox062.Name
                    _probPlot.Legend.ValueLabels2(_vLabIndexes(GetCheckedListBox3().SelectedIndex + 1)).Title.Text = TextBox062.Text
                Case TextBox11.Name
                    _probPlot.Legend.SymbolLabels(_sLabIndexes(GetCheckedListBox2().SelectedIndex + 1)).Title.Text = TextBox11.Text
                Case Else
                    ' Any other text box makes the group list rebuild for the selected group.
                    M5 = _probPlot.Legend.GroupOrder(GetCheckedListBox4().SelectedIndex + 1)
                    PopulateGroupList(M5)
            End Select

            ' Runs after every matched case so the plot shows the new value.
            StartBackgroundRedraw()
        End If
    End Sub
End Class
End Namespace
