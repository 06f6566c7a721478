Namespace ZENDEZO
Partial Class MosaicPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _tsm22 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsm23 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsm24 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsm25 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsm26 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsm27 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsm28 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsm29 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsm210 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsm211 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _spinLegendMarginLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents _label167 As RenlevoControls.LabelNC
    Friend WithEvents _spinNumGrp1s As RenlevoControls.SpinBoxNC
    Friend WithEvents _label169 As RenlevoControls.LabelNC
    Friend WithEvents _panel8 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline51 As RenlevoControls.HeadingUnderline
    Friend WithEvents _tabControlNc1 As RenlevoControls.TabControlNC
    Friend WithEvents _tabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents _panelNc1 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc111 As RenlevoControls.PanelNC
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
    Friend WithEvents _rectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents _panelNc115 As RenlevoControls.PanelNC
    Friend WithEvents _spinGLabelSymbolSizeI As RenlevoControls.SpinBoxNC
    Friend WithEvents _btnGLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents _panelNc120 As RenlevoControls.PanelNC
End Class
End Namespace
