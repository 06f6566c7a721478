Namespace ZENDEZO
Partial Class KMPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents comboBottomLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents btnBottomAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents btnRightLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents comboRightLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents btnRightAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents btnRightAxisLine As RenlevoControls.SplitButton
    Friend WithEvents btnTopAxisLine As RenlevoControls.SplitButton
    Friend WithEvents btnRightRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents btnRightRefLabFont As RenlevoControls.ButtonNC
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
    Friend WithEvents tabButton11 As RenlevoControls.ButtonOrange
    Friend WithEvents tabPage11 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel11 As RenlevoControls.PanelLabelTop
End Class
End Namespace
