Namespace ZENDEZO
Partial Class BarChart3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnRemoveWallsCenterAxes As RenlevoControls.ButtonNC
    Friend WithEvents btnLoadInteractiveWindow As RenlevoControls.ButtonNC
    Friend WithEvents spin3DElevation As RenlevoControls.SpinBoxNC
    Friend WithEvents spin3DViewerRotation As RenlevoControls.SpinBoxNC
    Friend WithEvents spin3DRotation As RenlevoControls.SpinBoxNC
    Friend WithEvents btnYBackMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnYFrontMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnNumberMinorTicksY As RenlevoControls.ButtonNC
    Friend WithEvents checkYBackMinorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents checkYFrontMinorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents btnYBackMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnYFrontMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnNumberMajorTicksY As RenlevoControls.ButtonNC
    Friend WithEvents btnYFrontRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents btnYFrontRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents btnYFrontRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents checkYBackMajorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents checkYFrontTickLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents btnYBackRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents btnYBackRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents btnYBackRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents checkYFrontMajorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents checkYBackTickLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents checkYFrontLine As RenlevoControls.CheckBoxNC
    Friend WithEvents comboYFrontCrossesZ As RenlevoControls.ComboBoxNC
    Friend WithEvents btnYFrontAxisLine As RenlevoControls.SplitButton
    Friend WithEvents comboYFrontCrossesX As RenlevoControls.ComboBoxNC
    Friend WithEvents comboYBackCrossesZ As RenlevoControls.ComboBoxNC
    Friend WithEvents comboYBackCrossesX As RenlevoControls.ComboBoxNC
    Friend WithEvents btnYBackAxisLine As RenlevoControls.SplitButton
    Friend WithEvents checkYBackLine As RenlevoControls.CheckBoxNC
End Class
End Namespace
