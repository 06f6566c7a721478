' Declares, as Friend WithEvents fields of the partial ParetoFrm class, the controls the form
' holds: combo boxes, labels, spin boxes, check boxes, panels, buttons, text boxes, checked lists,
' a timer and a heading underline. Nothing here creates them, so each field is Nothing until
' assigned. Because the fields are WithEvents, a Handles clause in ParetoFrm that names one binds
' to whichever control the field currently holds, and assigning a new control moves those handlers
' to it. Option Strict Off allows late binding and implicit narrowing conversions throughout this
' file.
Option Strict Off
Option Explicit On

Imports RenlevoControls


Namespace ZENDEZO
Partial Public NotInheritable Class ParetoFrm
	Inherits Form

	''' <summary>
	''' Friend lets any code in the assembly reach these controls, so renaming or retyping a field
	''' can affect code outside this form.
	''' </summary>
	Friend WithEvents ParetoComboBox01 As ComboBoxNC
	Friend WithEvents ParetoLabel01 As LabelNC
	Friend WithEvents ParetoLabel02 As LabelNC
	Friend WithEvents ParetoLabel03 As LabelNC
	Friend WithEvents ParetoSpinBox01 As SpinBoxNC
	Friend WithEvents ParetoLabel04 As LabelNC
	Friend WithEvents ParetoSpinBox02 As SpinBoxNC
	Friend WithEvents ParetoComboBox02 As ComboBoxNC
	Friend WithEvents ParetoLabel05 As LabelNC
	Friend WithEvents ParetoLabel06 As LabelNC
	Friend WithEvents ParetoComboBox03 As ComboBoxNC
	Friend WithEvents ParetoCheckBox01 As CheckBoxNC
	Friend WithEvents ParetoLabel07 As LabelNC
	Friend WithEvents ParetoPanel01 As PanelNC
	Friend WithEvents ParetoCheckBox02 As CheckBoxNC
	Friend WithEvents ParetoPanel02 As PanelNC
	Friend WithEvents ParetoButton01 As ButtonNC
	Friend WithEvents ParetoComboBox04 As ComboBoxNC
	Friend WithEvents ParetoButton02 As ButtonNC
	Friend WithEvents ParetoCheckBox03 As CheckBoxNC
	Friend WithEvents ParetoSpinBox03 As SpinBoxNC
	Friend WithEvents ParetoCheckBox04 As CheckBoxNC
	Friend WithEvents ParetoSpinBox04 As SpinBoxNC
	Friend WithEvents ParetoCheckBox05 As CheckBoxNC
	Friend WithEvents ParetoSpinBox05 As SpinBoxNC
	Friend WithEvents ParetoCheckBox06 As CheckBoxNC
	Friend WithEvents ParetoSpinBox06 As SpinBoxNC
	Friend WithEvents ParetoLabel08 As LabelNC
	''' <summary>
	''' The checked lists use the standard Windows Forms CheckedListBox rather than an NC-suffixed
	''' type.
	''' </summary>
	Friend WithEvents ParetoCheckedList01 As CheckedListBox
	Friend WithEvents ParetoCheckedList02 As CheckedListBox
	Friend WithEvents ParetoCheckedList03 As CheckedListBox
	Friend WithEvents ParetoLabel09 As LabelNC
	Friend WithEvents ParetoCheckedList05 As CheckedListBox
	Friend WithEvents ParetoCheckedList06 As CheckedListBox
	Friend WithEvents ParetoPanel03 As PanelNC
	Friend WithEvents ParetoPanel04 As PanelNC
	Friend WithEvents ParetoTextBox01 As TextBoxNC
	Friend WithEvents ParetoCheckBox07 As CheckBoxNC
	Friend WithEvents ParetoButton03 As ButtonNC
	Friend WithEvents ParetoButton04 As ButtonNC
	Friend WithEvents ParetoPanel05 As PanelNC
	Friend WithEvents ParetoButton05 As ButtonNC
	Friend WithEvents ParetoButton06 As ButtonNC
	Friend WithEvents ParetoTextBox02 As TextBoxNC
	Friend WithEvents ParetoCheckBox08 As CheckBoxNC
	Friend WithEvents ParetoPanel06 As PanelNC
	Friend WithEvents ParetoButton07 As ButtonNC
	Friend WithEvents ParetoButton08 As ButtonNC
	Friend WithEvents ParetoTextBox03 As TextBoxNC
	Friend WithEvents ParetoCheckBox09 As CheckBoxNC
	''' <summary>
	''' The timer's events bind through WithEvents just as the controls' events do.
	''' </summary>
	Friend WithEvents ParetoTimer01 As Timer
	Friend WithEvents ParetoPanel07 As PanelNC
	Friend WithEvents ParetoHeadingUnderline01 As HeadingUnderline
	Friend WithEvents ParetoLabel10 As LabelNC

End Class
End Namespace
