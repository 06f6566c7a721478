Namespace ZENDEZO
Partial Class ContourPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _comboLegendDataSymLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents _spinGradientResolution As RenlevoControls.SpinBoxNC
    Friend WithEvents _checkShowGradient As RenlevoControls.CheckBoxNC
    Friend WithEvents _panel30Nc As RenlevoControls.PanelNC
    Friend WithEvents _spinGradientTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents _gradientFillSplit As RenlevoControls.SplitButton
    Friend WithEvents _tabPage5Alt As System.Windows.Forms.TabPage
    Friend WithEvents _panel26Nc As RenlevoControls.PanelNC
    Friend WithEvents _checkShowGradientLegend As RenlevoControls.CheckBoxNC
    Friend WithEvents _gradientLegendFrameSplit As RenlevoControls.SplitButton
    Friend WithEvents _checkGradientLegendFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents _gradientLegendLabelFontButton As RenlevoControls.ButtonNC
    Friend WithEvents _checkGradientLegendLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents _dropDownGradientLegendLocation As RenlevoControls.ComboBoxNC
    Friend WithEvents _radioGradientRangeCustom As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioGradientRangeMinMax As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioGradientRangeAuto As RenlevoControls.RadioButtonNC
    Friend WithEvents _panel33Nc As RenlevoControls.PanelNC
    Friend WithEvents _textBoxGradientRangeCustomMax As RenlevoControls.TextBoxNC
    Friend WithEvents _textBoxGradientRangeCustomMin As RenlevoControls.TextBoxNC
    Friend WithEvents _radioGradientLegendLabelList As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioGradientLegendLabelNumber As RenlevoControls.RadioButtonNC
    Friend WithEvents _textBoxGradientLegendLabelList As RenlevoControls.TextBoxNC
    Friend WithEvents _panel36Nc As RenlevoControls.PanelNC
    Friend WithEvents _spinGradientLegendLabelNumber As RenlevoControls.SpinBoxNC
    Friend WithEvents _textBoxGradientLegendLabelMax As RenlevoControls.TextBoxNC
    Friend WithEvents _textBoxGradientLegendLabelMin As RenlevoControls.TextBoxNC
    Friend WithEvents _panel42Nc As RenlevoControls.PanelNC
    Friend WithEvents _spinGradientLegendWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents _checkGradientLegendTitle As RenlevoControls.CheckBoxNC
    Friend WithEvents _panel44Nc As RenlevoControls.PanelNC
    Friend WithEvents _dropDownGradientLegendTitleOrientation As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboGradientLegendTitle As RenlevoControls.ComboBoxNC
    Friend WithEvents _gradientLegendTitleFontButton As RenlevoControls.ButtonNC
    Friend WithEvents _panel49Nc As RenlevoControls.PanelNC
    Friend WithEvents _spinGradientLegendRightMargin As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinGradientLegendLeftMargin As RenlevoControls.SpinBoxNC
End Class
End Namespace
