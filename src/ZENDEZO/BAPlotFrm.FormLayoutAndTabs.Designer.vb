Namespace ZENDEZO
Partial Public NotInheritable Class BAPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents panelFormBack1 As RenlevoControls.PanelFormBack
    Friend WithEvents splitContainer1 As SplitContainer
    Friend WithEvents splitContainer2 As SplitContainer
    Friend WithEvents panelBlueBorder1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents tabButtonsPanel As RenlevoControls.PanelNC
    Friend WithEvents panelBlueBorder2 As RenlevoControls.PanelBlueBorder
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
    Friend WithEvents tabControl1 As TabControl

    Friend WithEvents tabPage1 As TabPage
    Friend WithEvents tabPanel1 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage2 As TabPage
    Friend WithEvents tabPanel2 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage4 As TabPage
    Friend WithEvents tabPanel4 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage6 As TabPage
    Friend WithEvents tabPanel6 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage7 As TabPage
    Friend WithEvents tabPanel7 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage8 As TabPage
    Friend WithEvents tabPanel8 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage9 As TabPage
    Friend WithEvents tabPanel9 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage10 As TabPage
    Friend WithEvents tabPanel10 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage11 As TabPage
    Friend WithEvents tabPanel11 As RenlevoControls.PanelLabelTop
    Friend WithEvents panel4 As RenlevoControls.PanelNC
    Friend WithEvents panel15 As RenlevoControls.PanelNC
    Friend WithEvents toolTip1 As ToolTip
    Friend WithEvents panelSunflowers As RenlevoControls.PanelNC
    Friend WithEvents label190 As RenlevoControls.LabelNC
    Friend WithEvents label196 As RenlevoControls.LabelNC
    Friend WithEvents label197 As RenlevoControls.LabelNC
    Friend WithEvents label199 As RenlevoControls.LabelNC
    Friend WithEvents checkSunflowers As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLinRegYxLine As RenlevoControls.CheckBoxNC
    Friend WithEvents checkConnect As RenlevoControls.CheckBoxNC
    Friend WithEvents checkSpline As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMedSmooth As RenlevoControls.CheckBoxNC
End Class
End Namespace
