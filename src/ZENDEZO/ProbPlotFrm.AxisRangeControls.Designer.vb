Imports RenlevoControls

Namespace ZENDEZO
Partial Class ProbPlotFrm
    Inherits System.Windows.Forms.Form


    Friend WithEvents _comboYAxisMax As ComboBoxNC
    Friend WithEvents _comboYAxisMin As ComboBoxNC
    Friend WithEvents _comboXLineMax As ComboBoxNC
    Friend WithEvents _comboXLineMin As ComboBoxNC
    Friend WithEvents _comboYLineMax As ComboBoxNC
    Friend WithEvents _comboYLineMin As ComboBoxNC
    Friend WithEvents _comboYCrossesXLeft As ComboBoxNC
    Friend WithEvents _comboYCrossesXRight As ComboBoxNC
    Friend WithEvents _comboXCrossesYTop As ComboBoxNC
    Friend WithEvents _comboXCrossesYBottom As ComboBoxNC
    Friend WithEvents _comboXGrid2 As ComboBoxNC
    Friend WithEvents _comboYGrid2 As ComboBoxNC
    Friend WithEvents _comboYGrid1 As ComboBoxNC
    Friend WithEvents _comboXGrid1 As ComboBoxNC
    Friend WithEvents _checkExXIntsOnly As CheckBoxNC
    Friend WithEvents _checkExYIntsOnly As CheckBoxNC
    Friend WithEvents _spinExNumPoints As SpinBoxNC
    Friend WithEvents _comboExXMax As ComboBoxNC
    Friend WithEvents _comboExXMin As ComboBoxNC
    Friend WithEvents _comboExYMax As ComboBoxNC
    Friend WithEvents _comboExYMin As ComboBoxNC
    Friend WithEvents _btnExNewData As ButtonNC
    Friend WithEvents _checkBackgroundFrame As CheckBoxNC
    Friend WithEvents _btnBackgroundFrame As SplitButton
    Friend WithEvents _checkBackgroundFill As CheckBoxNC
    Friend WithEvents _checkInteriorFill As CheckBoxNC
    Friend WithEvents _panelPicBox As PanelNC
End Class
End Namespace
