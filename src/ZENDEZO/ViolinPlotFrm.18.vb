Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

    Private Sub UpdateSectionControls()
        ' Only 0 and 1 are handled. Any other section count leaves every panel's visibility as it
        ' was.
        Select Case _violinPlot.Box.NumSections
            Case 0 'off
                GetPanelControl43().Visible = False
                GetPanel75().Visible = False
                GetPanelControl47().Visible = False
                GetPanelControl49().Visible = False
                GetPanel25().Visible = False
                GetPanel9().Visible = False
                GetPanelControl51().Visible = False
                GetPanelControl55().Visible = False
            Case 1 'on
                ' Shows the same eight panels hidden above. A panel added to one list must be
                ' added to the other too.
                GetPanelControl43().Visible = True
                GetPanel75().Visible = True
                GetPanelControl47().Visible = True
                GetPanelControl49().Visible = True
                GetPanel25().Visible = True
                GetPanel9().Visible = True
                GetPanelControl51().Visible = True
                GetPanelControl55().Visible = True
        End Select
    End Sub

End Class
End Namespace
