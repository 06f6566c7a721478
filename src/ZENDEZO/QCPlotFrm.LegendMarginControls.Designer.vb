Namespace ZENDEZO
Partial Class QCPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _spinLegendMarginBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInBetweenColumns As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInTop As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInRight As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents _dropDownLegendVertSpacingGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents _dropDownLegendDispLineGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents _checkLegendNewColValue As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLegendNewColRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents SpinBoxNC7 As RenlevoControls.SpinBoxNC
    Friend WithEvents _checkSLabelCustomSize As RenlevoControls.CheckBoxNC
    Friend WithEvents _dropDownLegendDispSymRefSym As RenlevoControls.ComboBoxNC
    Friend WithEvents _dropDownLegendUseSizeRefSym As RenlevoControls.ComboBoxNC
    Friend WithEvents _spinSLabelSymbolSize As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegendMargSymText As RenlevoControls.SpinBoxNC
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

End Class
End Namespace
