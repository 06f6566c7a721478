' Shows or hides the same eight panels on the form together, according to the section count of the
' plot's box.
Namespace ZENDEZO
Partial Public NotInheritable Class BoxPlotFrm
    Inherits Form

#Region "Initialization"


   Private Sub UpdateSectionVisibility()
      ' Only counts 0 (hide all) and 1 (show all) are handled; any other count leaves each panel's
      ' visibility as it was.
      Select Case _boxPlot.Box.NumSections
         Case 0

            Panel22.Visible = False
            panelNC72.Visible = False
            Panel6.Visible = False
            Panel72.Visible = False
            panelNC25.Visible = False
            PanelNC9.Visible = False
            Panel92.Visible = False
            Panel12.Visible = False

         Case 1

            Panel22.Visible = True
            panelNC72.Visible = True
            Panel6.Visible = True
            Panel72.Visible = True
            panelNC25.Visible = True
            PanelNC9.Visible = True
            Panel92.Visible = True
            Panel12.Visible = True

      End Select
   End Sub

#End Region

End Class
End Namespace
