Namespace ZENDEZO
Partial Class BAPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents comboBottomLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents btnBottomAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents panelNc11 As RenlevoControls.PanelNC
    Friend WithEvents btnRightLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents comboRightLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents btnRightAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents panel3 As RenlevoControls.PanelNC
    Friend WithEvents btnRightAxisLine As RenlevoControls.SplitButton
    Friend WithEvents btnTopAxisLine As RenlevoControls.SplitButton
    Friend WithEvents panelNc34 As RenlevoControls.PanelNC
    Friend WithEvents btnRightRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents btnRightRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents panelNc35 As RenlevoControls.PanelNC
    Friend WithEvents btnTopRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents btnTopRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents btnRightMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnRightMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnBottomMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnBottomMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleRight2Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboTitleRight2 As RenlevoControls.ComboBoxNC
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
    Friend WithEvents tabButton12 As RenlevoControls.ButtonOrange
    Friend WithEvents tabPage12 As TabPage
    Friend WithEvents tabPanel12 As RenlevoControls.PanelLabelTop
    Friend WithEvents panelBlueBorder3 As RenlevoControls.PanelBlueBorder
    Friend WithEvents panelNc40 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline17 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelNc29 As RenlevoControls.LabelNC
    Friend WithEvents labelNc30 As RenlevoControls.LabelNC
    Friend WithEvents labelNc31 As RenlevoControls.LabelNC
    Friend WithEvents labelNc34 As RenlevoControls.LabelNC
End Class
End Namespace
