Namespace ZENDEZO
Partial Class ForestPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _panelNc107 As RenlevoControls.PanelNC
    Friend WithEvents _btnLegendFrame As RenlevoControls.SplitButton
    Friend WithEvents _spinLegendTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents _label157 As RenlevoControls.LabelNC
    Friend WithEvents _btnLegendFill As RenlevoControls.SplitButton
    Friend WithEvents _checkLegendFill As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc109 As RenlevoControls.PanelNC
    Friend WithEvents _contextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents _tmsMenu1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tmsMenu2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tmsMenu3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tmsMenu4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tmsMenu5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tmsMenu6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tmsMenu7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tmsMenu8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tmsMenu9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tmsMenu10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tmsMenu11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _spinLegendShiftH As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegendShiftV As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinDataWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinDataHeight As RenlevoControls.SpinBoxNC
    Friend WithEvents _contextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents _tsmMenu1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsmMenu2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsmMenu3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsmMenu4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsmMenu5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsmMenu6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsmMenu7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsmMenu8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsmMenu9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsmMenu10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsmMenu11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _spinLegendMarginLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents _label167 As RenlevoControls.LabelNC
End Class
End Namespace
