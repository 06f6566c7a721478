Namespace ZENDEZO
Partial Public NotInheritable Class BAPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared click handler of the form's buttons, attached once while _initialized is False. The six
    ''' list buttons add and delete lines, comments and extra symbols through PlotListEditor, in
    ''' the order they are attached (add, delete; lines, comments, symbols), and refill their
    ''' lists. Every click made after loading ends with a redraw.
    ''' </summary>
    Private Sub ListButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not _initialized Then Exit Sub
        Dim index As Integer
        Select Case CType(sender, System.Windows.Forms.Control).Name
            Case Button24.Name
                PlotListEditor.AddLine(_plot.NumLines, _plot.Line, _plot.Legend, _plot.NumExtraLines, _plot.Axis(2), _plot.Axis(0))
                FillLineList(_plot.NumLines - 1)
                FillVLabelList(_plot.NumLines - 1)
            Case ButtonSlot30.Name
                If PlotListEditor.DeleteLine(_plot.NumLines, CheckedListBox5.SelectedIndex + 1, _plot.Line, _plot.Legend) Then
                    FillLineList(_plot.NumLines - 1)
                    FillVLabelList(_plot.NumLines - 1)
                End If
            Case Button55.Name
                PlotListEditor.AddComment(_plot.Labs)
                FillCommentList(_plot.Labs.NumComments - 1)
            Case ButtonSlot31.Name
                index = CheckedListBox7.SelectedIndex + 1
                If PlotListEditor.DeleteComment(_plot.Labs, index) Then FillCommentList(index - 1)
            Case Button3Alt.Name
                index = CheckedListBox6.SelectedIndex + 1
                PlotListEditor.AddSymbol(_plot.ExtraSymbols, _plot.Legend)
                FillRefGroupList(index)
                FillRefList(_plot.ExtraSymbols.NumRefs)
            Case ButtonSlot32.Name
                ' The entry shown afterwards stays within the shrunken list.
                index = CheckedListBox6.SelectedIndex + 1
                Dim shown As Integer = System.Math.Min(index, _plot.ExtraSymbols.NumGroups - 1)
                If PlotListEditor.DeleteSymbol(_plot.ExtraSymbols, _plot.Legend, index) Then
                    FillRefGroupList(shown)
                    FillRefList(shown)
                End If
        End Select
        StartBackgroundRender()
    End Sub

End Class
End Namespace
