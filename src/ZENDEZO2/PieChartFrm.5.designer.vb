Namespace ZENDEZO
Partial Class PieChartFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents panelNC85 As RenlevoControls.PanelNC
    Friend WithEvents panelNC84 As RenlevoControls.PanelNC
    Friend WithEvents panelNC92 As RenlevoControls.PanelNC
    Friend WithEvents radio25 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio24 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio23 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio22 As RenlevoControls.RadioButtonNC
    Friend WithEvents checkLegendSymbolDisplay As RenlevoControls.CheckBoxNC
    Friend WithEvents spinLegendSpacingAfter As RenlevoControls.SpinBoxNC
    Friend WithEvents label216 As RenlevoControls.LabelNC
    Friend WithEvents spinLegendSpacingBefore As RenlevoControls.SpinBoxNC
    Friend WithEvents label217 As RenlevoControls.LabelNC
    Friend WithEvents panelNC134 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline65 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNC133 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline64 As RenlevoControls.HeadingUnderline
    Friend WithEvents label218 As RenlevoControls.LabelNC
    Friend WithEvents spinLegendMarginRight As RenlevoControls.SpinBoxNC
    Friend WithEvents label219 As RenlevoControls.LabelNC
    Friend WithEvents label220 As RenlevoControls.LabelNC
    Friend WithEvents spinLegendMarginTop As RenlevoControls.SpinBoxNC
    Friend WithEvents panelNC136 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline67 As RenlevoControls.HeadingUnderline
    Friend WithEvents spinLegendMarginBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents label229 As RenlevoControls.LabelNC
    Friend WithEvents spinLegMargInBetweenColumns As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegMargInBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegMargInTop As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegMargInRight As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegMargInLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents dropDownLegendVertSpacingGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNC64 As RenlevoControls.LabelNC
    Friend WithEvents dropDownLegendUseSizeGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNC41 As RenlevoControls.LabelNC
    Friend WithEvents dropDownLegendDispSymGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNC65 As RenlevoControls.LabelNC
    Friend WithEvents checkGLabelCustomSize As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC137 As RenlevoControls.PanelNC
    Friend WithEvents checkLegendShowGroups As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC135 As RenlevoControls.PanelNC
    Friend WithEvents label203 As RenlevoControls.LabelNC
    Friend WithEvents spinLegendMargSymText As RenlevoControls.SpinBoxNC
    Friend WithEvents dropDownNumLegendColumns As RenlevoControls.ComboBoxNC
    Friend WithEvents label230 As RenlevoControls.LabelNC
    Friend WithEvents labelNC58 As RenlevoControls.LabelNC
    Friend WithEvents dropDownLegendEntryOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents checkLegendNewColGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents label231 As RenlevoControls.LabelNC
    Friend WithEvents panelNC139 As RenlevoControls.PanelNC
    Friend WithEvents checkLegendShowTitle2 As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC101 As RenlevoControls.PanelNC
    Friend WithEvents btnLegend2Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboLegend2 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnLegend2Font As RenlevoControls.ButtonNC
    Friend WithEvents checkLegendShowTitle As RenlevoControls.CheckBoxNC

End Class
End Namespace
