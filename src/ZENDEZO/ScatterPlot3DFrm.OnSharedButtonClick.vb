Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlot3DFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared click handler of the form's buttons, attached once while _isInitialized is False. The six
    ''' list buttons add and delete lines, comments and extra symbols through PlotListEditor, in
    ''' the order they are attached (add, delete; lines, comments, symbols), and refill their
    ''' lists. Every click made after loading ends with a redraw.
    ''' </summary>
    Private Sub OnSharedButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not _isInitialized Then Exit Sub
        Dim index As Integer
        Select Case CType(sender, System.Windows.Forms.Control).Name
            Case Button1.Name
                PlotListEditor.AddLine(Plot.NumLines, Plot.Line, Plot.Legend, Plot.NumExtraLines, Plot.Axis(2), Plot.Axis(0))
                FillLineList(Plot.NumLines - 1)
                FillLegendList(Plot.NumLines - 1)
            Case ButtonSixth.Name
                If PlotListEditor.DeleteLine(Plot.NumLines, GetCheckedListBoxNc5().SelectedIndex + 1, Plot.Line, Plot.Legend) Then
                    FillLineList(Plot.NumLines - 1)
                    FillLegendList(Plot.NumLines - 1)
                End If
            Case Button4.Name
                PlotListEditor.AddComment(Plot.Labs)
                FillCommentList(Plot.Labs.NumComments - 1)
            Case ButtonSeventh.Name
                index = GetCheckedListBoxNc7().SelectedIndex + 1
                If PlotListEditor.DeleteComment(Plot.Labs, index) Then FillCommentList(index - 1)
            Case Button2.Name
                index = GetCheckedListBoxNc6().SelectedIndex + 1
                PlotListEditor.AddSymbol(Plot.ExtraSymbols, Plot.Legend)
                FillSymbolGroupList(index)
                FillRefList(Plot.ExtraSymbols.NumRefs)
            Case ButtonEighth.Name
                ' The entry shown afterwards stays within the shrunken list.
                index = GetCheckedListBoxNc6().SelectedIndex + 1
                Dim shown As Integer = System.Math.Min(index, Plot.ExtraSymbols.NumGroups - 1)
                If PlotListEditor.DeleteSymbol(Plot.ExtraSymbols, Plot.Legend, index) Then
                    FillSymbolGroupList(shown)
                    FillRefList(shown)
                End If
        End Select
        RedrawChart(False)
    End Sub

End Class
End Namespace
