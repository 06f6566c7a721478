Namespace ZENDEZO
Partial Class ScatterPlot3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _label219 As RenlevoControls.LabelNC
    Friend WithEvents _label43 As RenlevoControls.LabelNC
    Friend WithEvents _label42 As RenlevoControls.LabelNC
    Friend WithEvents _label24 As RenlevoControls.LabelNC
    Friend WithEvents _label23 As RenlevoControls.LabelNC
    Friend WithEvents _label22 As RenlevoControls.LabelNC
    Friend WithEvents _spinLegMargInBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInRight As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInTop As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInBetweenColumns As RenlevoControls.SpinBoxNC
    Friend WithEvents _label229 As RenlevoControls.LabelNC
    Friend WithEvents _spinLegendMargSymText As RenlevoControls.SpinBoxNC
    Friend WithEvents _label203 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc28 As RenlevoControls.LabelNC
    Friend WithEvents _label173 As RenlevoControls.LabelNC
    Friend WithEvents _dropDownGLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnGLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents _panelNc70 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc80 As RenlevoControls.PanelNC
    Friend WithEvents _labelNc33 As RenlevoControls.LabelNC
    Friend WithEvents _btnInteriorFill As RenlevoControls.SplitButton
    Friend WithEvents _spinIntTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents _checkInteriorFill As RenlevoControls.CheckBoxNC
    Friend WithEvents _headingUnderline30 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panel4 As RenlevoControls.PanelNC
    Friend WithEvents _btnBackgroundFrame As RenlevoControls.SplitButton
    Friend WithEvents _panelNc71 As RenlevoControls.PanelNC
    Friend WithEvents _spinBGTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents _label20 As RenlevoControls.LabelNC
    Friend WithEvents _btnBackgroundFill As RenlevoControls.SplitButton
    Friend WithEvents _checkBackgroundFill As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkBackgroundFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents _headingUnderline42 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panel1 As RenlevoControls.PanelNC
    Friend WithEvents _spinDataHeight As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinDataWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents _headingUnderline11 As RenlevoControls.HeadingUnderline
    Friend WithEvents _label150 As RenlevoControls.LabelNC
    Friend WithEvents _label149 As RenlevoControls.LabelNC
    Friend WithEvents _label14 As RenlevoControls.LabelNC
    Friend WithEvents _panel12 As RenlevoControls.PanelNC
    Friend WithEvents _labelNc37 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc39 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc64 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc71 As RenlevoControls.LabelNC
    Friend WithEvents _spinBorderRight As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinBorderLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinBorderBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinBorderTop As RenlevoControls.SpinBoxNC
    Friend WithEvents _headingUnderline14 As RenlevoControls.HeadingUnderline
    Friend WithEvents _checkExZIntsOnly As RenlevoControls.CheckBoxNC
    Friend WithEvents _comboExZMin As RenlevoControls.ComboBoxNC
    Friend WithEvents _labelNc72 As RenlevoControls.LabelNC
    Friend WithEvents _comboExZMax As RenlevoControls.ComboBoxNC

End Class
End Namespace
