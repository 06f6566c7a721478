Namespace ZENDEZO
Partial Class BoxPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents MainPanel As RenlevoControls.PanelNC
    Friend WithEvents ContentSplit As System.Windows.Forms.SplitContainer
    Friend WithEvents HeaderBorderPanel2 As RenlevoControls.PanelBlueBorder
    Friend WithEvents FooterPanel As RenlevoControls.PanelNC
    Friend WithEvents PreviewPictureBox As RenlevoControls.PictureBoxNC
    Friend WithEvents OptionsPanel As RenlevoControls.PanelNC
    Friend WithEvents ShowGridCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents CurvedPanel As RenlevoControls.PanelCurvedNC
    Friend WithEvents RunButton As RenlevoControls.ButtonNC
    Friend WithEvents LegendPanel As RenlevoControls.PanelNC
    Friend WithEvents BlueBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents DataPanel As RenlevoControls.PanelNC
    Friend WithEvents RenderWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents CloseButton As RenlevoControls.ButtonNC
    Friend WithEvents TitleLabel As RenlevoControls.LabelNC
    Friend WithEvents SummaryPanel As RenlevoControls.PanelNC
    Friend WithEvents NotesTextBox As System.Windows.Forms.RichTextBox
    Friend WithEvents StatsPanel As RenlevoControls.PanelNC
    Friend WithEvents MainMenu As MenuStrip
    Private WithEvents FileMenuItem As ToolStripMenuItem
    Private WithEvents SaveMenuItem As ToolStripMenuItem
    Friend WithEvents FileMenuSeparator As ToolStripSeparator
    Private WithEvents ExportMenuItem As ToolStripMenuItem
    Private WithEvents PrintMenuSeparator As ToolStripSeparator
    Private WithEvents HelpMenuItem As ToolStripMenuItem
    Private WithEvents AboutMenuItem As ToolStripMenuItem
    Private WithEvents ExitMenuItem As ToolStripMenuItem
    Friend WithEvents ToolbarPanel As RenlevoControls.PanelNC
    Friend WithEvents ResetMenuItem As ToolStripMenuItem
    Friend WithEvents OrangeButton As RenlevoControls.ButtonOrange
    Friend WithEvents AxisPanel As RenlevoControls.PanelNC
    Friend WithEvents TitleUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents OutlierCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents MedianCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents AxisLabel As RenlevoControls.LabelNC
    Friend WithEvents WidthSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents WhiskerSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents NotchCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents LegendCheckBox As RenlevoControls.CheckBoxNC

End Class
End Namespace
