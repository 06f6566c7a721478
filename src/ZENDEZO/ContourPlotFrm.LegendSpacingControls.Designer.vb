Namespace ZENDEZO
Partial Class ContourPlotFrm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	Friend WithEvents _dropDownVLabelWidthSource As RenlevoControls.ComboBoxNC
	Friend WithEvents _panel98Nc As RenlevoControls.PanelNC
	Friend WithEvents _panel99Nc As RenlevoControls.PanelNC
	Friend WithEvents _sLabelShiftIButton As RenlevoControls.ButtonNC
	Friend WithEvents _sLabelFontIButton As RenlevoControls.ButtonNC
	Friend WithEvents _checkSLabCustomLayout As RenlevoControls.CheckBoxNC
	Friend WithEvents _checkSLabCustomFont As RenlevoControls.CheckBoxNC
	Friend WithEvents _panel14Nc As RenlevoControls.PanelNC
	Friend WithEvents _textBoxValueLineLabel As RenlevoControls.TextBoxNC
	Friend WithEvents _textBoxRefSymbolLabel As RenlevoControls.TextBoxNC
	Friend WithEvents _radio25 As RenlevoControls.RadioButtonNC
	Friend WithEvents _radio24 As RenlevoControls.RadioButtonNC
	Friend WithEvents _radio23 As RenlevoControls.RadioButtonNC
	Friend WithEvents _radio22 As RenlevoControls.RadioButtonNC
	Friend WithEvents _checkLegendSymbolDisplay As RenlevoControls.CheckBoxNC
	Friend WithEvents _spinLegendSpacingAfter As RenlevoControls.SpinBoxNC
	Friend WithEvents _spinLegendSpacingBefore As RenlevoControls.SpinBoxNC
	Friend WithEvents _panel134Nc As RenlevoControls.PanelNC
	Friend WithEvents _panel133Nc As RenlevoControls.PanelNC
	Friend WithEvents _spinLegendMarginRight As RenlevoControls.SpinBoxNC
	Friend WithEvents _spinLegendMarginTop As RenlevoControls.SpinBoxNC
	Friend WithEvents _panel136Nc As RenlevoControls.PanelNC
	Friend WithEvents _spinBoxNc5 As RenlevoControls.SpinBoxNC
	Friend WithEvents _spinLegMargInBetweenColumns As RenlevoControls.SpinBoxNC
	Friend WithEvents _spinLegMargInBottom As RenlevoControls.SpinBoxNC
	Friend WithEvents _spinLegMargInTop As RenlevoControls.SpinBoxNC
	Friend WithEvents _spinLegMargInRight As RenlevoControls.SpinBoxNC
	Friend WithEvents _spinLegMargInLeft As RenlevoControls.SpinBoxNC
	Friend WithEvents _dropDownLegendVertSpacingGrp As RenlevoControls.ComboBoxNC
	Friend WithEvents _dropDownLegendWidthSourceGrp As RenlevoControls.ComboBoxNC
	Friend WithEvents _dropDownLegendDispLineGrp As RenlevoControls.ComboBoxNC
	Friend WithEvents _checkLegendNewColValue As RenlevoControls.CheckBoxNC
	Friend WithEvents _checkLegendNewColRefSym As RenlevoControls.CheckBoxNC
	Friend WithEvents _checkLegendShowGroups As RenlevoControls.CheckBoxNC
	Friend WithEvents _panel135Nc As RenlevoControls.PanelNC
	Friend WithEvents _panel140Nc As RenlevoControls.PanelNC
	Friend WithEvents _spinBoxNc11 As RenlevoControls.SpinBoxNC
#End Region 
End Class
End Namespace
