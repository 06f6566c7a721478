Namespace ZENDEZO
Partial Class CFPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents panelFormBack1 As RenlevoControls.PanelFormBack
    Friend WithEvents splitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents splitContainer2 As System.Windows.Forms.SplitContainer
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
    Friend WithEvents tabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabPageOne As System.Windows.Forms.TabPage
    Friend WithEvents tabPanelOne As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel2 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel4 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel6 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel7 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel8 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel9 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel10 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage11 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel11 As RenlevoControls.PanelLabelTop
    Friend WithEvents panel4 As RenlevoControls.PanelNC
    Friend WithEvents panel15 As RenlevoControls.PanelNC
    Friend WithEvents toolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents checkLinRegYXLine As RenlevoControls.CheckBoxNC
    Friend WithEvents checkConnect As RenlevoControls.CheckBoxNC
    Friend WithEvents checkSpline As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLoess As RenlevoControls.CheckBoxNC
    Friend WithEvents checkPlLine As RenlevoControls.CheckBoxNC
    Friend WithEvents checkResids As RenlevoControls.CheckBoxNC
    Friend WithEvents panelBlueTop1 As RenlevoControls.PanelBlueTop
    Friend WithEvents label1 As RenlevoControls.LabelNC
    Friend WithEvents label2 As RenlevoControls.LabelNC
    Friend WithEvents headingLine3 As RenlevoControls.HeadingLine
End Class
End Namespace
