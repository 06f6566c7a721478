Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotFrm1
    Inherits System.Windows.Forms.Form

    Friend WithEvents MainPanel As RenlevoControls.PanelNC
    Friend WithEvents TitleUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents OrangeButton As RenlevoControls.ButtonOrange
    Friend WithEvents PlotTab As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents AxisLabel As RenlevoControls.LabelNC
    Friend WithEvents ChartPanel2 As RenlevoControls.PanelNC
    Friend WithEvents SubtitleUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents XAxisLabel As RenlevoControls.LabelNC
    Friend WithEvents YAxisLabel As RenlevoControls.LabelNC
    Friend WithEvents LegendUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents XMinSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents XMaxSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents XMinLabel As RenlevoControls.LabelNC
    Friend WithEvents OptionsUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents XMaxLabel As RenlevoControls.LabelNC
    Friend WithEvents YMinLabel As RenlevoControls.LabelNC
    Friend WithEvents GridUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents GridCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents OptionsPanel2 As RenlevoControls.PanelNC
    Friend WithEvents ExportSplitButton As RenlevoControls.SplitButton
    Friend WithEvents YMinSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents YMaxLabel As RenlevoControls.LabelNC
    Friend WithEvents PrintSplitButton As RenlevoControls.SplitButton
    Friend WithEvents LegendCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents LegendPanel2 As RenlevoControls.PanelNC
    Friend WithEvents PlotContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SaveMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResetMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents YMaxSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents PointSizeSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents MarkerSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents LineWidthSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents ToolsContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ShowGridMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowLegendMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
