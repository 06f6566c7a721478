' Declares the form's control fields as one part of a partial class, so the form's other parts can
' refer to these controls by name and wire their events. Each field is Friend WithEvents: any code
' in the same assembly can reach it, and methods with Handles clauses on a field receive that
' field's events. With WithEvents, assigning another control to a field moves those handlers from
' the old instance to the new one, and setting it to Nothing detaches them. No field has an
' initializer, so each stays Nothing until something assigns it.
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class KMPlotFrm
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' These fields spell out RenlevoControls in full even though the Imports above would allow the
	''' short names; both forms name the same types.
	''' </summary>
	Friend WithEvents SpinBoxSlot01 As RenlevoControls.SpinBoxNC
	Friend WithEvents PanelSlot02 As RenlevoControls.PanelNC
	Friend WithEvents ComboBoxSlot03 As RenlevoControls.ComboBoxNC
	Friend WithEvents LabelSlot04 As RenlevoControls.LabelNC
	''' <summary>
	''' TabPage is the only type here written without a namespace, so it is found through the
	''' imports in effect rather than through an explicit prefix.
	''' </summary>
	Friend WithEvents TabPageSlot05 As TabPage
	Friend WithEvents PanelSlot06 As RenlevoControls.PanelNC
	Friend WithEvents TabPageSlot07 As TabPage
	Friend WithEvents PanelSlot08 As RenlevoControls.PanelNC
	Friend WithEvents PanelSlot09 As RenlevoControls.PanelNC
	Friend WithEvents PanelSlot10 As RenlevoControls.PanelNC
	''' <summary>
	''' This group repeats the preceding group's sequence of a panel, a label, a combo box, two
	''' buttons and a heading.
	''' </summary>
	Friend WithEvents PanelSlot11 As RenlevoControls.PanelNC
	Friend WithEvents LabelSlot12 As RenlevoControls.LabelNC
	Friend WithEvents ComboBoxSlot13 As RenlevoControls.ComboBoxNC
	Friend WithEvents ButtonSlot14 As RenlevoControls.ButtonNC
	Friend WithEvents ButtonSlot15 As RenlevoControls.ButtonNC
	Friend WithEvents HeadingSlot16 As RenlevoControls.HeadingUnderline
	Friend WithEvents PanelSlot17 As RenlevoControls.PanelNC
	Friend WithEvents LabelSlot18 As RenlevoControls.LabelNC
	Friend WithEvents ComboBoxSlot19 As RenlevoControls.ComboBoxNC
	Friend WithEvents ButtonSlot20 As RenlevoControls.ButtonNC
	Friend WithEvents ButtonSlot21 As RenlevoControls.ButtonNC
	Friend WithEvents HeadingSlot22 As RenlevoControls.HeadingUnderline
	Friend WithEvents PanelSlot23 As RenlevoControls.PanelNC
	Friend WithEvents PanelSlot24 As RenlevoControls.PanelNC
	Friend WithEvents SpinBoxSlot25 As RenlevoControls.SpinBoxNC
	Friend WithEvents SpinBoxSlot26 As RenlevoControls.SpinBoxNC
	Friend WithEvents ButtonSlot27 As RenlevoControls.ButtonNC
	Friend WithEvents ButtonSlot28 As RenlevoControls.ButtonNC
	Friend WithEvents LabelSlot29 As RenlevoControls.LabelNC
	Friend WithEvents CheckBoxSlot30 As RenlevoControls.CheckBoxNC
	Friend WithEvents CheckBoxSlot31 As RenlevoControls.CheckBoxNC
	Friend WithEvents CheckBoxSlot32 As RenlevoControls.CheckBoxNC
	Friend WithEvents CheckBoxSlot33 As RenlevoControls.CheckBoxNC
	Friend WithEvents HeadingSlot34 As RenlevoControls.HeadingUnderline
	Friend WithEvents PanelSlot35 As RenlevoControls.PanelNC
	Friend WithEvents PanelSlot36 As RenlevoControls.PanelNC
	Friend WithEvents SpinBoxSlot37 As RenlevoControls.SpinBoxNC
	Friend WithEvents LabelSlot38 As RenlevoControls.LabelNC
	Friend WithEvents SpinBoxSlot39 As RenlevoControls.SpinBoxNC
	Friend WithEvents LabelSlot40 As RenlevoControls.LabelNC
	Friend WithEvents LabelSlot41 As RenlevoControls.LabelNC
	Friend WithEvents ComboBoxSlot42 As RenlevoControls.ComboBoxNC
	Friend WithEvents HeadingSlot43 As RenlevoControls.HeadingUnderline
	Friend WithEvents PanelSlot44 As RenlevoControls.PanelNC
	Friend WithEvents PanelSlot45 As RenlevoControls.PanelNC
	Friend WithEvents ButtonSlot46 As RenlevoControls.ButtonNC
	Friend WithEvents ButtonSlot47 As RenlevoControls.ButtonNC
	Friend WithEvents LabelSlot48 As RenlevoControls.LabelNC
	Friend WithEvents CheckBoxSlot49 As RenlevoControls.CheckBoxNC
	Friend WithEvents CheckBoxSlot50 As RenlevoControls.CheckBoxNC
	Friend WithEvents HeadingSlot51 As RenlevoControls.HeadingUnderline
	Friend WithEvents PanelSlot52 As RenlevoControls.PanelNC
	Friend WithEvents HeadingSlot53 As RenlevoControls.HeadingUnderline
	''' <summary>
	''' These two text boxes close the declarations; this part of the class holds only fields, with
	''' no methods or constructors.
	''' </summary>
	Friend WithEvents TextBoxSlot54 As RenlevoControls.TextBoxNC
	Friend WithEvents TextBoxSlot55 As RenlevoControls.TextBoxNC
End Class
End Namespace
