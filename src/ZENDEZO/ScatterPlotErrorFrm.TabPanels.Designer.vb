Namespace ZENDEZO
Partial Class ScatterPlotErrorFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents tabButton15 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton14 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton13 As RenlevoControls.ButtonOrange
    Friend WithEvents tabPanel13 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPanel14 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPanel15 As RenlevoControls.PanelLabelTop
End Class
End Namespace
