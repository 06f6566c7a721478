Namespace ZENDEZO
Partial Class PieChartFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents radio25 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio24 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio23 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio22 As RenlevoControls.RadioButtonNC
    Friend WithEvents checkLegendSymbolDisplay As RenlevoControls.CheckBoxNC
    Friend WithEvents spinLegendSpacingAfter As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegendSpacingBefore As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegendMarginRight As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegendMarginTop As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegendMarginBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegMargInBetweenColumns As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegMargInBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegMargInTop As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegMargInRight As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegMargInLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents dropDownLegendVertSpacingGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownLegendUseSizeGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownLegendDispSymGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents checkGLabelCustomSize As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLegendShowGroups As RenlevoControls.CheckBoxNC
    Friend WithEvents spinLegendMargSymText As RenlevoControls.SpinBoxNC
    Friend WithEvents dropDownNumLegendColumns As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownLegendEntryOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents checkLegendNewColGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLegendShowTitle2 As RenlevoControls.CheckBoxNC
    Friend WithEvents btnLegend2Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboLegend2 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnLegend2Font As RenlevoControls.ButtonNC
    Friend WithEvents checkLegendShowTitle As RenlevoControls.CheckBoxNC

End Class
End Namespace
