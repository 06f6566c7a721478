Namespace ZENDEZO
Partial Public NotInheritable Class DemingRegPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared click handler of the form's buttons, attached once while _eventsEnabled is False. The six
    ''' list buttons add and delete lines, comments and extra symbols through PlotListEditor, in
    ''' the order they are attached (add, delete; lines, comments, symbols), and refill their
    ''' lists. Every click made after loading ends with a redraw.
    ''' </summary>
    Private Sub OnStyleButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not _eventsEnabled Then Exit Sub
        Dim index As Integer
        Select Case CType(sender, System.Windows.Forms.Control).Name
            Case Button18.Name
                PlotListEditor.AddLine(Plot.NumLines, Plot.Line, Plot.Legend, Plot.NumExtraLines, Plot.Axis(2), Plot.Axis(0))
                PopulateLineList(Plot.NumLines - 1)
                PopulateVLabelList(Plot.NumLines - 1)
            Case Button26.Name
                If PlotListEditor.DeleteLine(Plot.NumLines, GetCheckedListBox05.SelectedIndex + 1, Plot.Line, Plot.Legend) Then
                    PopulateLineList(Plot.NumLines - 1)
                    PopulateVLabelList(Plot.NumLines - 1)
                End If
            Case Button42.Name
                PlotListEditor.AddComment(Plot.Labs)
                PopulateCommentList(Plot.Labs.NumComments - 1)
            Case Button27.Name
                index = GetCheckedListBox07.SelectedIndex + 1
                If PlotListEditor.DeleteComment(Plot.Labs, index) Then PopulateCommentList(index - 1)
            Case Button22.Name
                index = GetCheckedListBox06.SelectedIndex + 1
                PlotListEditor.AddSymbol(Plot.ExtraSymbols, Plot.Legend)
                PopulateExtraGroupList(index)
                PopulateRefList(Plot.ExtraSymbols.NumRefs)
            Case Button28.Name
                ' The entry shown afterwards stays within the shrunken list.
                index = GetCheckedListBox06.SelectedIndex + 1
                Dim shown As Integer = System.Math.Min(index, Plot.ExtraSymbols.NumGroups - 1)
                If PlotListEditor.DeleteSymbol(Plot.ExtraSymbols, Plot.Legend, index) Then
                    PopulateExtraGroupList(shown)
                    PopulateRefList(shown)
                End If
        End Select
        CheckFormCode()
    End Sub

End Class
End Namespace
