Namespace ZENDEZO
Partial Class KMPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents checkCensorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents tabPanel6 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPanel9 As RenlevoControls.PanelLabelTop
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
    Friend WithEvents btnMainLineFormat As RenlevoControls.ButtonNC
    Friend WithEvents btnXRefValsLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents btnYRefValsLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents btnMainClLineFormat As RenlevoControls.ButtonNC
    Friend WithEvents btnTopLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents btnLeftLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleBottom2Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleTop1Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleBottom1Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleTop2Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnLeftRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents btnBottomRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendShift As RenlevoControls.ButtonNC
    Friend WithEvents btnBottomLabelShift As RenlevoControls.ButtonNC
End Class
End Namespace
