Namespace ZENDEZO
Partial Class ScatterPlotFrm1
    Inherits System.Windows.Forms.Form

    Friend WithEvents _btnBottomAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents _btnRightLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents _comboRightLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnRightAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents _btnRightAxisLine As RenlevoControls.SplitButton
    Friend WithEvents _btnTopAxisLine As RenlevoControls.SplitButton
    Friend WithEvents _btnRightRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents _btnRightRefLabFont As RenlevoControls.ButtonNC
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
    Friend WithEvents _spinBorderTop As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinBorderBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinBorderRight As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinBorderLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents _tabButton12 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabPage12Main As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel12 As RenlevoControls.PanelLabelTop
End Class
End Namespace
