Namespace ZENDEZO
Partial Public NotInheritable Class PieChartFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _spinIntTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinBGTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents _checkLegendFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnLegendFrame As RenlevoControls.SplitButton
    Friend WithEvents _spinLegendTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents _btnLegendFill As RenlevoControls.SplitButton
    Friend WithEvents _checkLegendFill As RenlevoControls.CheckBoxNC
    Friend WithEvents _tmsItem1 As ToolStripMenuItem
    Friend WithEvents _tmsItem2 As ToolStripMenuItem
    Friend WithEvents _tmsItem3 As ToolStripMenuItem
    Friend WithEvents _tmsItem4 As ToolStripMenuItem
    Friend WithEvents _tmsItem5 As ToolStripMenuItem
    Friend WithEvents _tmsItem6 As ToolStripMenuItem
    Friend WithEvents _tmsItem7 As ToolStripMenuItem
    Friend WithEvents _tmsItem8 As ToolStripMenuItem
    Friend WithEvents _tmsItem9 As ToolStripMenuItem
    Friend WithEvents _tmsItem10 As ToolStripMenuItem
    Friend WithEvents _tmsItem11 As ToolStripMenuItem
    Friend WithEvents _spinLegendShiftH As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegendShiftV As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinDataWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinDataHeight As RenlevoControls.SpinBoxNC
    Friend WithEvents _tsmItem1 As ToolStripMenuItem
    Friend WithEvents _tsmItem2 As ToolStripMenuItem
    Friend WithEvents _tsmItem3 As ToolStripMenuItem
    Friend WithEvents _tsmItem4 As ToolStripMenuItem
    Friend WithEvents _tsmItem5 As ToolStripMenuItem
    Friend WithEvents _tsmItem6 As ToolStripMenuItem
    Friend WithEvents _tsmItem7 As ToolStripMenuItem
    Friend WithEvents _tsmItem8 As ToolStripMenuItem
End Class
End Namespace
