Namespace ZENDEZO
Partial Class PieChartFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _checkMinorTicksRight As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkMinorTicksLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTickLabelsRight As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTickLabelsLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkBottomLine As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTopLine As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTickLabelsBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTickLabelsTop As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkMajorTicksBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkMajorTicksTop As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkMinorTicksBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkMinorTicksTop As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTopLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnLeftAxisLine As RenlevoControls.SplitButton
    Friend WithEvents _btnBottomAxisLine As RenlevoControls.SplitButton
    Friend WithEvents _btnLine2Vert As RenlevoControls.SplitButton
    Friend WithEvents _btnLine1Vert As RenlevoControls.SplitButton
    Friend WithEvents _btnGridMinorV As RenlevoControls.SplitButton
    Friend WithEvents _btnGridMajorV As RenlevoControls.SplitButton
    Friend WithEvents _btnLine2Hort As RenlevoControls.SplitButton
    Friend WithEvents _btnLine1Hort As RenlevoControls.SplitButton
    Friend WithEvents _btnGridMinorH As RenlevoControls.SplitButton
    Friend WithEvents _btnGridMajorH As RenlevoControls.SplitButton
    Friend WithEvents _btnTopLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents _btnLeftLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents _btnTitleBottom2Shift As RenlevoControls.ButtonNC
    Friend WithEvents _btnTitleTop1Shift As RenlevoControls.ButtonNC
    Friend WithEvents _btnTitleBottom1Shift As RenlevoControls.ButtonNC
    Friend WithEvents _btnTitleTop2Shift As RenlevoControls.ButtonNC
    Friend WithEvents _btnLeftRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents _btnBottomRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendShift As RenlevoControls.ButtonNC
    Friend WithEvents _btnBottomLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents _comboBottomLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnBottomAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents _btnRightLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents _comboRightLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnRightAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents _btnRightAxisLine As RenlevoControls.SplitButton
    Friend WithEvents _btnTopAxisLine As RenlevoControls.SplitButton
    Friend WithEvents _btnRightRefLabShift As RenlevoControls.ButtonNC
End Class
End Namespace
