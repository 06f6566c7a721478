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
    Friend WithEvents spinBorderTop As RenlevoControls.SpinBoxNC
    Friend WithEvents spinBorderBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents spinBorderRight As RenlevoControls.SpinBoxNC
    Friend WithEvents spinBorderLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents tabButton9 As RenlevoControls.ButtonOrange
    Friend WithEvents tabPage12Host As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel9 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabButton11 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton5 As RenlevoControls.ButtonOrange
    Friend WithEvents tabPage13Host As System.Windows.Forms.TabPage
    Friend WithEvents tabPage14Host As System.Windows.Forms.TabPage
    Friend WithEvents tabPage15Host As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel5 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPanel1 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPanel11 As RenlevoControls.PanelLabelTop
End Class
End Namespace
