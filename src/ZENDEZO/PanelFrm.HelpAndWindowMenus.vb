' Declares the controls this form keeps as fields: a run/abort button panel, a panel of labels for
' process information, and the items of the Help and Window menus. Each field is declared
' WithEvents, so any method of the class with a Handles clause on it receives that control's
' events, and assigning a different control to the field moves those handlers to it. The file
' holds no logic of its own.
Imports RenlevoControls
Imports System.Drawing.Drawing2D
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win
Imports Nevron.Chart
Imports Extreme.Numerics

Namespace ZENDEZO
Partial Public NotInheritable Class PanelFrm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Friend WithEvents panelRunButton As PanelNC
    Friend WithEvents btnRun As ButtonGreen
    Friend WithEvents btnAbort As ButtonRed
    Friend WithEvents menuRunAbort As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuFileLoadExample As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Public, unlike the Friend fields around it, so code outside this assembly can read or
    ''' replace this button, and its Handles-bound handlers follow the replacement.
    ''' </summary>
    Public WithEvents CurrentButton As DropDownButtonOrange
    Friend WithEvents panelProcInfo As PanelNC
    Friend WithEvents labelOptNum As LabelNC
    Friend WithEvents labelProcNum As LabelNC
    Friend WithEvents labelProcName As LabelNC
    Friend WithEvents menuViewToolBar As ToolStripMenuItem
    Friend WithEvents menuViewProcInfo As ToolStripMenuItem
    ''' <summary>
    ''' The Help entries are mostly Public, so other code can enable, hide or retitle them directly;
    ''' the three GuideMe items are separate fields, so each one can carry its own handler.
    ''' </summary>
    Public WithEvents Menu_Help As ToolStripMenuItem
    Public WithEvents Menu_Help_ThisProc As ToolStripMenuItem
    Public WithEvents Menu_Help_About As ToolStripMenuItem
    Public WithEvents Menu_Help_Support As ToolStripMenuItem
    Public WithEvents Menu_Help_LicenseKey As ToolStripMenuItem
    Public WithEvents Menu_Help_GuideMe_Start As ToolStripMenuItem
    Public WithEvents Menu_Help_GuideMe_Forward As ToolStripMenuItem
    Public WithEvents Menu_Help_GuideMe_Backward As ToolStripMenuItem
    Public WithEvents Menu_Help_LoadExample As ToolStripMenuItem
    Friend WithEvents menuHelpMoreHelp As ToolStripMenuItem
    Public WithEvents Menu_Help_ProcWindow As ToolStripMenuItem
    Public WithEvents Menu_Help_MoreHelp_QuickStart As ToolStripMenuItem
    Public WithEvents Menu_Help_MoreHelp_References As ToolStripMenuItem
    Friend WithEvents separator3 As ToolStripSeparator
    Public WithEvents Menu_Help_Citation As ToolStripMenuItem
    Friend WithEvents separator4 As ToolStripSeparator
    Public WithEvents Menu_Help_Updates As ToolStripMenuItem
    Public WithEvents Menu_Help_PurchaseInfo As ToolStripMenuItem
    Friend WithEvents menuWindow As ToolStripMenuItem
    Public WithEvents Menu_Window_PASSHome As ToolStripMenuItem
    Friend WithEvents separator5 As ToolStripSeparator
    Public WithEvents Menu_Window_Output As ToolStripMenuItem
    Public WithEvents Menu_Window_OutputGallery As ToolStripMenuItem
    Public WithEvents Menu_Window_Spreadsheet As ToolStripMenuItem
    Public WithEvents Menu_Window_Separator2 As ToolStripSeparator
    ''' <summary>
    ''' Exactly five saved-output slots exist as fixed fields, so showing more entries means
    ''' declaring more fields.
    ''' </summary>
    Public WithEvents Menu_Window_OutputSaved1 As ToolStripMenuItem
    Public WithEvents Menu_Window_OutputSaved2 As ToolStripMenuItem
    Public WithEvents Menu_Window_OutputSaved3 As ToolStripMenuItem
    Public WithEvents Menu_Window_OutputSaved4 As ToolStripMenuItem
    Public WithEvents Menu_Window_OutputSaved5 As ToolStripMenuItem
    Friend WithEvents separator54 As ToolStripSeparator
    Public WithEvents Menu_Window_Favorites As ToolStripMenuItem
    Public WithEvents Menu_Window_Recent As ToolStripMenuItem
    Public WithEvents Menu_Window_Separator As ToolStripSeparator
    ''' <summary>
    ''' Likewise, six fixed Last slots, placed after Menu_Window_Separator.
    ''' </summary>
    Public WithEvents Menu_Window_Last1 As ToolStripMenuItem
    Public WithEvents Menu_Window_Last2 As ToolStripMenuItem
    Public WithEvents Menu_Window_Last3 As ToolStripMenuItem
    Public WithEvents Menu_Window_Last4 As ToolStripMenuItem
    Public WithEvents Menu_Window_Last5 As ToolStripMenuItem
    Public WithEvents Menu_Window_Last6 As ToolStripMenuItem
    Friend WithEvents menuHelpContactUs As ToolStripMenuItem
    Friend WithEvents separatorMenu2 As ToolStripSeparator
    ''' <summary>
    ''' Declared WithEvents like the rest, so a Handles clause on it takes effect only once a
    ''' control has been assigned to the field.
    ''' </summary>
    Friend WithEvents menuFileOptions As ToolStripMenuItem
#End Region

End Class
End Namespace
