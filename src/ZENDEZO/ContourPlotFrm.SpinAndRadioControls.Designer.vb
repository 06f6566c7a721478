Namespace ZENDEZO
Partial Public NotInheritable Class ContourPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents SpinBox1 As RenlevoControls.SpinBoxNC
    Friend WithEvents Label2 As RenlevoControls.LabelNC
    Friend WithEvents Label3 As RenlevoControls.LabelNC
    Friend WithEvents Label4 As RenlevoControls.LabelNC
    Friend WithEvents ComboBox5 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox6 As RenlevoControls.ComboBoxNC
    Friend WithEvents SpinBox7 As RenlevoControls.SpinBoxNC
    Friend WithEvents Label8 As RenlevoControls.LabelNC
    Friend WithEvents SpinBox9 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox11 As RenlevoControls.SpinBoxNC
    Friend WithEvents Label12 As RenlevoControls.LabelNC
    Friend WithEvents SpinBox13 As RenlevoControls.SpinBoxNC
    Friend WithEvents Label14 As RenlevoControls.LabelNC
    Friend WithEvents Button15 As RenlevoControls.ButtonNC
    Friend WithEvents TabPage16 As System.Windows.Forms.TabPage
    Friend WithEvents ButtonOrange17 As RenlevoControls.ButtonOrange
    Friend WithEvents PanelLabelTop18 As RenlevoControls.PanelLabelTop
    Friend WithEvents Panel19 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline20 As RenlevoControls.HeadingUnderline
    Friend WithEvents RadioButton21 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButton22 As RenlevoControls.RadioButtonNC
    Friend WithEvents Label23 As RenlevoControls.LabelNC
    Friend WithEvents TextBox24 As RenlevoControls.TextBoxNC
    Friend WithEvents SpinBox25 As RenlevoControls.SpinBoxNC
    Friend WithEvents Panel26 As RenlevoControls.PanelNC
    Friend WithEvents SpinBox27 As RenlevoControls.SpinBoxNC
    Friend WithEvents TextBox28 As RenlevoControls.TextBoxNC
    Friend WithEvents Label29 As RenlevoControls.LabelNC
    Friend WithEvents TextBox30 As RenlevoControls.TextBoxNC
    Friend WithEvents Label31 As RenlevoControls.LabelNC
    Friend WithEvents Panel32 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline33 As RenlevoControls.HeadingUnderline
    Friend WithEvents Button34 As RenlevoControls.ButtonNC
    Friend WithEvents Panel35 As RenlevoControls.PanelNC
    Friend WithEvents Label36 As RenlevoControls.LabelNC
    Friend WithEvents ComboBox37 As RenlevoControls.ComboBoxNC
    Friend WithEvents HeadingUnderline38 As RenlevoControls.HeadingUnderline
    Friend WithEvents ComboBox39 As RenlevoControls.ComboBoxNC
    Friend WithEvents Label40 As RenlevoControls.LabelNC
    Friend WithEvents Button41 As RenlevoControls.ButtonNC
    Friend WithEvents Panel42 As RenlevoControls.PanelNC
    Friend WithEvents Label43 As RenlevoControls.LabelNC
    Friend WithEvents ComboBox44 As RenlevoControls.ComboBoxNC
    Friend WithEvents Label45 As RenlevoControls.LabelNC
    Friend WithEvents ComboBox46 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button47 As RenlevoControls.ButtonNC
    Friend WithEvents Button48 As RenlevoControls.ButtonNC
    Friend WithEvents Button49 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox50 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox51 As RenlevoControls.CheckBoxNC
    Friend WithEvents Label52 As RenlevoControls.LabelNC

End Class
End Namespace
