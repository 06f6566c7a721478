Imports RenlevoControls

Namespace ZENDEZO
Partial Class DendroFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents label217 As LabelNC
    Friend WithEvents panelNC134 As PanelNC
    Friend WithEvents headingUnderline65 As HeadingUnderline
    Friend WithEvents panelNC133 As PanelNC
    Friend WithEvents headingUnderline64 As HeadingUnderline
    Friend WithEvents label218 As LabelNC
    Friend WithEvents spin_LegendMarginRight As SpinBoxNC
    Friend WithEvents label219 As LabelNC
    Friend WithEvents label220 As LabelNC
    Friend WithEvents spin_LegendMarginTop As SpinBoxNC
    Friend WithEvents panelNC136 As PanelNC
    Friend WithEvents headingUnderline67 As HeadingUnderline
    Friend WithEvents spin_LegendMarginBottom As SpinBoxNC
    Friend WithEvents label229 As LabelNC
    Friend WithEvents spin_LegMargInBetweenColumns As SpinBoxNC
    Friend WithEvents spin_LegMargInBottom As SpinBoxNC
    Friend WithEvents spin_LegMargInTop As SpinBoxNC
    Friend WithEvents spin_LegMargInRight As SpinBoxNC
    Friend WithEvents spin_LegMargInLeft As SpinBoxNC
    Friend WithEvents dropDown_LegendVertSpacingGrp As ComboBoxNC
    Friend WithEvents labelNC64 As LabelNC
    Friend WithEvents dropDown_LegendUseSizeGrp As ComboBoxNC
    Friend WithEvents labelNC41 As LabelNC
    Friend WithEvents dropDown_LegendDispSymGrp As ComboBoxNC
    Friend WithEvents labelNC65 As LabelNC
    Friend WithEvents check_GLabelCustomSize As CheckBoxNC
    Friend WithEvents panelNC137 As PanelNC
    Friend WithEvents check_LegendNewColValue As CheckBoxNC
    Friend WithEvents check_LegendNewColRefSym As CheckBoxNC
    Friend WithEvents check_LegendShowGroup As CheckBoxNC
    Friend WithEvents panelNC135 As PanelNC
    Friend WithEvents panelNC140 As PanelNC
    Friend WithEvents label222 As LabelNC
    Friend WithEvents check_SLabelCustomSize As CheckBoxNC
    Friend WithEvents dropDown_LegendDispSymRefSym As ComboBoxNC
    Friend WithEvents labelNC66 As LabelNC
    Friend WithEvents dropDown_LegendUseSizeRefSym As ComboBoxNC
    Friend WithEvents labelNC67 As LabelNC
    Friend WithEvents label215 As LabelNC
    Friend WithEvents label221 As LabelNC
    Friend WithEvents spin_SLabelSymbolSize As SpinBoxNC
    Friend WithEvents label203 As LabelNC
    Friend WithEvents spin_LegendMargSymText As SpinBoxNC
    Friend WithEvents dropDown_NumLegendColumns As ComboBoxNC
    Friend WithEvents label230 As LabelNC
    Friend WithEvents labelNC58 As LabelNC
    Friend WithEvents dropDown_LegendEntryOrder As ComboBoxNC
    Friend WithEvents check_LegendNewColGroup As CheckBoxNC
    Friend WithEvents label231 As LabelNC
    Friend WithEvents panelNC139 As PanelNC
    Friend WithEvents check_LegendShowTitle2 As CheckBoxNC
    Friend WithEvents panelNC101 As PanelNC
    Friend WithEvents btn_Legend2Shift As ButtonNC
    Friend WithEvents combo_Legend2 As ComboBoxNC
End Class
End Namespace
