Namespace ZENDEZO
Partial Class BAPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button11 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox01 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button01 As RenlevoControls.ButtonNC
    Friend WithEvents Button02 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox02 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox03 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel01 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline01 As RenlevoControls.HeadingUnderline
    Friend WithEvents SpinBox01 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox02 As RenlevoControls.SpinBoxNC
    Friend WithEvents Label01 As System.Windows.Forms.Label
    Friend WithEvents SpinBox03 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox04 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox05 As RenlevoControls.SpinBoxNC
    Friend WithEvents Label02 As RenlevoControls.LabelNC
    Friend WithEvents Button03 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox04 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox05 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button04 As RenlevoControls.ButtonNC
    Friend WithEvents SpinBox06 As RenlevoControls.SpinBoxNC
    Friend WithEvents Label03 As RenlevoControls.LabelNC
    Friend WithEvents Label04 As RenlevoControls.LabelNC
    Friend WithEvents ComboBox01 As RenlevoControls.ComboBoxNC
    Friend WithEvents SpinBox07 As RenlevoControls.SpinBoxNC
    Friend WithEvents Label05 As System.Windows.Forms.Label
    Friend WithEvents SpinBox08 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox09 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox10 As RenlevoControls.SpinBoxNC
    Friend WithEvents Label06 As System.Windows.Forms.Label
    Friend WithEvents Label07 As System.Windows.Forms.Label
    Friend WithEvents Label08 As System.Windows.Forms.Label
    Friend WithEvents Panel02 As RenlevoControls.PanelNC
    Friend WithEvents Panel03 As RenlevoControls.PanelNC
    Friend WithEvents Panel04 As RenlevoControls.PanelNC
    Friend WithEvents Label09 As System.Windows.Forms.Label
    Friend WithEvents Panel05 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox06 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel06 As RenlevoControls.PanelNC
    Friend WithEvents Button05 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox07 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button06 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox08 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button07 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox09 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button08 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox10 As RenlevoControls.CheckBoxNC
    Friend WithEvents Button09 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox11 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel07 As RenlevoControls.PanelNC
    Friend WithEvents Panel08 As RenlevoControls.PanelNC
    Friend WithEvents Panel09 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox12 As RenlevoControls.CheckBoxNC
End Class
End Namespace
