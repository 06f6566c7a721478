Imports RenlevoControls

Namespace ZENDEZO
Partial Class PasswordForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents MainMenu As MenuStrip
    Friend WithEvents WindowMenuItem As ToolStripMenuItem
    Friend WithEvents FavoritesMenuItem As ToolStripMenuItem
    Friend WithEvents WindowSeparator As ToolStripSeparator
    Friend WithEvents RecentSeparator As ToolStripSeparator
    Public WithEvents Menu_Window_Last1 As ToolStripMenuItem
    Public WithEvents Menu_Window_Last2 As ToolStripMenuItem
    Public WithEvents Menu_Window_Last3 As ToolStripMenuItem
    Public WithEvents Menu_Window_Last4 As ToolStripMenuItem
    Public WithEvents Menu_Window_Last5 As ToolStripMenuItem
    Public WithEvents Menu_Window_Last6 As ToolStripMenuItem
    Public WithEvents Menu_Window_Favorites As ToolStripMenuItem
    Public WithEvents Menu_Window_Recent As ToolStripMenuItem
    Public WithEvents FavoritesButton As DropDownButtonOrange
    Public WithEvents RecentButton As DropDownButtonOrange
    Friend WithEvents ToolPanel As PanelNC
    Friend WithEvents NewButton As ButtonOrange
    Friend WithEvents OpenButton As ButtonOrange
    Friend WithEvents LeftPanel As PanelNC
    Friend WithEvents RightPanel As PanelNC
    Friend WithEvents SaveButton As ButtonOrange
    Friend WithEvents PanelContextMenu As ContextMenuStrip
    Friend WithEvents ExitMenuItem As ToolStripMenuItem
    Friend WithEvents HelpMenuItem As ToolStripMenuItem
    Friend WithEvents StatusPanel As PanelNC
    Friend WithEvents TitleLabel As LabelNC
    Friend WithEvents SubtitleLabel As LabelNC
    Friend WithEvents UserLabel As LabelNC
    Friend WithEvents DateLabel As LabelNC
    Friend WithEvents TimeLabel As LabelNC
    Friend WithEvents CountLabel As LabelNC
    Friend WithEvents StatusLabel As LabelNC
    Friend WithEvents ErrorLabel As LabelNC
    Friend WithEvents InfoLabel As LabelNC
    Friend WithEvents NoteLabel As LabelNC
    Friend WithEvents HeaderLabel As LabelNC
    Friend WithEvents FooterLabel As LabelNC
    Friend WithEvents PromptLabel As LabelNC
    Friend WithEvents HintLabel As LabelNC
    Friend WithEvents ValueLabel As LabelNC
    Friend WithEvents ResultLabel As LabelNC
    Friend WithEvents ModeLabel As LabelNC
    Friend WithEvents CaptionLabel As LabelNC
    Friend WithEvents ToolLabel As LabelNC
    Friend WithEvents MessageLabel As LabelNC
    Friend WithEvents TotalLabel As LabelNC
    Friend WithEvents SummaryLabel As LabelNC
    Friend WithEvents DetailLabel As LabelNC
    Friend WithEvents OutputLabel As LabelNC
    Friend WithEvents InputLabel As LabelNC
    Friend WithEvents AmountLabel As LabelNC
    Friend WithEvents BalanceLabel As LabelNC
    Friend WithEvents RateLabel As LabelNC
    Friend WithEvents AboutMenuItem As ToolStripMenuItem
End Class
End Namespace
