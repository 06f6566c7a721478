Namespace ZENDEZO
Partial Class ProbPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents headingUnderline19 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc48 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline22 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc69 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline26 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc74 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline29 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc5 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline36 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc77 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline37 As RenlevoControls.HeadingUnderline
    Friend WithEvents tabButton16 As RenlevoControls.ButtonOrange
    Friend WithEvents tabPage16 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel16 As RenlevoControls.PanelLabelTop
    Friend WithEvents labelNc10 As RenlevoControls.LabelNC
    Friend WithEvents panelNc106 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline46 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelNc11 As RenlevoControls.LabelNC
    Friend WithEvents labelNc16 As RenlevoControls.LabelNC
    Friend WithEvents headingUnderline42 As RenlevoControls.HeadingUnderline
    Friend WithEvents spinIntTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents spinBgTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents label20 As RenlevoControls.LabelNC
    Friend WithEvents headingUnderline44 As RenlevoControls.HeadingUnderline
    Friend WithEvents label162 As RenlevoControls.LabelNC
    Friend WithEvents label163 As RenlevoControls.LabelNC
    Friend WithEvents headingUnderline43 As RenlevoControls.HeadingUnderline
    Friend WithEvents checkLegendFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc107 As RenlevoControls.PanelNC
    Friend WithEvents btnLegendFrame As RenlevoControls.SplitButton
    Friend WithEvents spinLegendTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents label157 As RenlevoControls.LabelNC
    Friend WithEvents btnLegendFill As RenlevoControls.SplitButton
    Friend WithEvents checkLegendFill As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc109 As RenlevoControls.PanelNC
    Friend WithEvents contextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tms6Item1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tms6Item2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tms6Item3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tms6Item4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tms6Item5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tms6Item6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tms6Item7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tms6Item8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tms6Item9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tms6Item10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tms6Item11 As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
