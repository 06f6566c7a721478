Imports RenlevoControls

Namespace ZENDEZO
Partial Class DemingRegPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As LabelNC
    Friend WithEvents Panel1 As PanelNC
    Friend WithEvents Panel2 As PanelNC
    Friend WithEvents Label2 As LabelNC
    Friend WithEvents ComboBox1 As ComboBoxNC
    Friend WithEvents Button1 As ButtonNC
    Friend WithEvents Button2 As ButtonNC
    Friend WithEvents CheckBox1 As CheckBoxNC
    Friend WithEvents Heading1 As HeadingUnderline
    Friend WithEvents CheckBox2 As CheckBoxNC
    Friend WithEvents CheckBox3 As CheckBoxNC
    Friend WithEvents Button3 As ButtonNC
    Private WithEvents MenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents MenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckBox4 As CheckBoxNC
    Private WithEvents Shape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Private WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents Panel3 As PanelNC
    Friend WithEvents Heading2 As HeadingUnderline
    Friend WithEvents Button4 As ButtonNC
    Friend WithEvents Button5 As ButtonNC
    Friend WithEvents Button6 As ButtonNC
    Friend WithEvents SpinBox1 As SpinBoxNC
    Friend WithEvents Panel4 As PanelNC
    Friend WithEvents ComboBox2 As ComboBoxNC
    Friend WithEvents Button7 As ButtonNC
    Friend WithEvents CheckBox5 As CheckBoxNC
    Friend WithEvents Label3 As LabelNC
    Friend WithEvents CheckBox6 As CheckBoxNC
    Friend WithEvents CheckBox7 As CheckBoxNC
    Friend WithEvents CheckBox8 As CheckBoxNC
    Friend WithEvents Button8 As ButtonNC
    Friend WithEvents Button9 As ButtonNC
    Friend WithEvents Button10 As ButtonNC
    Friend WithEvents Button11 As ButtonNC
    Friend WithEvents Button12 As ButtonNC
    Friend WithEvents Button13 As ButtonNC
    Friend WithEvents Button14 As ButtonNC
    Friend WithEvents Button15 As ButtonNC
    Friend WithEvents SpinBox2 As SpinBoxNC
    Friend WithEvents SpinBox3 As SpinBoxNC
    Friend WithEvents SpinBox4 As SpinBoxNC
    Friend WithEvents SpinBox5 As SpinBoxNC
    Friend WithEvents Label4 As LabelNC
    Friend WithEvents CheckBox9 As CheckBoxNC
    Friend WithEvents CheckBox10 As CheckBoxNC
    Friend WithEvents CheckBox11 As CheckBoxNC
    Friend WithEvents CheckBox12 As CheckBoxNC
    Friend WithEvents CheckBox13 As CheckBoxNC
    Friend WithEvents CheckBox14 As CheckBoxNC

End Class
End Namespace
