Namespace ZENDEZO
Partial Class ContourPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents FirstLabel As RenlevoControls.LabelNC
    Friend WithEvents CheckBox01 As RenlevoControls.CheckBoxNC
    Friend WithEvents ComboBox01 As RenlevoControls.ComboBoxNC
    Friend WithEvents Label02 As RenlevoControls.LabelNC
    Friend WithEvents ComboBox02 As RenlevoControls.ComboBoxNC
    Friend WithEvents Label03 As RenlevoControls.LabelNC
    Friend WithEvents Label04 As RenlevoControls.LabelNC
    Friend WithEvents Label05 As RenlevoControls.LabelNC
    Friend WithEvents SpinBox01 As RenlevoControls.SpinBoxNC
    Friend WithEvents Label06 As RenlevoControls.LabelNC
    Friend WithEvents SpinBox02 As RenlevoControls.SpinBoxNC
    Friend WithEvents ComboBox03 As RenlevoControls.ComboBoxNC
    Friend WithEvents Label07 As RenlevoControls.LabelNC
    Friend WithEvents Label08 As RenlevoControls.LabelNC
    Friend WithEvents ComboBox04 As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckBox02 As RenlevoControls.CheckBoxNC
    Friend WithEvents Label09 As RenlevoControls.LabelNC
    Friend WithEvents Panel01 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox03 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel02 As RenlevoControls.PanelNC
    Friend WithEvents Button01 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBox05 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button02 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox04 As RenlevoControls.CheckBoxNC
    Friend WithEvents SpinBox03 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBox05 As RenlevoControls.CheckBoxNC
    Friend WithEvents SpinBox04 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBox06 As RenlevoControls.CheckBoxNC
    Friend WithEvents SpinBox05 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBox07 As RenlevoControls.CheckBoxNC
    Friend WithEvents SpinBox06 As RenlevoControls.SpinBoxNC
    Friend WithEvents Label10 As RenlevoControls.LabelNC
    Friend WithEvents CheckedList01 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedList02 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedList03 As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label11 As RenlevoControls.LabelNC
    Friend WithEvents CheckedList04 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedList05 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckedList06 As System.Windows.Forms.CheckedListBox
    Friend WithEvents Panel03 As RenlevoControls.PanelNC
    Friend WithEvents Panel04 As RenlevoControls.PanelNC
    Friend WithEvents TextBox01 As RenlevoControls.TextBoxNC
    Friend WithEvents CheckBox08 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button03 As RenlevoControls.ButtonNC
    Friend WithEvents Button04 As RenlevoControls.ButtonNC
    Friend WithEvents Panel05 As RenlevoControls.PanelNC
    Friend WithEvents Button05 As RenlevoControls.ButtonNC
    Friend WithEvents Button06 As RenlevoControls.ButtonNC
    Friend WithEvents TextBox02 As RenlevoControls.TextBoxNC
    Friend WithEvents CheckBox09 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel06 As RenlevoControls.PanelNC
    Friend WithEvents Button07 As RenlevoControls.ButtonNC
    Friend WithEvents Button08 As RenlevoControls.ButtonNC
    Friend WithEvents TextBox03 As RenlevoControls.TextBoxNC
    Friend WithEvents CheckBox10 As RenlevoControls.CheckBoxNC
End Class
End Namespace
