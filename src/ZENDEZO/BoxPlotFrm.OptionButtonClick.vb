Namespace ZENDEZO
Partial Public NotInheritable Class BoxPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared click handler of the form's buttons, attached once while _isReady is False. The six
    ''' list buttons add and delete lines, comments and extra symbols through PlotListEditor, in
    ''' the order they are attached (add, delete; lines, comments, symbols), and refill their
    ''' lists. Every click made after loading ends with a redraw.
    ''' </summary>
    Private Sub OnOptionButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not _isReady Then Exit Sub
        Dim index As Integer
        Select Case CType(sender, System.Windows.Forms.Control).Name
            Case ButtonNC.Name
                PlotListEditor.AddLine(_boxPlot.NumLines, _boxPlot.Line, _boxPlot.Legend, _boxPlot.NumExtraLines, _boxPlot.Axis(2), _boxPlot.Axis(0))
                LoadLines(_boxPlot.NumLines - 1)
                LoadLegendLabels(_boxPlot.NumLines - 1)
            Case Button110.Name
                If PlotListEditor.DeleteLine(_boxPlot.NumLines, GetCheckedList2().SelectedIndex + 1, _boxPlot.Line, _boxPlot.Legend) Then
                    LoadLines(_boxPlot.NumLines - 1)
                    LoadLegendLabels(_boxPlot.NumLines - 1)
                End If
            Case ButtonSlot192.Name
                PlotListEditor.AddComment(_boxPlot.Labs)
                LoadComments(_boxPlot.Labs.NumComments - 1)
            Case Button22.Name
                index = GetCheckedList4().SelectedIndex + 1
                If PlotListEditor.DeleteComment(_boxPlot.Labs, index) Then LoadComments(index - 1)
            Case ButtonSlot8.Name
                index = GetCheckedList3().SelectedIndex + 1
                PlotListEditor.AddSymbol(_boxPlot.ExtraSymbols, _boxPlot.Legend)
                LoadSymbolGroups(index)
                LoadSymbolRefs(_boxPlot.ExtraSymbols.NumRefs)
            Case Button34.Name
                ' The entry shown afterwards stays within the shrunken list.
                index = GetCheckedList3().SelectedIndex + 1
                Dim shown As Integer = System.Math.Min(index, _boxPlot.ExtraSymbols.NumGroups - 1)
                If PlotListEditor.DeleteSymbol(_boxPlot.ExtraSymbols, _boxPlot.Legend, index) Then
                    LoadSymbolGroups(shown)
                    LoadSymbolRefs(shown)
                End If
        End Select
        RunBackgroundUpdate()
    End Sub

    ''' <summary>
    ''' Percentile segment check box: sets the segment's Active flag and enables its panel, as
    ''' LoadSegmentValues shows them, then redraws.
    ''' </summary>
    Private Sub PGHControl_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        For i As Integer = 1 To _boxPlot.PTile.NumSegments
            If sender Is _segmentChecks(i) Then
                _boxPlot.PTile.Seg(i).Active = If(_segmentChecks(i).Checked, 1, 0)
                _segmentPanels(i).Enabled = _segmentChecks(i).Checked
            End If
        Next i
        RunBackgroundUpdate()
    End Sub

    ''' <summary>
    ''' Percentile segment button: edits the segment's fills, then redraws.
    ''' </summary>
    Private Sub PGSqueezeButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
        For i As Integer = 1 To _boxPlot.PTile.NumSegments
            If sender Is _segmentButtons(i) Then AxisHelper.ShowFillDialog("", _boxPlot.PTile.Seg(i).FillGroups, CurrentFormType)
        Next i
        RunBackgroundUpdate()
    End Sub

End Class
End Namespace
