' Declares control fields for this part of the partial form class, so the form's event handlers
' can bind to them. Option Strict Off lets code in this file use late binding and implicit
' narrowing conversions.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class CFPlotFrm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' As WithEvents fields, each one connects Handles-clause handlers to the control it holds, and
	''' assigning a new control moves those handlers to it.
	''' </summary>
	Friend WithEvents btnVLabelShiftI As RenlevoControls.ButtonNC
	Friend WithEvents btnVLabelFontI As RenlevoControls.ButtonNC
	Friend WithEvents checkVLabCustomLength As RenlevoControls.CheckBoxNC
	Friend WithEvents checkVLabCustomWidth As RenlevoControls.CheckBoxNC
	Friend WithEvents checkVLabCustomLayout As RenlevoControls.CheckBoxNC
	Friend WithEvents checkVLabCustomFont As RenlevoControls.CheckBoxNC
	Friend WithEvents spinVLabelWidth As RenlevoControls.SpinBoxNC
	Friend WithEvents spinVLabelLength As RenlevoControls.SpinBoxNC
	Friend WithEvents dropDownVLabelWidthSource As RenlevoControls.ComboBoxNC
	Friend WithEvents btnSLabelShiftI As RenlevoControls.ButtonNC
	Friend WithEvents btnSLabelFontI As RenlevoControls.ButtonNC
	Friend WithEvents checkSLabCustomLayout As RenlevoControls.CheckBoxNC
	Friend WithEvents checkSLabCustomFont As RenlevoControls.CheckBoxNC
	Friend WithEvents textBoxValueLineLabel As RenlevoControls.TextBoxNC
	Friend WithEvents textBoxRefSymbolLabel As RenlevoControls.TextBoxNC
	Friend WithEvents checkShowByGroups As RenlevoControls.CheckBoxNC
	''' <summary>
	''' Radio buttons exclude each other only within a shared parent container, and nothing in this
	''' file groups these four.
	''' </summary>
	Friend WithEvents radio25 As RenlevoControls.RadioButtonNC
	Friend WithEvents radio24 As RenlevoControls.RadioButtonNC
	Friend WithEvents radio23 As RenlevoControls.RadioButtonNC
	Friend WithEvents radio22 As RenlevoControls.RadioButtonNC
	Friend WithEvents checkLegendSymbolDisplay As RenlevoControls.CheckBoxNC
	''' <summary>
	''' Friend access lets any code in the assembly read or replace these fields.
	''' </summary>
	Friend WithEvents spinLegendSpacingAfter As RenlevoControls.SpinBoxNC
	Friend WithEvents spinLegendSpacingBefore As RenlevoControls.SpinBoxNC
	Friend WithEvents spinLegendMarginRight As RenlevoControls.SpinBoxNC
	Friend WithEvents spinLegendMarginTop As RenlevoControls.SpinBoxNC
End Class
End Namespace
