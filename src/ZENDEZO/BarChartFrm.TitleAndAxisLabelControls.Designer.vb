Namespace ZENDEZO
Partial Class BarChartFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnTitleBottom2Font As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleTop2Font As RenlevoControls.ButtonNC
    Friend WithEvents comboTitleBottom2 As RenlevoControls.ComboBoxNC
    Friend WithEvents checkTitleTop2 As RenlevoControls.CheckBoxNC
    Friend WithEvents comboTitleBottom1 As RenlevoControls.ComboBoxNC
    Friend WithEvents comboTitleTop2 As RenlevoControls.ComboBoxNC
    Friend WithEvents checkTitleBottom2 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTitleBottom1 As RenlevoControls.CheckBoxNC
    Friend WithEvents comboTitleTop1 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTitleBottom1Font As RenlevoControls.ButtonNC
    Friend WithEvents btnInteriorFill As RenlevoControls.SplitButton
    Friend WithEvents panelNc7 As RenlevoControls.PanelNC
    Friend WithEvents btnLeftAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents comboLeftLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTopAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents comboTopLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents checkBottomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents checkRightLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLeftLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents panel50 As RenlevoControls.PanelNC
    Friend WithEvents checkRightLine As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLeftLine As RenlevoControls.CheckBoxNC
    Friend WithEvents tabPage5Host As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel4 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage3Host As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel7 As RenlevoControls.PanelLabelTop
    Friend WithEvents checkBottomLine As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTopLine As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTopLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents btnLeftAxisLine As RenlevoControls.SplitButton
    Friend WithEvents btnBottomAxisLine As RenlevoControls.SplitButton
    Friend WithEvents panelNc17 As RenlevoControls.PanelNC
    Friend WithEvents btnLayoutGrpLabelUpper As RenlevoControls.ButtonNC
    Friend WithEvents btnLayoutNumLabelLower As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleBottom2Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleTop1Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleBottom1Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleTop2Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendShift As RenlevoControls.ButtonNC
    Friend WithEvents panel1 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline11 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc9 As RenlevoControls.PanelNC
    Friend WithEvents btnLayoutGrpLabelLower As RenlevoControls.ButtonNC
    Friend WithEvents comboBottomLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents btnBottomAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents panelNc11 As RenlevoControls.PanelNC
    Friend WithEvents btnLayoutNumLabelUpper As RenlevoControls.ButtonNC
    Friend WithEvents comboRightLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents btnRightAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents panel3 As RenlevoControls.PanelNC
    Friend WithEvents btnRightAxisLine As RenlevoControls.SplitButton
    Friend WithEvents btnTopAxisLine As RenlevoControls.SplitButton
    Friend WithEvents btnTitleRight2Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboTitleRight2 As RenlevoControls.ComboBoxNC
End Class
End Namespace
