Namespace ZENDEZO
Partial NotInheritable Class PieChartFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents TitleLabel As RenlevoControls.LabelNC
    Friend WithEvents SubjectCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents ChartPanel As RenlevoControls.PanelNC
    Friend WithEvents NotesBox As System.Windows.Forms.RichTextBox
    Friend WithEvents LegendPanel As RenlevoControls.PanelNC
    Friend WithEvents MainMenu As System.Windows.Forms.MenuStrip
    Private WithEvents FileMenu As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents FileOpenItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileSeparator As System.Windows.Forms.ToolStripSeparator
    Private WithEvents FileSaveItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents FileExitItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents MenuSeparator As System.Windows.Forms.ToolStripSeparator
    Private WithEvents HelpMenu As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents HelpAboutItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents HelpContentsItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolbarPanel As RenlevoControls.PanelNC
    Friend WithEvents PrintItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportButton As RenlevoControls.ButtonOrange
    Friend WithEvents HeaderPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents BackButton As RenlevoControls.ButtonNC
    Friend WithEvents NextButton As RenlevoControls.ButtonNC
    Friend WithEvents ResetButton As RenlevoControls.ButtonNC
    Friend WithEvents SaveButton As RenlevoControls.ButtonNC
    Friend WithEvents ShowLabelsCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents ShowPercentCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents TotalLabel As RenlevoControls.LabelNC
    Friend WithEvents ValueLabel As RenlevoControls.LabelNC
    Friend WithEvents ColorCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents CaptionLabel As RenlevoControls.LabelNC
    Friend WithEvents SliceSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents FooterLabel As RenlevoControls.LabelNC
    Friend WithEvents ChartTab As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel As RenlevoControls.PanelNC
    Friend WithEvents OptionsPanel As RenlevoControls.PanelNC
    Friend WithEvents PrintSplit As RenlevoControls.SplitButton
    Friend WithEvents HintLabel As RenlevoControls.LabelNC
    Friend WithEvents AngleSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents LegendCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents DetailPanel As RenlevoControls.PanelNC
    Friend WithEvents ExportSplit As RenlevoControls.SplitButton
    Friend WithEvents GridCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents SidePanel As RenlevoControls.PanelNC
    Friend WithEvents BottomPanel As RenlevoControls.PanelNC
    Friend WithEvents CloseButton As RenlevoControls.ButtonNC
    Friend WithEvents FontCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents ApplyButton As RenlevoControls.ButtonNC
    Friend WithEvents BorderCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents FramePanel As RenlevoControls.PanelNC
End Class
End Namespace
