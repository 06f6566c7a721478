Namespace ZENDEZO
Partial Class ScatterPlotErrorFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents SpinBox1 As RenlevoControls.SpinBoxNC
    Friend WithEvents Button1 As RenlevoControls.ButtonNC
    Friend WithEvents Panel2 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline1 As RenlevoControls.HeadingUnderline
    Friend WithEvents TextBox1 As RenlevoControls.TextBoxNC
    Friend WithEvents Label1 As RenlevoControls.LabelNC
    Friend WithEvents TextBox2 As RenlevoControls.TextBoxNC
    Friend WithEvents Label2 As RenlevoControls.LabelNC
    Friend WithEvents TextBox3 As RenlevoControls.TextBoxNC
    Friend WithEvents Label3 As RenlevoControls.LabelNC
    Friend WithEvents TextBox4 As RenlevoControls.TextBoxNC
    Friend WithEvents SplitButton1 As RenlevoControls.SplitButton
    Friend WithEvents Button2 As RenlevoControls.ButtonNC
    Friend WithEvents Label4 As RenlevoControls.LabelNC
    Friend WithEvents Label5 As RenlevoControls.LabelNC
    Friend WithEvents Label6 As RenlevoControls.LabelNC
    Friend WithEvents Label7 As RenlevoControls.LabelNC
    Friend WithEvents Label8 As RenlevoControls.LabelNC
    Friend WithEvents Label9 As RenlevoControls.LabelNC
    Friend WithEvents Label10 As RenlevoControls.LabelNC
    Friend WithEvents Button3 As RenlevoControls.ButtonNC
    Friend WithEvents Panel5 As RenlevoControls.PanelNC
    Friend WithEvents Button4 As RenlevoControls.ButtonNC
    Friend WithEvents TextBox5 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox6 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBox7 As RenlevoControls.TextBoxNC
    Friend WithEvents SpinBox2 As RenlevoControls.SpinBoxNC
    Friend WithEvents Label11 As RenlevoControls.LabelNC
    Friend WithEvents SpinBox3 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox4 As RenlevoControls.SpinBoxNC
    Friend WithEvents Label12 As RenlevoControls.LabelNC
    Friend WithEvents Button5 As RenlevoControls.ButtonNC
    Friend WithEvents Panel6 As RenlevoControls.PanelNC
    Friend WithEvents Label13 As RenlevoControls.LabelNC
    Friend WithEvents TextBox8 As RenlevoControls.TextBoxNC
    Friend WithEvents Label15 As RenlevoControls.LabelNC
    Friend WithEvents TextBox9 As RenlevoControls.TextBoxNC
    Friend WithEvents Label17 As RenlevoControls.LabelNC
    Friend WithEvents Label18 As RenlevoControls.LabelNC
    Friend WithEvents SplitButton2 As RenlevoControls.SplitButton
    Friend WithEvents HeadingUnderline2 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label19 As RenlevoControls.LabelNC
    Friend WithEvents TextBox10 As RenlevoControls.TextBoxNC
    Friend WithEvents Button6 As RenlevoControls.ButtonNC
    Friend WithEvents Button7 As RenlevoControls.ButtonNC
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Panel7 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline3 As RenlevoControls.HeadingUnderline
    Friend WithEvents Button8 As RenlevoControls.ButtonNC
    Friend WithEvents CheckBox1 As RenlevoControls.CheckBoxNC

End Class
End Namespace
