' Caps drags of the main splitter at the default distance, saves the result, and passes it to a
' chart helper for panel collapse.
Imports Reporting

Namespace ZENDEZO
Partial Public Class BAPlotFrm
    Inherits System.Windows.Forms.Form

    Private Sub HandleSplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles MainSplitContainer.SplitterMoved

        ' Until initialization, moves are neither capped nor saved.
        If Not _initialized Then Exit Sub

        ' With a default of 200, a drag to 260 resets to 200; smaller distances stay.
        If GetMainSplitContainer().SplitterDistance > _defaultSplitterDistance Then

            GetMainSplitContainer().SplitterDistance = _defaultSplitterDistance

        End If

        _savedSplitterDistance = GetMainSplitContainer().SplitterDistance

        Dim distance As Integer = _savedSplitterDistance
        Dim splitter As System.Windows.Forms.SplitContainer = GetMainSplitContainer()
        ChartHelpers.SetSplitPanelCollapse(distance, splitter)
        MainSplitContainer = splitter

    End Sub

End Class
End Namespace
