Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class OutputFrm
    Inherits System.Windows.Forms.Form

    Private _components As System.ComponentModel.IContainer
    Friend WithEvents menuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents Menu_File As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Procs_First As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Procs_Favorites As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Procs_Recent As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_File_Open_SavedSessions As ToolStripMenuItem
    Public WithEvents Menu_File_SaveAs_ExistingSession As ToolStripMenuItem
    Public WithEvents Menu_Files_MoveTo As ToolStripMenuItem
    Public WithEvents Menu_Edit_Paste_PasteSpecial As ToolStripMenuItem
    Public WithEvents Menu_Data_SortMySheet As ToolStripMenuItem
    Public WithEvents Menu_Window_Window_Window_Forget As ToolStripMenuItem
    Public WithEvents Menu_Help_SeeExamples As ToolStripMenuItem
    Public WithEvents Window_Output As ToolStripMenuItem
    Public WithEvents Window_Gallery As ToolStripMenuItem
    Public WithEvents DataSheet As ToolStripMenuItem
    Friend WithEvents menuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuItem10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Edit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuItem9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuItem13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_View As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuItem19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_View_Zoom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_Zoom_25 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_Zoom_50 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_Zoom_75 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_Zoom_100 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_Zoom_125 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_Zoom_150 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_Zoom_200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_File_Exit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenu_Edit As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ContextMenu_Edit_Cut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenu_Edit_Copy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenu_Edit_Paste As System.Windows.Forms.ToolStripMenuItem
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
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FillWindowBothButton As RenlevoControls.ButtonOrange
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents SendtoCollectionButton As RenlevoControls.ButtonOrange
    Friend WithEvents AutoAddChkBox As RenlevoControls.CheckBoxNC
    Friend WithEvents OutputWindowButton As RenlevoControls.ButtonOrange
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
    Friend WithEvents Panel10 As RenlevoControls.PanelNC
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
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LabelNC2 As RenlevoControls.LabelNC
    Friend WithEvents OutputCollectionButton As RenlevoControls.ButtonOrange
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Edit_Font As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PanelNC1 As RenlevoControls.PanelNC
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextMenu_Edit_Delete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextMenu_Edit_Find As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripSeparator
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

    Friend WithEvents PanelTwo As RenlevoControls.PanelNC
    Friend WithEvents MenuItemThree2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemFour2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem01 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemEight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem03 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Separator04 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem02 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem05 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem04 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem17 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemTwo2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSix2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSeven As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem06 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Separator07 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem07 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem08 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemThree As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Separator08 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem09 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelOne As RenlevoControls.PanelNC
    Friend WithEvents FirstButton As RenlevoControls.ButtonOrange
    Friend WithEvents SecondButton As RenlevoControls.ButtonOrange
    Friend WithEvents Button01 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonOne As RenlevoControls.ButtonOrange
    Friend WithEvents ButtonTwo As RenlevoControls.ButtonOrange
    Friend WithEvents FourthButton As RenlevoControls.ButtonOrange
    Friend WithEvents ThirdButton As RenlevoControls.ButtonOrange
    Friend WithEvents SecondPanel As RenlevoControls.PanelNC
    Friend WithEvents SeparatorSix As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PanelFour As RenlevoControls.PanelNC
    Friend WithEvents LabelThree As RenlevoControls.LabelNC
    Friend WithEvents MenuItem15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip

    Friend Function GetTargetTree() As System.Windows.Forms.TreeView
        Return TreeView1
    End Function
    Friend Function GetTreeView() As System.Windows.Forms.TreeView
        Return TreeView1
    End Function
    Friend Function GetPanelTwo() As RenlevoControls.PanelNC
        Return PanelTwo
    End Function
    Friend Function GetMenuItemThree2() As System.Windows.Forms.ToolStripMenuItem
        Return MenuItemThree2
    End Function
    Friend Function GetMenuItem01() As System.Windows.Forms.ToolStripMenuItem
        Return MenuItem01
    End Function
    Friend Function GetMenuItemTwo2() As System.Windows.Forms.ToolStripMenuItem
        Return MenuItemTwo2
    End Function
    Friend Function GetPanelOne() As RenlevoControls.PanelNC
        Return PanelOne
    End Function
    Friend Function GetFirstButton() As RenlevoControls.ButtonOrange
        Return FirstButton
    End Function
    Friend Function GetBtnNew() As RenlevoControls.ButtonOrange
        Return BtnNew
    End Function
    Friend Function GetButton01() As RenlevoControls.ButtonNC
        Return Button01
    End Function
    Friend Function GetButtonOne() As RenlevoControls.ButtonOrange
        Return ButtonOne
    End Function
    Friend Function GetButtonTwo() As RenlevoControls.ButtonOrange
        Return ButtonTwo
    End Function

    Friend ReadOnly Property Editor As OutputFileHandler
        Get
            Return _outputFileHandler
        End Get
    End Property

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Procs_First = New System.Windows.Forms.ToolStripMenuItem()
        Me.Procs_First.Name = "Procs_First"
        Me.Procs_Favorites = New System.Windows.Forms.ToolStripMenuItem()
        Me.Procs_Favorites.Name = "Procs_Favorites"
        Me.Procs_Recent = New System.Windows.Forms.ToolStripMenuItem()
        Me.Procs_Recent.Name = "Procs_Recent"
        Me.Menu_File_Open_SavedSessions = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Open_SavedSessions.Name = "Menu_File_Open_SavedSessions"
        Me.Menu_File_SaveAs_ExistingSession = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_SaveAs_ExistingSession.Name = "Menu_File_SaveAs_ExistingSession"
        Me.Menu_Files_MoveTo = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Files_MoveTo.Name = "Menu_Files_MoveTo"
        Me.Menu_Edit_Paste_PasteSpecial = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Edit_Paste_PasteSpecial.Name = "Menu_Edit_Paste_PasteSpecial"
        Me.Menu_Data_SortMySheet = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Data_SortMySheet.Name = "Menu_Data_SortMySheet"
        Me.Menu_Window_Window_Window_Forget = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_Window_Window_Forget.Name = "Menu_Window_Window_Window_Forget"
        Me.Menu_Help_SeeExamples = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_SeeExamples.Name = "Menu_Help_SeeExamples"
        Me.Window_Output = New System.Windows.Forms.ToolStripMenuItem()
        Me.Window_Output.Name = "Window_Output"
        Me.Window_Gallery = New System.Windows.Forms.ToolStripMenuItem()
        Me.Window_Gallery.Name = "Window_Gallery"
        Me.DataSheet = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataSheet.Name = "DataSheet"
        Me._components = New System.ComponentModel.Container()
        Me.MainMenu = New System.Windows.Forms.MenuStrip()
        Me.RecentFilesMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenRecentItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FavoritesItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CurrentsItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FirstSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SecondSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ViewMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomInItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomOutItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ThirdSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.FitWidthItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FitPageItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActualSizeItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FourthSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FifthSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SixthSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectAllItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FindItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeventhSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.OutputMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainPanel = New RenlevoControls.PanelNC()
        Me.ClearButton = New RenlevoControls.ButtonOrange()
        Me.ExportButton = New RenlevoControls.ButtonOrange()
        Me.RefreshButton = New RenlevoControls.ButtonOrange()
        Me.CloseButton = New RenlevoControls.ButtonOrange()
        Me.HelpButton = New RenlevoControls.ButtonOrange()
        Me.MainSplitter = New System.Windows.Forms.SplitContainer()
        Me.PageTree = New System.Windows.Forms.TreeView()
        Me.Ruler = New TXTextControl.RulerBar()
        Me.ZoomButton = New RenlevoControls.ButtonOrange()
        Me.ZoomTrackBar = New System.Windows.Forms.TrackBar()
        Me.ToolPanel = New RenlevoControls.PanelNC()
        Me.NavButton = New RenlevoControls.ButtonNC()
        Me.SettingsButton = New RenlevoControls.ButtonNC()
        Me.FooterPanel = New RenlevoControls.PanelNC()
        Me.ApplyButton = New RenlevoControls.ButtonOrange()
        Me.StatusLabel = New RenlevoControls.LabelNC()
        Me.CancelButton = New RenlevoControls.ButtonOrange()
        Me.OkButton = New RenlevoControls.ButtonOrange()
        Me.BrowseButton = New RenlevoControls.ButtonOrange()
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me._components)
        Me.InfoButton = New RenlevoControls.ButtonOrange()
        Me.FormatComboBox = New RenlevoControls.ComboBoxNC()
        Me.RefreshTimer = New System.Windows.Forms.Timer(Me._components)
        Me.TitleLabel = New RenlevoControls.LabelNC()
        Me.textControl1 = New TXTextControl.TextControl()
        Me.SaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintPreviewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecentButton = New RenlevoControls.DropDownButtonOrange()
        Me.FavoritesButton = New RenlevoControls.DropDownButtonOrange()
        Me.NewButton = New RenlevoControls.ButtonOrange()
        Me.PageContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.ZoomMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefreshTimer2 = New System.Windows.Forms.Timer(Me._components)
        Me.AutoSaveTimer = New System.Windows.Forms.Timer(Me._components)
        Me.CopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewButtonOrange = New RenlevoControls.ButtonOrange()
        Me.AutoFitCheckBox = New RenlevoControls.CheckBoxNC()
        Me.CloseMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackButton = New RenlevoControls.ButtonOrange()
        Me.UndoMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolPanel2 = New RenlevoControls.PanelNC()
        Me.StatusPanel = New RenlevoControls.PanelNC()
        Me.LeftPanel = New RenlevoControls.PanelNC()
        Me.RightPanel = New RenlevoControls.PanelNC()
        Me.HeaderPanel = New RenlevoControls.PanelNC()
        Me.FooterPanel2 = New RenlevoControls.PanelNC()
        Me.ContentPanel = New RenlevoControls.PanelNC()
        Me.PreviewPanel = New RenlevoControls.PanelNC()
        Me.ThumbnailPanel = New RenlevoControls.PanelNC()
        Me.LogoPictureBox = New System.Windows.Forms.PictureBox()
        Me.SidePanel = New RenlevoControls.PanelNC()
        Me.TopPanel = New RenlevoControls.PanelNC()
        Me.BottomPanel = New RenlevoControls.PanelNC()
        Me.FormPanel = New RenlevoControls.PanelNC()
        Me.DetailPanel = New RenlevoControls.PanelNC()
        Me.PrintAllMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CurrentButton = New RenlevoControls.DropDownButtonOrange()
        Me.viewLabel = New RenlevoControls.LabelNC()
        Me.statusStrip = New System.Windows.Forms.StatusStrip()
        Me.viewPanel = New RenlevoControls.PanelNC()
        Me.pagePanel = New RenlevoControls.PanelNC()
        Me.fitPanel = New RenlevoControls.PanelNC()
        Me.Menu_Help = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_OutputHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_MoreHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_MoreHelp_QuickStart = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_MoreHelp_References = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator51 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Help_Support = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Citation = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_About = New System.Windows.Forms.ToolStripMenuItem()
        Me.separatorMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Help_LicenseKey = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Updates = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_PurchaseInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuWindow = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_PASSHome = New System.Windows.Forms.ToolStripMenuItem()
        Me.separatorMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Window_Output = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_OutputGallery = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_Spreadsheet = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_Separator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Window_OutputSaved1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_OutputSaved2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_OutputSaved3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_OutputSaved4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_OutputSaved5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator54 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Window_Favorites = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_Recent = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_Separator = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Window_Last1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_Last2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_Last3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_Last4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_Last5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_Last6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelpContactUs = New System.Windows.Forms.ToolStripMenuItem()
        Me.separatorMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.separatorBeforeExpandTreeview = New System.Windows.Forms.ToolStripSeparator()
        Me.separatorMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.separatorMenuItem9 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuEditFont = New System.Windows.Forms.ToolStripMenuItem()
        Me.separatorMenuItem10 = New System.Windows.Forms.ToolStripSeparator()
        Me.separator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.separator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.separatorMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.separatorMenuItem11 = New System.Windows.Forms.ToolStripSeparator()
        Me.separator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.separator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.separator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.separator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.contextMenuEditDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.contextMenuEditFind = New System.Windows.Forms.ToolStripMenuItem()
        Me.separatorMenuItem12 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Tools = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Tools_Calculators = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_072_ProbCalc = New System.Windows.Forms.ToolStripMenuItem()
        Me.separatorMenuItem71 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_138_ChiSquareESCalc = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_144_ORPropCalc = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_137_SDCalc = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuToolsSurvParmConvTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Tools_Macros = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_200_MacroHome = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Tools_Macros_Play = New System.Windows.Forms.ToolStripMenuItem()
        Me.helpPanel = New RenlevoControls.PanelNC()
        Me.showHideToolbarButton = New RenlevoControls.ButtonOrange()
        Me.helpVideosButton = New RenlevoControls.ButtonOrange()
        Me.Menu_Help_DemoVideo = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_FeaturesVideo = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator47 = New System.Windows.Forms.ToolStripSeparator()
        Me.separatorMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelpVideosOutputWindow = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelpVideosGettingStarted = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator49 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuHelpVideosAllVideos = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelpGettingStartedWindow = New System.Windows.Forms.ToolStripMenuItem()
        Me.purchaseButton = New RenlevoControls.ButtonOrange()
        Me.Menu_Tools_Data = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuToolsBoxCoxTransformation = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuToolsBoxCoxSingle = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuToolsBoxCoxMultiGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuToolsBoxCoxLinReg = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator33 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_260_DataMerge = New System.Windows.Forms.ToolStripMenuItem()
        Me.separatorMenuItem76 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_093_DataReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_023_DataScreening = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuToolsGrubbsTest = New System.Windows.Forms.ToolStripMenuItem()
        Me.separatorMenuItem72 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_287_DataSim = New System.Windows.Forms.ToolStripMenuItem()
        Me.separatorMenuItem74 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuToolsDataMatching = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_299_DataMatchGreedy = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_297_DataMatchOptimal = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator157 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_298_PropensityStrat = New System.Windows.Forms.ToolStripMenuItem()
        Me.separatorMenuItem77 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuToolsDescStatSumList = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuToolsClustRand = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuToolsClustMeans = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuToolsClustProps = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuToolsClustRates = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator153 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_184_TimeCalc_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator163 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuToolsRandomSampling = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuToolsSrs = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuToolsStratRs = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator164 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuToolsSrsGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuToolsStratRsGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_511_RandLists_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.Menu_File = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuItem10 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Edit = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuItem9 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuItem13 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_View = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuItem19 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_View_Zoom = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_View_Zoom_25 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_View_Zoom_50 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_View_Zoom_75 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_View_Zoom_100 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_View_Zoom_125 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_View_Zoom_150 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_View_Zoom_200 = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_File_Exit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenu_Edit = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.ContextMenu_Edit_Cut = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenu_Edit_Copy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenu_Edit_Paste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarPanel = New RenlevoControls.PanelNC()
        Me.SaveButton = New RenlevoControls.ButtonOrange()
        Me.PrintButton = New RenlevoControls.ButtonOrange()
        Me.FindButton = New RenlevoControls.ButtonOrange()
        Me.NextPageButton = New RenlevoControls.ButtonOrange()
        Me.PrevPageButton = New RenlevoControls.ButtonOrange()
        Me.CopyButton = New RenlevoControls.ButtonOrange()
        Me.PASSHomeButton = New RenlevoControls.ButtonOrange()
        Me.Btn_Spreadsheet = New RenlevoControls.ButtonOrange()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.rulerBar1 = New TXTextControl.RulerBar()
        Me.ShowBookmarksButton = New RenlevoControls.ButtonOrange()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.StatusBarPanel = New RenlevoControls.PanelNC()
        Me.ZoomMinusButton = New RenlevoControls.ButtonNC()
        Me.ZoomPlusButton = New RenlevoControls.ButtonNC()
        Me.Panel9 = New RenlevoControls.PanelNC()
        Me.ExpandOutNavButton = New RenlevoControls.ButtonOrange()
        Me.Label7 = New RenlevoControls.LabelNC()
        Me.CollapseOutNavButton = New RenlevoControls.ButtonOrange()
        Me.CloseOutNavButton = New RenlevoControls.ButtonOrange()
        Me.FillWindowButton2 = New RenlevoControls.ButtonOrange()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me._components)
        Me.DontFillWindowButton = New RenlevoControls.ButtonOrange()
        Me.ZoomPercentBox1 = New RenlevoControls.ComboBoxNC()
        Me.Timer1 = New System.Windows.Forms.Timer(Me._components)
        Me.PageLabel = New RenlevoControls.LabelNC()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.FillWindowBothButton = New RenlevoControls.ButtonOrange()
        Me.Timer2 = New System.Windows.Forms.Timer(Me._components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me._components)
        Me.SendtoCollectionButton = New RenlevoControls.ButtonOrange()
        Me.AutoAddChkBox = New RenlevoControls.CheckBoxNC()
        Me.OutputWindowButton = New RenlevoControls.ButtonOrange()
        Me.Panel12 = New RenlevoControls.PanelNC()
        Me.Panel_SeparatorTop = New RenlevoControls.PanelNC()
        Me.PanelNC224 = New RenlevoControls.PanelNC()
        Me.Panel13 = New RenlevoControls.PanelNC()
        Me.Panel17 = New RenlevoControls.PanelNC()
        Me.Panel16 = New RenlevoControls.PanelNC()
        Me.Panel15 = New RenlevoControls.PanelNC()
        Me.Panel14 = New RenlevoControls.PanelNC()
        Me.PanelNavPane = New RenlevoControls.PanelNC()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New RenlevoControls.PanelNC()
        Me.Panel27 = New RenlevoControls.PanelNC()
        Me.Panel28 = New RenlevoControls.PanelNC()
        Me.Panel2 = New RenlevoControls.PanelNC()
        Me.Panel3 = New RenlevoControls.PanelNC()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Panel10 = New RenlevoControls.PanelNC()
        Me.ProgressPanel = New RenlevoControls.PanelNC()
        Me.ViewPageLayoutButton = New RenlevoControls.ButtonOrange()
        Me.ViewContinuousButton = New RenlevoControls.ButtonOrange()
        Me.LabelNC1 = New RenlevoControls.LabelNC()
        Me.LabelView = New RenlevoControls.LabelNC()
        Me.TreeProgressLabel = New RenlevoControls.LabelNC()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.Panel_View = New RenlevoControls.PanelNC()
        Me.Panel_Page = New RenlevoControls.PanelNC()
        Me.PanelNC4 = New RenlevoControls.PanelNC()
        Me.Panel_Fit = New RenlevoControls.PanelNC()
        Me.Label1 = New RenlevoControls.LabelNC()
        Me.ToolStripSeparator51 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Window = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator54 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Help_ContactUs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.LabelNC2 = New RenlevoControls.LabelNC()
        Me.OutputCollectionButton = New RenlevoControls.ButtonOrange()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Edit_Font = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.PanelNC1 = New RenlevoControls.PanelNC()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ContextMenu_Edit_Delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ContextMenu_Edit_Find = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripSeparator()
        Me.PanelNC2 = New RenlevoControls.PanelNC()
        Me.ToolStripMenuItem71 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_139_SurvParmConvTool_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel_Help = New RenlevoControls.PanelNC()
        Me.Btn_ShowHideToolbar = New RenlevoControls.ButtonOrange()
        Me.Btn_Help = New RenlevoControls.ButtonOrange()
        Me.Btn_HelpVideos = New RenlevoControls.ButtonOrange()
        Me.ToolStripSeparator47 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Videos_OutputWindow = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Videos_GettingStarted = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator49 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Help_Videos_AllVideos = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_GettingStartedWindow = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn_Purchase = New RenlevoControls.ButtonOrange()
        Me.Menu_Tools_BoxCoxTransformation = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_300_BoxCoxSingle3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_301_BoxCoxMultiGroup3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_302_BoxCoxLinReg3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator33 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem76 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_311_GrubbsTest1c = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem72 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem74 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Tools_DataMatching = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator157 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem77 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_397_DescStatSumList2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Tools_ClustRand = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_424_ClustMeans_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_425_ClustProps_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_426_ClustRates_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator153 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator163 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Tools_RandomSampling = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_512_SRS_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_513_StratRS_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator164 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_514_SRSGroup_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_515_StratRSGroup_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanelNC5 = New RenlevoControls.PanelNC()
        Me.PanelNC6 = New RenlevoControls.PanelNC()
        Me.PanelNC3 = New RenlevoControls.PanelNC()
        Me.Btn_New = New RenlevoControls.ButtonOrange()
        Me.Btn_Open = New RenlevoControls.ButtonOrange()
        Me.ToolStripMenuItem79 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_537_ExportToR = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnNew = New RenlevoControls.ButtonOrange()
        Me.BtnOpen = New RenlevoControls.ButtonOrange()
        Me.Menu_Analysis = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnalysisSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Graphics = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphicsSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ExportSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ExportToRMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_140_DataEntrySearch_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataEntrySeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.separatorMenuFileOpenInNewWindow = New System.Windows.Forms.ToolStripSeparator()
        Me.menuFileExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.contextMenuEdit = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.PanelTwo = New RenlevoControls.PanelNC()
        Me.MenuItemThree2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemFour2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem01 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemEight = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem03 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Separator04 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItem18 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem02 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem05 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem04 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem17 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemTwo2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSix2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSeven = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem06 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Separator07 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItem07 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem08 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemThree = New System.Windows.Forms.ToolStripMenuItem()
        Me.Separator08 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItem09 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanelOne = New RenlevoControls.PanelNC()
        Me.FirstButton = New RenlevoControls.ButtonOrange()
        Me.SecondButton = New RenlevoControls.ButtonOrange()
        Me.Button01 = New RenlevoControls.ButtonNC()
        Me.ButtonOne = New RenlevoControls.ButtonOrange()
        Me.ButtonTwo = New RenlevoControls.ButtonOrange()
        Me.FourthButton = New RenlevoControls.ButtonOrange()
        Me.ThirdButton = New RenlevoControls.ButtonOrange()
        Me.SecondPanel = New RenlevoControls.PanelNC()
        Me.SeparatorSix = New System.Windows.Forms.ToolStripSeparator()
        Me.PanelFour = New RenlevoControls.PanelNC()
        Me.LabelThree = New RenlevoControls.LabelNC()
        Me.MenuItem15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.SuspendLayout()
        '
        'MainMenu
        '
        Me.MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File, Me.Menu_Edit, Me.Menu_View, Me.Menu_Tools, Me.Menu_Window, Me.Menu_Help})
        Me.MainMenu.Name = "MainMenu"
        '
        'RecentFilesMenu
        '
        Me.RecentFilesMenu.Name = "RecentFilesMenu"
        '
        'OpenRecentItem
        '
        Me.OpenRecentItem.Name = "OpenRecentItem"
        '
        'FavoritesItem
        '
        Me.FavoritesItem.Name = "FavoritesItem"
        '
        'CurrentsItem
        '
        Me.CurrentsItem.Name = "CurrentsItem"
        '
        'FirstSeparator
        '
        Me.FirstSeparator.Name = "FirstSeparator"
        '
        'SaveItem
        '
        Me.SaveItem.Name = "SaveItem"
        '
        'PrintItem
        '
        Me.PrintItem.Name = "PrintItem"
        '
        'ExportItem
        '
        Me.ExportItem.Name = "ExportItem"
        '
        'SecondSeparator
        '
        Me.SecondSeparator.Name = "SecondSeparator"
        '
        'ViewMenu
        '
        Me.ViewMenu.Name = "ViewMenu"
        '
        'ZoomInItem
        '
        Me.ZoomInItem.Name = "ZoomInItem"
        '
        'ZoomOutItem
        '
        Me.ZoomOutItem.Name = "ZoomOutItem"
        '
        'ThirdSeparator
        '
        Me.ThirdSeparator.Name = "ThirdSeparator"
        '
        'FitWidthItem
        '
        Me.FitWidthItem.Name = "FitWidthItem"
        '
        'FitPageItem
        '
        Me.FitPageItem.Name = "FitPageItem"
        '
        'ActualSizeItem
        '
        Me.ActualSizeItem.Name = "ActualSizeItem"
        '
        'FourthSeparator
        '
        Me.FourthSeparator.Name = "FourthSeparator"
        '
        'HelpItem
        '
        Me.HelpItem.Name = "HelpItem"
        '
        'AboutItem
        '
        Me.AboutItem.Name = "AboutItem"
        '
        'FifthSeparator
        '
        Me.FifthSeparator.Name = "FifthSeparator"
        '
        'ExitItem
        '
        Me.ExitItem.Name = "ExitItem"
        '
        'UndoItem
        '
        Me.UndoItem.Name = "UndoItem"
        '
        'EditMenu
        '
        Me.EditMenu.Name = "EditMenu"
        '
        'CopyItem
        '
        Me.CopyItem.Name = "CopyItem"
        '
        'PasteItem
        '
        Me.PasteItem.Name = "PasteItem"
        '
        'SixthSeparator
        '
        Me.SixthSeparator.Name = "SixthSeparator"
        '
        'SelectAllItem
        '
        Me.SelectAllItem.Name = "SelectAllItem"
        '
        'FindItem
        '
        Me.FindItem.Name = "FindItem"
        '
        'SeventhSeparator
        '
        Me.SeventhSeparator.Name = "SeventhSeparator"
        '
        'ToolsMenu
        '
        Me.ToolsMenu.Name = "ToolsMenu"
        '
        'OutputMenuItem
        '
        Me.OutputMenuItem.Name = "OutputMenuItem"
        '
        'MainPanel
        '
        Me.MainPanel.Name = "MainPanel"
        '
        'ClearButton
        '
        Me.ClearButton.Name = "ClearButton"
        '
        'ExportButton
        '
        Me.ExportButton.Name = "ExportButton"
        '
        'RefreshButton
        '
        Me.RefreshButton.Name = "RefreshButton"
        '
        'CloseButton
        '
        Me.CloseButton.Name = "CloseButton"
        '
        'HelpButton
        '
        Me.HelpButton.Name = "HelpButton"
        '
        'MainSplitter
        '
        Me.MainSplitter.Name = "MainSplitter"
        '
        'PageTree
        '
        Me.PageTree.Name = "PageTree"
        '
        'Ruler
        '
        Me.Ruler.Name = "Ruler"
        '
        'ZoomButton
        '
        Me.ZoomButton.Name = "ZoomButton"
        '
        'ZoomTrackBar
        '
        Me.ZoomTrackBar.Name = "ZoomTrackBar"
        Me.ZoomTrackBar.Minimum = 100
        Me.ZoomTrackBar.Maximum = 1900
        Me.ZoomTrackBar.Value = 1000
        '
        'ToolPanel
        '
        Me.ToolPanel.Controls.Add(Me.TitleLabel)
        Me.ToolPanel.Controls.Add(Me.PanelFour)
        Me.ToolPanel.Name = "ToolPanel"
        '
        'NavButton
        '
        Me.NavButton.Name = "NavButton"
        '
        'SettingsButton
        '
        Me.SettingsButton.Name = "SettingsButton"
        '
        'FooterPanel
        '
        Me.FooterPanel.Name = "FooterPanel"
        '
        'ApplyButton
        '
        Me.ApplyButton.Name = "ApplyButton"
        '
        'StatusLabel
        '
        Me.StatusLabel.Name = "StatusLabel"
        '
        'CancelButton
        '
        Me.CancelButton.Name = "CancelButton"
        '
        'OkButton
        '
        Me.OkButton.Name = "OkButton"
        '
        'BrowseButton
        '
        Me.BrowseButton.Name = "BrowseButton"
        '
        'InfoButton
        '
        Me.InfoButton.Name = "InfoButton"
        '
        'FormatComboBox
        '
        Me.FormatComboBox.Name = "FormatComboBox"
        '
        'TitleLabel
        '
        Me.TitleLabel.Name = "TitleLabel"
        '
        'textControl1
        '
        Me.textControl1.Name = "textControl1"
        Me.textControl1.ContextMenuStrip = Me.ContextMenuStrip1
        '
        'SaveMenuItem
        '
        Me.SaveMenuItem.Name = "SaveMenuItem"
        '
        'PrintMenuItem
        '
        Me.PrintMenuItem.Name = "PrintMenuItem"
        '
        'ExportMenuItem
        '
        Me.ExportMenuItem.Name = "ExportMenuItem"
        '
        'PrintPreviewMenuItem
        '
        Me.PrintPreviewMenuItem.Name = "PrintPreviewMenuItem"
        '
        'RecentButton
        '
        Me.RecentButton.Name = "RecentButton"
        '
        'FavoritesButton
        '
        Me.FavoritesButton.Name = "FavoritesButton"
        '
        'NewButton
        '
        Me.NewButton.Name = "NewButton"
        '
        'PageContextMenu
        '
        Me.PageContextMenu.Name = "PageContextMenu"
        Me.PageContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ZoomMenuItem, Me.CopyMenuItem, Me.ViewMenuItem, Me.HelpMenuItem, Me.MenuItem15, Me.MenuItem16})
        '
        'ZoomMenuItem
        '
        Me.ZoomMenuItem.Name = "ZoomMenuItem"
        '
        'ViewMenuItem
        '
        Me.ViewMenuItem.Name = "ViewMenuItem"
        '
        'HelpMenuItem
        '
        Me.HelpMenuItem.Name = "HelpMenuItem"
        '
        'CopyMenuItem
        '
        Me.CopyMenuItem.Name = "CopyMenuItem"
        '
        'NewButtonOrange
        '
        Me.NewButtonOrange.Name = "NewButtonOrange"
        '
        'AutoFitCheckBox
        '
        Me.AutoFitCheckBox.Name = "AutoFitCheckBox"
        '
        'CloseMenuItem
        '
        Me.CloseMenuItem.Name = "CloseMenuItem"
        '
        'BackButton
        '
        Me.BackButton.Name = "BackButton"
        '
        'UndoMenuItem
        '
        Me.UndoMenuItem.Name = "UndoMenuItem"
        '
        'ToolPanel2
        '
        Me.ToolPanel2.Name = "ToolPanel2"
        '
        'StatusPanel
        '
        Me.StatusPanel.Name = "StatusPanel"
        '
        'LeftPanel
        '
        Me.LeftPanel.Name = "LeftPanel"
        '
        'RightPanel
        '
        Me.RightPanel.Name = "RightPanel"
        '
        'HeaderPanel
        '
        Me.HeaderPanel.Name = "HeaderPanel"
        '
        'FooterPanel2
        '
        Me.FooterPanel2.Name = "FooterPanel2"
        '
        'ContentPanel
        '
        Me.ContentPanel.Name = "ContentPanel"
        '
        'PreviewPanel
        '
        Me.PreviewPanel.Name = "PreviewPanel"
        '
        'ThumbnailPanel
        '
        Me.ThumbnailPanel.Name = "ThumbnailPanel"
        '
        'LogoPictureBox
        '
        Me.LogoPictureBox.Name = "LogoPictureBox"
        '
        'SidePanel
        '
        Me.SidePanel.Name = "SidePanel"
        '
        'TopPanel
        '
        Me.TopPanel.Name = "TopPanel"
        '
        'BottomPanel
        '
        Me.BottomPanel.Name = "BottomPanel"
        '
        'FormPanel
        '
        Me.FormPanel.Name = "FormPanel"
        '
        'DetailPanel
        '
        Me.DetailPanel.Name = "DetailPanel"
        '
        'PrintAllMenuItem
        '
        Me.PrintAllMenuItem.Name = "PrintAllMenuItem"
        '
        'SettingsMenuItem
        '
        Me.SettingsMenuItem.Name = "SettingsMenuItem"
        '
        'CurrentButton
        '
        Me.CurrentButton.Name = "CurrentButton"
        '
        'viewLabel
        '
        Me.viewLabel.Name = "viewLabel"
        '
        'statusStrip
        '
        Me.statusStrip.Name = "statusStrip"
        '
        'viewPanel
        '
        Me.viewPanel.Name = "viewPanel"
        '
        'pagePanel
        '
        Me.pagePanel.Name = "pagePanel"
        '
        'fitPanel
        '
        Me.fitPanel.Name = "fitPanel"
        '
        'Menu_Help
        '
        Me.Menu_Help.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Help_OutputHelp, Me.MenuItemThree2, Me.Menu_Help_MoreHelp, Me.Menu_Help_Support, Me.Menu_Help_Citation, Me.Menu_Help_About, Me.Menu_Help_LicenseKey, Me.Menu_Help_Updates, Me.Menu_Help_PurchaseInfo, Me.menuHelpContactUs, Me.Menu_Help_DemoVideo, Me.Menu_Help_FeaturesVideo, Me.menuHelpVideosOutputWindow, Me.menuHelpVideosGettingStarted, Me.menuHelpVideosAllVideos, Me.menuHelpGettingStartedWindow, Me.Menu_Help_ContactUs, Me.Menu_Help_Videos_OutputWindow, Me.Menu_Help_Videos_GettingStarted, Me.Menu_Help_Videos_AllVideos, Me.Menu_Help_GettingStartedWindow, Me.Menu_Help_SeeExamples})
        Me.Menu_Help.Name = "Menu_Help"
        '
        'Menu_Help_OutputHelp
        '
        Me.Menu_Help_OutputHelp.Name = "Menu_Help_OutputHelp"
        '
        'Menu_Help_MoreHelp
        '
        Me.Menu_Help_MoreHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Help_MoreHelp_QuickStart, Me.Menu_Help_MoreHelp_References})
        Me.Menu_Help_MoreHelp.Name = "Menu_Help_MoreHelp"
        '
        'Menu_Help_MoreHelp_QuickStart
        '
        Me.Menu_Help_MoreHelp_QuickStart.Name = "Menu_Help_MoreHelp_QuickStart"
        '
        'Menu_Help_MoreHelp_References
        '
        Me.Menu_Help_MoreHelp_References.Name = "Menu_Help_MoreHelp_References"
        '
        'separator51
        '
        Me.separator51.Name = "separator51"
        '
        'Menu_Help_Support
        '
        Me.Menu_Help_Support.Name = "Menu_Help_Support"
        '
        'Menu_Help_Citation
        '
        Me.Menu_Help_Citation.Name = "Menu_Help_Citation"
        '
        'Menu_Help_About
        '
        Me.Menu_Help_About.Name = "Menu_Help_About"
        '
        'separatorMenuItem4
        '
        Me.separatorMenuItem4.Name = "separatorMenuItem4"
        '
        'Menu_Help_LicenseKey
        '
        Me.Menu_Help_LicenseKey.Name = "Menu_Help_LicenseKey"
        '
        'Menu_Help_Updates
        '
        Me.Menu_Help_Updates.Name = "Menu_Help_Updates"
        '
        'Menu_Help_PurchaseInfo
        '
        Me.Menu_Help_PurchaseInfo.Name = "Menu_Help_PurchaseInfo"
        '
        'menuWindow
        '
        Me.menuWindow.Name = "menuWindow"
        '
        'Menu_Window_PASSHome
        '
        Me.Menu_Window_PASSHome.Name = "Menu_Window_PASSHome"
        '
        'separatorMenuItem5
        '
        Me.separatorMenuItem5.Name = "separatorMenuItem5"
        '
        'Menu_Window_Output
        '
        Me.Menu_Window_Output.Name = "Menu_Window_Output"
        '
        'Menu_Window_OutputGallery
        '
        Me.Menu_Window_OutputGallery.Name = "Menu_Window_OutputGallery"
        '
        'Menu_Window_Spreadsheet
        '
        Me.Menu_Window_Spreadsheet.Name = "Menu_Window_Spreadsheet"
        '
        'Menu_Window_Separator2
        '
        Me.Menu_Window_Separator2.Name = "Menu_Window_Separator2"
        '
        'Menu_Window_OutputSaved1
        '
        Me.Menu_Window_OutputSaved1.Name = "Menu_Window_OutputSaved1"
        '
        'Menu_Window_OutputSaved2
        '
        Me.Menu_Window_OutputSaved2.Name = "Menu_Window_OutputSaved2"
        '
        'Menu_Window_OutputSaved3
        '
        Me.Menu_Window_OutputSaved3.Name = "Menu_Window_OutputSaved3"
        '
        'Menu_Window_OutputSaved4
        '
        Me.Menu_Window_OutputSaved4.Name = "Menu_Window_OutputSaved4"
        '
        'Menu_Window_OutputSaved5
        '
        Me.Menu_Window_OutputSaved5.Name = "Menu_Window_OutputSaved5"
        '
        'separator54
        '
        Me.separator54.Name = "separator54"
        '
        'Menu_Window_Favorites
        '
        Me.Menu_Window_Favorites.Name = "Menu_Window_Favorites"
        '
        'Menu_Window_Recent
        '
        Me.Menu_Window_Recent.Name = "Menu_Window_Recent"
        '
        'Menu_Window_Separator
        '
        Me.Menu_Window_Separator.Name = "Menu_Window_Separator"
        '
        'Menu_Window_Last1
        '
        Me.Menu_Window_Last1.Name = "Menu_Window_Last1"
        '
        'Menu_Window_Last2
        '
        Me.Menu_Window_Last2.Name = "Menu_Window_Last2"
        '
        'Menu_Window_Last3
        '
        Me.Menu_Window_Last3.Name = "Menu_Window_Last3"
        '
        'Menu_Window_Last4
        '
        Me.Menu_Window_Last4.Name = "Menu_Window_Last4"
        '
        'Menu_Window_Last5
        '
        Me.Menu_Window_Last5.Name = "Menu_Window_Last5"
        '
        'Menu_Window_Last6
        '
        Me.Menu_Window_Last6.Name = "Menu_Window_Last6"
        '
        'menuHelpContactUs
        '
        Me.menuHelpContactUs.Name = "menuHelpContactUs"
        '
        'separatorMenuItem2
        '
        Me.separatorMenuItem2.Name = "separatorMenuItem2"
        '
        'separatorBeforeExpandTreeview
        '
        Me.separatorBeforeExpandTreeview.Name = "separatorBeforeExpandTreeview"
        '
        'separatorMenuItem7
        '
        Me.separatorMenuItem7.Name = "separatorMenuItem7"
        '
        'separatorMenuItem9
        '
        Me.separatorMenuItem9.Name = "separatorMenuItem9"
        '
        'menuEditFont
        '
        Me.menuEditFont.Name = "menuEditFont"
        '
        'separatorMenuItem10
        '
        Me.separatorMenuItem10.Name = "separatorMenuItem10"
        '
        'separator4
        '
        Me.separator4.Name = "separator4"
        '
        'separator6
        '
        Me.separator6.Name = "separator6"
        '
        'separatorMenuItem8
        '
        Me.separatorMenuItem8.Name = "separatorMenuItem8"
        '
        'separatorMenuItem11
        '
        Me.separatorMenuItem11.Name = "separatorMenuItem11"
        '
        'separator3
        '
        Me.separator3.Name = "separator3"
        '
        'separator7
        '
        Me.separator7.Name = "separator7"
        '
        'separator8
        '
        Me.separator8.Name = "separator8"
        '
        'separator9
        '
        Me.separator9.Name = "separator9"
        '
        'contextMenuEditDelete
        '
        Me.contextMenuEditDelete.Name = "contextMenuEditDelete"
        '
        'separator10
        '
        Me.separator10.Name = "separator10"
        '
        'contextMenuEditFind
        '
        Me.contextMenuEditFind.Name = "contextMenuEditFind"
        '
        'separatorMenuItem12
        '
        Me.separatorMenuItem12.Name = "separatorMenuItem12"
        '
        'Menu_Tools
        '
        Me.Menu_Tools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Tools_Calculators, Me.P_072_ProbCalc, Me.P_138_ChiSquareESCalc, Me.P_144_ORPropCalc, Me.P_137_SDCalc, Me.menuToolsSurvParmConvTool, Me.Menu_Tools_Macros, Me.P_200_MacroHome, Me.Menu_Tools_Data, Me.menuToolsBoxCoxTransformation, Me.P_260_DataMerge, Me.P_093_DataReport, Me.P_023_DataScreening, Me.menuToolsGrubbsTest, Me.P_287_DataSim, Me.menuToolsDataMatching, Me.P_299_DataMatchGreedy, Me.P_297_DataMatchOptimal, Me.P_298_PropensityStrat, Me.menuToolsDescStatSumList, Me.menuToolsClustRand, Me.P_184_TimeCalc_2, Me.menuToolsRandomSampling, Me.P_511_RandLists_3, Me.P_139_SurvParmConvTool_1, Me.Menu_Tools_BoxCoxTransformation, Me.P_300_BoxCoxSingle3, Me.P_301_BoxCoxMultiGroup3, Me.P_302_BoxCoxLinReg3, Me.P_311_GrubbsTest1c, Me.Menu_Tools_DataMatching, Me.P_397_DescStatSumList2, Me.Menu_Tools_ClustRand, Me.P_424_ClustMeans_2, Me.P_425_ClustProps_2, Me.P_426_ClustRates_2, Me.Menu_Tools_RandomSampling, Me.P_512_SRS_2, Me.P_513_StratRS_2, Me.P_514_SRSGroup_2, Me.P_515_StratRSGroup_2, Me.P_537_ExportToR, Me.P_140_DataEntrySearch_3})
        Me.Menu_Tools.Name = "Menu_Tools"
        '
        'Menu_Tools_Calculators
        '
        Me.Menu_Tools_Calculators.Name = "Menu_Tools_Calculators"
        '
        'P_072_ProbCalc
        '
        Me.P_072_ProbCalc.Name = "P_072_ProbCalc"
        '
        'separatorMenuItem71
        '
        Me.separatorMenuItem71.Name = "separatorMenuItem71"
        '
        'P_138_ChiSquareESCalc
        '
        Me.P_138_ChiSquareESCalc.Name = "P_138_ChiSquareESCalc"
        '
        'P_144_ORPropCalc
        '
        Me.P_144_ORPropCalc.Name = "P_144_ORPropCalc"
        '
        'P_137_SDCalc
        '
        Me.P_137_SDCalc.Name = "P_137_SDCalc"
        '
        'menuToolsSurvParmConvTool
        '
        Me.menuToolsSurvParmConvTool.Name = "menuToolsSurvParmConvTool"
        '
        'Menu_Tools_Macros
        '
        Me.Menu_Tools_Macros.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Tools_Macros_Play})
        Me.Menu_Tools_Macros.Name = "Menu_Tools_Macros"
        '
        'P_200_MacroHome
        '
        Me.P_200_MacroHome.Name = "P_200_MacroHome"
        '
        'Menu_Tools_Macros_Play
        '
        Me.Menu_Tools_Macros_Play.Name = "Menu_Tools_Macros_Play"
        '
        'helpPanel
        '
        Me.helpPanel.Name = "helpPanel"
        '
        'showHideToolbarButton
        '
        Me.showHideToolbarButton.Name = "showHideToolbarButton"
        '
        'helpVideosButton
        '
        Me.helpVideosButton.Name = "helpVideosButton"
        '
        'Menu_Help_DemoVideo
        '
        Me.Menu_Help_DemoVideo.Name = "Menu_Help_DemoVideo"
        '
        'Menu_Help_FeaturesVideo
        '
        Me.Menu_Help_FeaturesVideo.Name = "Menu_Help_FeaturesVideo"
        '
        'separator47
        '
        Me.separator47.Name = "separator47"
        '
        'separatorMenuItem3
        '
        Me.separatorMenuItem3.Name = "separatorMenuItem3"
        '
        'menuHelpVideosOutputWindow
        '
        Me.menuHelpVideosOutputWindow.Name = "menuHelpVideosOutputWindow"
        '
        'menuHelpVideosGettingStarted
        '
        Me.menuHelpVideosGettingStarted.Name = "menuHelpVideosGettingStarted"
        '
        'separator49
        '
        Me.separator49.Name = "separator49"
        '
        'menuHelpVideosAllVideos
        '
        Me.menuHelpVideosAllVideos.Name = "menuHelpVideosAllVideos"
        '
        'menuHelpGettingStartedWindow
        '
        Me.menuHelpGettingStartedWindow.Name = "menuHelpGettingStartedWindow"
        '
        'purchaseButton
        '
        Me.purchaseButton.Name = "purchaseButton"
        '
        'Menu_Tools_Data
        '
        Me.Menu_Tools_Data.Name = "Menu_Tools_Data"
        '
        'menuToolsBoxCoxTransformation
        '
        Me.menuToolsBoxCoxTransformation.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuToolsBoxCoxSingle, Me.menuToolsBoxCoxMultiGroup, Me.menuToolsBoxCoxLinReg})
        Me.menuToolsBoxCoxTransformation.Name = "menuToolsBoxCoxTransformation"
        '
        'menuToolsBoxCoxSingle
        '
        Me.menuToolsBoxCoxSingle.Name = "menuToolsBoxCoxSingle"
        '
        'menuToolsBoxCoxMultiGroup
        '
        Me.menuToolsBoxCoxMultiGroup.Name = "menuToolsBoxCoxMultiGroup"
        '
        'menuToolsBoxCoxLinReg
        '
        Me.menuToolsBoxCoxLinReg.Name = "menuToolsBoxCoxLinReg"
        '
        'separator33
        '
        Me.separator33.Name = "separator33"
        '
        'P_260_DataMerge
        '
        Me.P_260_DataMerge.Name = "P_260_DataMerge"
        '
        'separatorMenuItem76
        '
        Me.separatorMenuItem76.Name = "separatorMenuItem76"
        '
        'P_093_DataReport
        '
        Me.P_093_DataReport.Name = "P_093_DataReport"
        '
        'P_023_DataScreening
        '
        Me.P_023_DataScreening.Name = "P_023_DataScreening"
        '
        'menuToolsGrubbsTest
        '
        Me.menuToolsGrubbsTest.Name = "menuToolsGrubbsTest"
        '
        'separatorMenuItem72
        '
        Me.separatorMenuItem72.Name = "separatorMenuItem72"
        '
        'P_287_DataSim
        '
        Me.P_287_DataSim.Name = "P_287_DataSim"
        '
        'separatorMenuItem74
        '
        Me.separatorMenuItem74.Name = "separatorMenuItem74"
        '
        'menuToolsDataMatching
        '
        Me.menuToolsDataMatching.Name = "menuToolsDataMatching"
        '
        'P_299_DataMatchGreedy
        '
        Me.P_299_DataMatchGreedy.Name = "P_299_DataMatchGreedy"
        '
        'P_297_DataMatchOptimal
        '
        Me.P_297_DataMatchOptimal.Name = "P_297_DataMatchOptimal"
        '
        'separator157
        '
        Me.separator157.Name = "separator157"
        '
        'P_298_PropensityStrat
        '
        Me.P_298_PropensityStrat.Name = "P_298_PropensityStrat"
        '
        'separatorMenuItem77
        '
        Me.separatorMenuItem77.Name = "separatorMenuItem77"
        '
        'menuToolsDescStatSumList
        '
        Me.menuToolsDescStatSumList.Name = "menuToolsDescStatSumList"
        '
        'menuToolsClustRand
        '
        Me.menuToolsClustRand.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuToolsClustMeans, Me.menuToolsClustProps, Me.menuToolsClustRates})
        Me.menuToolsClustRand.Name = "menuToolsClustRand"
        '
        'menuToolsClustMeans
        '
        Me.menuToolsClustMeans.Name = "menuToolsClustMeans"
        '
        'menuToolsClustProps
        '
        Me.menuToolsClustProps.Name = "menuToolsClustProps"
        '
        'menuToolsClustRates
        '
        Me.menuToolsClustRates.Name = "menuToolsClustRates"
        '
        'separator153
        '
        Me.separator153.Name = "separator153"
        '
        'P_184_TimeCalc_2
        '
        Me.P_184_TimeCalc_2.Name = "P_184_TimeCalc_2"
        '
        'separator163
        '
        Me.separator163.Name = "separator163"
        '
        'menuToolsRandomSampling
        '
        Me.menuToolsRandomSampling.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuToolsSrs, Me.menuToolsStratRs, Me.menuToolsSrsGroup, Me.menuToolsStratRsGroup})
        Me.menuToolsRandomSampling.Name = "menuToolsRandomSampling"
        '
        'menuToolsSrs
        '
        Me.menuToolsSrs.Name = "menuToolsSrs"
        '
        'menuToolsStratRs
        '
        Me.menuToolsStratRs.Name = "menuToolsStratRs"
        '
        'separator164
        '
        Me.separator164.Name = "separator164"
        '
        'menuToolsSrsGroup
        '
        Me.menuToolsSrsGroup.Name = "menuToolsSrsGroup"
        '
        'menuToolsStratRsGroup
        '
        Me.menuToolsStratRsGroup.Name = "menuToolsStratRsGroup"
        '
        'P_511_RandLists_3
        '
        Me.P_511_RandLists_3.Name = "P_511_RandLists_3"
        '
        'menuStrip1
        '
        Me.menuStrip1.Name = "menuStrip1"
        '
        'Menu_File
        '
        Me.Menu_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CloseMenuItem, Me.Menu_File_Open_SavedSessions, Me.OutputMenuItem, Me.Separator04, Me.OpenRecentItem, Me.FavoritesItem, Me.Menu_File_SaveAs_ExistingSession, Me.CurrentsItem, Me.SaveItem, Me.PrintItem, Me.ExportItem, Me.MenuItem17, Me.MenuItem18, Me.MenuItem04, Me.MenuItem05, Me.MenuItemEight, Me.MenuItem01, Me.MenuItem02, Me.MenuItem03, Me.Menu_File_Exit, Me.menuFileExit, Me.Menu_Files_MoveTo})
        Me.Menu_File.Name = "Menu_File"
        '
        'menuItem6
        '
        Me.menuItem6.Name = "menuItem6"
        '
        'menuItem10
        '
        Me.menuItem10.Name = "menuItem10"
        '
        'Menu_Edit
        '
        Me.Menu_Edit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ZoomInItem, Me.ZoomOutItem, Me.FitWidthItem, Me.FitPageItem, Me.ActualSizeItem, Me.Menu_Edit_Paste_PasteSpecial, Me.HelpItem, Me.AboutItem, Me.ExitItem, Me.UndoItem, Me.PrintPreviewMenuItem, Me.menuEditFont, Me.Menu_Edit_Font, Me.Separator07, Me.MenuItem06})
        Me.Menu_Edit.Name = "Menu_Edit"
        '
        'menuItem4
        '
        Me.menuItem4.Name = "menuItem4"
        '
        'menuItem9
        '
        Me.menuItem9.Name = "menuItem9"
        '
        'menuItem13
        '
        Me.menuItem13.Name = "menuItem13"
        '
        'Menu_View
        '
        Me.Menu_View.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyItem, Me.PasteItem, Me.SelectAllItem, Me.FindItem, Me.UndoMenuItem, Me.ExportMenuItem, Me.SeparatorSix, Me.MenuItemSix2, Me.MenuItemSeven, Me.Menu_View_Zoom, Me.PrintAllMenuItem, Me.SettingsMenuItem, Me.MenuItemTwo2, Me.SixthSeparator, Me.SaveMenuItem, Me.PrintMenuItem})
        Me.Menu_View.Name = "Menu_View"
        '
        'menuItem8
        '
        Me.menuItem8.Name = "menuItem8"
        '
        'menuItem19
        '
        Me.menuItem19.Name = "menuItem19"
        '
        'Menu_View_Zoom
        '
        Me.Menu_View_Zoom.Name = "Menu_View_Zoom"
        Me.Menu_View_Zoom.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_View_Zoom_25, Me.Menu_View_Zoom_50, Me.Menu_View_Zoom_75, Me.Menu_View_Zoom_100, Me.Menu_View_Zoom_125, Me.Menu_View_Zoom_150, Me.Menu_View_Zoom_200})
        '
        'Menu_View_Zoom_25
        '
        Me.Menu_View_Zoom_25.Name = "Menu_View_Zoom_25"
        '
        'Menu_View_Zoom_50
        '
        Me.Menu_View_Zoom_50.Name = "Menu_View_Zoom_50"
        '
        'Menu_View_Zoom_75
        '
        Me.Menu_View_Zoom_75.Name = "Menu_View_Zoom_75"
        '
        'Menu_View_Zoom_100
        '
        Me.Menu_View_Zoom_100.Name = "Menu_View_Zoom_100"
        '
        'Menu_View_Zoom_125
        '
        Me.Menu_View_Zoom_125.Name = "Menu_View_Zoom_125"
        '
        'Menu_View_Zoom_150
        '
        Me.Menu_View_Zoom_150.Name = "Menu_View_Zoom_150"
        '
        'Menu_View_Zoom_200
        '
        Me.Menu_View_Zoom_200.Name = "Menu_View_Zoom_200"
        '
        'toolStripMenuItem1
        '
        Me.toolStripMenuItem1.Name = "toolStripMenuItem1"
        '
        'Menu_File_Exit
        '
        Me.Menu_File_Exit.Name = "Menu_File_Exit"
        '
        'ContextMenu_Edit
        '
        Me.ContextMenu_Edit.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.contextMenuEditDelete, Me.contextMenuEditFind, Me.ContextMenu_Edit_Delete, Me.ContextMenu_Edit_Find})
        Me.ContextMenu_Edit.Name = "ContextMenu_Edit"
        '
        'ContextMenu_Edit_Cut
        '
        Me.ContextMenu_Edit_Cut.Name = "ContextMenu_Edit_Cut"
        '
        'ContextMenu_Edit_Copy
        '
        Me.ContextMenu_Edit_Copy.Name = "ContextMenu_Edit_Copy"
        '
        'ContextMenu_Edit_Paste
        '
        Me.ContextMenu_Edit_Paste.Name = "ContextMenu_Edit_Paste"
        '
        'ToolBarPanel
        '
        Me.ToolBarPanel.Name = "ToolBarPanel"
        '
        'SaveButton
        '
        Me.SaveButton.Name = "SaveButton"
        '
        'PrintButton
        '
        Me.PrintButton.Name = "PrintButton"
        '
        'FindButton
        '
        Me.FindButton.Name = "FindButton"
        '
        'NextPageButton
        '
        Me.NextPageButton.Name = "NextPageButton"
        '
        'PrevPageButton
        '
        Me.PrevPageButton.Name = "PrevPageButton"
        '
        'CopyButton
        '
        Me.CopyButton.Name = "CopyButton"
        '
        'PASSHomeButton
        '
        Me.PASSHomeButton.Name = "PASSHomeButton"
        '
        'Btn_Spreadsheet
        '
        Me.Btn_Spreadsheet.Name = "Btn_Spreadsheet"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'TreeView1
        '
        Me.TreeView1.Name = "TreeView1"
        '
        'rulerBar1
        '
        Me.rulerBar1.Name = "rulerBar1"
        '
        'ShowBookmarksButton
        '
        Me.ShowBookmarksButton.Name = "ShowBookmarksButton"
        '
        'TrackBar1
        '
        Me.TrackBar1.Name = "TrackBar1"
        '
        'StatusBarPanel
        '
        Me.StatusBarPanel.Name = "StatusBarPanel"
        '
        'ZoomMinusButton
        '
        Me.ZoomMinusButton.Name = "ZoomMinusButton"
        '
        'ZoomPlusButton
        '
        Me.ZoomPlusButton.Name = "ZoomPlusButton"
        '
        'Panel9
        '
        Me.Panel9.Name = "Panel9"
        '
        'ExpandOutNavButton
        '
        Me.ExpandOutNavButton.Name = "ExpandOutNavButton"
        '
        'Label7
        '
        Me.Label7.Name = "Label7"
        '
        'CollapseOutNavButton
        '
        Me.CollapseOutNavButton.Name = "CollapseOutNavButton"
        '
        'CloseOutNavButton
        '
        Me.CloseOutNavButton.Name = "CloseOutNavButton"
        '
        'FillWindowButton2
        '
        Me.FillWindowButton2.Name = "FillWindowButton2"
        '
        'DontFillWindowButton
        '
        Me.DontFillWindowButton.Name = "DontFillWindowButton"
        '
        'ZoomPercentBox1
        '
        Me.ZoomPercentBox1.Name = "ZoomPercentBox1"
        '
        'PageLabel
        '
        Me.PageLabel.Name = "PageLabel"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        '
        'FillWindowBothButton
        '
        Me.FillWindowBothButton.Name = "FillWindowBothButton"
        '
        'SendtoCollectionButton
        '
        Me.SendtoCollectionButton.Name = "SendtoCollectionButton"
        '
        'AutoAddChkBox
        '
        Me.AutoAddChkBox.Name = "AutoAddChkBox"
        '
        'OutputWindowButton
        '
        Me.OutputWindowButton.Name = "OutputWindowButton"
        '
        'Panel12
        '
        Me.Panel12.Name = "Panel12"
        '
        'Panel_SeparatorTop
        '
        Me.Panel_SeparatorTop.Name = "Panel_SeparatorTop"
        '
        'PanelNC224
        '
        Me.PanelNC224.Name = "PanelNC224"
        '
        'Panel13
        '
        Me.Panel13.Name = "Panel13"
        '
        'Panel17
        '
        Me.Panel17.Name = "Panel17"
        '
        'Panel16
        '
        Me.Panel16.Name = "Panel16"
        '
        'Panel15
        '
        Me.Panel15.Name = "Panel15"
        '
        'Panel14
        '
        Me.Panel14.Name = "Panel14"
        '
        'PanelNavPane
        '
        Me.PanelNavPane.Name = "PanelNavPane"
        '
        'PictureBox1
        '
        Me.PictureBox1.Name = "PictureBox1"
        '
        'Panel1
        '
        Me.Panel1.Name = "Panel1"
        '
        'Panel27
        '
        Me.Panel27.Name = "Panel27"
        '
        'Panel28
        '
        Me.Panel28.Name = "Panel28"
        '
        'Panel2
        '
        Me.Panel2.Name = "Panel2"
        '
        'Panel3
        '
        Me.Panel3.Name = "Panel3"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'Panel10
        '
        Me.Panel10.Name = "Panel10"
        '
        'ProgressPanel
        '
        Me.ProgressPanel.Name = "ProgressPanel"
        '
        'ViewPageLayoutButton
        '
        Me.ViewPageLayoutButton.Name = "ViewPageLayoutButton"
        '
        'ViewContinuousButton
        '
        Me.ViewContinuousButton.Name = "ViewContinuousButton"
        '
        'LabelNC1
        '
        Me.LabelNC1.Name = "LabelNC1"
        '
        'LabelView
        '
        Me.LabelView.Name = "LabelView"
        '
        'TreeProgressLabel
        '
        Me.TreeProgressLabel.Name = "TreeProgressLabel"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'Panel_View
        '
        Me.Panel_View.Name = "Panel_View"
        '
        'Panel_Page
        '
        Me.Panel_Page.Name = "Panel_Page"
        '
        'PanelNC4
        '
        Me.PanelNC4.Name = "PanelNC4"
        '
        'Panel_Fit
        '
        Me.Panel_Fit.Name = "Panel_Fit"
        '
        'Label1
        '
        Me.Label1.Name = "Label1"
        '
        'ToolStripSeparator51
        '
        Me.ToolStripSeparator51.Name = "ToolStripSeparator51"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        '
        'Menu_Window
        '
        Me.Menu_Window.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Window_PASSHome, Me.Menu_Window_Output, Me.Menu_Window_OutputGallery, Me.Menu_Window_Spreadsheet, Me.Menu_Window_Separator2, Me.Menu_Window_OutputSaved1, Me.Menu_Window_OutputSaved2, Me.Menu_Window_OutputSaved3, Me.Menu_Window_OutputSaved4, Me.Menu_Window_OutputSaved5, Me.Menu_Window_Favorites, Me.Menu_Window_Recent, Me.Menu_Window_Separator, Me.Menu_Window_Last1, Me.Menu_Window_Last2, Me.Menu_Window_Last3, Me.Menu_Window_Last4, Me.Menu_Window_Last5, Me.Menu_Window_Last6, Me.Menu_Window_Window_Window_Forget})
        Me.Menu_Window.Name = "Menu_Window"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        '
        'ToolStripSeparator54
        '
        Me.ToolStripSeparator54.Name = "ToolStripSeparator54"
        '
        'Menu_Help_ContactUs
        '
        Me.Menu_Help_ContactUs.Name = "Menu_Help_ContactUs"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        '
        'LabelNC2
        '
        Me.LabelNC2.Name = "LabelNC2"
        '
        'OutputCollectionButton
        '
        Me.OutputCollectionButton.Name = "OutputCollectionButton"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        '
        'Menu_Edit_Font
        '
        Me.Menu_Edit_Font.Name = "Menu_Edit_Font"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        '
        'PanelNC1
        '
        Me.PanelNC1.Name = "PanelNC1"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        '
        'ContextMenu_Edit_Delete
        '
        Me.ContextMenu_Edit_Delete.Name = "ContextMenu_Edit_Delete"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        '
        'ContextMenu_Edit_Find
        '
        Me.ContextMenu_Edit_Find.Name = "ContextMenu_Edit_Find"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        '
        'PanelNC2
        '
        Me.PanelNC2.Name = "PanelNC2"
        '
        'ToolStripMenuItem71
        '
        Me.ToolStripMenuItem71.Name = "ToolStripMenuItem71"
        '
        'P_139_SurvParmConvTool_1
        '
        Me.P_139_SurvParmConvTool_1.Name = "P_139_SurvParmConvTool_1"
        '
        'Panel_Help
        '
        Me.Panel_Help.Name = "Panel_Help"
        '
        'Btn_ShowHideToolbar
        '
        Me.Btn_ShowHideToolbar.Name = "Btn_ShowHideToolbar"
        '
        'Btn_Help
        '
        Me.Btn_Help.Name = "Btn_Help"
        '
        'Btn_HelpVideos
        '
        Me.Btn_HelpVideos.Name = "Btn_HelpVideos"
        '
        'ToolStripSeparator47
        '
        Me.ToolStripSeparator47.Name = "ToolStripSeparator47"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        '
        'Menu_Help_Videos_OutputWindow
        '
        Me.Menu_Help_Videos_OutputWindow.Name = "Menu_Help_Videos_OutputWindow"
        '
        'Menu_Help_Videos_GettingStarted
        '
        Me.Menu_Help_Videos_GettingStarted.Name = "Menu_Help_Videos_GettingStarted"
        '
        'ToolStripSeparator49
        '
        Me.ToolStripSeparator49.Name = "ToolStripSeparator49"
        '
        'Menu_Help_Videos_AllVideos
        '
        Me.Menu_Help_Videos_AllVideos.Name = "Menu_Help_Videos_AllVideos"
        '
        'Menu_Help_GettingStartedWindow
        '
        Me.Menu_Help_GettingStartedWindow.Name = "Menu_Help_GettingStartedWindow"
        '
        'Btn_Purchase
        '
        Me.Btn_Purchase.Name = "Btn_Purchase"
        '
        'Menu_Tools_BoxCoxTransformation
        '
        Me.Menu_Tools_BoxCoxTransformation.Name = "Menu_Tools_BoxCoxTransformation"
        '
        'P_300_BoxCoxSingle3
        '
        Me.P_300_BoxCoxSingle3.Name = "P_300_BoxCoxSingle3"
        '
        'P_301_BoxCoxMultiGroup3
        '
        Me.P_301_BoxCoxMultiGroup3.Name = "P_301_BoxCoxMultiGroup3"
        '
        'P_302_BoxCoxLinReg3
        '
        Me.P_302_BoxCoxLinReg3.Name = "P_302_BoxCoxLinReg3"
        '
        'ToolStripSeparator33
        '
        Me.ToolStripSeparator33.Name = "ToolStripSeparator33"
        '
        'ToolStripMenuItem76
        '
        Me.ToolStripMenuItem76.Name = "ToolStripMenuItem76"
        '
        'P_311_GrubbsTest1c
        '
        Me.P_311_GrubbsTest1c.Name = "P_311_GrubbsTest1c"
        '
        'ToolStripMenuItem72
        '
        Me.ToolStripMenuItem72.Name = "ToolStripMenuItem72"
        '
        'ToolStripMenuItem74
        '
        Me.ToolStripMenuItem74.Name = "ToolStripMenuItem74"
        '
        'Menu_Tools_DataMatching
        '
        Me.Menu_Tools_DataMatching.Name = "Menu_Tools_DataMatching"
        '
        'ToolStripSeparator157
        '
        Me.ToolStripSeparator157.Name = "ToolStripSeparator157"
        '
        'ToolStripMenuItem77
        '
        Me.ToolStripMenuItem77.Name = "ToolStripMenuItem77"
        '
        'P_397_DescStatSumList2
        '
        Me.P_397_DescStatSumList2.Name = "P_397_DescStatSumList2"
        '
        'Menu_Tools_ClustRand
        '
        Me.Menu_Tools_ClustRand.Name = "Menu_Tools_ClustRand"
        '
        'P_424_ClustMeans_2
        '
        Me.P_424_ClustMeans_2.Name = "P_424_ClustMeans_2"
        '
        'P_425_ClustProps_2
        '
        Me.P_425_ClustProps_2.Name = "P_425_ClustProps_2"
        '
        'P_426_ClustRates_2
        '
        Me.P_426_ClustRates_2.Name = "P_426_ClustRates_2"
        '
        'ToolStripSeparator153
        '
        Me.ToolStripSeparator153.Name = "ToolStripSeparator153"
        '
        'ToolStripSeparator163
        '
        Me.ToolStripSeparator163.Name = "ToolStripSeparator163"
        '
        'Menu_Tools_RandomSampling
        '
        Me.Menu_Tools_RandomSampling.Name = "Menu_Tools_RandomSampling"
        '
        'P_512_SRS_2
        '
        Me.P_512_SRS_2.Name = "P_512_SRS_2"
        '
        'P_513_StratRS_2
        '
        Me.P_513_StratRS_2.Name = "P_513_StratRS_2"
        '
        'ToolStripSeparator164
        '
        Me.ToolStripSeparator164.Name = "ToolStripSeparator164"
        '
        'P_514_SRSGroup_2
        '
        Me.P_514_SRSGroup_2.Name = "P_514_SRSGroup_2"
        '
        'P_515_StratRSGroup_2
        '
        Me.P_515_StratRSGroup_2.Name = "P_515_StratRSGroup_2"
        '
        'PanelNC5
        '
        Me.PanelNC5.Name = "PanelNC5"
        '
        'PanelNC6
        '
        Me.PanelNC6.Name = "PanelNC6"
        '
        'PanelNC3
        '
        Me.PanelNC3.Name = "PanelNC3"
        '
        'Btn_New
        '
        Me.Btn_New.Name = "Btn_New"
        '
        'Btn_Open
        '
        Me.Btn_Open.Name = "Btn_Open"
        '
        'ToolStripMenuItem79
        '
        Me.ToolStripMenuItem79.Name = "ToolStripMenuItem79"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        '
        'P_537_ExportToR
        '
        Me.P_537_ExportToR.Name = "P_537_ExportToR"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        '
        'BtnNew
        '
        Me.BtnNew.Name = "BtnNew"
        '
        'BtnOpen
        '
        Me.BtnOpen.Name = "BtnOpen"
        '
        'Menu_Analysis
        '
        Me.Menu_Analysis.Name = "Menu_Analysis"
        '
        'AnalysisSeparator
        '
        Me.AnalysisSeparator.Name = "AnalysisSeparator"
        '
        'Menu_Graphics
        '
        Me.Menu_Graphics.Name = "Menu_Graphics"
        '
        'GraphicsSeparator
        '
        Me.GraphicsSeparator.Name = "GraphicsSeparator"
        '
        'ExportSeparator
        '
        Me.ExportSeparator.Name = "ExportSeparator"
        '
        'ExportToRMenuItem
        '
        Me.ExportToRMenuItem.Name = "ExportToRMenuItem"
        '
        'P_140_DataEntrySearch_3
        '
        Me.P_140_DataEntrySearch_3.Name = "P_140_DataEntrySearch_3"
        '
        'DataEntrySeparator
        '
        Me.DataEntrySeparator.Name = "DataEntrySeparator"
        '
        'separatorMenuFileOpenInNewWindow
        '
        Me.separatorMenuFileOpenInNewWindow.Name = "separatorMenuFileOpenInNewWindow"
        '
        'menuFileExit
        '
        Me.menuFileExit.Name = "menuFileExit"
        '
        'contextMenuEdit
        '
        Me.contextMenuEdit.Name = "contextMenuEdit"
        '
        'PanelTwo
        '
        Me.PanelTwo.Name = "PanelTwo"
        '
        'MenuItemThree2
        '
        Me.MenuItemThree2.Name = "MenuItemThree2"
        '
        'MenuItemFour2
        '
        Me.MenuItemFour2.Name = "MenuItemFour2"
        '
        'MenuItem01
        '
        Me.MenuItem01.Name = "MenuItem01"
        '
        'MenuItemEight
        '
        Me.MenuItemEight.Name = "MenuItemEight"
        '
        'MenuItem03
        '
        Me.MenuItem03.Name = "MenuItem03"
        '
        'Separator04
        '
        Me.Separator04.Name = "Separator04"
        '
        'MenuItem18
        '
        Me.MenuItem18.Name = "MenuItem18"
        '
        'MenuItem02
        '
        Me.MenuItem02.Name = "MenuItem02"
        '
        'MenuItem05
        '
        Me.MenuItem05.Name = "MenuItem05"
        '
        'MenuItem04
        '
        Me.MenuItem04.Name = "MenuItem04"
        '
        'MenuItem17
        '
        Me.MenuItem17.Name = "MenuItem17"
        '
        'MenuItemTwo2
        '
        Me.MenuItemTwo2.Name = "MenuItemTwo2"
        '
        'MenuItemSix2
        '
        Me.MenuItemSix2.Name = "MenuItemSix2"
        '
        'MenuItemSeven
        '
        Me.MenuItemSeven.Name = "MenuItemSeven"
        '
        'MenuItem06
        '
        Me.MenuItem06.Name = "MenuItem06"
        '
        'Separator07
        '
        Me.Separator07.Name = "Separator07"
        '
        'MenuItem07
        '
        Me.MenuItem07.Name = "MenuItem07"
        '
        'MenuItem08
        '
        Me.MenuItem08.Name = "MenuItem08"
        '
        'MenuItemThree
        '
        Me.MenuItemThree.Name = "MenuItemThree"
        '
        'Separator08
        '
        Me.Separator08.Name = "Separator08"
        '
        'MenuItem09
        '
        Me.MenuItem09.Name = "MenuItem09"
        '
        'MenuItem11
        '
        Me.MenuItem11.Name = "MenuItem11"
        '
        'MenuItem12
        '
        Me.MenuItem12.Name = "MenuItem12"
        '
        'MenuItem14
        '
        Me.MenuItem14.Name = "MenuItem14"
        '
        'PanelOne
        '
        Me.PanelOne.Name = "PanelOne"
        '
        'FirstButton
        '
        Me.FirstButton.Name = "FirstButton"
        '
        'SecondButton
        '
        Me.SecondButton.Name = "SecondButton"
        '
        'Button01
        '
        Me.Button01.Name = "Button01"
        '
        'ButtonOne
        '
        Me.ButtonOne.Name = "ButtonOne"
        '
        'ButtonTwo
        '
        Me.ButtonTwo.Name = "ButtonTwo"
        '
        'FourthButton
        '
        Me.FourthButton.Name = "FourthButton"
        '
        'ThirdButton
        '
        Me.ThirdButton.Name = "ThirdButton"
        '
        'SecondPanel
        '
        Me.SecondPanel.Name = "SecondPanel"
        '
        'SeparatorSix
        '
        Me.SeparatorSix.Name = "SeparatorSix"
        '
        'PanelFour
        '
        Me.PanelFour.Name = "PanelFour"
        '
        'LabelThree
        '
        Me.LabelThree.Name = "LabelThree"
        '
        'MenuItem15
        '
        Me.MenuItem15.Name = "MenuItem15"
        '
        'MenuItem16
        '
        Me.MenuItem16.Name = "MenuItem16"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem07, Me.MenuItem08, Me.ContextMenu_Edit_Cut, Me.ContextMenu_Edit_Copy, Me.ContextMenu_Edit_Paste, Me.MenuItem11, Me.MenuItem12, Me.MenuItem14, Me.MenuItem09, Me.Separator08, Me.MenuItemThree})
        '
        'OutputFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.MainMenu)
        Me.Controls.Add(Me.MainPanel)
        Me.Controls.Add(Me.ClearButton)
        Me.Controls.Add(Me.ExportButton)
        Me.Controls.Add(Me.RefreshButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.HelpButton)
        Me.Controls.Add(Me.MainSplitter)
        Me.Controls.Add(Me.PageTree)
        Me.Controls.Add(Me.Ruler)
        Me.Controls.Add(Me.ZoomButton)
        Me.Controls.Add(Me.ZoomTrackBar)
        Me.Controls.Add(Me.ToolPanel)
        Me.Controls.Add(Me.NavButton)
        Me.Controls.Add(Me.SettingsButton)
        Me.Controls.Add(Me.FooterPanel)
        Me.Controls.Add(Me.ApplyButton)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.BrowseButton)
        Me.Controls.Add(Me.InfoButton)
        Me.Controls.Add(Me.FormatComboBox)
        Me.Controls.Add(Me.textControl1)
        Me.Controls.Add(Me.RecentButton)
        Me.Controls.Add(Me.FavoritesButton)
        Me.Controls.Add(Me.NewButton)
        Me.Controls.Add(Me.NewButtonOrange)
        Me.Controls.Add(Me.AutoFitCheckBox)
        Me.Controls.Add(Me.BackButton)
        Me.Controls.Add(Me.ToolPanel2)
        Me.Controls.Add(Me.StatusPanel)
        Me.Controls.Add(Me.LeftPanel)
        Me.Controls.Add(Me.RightPanel)
        Me.Controls.Add(Me.HeaderPanel)
        Me.Controls.Add(Me.FooterPanel2)
        Me.Controls.Add(Me.ContentPanel)
        Me.Controls.Add(Me.PreviewPanel)
        Me.Controls.Add(Me.ThumbnailPanel)
        Me.Controls.Add(Me.LogoPictureBox)
        Me.Controls.Add(Me.SidePanel)
        Me.Controls.Add(Me.TopPanel)
        Me.Controls.Add(Me.BottomPanel)
        Me.Controls.Add(Me.FormPanel)
        Me.Controls.Add(Me.DetailPanel)
        Me.Controls.Add(Me.CurrentButton)
        Me.Controls.Add(Me.viewLabel)
        Me.Controls.Add(Me.statusStrip)
        Me.Controls.Add(Me.viewPanel)
        Me.Controls.Add(Me.pagePanel)
        Me.Controls.Add(Me.fitPanel)
        Me.Controls.Add(Me.helpPanel)
        Me.Controls.Add(Me.showHideToolbarButton)
        Me.Controls.Add(Me.helpVideosButton)
        Me.Controls.Add(Me.purchaseButton)
        Me.Controls.Add(Me.menuStrip1)
        Me.Controls.Add(Me.ToolBarPanel)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.PrintButton)
        Me.Controls.Add(Me.FindButton)
        Me.Controls.Add(Me.NextPageButton)
        Me.Controls.Add(Me.PrevPageButton)
        Me.Controls.Add(Me.CopyButton)
        Me.Controls.Add(Me.PASSHomeButton)
        Me.Controls.Add(Me.Btn_Spreadsheet)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.rulerBar1)
        Me.Controls.Add(Me.ShowBookmarksButton)
        Me.Controls.Add(Me.TrackBar1)
        Me.Controls.Add(Me.StatusBarPanel)
        Me.Controls.Add(Me.ZoomMinusButton)
        Me.Controls.Add(Me.ZoomPlusButton)
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.ExpandOutNavButton)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.CollapseOutNavButton)
        Me.Controls.Add(Me.CloseOutNavButton)
        Me.Controls.Add(Me.FillWindowButton2)
        Me.Controls.Add(Me.DontFillWindowButton)
        Me.Controls.Add(Me.ZoomPercentBox1)
        Me.Controls.Add(Me.PageLabel)
        Me.Controls.Add(Me.FillWindowBothButton)
        Me.Controls.Add(Me.SendtoCollectionButton)
        Me.Controls.Add(Me.AutoAddChkBox)
        Me.Controls.Add(Me.OutputWindowButton)
        Me.Controls.Add(Me.Panel12)
        Me.Controls.Add(Me.Panel_SeparatorTop)
        Me.Controls.Add(Me.PanelNC224)
        Me.Controls.Add(Me.Panel13)
        Me.Controls.Add(Me.Panel17)
        Me.Controls.Add(Me.Panel16)
        Me.Controls.Add(Me.Panel15)
        Me.Controls.Add(Me.Panel14)
        Me.Controls.Add(Me.PanelNavPane)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel27)
        Me.Controls.Add(Me.Panel28)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel10)
        Me.Controls.Add(Me.ProgressPanel)
        Me.Controls.Add(Me.ViewPageLayoutButton)
        Me.Controls.Add(Me.ViewContinuousButton)
        Me.Controls.Add(Me.LabelNC1)
        Me.Controls.Add(Me.LabelView)
        Me.Controls.Add(Me.TreeProgressLabel)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Panel_View)
        Me.Controls.Add(Me.Panel_Page)
        Me.Controls.Add(Me.PanelNC4)
        Me.Controls.Add(Me.Panel_Fit)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LabelNC2)
        Me.Controls.Add(Me.OutputCollectionButton)
        Me.Controls.Add(Me.PanelNC1)
        Me.Controls.Add(Me.PanelNC2)
        Me.Controls.Add(Me.Panel_Help)
        Me.Controls.Add(Me.Btn_ShowHideToolbar)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_HelpVideos)
        Me.Controls.Add(Me.Btn_Purchase)
        Me.Controls.Add(Me.PanelNC5)
        Me.Controls.Add(Me.PanelNC6)
        Me.Controls.Add(Me.PanelNC3)
        Me.Controls.Add(Me.Btn_New)
        Me.Controls.Add(Me.Btn_Open)
        Me.Controls.Add(Me.BtnNew)
        Me.Controls.Add(Me.BtnOpen)
        Me.Controls.Add(Me.PanelTwo)
        Me.Controls.Add(Me.PanelOne)
        Me.Controls.Add(Me.FirstButton)
        Me.Controls.Add(Me.SecondButton)
        Me.Controls.Add(Me.Button01)
        Me.Controls.Add(Me.ButtonOne)
        Me.Controls.Add(Me.ButtonTwo)
        Me.Controls.Add(Me.FourthButton)
        Me.Controls.Add(Me.ThirdButton)
        Me.Controls.Add(Me.SecondPanel)
        Me.Controls.Add(Me.LabelThree)
        Me.MainMenuStrip = Me.MainMenu
        Me.Name = "OutputFrm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
