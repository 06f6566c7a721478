Imports RenlevoControls

Namespace ZENDEZO
Partial Class DblDendroFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents checkLegendFrame As CheckBoxNC
    Friend WithEvents btnLegendFrame As SplitButton
    Friend WithEvents spinLegendTransparency As SpinBoxNC
    Friend WithEvents btnLegendFill As SplitButton
    Friend WithEvents checkLegendFill As CheckBoxNC
    Friend WithEvents tmsItem1 As ToolStripMenuItem
    Friend WithEvents tmsItem2 As ToolStripMenuItem
    Friend WithEvents tmsItem3 As ToolStripMenuItem
    Friend WithEvents tmsItem4 As ToolStripMenuItem
    Friend WithEvents tmsItem5 As ToolStripMenuItem
    Friend WithEvents tmsItem6 As ToolStripMenuItem
    Friend WithEvents tmsItem7 As ToolStripMenuItem
    Friend WithEvents tmsItem8 As ToolStripMenuItem
    Friend WithEvents tmsItem9 As ToolStripMenuItem
    Friend WithEvents tmsItem10 As ToolStripMenuItem
    Friend WithEvents tmsItem11 As ToolStripMenuItem
    Friend WithEvents spinLegendShiftH As SpinBoxNC
    Friend WithEvents spinLegendShiftV As SpinBoxNC
    Friend WithEvents spinDataWidth As SpinBoxNC
    Friend WithEvents spinDataHeight As SpinBoxNC
    Friend WithEvents tsmItem1 As ToolStripMenuItem
    Friend WithEvents tsmItem2 As ToolStripMenuItem
    Friend WithEvents tsmItem3 As ToolStripMenuItem
    Friend WithEvents tsmItem4 As ToolStripMenuItem
    Friend WithEvents tsmItem5 As ToolStripMenuItem
    Friend WithEvents tsmItem6 As ToolStripMenuItem
    Friend WithEvents tsmItem7 As ToolStripMenuItem
    Friend WithEvents tsmItem8 As ToolStripMenuItem
    Friend WithEvents tsmItem9 As ToolStripMenuItem
End Class
End Namespace
