Namespace ZENDEZO
Partial NotInheritable Class BarChart3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _btnXBackMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents _btnXFrontMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents _checkXBackMajorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnXBackRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents _btnXBackRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents _checkXBackTickLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkXFrontTickLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkXFrontMajorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnXFrontRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents _btnXFrontRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents _dropDownBarShape As RenlevoControls.ComboBoxNC
    Friend WithEvents _spinBarDepthPercent As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinBorderRight As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinBorderLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinBorderBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinBorderTop As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinDataHeight As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinDataWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents _checkUseCustomLightColor As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnCustomLightColor As RenlevoControls.SplitButton
    Friend WithEvents _dropDownLightingScheme As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnInteriorFill As RenlevoControls.SplitButton
    Friend WithEvents _spinIntTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents _checkInteriorFill As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnBackgroundFrame As RenlevoControls.SplitButton
    Friend WithEvents _spinBGTransparency As RenlevoControls.SpinBoxNC
End Class
End Namespace
