Namespace ZENDEZO
Partial Class BoxPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _radioOrientHort As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioOrientVert As RenlevoControls.RadioButtonNC
    Friend WithEvents _label73 As RenlevoControls.LabelNC
    Friend WithEvents _label71 As RenlevoControls.LabelNC
    Friend WithEvents _panelConnectWithinGroups As RenlevoControls.PanelNC
    Friend WithEvents _panelConnectBetweenGroups As RenlevoControls.PanelNC
    Friend WithEvents _checkGridBetweenX As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnGridBetweenX As RenlevoControls.SplitButton
    Friend WithEvents _comboTLabelShowSymbols As RenlevoControls.ComboBoxNC
    Friend WithEvents _textBoxTSeparator As RenlevoControls.TextBoxNC
    Friend WithEvents _comboLegendLabelOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents _checkShowByGroups As RenlevoControls.CheckBoxNC
    Friend WithEvents _listBoxTrendLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents _btnTTitleLayout As RenlevoControls.ButtonNC
    Friend WithEvents _btnTTitleFont As RenlevoControls.ButtonNC
    Friend WithEvents _textBoxLegendTitleTrend As RenlevoControls.TextBoxNC
    Friend WithEvents _checkLegendTitleTrend As RenlevoControls.CheckBoxNC
    Friend WithEvents _spinTLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents _checkLegendVSpaceTrend As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLegendNewColTrend As RenlevoControls.CheckBoxNC
    Friend WithEvents _spinTLabelLengthI As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinTLabelWidthI As RenlevoControls.SpinBoxNC
    Friend WithEvents _btnTLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents _btnTLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents _comboTrendLineLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents _checkTLabelCustomLength As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTLabelCustomWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents _spinTLabelWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinTLabelLength As RenlevoControls.SpinBoxNC
    Friend WithEvents _label87 As RenlevoControls.LabelNC
    Friend WithEvents _comboTLabelWidthSource As RenlevoControls.ComboBoxNC
End Class
End Namespace
