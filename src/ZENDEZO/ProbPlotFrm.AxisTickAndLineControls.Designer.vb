Namespace ZENDEZO
Partial Public NotInheritable Class ProbPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents checkRightLine As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLeftLine As RenlevoControls.CheckBoxNC
    Friend WithEvents btnTopMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnTopMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnLeftMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnLeftMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnLeftRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents btnBottomRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents tabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents tabButton11 As RenlevoControls.ButtonOrange
    Friend WithEvents tabPanel5 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel3 As RenlevoControls.PanelLabelTop
    Friend WithEvents checkMajorTicksRight As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMajorTicksLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMinorTicksRight As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMinorTicksLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTickLabelsRight As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTickLabelsLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents checkBottomLine As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTopLine As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTickLabelsBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTickLabelsTop As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMajorTicksBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMajorTicksTop As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMinorTicksBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMinorTicksTop As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTopLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents btnLeftAxisLine As RenlevoControls.SplitButton
    Friend WithEvents btnBottomAxisLine As RenlevoControls.SplitButton
    Friend WithEvents btnLine2Vert As RenlevoControls.SplitButton
    Friend WithEvents btnLine1Vert As RenlevoControls.SplitButton
    Friend WithEvents btnGridMinorV As RenlevoControls.SplitButton
    Friend WithEvents btnGridMajorV As RenlevoControls.SplitButton
    Friend WithEvents btnLine2Hort As RenlevoControls.SplitButton
    Friend WithEvents btnLine1Hort As RenlevoControls.SplitButton
    Friend WithEvents btnGridMinorH As RenlevoControls.SplitButton
    Friend WithEvents btnGridMajorH As RenlevoControls.SplitButton
    Friend WithEvents btnLinReg As RenlevoControls.ButtonNC
    Friend WithEvents btnCli As RenlevoControls.ButtonNC
    Friend WithEvents btnResiduals As RenlevoControls.ButtonNC
    Friend WithEvents btnTopLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents btnLeftLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleBottom2Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleTop1Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleBottom1Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleTop2Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnLeftRefLabShift As RenlevoControls.ButtonNC

End Class
End Namespace
