' Copies edits from the form's text boxes into the scatter plot model and then starts a redraw. A
' single handler serves many boxes: it compares the sender's name with each known box and writes
' the text into the matching plot element. The element is chosen from the selection in a paired
' list box, sometimes passed through a legend lookup or an index array.
Imports TXTextControl
Imports TXTextControl.DocumentServer
Imports Nevron.Chart
Imports Nevron.Chart.WinForm
Imports Nevron.Presentation
Imports Nevron.System
''' <summary>
''' File.  SCATPLOT1
''' </summary>
''' <remarks>This module performs generation of scatter diagram and input of corresponding data.</remarks>
Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotFrm1
    Inherits System.Windows.Forms.Form

    Private Sub OnTextBoxModified(d As Object, e As EventArgs)
        ' While _isInitialized is False, events are ignored, so values put into the boxes in that
        ' state are not written back into the plot.
        If Not _isInitialized Then Return
        With CType(d, TextBox)
            If Not .Modified() Then Return
            ' Clearing the flag means a repeat call with no fresh typing returns at the check
            ' above instead of rewriting and redrawing.
            .Modified() = False
            Dim tn As String = CType(d, TextBox).Name
            Dim NRef As Integer, ng As Integer, gc As Integer

            If tn = TextBoxD.Name Then
                ' List box positions start at zero while Line is indexed from one, so a selection
                ' of 2 writes to Line(3); the next three branches use the same pairing.
                With _scatterPlot.Line(SelectedSeriesListBox.SelectedIndex + 1)
                    .X12 = TextBoxD.Text
                End With
            ElseIf tn = TextBoxB.Name Then
                With _scatterPlot.Line(SelectedSeriesListBox.SelectedIndex + 1)
                    .X22 = TextBoxB.Text
                End With
            ElseIf tn = TextBoxC.Name Then
                With _scatterPlot.Line(SelectedSeriesListBox.SelectedIndex + 1)
                    .Y12 = TextBoxC.Text
                End With
            ElseIf tn = TextBoxA.Name Then
                With _scatterPlot.Line(SelectedSeriesListBox.SelectedIndex + 1)
                    .Y22 = TextBoxA.Text
                End With
            ElseIf tn = GetTextBoxE().Name Then
                With _scatterPlot.Labs.Comments(ColorListBox.SelectedIndex + 1)
                    .Text = GetTextBoxE().Text
                    ' The list box entry is replaced too, so its items keep showing the comment
                    ' texts.
                    ColorListBox.Items.Item(ColorListBox.SelectedIndex) = CStr(GetTextBoxE().Text)
                End With
            ElseIf tn = TextBoxG.Name Then
                With _scatterPlot.Labs.Comments(ColorListBox.SelectedIndex + 1)
                    ' LayType picks which of the comment's vertical positions is overwritten; the
                    ' horizontal branch below does the same.
                    .LocationV(.LayType) = TextBoxG.Text
                End With
            ElseIf tn = TextBoxF.Name Then
                With _scatterPlot.Labs.Comments(ColorListBox.SelectedIndex + 1)
                    .LocationH(.LayType) = TextBoxF.Text
                End With

            ElseIf tn = TextBoxI.Name Then
                NRef = AvailableSeriesListBox.SelectedIndex + 1
                With _scatterPlot.ExtraSymbols.Ref(NRef)
                    .LocationX = TextBoxI.Text
                End With

            ElseIf tn = TextBoxH.Name Then
                NRef = AvailableSeriesListBox.SelectedIndex + 1
                With _scatterPlot.ExtraSymbols.Ref(NRef)
                    .LocationY = TextBoxH.Text
                End With

            ElseIf tn = TextBoxJ.Name Then
                ' GroupOrder maps the selected list position to a group number, so the edit lands
                ' on that group's label rather than on the one at the raw position.
                ng = _scatterPlot.Legend.GroupOrder(GroupVariableListBox.SelectedIndex + 1)
                _scatterPlot.Legend.GroupLabels(ng).TxT.Text = TextBoxJ.Text

            ElseIf tn = TextBox12.Name Then
                ' _groupIndexes turns the list position into a TextLabels index; the later
                ' branches use _vLabIndexes and _sLabIndexes the same way.
                With _scatterPlot.Legend.TextLabels(_groupIndexes(VariableListBox.SelectedIndex + 1))
                    .CombiningText = TextBox12.Text
                End With

            ElseIf tn = TextBoxNC92.Name Then
                _scatterPlot.Legend.ValueLabels2(_vLabIndexes(YVariableListBox.SelectedIndex + 1)).TxT.Text = TextBoxNC92.Text

            ElseIf tn = TextBoxNC94.Name Then
                _scatterPlot.Legend.SymbolLabels(_sLabIndexes(XVariableListBox.SelectedIndex + 1)).TxT.Text = TextBoxNC94.Text

            ElseIf tn = TitleTextBox.Name Then
                ng = _scatterPlot.Legend.GroupOrder(GroupVariableListBox.SelectedIndex + 1)
                _scatterPlot.Legend.GroupLabels(ng).Title.Text = TitleTextBox.Text

            ElseIf tn = XLabelTextBox.Name Then
                _scatterPlot.Legend.TextLabels(_groupIndexes(VariableListBox.SelectedIndex + 1)).Title.Text = XLabelTextBox.Text

            ElseIf tn = YLabelTextBox.Name Then
                _scatterPlot.Legend.ValueLabels2(_vLabIndexes(YVariableListBox.SelectedIndex + 1)).Title.Text = YLabelTextBox.Text

            ElseIf tn = TextBox1.Name Then
                _scatterPlot.Legend.SymbolLabels(_sLabIndexes(XVariableListBox.SelectedIndex + 1)).Title.Text = TextBox1.Text
            Else
                ' Any other sender refills the group list for the group at the selected position
                ' instead of writing a value.
                gc = _scatterPlot.Legend.GroupOrder(GroupVariableListBox.SelectedIndex + 1)
                PopulateGroupList(gc)
            End If
            ' Reached after every branch, so each accepted edit, including the refill case, is
            ' followed by a redraw.
            StartBackgroundRedraw()
        End With
    End Sub
End Class
End Namespace
