Namespace ZENDEZO
Partial Public NotInheritable Class BoxPlotFrm
    Inherits Form

#Region "Initialization"


   ''' <summary>
   ''' Shows the eight section panels when the box uses one section and hides them for none.
   ''' </summary>
   Private Sub UpdateSectionVisibility()
      ' Only 0 and 1 are handled, so any other count leaves every panel's visibility unchanged.
      Select Case _boxPlot.Box.NumSections
         Case 0

            GetPanel22().Visible = False
            GetPanelNC72().Visible = False
            GetPanel6().Visible = False
            GetPanel72().Visible = False
            GetPanelNC25().Visible = False
            GetPanelNC9().Visible = False
            GetPanel92().Visible = False
            GetPanel12().Visible = False

         Case 1

            GetPanel22().Visible = True
            GetPanelNC72().Visible = True
            GetPanel6().Visible = True
            GetPanel72().Visible = True
            GetPanelNC25().Visible = True
            GetPanelNC9().Visible = True
            GetPanel92().Visible = True
            GetPanel12().Visible = True

      End Select
   End Sub

#End Region

End Class
End Namespace
