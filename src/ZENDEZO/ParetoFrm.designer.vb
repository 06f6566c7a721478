Namespace ZENDEZO
Partial Class ParetoFrm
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
    Friend WithEvents tabButton9 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton7 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton3 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton6 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton2 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton5 As RenlevoControls.ButtonOrange
    Friend WithEvents tabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel2 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel5 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel9 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel7 As RenlevoControls.PanelLabelTop
    Friend WithEvents panel4 As RenlevoControls.PanelNC
    Friend WithEvents toolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents panelBlueTop1 As RenlevoControls.PanelBlueTop
    Friend WithEvents label1 As RenlevoControls.LabelNC
    Friend WithEvents label2 As RenlevoControls.LabelNC
    Friend WithEvents headingLine3 As RenlevoControls.HeadingLine
    Friend WithEvents headingUnderline27 As RenlevoControls.HeadingUnderline
    Friend WithEvents headingUnderline28 As RenlevoControls.HeadingUnderline
    Friend WithEvents label3 As RenlevoControls.LabelNC
    Friend WithEvents label4 As RenlevoControls.LabelNC
    Friend WithEvents comboBoxNc4 As RenlevoControls.ComboBoxNC
    Friend WithEvents comboBoxNc5 As RenlevoControls.ComboBoxNC
    Friend WithEvents label5 As RenlevoControls.LabelNC
    Friend WithEvents panel33 As RenlevoControls.PanelNC
    Friend WithEvents checkBox2 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkBox3 As RenlevoControls.CheckBoxNC
    Friend WithEvents comboBoxNc6 As RenlevoControls.ComboBoxNC
    Friend WithEvents button1 As RenlevoControls.ButtonNC
    Friend WithEvents panel35 As RenlevoControls.PanelNC
    Friend WithEvents checkBox4 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkBox5 As RenlevoControls.CheckBoxNC
    Friend WithEvents comboBoxNc7 As RenlevoControls.ComboBoxNC
    Friend WithEvents button10 As RenlevoControls.ButtonNC
    Friend WithEvents comboLegend As RenlevoControls.ComboBoxNC
    Friend WithEvents btnLegendFont As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleTop1Font As RenlevoControls.ButtonNC
    Friend WithEvents checkLegend As RenlevoControls.CheckBoxNC
End Class
End Namespace
