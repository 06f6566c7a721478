Namespace ZENDEZO
Partial Public NotInheritable Class BAPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ShortcutMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResetMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScaleSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents TitleLabel As RenlevoControls.LabelNC
    Friend WithEvents PlotPanel As RenlevoControls.PanelNC
    Friend WithEvents AxisSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents MainHeadingUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents SubtitleLabel As RenlevoControls.LabelNC
    Friend WithEvents LegendPanel As RenlevoControls.PanelNC
    Friend WithEvents SubHeadingUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents MainTabControl As RenlevoControls.TabControlNC
    Friend WithEvents DataTabPage As System.Windows.Forms.TabPage
    Friend WithEvents StyleTabPage As System.Windows.Forms.TabPage
    Friend WithEvents ControlPanel As RenlevoControls.PanelNC
    Friend WithEvents FooterPanel As RenlevoControls.PanelNC
    Friend WithEvents AxesTabPage As System.Windows.Forms.TabPage
    Friend WithEvents RadioLinear As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioLog As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioDate As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioScatter As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioLine As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioBar As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioArea As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioPie As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioStep As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioBubble As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioDot As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioRegression As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioSmooth As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioHistogram As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioBox As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioViolin As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioRose As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioCandle As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioFunnel As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioRadar As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioContour As RenlevoControls.RadioButtonNC
    Friend WithEvents ToolbarPanel As RenlevoControls.PanelNC
    Friend WithEvents MarginSpinBox As RenlevoControls.SpinBoxNC
End Class
End Namespace
