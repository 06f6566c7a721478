Namespace ZENDEZO
Partial Class RosePlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _btnMeanLines As RenlevoControls.ButtonNC
    Friend WithEvents _comboMeanLineRadius As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnMeanSymbols As RenlevoControls.ButtonNC
    Friend WithEvents _comboMeanSymbolRadius As RenlevoControls.ComboBoxNC
    Friend WithEvents _checkShowMeanLines As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkShowMeanSymbols As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkShowSymbols As RenlevoControls.CheckBoxNC
    Friend WithEvents _comboBinOffsetData As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboRawDataWidth As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboRawDataRadius As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnSymbols As RenlevoControls.ButtonNC
    Friend WithEvents _comboRawDataBins As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboInteriorObjectsMax As RenlevoControls.ComboBoxNC
    Friend WithEvents _dropDownTLabelShowSymbols As RenlevoControls.ComboBoxNC
    Friend WithEvents _textBoxLegendSeparator As RenlevoControls.TextBoxNC
    Friend WithEvents _dropDownLegendLabelOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents _checkShowByGroups As RenlevoControls.CheckBoxNC
    Friend WithEvents _listBoxTrendLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents _btnLegendTitleLayoutTrend As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendTitleFontTrend As RenlevoControls.ButtonNC
    Friend WithEvents _textBoxLegendTitleTrend As RenlevoControls.TextBoxNC
    Friend WithEvents _checkLegendTitleTrend As RenlevoControls.CheckBoxNC
    Friend WithEvents _spinTLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents _checkLegendVSpaceTrend As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLegendNewColTrend As RenlevoControls.CheckBoxNC
End Class
End Namespace
