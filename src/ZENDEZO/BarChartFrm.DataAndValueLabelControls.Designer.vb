Namespace ZENDEZO
Partial Class BarChartFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _btnConnectMeans As RenlevoControls.SplitButton
    Friend WithEvents _btnConnectBetweenMeans As RenlevoControls.ButtonNC
    Friend WithEvents _checkConnectBetweenMeans As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnExtendValueFormat As RenlevoControls.SplitButton
    Friend WithEvents _comboExtendFromValue As RenlevoControls.ComboBoxNC
    Friend WithEvents _radioExtendFromValue As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioExtendFromAxis As RenlevoControls.RadioButtonNC
    Friend WithEvents _dropDownDataLabelPosition As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnDataLabelLayout As RenlevoControls.ButtonNC
    Friend WithEvents _btnDataLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents _checkDataLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents _radioDotPlot As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioBarChart As RenlevoControls.RadioButtonNC
    Friend WithEvents _panelBarChart As RenlevoControls.PanelNC
    Friend WithEvents _panelDotPlot As RenlevoControls.PanelNC
    Friend WithEvents _btnDataLabelFormat As RenlevoControls.ButtonNC
    Friend WithEvents _tabButton1 As RenlevoControls.ButtonOrange
    Friend WithEvents _btnLegendEntryOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendEntryOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents _spinVLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinVLabelLengthI As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinVLabelWidthI As RenlevoControls.SpinBoxNC
    Friend WithEvents _btnVLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents _btnVLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendTitleLayoutValue As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendTitleFontValue As RenlevoControls.ButtonNC
    Friend WithEvents _textBoxLegendTitleValue As RenlevoControls.TextBoxNC
    Friend WithEvents _checkLegendTitleValue As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLegendVSpaceValue As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLegendNewColValue As RenlevoControls.CheckBoxNC
    Friend WithEvents _textBoxValueLineLabel As RenlevoControls.TextBoxNC
    Friend WithEvents _checkVLabCustomLength As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkVLabCustomWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkVLabCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkVLabCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents _spinRLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents _btnSLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents _btnSLabelFontI As RenlevoControls.ButtonNC
End Class
End Namespace
