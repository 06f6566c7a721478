Namespace ZENDEZO
Partial Class DendroFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btn_LegendFrame As RenlevoControls.SplitButton
    Friend WithEvents spin_LegendTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents label157 As RenlevoControls.LabelNC
    Friend WithEvents btn_LegendFill As RenlevoControls.SplitButton
    Friend WithEvents check_LegendFill As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC109 As RenlevoControls.PanelNC
    Friend WithEvents contextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tmS6_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmS6_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmS6_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmS6_4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmS6_5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmS6_6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmS6_7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmS6_8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmS6_9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmS6_10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmS6_11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents spin_LegendShiftH As RenlevoControls.SpinBoxNC
    Friend WithEvents spin_LegendShiftV As RenlevoControls.SpinBoxNC
    Friend WithEvents spin_DataWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents spin_DataHeight As RenlevoControls.SpinBoxNC
    Friend WithEvents contextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsM2_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsM2_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsM2_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsM2_4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsM2_5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsM2_6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsM2_7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsM2_8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsM2_9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsM2_10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsM2_11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents spin_LegendMarginLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents label167 As RenlevoControls.LabelNC
    Friend WithEvents spin_NumRows As RenlevoControls.SpinBoxNC
End Class
End Namespace
