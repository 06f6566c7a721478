Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class CFPlotFrm
	Inherits System.Windows.Forms.Form

	Friend WithEvents panelNC94 As RenlevoControls.PanelNC
	Friend WithEvents btnVLabelShiftI As RenlevoControls.ButtonNC
	Friend WithEvents panelNC95 As RenlevoControls.PanelNC
	Friend WithEvents btnVLabelFontI As RenlevoControls.ButtonNC
	Friend WithEvents label186 As RenlevoControls.LabelNC
	Friend WithEvents checkVLabCustomLength As RenlevoControls.CheckBoxNC
	Friend WithEvents checkVLabCustomWidth As RenlevoControls.CheckBoxNC
	Friend WithEvents checkVLabCustomLayout As RenlevoControls.CheckBoxNC
	Friend WithEvents checkVLabCustomFont As RenlevoControls.CheckBoxNC
	Friend WithEvents headingUnderline58 As RenlevoControls.HeadingUnderline
	Friend WithEvents panel11 As RenlevoControls.PanelNC
	Friend WithEvents panelNC96 As RenlevoControls.PanelNC
	Friend WithEvents spinVLabelWidth As RenlevoControls.SpinBoxNC
	Friend WithEvents label192 As RenlevoControls.LabelNC
	Friend WithEvents spinVLabelLength As RenlevoControls.SpinBoxNC
	Friend WithEvents label193 As RenlevoControls.LabelNC
	Friend WithEvents labelNC54 As RenlevoControls.LabelNC
	Friend WithEvents dropDownVLabelWidthSource As RenlevoControls.ComboBoxNC
	Friend WithEvents headingUnderline59 As RenlevoControls.HeadingUnderline
	Friend WithEvents panelNC98 As RenlevoControls.PanelNC
	Friend WithEvents panelNC99 As RenlevoControls.PanelNC
	Friend WithEvents panelNC102 As RenlevoControls.PanelNC
	Friend WithEvents btnSLabelShiftI As RenlevoControls.ButtonNC
	Friend WithEvents panelNC119 As RenlevoControls.PanelNC
	Friend WithEvents btnSLabelFontI As RenlevoControls.ButtonNC
	Friend WithEvents label205 As RenlevoControls.LabelNC
	Friend WithEvents checkSLabCustomLayout As RenlevoControls.CheckBoxNC
	Friend WithEvents checkSLabCustomFont As RenlevoControls.CheckBoxNC
	Friend WithEvents headingUnderline62 As RenlevoControls.HeadingUnderline
	Friend WithEvents panel14 As RenlevoControls.PanelNC
	Friend WithEvents headingUnderline61 As RenlevoControls.HeadingUnderline
	Friend WithEvents textBoxValueLineLabel As RenlevoControls.TextBoxNC
	Friend WithEvents textBoxRefSymbolLabel As RenlevoControls.TextBoxNC
	Friend WithEvents checkShowByGroups As RenlevoControls.CheckBoxNC
	''' <summary>
	''' These are declared from 25 down to 22. Declaration order does not set tab order or layout,
	''' which come from TabIndex and the order controls are added to their container.
	''' </summary>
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
End Class
End Namespace
