Namespace ZENDEZO
Partial Class DblDendroFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents LabelNc01 As RenlevoControls.LabelNC
    Friend WithEvents TableLayoutPanel02 As TableLayoutPanel
    Friend WithEvents ButtonOrange03 As RenlevoControls.ButtonOrange
    Friend WithEvents LabelNc04 As RenlevoControls.LabelNC
    Friend WithEvents SpinBoxNc05 As RenlevoControls.SpinBoxNC
    Friend WithEvents PanelNc06 As RenlevoControls.PanelNC

    Friend WithEvents HeadingLine07 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine08 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine09 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine10 As RenlevoControls.HeadingLine
    Friend WithEvents PanelNc11 As RenlevoControls.PanelNC
    Friend WithEvents ButtonNc14 As RenlevoControls.ButtonNC
    Friend WithEvents ToolStripMenuItem15 As ToolStripMenuItem
    Friend WithEvents CheckBoxNc16 As RenlevoControls.CheckBoxNC
    Private WithEvents RectangleShape17 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Private WithEvents ShapeContainer18 As Microsoft.VisualBasic.PowerPacks.ShapeContainer

    Friend WithEvents ButtonOrange19 As RenlevoControls.ButtonOrange
    Friend WithEvents ButtonNc20 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonNc21 As RenlevoControls.ButtonNC
    Friend WithEvents TabPage22 As TabPage
    Friend WithEvents SpinBoxNc26 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNc28 As RenlevoControls.SpinBoxNC
    Friend WithEvents ButtonNc31 As RenlevoControls.ButtonNC
    Friend WithEvents SpinBoxNc32 As RenlevoControls.SpinBoxNC
    Friend WithEvents ComboBoxNc34 As RenlevoControls.ComboBoxNC
    Friend WithEvents ButtonNc36 As RenlevoControls.ButtonNC
    Friend WithEvents RadioButtonNc37 As RenlevoControls.RadioButtonNC
    Friend WithEvents SpinBoxNc39 As RenlevoControls.SpinBoxNC
    Friend WithEvents TextBoxNc40 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxNc42 As RenlevoControls.TextBoxNC
    Friend WithEvents RadioButtonNc44 As RenlevoControls.RadioButtonNC
    Friend WithEvents TextBoxNc45 As RenlevoControls.TextBoxNC
    Friend WithEvents CheckBoxNc46 As RenlevoControls.CheckBoxNC
    Friend WithEvents SpinBoxNc48 As RenlevoControls.SpinBoxNC
End Class
End Namespace
