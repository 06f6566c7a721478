Namespace ZENDEZO
Partial Class DblDendroFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents SpinBorderLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents TabButton12 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPage12 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel12 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabButton15 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton14 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton13 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPage13 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage14 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage15 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel13 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPanel14 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPanel15 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabButton16 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPanel16 As RenlevoControls.PanelLabelTop
    Friend WithEvents SpinIntTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBgTransparency As RenlevoControls.SpinBoxNC
End Class
End Namespace
