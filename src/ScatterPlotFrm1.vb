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
        ' Skips edits made while the form is still loading its values, so filling the boxes
        ' doesn't write back into the plot settings.
        If Not _isInitialized Then Return
        With CType(d, TextBox)
            If Not .Modified() Then Return
            ' Clearing the flag makes a repeat call with no new user edit return above, so each
            ' edit is applied and redrawn once.
            .Modified() = False
            Dim tn As String = CType(d, TextBox).Name
            Dim NRef As Integer, ng As Integer, gc As Integer

            If tn = GetTextBoxD().Name Then
                ' The list index is zero-based and the plot collections are one-based, so the
                ' first row maps to element 1.
                With _scatterPlot.Line(get_SelectedSeriesListBox().SelectedIndex + 1)
                    .X12 = GetTextBoxD().Text
                End With
            ElseIf tn = GetTextBoxB().Name Then
                With _scatterPlot.Line(get_SelectedSeriesListBox().SelectedIndex + 1)
                    .X22 = GetTextBoxB().Text
                End With
            ElseIf tn = GetTextBoxC().Name Then
                With _scatterPlot.Line(get_SelectedSeriesListBox().SelectedIndex + 1)
                    .Y12 = GetTextBoxC().Text
                End With
            ElseIf tn = GetTextBoxA().Name Then
                With _scatterPlot.Line(get_SelectedSeriesListBox().SelectedIndex + 1)
                    .Y22 = GetTextBoxA().Text
                End With
            ElseIf tn = GetTextBoxE().Name Then
                With _scatterPlot.Labs.Comments(get_ColorListBox().SelectedIndex + 1)
                    .Text = GetTextBoxE().Text
                    ' Keeps the list entry matching the annotation text it stands for.
                    get_ColorListBox().Items.Item(get_ColorListBox().SelectedIndex) = CStr(GetTextBoxE().Text)
                End With
            ElseIf tn = GetTextBoxG().Name Then
                With _scatterPlot.Labs.Comments(get_ColorListBox().SelectedIndex + 1)
                    ' Position is stored per layout type; only the slot for this annotation's
                    ' current layout changes.
                    .LocationV(.LayType) = GetTextBoxG().Text
                End With
            ElseIf tn = GetTextBoxF().Name Then
                With _scatterPlot.Labs.Comments(get_ColorListBox().SelectedIndex + 1)
                    .LocationH(.LayType) = GetTextBoxF().Text
                End With

            ElseIf tn = GetTextBoxI().Name Then
                NRef = get_AvailableSeriesListBox().SelectedIndex + 1
                With _scatterPlot.ExtraSymbols.Ref(NRef)
                    .LocationX = GetTextBoxI().Text
                End With

            ElseIf tn = GetTextBoxH().Name Then
                NRef = get_AvailableSeriesListBox().SelectedIndex + 1
                With _scatterPlot.ExtraSymbols.Ref(NRef)
                    .LocationY = GetTextBoxH().Text
                End With

            ElseIf tn = GetTextBoxJ().Name Then
                ' The group list is shown in GroupOrder order, so row 0 maps to group
                ' GroupOrder(1), not group 1.
                ng = _scatterPlot.Legend.GroupOrder(get_GroupVariableListBox().SelectedIndex + 1)
                _scatterPlot.Legend.GroupLabels(ng).TxT.Text = GetTextBoxJ().Text

            ElseIf tn = GetTextBox12().Name Then
                ' List rows map to legend entries through these index arrays rather than directly.
                With _scatterPlot.Legend.TextLabels(_groupIndexes(get_VariableListBox().SelectedIndex + 1))
                    .CombiningText = GetTextBox12().Text
                End With

            ElseIf tn = GetTextBoxNC92().Name Then
                _scatterPlot.Legend.ValueLabels2(_vLabIndexes(get_YVariableListBox().SelectedIndex + 1)).TxT.Text = GetTextBoxNC92().Text

            ElseIf tn = GetTextBoxNC94().Name Then
                _scatterPlot.Legend.SymbolLabels(_sLabIndexes(get_XVariableListBox().SelectedIndex + 1)).TxT.Text = GetTextBoxNC94().Text

            ElseIf tn = get_TitleTextBox().Name Then
                ng = _scatterPlot.Legend.GroupOrder(get_GroupVariableListBox().SelectedIndex + 1)
                _scatterPlot.Legend.GroupLabels(ng).Title.Text = get_TitleTextBox().Text

            ElseIf tn = get_XLabelTextBox().Name Then
                _scatterPlot.Legend.TextLabels(_groupIndexes(get_VariableListBox().SelectedIndex + 1)).Title.Text = get_XLabelTextBox().Text

            ElseIf tn = get_YLabelTextBox().Name Then
                _scatterPlot.Legend.ValueLabels2(_vLabIndexes(get_YVariableListBox().SelectedIndex + 1)).Title.Text = get_YLabelTextBox().Text

            ElseIf tn = GetTextBox1().Name Then
                _scatterPlot.Legend.SymbolLabels(_sLabIndexes(get_XVariableListBox().SelectedIndex + 1)).Title.Text = GetTextBox1().Text
            Else
                ' Any other text box writes no setting and only refreshes the group list.
                gc = _scatterPlot.Legend.GroupOrder(get_GroupVariableListBox().SelectedIndex + 1)
                PopulateGroupList(gc)
            End If
            ' Every applied edit triggers a background redraw.
            StartBackgroundRedraw()
        End With
    End Sub
End Class
End Namespace
