Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotFrm1
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents _spinExNumGroups As RenlevoControls.SpinBoxNC
    Friend WithEvents _tabPage4Inner As System.Windows.Forms.TabPage
    Friend WithEvents _tabPage8Inner As System.Windows.Forms.TabPage
    Friend WithEvents _tabPage9Inner As System.Windows.Forms.TabPage
    Friend WithEvents _radio5 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio14 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio9 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio4 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio18 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio13 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio8 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio21 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio20 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio19 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio3 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio2 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio1 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio17 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio16 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio15 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio12 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio11 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio10 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio7 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio6 As RenlevoControls.RadioButtonNC

End Class
End Namespace
