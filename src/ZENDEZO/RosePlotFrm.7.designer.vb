Namespace ZENDEZO
Partial Class RosePlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _labelNc83 As RenlevoControls.LabelNC
    Friend WithEvents _panelNc123 As RenlevoControls.PanelNC
    Friend WithEvents _btnMeanLines As RenlevoControls.ButtonNC
    Friend WithEvents _labelNc77 As RenlevoControls.LabelNC
    Friend WithEvents _comboMeanLineRadius As RenlevoControls.ComboBoxNC
    Friend WithEvents _panelNc122 As RenlevoControls.PanelNC
    Friend WithEvents _btnMeanSymbols As RenlevoControls.ButtonNC
    Friend WithEvents _labelNc76 As RenlevoControls.LabelNC
    Friend WithEvents _comboMeanSymbolRadius As RenlevoControls.ComboBoxNC
    Friend WithEvents _checkShowMeanLines As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkShowMeanSymbols As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc164 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline41 As RenlevoControls.HeadingUnderline
    Friend WithEvents _checkShowSymbols As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc116 As RenlevoControls.PanelNC
    Friend WithEvents _comboBinOffsetData As RenlevoControls.ComboBoxNC
    Friend WithEvents _labelNc99 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc82 As RenlevoControls.LabelNC
    Friend WithEvents _comboRawDataWidth As RenlevoControls.ComboBoxNC
    Friend WithEvents _labelNc80 As RenlevoControls.LabelNC
    Friend WithEvents _comboRawDataRadius As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnSymbols As RenlevoControls.ButtonNC
    Friend WithEvents _labelNc73 As RenlevoControls.LabelNC
    Friend WithEvents _comboRawDataBins As RenlevoControls.ComboBoxNC
    Friend WithEvents _labelNc100 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc84 As RenlevoControls.LabelNC
    Friend WithEvents _comboInteriorObjectsMax As RenlevoControls.ComboBoxNC
    Friend WithEvents _panelNc153 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline48 As RenlevoControls.HeadingUnderline
    Friend WithEvents _labelNc92 As RenlevoControls.LabelNC
    Friend WithEvents _tabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents _tabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents _panelNc13 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc97 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc100 As RenlevoControls.PanelNC
    Friend WithEvents _dropDownTLabelShowSymbols As RenlevoControls.ComboBoxNC
    Friend WithEvents _label225 As RenlevoControls.LabelNC
    Friend WithEvents _textBoxLegendSeparator As RenlevoControls.TextBoxNC
    Friend WithEvents _label223 As RenlevoControls.LabelNC
    Friend WithEvents _dropDownLegendLabelOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents _label204 As RenlevoControls.LabelNC
    Friend WithEvents _checkShowByGroups As RenlevoControls.CheckBoxNC
    Friend WithEvents _listBoxTrendLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents _panelNc91 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc114 As RenlevoControls.PanelNC
    Friend WithEvents _btnLegendTitleLayoutTrend As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendTitleFontTrend As RenlevoControls.ButtonNC
    Friend WithEvents _textBoxLegendTitleTrend As RenlevoControls.TextBoxNC
    Friend WithEvents _checkLegendTitleTrend As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc142 As RenlevoControls.PanelNC
    Friend WithEvents _spinTLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents _checkLegendVSpaceTrend As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLegendNewColTrend As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc90 As RenlevoControls.PanelNC
    Friend WithEvents _spinTLabelLengthI As RenlevoControls.SpinBoxNC
End Class
End Namespace
