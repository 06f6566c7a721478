Namespace ZENDEZO
Partial Class ContourPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents PanelNc01 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc02 As RenlevoControls.PanelNC
    Friend WithEvents OrangeButton01 As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButton02 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPage01 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage02 As System.Windows.Forms.TabPage
    Friend WithEvents LabelTopPanel01 As RenlevoControls.PanelLabelTop
    Friend WithEvents LabelTopPanel02 As RenlevoControls.PanelLabelTop
    Friend WithEvents PanelNc03 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline01 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNc04 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline02 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNc05 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline03 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNc06 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline04 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNc07 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline05 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNc08 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline06 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNc09 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline07 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNc10 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline08 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNc01 As RenlevoControls.LabelNC
    Friend WithEvents PanelNc11 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline09 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNc02 As RenlevoControls.LabelNC
    Friend WithEvents LabelNc03 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline10 As RenlevoControls.HeadingUnderline
    Friend WithEvents SpinBoxNc01 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBoxNc02 As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNc04 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline11 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNc05 As RenlevoControls.LabelNC
    Friend WithEvents LabelNc06 As RenlevoControls.LabelNC
    Friend WithEvents HeadingUnderline12 As RenlevoControls.HeadingUnderline
    Friend WithEvents CheckBoxNc01 As RenlevoControls.CheckBoxNC
    Friend WithEvents SplitButton012 As RenlevoControls.SplitButton
    Friend WithEvents SpinBoxNc03 As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNc07 As RenlevoControls.LabelNC
    Friend WithEvents SplitButton02 As RenlevoControls.SplitButton
    Friend WithEvents CheckBoxNc02 As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNc12 As RenlevoControls.PanelNC
    Friend WithEvents ContextMenuStrip01 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripItem01 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripItem02 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripItem03 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripItem04 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripItem05 As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
