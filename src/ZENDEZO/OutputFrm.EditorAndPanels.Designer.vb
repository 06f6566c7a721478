Namespace ZENDEZO
Partial Public NotInheritable Class OutputFrm
    Inherits System.Windows.Forms.Form

    Public WithEvents textControl1 As TXTextControl.TextControl
    Friend WithEvents SaveMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintPreviewMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents RecentButton As RenlevoControls.DropDownButtonOrange
    Public WithEvents FavoritesButton As RenlevoControls.DropDownButtonOrange
    Friend WithEvents NewButton As RenlevoControls.ButtonOrange
    Friend WithEvents PageContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ZoomMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RefreshTimer2 As System.Windows.Forms.Timer
    Friend WithEvents AutoSaveTimer As System.Windows.Forms.Timer
    Friend WithEvents CopyMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewButtonOrange As RenlevoControls.ButtonOrange
    Friend WithEvents AutoFitCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents CloseMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackButton As RenlevoControls.ButtonOrange
    Friend WithEvents UndoMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolPanel2 As RenlevoControls.PanelNC
    Friend WithEvents StatusPanel As RenlevoControls.PanelNC
    Friend WithEvents LeftPanel As RenlevoControls.PanelNC
    Friend WithEvents RightPanel As RenlevoControls.PanelNC
    Friend WithEvents HeaderPanel As RenlevoControls.PanelNC
    Friend WithEvents FooterPanel2 As RenlevoControls.PanelNC
    Friend WithEvents ContentPanel As RenlevoControls.PanelNC
    Friend WithEvents PreviewPanel As RenlevoControls.PanelNC
    Friend WithEvents ThumbnailPanel As RenlevoControls.PanelNC
    Friend WithEvents LogoPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents SidePanel As RenlevoControls.PanelNC
    Friend WithEvents TopPanel As RenlevoControls.PanelNC
    Friend WithEvents BottomPanel As RenlevoControls.PanelNC
    Friend WithEvents FormPanel As RenlevoControls.PanelNC
    Friend WithEvents DetailPanel As RenlevoControls.PanelNC
    Friend WithEvents PrintAllMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SettingsMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
