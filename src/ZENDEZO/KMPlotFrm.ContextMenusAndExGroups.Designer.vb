Namespace ZENDEZO
Partial Public NotInheritable Class KMPlotFrm
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents spinLegendShiftH As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegendShiftV As RenlevoControls.SpinBoxNC
    Friend WithEvents spinDataWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents spinDataHeight As RenlevoControls.SpinBoxNC
    Friend WithEvents contextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsm2Item1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm2Item2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm2Item3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm2Item4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm2Item5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm2Item6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm2Item7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm2Item8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm2Item9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm2Item10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm2Item11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents spinLegendMarginLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents label167 As RenlevoControls.LabelNC
    Friend WithEvents panelExGroups As RenlevoControls.PanelNC
    Friend WithEvents spinExNumGroups As RenlevoControls.SpinBoxNC
    Friend WithEvents headingUnderline50 As RenlevoControls.HeadingUnderline
    Friend WithEvents label169 As RenlevoControls.LabelNC
    Friend WithEvents panel8 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline51 As RenlevoControls.HeadingUnderline
    Friend WithEvents tabControlNc1 As RenlevoControls.TabControlNC
    Friend WithEvents tabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents tabPageEight As System.Windows.Forms.TabPage
    Friend WithEvents panelNc1 As RenlevoControls.PanelNC
    Friend WithEvents panelNc111 As RenlevoControls.PanelNC

End Class
End Namespace
