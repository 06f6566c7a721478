Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared click handler of the form's buttons, attached once while _isReady is False. The six
    ''' list buttons add and delete lines, comments and extra symbols through PlotListEditor, in
    ''' the order they are attached (add, delete; lines, comments, symbols), and refill their
    ''' lists. Every click made after loading ends with a redraw.
    ''' </summary>
    Private Sub OnSectionButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not _isReady Then Exit Sub
        Dim index As Integer
        Select Case CType(sender, System.Windows.Forms.Control).Name
            Case RunButton2.Name
                PlotListEditor.AddLine(_violinPlot.NumLines, _violinPlot.Line, _violinPlot.Legend, _violinPlot.NumExtraLines, _violinPlot.Axis(2), _violinPlot.Axis(0))
                BuildLineVLabCombo(_violinPlot.NumLines - 1)
                BuildRefVLabCombo(_violinPlot.NumLines - 1)
            Case ButtonControl1.Name
                If PlotListEditor.DeleteLine(_violinPlot.NumLines, GetCheckedList02().SelectedIndex + 1, _violinPlot.Line, _violinPlot.Legend) Then
                    BuildLineVLabCombo(_violinPlot.NumLines - 1)
                    BuildRefVLabCombo(_violinPlot.NumLines - 1)
                End If
            Case Button38.Name
                PlotListEditor.AddComment(_violinPlot.Labs)
                BuildCommentCombo(_violinPlot.Labs.NumComments - 1)
            Case ButtonControl2.Name
                index = GetCheckedList04().SelectedIndex + 1
                If PlotListEditor.DeleteComment(_violinPlot.Labs, index) Then BuildCommentCombo(index - 1)
            Case Button16.Name
                index = GetCheckedList03().SelectedIndex + 1
                PlotListEditor.AddSymbol(_violinPlot.ExtraSymbols, _violinPlot.Legend)
                BuildSymbolGroupCombo(index)
                BuildSymbolLabCombo(_violinPlot.ExtraSymbols.NumRefs)
            Case ButtonControl3.Name
                ' The entry shown afterwards stays within the shrunken list.
                index = GetCheckedList03().SelectedIndex + 1
                Dim shown As Integer = System.Math.Min(index, _violinPlot.ExtraSymbols.NumGroups - 1)
                If PlotListEditor.DeleteSymbol(_violinPlot.ExtraSymbols, _violinPlot.Legend, index) Then
                    BuildSymbolGroupCombo(shown)
                    BuildSymbolLabCombo(shown)
                End If
        End Select
        RunPlotWorker()
    End Sub

    ''' <summary>
    ''' Percentile segment check box: sets the segment's Active flag and enables its panel, as
    ''' InitLocalPtile shows them, then redraws.
    ''' </summary>
    Private Sub ChkPtile_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        For i As Integer = 1 To _violinPlot.PTile.NumSegments
            If sender Is _checkBoxes(i) Then
                _violinPlot.PTile.Seg(i).Active = If(_checkBoxes(i).Checked, 1, 0)
                _panels(i).Enabled = _checkBoxes(i).Checked
            End If
        Next i
        RunPlotWorker()
    End Sub

    ''' <summary>
    ''' Percentile segment button: edits the segment's fills, then redraws.
    ''' </summary>
    Private Sub BinButt_ClickStyle(ByVal sender As Object, ByVal e As System.EventArgs)
        For i As Integer = 1 To _violinPlot.PTile.NumSegments
            If sender Is _buttons(i) Then AxisHelper.ShowFillDialog("", _violinPlot.PTile.Seg(i).FillGroups, FormType)
        Next i
        RunPlotWorker()
    End Sub

End Class
End Namespace
