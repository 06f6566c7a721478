Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotFrm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared click handler of the form's buttons, attached once while _isInitialized is False. The six
    ''' list buttons add and delete lines, comments and extra symbols through PlotListEditor, in
    ''' the order they are attached (add, delete; lines, comments, symbols), and refill their
    ''' lists. Every click made after loading ends with a redraw.
    ''' </summary>
    Private Sub HandleOptionButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not _isInitialized Then Exit Sub
        Dim index As Integer
        Select Case CType(sender, System.Windows.Forms.Control).Name
            Case ButtonB.Name
                PlotListEditor.AddLine(_scatterPlot.NumLines, _scatterPlot.Line, _scatterPlot.Legend, _scatterPlot.NumExtraLines, _scatterPlot.Axis(2), _scatterPlot.Axis(0))
                PopulateLineList(_scatterPlot.NumLines - 1)
                PopulateVerticalLegendList(_scatterPlot.NumLines - 1)
            Case Button114.Name
                If PlotListEditor.DeleteLine(_scatterPlot.NumLines, SelectedSeriesListBox.SelectedIndex + 1, _scatterPlot.Line, _scatterPlot.Legend) Then
                    PopulateLineList(_scatterPlot.NumLines - 1)
                    PopulateVerticalLegendList(_scatterPlot.NumLines - 1)
                End If
            Case ButtonE.Name
                PlotListEditor.AddComment(_scatterPlot.Labs)
                PopulateCommentList(_scatterPlot.Labs.NumComments - 1)
            Case Button133.Name
                index = ColorListBox.SelectedIndex + 1
                If PlotListEditor.DeleteComment(_scatterPlot.Labs, index) Then PopulateCommentList(index - 1)
            Case ButtonC.Name
                index = AvailableSeriesListBox.SelectedIndex + 1
                PlotListEditor.AddSymbol(_scatterPlot.ExtraSymbols, _scatterPlot.Legend)
                PopulateExtraGroupList(index)
                PopulateRefLineList(_scatterPlot.ExtraSymbols.NumRefs)
            Case Button152.Name
                ' The entry shown afterwards stays within the shrunken list.
                index = AvailableSeriesListBox.SelectedIndex + 1
                Dim shown As Integer = System.Math.Min(index, _scatterPlot.ExtraSymbols.NumGroups - 1)
                If PlotListEditor.DeleteSymbol(_scatterPlot.ExtraSymbols, _scatterPlot.Legend, index) Then
                    PopulateExtraGroupList(shown)
                    PopulateRefLineList(shown)
                End If
        End Select
        StartBackgroundRedraw()
    End Sub

End Class
End Namespace
