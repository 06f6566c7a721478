Namespace ZENDEZO
Partial Class ScatterPlotErrorFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents PanelFormBack1 As RenlevoControls.PanelFormBack
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelBlueBorder1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents TabButtonsPanel As RenlevoControls.PanelNC
    Friend WithEvents PanelBlueBorder2 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelButtons As RenlevoControls.PanelNC
    Friend WithEvents BtnCancel As RenlevoControls.ButtonNC
    Friend WithEvents BtnOk As RenlevoControls.ButtonNC
    Friend WithEvents TabButton7 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton10 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton5 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton4 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton6 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton8 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton9 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton3 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton1 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton2 As RenlevoControls.ButtonOrange
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage_1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel1 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel2 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel4 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_6 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel6 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_7 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel7 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_8 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel8 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_9 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel9 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_10 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel10 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPage_11 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel11 As RenlevoControls.PanelLabelTop
    Friend WithEvents Panel4 As RenlevoControls.PanelNC
    Friend WithEvents Panel15 As RenlevoControls.PanelNC
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PanelSunflowers As RenlevoControls.PanelNC
    Friend WithEvents Label190 As RenlevoControls.LabelNC
    Friend WithEvents Label196 As RenlevoControls.LabelNC
    Friend WithEvents Label197 As RenlevoControls.LabelNC
    Friend WithEvents Label199 As RenlevoControls.LabelNC
    Friend WithEvents CheckSunflowers As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckLinRegYXLine As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckConnect As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckSpline As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckMedSmooth As RenlevoControls.CheckBoxNC
End Class
End Namespace
