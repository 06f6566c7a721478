Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotErrorFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared click handler of the form's buttons, attached once while _isLoaded is False. The six
    ''' list buttons add and delete lines, comments and extra symbols through PlotListEditor, in
    ''' the order they are attached (add, delete; lines, comments, symbols), and refill their
    ''' lists. Every click made after loading ends with a redraw.
    ''' </summary>
    Private Sub OptionButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not _isLoaded Then Exit Sub
        Dim index As Integer
        Select Case CType(sender, System.Windows.Forms.Control).Name
            Case Button2Ctl.Name
                PlotListEditor.AddLine(_scatterPlot.NumLines, _scatterPlot.Line, _scatterPlot.Legend, _scatterPlot.NumExtraLines, _scatterPlot.Axis(2), _scatterPlot.Axis(0))
                PopulateLineList(_scatterPlot.NumLines - 1)
                PopulateLegendLabelList(_scatterPlot.NumLines - 1)
            Case Button62.Name
                If PlotListEditor.DeleteLine(_scatterPlot.NumLines, CheckedList5.SelectedIndex + 1, _scatterPlot.Line, _scatterPlot.Legend) Then
                    PopulateLineList(_scatterPlot.NumLines - 1)
                    PopulateLegendLabelList(_scatterPlot.NumLines - 1)
                End If
            Case Button5Ctl.Name
                PlotListEditor.AddComment(_scatterPlot.Labs)
                PopulateCommentList(_scatterPlot.Labs.NumComments - 1)
            Case Button72.Name
                index = CheckedList7.SelectedIndex + 1
                If PlotListEditor.DeleteComment(_scatterPlot.Labs, index) Then PopulateCommentList(index - 1)
            Case Button3Ctl.Name
                index = CheckedList6.SelectedIndex + 1
                PlotListEditor.AddSymbol(_scatterPlot.ExtraSymbols, _scatterPlot.Legend)
                PopulateExtraGroupList(index)
                PopulateExtraSymbolList(_scatterPlot.ExtraSymbols.NumRefs)
            Case Button82.Name
                ' The entry shown afterwards stays within the shrunken list.
                index = CheckedList6.SelectedIndex + 1
                Dim shown As Integer = System.Math.Min(index, _scatterPlot.ExtraSymbols.NumGroups - 1)
                If PlotListEditor.DeleteSymbol(_scatterPlot.ExtraSymbols, _scatterPlot.Legend, index) Then
                    PopulateExtraGroupList(shown)
                    PopulateExtraSymbolList(shown)
                End If
        End Select
        StartRenderWorker()
    End Sub

End Class
End Namespace
