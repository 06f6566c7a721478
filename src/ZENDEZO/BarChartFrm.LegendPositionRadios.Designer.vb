Namespace ZENDEZO
Partial Class BarChartFrm
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents spinNumGrp1s As RenlevoControls.SpinBoxNC
    Friend WithEvents label169 As RenlevoControls.LabelNC
    Friend WithEvents panel8 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline51 As RenlevoControls.HeadingUnderline
    Friend WithEvents tabControlNc1 As RenlevoControls.TabControlNC
    Friend WithEvents tabPage4Host As System.Windows.Forms.TabPage
    Friend WithEvents tabPage8Host As System.Windows.Forms.TabPage
    Friend WithEvents panelNc1 As RenlevoControls.PanelNC
    Friend WithEvents panelNc111 As RenlevoControls.PanelNC
    Friend WithEvents radio5 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio14 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio9 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio4 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio18 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio13 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio8 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio21 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio20 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio19 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio3 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio2 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio1 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio17 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio16 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio15 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio12 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio11 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio10 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio7 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio6 As RenlevoControls.RadioButtonNC
    Friend WithEvents panelNc115 As RenlevoControls.PanelNC
    Friend WithEvents spinGLabelSymbolSizeI As RenlevoControls.SpinBoxNC
    Friend WithEvents btnGLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents panelNc120 As RenlevoControls.PanelNC
    Friend WithEvents panelNc127 As RenlevoControls.PanelNC
End Class
End Namespace
