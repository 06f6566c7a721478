Namespace ZENDEZO
Partial Class DemingRegPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _comboRightLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnRightAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents _panel3 As RenlevoControls.PanelNC
    Friend WithEvents _btnRightAxisLine As RenlevoControls.SplitButton
    Friend WithEvents _btnTopAxisLine As RenlevoControls.SplitButton
    Friend WithEvents _panelNc34 As RenlevoControls.PanelNC
    Friend WithEvents _btnRightRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents _btnRightRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents _panelNc35 As RenlevoControls.PanelNC
    Friend WithEvents _btnTopRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents _btnTopRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents _btnRightMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents _btnRightMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents _btnBottomMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents _btnBottomMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents _btnTitleRight2Shift As RenlevoControls.ButtonNC
    Friend WithEvents _comboTitleRight2 As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnTitleRight2Font As RenlevoControls.ButtonNC
    Friend WithEvents _btnTitleRight1Shift As RenlevoControls.ButtonNC
    Friend WithEvents _comboTitleRight1 As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnTitleRight1Font As RenlevoControls.ButtonNC
    Friend WithEvents _checkTitleRight1 As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTitleRight2 As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnTitleLeft2Shift As RenlevoControls.ButtonNC
    Friend WithEvents _comboTitleLeft2 As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnTitleLeft2Font As RenlevoControls.ButtonNC
    Friend WithEvents _btnTitleLeft1Shift As RenlevoControls.ButtonNC
    Friend WithEvents _comboTitleLeft1 As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnTitleLeft1Font As RenlevoControls.ButtonNC
    Friend WithEvents _checkTitleLeft1 As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTitleLeft2 As RenlevoControls.CheckBoxNC
    Friend WithEvents _panel12 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline14 As RenlevoControls.HeadingUnderline
    Friend WithEvents _label146 As RenlevoControls.LabelNC
    Friend WithEvents _label151 As RenlevoControls.LabelNC
    Friend WithEvents _label160 As RenlevoControls.LabelNC
    Friend WithEvents _label161 As RenlevoControls.LabelNC
    Friend WithEvents _spinBorderTop As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinBorderBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinBorderRight As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinBorderLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents _tabButton12 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabPage12 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel12 As RenlevoControls.PanelLabelTop
    Friend WithEvents _panelBlueBorder3 As RenlevoControls.PanelBlueBorder
    Friend WithEvents _panelNc40 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline17 As RenlevoControls.HeadingUnderline
    Friend WithEvents _labelNc29 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc30 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc31 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc34 As RenlevoControls.LabelNC
    Friend WithEvents _panelNc10 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline12 As RenlevoControls.HeadingUnderline
    Friend WithEvents _labelNc6 As RenlevoControls.LabelNC
    Friend WithEvents _panelNc37 As RenlevoControls.PanelNC

End Class
End Namespace
