Namespace ZENDEZO
Partial Class ProbPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _dropDownTLabelShowSymbols As RenlevoControls.ComboBoxNC
    Friend WithEvents _dropDownLegendLabelOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents _textBoxLegendSeparator As RenlevoControls.TextBoxNC
    Friend WithEvents _dropDownNumLegendColumns As RenlevoControls.ComboBoxNC
    Friend WithEvents _dropDownLegendEntryOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents _checkLegendNewColGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLegendShowTitle2 As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnLegend2Shift As RenlevoControls.ButtonNC
    Friend WithEvents _comboLegend2 As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnLegend2Font As RenlevoControls.ButtonNC
    Friend WithEvents _checkLegendShowTitle As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLegendNewColTrend As RenlevoControls.CheckBoxNC
    Friend WithEvents _spinGLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents _checkLegendVSpaceGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents _spinTLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents _checkLegendVSpaceTrend As RenlevoControls.CheckBoxNC
    Friend WithEvents _spinVLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents _checkLegendVSpaceValue As RenlevoControls.CheckBoxNC
    Friend WithEvents _spinRLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents _checkLegendVSpaceRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents _spinLegendMargBetweenRows As RenlevoControls.SpinBoxNC
    Friend WithEvents _listBoxTrendLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents _listBoxLegendExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents _listBoxLegendExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents _listBoxGroupLegend As System.Windows.Forms.CheckedListBox
    Friend WithEvents _listBoxExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents _listBoxExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents _listBoxComment As System.Windows.Forms.CheckedListBox
    Friend WithEvents _textBoxLegendTitleGroup As RenlevoControls.TextBoxNC
    Friend WithEvents _checkLegendTitleGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnLegendTitleLayoutGroup As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendTitleFontGroup As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendTitleLayoutTrend As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendTitleFontTrend As RenlevoControls.ButtonNC
    Friend WithEvents _textBoxLegendTitleTrend As RenlevoControls.TextBoxNC
End Class
End Namespace
