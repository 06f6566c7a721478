Namespace ZENDEZO
Partial Class OutputFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents OutputMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MainPanel As RenlevoControls.PanelNC
    Friend WithEvents ClearButton As RenlevoControls.ButtonOrange
    Friend WithEvents ExportButton As RenlevoControls.ButtonOrange
    Friend WithEvents RefreshButton As RenlevoControls.ButtonOrange
    Friend WithEvents CloseButton As RenlevoControls.ButtonOrange
    Friend WithEvents HelpButton As RenlevoControls.ButtonOrange
    Friend WithEvents MainSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents PageTree As System.Windows.Forms.TreeView
    Private WithEvents Ruler As TXTextControl.RulerBar
    Friend WithEvents ZoomButton As RenlevoControls.ButtonOrange
    Friend WithEvents ZoomTrackBar As System.Windows.Forms.TrackBar
    Friend WithEvents ToolPanel As RenlevoControls.PanelNC
    Friend WithEvents NavButton As RenlevoControls.ButtonNC
    Friend WithEvents SettingsButton As RenlevoControls.ButtonNC
    Friend WithEvents FooterPanel As RenlevoControls.PanelNC
    Friend WithEvents ApplyButton As RenlevoControls.ButtonOrange
    Friend WithEvents StatusLabel As RenlevoControls.LabelNC
    Friend WithEvents CancelButton As RenlevoControls.ButtonOrange
    Friend WithEvents OkButton As RenlevoControls.ButtonOrange
    Friend WithEvents BrowseButton As RenlevoControls.ButtonOrange
    Friend WithEvents HelpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents InfoButton As RenlevoControls.ButtonOrange
    Friend WithEvents FormatComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents RefreshTimer As System.Windows.Forms.Timer
    Friend WithEvents TitleLabel As RenlevoControls.LabelNC
End Class
End Namespace
