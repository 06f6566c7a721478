' Shows or hides a fixed group of eight panels on this form to match the section count read from
' the plot's box.
Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

    Private Sub UpdateSectionControls()
        ' Only the values 0 and 1 are handled, so any other count leaves every panel as it was.
        Select Case _violinPlot.Box.NumSections
            Case 0 'off
                PanelControl43.Visible = False
                Panel75.Visible = False
                PanelControl47.Visible = False
                PanelControl49.Visible = False
                Panel25.Visible = False
                Panel9.Visible = False
                PanelControl51.Visible = False
                PanelControl55.Visible = False
            ' These are the same eight panels hidden in case 0.
            Case 1 'on
                PanelControl43.Visible = True
                Panel75.Visible = True
                PanelControl47.Visible = True
                PanelControl49.Visible = True
                Panel25.Visible = True
                Panel9.Visible = True
                PanelControl51.Visible = True
                PanelControl55.Visible = True
        End Select
    End Sub

End Class
End Namespace
