Namespace ZENDEZO
Partial Class KMPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox1 As RenlevoControls.TextBoxNC
    Friend WithEvents CheckBox1 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox2 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel12 As RenlevoControls.PanelNC
    Friend WithEvents Heading12 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label1 As RenlevoControls.LabelNC
    Friend WithEvents Label2 As RenlevoControls.LabelNC
    Friend WithEvents Label3 As RenlevoControls.LabelNC
    Friend WithEvents Label4 As RenlevoControls.LabelNC
    Friend WithEvents Label5 As RenlevoControls.LabelNC
    Friend WithEvents Label6 As RenlevoControls.LabelNC
    Friend WithEvents Label7 As RenlevoControls.LabelNC
    Friend WithEvents Label8 As RenlevoControls.LabelNC
    Friend WithEvents Label9 As RenlevoControls.LabelNC
    Friend WithEvents TabControl1 As RenlevoControls.TabControlNC
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Panel22 As RenlevoControls.PanelNC
    Friend WithEvents Heading22 As RenlevoControls.HeadingUnderline
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label10 As RenlevoControls.LabelNC
    Friend WithEvents Label11 As RenlevoControls.LabelNC
    Friend WithEvents Label122 As RenlevoControls.LabelNC
    Friend WithEvents Label13 As RenlevoControls.LabelNC
    Friend WithEvents Label14 As RenlevoControls.LabelNC
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label15 As RenlevoControls.LabelNC
    Friend WithEvents Button2 As RenlevoControls.ButtonNC
    Friend WithEvents Button3 As RenlevoControls.ButtonNC
    Friend WithEvents Button4 As RenlevoControls.ButtonNC
    Friend WithEvents Button5 As RenlevoControls.ButtonNC
    Friend WithEvents Panel32 As RenlevoControls.PanelNC
    Friend WithEvents Heading3 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label16 As RenlevoControls.LabelNC
    Friend WithEvents Label17 As RenlevoControls.LabelNC
    Friend WithEvents Label18 As RenlevoControls.LabelNC
    Friend WithEvents Panel4 As RenlevoControls.PanelNC
    Friend WithEvents Heading4 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label19 As RenlevoControls.LabelNC
    Friend WithEvents Button6 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBox1 As RenlevoControls.ComboBoxNC
    Friend WithEvents Panel5 As RenlevoControls.PanelNC
    Friend WithEvents Label20 As RenlevoControls.LabelNC
    Friend WithEvents ComboBox2 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox3 As RenlevoControls.ComboBoxNC
    Friend WithEvents Label21 As RenlevoControls.LabelNC
    Friend WithEvents Label222 As RenlevoControls.LabelNC
    Friend WithEvents Panel6 As RenlevoControls.PanelNC
    Friend WithEvents Heading5 As RenlevoControls.HeadingUnderline
    Friend WithEvents Panel7 As RenlevoControls.PanelNC
    Friend WithEvents Heading6 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label23 As RenlevoControls.LabelNC
    Friend WithEvents ComboBox4 As RenlevoControls.ComboBoxNC
End Class
End Namespace
