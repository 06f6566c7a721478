Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotErrorFrm
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Friend WithEvents _spinLegendSpacingAfter As RenlevoControls.SpinBoxNC
	Friend WithEvents _label216 As RenlevoControls.LabelNC
	Friend WithEvents _spinLegendSpacingBefore As RenlevoControls.SpinBoxNC
	Friend WithEvents _label217 As RenlevoControls.LabelNC
	Friend WithEvents _panelNC134 As RenlevoControls.PanelNC
	Friend WithEvents _headingUnderline65 As RenlevoControls.HeadingUnderline
	Friend WithEvents _panelNC133 As RenlevoControls.PanelNC
	Friend WithEvents _headingUnderline64 As RenlevoControls.HeadingUnderline
	Friend WithEvents _label218 As RenlevoControls.LabelNC
	Friend WithEvents _spinLegendMarginRight As RenlevoControls.SpinBoxNC
	Friend WithEvents _label219 As RenlevoControls.LabelNC
	Friend WithEvents _label220 As RenlevoControls.LabelNC
	Friend WithEvents _spinLegendMarginTop As RenlevoControls.SpinBoxNC
	Friend WithEvents _panelNC136 As RenlevoControls.PanelNC
	Friend WithEvents _headingUnderline67 As RenlevoControls.HeadingUnderline
	Friend WithEvents _spinLegendMarginBottom As RenlevoControls.SpinBoxNC
	Friend WithEvents _label229 As RenlevoControls.LabelNC
	Friend WithEvents _spinLegMargInBetweenColumns As RenlevoControls.SpinBoxNC
	Friend WithEvents _spinLegMargInBottom As RenlevoControls.SpinBoxNC
	Friend WithEvents _spinLegMargInTop As RenlevoControls.SpinBoxNC
	Friend WithEvents _spinLegMargInRight As RenlevoControls.SpinBoxNC
	Friend WithEvents _spinLegMargInLeft As RenlevoControls.SpinBoxNC
	Friend WithEvents _dropDownLegendVertSpacingGrp As RenlevoControls.ComboBoxNC
	Friend WithEvents _labelNC64 As RenlevoControls.LabelNC
	Friend WithEvents _dropDownLegendUseSizeGrp As RenlevoControls.ComboBoxNC
	Friend WithEvents _labelNC41 As RenlevoControls.LabelNC
	Friend WithEvents _dropDownLegendDispSymGrp As RenlevoControls.ComboBoxNC
	Friend WithEvents _labelNC65 As RenlevoControls.LabelNC
	Friend WithEvents _checkGLabelCustomSize As RenlevoControls.CheckBoxNC
	Friend WithEvents _panelNC137 As RenlevoControls.PanelNC
	Friend WithEvents _checkLegendNewColValue As RenlevoControls.CheckBoxNC
	Friend WithEvents _checkLegendNewColRefSym As RenlevoControls.CheckBoxNC
	Friend WithEvents _checkLegendShowGroups As RenlevoControls.CheckBoxNC
	Friend WithEvents _panelNC135 As RenlevoControls.PanelNC
	Friend WithEvents _panelNC140 As RenlevoControls.PanelNC
	Friend WithEvents _spinBoxNC70 As RenlevoControls.SpinBoxNC
	Friend WithEvents _label222 As RenlevoControls.LabelNC
	Friend WithEvents _checkSLabelCustomSize As RenlevoControls.CheckBoxNC
	Friend WithEvents _dropDownLegendDispSymRefSym As RenlevoControls.ComboBoxNC
	Friend WithEvents _labelNC66 As RenlevoControls.LabelNC
	Friend WithEvents _dropDownLegendUseSizeRefSym As RenlevoControls.ComboBoxNC
	Friend WithEvents _labelNC67 As RenlevoControls.LabelNC
	Friend WithEvents _label215 As RenlevoControls.LabelNC
	Friend WithEvents _label221 As RenlevoControls.LabelNC
	Friend WithEvents _spinSLabelSymbolSize As RenlevoControls.SpinBoxNC
	Friend WithEvents _label203 As RenlevoControls.LabelNC
	Friend WithEvents _spinLegendMargSymText As RenlevoControls.SpinBoxNC
	Friend WithEvents _dropDownTLabelShowSymbols As RenlevoControls.ComboBoxNC
	Friend WithEvents _label204 As RenlevoControls.LabelNC
	Friend WithEvents _panelNC100 As RenlevoControls.PanelNC
	Friend WithEvents _dropDownLegendLabelOrder As RenlevoControls.ComboBoxNC
	Friend WithEvents _textBoxLegendSeparator As RenlevoControls.TextBoxNC
	Friend WithEvents _label223 As RenlevoControls.LabelNC
	Friend WithEvents _dropDownNumLegendColumns As RenlevoControls.ComboBoxNC
	Friend WithEvents _label230 As RenlevoControls.LabelNC
#End Region
End Class
End Namespace
