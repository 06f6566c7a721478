Namespace ZENDEZO
Partial Public NotInheritable Class SurfacePlot3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents InputButton As RenlevoControls.ButtonNC
    Friend WithEvents ContentPanel As RenlevoControls.PanelNC
    Friend WithEvents SidePanel As RenlevoControls.PanelNC
    Friend WithEvents RenderWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents ExportButton As RenlevoControls.ButtonNC
    Friend WithEvents TitleLabel As RenlevoControls.LabelNC
    Friend WithEvents OptionsPanel As RenlevoControls.PanelNC
    Friend WithEvents NotesTextBox As System.Windows.Forms.RichTextBox
    Friend WithEvents FooterPanel As RenlevoControls.PanelNC
    Friend WithEvents MainMenu As System.Windows.Forms.MenuStrip

    Private WithEvents FileMenu As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents SaveMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileMenuSeparator As System.Windows.Forms.ToolStripSeparator
    Private WithEvents OpenMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ExitMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ExitSeparator As System.Windows.Forms.ToolStripSeparator
    Private WithEvents PrintMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GraphPanel As RenlevoControls.PanelNC
    Friend WithEvents ToolsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TopHeadingLine As RenlevoControls.HeadingLine
    Friend WithEvents BottomHeadingLine As RenlevoControls.HeadingLine
    Friend WithEvents LeftHeadingLine As RenlevoControls.HeadingLine
    Friend WithEvents RightHeadingLine As RenlevoControls.HeadingLine
    Friend WithEvents CalculateButton As RenlevoControls.ButtonNC
    Friend WithEvents ClearButton As RenlevoControls.ButtonNC
    Friend WithEvents PlotButton As RenlevoControls.ButtonNC
    Friend WithEvents SaveButton As RenlevoControls.ButtonNC
    Friend WithEvents RunButton As RenlevoControls.ButtonNC
    Private WithEvents HelpMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents AboutMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SettingsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChartControl As Nevron.Chart.WinForm.NChartControl
    Friend WithEvents XAxisLabel As RenlevoControls.LabelNC
    Friend WithEvents YAxisLabel As RenlevoControls.LabelNC
    Friend WithEvents ZoomSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents ZAxisLabel As RenlevoControls.LabelNC
    Friend WithEvents StatusLabel As RenlevoControls.LabelNC
End Class
End Namespace
