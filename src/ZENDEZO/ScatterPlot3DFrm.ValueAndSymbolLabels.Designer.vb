Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlot3DFrm
	Inherits Form
#Region "Windows Form Designer generated code "
	Friend WithEvents _btnVLabelShiftI As RenlevoControls.ButtonNC
	Friend WithEvents _btnVLabelFontI As RenlevoControls.ButtonNC
	Friend WithEvents _checkVLabCustomLength As RenlevoControls.CheckBoxNC
	Friend WithEvents _checkVLabCustomWidth As RenlevoControls.CheckBoxNC
	Friend WithEvents _checkVLabCustomLayout As RenlevoControls.CheckBoxNC
	Friend WithEvents _checkVLabCustomFont As RenlevoControls.CheckBoxNC
	Friend WithEvents _spinVLabelWidth As RenlevoControls.SpinBoxNC
	Friend WithEvents _spinVLabelLength As RenlevoControls.SpinBoxNC
	Friend WithEvents _dropDownVLabelWidthSource As RenlevoControls.ComboBoxNC
	Friend WithEvents _btnSLabelShiftI As RenlevoControls.ButtonNC
	Friend WithEvents _btnSLabelFontI As RenlevoControls.ButtonNC
	Friend WithEvents _checkSLabCustomLayout As RenlevoControls.CheckBoxNC
	Friend WithEvents _checkSLabCustomFont As RenlevoControls.CheckBoxNC
	Friend WithEvents _textBoxValueLineLabel As RenlevoControls.TextBoxNC
	Friend WithEvents _textBoxRefSymbolLabel As RenlevoControls.TextBoxNC
	Friend WithEvents _checkShowByGroups As RenlevoControls.CheckBoxNC
	Friend WithEvents _checkLegendSymbolDisplay As RenlevoControls.CheckBoxNC
	Friend WithEvents _dropDownLegendUseSizeGrp As RenlevoControls.ComboBoxNC
	Friend WithEvents _dropDownLegendDispSymGrp As RenlevoControls.ComboBoxNC
	Friend WithEvents _checkLegendNewColValue As RenlevoControls.CheckBoxNC
	Friend WithEvents _checkLegendNewColRefSym As RenlevoControls.CheckBoxNC
	Friend WithEvents _spinSLabelSize As RenlevoControls.SpinBoxNC
	Friend WithEvents _checkSLabelCustomSize As RenlevoControls.CheckBoxNC
	Friend WithEvents _dropDownLegendDispSymRefSym As RenlevoControls.ComboBoxNC
	Friend WithEvents _dropDownLegendUseSizeRefSym As RenlevoControls.ComboBoxNC
#End Region
End Class
End Namespace
