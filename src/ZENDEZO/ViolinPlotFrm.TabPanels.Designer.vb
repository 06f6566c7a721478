Namespace ZENDEZO
Partial NotInheritable Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents tabButton15 As RenlevoControls.ButtonOrange
    Friend WithEvents tabPage15 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel15 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabButton17 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton4 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton11 As RenlevoControls.ButtonOrange
    Friend WithEvents tabPage11 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel11 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPanel4 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPanel17 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabButton6 As RenlevoControls.ButtonOrange
    Friend WithEvents tabPanel6 As RenlevoControls.PanelLabelTop
End Class
End Namespace
