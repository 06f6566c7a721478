Namespace ZENDEZO
Partial Public NotInheritable Class CFPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared click handler of the form's buttons, attached once while _initialized is False. The six
    ''' list buttons add and delete lines, comments and extra symbols through PlotListEditor, in
    ''' the order they are attached (add, delete; lines, comments, symbols), and refill their
    ''' lists. Every click made after loading ends with a redraw.
    ''' </summary>
    Private Sub OnButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not _initialized Then Exit Sub
        Dim index As Integer
        Select Case CType(sender, System.Windows.Forms.Control).Name
            Case CancelButton2.Name
                PlotListEditor.AddLine(_scatterPlot.NumLines, _scatterPlot.Line, _scatterPlot.Legend, _scatterPlot.NumExtraLines, _scatterPlot.Axis(2), _scatterPlot.Axis(0))
                FillLineList(_scatterPlot.NumLines - 1)
                FillLegendVerticalLabels(_scatterPlot.NumLines - 1)
            Case Button063.Name
                If PlotListEditor.DeleteLine(_scatterPlot.NumLines, CheckedList5.SelectedIndex + 1, _scatterPlot.Line, _scatterPlot.Legend) Then
                    FillLineList(_scatterPlot.NumLines - 1)
                    FillLegendVerticalLabels(_scatterPlot.NumLines - 1)
                End If
            Case Button043.Name
                PlotListEditor.AddComment(_scatterPlot.Labs)
                FillCommentList(_scatterPlot.Labs.NumComments - 1)
            Case Button072.Name
                index = CheckedList7.SelectedIndex + 1
                If PlotListEditor.DeleteComment(_scatterPlot.Labs, index) Then FillCommentList(index - 1)
            Case Button02.Name
                index = CheckedList6.SelectedIndex + 1
                PlotListEditor.AddSymbol(_scatterPlot.ExtraSymbols, _scatterPlot.Legend)
                FillExtraGroupList(index)
                FillExtraSymbolList(_scatterPlot.ExtraSymbols.NumRefs)
            Case Button082.Name
                ' The entry shown afterwards stays within the shrunken list.
                index = CheckedList6.SelectedIndex + 1
                Dim shown As Integer = System.Math.Min(index, _scatterPlot.ExtraSymbols.NumGroups - 1)
                If PlotListEditor.DeleteSymbol(_scatterPlot.ExtraSymbols, _scatterPlot.Legend, index) Then
                    FillExtraGroupList(shown)
                    FillExtraSymbolList(shown)
                End If
        End Select
        StartBackgroundRedraw()
    End Sub

End Class
End Namespace
