' Declares, as WithEvents fields of the form, the check boxes, drop-downs, buttons and spin boxes
' from RenlevoControls that the form holds. Because they are WithEvents, any Handles clause naming
' one of these fields is attached automatically when the field is assigned. Option Strict Off
' allows late binding and implicit narrowing conversions in this file.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlot3DFrm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Each field starts as Nothing, so code that touches it must run only after a control has been
	''' assigned to it.
	''' </summary>
	Friend WithEvents CheckTLabelCustomLayout As RenlevoControls.CheckBoxNC
	Friend WithEvents CheckTLabelCustomFont As RenlevoControls.CheckBoxNC
	Friend WithEvents DropDownTLabelWidthSource As RenlevoControls.ComboBoxNC
	Friend WithEvents DropDownTLabelColorSource As RenlevoControls.ComboBoxNC
	Friend WithEvents BtnTLabelShift As RenlevoControls.ButtonNC
	Friend WithEvents BtnTLabelFont As RenlevoControls.ButtonNC
	Friend WithEvents SpinTLabelWidthI As RenlevoControls.SpinBoxNC
	Friend WithEvents BtnTLabelShiftI As RenlevoControls.ButtonNC
	Friend WithEvents BtnTLabelFontI As RenlevoControls.ButtonNC
	Friend WithEvents SpinTLabelLengthI As RenlevoControls.SpinBoxNC
	Friend WithEvents CheckTLabelCustomLength As RenlevoControls.CheckBoxNC
	Friend WithEvents CheckTLabelCustomWidth As RenlevoControls.CheckBoxNC
	Friend WithEvents SpinTLabelLength As RenlevoControls.SpinBoxNC
	Friend WithEvents SpinTLabelWidth As RenlevoControls.SpinBoxNC
	Friend WithEvents ComboTrendLineLabel As RenlevoControls.ComboBoxNC
	''' <summary>
	''' Being Friend, these fields can be reached from any code in the same assembly, not only from
	''' this form.
	''' </summary>
	Friend WithEvents DropDownVLabelColorSource As RenlevoControls.ComboBoxNC
	Friend WithEvents BtnVLabelShift As RenlevoControls.ButtonNC
	Friend WithEvents BtnVLabelFont As RenlevoControls.ButtonNC
	Friend WithEvents DropDownSLabelColorSource As RenlevoControls.ComboBoxNC
	Friend WithEvents BtnSLabelShift As RenlevoControls.ButtonNC
	Friend WithEvents BtnSLabelFont As RenlevoControls.ButtonNC
	''' <summary>
	''' Assigning a different control to a WithEvents field detaches its handlers from the old
	''' control and attaches them to the new one.
	''' </summary>
	Friend WithEvents SpinVLabelLengthI As RenlevoControls.SpinBoxNC
	Friend WithEvents SpinVLabelWidthI As RenlevoControls.SpinBoxNC

End Class
End Namespace
