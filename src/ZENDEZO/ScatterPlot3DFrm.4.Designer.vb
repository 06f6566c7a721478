Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlot3DFrm
	Inherits Form
#Region "Windows Form Designer generated code "
	Friend WithEvents _panelNc94 As RenlevoControls.PanelNC
	Friend WithEvents _btnVLabelShiftI As RenlevoControls.ButtonNC
	Friend WithEvents _panelNc95 As RenlevoControls.PanelNC
	Friend WithEvents _btnVLabelFontI As RenlevoControls.ButtonNC
	Friend WithEvents _label186 As RenlevoControls.LabelNC
	Friend WithEvents _checkVLabCustomLength As RenlevoControls.CheckBoxNC
	Friend WithEvents _checkVLabCustomWidth As RenlevoControls.CheckBoxNC
	Friend WithEvents _checkVLabCustomLayout As RenlevoControls.CheckBoxNC
	Friend WithEvents _checkVLabCustomFont As RenlevoControls.CheckBoxNC
	Friend WithEvents _headingUnderline58 As RenlevoControls.HeadingUnderline
	Friend WithEvents _panel11 As RenlevoControls.PanelNC
	Friend WithEvents _panelNc96 As RenlevoControls.PanelNC
	Friend WithEvents _spinVLabelWidth As RenlevoControls.SpinBoxNC
	Friend WithEvents _label192 As RenlevoControls.LabelNC
	Friend WithEvents _spinVLabelLength As RenlevoControls.SpinBoxNC
	Friend WithEvents _label193 As RenlevoControls.LabelNC
	Friend WithEvents _labelNc54 As RenlevoControls.LabelNC
	Friend WithEvents _dropDownVLabelWidthSource As RenlevoControls.ComboBoxNC
	Friend WithEvents _headingUnderline59 As RenlevoControls.HeadingUnderline
	Friend WithEvents _panelNc98 As RenlevoControls.PanelNC
	Friend WithEvents _panelNc99 As RenlevoControls.PanelNC
	Friend WithEvents _panelNc102 As RenlevoControls.PanelNC
	Friend WithEvents _btnSLabelShiftI As RenlevoControls.ButtonNC
	Friend WithEvents _panelNc119 As RenlevoControls.PanelNC
	Friend WithEvents _btnSLabelFontI As RenlevoControls.ButtonNC
	Friend WithEvents _label205 As RenlevoControls.LabelNC
	Friend WithEvents _checkSLabCustomLayout As RenlevoControls.CheckBoxNC
	Friend WithEvents _checkSLabCustomFont As RenlevoControls.CheckBoxNC
	Friend WithEvents _headingUnderline62 As RenlevoControls.HeadingUnderline
	Friend WithEvents _panel14 As RenlevoControls.PanelNC
	Friend WithEvents _headingUnderline61 As RenlevoControls.HeadingUnderline
	Friend WithEvents _textBoxValueLineLabel As RenlevoControls.TextBoxNC
	Friend WithEvents _textBoxRefSymbolLabel As RenlevoControls.TextBoxNC
	Friend WithEvents _checkShowByGroups As RenlevoControls.CheckBoxNC
	Friend WithEvents _checkLegendSymbolDisplay As RenlevoControls.CheckBoxNC
	Friend WithEvents _panelNc134 As RenlevoControls.PanelNC
	Friend WithEvents _headingUnderline65 As RenlevoControls.HeadingUnderline
	Friend WithEvents _panelNc133 As RenlevoControls.PanelNC
	Friend WithEvents _headingUnderline64 As RenlevoControls.HeadingUnderline
	Friend WithEvents _dropDownLegendUseSizeGrp As RenlevoControls.ComboBoxNC
	Friend WithEvents _labelNc41 As RenlevoControls.LabelNC
	Friend WithEvents _dropDownLegendDispSymGrp As RenlevoControls.ComboBoxNC
	Friend WithEvents _labelNc65 As RenlevoControls.LabelNC
	Friend WithEvents _checkLegendNewColValue As RenlevoControls.CheckBoxNC
	Friend WithEvents _checkLegendNewColRefSym As RenlevoControls.CheckBoxNC
	Friend WithEvents _panelNc135 As RenlevoControls.PanelNC
	Friend WithEvents _panelNc140 As RenlevoControls.PanelNC
	Friend WithEvents _spinSLabelSize As RenlevoControls.SpinBoxNC
	Friend WithEvents _label222 As RenlevoControls.LabelNC
	Friend WithEvents _checkSLabelCustomSize As RenlevoControls.CheckBoxNC
	Friend WithEvents _dropDownLegendDispSymRefSym As RenlevoControls.ComboBoxNC
	Friend WithEvents _labelNc66 As RenlevoControls.LabelNC
	Friend WithEvents _dropDownLegendUseSizeRefSym As RenlevoControls.ComboBoxNC
	Friend WithEvents _labelNc67 As RenlevoControls.LabelNC
	Friend WithEvents _label215 As RenlevoControls.LabelNC
#End Region
End Class
End Namespace
