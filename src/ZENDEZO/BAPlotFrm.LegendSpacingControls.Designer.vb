Namespace ZENDEZO
Partial NotInheritable Class BAPlotFrm
    Inherits System.Windows.Forms.Form

    #Region "Windows Form Designer generated code "
	Friend WithEvents spinLegendSpacingAfter As RenlevoControls.SpinBoxNC
	Friend WithEvents label216 As RenlevoControls.LabelNC
	Friend WithEvents spinLegendSpacingBefore As RenlevoControls.SpinBoxNC
	Friend WithEvents label217 As RenlevoControls.LabelNC
	Friend WithEvents panelNc134 As RenlevoControls.PanelNC
	Friend WithEvents headingUnderline65 As RenlevoControls.HeadingUnderline
	Friend WithEvents panelNc133 As RenlevoControls.PanelNC
	Friend WithEvents headingUnderline64 As RenlevoControls.HeadingUnderline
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
	Friend WithEvents checkLegendNewColValue As RenlevoControls.CheckBoxNC
	Friend WithEvents checkLegendNewColRefSym As RenlevoControls.CheckBoxNC
	Friend WithEvents checkLegendShowGroups As RenlevoControls.CheckBoxNC
	Friend WithEvents panelNc135 As RenlevoControls.PanelNC
	Friend WithEvents panelNc140 As RenlevoControls.PanelNC
	Friend WithEvents label222 As RenlevoControls.LabelNC
	Friend WithEvents checkSLabelCustomSize As RenlevoControls.CheckBoxNC
	Friend WithEvents dropDownLegendDispSymRefSym As RenlevoControls.ComboBoxNC
	Friend WithEvents labelNc66 As RenlevoControls.LabelNC
	Friend WithEvents dropDownLegendUseSizeRefSym As RenlevoControls.ComboBoxNC
	Friend WithEvents labelNc67 As RenlevoControls.LabelNC
	Friend WithEvents label215 As RenlevoControls.LabelNC
	Friend WithEvents label221 As RenlevoControls.LabelNC
	Friend WithEvents spinSLabelSymbolSize As RenlevoControls.SpinBoxNC
	Friend WithEvents label203 As RenlevoControls.LabelNC
	Friend WithEvents spinLegendMargSymText As RenlevoControls.SpinBoxNC
	Friend WithEvents dropDownTLabelShowSymbols As RenlevoControls.ComboBoxNC
	Friend WithEvents label204 As RenlevoControls.LabelNC
	Friend WithEvents panelNc100 As RenlevoControls.PanelNC
	Friend WithEvents dropDownLegendLabelOrder As RenlevoControls.ComboBoxNC
	Friend WithEvents textBoxLegendSeparator As RenlevoControls.TextBoxNC
	Friend WithEvents label223 As RenlevoControls.LabelNC
	Friend WithEvents dropDownNumLegendColumns As RenlevoControls.ComboBoxNC
	Friend WithEvents label230 As RenlevoControls.LabelNC
    #End Region 
End Class
End Namespace
