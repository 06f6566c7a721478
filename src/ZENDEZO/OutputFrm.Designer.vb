Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class OutputFrm
    Inherits System.Windows.Forms.Form

    Private _components As System.ComponentModel.IContainer
    Friend WithEvents menuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents Menu_File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_Save As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_SaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_Export As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_File_OutputOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_PrintPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_Print As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuItem10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Edit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Edit_Undo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Edit_Redo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Edit_Cut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Edit_Copy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Edit_Paste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuItem9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Edit_Delete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Edit_SelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuItem13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Edit_Find As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Edit_Replace As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_Normal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_PageLayout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_View_StatusBar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_HorizontalRuler As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuItem19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_View_Zoom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_Zoom_25 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_Zoom_50 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_Zoom_75 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_Zoom_100 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_Zoom_125 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_Zoom_150 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_Zoom_200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_OpenInNewWindow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_File_Exit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenu_Edit As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ContextMenu_Edit_Cut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenu_Edit_Copy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenu_Edit_Paste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_Recent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolBarPanel As RenlevoControls.PanelNC
    Friend WithEvents SaveButton As RenlevoControls.ButtonOrange
    Friend WithEvents PrintButton As RenlevoControls.ButtonOrange
    Friend WithEvents FindButton As RenlevoControls.ButtonOrange
    Friend WithEvents NextPageButton As RenlevoControls.ButtonOrange
    Friend WithEvents PrevPageButton As RenlevoControls.ButtonOrange
    Friend WithEvents CopyButton As RenlevoControls.ButtonOrange
    Friend WithEvents PASSHomeButton As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_Spreadsheet As RenlevoControls.ButtonOrange
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents rulerBar1 As TXTextControl.RulerBar
    Friend WithEvents ShowBookmarksButton As RenlevoControls.ButtonOrange
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents StatusBarPanel As RenlevoControls.PanelNC
    Friend WithEvents ZoomMinusButton As RenlevoControls.ButtonNC
    Friend WithEvents ZoomPlusButton As RenlevoControls.ButtonNC
    Friend WithEvents Panel9 As RenlevoControls.PanelNC
    Friend WithEvents ExpandOutNavButton As RenlevoControls.ButtonOrange
    Friend WithEvents Label7 As RenlevoControls.LabelNC
    Friend WithEvents CollapseOutNavButton As RenlevoControls.ButtonOrange
    Friend WithEvents CloseOutNavButton As RenlevoControls.ButtonOrange
    Friend WithEvents FillWindowButton2 As RenlevoControls.ButtonOrange
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents DontFillWindowButton As RenlevoControls.ButtonOrange
    Friend WithEvents ZoomPercentBox1 As RenlevoControls.ComboBoxNC
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents PageLabel As RenlevoControls.LabelNC
    Friend WithEvents Menu_View_PrevPage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_NextPage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_View_NavPane As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Edit_InsertBreak As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FillWindowBothButton As RenlevoControls.ButtonOrange
    Friend WithEvents ContextMenu_TreeView As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ContextMenu_TreeView_GotoLocation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenu_TreeView_CopySection As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenu_TreeView_DeleteSection As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents ContextMenu_TreeView_CutSection As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SendtoCollectionButton As RenlevoControls.ButtonOrange
    Friend WithEvents AutoAddChkBox As RenlevoControls.CheckBoxNC
    Friend WithEvents Menu_File_Open As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OutputWindowButton As RenlevoControls.ButtonOrange
    Friend WithEvents Menu_View_ToolBar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel12 As RenlevoControls.PanelNC
    Friend WithEvents Panel_SeparatorTop As RenlevoControls.PanelNC
    Friend WithEvents PanelNC224 As RenlevoControls.PanelNC
    Friend WithEvents Panel13 As RenlevoControls.PanelNC
    Friend WithEvents Panel17 As RenlevoControls.PanelNC
    Friend WithEvents Panel16 As RenlevoControls.PanelNC
    Friend WithEvents Panel15 As RenlevoControls.PanelNC
    Friend WithEvents Panel14 As RenlevoControls.PanelNC
    Friend WithEvents PanelNavPane As RenlevoControls.PanelNC
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As RenlevoControls.PanelNC
    Friend WithEvents Panel27 As RenlevoControls.PanelNC
    Friend WithEvents Panel28 As RenlevoControls.PanelNC
    Friend WithEvents Panel2 As RenlevoControls.PanelNC
    Friend WithEvents Panel3 As RenlevoControls.PanelNC
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_View_Maintain As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_FittoWidth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_FittoWidthHeight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel10 As RenlevoControls.PanelNC
    Friend WithEvents ContextMenu_Edit_ShowBigPic As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProgressPanel As RenlevoControls.PanelNC
    Friend WithEvents ViewPageLayoutButton As RenlevoControls.ButtonOrange
    Friend WithEvents ViewContinuousButton As RenlevoControls.ButtonOrange
    Friend WithEvents LabelNC1 As RenlevoControls.LabelNC
    Friend WithEvents LabelView As RenlevoControls.LabelNC
    Friend WithEvents TreeProgressLabel As RenlevoControls.LabelNC
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents Panel_View As RenlevoControls.PanelNC
    Friend WithEvents Panel_Page As RenlevoControls.PanelNC
    Friend WithEvents PanelNC4 As RenlevoControls.PanelNC
    Friend WithEvents Panel_Fit As RenlevoControls.PanelNC
    Friend WithEvents Label1 As RenlevoControls.LabelNC
    Friend WithEvents ToolStripSeparator51 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Window As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator54 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Help_ContactUs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_View_ExpandTreeview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_CollapseTreeview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_OutputToGallery As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_AutoAddToGallery As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LabelNC2 As RenlevoControls.LabelNC
    Friend WithEvents OutputCollectionButton As RenlevoControls.ButtonOrange
    Friend WithEvents Menu_File_Clear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_File_CloseWindow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Edit_Font As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_File_NewWindow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PanelNC1 As RenlevoControls.PanelNC
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Edit_ShowBigPic As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenu_Edit_Undo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenu_Edit_Redo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextMenu_Edit_Font As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextMenu_Edit_Delete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenu_Edit_SelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenu_Edit_InsertBreak As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextMenu_Edit_Find As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenu_Edit_Replace As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextMenu_TreeView_ExpandHeadings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenu_TreeView_CollapseHeadings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_PageSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_CreatePageBreaks As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelNC2 As RenlevoControls.PanelNC
    Friend WithEvents ToolStripMenuItem71 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents P_139_SurvParmConvTool_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel_Help As RenlevoControls.PanelNC
    Friend WithEvents Btn_ShowHideToolbar As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_Help As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_HelpVideos As RenlevoControls.ButtonOrange
    Friend WithEvents ToolStripSeparator47 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_Videos_OutputWindow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_Videos_GettingStarted As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator49 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Help_Videos_AllVideos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_GettingStartedWindow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn_Purchase As RenlevoControls.ButtonOrange
    Friend WithEvents Menu_Tools_BoxCoxTransformation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_300_BoxCoxSingle3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_301_BoxCoxMultiGroup3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_302_BoxCoxLinReg3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator33 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem76 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents P_311_GrubbsTest1c As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem72 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem74 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Tools_DataMatching As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator157 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem77 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents P_397_DescStatSumList2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Tools_ClustRand As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_424_ClustMeans_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_425_ClustProps_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_426_ClustRates_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator153 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator163 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Tools_RandomSampling As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_512_SRS_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_513_StratRS_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator164 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents P_514_SRSGroup_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_515_StratRSGroup_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelNC5 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC6 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC3 As RenlevoControls.PanelNC
    Friend WithEvents Btn_New As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_Open As RenlevoControls.ButtonOrange
    Friend WithEvents ToolStripMenuItem79 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents P_537_ExportToR As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator

    Private _currentMode As Reporting.ImageFactory.OutputKind
    Public MnuWindow() As ToolStripMenuItem
    Private _hasPendingChange As Boolean
    Private _mouseLocation As System.Drawing.Point
    Private _isSelectionActive As Boolean
    Private _isZoomChanging As Boolean
    Private _isPageFitChanging As Boolean
    Private _isScrolling As Boolean
    Private _isClosing As Boolean
    Friend _outputFileHandler As OutputFileHandler
    Friend _outputIndex As Integer
    Public ProcNotRunning As Boolean
    Private _embedderUtilities As EmbedderUtilities_PN
    Public nodegroup() As System.Windows.Forms.TreeNode
    Public PreviousNode As System.Windows.Forms.TreeNode
    Public TargetChangedFlag As Boolean
    Public PreviousTargets() As String
    Public CurrentTargets() As String
    Public NodeBackColor As Color
    Public TimeFlag As Boolean
    Public StopWatch As System.Diagnostics.Stopwatch
    Public NumMilliSecs As Long
    Public LastTime As Long
    Public PageFormatChanged As Boolean
    Public HeightDivide As Double
    Public WidthDivide As Double
    Private _isPageFormatUpdating As Boolean
    Public ViewMode As _PageView
    Public PageFit As _PageFit
    Private _currentPageNumber As Integer
    Private _statusText As String
    Private _zoomPercent As Integer
    Private _scrollOffset As Integer
    Private _cellSuffix As String
End Class
End Namespace
