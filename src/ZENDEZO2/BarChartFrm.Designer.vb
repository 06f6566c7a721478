Namespace ZENDEZO
Partial Class BarChartFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnTitleRight2Font As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleRight1Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboTitleRight1 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTitleRight1Font As RenlevoControls.ButtonNC
    Friend WithEvents checkTitleRight1 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTitleRight2 As RenlevoControls.CheckBoxNC
    Friend WithEvents btnTitleLeft2Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboTitleLeft2 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTitleLeft2Font As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleLeft1Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboTitleLeft1 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTitleLeft1Font As RenlevoControls.ButtonNC
    Friend WithEvents checkTitleLeft1 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTitleLeft2 As RenlevoControls.CheckBoxNC
    Friend WithEvents panel12 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline14 As RenlevoControls.HeadingUnderline
    Friend WithEvents label146 As RenlevoControls.LabelNC
    Friend WithEvents label151 As RenlevoControls.LabelNC
    Friend WithEvents label160 As RenlevoControls.LabelNC
    Friend WithEvents label161 As RenlevoControls.LabelNC
    Friend WithEvents spinBorderTop As RenlevoControls.SpinBoxNC
    Friend WithEvents spinBorderBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents spinBorderRight As RenlevoControls.SpinBoxNC
    Friend WithEvents spinBorderLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents tabButton9 As RenlevoControls.ButtonOrange
    Friend WithEvents tabPage12Host As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel9 As RenlevoControls.PanelLabelTop
    Friend WithEvents panelBlueBorder3 As RenlevoControls.PanelBlueBorder
    Friend WithEvents labelNc29 As RenlevoControls.LabelNC
    Friend WithEvents labelNc31 As RenlevoControls.LabelNC
    Friend WithEvents labelNc34 As RenlevoControls.LabelNC
    Friend WithEvents labelNc6 As RenlevoControls.LabelNC
    Friend WithEvents panelNc37 As RenlevoControls.PanelNC
    Friend WithEvents panelNc32 As RenlevoControls.PanelNC
    Friend WithEvents panelNc31 As RenlevoControls.PanelNC
    Friend WithEvents panelNc28 As RenlevoControls.PanelNC
    Friend WithEvents panelNc15 As RenlevoControls.PanelNC
    Friend WithEvents panelNc8 As RenlevoControls.PanelNC
    Friend WithEvents panelNc39 As RenlevoControls.PanelNC
    Friend WithEvents panelNc38 As RenlevoControls.PanelNC
    Friend WithEvents panelNc47 As RenlevoControls.PanelNC
    Friend WithEvents panelNc46 As RenlevoControls.PanelNC
    Friend WithEvents panelNc61 As RenlevoControls.PanelNC
    Friend WithEvents tabButton11 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton5 As RenlevoControls.ButtonOrange
    Friend WithEvents tabPage13Host As System.Windows.Forms.TabPage
    Friend WithEvents tabPage14Host As System.Windows.Forms.TabPage
    Friend WithEvents tabPage15Host As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel5 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPanel1 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPanel11 As RenlevoControls.PanelLabelTop
    Friend WithEvents panelNc2 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline5 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc3 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline15 As RenlevoControls.HeadingUnderline
End Class
End Namespace
