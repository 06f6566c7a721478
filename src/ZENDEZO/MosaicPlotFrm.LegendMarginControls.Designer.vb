Namespace ZENDEZO
Partial Class MosaicPlotFrm
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents checkLegendShowGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc135 As RenlevoControls.PanelNC
    Friend WithEvents dropDownLegendDispSymRefSym As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc66 As RenlevoControls.LabelNC
    Friend WithEvents dropDownLegendUseSizeRefSym As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc67 As RenlevoControls.LabelNC
    Friend WithEvents label215 As RenlevoControls.LabelNC
    Friend WithEvents label221 As RenlevoControls.LabelNC
    Friend WithEvents spinSLabelSymbolSize As RenlevoControls.SpinBoxNC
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
    Friend WithEvents spinGLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents checkLegendVSpaceGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents spinLegendMargBetweenRows As RenlevoControls.SpinBoxNC
    Friend WithEvents label174 As RenlevoControls.LabelNC
    Friend WithEvents listBoxLegendExtraLines As CheckedListBox
    Friend WithEvents listBoxGroupLegend As CheckedListBox
    Friend WithEvents label177 As RenlevoControls.LabelNC
    Friend WithEvents listBoxExtraLines As CheckedListBox
    Friend WithEvents listBoxExtraSymbols As CheckedListBox
    Friend WithEvents listBoxComment As CheckedListBox
    Friend WithEvents panelNc72 As RenlevoControls.PanelNC
    Friend WithEvents panelNc103 As RenlevoControls.PanelNC
End Class
End Namespace
