Namespace ZENDEZO
Partial Class CFPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents SelectedUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents XAxisLabel As RenlevoControls.LabelNC
    Friend WithEvents YAxisLabel As RenlevoControls.LabelNC
    Friend WithEvents TitleUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents GridCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents PlotPanel As RenlevoControls.PanelNC
    Friend WithEvents MinSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents LegendCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ToolPanel As RenlevoControls.PanelNC
    Friend WithEvents PlotContextMenu As ContextMenuStrip
    Friend WithEvents SaveMenuItem As ToolStripMenuItem
    Friend WithEvents CopyMenuItem As ToolStripMenuItem
    Friend WithEvents PrintMenuItem2 As ToolStripMenuItem
    Friend WithEvents ZoomMenuItem As ToolStripMenuItem
    Friend WithEvents ResetMenuItem As ToolStripMenuItem
    Friend WithEvents ExportMenuItem3 As ToolStripMenuItem
    Friend WithEvents ExitMenuItem As ToolStripMenuItem
    Friend WithEvents GridMenuItem As ToolStripMenuItem
    Friend WithEvents LegendMenuItem As ToolStripMenuItem
    Friend WithEvents TitleMenuItem As ToolStripMenuItem
    Friend WithEvents AxesMenuItem As ToolStripMenuItem
    Friend WithEvents MaxSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents StepSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents WidthSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents HeightSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents ChartContextMenu As ContextMenuStrip
    Friend WithEvents ViewMenuItem As ToolStripMenuItem
    Friend WithEvents HelpMenuItem As ToolStripMenuItem
    Friend WithEvents AboutMenuItem2 As ToolStripMenuItem
    Friend WithEvents OptionsMenuItem As ToolStripMenuItem
    Friend WithEvents DataMenuItem As ToolStripMenuItem
    Friend WithEvents RefreshMenuItem As ToolStripMenuItem
    Friend WithEvents UndoMenuItem As ToolStripMenuItem
    Friend WithEvents RedoMenuItem As ToolStripMenuItem
    Friend WithEvents CopyImageMenuItem As ToolStripMenuItem
    Friend WithEvents PasteMenuItem As ToolStripMenuItem
End Class
End Namespace
