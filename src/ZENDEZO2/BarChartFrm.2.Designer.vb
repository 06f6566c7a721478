Imports RenlevoControls

Namespace ZENDEZO
Partial Class BarChartFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents spinLegendMarginTop As SpinBoxNC
    Friend WithEvents panelNc136 As PanelNC
    Friend WithEvents headingUnderline67 As HeadingUnderline
    Friend WithEvents spinLegendMarginBottom As SpinBoxNC
    Friend WithEvents label229 As LabelNC
    Friend WithEvents spinLegMargInBetweenColumns As SpinBoxNC
    Friend WithEvents spinLegMargInBottom As SpinBoxNC
    Friend WithEvents spinLegMargInTop As SpinBoxNC
    Friend WithEvents spinLegMargInRight As SpinBoxNC
    Friend WithEvents spinLegMargInLeft As SpinBoxNC
    Friend WithEvents dropDownLegendVertSpacingGrp As ComboBoxNC
    Friend WithEvents labelNc64 As LabelNC
    Friend WithEvents dropDownLegendUseSizeGrp As ComboBoxNC
    Friend WithEvents labelNc41 As LabelNC
    Friend WithEvents dropDownLegendDispSymGrp As ComboBoxNC
    Friend WithEvents labelNc65 As LabelNC
    Friend WithEvents checkGLabelCustomSize As CheckBoxNC
    Friend WithEvents panelNc137 As PanelNC
    Friend WithEvents checkLegendShowGroup As CheckBoxNC
    Friend WithEvents panelNc135 As PanelNC
    Friend WithEvents dropDownLegendDispSymRefSym As ComboBoxNC
    Friend WithEvents labelNc66 As LabelNC
    Friend WithEvents dropDownLegendUseSizeRefSym As ComboBoxNC
    Friend WithEvents labelNc67 As LabelNC
    Friend WithEvents label215 As LabelNC
    Friend WithEvents label221 As LabelNC
    Friend WithEvents spinSLabelSymbolSize As SpinBoxNC
    Friend WithEvents label203 As LabelNC
    Friend WithEvents spinLegendMargSymText As SpinBoxNC
    Friend WithEvents dropDownNumLegendColumns As ComboBoxNC
    Friend WithEvents label230 As LabelNC
    Friend WithEvents labelNc58 As LabelNC
    Friend WithEvents dropDownLegendEntryOrder As ComboBoxNC
    Friend WithEvents checkLegendNewColGroup As CheckBoxNC
    Friend WithEvents label231 As LabelNC
    Friend WithEvents panelNc139 As PanelNC
    Friend WithEvents checkLegendShowTitle2 As CheckBoxNC
    Friend WithEvents panelNc101 As PanelNC
    Friend WithEvents btnLegend2Shift As ButtonNC
    Friend WithEvents comboLegend2 As ComboBoxNC
    Friend WithEvents btnLegend2Font As ButtonNC
    Friend WithEvents checkLegendShowTitle As CheckBoxNC
    Friend WithEvents spinGLabVSpace As SpinBoxNC
    Friend WithEvents checkLegendVSpaceGroup As CheckBoxNC
    Friend WithEvents spinLegendMargBetweenRows As SpinBoxNC
    Friend WithEvents label174 As LabelNC
    Friend WithEvents listBoxLegendExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxGroupLegend As System.Windows.Forms.CheckedListBox
    Friend WithEvents label177 As LabelNC
    Friend WithEvents listBoxExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents listBoxComment As System.Windows.Forms.CheckedListBox
    Friend WithEvents panelNc72 As PanelNC
    Friend WithEvents panelNc103 As PanelNC
    Friend WithEvents textBoxLegendTitleGroup As TextBoxNC
End Class
End Namespace
