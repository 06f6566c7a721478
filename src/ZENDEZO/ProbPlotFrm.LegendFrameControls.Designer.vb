Namespace ZENDEZO
Partial Class ProbPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents tabButton16 As RenlevoControls.ButtonOrange
    Friend WithEvents tabPanel16 As RenlevoControls.PanelLabelTop
    Friend WithEvents spinIntTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents spinBgTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents checkLegendFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents btnLegendFrame As RenlevoControls.SplitButton
    Friend WithEvents spinLegendTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents btnLegendFill As RenlevoControls.SplitButton
    Friend WithEvents checkLegendFill As RenlevoControls.CheckBoxNC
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
End Class
End Namespace
