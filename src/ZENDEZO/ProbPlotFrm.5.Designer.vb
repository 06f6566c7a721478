Namespace ZENDEZO
Partial Class ProbPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _dropDownTLabelShowSymbols As RenlevoControls.ComboBoxNC
    Friend WithEvents _label204 As RenlevoControls.LabelNC
    Friend WithEvents _panelNc100 As RenlevoControls.PanelNC
    Friend WithEvents _dropDownLegendLabelOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents _textBoxLegendSeparator As RenlevoControls.TextBoxNC
    Friend WithEvents _label223 As RenlevoControls.LabelNC
    Friend WithEvents _dropDownNumLegendColumns As RenlevoControls.ComboBoxNC
    Friend WithEvents _label230 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc58 As RenlevoControls.LabelNC
    Friend WithEvents _dropDownLegendEntryOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents _checkLegendNewColGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents _label231 As RenlevoControls.LabelNC
    Friend WithEvents _panelNc139 As RenlevoControls.PanelNC
    Friend WithEvents _checkLegendShowTitle2 As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc101 As RenlevoControls.PanelNC
    Friend WithEvents _btnLegend2Shift As RenlevoControls.ButtonNC
    Friend WithEvents _comboLegend2 As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnLegend2Font As RenlevoControls.ButtonNC
    Friend WithEvents _checkLegendShowTitle As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLegendNewColTrend As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc141 As RenlevoControls.PanelNC
    Friend WithEvents _spinGLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents _checkLegendVSpaceGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc142 As RenlevoControls.PanelNC
    Friend WithEvents _spinTLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents _checkLegendVSpaceTrend As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc143 As RenlevoControls.PanelNC
    Friend WithEvents _spinVLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents _checkLegendVSpaceValue As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc144 As RenlevoControls.PanelNC
    Friend WithEvents _spinRLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents _checkLegendVSpaceRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents _label225 As RenlevoControls.LabelNC
    Friend WithEvents _spinLegendMargBetweenRows As RenlevoControls.SpinBoxNC
    Friend WithEvents _label174 As RenlevoControls.LabelNC
    Friend WithEvents _listBoxTrendLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents _listBoxLegendExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents _listBoxLegendExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents _listBoxGroupLegend As System.Windows.Forms.CheckedListBox
    Friend WithEvents _panelNc97 As RenlevoControls.PanelNC
    Friend WithEvents _label177 As RenlevoControls.LabelNC
    Friend WithEvents _listBoxExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents _listBoxExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents _listBoxComment As System.Windows.Forms.CheckedListBox
    Friend WithEvents _panelNc72 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc103 As RenlevoControls.PanelNC
    Friend WithEvents _textBoxLegendTitleGroup As RenlevoControls.TextBoxNC
    Friend WithEvents _checkLegendTitleGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnLegendTitleLayoutGroup As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendTitleFontGroup As RenlevoControls.ButtonNC
    Friend WithEvents _panelNc114 As RenlevoControls.PanelNC
    Friend WithEvents _btnLegendTitleLayoutTrend As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendTitleFontTrend As RenlevoControls.ButtonNC
    Friend WithEvents _textBoxLegendTitleTrend As RenlevoControls.TextBoxNC
End Class
End Namespace
