Namespace ZENDEZO
Partial Class KMPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel42 As RenlevoControls.PanelNC
    Friend WithEvents Panel52 As RenlevoControls.PanelNC
    Friend WithEvents Panel62 As RenlevoControls.PanelNC
    Friend WithEvents Panel72 As RenlevoControls.PanelNC
    Friend WithEvents Button22 As RenlevoControls.ButtonOrange
    Friend WithEvents Tab1 As System.Windows.Forms.TabPage
    Friend WithEvents Tab2 As System.Windows.Forms.TabPage
    Friend WithEvents LabelTopPanel1 As RenlevoControls.PanelLabelTop
    Friend WithEvents LabelTopPanel2 As RenlevoControls.PanelLabelTop
    Friend WithEvents Heading1 As RenlevoControls.HeadingUnderline
    Friend WithEvents Heading2 As RenlevoControls.HeadingUnderline
    Friend WithEvents Heading42 As RenlevoControls.HeadingUnderline
    Friend WithEvents Panel15 As RenlevoControls.PanelNC
    Friend WithEvents Heading7 As RenlevoControls.HeadingUnderline
    Friend WithEvents Panel17 As RenlevoControls.PanelNC
    Friend WithEvents Heading8 As RenlevoControls.HeadingUnderline
    Friend WithEvents Panel18 As RenlevoControls.PanelNC
    Friend WithEvents Heading9 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label32 As RenlevoControls.LabelNC
    Friend WithEvents Heading10 As RenlevoControls.HeadingUnderline
    Friend WithEvents SpinBox1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox2 As RenlevoControls.SpinBoxNC
    Friend WithEvents Heading11 As RenlevoControls.HeadingUnderline
    Friend WithEvents Label52 As RenlevoControls.LabelNC
    Friend WithEvents SplitButton1 As RenlevoControls.SplitButton
    Friend WithEvents SpinBox3 As RenlevoControls.SpinBoxNC
    Friend WithEvents SplitButton2 As RenlevoControls.SplitButton
    Friend WithEvents CheckBox22 As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel19 As RenlevoControls.PanelNC
    Friend WithEvents ContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ClickMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.ToolStripMenuItem

End Class
End Namespace
