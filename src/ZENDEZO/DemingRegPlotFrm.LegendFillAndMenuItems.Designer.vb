Imports RenlevoControls

Namespace ZENDEZO
Partial Class DemingRegPlotFrm
    Inherits System.Windows.Forms.Form


    Friend WithEvents tabPanel16 As PanelLabelTop
    Friend WithEvents labelNc10 As LabelNC
    Friend WithEvents panelNc106 As PanelNC
    Friend WithEvents headingUnderline46 As HeadingUnderline
    Friend WithEvents labelNc11 As LabelNC
    Friend WithEvents labelNc16 As LabelNC
    Friend WithEvents headingUnderline42 As HeadingUnderline
    Friend WithEvents spinIntTransparency As SpinBoxNC
    Friend WithEvents spinBgTransparency As SpinBoxNC
    Friend WithEvents label20 As LabelNC
    Friend WithEvents headingUnderline44 As HeadingUnderline
    Friend WithEvents label162 As LabelNC
    Friend WithEvents label163 As LabelNC
    Friend WithEvents headingUnderline43 As HeadingUnderline
    Friend WithEvents checkLegendFrame As CheckBoxNC
    Friend WithEvents panelNc107 As PanelNC
    Friend WithEvents btnLegendFrame As SplitButton
    Friend WithEvents spinLegendTransparency As SpinBoxNC
    Friend WithEvents label157 As LabelNC
    Friend WithEvents btnLegendFill As SplitButton
    Friend WithEvents checkLegendFill As CheckBoxNC
    Friend WithEvents panelNc109 As PanelNC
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
    Friend WithEvents spinLegendShiftH As SpinBoxNC
    Friend WithEvents spinLegendShiftV As SpinBoxNC
    Friend WithEvents spinDataWidth As SpinBoxNC
    Friend WithEvents spinDataHeight As SpinBoxNC
    Friend WithEvents contextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsm2Item1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm2Item2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm2Item3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm2Item4 As System.Windows.Forms.ToolStripMenuItem


End Class
End Namespace
