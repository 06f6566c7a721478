Namespace ZENDEZO
Partial Public NotInheritable Class KMPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared click handler of the buttons that BindButton attaches while _isLoaded is False.
    ''' Every click made after loading redraws the plot.
    ''' </summary>
    Private Sub pChangeWindowClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not _isLoaded Then Exit Sub
        StartBackgroundRedraw()
    End Sub

End Class
End Namespace
