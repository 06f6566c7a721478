Namespace ZENDEZO
Partial Class OutputFrm
    Inherits System.Windows.Forms.Form

    Public WithEvents CurrentButton As RenlevoControls.DropDownButtonOrange
    Friend WithEvents viewLabel As RenlevoControls.LabelNC
    Friend WithEvents statusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents viewPanel As RenlevoControls.PanelNC
    Friend WithEvents pagePanel As RenlevoControls.PanelNC
    Friend WithEvents fitPanel As RenlevoControls.PanelNC
    Public WithEvents Menu_Help As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Help_OutputHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Help_MoreHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Help_MoreHelp_QuickStart As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Help_MoreHelp_References As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents separator51 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents Menu_Help_Support As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Help_Citation As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Help_About As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents separatorMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents Menu_Help_LicenseKey As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Help_Updates As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Help_PurchaseInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuWindow As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Window_PASSHome As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents separatorMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents Menu_Window_Output As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Window_OutputGallery As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Window_Spreadsheet As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Window_Separator2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents Menu_Window_OutputSaved1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Window_OutputSaved2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Window_OutputSaved3 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Window_OutputSaved4 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Window_OutputSaved5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents separator54 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents Menu_Window_Favorites As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Window_Recent As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Window_Separator As System.Windows.Forms.ToolStripSeparator
    Public WithEvents Menu_Window_Last1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Window_Last2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Window_Last3 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Window_Last4 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Window_Last5 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Window_Last6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuHelpContactUs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents separatorMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents separatorBeforeExpandTreeview As System.Windows.Forms.ToolStripSeparator
End Class
End Namespace
