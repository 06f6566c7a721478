Namespace ZENDEZO
Partial Class ScatterPlot3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnXBackMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnYFrontMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnYFrontMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnYFrontRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents btnXFrontRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents btnDataTicksTop As RenlevoControls.ButtonNC
    Friend WithEvents checkDataTicksTop As RenlevoControls.CheckBoxNC
    Friend WithEvents btnDataTicksLeft As RenlevoControls.ButtonNC
    Friend WithEvents checkDataTicksRight As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDataTicksBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents tabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents tabButton5 As RenlevoControls.ButtonOrange
    Friend WithEvents tabPanel4 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPanel8 As RenlevoControls.PanelLabelTop
    Friend WithEvents checkYBackMajorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents checkYFrontMajorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents checkYBackMinorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents checkYFrontMinorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents checkYBackTickLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents checkYFrontTickLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents checkXFrontLine As RenlevoControls.CheckBoxNC
    Friend WithEvents checkXBackLine As RenlevoControls.CheckBoxNC
    Friend WithEvents checkXFrontTickLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents checkXBackTickLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents checkXFrontMajorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents checkXBackMajorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents checkXFrontMinorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents checkXBackMinorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents checkXBackLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents btnYFrontAxisLine As RenlevoControls.SplitButton
    Friend WithEvents btnXFrontAxisLine As RenlevoControls.SplitButton
    Friend WithEvents btnGridMinorV As RenlevoControls.SplitButton
    Friend WithEvents btnGridMajorV As RenlevoControls.SplitButton
    Friend WithEvents btnGridMinorH As RenlevoControls.SplitButton
    Friend WithEvents btnGridMajorH As RenlevoControls.SplitButton
    Friend WithEvents btnXMeanLine As RenlevoControls.ButtonNC
    Friend WithEvents btnYMeanLine As RenlevoControls.ButtonNC
    Friend WithEvents btnConnect As RenlevoControls.ButtonNC
    Friend WithEvents btnSpline As RenlevoControls.ButtonNC
    Friend WithEvents btnMedSmooth As RenlevoControls.ButtonNC
    Friend WithEvents btnLoess As RenlevoControls.ButtonNC
    Friend WithEvents btnPolyLine As RenlevoControls.ButtonNC
End Class
End Namespace
