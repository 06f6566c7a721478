Namespace ZENDEZO
Partial Class RosePlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents radioButton25 As RenlevoControls.RadioButtonNC
    Friend WithEvents radioButton24 As RenlevoControls.RadioButtonNC
    Friend WithEvents radioButton23 As RenlevoControls.RadioButtonNC
    Friend WithEvents radioButton22 As RenlevoControls.RadioButtonNC
    Friend WithEvents checkLegendSymbolDisplay As RenlevoControls.CheckBoxNC
    Friend WithEvents spinLegendSpacingAfter As RenlevoControls.SpinBoxNC
    Friend WithEvents label216 As RenlevoControls.LabelNC
    Friend WithEvents spinLegendSpacingBefore As RenlevoControls.SpinBoxNC
    Friend WithEvents label217 As RenlevoControls.LabelNC
    Friend WithEvents panelNc134 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline65 As RenlevoControls.HeadingUnderline
    Friend WithEvents label218 As RenlevoControls.LabelNC
    Friend WithEvents spinLegendMarginRight As RenlevoControls.SpinBoxNC
    Friend WithEvents label219 As RenlevoControls.LabelNC
    Friend WithEvents label220 As RenlevoControls.LabelNC
    Friend WithEvents spinLegendMarginTop As RenlevoControls.SpinBoxNC
    Friend WithEvents panelNc136 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline67 As RenlevoControls.HeadingUnderline
    Friend WithEvents spinLegendMarginBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents label229 As RenlevoControls.LabelNC
    Friend WithEvents spinLegMargInBetweenColumns As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegMargInBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegMargInTop As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegMargInRight As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegMargInLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents dropDownLegendVertSpacingGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc64 As RenlevoControls.LabelNC
    Friend WithEvents dropDownLegendUseSizeGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc41 As RenlevoControls.LabelNC
    Friend WithEvents dropDownLegendDispSymGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc65 As RenlevoControls.LabelNC
    Friend WithEvents checkGLabelCustomSize As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc137 As RenlevoControls.PanelNC
    Friend WithEvents checkLegendShowGroups As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc135 As RenlevoControls.PanelNC
    Friend WithEvents label203 As RenlevoControls.LabelNC
    Friend WithEvents spinLegendMargSymText As RenlevoControls.SpinBoxNC
    Friend WithEvents dropDownNumLegendColumns As RenlevoControls.ComboBoxNC
    Friend WithEvents label230 As RenlevoControls.LabelNC
    Friend WithEvents labelNc58 As RenlevoControls.LabelNC
    Friend WithEvents dropDownLegendEntryOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents checkLegendNewColGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents label231 As RenlevoControls.LabelNC
    Friend WithEvents panelNc139 As RenlevoControls.PanelNC
    Friend WithEvents checkLegendShowTitle2 As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc101 As RenlevoControls.PanelNC
    Friend WithEvents btnLegend2Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboLegend2 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnLegend2Font As RenlevoControls.ButtonNC
    Friend WithEvents checkLegendShowTitle As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc141 As RenlevoControls.PanelNC
    Friend WithEvents spinGLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents checkLegendVSpaceGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents spinLegendMargBetweenRows As RenlevoControls.SpinBoxNC
    Friend WithEvents label174 As RenlevoControls.LabelNC

End Class
End Namespace
