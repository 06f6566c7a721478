Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotFrm1
    Inherits System.Windows.Forms.Form

    Friend WithEvents panelButtons As RenlevoControls.PanelNC
    Friend WithEvents btnCancel As RenlevoControls.ButtonNC
    Friend WithEvents btnOk As RenlevoControls.ButtonNC
    Friend WithEvents tabButton7 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton10 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton5 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton4 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton6 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton8 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton9 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton3 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton1 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton2 As RenlevoControls.ButtonOrange
    Friend WithEvents tabPage1Main As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel1 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage2Main As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel2 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage4Main As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel4 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage6Main As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel6 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage7Main As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel7 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage8Main As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel8 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage9Main As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel9 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage10Main As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel10 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage11Main As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel11 As RenlevoControls.PanelLabelTop
    Friend WithEvents panelSunflowers As RenlevoControls.PanelNC
    Friend WithEvents checkSunflowers As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLinRegYxLine As RenlevoControls.CheckBoxNC
    Friend WithEvents checkConnect As RenlevoControls.CheckBoxNC
    Friend WithEvents checkSpline As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMedSmooth As RenlevoControls.CheckBoxNC
End Class
End Namespace
