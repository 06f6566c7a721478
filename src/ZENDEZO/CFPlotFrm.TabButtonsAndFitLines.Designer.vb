Namespace ZENDEZO
Partial Class CFPlotFrm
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
    Friend WithEvents tabPageOne As System.Windows.Forms.TabPage
    Friend WithEvents tabPanelOne As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPanel2 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPanel4 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel6 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPanel7 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPanel8 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPanel9 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel10 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage11 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel11 As RenlevoControls.PanelLabelTop
    Friend WithEvents checkLinRegYXLine As RenlevoControls.CheckBoxNC
    Friend WithEvents checkConnect As RenlevoControls.CheckBoxNC
    Friend WithEvents checkSpline As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLoess As RenlevoControls.CheckBoxNC
    Friend WithEvents checkPlLine As RenlevoControls.CheckBoxNC
    Friend WithEvents checkResids As RenlevoControls.CheckBoxNC
End Class
End Namespace
