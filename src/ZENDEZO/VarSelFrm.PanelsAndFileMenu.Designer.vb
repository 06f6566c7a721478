Namespace ZENDEZO
Partial NotInheritable Class VarSelFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents FormBackPanel As RenlevoControls.PanelFormBack
    Friend WithEvents PrimaryButton As RenlevoControls.ButtonNC
    Friend WithEvents SecondaryButton As RenlevoControls.ButtonNC
    Friend WithEvents BlueBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents ContentPanel As RenlevoControls.PanelNC
    Friend WithEvents ListPanel As RenlevoControls.PanelNC
    Friend WithEvents OptionsPanel As RenlevoControls.PanelNC
    Friend WithEvents ResetButton As RenlevoControls.ButtonNC
    Friend WithEvents SelectionSheet As FarPoint.Win.Spread.SheetView
    Private WithEvents HeaderPanel As RenlevoControls.PanelNC
    Private WithEvents HeaderBorderPanel As RenlevoControls.PanelBlueBorder
    Private WithEvents BackButton As RenlevoControls.ButtonNC
    Private WithEvents NextButton As RenlevoControls.ButtonNC
    Private Shadows WithEvents CancelButton As RenlevoControls.ButtonNC
    Private Shadows WithEvents HelpButton As RenlevoControls.ButtonNC
    Private WithEvents ApplyButton As RenlevoControls.ButtonNC
    Friend WithEvents TitleLabel As RenlevoControls.LabelNC
    Friend WithEvents FooterPanel As RenlevoControls.PanelNC
    Friend WithEvents CurvedMainPanel As RenlevoControls.PanelCurvedNC
    Friend WithEvents CurvedSidePanel As RenlevoControls.PanelCurvedNC
    Private WithEvents DetailPanel As RenlevoControls.PanelNC
    Friend WithEvents CurvedDetailPanel As RenlevoControls.PanelCurvedNC
    Friend WithEvents CurvedFooterPanel As RenlevoControls.PanelCurvedNC
    Private WithEvents LegendPanel As RenlevoControls.PanelNC
    Friend WithEvents StatusLabel As RenlevoControls.LabelNC
    Friend WithEvents CurvedStatusPanel As RenlevoControls.PanelCurvedNC
    Friend WithEvents SummaryPanel As RenlevoControls.PanelNC
    Friend WithEvents ItemsPanel As RenlevoControls.PanelNC
    Friend WithEvents FilterPanel As RenlevoControls.PanelNC
    Friend WithEvents GroupPanel As RenlevoControls.PanelNC
    Friend WithEvents FileMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CloseMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
