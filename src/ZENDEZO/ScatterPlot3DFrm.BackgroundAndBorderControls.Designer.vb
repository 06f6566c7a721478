Namespace ZENDEZO
Partial Class ScatterPlot3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _spinLegMargInBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInRight As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInTop As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInBetweenColumns As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegendMargSymText As RenlevoControls.SpinBoxNC
    Friend WithEvents _dropDownGLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnGLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents _btnInteriorFill As RenlevoControls.SplitButton
    Friend WithEvents _spinIntTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents _checkInteriorFill As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnBackgroundFrame As RenlevoControls.SplitButton
    Friend WithEvents _spinBGTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents _btnBackgroundFill As RenlevoControls.SplitButton
    Friend WithEvents _checkBackgroundFill As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkBackgroundFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents _spinDataHeight As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinDataWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinBorderRight As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinBorderLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinBorderBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinBorderTop As RenlevoControls.SpinBoxNC
    Friend WithEvents _checkExZIntsOnly As RenlevoControls.CheckBoxNC
    Friend WithEvents _comboExZMin As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboExZMax As RenlevoControls.ComboBoxNC

End Class
End Namespace
