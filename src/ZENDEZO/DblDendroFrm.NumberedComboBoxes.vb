Namespace ZENDEZO
Partial Public NotInheritable Class DblDendroFrm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Every field is declared WithEvents, so any method with a Handles clause for it is attached
	''' to whatever control the field currently holds. Assigning another control to the field
	''' detaches those handlers from the old control and attaches them to the new one.
	''' </summary>
	''' <summary>
	''' Until a control is assigned, a field holds Nothing and none of its handlers can run. Friend
	''' access lets any code in the same assembly read or replace these controls, and each
	''' replacement rewires the handlers in the same way.
	''' </summary>
	Friend WithEvents ComboBox1 As RenlevoControls.ComboBoxNC
	Friend WithEvents CheckBox1 As RenlevoControls.CheckBoxNC
	Friend WithEvents ComboBox2 As RenlevoControls.ComboBoxNC
	Friend WithEvents ComboBox3 As RenlevoControls.ComboBoxNC
	Friend WithEvents ComboBox4 As RenlevoControls.ComboBoxNC
	Friend WithEvents Panel6 As RenlevoControls.PanelNC
	Friend WithEvents ComboBox5 As RenlevoControls.ComboBoxNC
	Friend WithEvents ComboBox6 As RenlevoControls.ComboBoxNC
	Friend WithEvents SpinBox1 As RenlevoControls.SpinBoxNC
	Friend WithEvents SpinBox2 As RenlevoControls.SpinBoxNC
	Friend WithEvents Label6 As RenlevoControls.LabelNC
	Friend WithEvents ComboBox7 As RenlevoControls.ComboBoxNC
	Friend WithEvents ComboBox8 As RenlevoControls.ComboBoxNC
	Friend WithEvents ComboBox9 As RenlevoControls.ComboBoxNC
	Friend WithEvents Label7 As RenlevoControls.LabelNC
	Friend WithEvents Label8 As RenlevoControls.LabelNC
	Friend WithEvents CheckBox6 As RenlevoControls.CheckBoxNC
	Friend WithEvents ComboBox10 As RenlevoControls.ComboBoxNC
	Friend WithEvents Label9 As RenlevoControls.LabelNC
	Friend WithEvents Panel7 As RenlevoControls.PanelNC
	Friend WithEvents Label10 As RenlevoControls.LabelNC
	Friend WithEvents Button2 As RenlevoControls.ButtonNC
	Friend WithEvents CheckBox7 As RenlevoControls.CheckBoxNC
	Friend WithEvents ComboBox11 As RenlevoControls.ComboBoxNC
	Friend WithEvents ComboBox12 As RenlevoControls.ComboBoxNC
	Friend WithEvents ComboBox13 As RenlevoControls.ComboBoxNC
	Friend WithEvents Label11 As RenlevoControls.LabelNC
	Friend WithEvents Label12 As RenlevoControls.LabelNC
	Friend WithEvents ComboBox14 As RenlevoControls.ComboBoxNC
	Friend WithEvents Label13 As RenlevoControls.LabelNC
	Friend WithEvents Label15 As RenlevoControls.LabelNC
	Friend WithEvents Panel9 As RenlevoControls.PanelNC
	Friend WithEvents Panel10 As RenlevoControls.PanelNC
End Class
End Namespace
