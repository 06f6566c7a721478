Namespace ZENDEZO
Partial Public Class PieChartFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label01 As RenlevoControls.LabelNC
    Friend WithEvents Button01 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBox01 As RenlevoControls.ComboBoxNC
    Friend WithEvents Panel01 As RenlevoControls.PanelNC
    Friend WithEvents Label02 As RenlevoControls.LabelNC
    Friend WithEvents ComboBox02 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox03 As RenlevoControls.ComboBoxNC
    Friend WithEvents Label03 As RenlevoControls.LabelNC
    Friend WithEvents Label04 As RenlevoControls.LabelNC
    Friend WithEvents Panel02 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline01 As RenlevoControls.HeadingUnderline
    Friend WithEvents Panel03 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline02 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label05 As RenlevoControls.LabelNC
    Friend WithEvents ComboBox04 As RenlevoControls.ComboBoxNC
    Friend WithEvents Panel04 As RenlevoControls.PanelNC
    Friend WithEvents Label06 As RenlevoControls.LabelNC
    Friend WithEvents ComboBox05 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox06 As RenlevoControls.ComboBoxNC
    Friend WithEvents Label07 As RenlevoControls.LabelNC
    Friend WithEvents Label08 As RenlevoControls.LabelNC
    Friend WithEvents Label09 As RenlevoControls.LabelNC
    Friend WithEvents Label10 As RenlevoControls.LabelNC
    Friend WithEvents Panel05 As RenlevoControls.PanelNC
    Friend WithEvents Button02 As RenlevoControls.ButtonNC
    Friend WithEvents HeadingUnderline03 As RenlevoControls.HeadingUnderline
    Friend WithEvents Button03 As RenlevoControls.ButtonNC
    Friend WithEvents Button04 As RenlevoControls.ButtonNC
    Friend WithEvents Label12 As RenlevoControls.LabelNC
    Friend WithEvents Button05 As RenlevoControls.ButtonNC
    Friend WithEvents Button06 As RenlevoControls.ButtonNC
    Friend WithEvents ListBox01 As RenlevoControls.ListBoxNC
    Friend WithEvents Button07 As RenlevoControls.ButtonNC
    Friend WithEvents Button08 As RenlevoControls.ButtonNC
    Friend WithEvents Button09 As RenlevoControls.ButtonNC
    Friend WithEvents Panel06 As RenlevoControls.PanelNC
    Friend WithEvents Button11 As RenlevoControls.ButtonNC
    Friend WithEvents ListBox02 As RenlevoControls.ListBoxNC
    Friend WithEvents Label13 As RenlevoControls.LabelNC
    Friend WithEvents HeadingLine01 As RenlevoControls.HeadingLine
    Friend WithEvents Button12 As RenlevoControls.ButtonNC
    Friend WithEvents Button13 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBox07 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox08 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox09 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox10 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox11 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox12 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox13 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox14 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox15 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox16 As RenlevoControls.ComboBoxNC
End Class
End Namespace
