Imports RenlevoControls

Namespace ZENDEZO
Partial Class BarChartFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents spinLegendMarginBottom As SpinBoxNC
    Friend WithEvents spinLegMargInBetweenColumns As SpinBoxNC
    Friend WithEvents spinLegMargInBottom As SpinBoxNC
    Friend WithEvents spinLegMargInTop As SpinBoxNC
    Friend WithEvents spinLegMargInRight As SpinBoxNC
    Friend WithEvents spinLegMargInLeft As SpinBoxNC
    Friend WithEvents dropDownLegendVertSpacingGrp As ComboBoxNC
    Friend WithEvents dropDownLegendUseSizeGrp As ComboBoxNC
    Friend WithEvents dropDownLegendDispSymGrp As ComboBoxNC
    Friend WithEvents checkGLabelCustomSize As CheckBoxNC
    Friend WithEvents checkLegendShowGroup As CheckBoxNC
    Friend WithEvents dropDownLegendDispSymRefSym As ComboBoxNC
    Friend WithEvents dropDownLegendUseSizeRefSym As ComboBoxNC
    Friend WithEvents spinSLabelSymbolSize As SpinBoxNC
    Friend WithEvents spinLegendMargSymText As SpinBoxNC
    Friend WithEvents dropDownNumLegendColumns As ComboBoxNC
    Friend WithEvents dropDownLegendEntryOrder As ComboBoxNC
    Friend WithEvents checkLegendNewColGroup As CheckBoxNC
    Friend WithEvents checkLegendShowTitle2 As CheckBoxNC
    Friend WithEvents btnLegend2Shift As ButtonNC
    Friend WithEvents comboLegend2 As ComboBoxNC
    Friend WithEvents btnLegend2Font As ButtonNC
    Friend WithEvents checkLegendShowTitle As CheckBoxNC
    Friend WithEvents spinGLabVSpace As SpinBoxNC
    Friend WithEvents checkLegendVSpaceGroup As CheckBoxNC
    Friend WithEvents spinLegendMargBetweenRows As SpinBoxNC
    Friend WithEvents listBoxLegendExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxGroupLegend As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxComment As System.Windows.Forms.CheckedListBox
    Friend WithEvents textBoxLegendTitleGroup As TextBoxNC
End Class
End Namespace
