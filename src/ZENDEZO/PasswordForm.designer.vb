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

    Friend WithEvents HelpToolTip As RenlevoControls.ToolTipNC
    Friend WithEvents Opts_SplitMainSndPnl As RenlevoControls.SplitContainerNC
    Friend WithEvents PanelSlot01 As RenlevoControls.PanelNC
    Friend WithEvents DataEntrySearchCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents DataEntrySearchBtn As RenlevoControls.ButtonNC
    Friend WithEvents Trv_MainTree As System.Windows.Forms.TreeView
    Friend WithEvents NextButton As RenlevoControls.ButtonOrange
    Friend WithEvents Pic_AprioriBkgd As RenlevoControls.PictureBoxNC
    Friend WithEvents Btn_Apriori As RenlevoControls.ButtonOrange
    Friend WithEvents Pic_NCTreeBkgd As RenlevoControls.PictureBoxNC
    Friend WithEvents Pic_NavToolStripBkgd As RenlevoControls.PictureBoxNC
    Friend WithEvents ActiveButton As RenlevoControls.ButtonOrange
    Friend WithEvents LoadCat_ChkBx As RenlevoControls.CheckBoxNC
    Friend WithEvents LoadCat_LinkRadbtn As RenlevoControls.RadioButtonNC
    Friend WithEvents LoadCat_WebRadBtn As RenlevoControls.RadioButtonNC
    Friend WithEvents NavTool_FileLoadCatDD_DropDownButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents NavTool_FileOpenCatDD_DropDownButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents NavTool_FileWebCatDD_DropDownButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents BackButton As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_SM As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_LRG As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_XL As RenlevoControls.ButtonOrange
    Friend WithEvents FileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tvVariables As System.Windows.Forms.TreeView
    Friend WithEvents TabOneItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabTwoItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabThreeItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecentButton_AllProcs As RenlevoControls.ButtonNC
    Friend WithEvents RecentButton_1 As RenlevoControls.ButtonNC
    Friend WithEvents RecentButton_2 As RenlevoControls.ButtonNC
    Friend WithEvents RecentButton_3 As RenlevoControls.ButtonNC
    Friend WithEvents RecentButton_4 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSlot01 As RenlevoControls.ButtonNC
    Friend WithEvents ExportButton As RenlevoControls.ButtonOrange
    Friend WithEvents ContentPanel As RenlevoControls.PanelNC
    Friend WithEvents ExpandItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NavigationPanel As RenlevoControls.PanelNC
    Friend WithEvents CollapseItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintButton As RenlevoControls.ButtonOrange
    Friend WithEvents ViewMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TreeViewNC1 As System.Windows.Forms.TreeView
    Friend WithEvents ListBoxNC1 As RenlevoControls.ListBoxNC
    Friend WithEvents TickTimer As System.Windows.Forms.Timer
    Friend WithEvents DetailsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TreeScrollButtonCats As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ProcLV As RenlevoControls.ButtonOrange
    Friend WithEvents cboInterval As RenlevoControls.ComboBoxNC
    Friend WithEvents SearchCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents tvwPASS As System.Windows.Forms.TreeView

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.Menu_View = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator51 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator54 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolbarPanel = New RenlevoControls.PanelNC()
        Me.Btn_Spreadsheet = New RenlevoControls.ButtonOrange()
        Me.OutputWindowButton = New RenlevoControls.ButtonOrange()
        Me.SpacerTop = New RenlevoControls.PanelNC()
        Me.Panel1 = New RenlevoControls.PanelNC()
        Me.OutputCollectionButton = New RenlevoControls.ButtonOrange()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip()
        Me.LoadSelectedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddToFavoritesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel21 = New RenlevoControls.PanelNC()
        Me.Label59 = New RenlevoControls.LabelNC()
        Me.Label56 = New RenlevoControls.LabelNC()
        Me.Label55 = New RenlevoControls.LabelNC()
        Me.Label52 = New RenlevoControls.LabelNC()
        Me.Label48 = New RenlevoControls.LabelNC()
        Me.Label46 = New RenlevoControls.LabelNC()
        Me.Label44 = New RenlevoControls.LabelNC()
        Me.Label43 = New RenlevoControls.LabelNC()
        Me.Label42 = New RenlevoControls.LabelNC()
        Me.Label40 = New RenlevoControls.LabelNC()
        Me.Label37 = New RenlevoControls.LabelNC()
        Me.Label36 = New RenlevoControls.LabelNC()
        Me.Label35 = New RenlevoControls.LabelNC()
        Me.Label33 = New RenlevoControls.LabelNC()
        Me.Label31 = New RenlevoControls.LabelNC()
        Me.Label53 = New RenlevoControls.LabelNC()
        Me.Label50 = New RenlevoControls.LabelNC()
        Me.Label49 = New RenlevoControls.LabelNC()
        Me.Label45 = New RenlevoControls.LabelNC()
        Me.Label41 = New RenlevoControls.LabelNC()
        Me.Label38 = New RenlevoControls.LabelNC()
        Me.Label51 = New RenlevoControls.LabelNC()
        Me.Label47 = New RenlevoControls.LabelNC()
        Me.Label39 = New RenlevoControls.LabelNC()
        Me.Label34 = New RenlevoControls.LabelNC()
        Me.Label2 = New RenlevoControls.LabelNC()
        Me.Label54 = New RenlevoControls.LabelNC()
        Me.LabelPath = New RenlevoControls.LabelNC()
        Me.Menu_View_ToolBar = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator50 = New System.Windows.Forms.ToolStripSeparator()
        Me.ProcedureDescriptionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanelMenuStrip = New RenlevoControls.PanelNC()
        Me.ContextMenuStripLeftButtons = New System.Windows.Forms.ContextMenuStrip()
        Me.Label7 = New RenlevoControls.LabelNC()
        Me.ComboBoxSearch = New RenlevoControls.ComboBoxNC()
        Me.SubmitSearchButton = New RenlevoControls.ButtonOrange()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.ProcButtonLargeBase = New RenlevoControls.ButtonOrange()
        Me.Panel14 = New RenlevoControls.PanelNC()
        Me.PanelGrayBack = New RenlevoControls.PanelNC()
        Me.PanelTitle = New RenlevoControls.PanelCurvedNC()
        Me.PanelProcsBack = New RenlevoControls.PanelNC()
        Me.Panel2 = New RenlevoControls.PanelNC()
        Me.ProcButtonMediumBase = New RenlevoControls.ButtonOrange()
        Me.Panel19 = New RenlevoControls.PanelNC()
        Me.Panel12 = New RenlevoControls.PanelNC()
        Me.Panel17 = New RenlevoControls.PanelNC()
        Me.Panel20 = New RenlevoControls.PanelNC()
        Me.PanelProcButtons = New RenlevoControls.PanelNC()
        Me.Menu_View_List = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_View_Tiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_View_Icons = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel7 = New RenlevoControls.PanelNC()
        Me.PanelDarkLine = New RenlevoControls.PanelNC()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TreeView2 = New System.Windows.Forms.TreeView()
        Me.Panel26 = New RenlevoControls.PanelNC()
        Me.CollapseButton = New RenlevoControls.ButtonOrange()
        Me.ExpandButton = New RenlevoControls.ButtonOrange()
        Me.ToolStripSeparator66 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_View_Expand = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_View_Collapse = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel28 = New RenlevoControls.PanelNC()
        Me.LabelNC1 = New RenlevoControls.LabelNC()
        Me.ListButton = New RenlevoControls.ButtonOrange()
        Me.TilesButton = New RenlevoControls.ButtonOrange()
        Me.IconsButton = New RenlevoControls.ButtonOrange()
        Me.CatFavorites = New RenlevoControls.ButtonOrange()
        Me.PanelNC2 = New RenlevoControls.PanelNC()
        Me.CatAll = New RenlevoControls.ButtonOrange()
        Me.CatRecent = New RenlevoControls.ButtonOrange()
        Me.CustomizeFavorites = New RenlevoControls.ButtonOrange()
        Me.PanelNC3 = New RenlevoControls.PanelNC()
        Me.LabelNC2 = New RenlevoControls.LabelNC()
        Me.Panel29 = New RenlevoControls.PanelNC()
        Me.PanelCurvedNC1 = New RenlevoControls.PanelCurvedNC()
        Me.Panel5 = New RenlevoControls.PanelNC()
        Me.Panel6 = New RenlevoControls.PanelNC()
        Me.PanelCurvedNC2 = New RenlevoControls.PanelCurvedNC()
        Me.Panel8 = New RenlevoControls.PanelNC()
        Me.Panel9 = New RenlevoControls.PanelNC()
        Me.ToolTipNC1 = New RenlevoControls.ToolTipNC()
        Me.ProcButtonListBase = New RenlevoControls.ButtonOrange()
        Me.WebButton = New RenlevoControls.ButtonOrange()
        Me.OptionsButton = New RenlevoControls.ButtonOrange()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.P_186_MeansTwoPoissonRatio = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_185_MeansTwoPoissonDiff = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Test = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_Separator = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Home = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Home_Options = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Home_Exit = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_About = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_LicenseKey = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Help_MoreHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_MoreHelp_QuickStart = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_MoreHelp_References = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Updates = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Citation = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_Separator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Window_OutputSaved1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_OutputSaved2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_OutputSaved3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_OutputSaved4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_OutputSaved5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_ContactUs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.Panel_Help = New RenlevoControls.PanelNC()
        Me.Btn_ShowHideToolbar = New RenlevoControls.ButtonOrange()
        Me.Btn_Help = New RenlevoControls.ButtonOrange()
        Me.Btn_HelpVideos = New RenlevoControls.ButtonOrange()
        Me.ToolStripSeparator47 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Videos_Navigator = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Videos_GettingStarted = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator49 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Help_Videos_AllVideos = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_GettingStartedWindow = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn_Purchase = New RenlevoControls.ButtonOrange()
        Me.LabelNC3 = New RenlevoControls.LabelNC()
        Me.PanelSearchButton = New RenlevoControls.PanelNC()
        Me.LayoutTimer = New System.Windows.Forms.Timer()
        Me.PanelNC222 = New RenlevoControls.PanelNC()
        Me.PanelNC1 = New RenlevoControls.PanelNC()
        Me.Menu_Tools = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Tools_Calculators = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_072_ProbCalc = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem71 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_138_ChiSquareESCalc = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_144_ORPropCalc = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_137_SDCalc = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_139_SurvParmConvTool_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Tools_Data = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Tools_BoxCoxTransformation = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_300_BoxCoxSingle3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_301_BoxCoxMultiGroup3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_302_BoxCoxLinReg3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator163 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_093_DataReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_023_DataScreening = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_311_GrubbsTest1c = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem72 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_287_DataSim = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem74 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Tools_DataMatching = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_299_DataMatchGreedy = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_297_DataMatchOptimal = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator157 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_298_PropensityStrat = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem77 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_397_DescStatSumList2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Tools_ClustRand = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_424_ClustMeans_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_425_ClustProps_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_426_ClustRates_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem76 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_184_TimeCalc_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator153 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Tools_RandomSampling = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_512_SRS_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_513_StratRS_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator164 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_514_SRSGroup_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_515_StratRSGroup_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_511_RandLists_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_260_DataMerge = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Tools_Macros = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_200_MacroHome = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Tools_Macros_Play = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem79 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_537_ExportToR = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me._lastClickedButton = New RenlevoControls.ButtonOrange()
        Me.Menu_Help_PASSHomeHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_PurchaseInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_PASSHome = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_DemoVideo = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_FeaturesVideo = New System.Windows.Forms.ToolStripMenuItem()
        Me.CurrentButton = New RenlevoControls.DropDownButtonOrange()
        Me.Menu_Help_Support = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_Output = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_OutputGallery = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_Spreadsheet = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainMenu = New System.Windows.Forms.MenuStrip()
        Me.WindowMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FavoritesMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.RecentSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Window_Last1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_Last2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_Last3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_Last4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_Last5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_Last6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_Favorites = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_Recent = New System.Windows.Forms.ToolStripMenuItem()
        Me.FavoritesButton = New RenlevoControls.DropDownButtonOrange()
        Me.RecentButton = New RenlevoControls.DropDownButtonOrange()
        Me.ToolPanel = New RenlevoControls.PanelNC()
        Me.NewButton = New RenlevoControls.ButtonOrange()
        Me.OpenButton = New RenlevoControls.ButtonOrange()
        Me.LeftPanel = New RenlevoControls.PanelNC()
        Me.RightPanel = New RenlevoControls.PanelNC()
        Me.SaveButton = New RenlevoControls.ButtonOrange()
        Me.PanelContextMenu = New System.Windows.Forms.ContextMenuStrip()
        Me.ExitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusPanel = New RenlevoControls.PanelNC()
        Me.TitleLabel = New RenlevoControls.LabelNC()
        Me.SubtitleLabel = New RenlevoControls.LabelNC()
        Me.UserLabel = New RenlevoControls.LabelNC()
        Me.DateLabel = New RenlevoControls.LabelNC()
        Me.TimeLabel = New RenlevoControls.LabelNC()
        Me.CountLabel = New RenlevoControls.LabelNC()
        Me.StatusLabel = New RenlevoControls.LabelNC()
        Me.ErrorLabel = New RenlevoControls.LabelNC()
        Me.InfoLabel = New RenlevoControls.LabelNC()
        Me.NoteLabel = New RenlevoControls.LabelNC()
        Me.HeaderLabel = New RenlevoControls.LabelNC()
        Me.FooterLabel = New RenlevoControls.LabelNC()
        Me.PromptLabel = New RenlevoControls.LabelNC()
        Me.HintLabel = New RenlevoControls.LabelNC()
        Me.ValueLabel = New RenlevoControls.LabelNC()
        Me.ResultLabel = New RenlevoControls.LabelNC()
        Me.ModeLabel = New RenlevoControls.LabelNC()
        Me.CaptionLabel = New RenlevoControls.LabelNC()
        Me.ToolLabel = New RenlevoControls.LabelNC()
        Me.MessageLabel = New RenlevoControls.LabelNC()
        Me.TotalLabel = New RenlevoControls.LabelNC()
        Me.SummaryLabel = New RenlevoControls.LabelNC()
        Me.DetailLabel = New RenlevoControls.LabelNC()
        Me.OutputLabel = New RenlevoControls.LabelNC()
        Me.InputLabel = New RenlevoControls.LabelNC()
        Me.AmountLabel = New RenlevoControls.LabelNC()
        Me.BalanceLabel = New RenlevoControls.LabelNC()
        Me.RateLabel = New RenlevoControls.LabelNC()
        Me.AboutMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Analysis = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Graphics = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_140_DataEntrySearch_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me._helpVideosGettingStartedMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me._separator49 = New System.Windows.Forms.ToolStripSeparator()
        Me._helpVideosAllMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me._helpGettingStartedWindowMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me._purchaseButton = New RenlevoControls.ButtonOrange()
        Me._searchButtonPanel = New RenlevoControls.PanelNC()
        Me._separator71 = New System.Windows.Forms.ToolStripSeparator()
        Me._survParmConvToolMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._boxCoxTransformationMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me._boxCoxSingleMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._boxCoxMultiGroupMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._boxCoxLinRegMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._separator163 = New System.Windows.Forms.ToolStripSeparator()
        Me._grubbsTestMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._separator72 = New System.Windows.Forms.ToolStripSeparator()
        Me._separator74 = New System.Windows.Forms.ToolStripSeparator()
        Me._toolsDataMatchingMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me._separator157 = New System.Windows.Forms.ToolStripSeparator()
        Me._separator77 = New System.Windows.Forms.ToolStripSeparator()
        Me._descStatSumList2MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._toolsClustRandMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me._clustMeans2MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._clustProps2MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._clustRates2MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._separator76 = New System.Windows.Forms.ToolStripSeparator()
        Me._separator153 = New System.Windows.Forms.ToolStripSeparator()
        Me._randomSamplingMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me._srs2MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._stratRs2MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._separator164 = New System.Windows.Forms.ToolStripSeparator()
        Me._srsGroup2MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._stratRsGroup2MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._separator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.recentCategoryButton = New RenlevoControls.ButtonOrange()
        Me.customizeFavoritesButton = New RenlevoControls.ButtonOrange()
        Me.testMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.homeMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.homeOptionsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.homeSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.homeExitMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.helpContactUsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.separator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.separator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.helpPanel = New RenlevoControls.PanelNC()
        Me.showHideToolbarButton = New RenlevoControls.ButtonOrange()
        Me.helpButton = New RenlevoControls.ButtonOrange()
        Me.helpVideosButton = New RenlevoControls.ButtonOrange()
        Me.separator47 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.helpVideosNavigatorMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolTip = New RenlevoControls.ToolTipNC()
        Me.Opts_SplitMainSndPnl = New RenlevoControls.SplitContainerNC()
        Me.PanelSlot01 = New RenlevoControls.PanelNC()
        Me.DataEntrySearchCombo = New RenlevoControls.ComboBoxNC()
        Me.DataEntrySearchBtn = New RenlevoControls.ButtonNC()
        Me.Trv_MainTree = New System.Windows.Forms.TreeView()
        Me.NextButton = New RenlevoControls.ButtonOrange()
        Me.Pic_AprioriBkgd = New RenlevoControls.PictureBoxNC()
        Me.Btn_Apriori = New RenlevoControls.ButtonOrange()
        Me.Pic_NCTreeBkgd = New RenlevoControls.PictureBoxNC()
        Me.Pic_NavToolStripBkgd = New RenlevoControls.PictureBoxNC()
        Me.ActiveButton = New RenlevoControls.ButtonOrange()
        Me.LoadCat_ChkBx = New RenlevoControls.CheckBoxNC()
        Me.LoadCat_LinkRadbtn = New RenlevoControls.RadioButtonNC()
        Me.LoadCat_WebRadBtn = New RenlevoControls.RadioButtonNC()
        Me.NavTool_FileLoadCatDD_DropDownButton = New System.Windows.Forms.ToolStripButton()
        Me.NavTool_FileOpenCatDD_DropDownButton = New System.Windows.Forms.ToolStripButton()
        Me.NavTool_FileWebCatDD_DropDownButton = New System.Windows.Forms.ToolStripButton()
        Me.BackButton = New RenlevoControls.ButtonOrange()
        Me.Btn_SM = New RenlevoControls.ButtonOrange()
        Me.Btn_LRG = New RenlevoControls.ButtonOrange()
        Me.Btn_XL = New RenlevoControls.ButtonOrange()
        Me.FileMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tvVariables = New System.Windows.Forms.TreeView()
        Me.TabOneItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabTwoItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabThreeItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecentButton_AllProcs = New RenlevoControls.ButtonNC()
        Me.RecentButton_1 = New RenlevoControls.ButtonNC()
        Me.RecentButton_2 = New RenlevoControls.ButtonNC()
        Me.RecentButton_3 = New RenlevoControls.ButtonNC()
        Me.RecentButton_4 = New RenlevoControls.ButtonNC()
        Me.ButtonSlot01 = New RenlevoControls.ButtonNC()
        Me.ExportButton = New RenlevoControls.ButtonOrange()
        Me.ContentPanel = New RenlevoControls.PanelNC()
        Me.ExpandItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NavigationPanel = New RenlevoControls.PanelNC()
        Me.CollapseItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintButton = New RenlevoControls.ButtonOrange()
        Me.ViewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TreeViewNC1 = New System.Windows.Forms.TreeView()
        Me.ListBoxNC1 = New RenlevoControls.ListBoxNC()
        Me.TickTimer = New System.Windows.Forms.Timer()
        Me.DetailsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TreeScrollButtonCats = New System.Windows.Forms.FlowLayoutPanel()
        Me.ProcLV = New RenlevoControls.ButtonOrange()
        Me.cboInterval = New RenlevoControls.ComboBoxNC()
        Me.SearchCombo = New RenlevoControls.ComboBoxNC()
        Me.tvwPASS = New System.Windows.Forms.TreeView()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.Controls.Add(Me.MenuStrip1)
        '
        'Menu_View
        '
        Me.MenuStrip1.Items.Add(Me.Menu_View)
        Me.Menu_View.Name = "Menu_View"
        '
        'Menu_Window
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Window)
        Me.Menu_Window.Name = "Menu_Window"
        '
        'ToolStripSeparator51
        '
        Me.MenuStrip1.Items.Add(Me.ToolStripSeparator51)
        Me.ToolStripSeparator51.Name = "ToolStripSeparator51"
        '
        'ToolStripSeparator54
        '
        Me.MenuStrip1.Items.Add(Me.ToolStripSeparator54)
        Me.ToolStripSeparator54.Name = "ToolStripSeparator54"
        '
        'ToolbarPanel
        '
        Me.ToolbarPanel.Name = "ToolbarPanel"
        Me.Controls.Add(Me.ToolbarPanel)
        '
        'Btn_Spreadsheet
        '
        Me.Btn_Spreadsheet.Name = "Btn_Spreadsheet"
        Me.Controls.Add(Me.Btn_Spreadsheet)
        '
        'OutputWindowButton
        '
        Me.OutputWindowButton.Name = "OutputWindowButton"
        Me.Controls.Add(Me.OutputWindowButton)
        '
        'SpacerTop
        '
        Me.SpacerTop.Name = "SpacerTop"
        Me.Controls.Add(Me.SpacerTop)
        '
        'Panel1
        '
        Me.Panel1.Name = "Panel1"
        Me.Controls.Add(Me.Panel1)
        '
        'OutputCollectionButton
        '
        Me.OutputCollectionButton.Name = "OutputCollectionButton"
        Me.Controls.Add(Me.OutputCollectionButton)
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        'LoadSelectedToolStripMenuItem
        '
        Me.MenuStrip1.Items.Add(Me.LoadSelectedToolStripMenuItem)
        Me.LoadSelectedToolStripMenuItem.Name = "LoadSelectedToolStripMenuItem"
        '
        'AddToFavoritesToolStripMenuItem
        '
        Me.MenuStrip1.Items.Add(Me.AddToFavoritesToolStripMenuItem)
        Me.AddToFavoritesToolStripMenuItem.Name = "AddToFavoritesToolStripMenuItem"
        '
        'Panel21
        '
        Me.Panel21.Name = "Panel21"
        Me.Controls.Add(Me.Panel21)
        '
        'Label59
        '
        Me.Label59.Name = "Label59"
        Me.Controls.Add(Me.Label59)
        '
        'Label56
        '
        Me.Label56.Name = "Label56"
        Me.Controls.Add(Me.Label56)
        '
        'Label55
        '
        Me.Label55.Name = "Label55"
        Me.Controls.Add(Me.Label55)
        '
        'Label52
        '
        Me.Label52.Name = "Label52"
        Me.Controls.Add(Me.Label52)
        '
        'Label48
        '
        Me.Label48.Name = "Label48"
        Me.Controls.Add(Me.Label48)
        '
        'Label46
        '
        Me.Label46.Name = "Label46"
        Me.Controls.Add(Me.Label46)
        '
        'Label44
        '
        Me.Label44.Name = "Label44"
        Me.Controls.Add(Me.Label44)
        '
        'Label43
        '
        Me.Label43.Name = "Label43"
        Me.Controls.Add(Me.Label43)
        '
        'Label42
        '
        Me.Label42.Name = "Label42"
        Me.Controls.Add(Me.Label42)
        '
        'Label40
        '
        Me.Label40.Name = "Label40"
        Me.Controls.Add(Me.Label40)
        '
        'Label37
        '
        Me.Label37.Name = "Label37"
        Me.Controls.Add(Me.Label37)
        '
        'Label36
        '
        Me.Label36.Name = "Label36"
        Me.Controls.Add(Me.Label36)
        '
        'Label35
        '
        Me.Label35.Name = "Label35"
        Me.Controls.Add(Me.Label35)
        '
        'Label33
        '
        Me.Label33.Name = "Label33"
        Me.Controls.Add(Me.Label33)
        '
        'Label31
        '
        Me.Label31.Name = "Label31"
        Me.Controls.Add(Me.Label31)
        '
        'Label53
        '
        Me.Label53.Name = "Label53"
        Me.Controls.Add(Me.Label53)
        '
        'Label50
        '
        Me.Label50.Name = "Label50"
        Me.Controls.Add(Me.Label50)
        '
        'Label49
        '
        Me.Label49.Name = "Label49"
        Me.Controls.Add(Me.Label49)
        '
        'Label45
        '
        Me.Label45.Name = "Label45"
        Me.Controls.Add(Me.Label45)
        '
        'Label41
        '
        Me.Label41.Name = "Label41"
        Me.Controls.Add(Me.Label41)
        '
        'Label38
        '
        Me.Label38.Name = "Label38"
        Me.Controls.Add(Me.Label38)
        '
        'Label51
        '
        Me.Label51.Name = "Label51"
        Me.Controls.Add(Me.Label51)
        '
        'Label47
        '
        Me.Label47.Name = "Label47"
        Me.Controls.Add(Me.Label47)
        '
        'Label39
        '
        Me.Label39.Name = "Label39"
        Me.Controls.Add(Me.Label39)
        '
        'Label34
        '
        Me.Label34.Name = "Label34"
        Me.Controls.Add(Me.Label34)
        '
        'Label2
        '
        Me.Label2.Name = "Label2"
        Me.Controls.Add(Me.Label2)
        '
        'Label54
        '
        Me.Label54.Name = "Label54"
        Me.Controls.Add(Me.Label54)
        '
        'LabelPath
        '
        Me.LabelPath.Name = "LabelPath"
        Me.Controls.Add(Me.LabelPath)
        '
        'Menu_View_ToolBar
        '
        Me.MenuStrip1.Items.Add(Me.Menu_View_ToolBar)
        Me.Menu_View_ToolBar.Name = "Menu_View_ToolBar"
        '
        'ToolStripSeparator50
        '
        Me.MenuStrip1.Items.Add(Me.ToolStripSeparator50)
        Me.ToolStripSeparator50.Name = "ToolStripSeparator50"
        '
        'ProcedureDescriptionToolStripMenuItem
        '
        Me.PanelContextMenu.Items.Add(Me.ProcedureDescriptionToolStripMenuItem)
        Me.ProcedureDescriptionToolStripMenuItem.Name = "ProcedureDescriptionToolStripMenuItem"
        '
        'PanelMenuStrip
        '
        Me.PanelMenuStrip.Name = "PanelMenuStrip"
        Me.Controls.Add(Me.PanelMenuStrip)
        '
        'ContextMenuStripLeftButtons
        '
        Me.ContextMenuStripLeftButtons.Name = "ContextMenuStripLeftButtons"
        '
        'Label7
        '
        Me.Label7.Name = "Label7"
        Me.Controls.Add(Me.Label7)
        '
        'ComboBoxSearch
        '
        Me.ComboBoxSearch.Name = "ComboBoxSearch"
        Me.Controls.Add(Me.ComboBoxSearch)
        '
        'SubmitSearchButton
        '
        Me.SubmitSearchButton.Name = "SubmitSearchButton"
        Me.Controls.Add(Me.SubmitSearchButton)
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.Controls.Add(Me.FlowLayoutPanel1)
        '
        'ProcButtonLargeBase
        '
        Me.ProcButtonLargeBase.Name = "ProcButtonLargeBase"
        Me.Controls.Add(Me.ProcButtonLargeBase)
        '
        'Panel14
        '
        Me.Panel14.Name = "Panel14"
        Me.Controls.Add(Me.Panel14)
        '
        'PanelGrayBack
        '
        Me.PanelGrayBack.Name = "PanelGrayBack"
        Me.Controls.Add(Me.PanelGrayBack)
        '
        'PanelTitle
        '
        Me.PanelTitle.Name = "PanelTitle"
        Me.Controls.Add(Me.PanelTitle)
        '
        'PanelProcsBack
        '
        Me.PanelProcsBack.Name = "PanelProcsBack"
        Me.Controls.Add(Me.PanelProcsBack)
        '
        'Panel2
        '
        Me.Panel2.Name = "Panel2"
        Me.Controls.Add(Me.Panel2)
        '
        'ProcButtonMediumBase
        '
        Me.ProcButtonMediumBase.Name = "ProcButtonMediumBase"
        Me.Controls.Add(Me.ProcButtonMediumBase)
        '
        'Panel19
        '
        Me.Panel19.Name = "Panel19"
        Me.Controls.Add(Me.Panel19)
        '
        'Panel12
        '
        Me.Panel12.Name = "Panel12"
        Me.Controls.Add(Me.Panel12)
        '
        'Panel17
        '
        Me.Panel17.Name = "Panel17"
        Me.Controls.Add(Me.Panel17)
        '
        'Panel20
        '
        Me.Panel20.Name = "Panel20"
        Me.Controls.Add(Me.Panel20)
        '
        'PanelProcButtons
        '
        Me.PanelProcButtons.Name = "PanelProcButtons"
        Me.Controls.Add(Me.PanelProcButtons)
        '
        'Menu_View_List
        '
        Me.MenuStrip1.Items.Add(Me.Menu_View_List)
        Me.Menu_View_List.Name = "Menu_View_List"
        '
        'Menu_View_Tiles
        '
        Me.MenuStrip1.Items.Add(Me.Menu_View_Tiles)
        Me.Menu_View_Tiles.Name = "Menu_View_Tiles"
        '
        'Menu_View_Icons
        '
        Me.MenuStrip1.Items.Add(Me.Menu_View_Icons)
        Me.Menu_View_Icons.Name = "Menu_View_Icons"
        '
        'Panel7
        '
        Me.Panel7.Name = "Panel7"
        Me.Controls.Add(Me.Panel7)
        '
        'PanelDarkLine
        '
        Me.PanelDarkLine.Name = "PanelDarkLine"
        Me.Controls.Add(Me.PanelDarkLine)
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.Controls.Add(Me.SplitContainer1)
        '
        'TreeView2
        '
        Me.TreeView2.Name = "TreeView2"
        Me.Controls.Add(Me.TreeView2)
        '
        'Panel26
        '
        Me.Panel26.Name = "Panel26"
        Me.Controls.Add(Me.Panel26)
        '
        'CollapseButton
        '
        Me.CollapseButton.Name = "CollapseButton"
        Me.Controls.Add(Me.CollapseButton)
        '
        'ExpandButton
        '
        Me.ExpandButton.Name = "ExpandButton"
        Me.Controls.Add(Me.ExpandButton)
        '
        'ToolStripSeparator66
        '
        Me.MenuStrip1.Items.Add(Me.ToolStripSeparator66)
        Me.ToolStripSeparator66.Name = "ToolStripSeparator66"
        '
        'Menu_View_Expand
        '
        Me.MenuStrip1.Items.Add(Me.Menu_View_Expand)
        Me.Menu_View_Expand.Name = "Menu_View_Expand"
        '
        'Menu_View_Collapse
        '
        Me.MenuStrip1.Items.Add(Me.Menu_View_Collapse)
        Me.Menu_View_Collapse.Name = "Menu_View_Collapse"
        '
        'Panel28
        '
        Me.Panel28.Name = "Panel28"
        Me.Controls.Add(Me.Panel28)
        '
        'LabelNC1
        '
        Me.LabelNC1.Name = "LabelNC1"
        Me.Controls.Add(Me.LabelNC1)
        '
        'ListButton
        '
        Me.ListButton.Name = "ListButton"
        Me.Controls.Add(Me.ListButton)
        '
        'TilesButton
        '
        Me.TilesButton.Name = "TilesButton"
        Me.Controls.Add(Me.TilesButton)
        '
        'IconsButton
        '
        Me.IconsButton.Name = "IconsButton"
        Me.Controls.Add(Me.IconsButton)
        '
        'CatFavorites
        '
        Me.CatFavorites.Name = "CatFavorites"
        Me.Controls.Add(Me.CatFavorites)
        '
        'PanelNC2
        '
        Me.PanelNC2.Name = "PanelNC2"
        Me.Controls.Add(Me.PanelNC2)
        '
        'CatAll
        '
        Me.CatAll.Name = "CatAll"
        Me.Controls.Add(Me.CatAll)
        '
        'CatRecent
        '
        Me.CatRecent.Name = "CatRecent"
        Me.Controls.Add(Me.CatRecent)
        '
        'CustomizeFavorites
        '
        Me.CustomizeFavorites.Name = "CustomizeFavorites"
        Me.Controls.Add(Me.CustomizeFavorites)
        '
        'PanelNC3
        '
        Me.PanelNC3.Name = "PanelNC3"
        Me.Controls.Add(Me.PanelNC3)
        '
        'LabelNC2
        '
        Me.LabelNC2.Name = "LabelNC2"
        Me.Controls.Add(Me.LabelNC2)
        '
        'Panel29
        '
        Me.Panel29.Name = "Panel29"
        Me.Controls.Add(Me.Panel29)
        '
        'PanelCurvedNC1
        '
        Me.PanelCurvedNC1.Name = "PanelCurvedNC1"
        Me.Controls.Add(Me.PanelCurvedNC1)
        '
        'Panel5
        '
        Me.Panel5.Name = "Panel5"
        Me.Controls.Add(Me.Panel5)
        '
        'Panel6
        '
        Me.Panel6.Name = "Panel6"
        Me.Controls.Add(Me.Panel6)
        '
        'PanelCurvedNC2
        '
        Me.PanelCurvedNC2.Name = "PanelCurvedNC2"
        Me.Controls.Add(Me.PanelCurvedNC2)
        '
        'Panel8
        '
        Me.Panel8.Name = "Panel8"
        Me.Controls.Add(Me.Panel8)
        '
        'Panel9
        '
        Me.Panel9.Name = "Panel9"
        Me.Controls.Add(Me.Panel9)
        '
        'ToolTipNC1
        '
        'ProcButtonListBase
        '
        Me.ProcButtonListBase.Name = "ProcButtonListBase"
        Me.Controls.Add(Me.ProcButtonListBase)
        '
        'WebButton
        '
        Me.WebButton.Name = "WebButton"
        Me.Controls.Add(Me.WebButton)
        '
        'OptionsButton
        '
        Me.OptionsButton.Name = "OptionsButton"
        Me.Controls.Add(Me.OptionsButton)
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.Controls.Add(Me.StatusStrip1)
        '
        'P_186_MeansTwoPoissonRatio
        '
        Me.PanelContextMenu.Items.Add(Me.P_186_MeansTwoPoissonRatio)
        Me.P_186_MeansTwoPoissonRatio.Name = "P_186_MeansTwoPoissonRatio"
        '
        'P_185_MeansTwoPoissonDiff
        '
        Me.PanelContextMenu.Items.Add(Me.P_185_MeansTwoPoissonDiff)
        Me.P_185_MeansTwoPoissonDiff.Name = "P_185_MeansTwoPoissonDiff"
        '
        'Menu_Test
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Test)
        Me.Menu_Test.Name = "Menu_Test"
        '
        'Menu_Window_Separator
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Window_Separator)
        Me.Menu_Window_Separator.Name = "Menu_Window_Separator"
        '
        'Menu_Home
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Home)
        Me.Menu_Home.Name = "Menu_Home"
        '
        'Menu_Home_Options
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Home_Options)
        Me.Menu_Home_Options.Name = "Menu_Home_Options"
        '
        'ToolStripMenuItem1
        '
        Me.MenuStrip1.Items.Add(Me.ToolStripMenuItem1)
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        '
        'Menu_Home_Exit
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Home_Exit)
        Me.Menu_Home_Exit.Name = "Menu_Home_Exit"
        '
        'Menu_Help
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Help)
        Me.Menu_Help.Name = "Menu_Help"
        '
        'Menu_Help_About
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Help_About)
        Me.Menu_Help_About.Name = "Menu_Help_About"
        '
        'Menu_Help_LicenseKey
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Help_LicenseKey)
        Me.Menu_Help_LicenseKey.Name = "Menu_Help_LicenseKey"
        '
        'ToolStripMenuItem4
        '
        Me.MenuStrip1.Items.Add(Me.ToolStripMenuItem4)
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        '
        'Menu_Help_MoreHelp
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Help_MoreHelp)
        Me.Menu_Help_MoreHelp.Name = "Menu_Help_MoreHelp"
        '
        'Menu_Help_MoreHelp_QuickStart
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Help_MoreHelp_QuickStart)
        Me.Menu_Help_MoreHelp_QuickStart.Name = "Menu_Help_MoreHelp_QuickStart"
        '
        'Menu_Help_MoreHelp_References
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Help_MoreHelp_References)
        Me.Menu_Help_MoreHelp_References.Name = "Menu_Help_MoreHelp_References"
        '
        'Menu_Help_Updates
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Help_Updates)
        Me.Menu_Help_Updates.Name = "Menu_Help_Updates"
        '
        'Menu_Help_Citation
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Help_Citation)
        Me.Menu_Help_Citation.Name = "Menu_Help_Citation"
        '
        'Menu_Window_Separator2
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Window_Separator2)
        Me.Menu_Window_Separator2.Name = "Menu_Window_Separator2"
        '
        'Menu_Window_OutputSaved1
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Window_OutputSaved1)
        Me.Menu_Window_OutputSaved1.Name = "Menu_Window_OutputSaved1"
        '
        'Menu_Window_OutputSaved2
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Window_OutputSaved2)
        Me.Menu_Window_OutputSaved2.Name = "Menu_Window_OutputSaved2"
        '
        'Menu_Window_OutputSaved3
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Window_OutputSaved3)
        Me.Menu_Window_OutputSaved3.Name = "Menu_Window_OutputSaved3"
        '
        'Menu_Window_OutputSaved4
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Window_OutputSaved4)
        Me.Menu_Window_OutputSaved4.Name = "Menu_Window_OutputSaved4"
        '
        'Menu_Window_OutputSaved5
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Window_OutputSaved5)
        Me.Menu_Window_OutputSaved5.Name = "Menu_Window_OutputSaved5"
        '
        'Menu_Help_ContactUs
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Help_ContactUs)
        Me.Menu_Help_ContactUs.Name = "Menu_Help_ContactUs"
        '
        'ToolStripMenuItem6
        '
        Me.MenuStrip1.Items.Add(Me.ToolStripMenuItem6)
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        '
        'ToolStripMenuItem7
        '
        Me.MenuStrip1.Items.Add(Me.ToolStripMenuItem7)
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        '
        'ToolStripMenuItem5
        '
        Me.MenuStrip1.Items.Add(Me.ToolStripMenuItem5)
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        '
        'Panel_Help
        '
        Me.Panel_Help.Name = "Panel_Help"
        Me.Controls.Add(Me.Panel_Help)
        '
        'Btn_ShowHideToolbar
        '
        Me.Btn_ShowHideToolbar.Name = "Btn_ShowHideToolbar"
        Me.Controls.Add(Me.Btn_ShowHideToolbar)
        '
        'Btn_Help
        '
        Me.Btn_Help.Name = "Btn_Help"
        Me.Controls.Add(Me.Btn_Help)
        '
        'Btn_HelpVideos
        '
        Me.Btn_HelpVideos.Name = "Btn_HelpVideos"
        Me.Controls.Add(Me.Btn_HelpVideos)
        '
        'ToolStripSeparator47
        '
        Me.MenuStrip1.Items.Add(Me.ToolStripSeparator47)
        Me.ToolStripSeparator47.Name = "ToolStripSeparator47"
        '
        'ToolStripMenuItem3
        '
        Me.MenuStrip1.Items.Add(Me.ToolStripMenuItem3)
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        '
        'Menu_Help_Videos_Navigator
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Help_Videos_Navigator)
        Me.Menu_Help_Videos_Navigator.Name = "Menu_Help_Videos_Navigator"
        '
        'Menu_Help_Videos_GettingStarted
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Help_Videos_GettingStarted)
        Me.Menu_Help_Videos_GettingStarted.Name = "Menu_Help_Videos_GettingStarted"
        '
        'ToolStripSeparator49
        '
        Me.MenuStrip1.Items.Add(Me.ToolStripSeparator49)
        Me.ToolStripSeparator49.Name = "ToolStripSeparator49"
        '
        'Menu_Help_Videos_AllVideos
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Help_Videos_AllVideos)
        Me.Menu_Help_Videos_AllVideos.Name = "Menu_Help_Videos_AllVideos"
        '
        'Menu_Help_GettingStartedWindow
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Help_GettingStartedWindow)
        Me.Menu_Help_GettingStartedWindow.Name = "Menu_Help_GettingStartedWindow"
        '
        'Btn_Purchase
        '
        Me.Btn_Purchase.Name = "Btn_Purchase"
        Me.Controls.Add(Me.Btn_Purchase)
        '
        'LabelNC3
        '
        Me.LabelNC3.Name = "LabelNC3"
        Me.Controls.Add(Me.LabelNC3)
        '
        'PanelSearchButton
        '
        Me.PanelSearchButton.Name = "PanelSearchButton"
        Me.Controls.Add(Me.PanelSearchButton)
        '
        'LayoutTimer
        '
        'PanelNC222
        '
        Me.PanelNC222.Name = "PanelNC222"
        Me.Controls.Add(Me.PanelNC222)
        '
        'PanelNC1
        '
        Me.PanelNC1.Name = "PanelNC1"
        Me.Controls.Add(Me.PanelNC1)
        '
        'Menu_Tools
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Tools)
        Me.Menu_Tools.Name = "Menu_Tools"
        '
        'Menu_Tools_Calculators
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Tools_Calculators)
        Me.Menu_Tools_Calculators.Name = "Menu_Tools_Calculators"
        '
        'P_072_ProbCalc
        '
        Me.PanelContextMenu.Items.Add(Me.P_072_ProbCalc)
        Me.P_072_ProbCalc.Name = "P_072_ProbCalc"
        '
        'ToolStripMenuItem71
        '
        Me.MenuStrip1.Items.Add(Me.ToolStripMenuItem71)
        Me.ToolStripMenuItem71.Name = "ToolStripMenuItem71"
        '
        'P_138_ChiSquareESCalc
        '
        Me.PanelContextMenu.Items.Add(Me.P_138_ChiSquareESCalc)
        Me.P_138_ChiSquareESCalc.Name = "P_138_ChiSquareESCalc"
        '
        'P_144_ORPropCalc
        '
        Me.PanelContextMenu.Items.Add(Me.P_144_ORPropCalc)
        Me.P_144_ORPropCalc.Name = "P_144_ORPropCalc"
        '
        'P_137_SDCalc
        '
        Me.PanelContextMenu.Items.Add(Me.P_137_SDCalc)
        Me.P_137_SDCalc.Name = "P_137_SDCalc"
        '
        'P_139_SurvParmConvTool_1
        '
        Me.PanelContextMenu.Items.Add(Me.P_139_SurvParmConvTool_1)
        Me.P_139_SurvParmConvTool_1.Name = "P_139_SurvParmConvTool_1"
        '
        'Menu_Tools_Data
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Tools_Data)
        Me.Menu_Tools_Data.Name = "Menu_Tools_Data"
        '
        'Menu_Tools_BoxCoxTransformation
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Tools_BoxCoxTransformation)
        Me.Menu_Tools_BoxCoxTransformation.Name = "Menu_Tools_BoxCoxTransformation"
        '
        'P_300_BoxCoxSingle3
        '
        Me.PanelContextMenu.Items.Add(Me.P_300_BoxCoxSingle3)
        Me.P_300_BoxCoxSingle3.Name = "P_300_BoxCoxSingle3"
        '
        'P_301_BoxCoxMultiGroup3
        '
        Me.PanelContextMenu.Items.Add(Me.P_301_BoxCoxMultiGroup3)
        Me.P_301_BoxCoxMultiGroup3.Name = "P_301_BoxCoxMultiGroup3"
        '
        'P_302_BoxCoxLinReg3
        '
        Me.PanelContextMenu.Items.Add(Me.P_302_BoxCoxLinReg3)
        Me.P_302_BoxCoxLinReg3.Name = "P_302_BoxCoxLinReg3"
        '
        'ToolStripSeparator163
        '
        Me.MenuStrip1.Items.Add(Me.ToolStripSeparator163)
        Me.ToolStripSeparator163.Name = "ToolStripSeparator163"
        '
        'P_093_DataReport
        '
        Me.PanelContextMenu.Items.Add(Me.P_093_DataReport)
        Me.P_093_DataReport.Name = "P_093_DataReport"
        '
        'P_023_DataScreening
        '
        Me.PanelContextMenu.Items.Add(Me.P_023_DataScreening)
        Me.P_023_DataScreening.Name = "P_023_DataScreening"
        '
        'P_311_GrubbsTest1c
        '
        Me.PanelContextMenu.Items.Add(Me.P_311_GrubbsTest1c)
        Me.P_311_GrubbsTest1c.Name = "P_311_GrubbsTest1c"
        '
        'ToolStripMenuItem72
        '
        Me.MenuStrip1.Items.Add(Me.ToolStripMenuItem72)
        Me.ToolStripMenuItem72.Name = "ToolStripMenuItem72"
        '
        'P_287_DataSim
        '
        Me.PanelContextMenu.Items.Add(Me.P_287_DataSim)
        Me.P_287_DataSim.Name = "P_287_DataSim"
        '
        'ToolStripMenuItem74
        '
        Me.MenuStrip1.Items.Add(Me.ToolStripMenuItem74)
        Me.ToolStripMenuItem74.Name = "ToolStripMenuItem74"
        '
        'Menu_Tools_DataMatching
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Tools_DataMatching)
        Me.Menu_Tools_DataMatching.Name = "Menu_Tools_DataMatching"
        '
        'P_299_DataMatchGreedy
        '
        Me.PanelContextMenu.Items.Add(Me.P_299_DataMatchGreedy)
        Me.P_299_DataMatchGreedy.Name = "P_299_DataMatchGreedy"
        '
        'P_297_DataMatchOptimal
        '
        Me.PanelContextMenu.Items.Add(Me.P_297_DataMatchOptimal)
        Me.P_297_DataMatchOptimal.Name = "P_297_DataMatchOptimal"
        '
        'ToolStripSeparator157
        '
        Me.MenuStrip1.Items.Add(Me.ToolStripSeparator157)
        Me.ToolStripSeparator157.Name = "ToolStripSeparator157"
        '
        'P_298_PropensityStrat
        '
        Me.PanelContextMenu.Items.Add(Me.P_298_PropensityStrat)
        Me.P_298_PropensityStrat.Name = "P_298_PropensityStrat"
        '
        'ToolStripMenuItem77
        '
        Me.MenuStrip1.Items.Add(Me.ToolStripMenuItem77)
        Me.ToolStripMenuItem77.Name = "ToolStripMenuItem77"
        '
        'P_397_DescStatSumList2
        '
        Me.PanelContextMenu.Items.Add(Me.P_397_DescStatSumList2)
        Me.P_397_DescStatSumList2.Name = "P_397_DescStatSumList2"
        '
        'Menu_Tools_ClustRand
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Tools_ClustRand)
        Me.Menu_Tools_ClustRand.Name = "Menu_Tools_ClustRand"
        '
        'P_424_ClustMeans_2
        '
        Me.PanelContextMenu.Items.Add(Me.P_424_ClustMeans_2)
        Me.P_424_ClustMeans_2.Name = "P_424_ClustMeans_2"
        '
        'P_425_ClustProps_2
        '
        Me.PanelContextMenu.Items.Add(Me.P_425_ClustProps_2)
        Me.P_425_ClustProps_2.Name = "P_425_ClustProps_2"
        '
        'P_426_ClustRates_2
        '
        Me.PanelContextMenu.Items.Add(Me.P_426_ClustRates_2)
        Me.P_426_ClustRates_2.Name = "P_426_ClustRates_2"
        '
        'ToolStripMenuItem76
        '
        Me.MenuStrip1.Items.Add(Me.ToolStripMenuItem76)
        Me.ToolStripMenuItem76.Name = "ToolStripMenuItem76"
        '
        'P_184_TimeCalc_2
        '
        Me.PanelContextMenu.Items.Add(Me.P_184_TimeCalc_2)
        Me.P_184_TimeCalc_2.Name = "P_184_TimeCalc_2"
        '
        'ToolStripSeparator153
        '
        Me.MenuStrip1.Items.Add(Me.ToolStripSeparator153)
        Me.ToolStripSeparator153.Name = "ToolStripSeparator153"
        '
        'Menu_Tools_RandomSampling
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Tools_RandomSampling)
        Me.Menu_Tools_RandomSampling.Name = "Menu_Tools_RandomSampling"
        '
        'P_512_SRS_2
        '
        Me.PanelContextMenu.Items.Add(Me.P_512_SRS_2)
        Me.P_512_SRS_2.Name = "P_512_SRS_2"
        '
        'P_513_StratRS_2
        '
        Me.PanelContextMenu.Items.Add(Me.P_513_StratRS_2)
        Me.P_513_StratRS_2.Name = "P_513_StratRS_2"
        '
        'ToolStripSeparator164
        '
        Me.MenuStrip1.Items.Add(Me.ToolStripSeparator164)
        Me.ToolStripSeparator164.Name = "ToolStripSeparator164"
        '
        'P_514_SRSGroup_2
        '
        Me.PanelContextMenu.Items.Add(Me.P_514_SRSGroup_2)
        Me.P_514_SRSGroup_2.Name = "P_514_SRSGroup_2"
        '
        'P_515_StratRSGroup_2
        '
        Me.PanelContextMenu.Items.Add(Me.P_515_StratRSGroup_2)
        Me.P_515_StratRSGroup_2.Name = "P_515_StratRSGroup_2"
        '
        'P_511_RandLists_3
        '
        Me.PanelContextMenu.Items.Add(Me.P_511_RandLists_3)
        Me.P_511_RandLists_3.Name = "P_511_RandLists_3"
        '
        'ToolStripSeparator23
        '
        Me.MenuStrip1.Items.Add(Me.ToolStripSeparator23)
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        '
        'P_260_DataMerge
        '
        Me.PanelContextMenu.Items.Add(Me.P_260_DataMerge)
        Me.P_260_DataMerge.Name = "P_260_DataMerge"
        '
        'Menu_Tools_Macros
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Tools_Macros)
        Me.Menu_Tools_Macros.Name = "Menu_Tools_Macros"
        '
        'P_200_MacroHome
        '
        Me.PanelContextMenu.Items.Add(Me.P_200_MacroHome)
        Me.P_200_MacroHome.Name = "P_200_MacroHome"
        '
        'Menu_Tools_Macros_Play
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Tools_Macros_Play)
        Me.Menu_Tools_Macros_Play.Name = "Menu_Tools_Macros_Play"
        '
        'ToolStripMenuItem79
        '
        Me.MenuStrip1.Items.Add(Me.ToolStripMenuItem79)
        Me.ToolStripMenuItem79.Name = "ToolStripMenuItem79"
        '
        'ToolStripSeparator9
        '
        Me.MenuStrip1.Items.Add(Me.ToolStripSeparator9)
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        '
        'ToolStripSeparator1
        '
        Me.MenuStrip1.Items.Add(Me.ToolStripSeparator1)
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'P_537_ExportToR
        '
        Me.PanelContextMenu.Items.Add(Me.P_537_ExportToR)
        Me.P_537_ExportToR.Name = "P_537_ExportToR"
        '
        'ToolStripSeparator2
        '
        Me.MenuStrip1.Items.Add(Me.ToolStripSeparator2)
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        '_lastClickedButton
        '
        Me._lastClickedButton.Name = "_lastClickedButton"
        Me.Controls.Add(Me._lastClickedButton)
        '
        'Menu_Help_PASSHomeHelp
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Help_PASSHomeHelp)
        Me.Menu_Help_PASSHomeHelp.Name = "Menu_Help_PASSHomeHelp"
        '
        'Menu_Help_PurchaseInfo
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Help_PurchaseInfo)
        Me.Menu_Help_PurchaseInfo.Name = "Menu_Help_PurchaseInfo"
        '
        'Menu_Window_PASSHome
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Window_PASSHome)
        Me.Menu_Window_PASSHome.Name = "Menu_Window_PASSHome"
        '
        'Menu_Help_DemoVideo
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Help_DemoVideo)
        Me.Menu_Help_DemoVideo.Name = "Menu_Help_DemoVideo"
        '
        'Menu_Help_FeaturesVideo
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Help_FeaturesVideo)
        Me.Menu_Help_FeaturesVideo.Name = "Menu_Help_FeaturesVideo"
        '
        'CurrentButton
        '
        Me.CurrentButton.Name = "CurrentButton"
        Me.Controls.Add(Me.CurrentButton)
        '
        'Menu_Help_Support
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Help_Support)
        Me.Menu_Help_Support.Name = "Menu_Help_Support"
        '
        'Menu_Window_Output
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Window_Output)
        Me.Menu_Window_Output.Name = "Menu_Window_Output"
        '
        'Menu_Window_OutputGallery
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Window_OutputGallery)
        Me.Menu_Window_OutputGallery.Name = "Menu_Window_OutputGallery"
        '
        'Menu_Window_Spreadsheet
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Window_Spreadsheet)
        Me.Menu_Window_Spreadsheet.Name = "Menu_Window_Spreadsheet"
        '
        'MainMenu
        '
        Me.MainMenu.Name = "MainMenu"
        Me.Controls.Add(Me.MainMenu)
        '
        'WindowMenuItem
        '
        Me.MenuStrip1.Items.Add(Me.WindowMenuItem)
        Me.WindowMenuItem.Name = "WindowMenuItem"
        '
        'FavoritesMenuItem
        '
        Me.FavoritesList.Items.Add(Me.FavoritesMenuItem)
        Me.FavoritesMenuItem.Name = "FavoritesMenuItem"
        '
        'WindowSeparator
        '
        Me.MenuStrip1.Items.Add(Me.WindowSeparator)
        Me.WindowSeparator.Name = "WindowSeparator"
        '
        'RecentSeparator
        '
        Me.RecentList.Items.Add(Me.RecentSeparator)
        Me.RecentSeparator.Name = "RecentSeparator"
        '
        'Menu_Window_Last1
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Window_Last1)
        Me.Menu_Window_Last1.Name = "Menu_Window_Last1"
        '
        'Menu_Window_Last2
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Window_Last2)
        Me.Menu_Window_Last2.Name = "Menu_Window_Last2"
        '
        'Menu_Window_Last3
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Window_Last3)
        Me.Menu_Window_Last3.Name = "Menu_Window_Last3"
        '
        'Menu_Window_Last4
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Window_Last4)
        Me.Menu_Window_Last4.Name = "Menu_Window_Last4"
        '
        'Menu_Window_Last5
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Window_Last5)
        Me.Menu_Window_Last5.Name = "Menu_Window_Last5"
        '
        'Menu_Window_Last6
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Window_Last6)
        Me.Menu_Window_Last6.Name = "Menu_Window_Last6"
        '
        'Menu_Window_Favorites
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Window_Favorites)
        Me.Menu_Window_Favorites.Name = "Menu_Window_Favorites"
        '
        'Menu_Window_Recent
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Window_Recent)
        Me.Menu_Window_Recent.Name = "Menu_Window_Recent"
        '
        'FavoritesButton
        '
        Me.FavoritesButton.Name = "FavoritesButton"
        Me.Controls.Add(Me.FavoritesButton)
        '
        'RecentButton
        '
        Me.RecentButton.Name = "RecentButton"
        Me.Controls.Add(Me.RecentButton)
        '
        'ToolPanel
        '
        Me.ToolPanel.Name = "ToolPanel"
        Me.Controls.Add(Me.ToolPanel)
        '
        'NewButton
        '
        Me.NewButton.Name = "NewButton"
        Me.Controls.Add(Me.NewButton)
        '
        'OpenButton
        '
        Me.OpenButton.Name = "OpenButton"
        Me.Controls.Add(Me.OpenButton)
        '
        'LeftPanel
        '
        Me.LeftPanel.Name = "LeftPanel"
        Me.Controls.Add(Me.LeftPanel)
        '
        'RightPanel
        '
        Me.RightPanel.Name = "RightPanel"
        Me.Controls.Add(Me.RightPanel)
        '
        'SaveButton
        '
        Me.SaveButton.Name = "SaveButton"
        Me.Controls.Add(Me.SaveButton)
        '
        'PanelContextMenu
        '
        Me.PanelContextMenu.Name = "PanelContextMenu"
        '
        'ExitMenuItem
        '
        Me.MenuStrip1.Items.Add(Me.ExitMenuItem)
        Me.ExitMenuItem.Name = "ExitMenuItem"
        '
        'HelpMenuItem
        '
        Me.MenuStrip1.Items.Add(Me.HelpMenuItem)
        Me.HelpMenuItem.Name = "HelpMenuItem"
        '
        'StatusPanel
        '
        Me.StatusPanel.Name = "StatusPanel"
        Me.Controls.Add(Me.StatusPanel)
        '
        'TitleLabel
        '
        Me.TitleLabel.Name = "TitleLabel"
        Me.Controls.Add(Me.TitleLabel)
        '
        'SubtitleLabel
        '
        Me.SubtitleLabel.Name = "SubtitleLabel"
        Me.Controls.Add(Me.SubtitleLabel)
        '
        'UserLabel
        '
        Me.UserLabel.Name = "UserLabel"
        Me.Controls.Add(Me.UserLabel)
        '
        'DateLabel
        '
        Me.DateLabel.Name = "DateLabel"
        Me.Controls.Add(Me.DateLabel)
        '
        'TimeLabel
        '
        Me.TimeLabel.Name = "TimeLabel"
        Me.Controls.Add(Me.TimeLabel)
        '
        'CountLabel
        '
        Me.CountLabel.Name = "CountLabel"
        Me.Controls.Add(Me.CountLabel)
        '
        'StatusLabel
        '
        Me.StatusLabel.Name = "StatusLabel"
        Me.Controls.Add(Me.StatusLabel)
        '
        'ErrorLabel
        '
        Me.ErrorLabel.Name = "ErrorLabel"
        Me.Controls.Add(Me.ErrorLabel)
        '
        'InfoLabel
        '
        Me.InfoLabel.Name = "InfoLabel"
        Me.Controls.Add(Me.InfoLabel)
        '
        'NoteLabel
        '
        Me.NoteLabel.Name = "NoteLabel"
        Me.Controls.Add(Me.NoteLabel)
        '
        'HeaderLabel
        '
        Me.HeaderLabel.Name = "HeaderLabel"
        Me.Controls.Add(Me.HeaderLabel)
        '
        'FooterLabel
        '
        Me.FooterLabel.Name = "FooterLabel"
        Me.Controls.Add(Me.FooterLabel)
        '
        'PromptLabel
        '
        Me.PromptLabel.Name = "PromptLabel"
        Me.Controls.Add(Me.PromptLabel)
        '
        'HintLabel
        '
        Me.HintLabel.Name = "HintLabel"
        Me.Controls.Add(Me.HintLabel)
        '
        'ValueLabel
        '
        Me.ValueLabel.Name = "ValueLabel"
        Me.Controls.Add(Me.ValueLabel)
        '
        'ResultLabel
        '
        Me.ResultLabel.Name = "ResultLabel"
        Me.Controls.Add(Me.ResultLabel)
        '
        'ModeLabel
        '
        Me.ModeLabel.Name = "ModeLabel"
        Me.Controls.Add(Me.ModeLabel)
        '
        'CaptionLabel
        '
        Me.CaptionLabel.Name = "CaptionLabel"
        Me.Controls.Add(Me.CaptionLabel)
        '
        'ToolLabel
        '
        Me.ToolLabel.Name = "ToolLabel"
        Me.Controls.Add(Me.ToolLabel)
        '
        'MessageLabel
        '
        Me.MessageLabel.Name = "MessageLabel"
        Me.Controls.Add(Me.MessageLabel)
        '
        'TotalLabel
        '
        Me.TotalLabel.Name = "TotalLabel"
        Me.Controls.Add(Me.TotalLabel)
        '
        'SummaryLabel
        '
        Me.SummaryLabel.Name = "SummaryLabel"
        Me.Controls.Add(Me.SummaryLabel)
        '
        'DetailLabel
        '
        Me.DetailLabel.Name = "DetailLabel"
        Me.Controls.Add(Me.DetailLabel)
        '
        'OutputLabel
        '
        Me.OutputLabel.Name = "OutputLabel"
        Me.Controls.Add(Me.OutputLabel)
        '
        'InputLabel
        '
        Me.InputLabel.Name = "InputLabel"
        Me.Controls.Add(Me.InputLabel)
        '
        'AmountLabel
        '
        Me.AmountLabel.Name = "AmountLabel"
        Me.Controls.Add(Me.AmountLabel)
        '
        'BalanceLabel
        '
        Me.BalanceLabel.Name = "BalanceLabel"
        Me.Controls.Add(Me.BalanceLabel)
        '
        'RateLabel
        '
        Me.RateLabel.Name = "RateLabel"
        Me.Controls.Add(Me.RateLabel)
        '
        'AboutMenuItem
        '
        Me.MenuStrip1.Items.Add(Me.AboutMenuItem)
        Me.AboutMenuItem.Name = "AboutMenuItem"
        '
        'Menu_Analysis
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Analysis)
        Me.Menu_Analysis.Name = "Menu_Analysis"
        '
        'Menu_Graphics
        '
        Me.MenuStrip1.Items.Add(Me.Menu_Graphics)
        Me.Menu_Graphics.Name = "Menu_Graphics"
        '
        'P_140_DataEntrySearch_3
        '
        Me.PanelContextMenu.Items.Add(Me.P_140_DataEntrySearch_3)
        Me.P_140_DataEntrySearch_3.Name = "P_140_DataEntrySearch_3"
        '
        '_helpVideosGettingStartedMenu
        '
        Me.MenuStrip1.Items.Add(Me._helpVideosGettingStartedMenu)
        Me._helpVideosGettingStartedMenu.Name = "_helpVideosGettingStartedMenu"
        '
        '_separator49
        '
        Me.MenuStrip1.Items.Add(Me._separator49)
        Me._separator49.Name = "_separator49"
        '
        '_helpVideosAllMenu
        '
        Me.MenuStrip1.Items.Add(Me._helpVideosAllMenu)
        Me._helpVideosAllMenu.Name = "_helpVideosAllMenu"
        '
        '_helpGettingStartedWindowMenu
        '
        Me.MenuStrip1.Items.Add(Me._helpGettingStartedWindowMenu)
        Me._helpGettingStartedWindowMenu.Name = "_helpGettingStartedWindowMenu"
        '
        '_purchaseButton
        '
        Me._purchaseButton.Name = "_purchaseButton"
        Me.Controls.Add(Me._purchaseButton)
        '
        '
        Me.Controls.Add(Me.LabelNC3)
        '
        '_searchButtonPanel
        '
        Me._searchButtonPanel.Name = "_searchButtonPanel"
        Me.Controls.Add(Me._searchButtonPanel)
        '
        Me.Controls.Add(Me.PanelNC222)
        '
        '
        Me.Controls.Add(Me.PanelNC1)
        '
        '_separator71
        '
        Me.MenuStrip1.Items.Add(Me._separator71)
        Me._separator71.Name = "_separator71"
        '
        '_survParmConvToolMenuItem
        '
        Me.MenuStrip1.Items.Add(Me._survParmConvToolMenuItem)
        Me._survParmConvToolMenuItem.Name = "_survParmConvToolMenuItem"
        '
        '_boxCoxTransformationMenu
        '
        Me.MenuStrip1.Items.Add(Me._boxCoxTransformationMenu)
        Me._boxCoxTransformationMenu.Name = "_boxCoxTransformationMenu"
        '
        '_boxCoxSingleMenuItem
        '
        Me.MenuStrip1.Items.Add(Me._boxCoxSingleMenuItem)
        Me._boxCoxSingleMenuItem.Name = "_boxCoxSingleMenuItem"
        '
        '_boxCoxMultiGroupMenuItem
        '
        Me.MenuStrip1.Items.Add(Me._boxCoxMultiGroupMenuItem)
        Me._boxCoxMultiGroupMenuItem.Name = "_boxCoxMultiGroupMenuItem"
        '
        '_boxCoxLinRegMenuItem
        '
        Me.MenuStrip1.Items.Add(Me._boxCoxLinRegMenuItem)
        Me._boxCoxLinRegMenuItem.Name = "_boxCoxLinRegMenuItem"
        '
        '_separator163
        '
        Me.MenuStrip1.Items.Add(Me._separator163)
        Me._separator163.Name = "_separator163"
        '
        '_grubbsTestMenuItem
        '
        Me.MenuStrip1.Items.Add(Me._grubbsTestMenuItem)
        Me._grubbsTestMenuItem.Name = "_grubbsTestMenuItem"
        '
        '_separator72
        '
        Me.MenuStrip1.Items.Add(Me._separator72)
        Me._separator72.Name = "_separator72"
        '
        '_separator74
        '
        Me.MenuStrip1.Items.Add(Me._separator74)
        Me._separator74.Name = "_separator74"
        '
        '_toolsDataMatchingMenu
        '
        Me.MenuStrip1.Items.Add(Me._toolsDataMatchingMenu)
        Me._toolsDataMatchingMenu.Name = "_toolsDataMatchingMenu"
        '
        '_separator157
        '
        Me.MenuStrip1.Items.Add(Me._separator157)
        Me._separator157.Name = "_separator157"
        '
        '_separator77
        '
        Me.MenuStrip1.Items.Add(Me._separator77)
        Me._separator77.Name = "_separator77"
        '
        '_descStatSumList2MenuItem
        '
        Me.MenuStrip1.Items.Add(Me._descStatSumList2MenuItem)
        Me._descStatSumList2MenuItem.Name = "_descStatSumList2MenuItem"
        '
        '_toolsClustRandMenu
        '
        Me.MenuStrip1.Items.Add(Me._toolsClustRandMenu)
        Me._toolsClustRandMenu.Name = "_toolsClustRandMenu"
        '
        '_clustMeans2MenuItem
        '
        Me.MenuStrip1.Items.Add(Me._clustMeans2MenuItem)
        Me._clustMeans2MenuItem.Name = "_clustMeans2MenuItem"
        '
        '_clustProps2MenuItem
        '
        Me.MenuStrip1.Items.Add(Me._clustProps2MenuItem)
        Me._clustProps2MenuItem.Name = "_clustProps2MenuItem"
        '
        '_clustRates2MenuItem
        '
        Me.MenuStrip1.Items.Add(Me._clustRates2MenuItem)
        Me._clustRates2MenuItem.Name = "_clustRates2MenuItem"
        '
        '_separator76
        '
        Me.MenuStrip1.Items.Add(Me._separator76)
        Me._separator76.Name = "_separator76"
        '
        '_separator153
        '
        Me.MenuStrip1.Items.Add(Me._separator153)
        Me._separator153.Name = "_separator153"
        '
        '_randomSamplingMenu
        '
        Me.MenuStrip1.Items.Add(Me._randomSamplingMenu)
        Me._randomSamplingMenu.Name = "_randomSamplingMenu"
        '
        '_srs2MenuItem
        '
        Me.MenuStrip1.Items.Add(Me._srs2MenuItem)
        Me._srs2MenuItem.Name = "_srs2MenuItem"
        '
        '_stratRs2MenuItem
        '
        Me.MenuStrip1.Items.Add(Me._stratRs2MenuItem)
        Me._stratRs2MenuItem.Name = "_stratRs2MenuItem"
        '
        '_separator164
        '
        Me.MenuStrip1.Items.Add(Me._separator164)
        Me._separator164.Name = "_separator164"
        '
        '_srsGroup2MenuItem
        '
        Me.MenuStrip1.Items.Add(Me._srsGroup2MenuItem)
        Me._srsGroup2MenuItem.Name = "_srsGroup2MenuItem"
        '
        '_stratRsGroup2MenuItem
        '
        Me.MenuStrip1.Items.Add(Me._stratRsGroup2MenuItem)
        Me._stratRsGroup2MenuItem.Name = "_stratRsGroup2MenuItem"
        '
        '_separator23
        '
        Me.MenuStrip1.Items.Add(Me._separator23)
        Me._separator23.Name = "_separator23"
        '
        'recentCategoryButton
        '
        Me.recentCategoryButton.Name = "recentCategoryButton"
        Me.Controls.Add(Me.recentCategoryButton)
        '
        'customizeFavoritesButton
        '
        Me.customizeFavoritesButton.Name = "customizeFavoritesButton"
        Me.Controls.Add(Me.customizeFavoritesButton)
        '
        'testMenu
        '
        Me.MenuStrip1.Items.Add(Me.testMenu)
        Me.testMenu.Name = "testMenu"
        '
        'homeMenu
        '
        Me.MenuStrip1.Items.Add(Me.homeMenu)
        Me.homeMenu.Name = "homeMenu"
        '
        'homeOptionsMenu
        '
        Me.MenuStrip1.Items.Add(Me.homeOptionsMenu)
        Me.homeOptionsMenu.Name = "homeOptionsMenu"
        '
        'homeSeparator
        '
        Me.MenuStrip1.Items.Add(Me.homeSeparator)
        Me.homeSeparator.Name = "homeSeparator"
        '
        'homeExitMenu
        '
        Me.MenuStrip1.Items.Add(Me.homeExitMenu)
        Me.homeExitMenu.Name = "homeExitMenu"
        '
        'separator4
        '
        Me.StatusStrip1.Items.Add(Me.separator4)
        Me.separator4.Name = "separator4"
        '
        'helpContactUsMenu
        '
        Me.MenuStrip1.Items.Add(Me.helpContactUsMenu)
        Me.helpContactUsMenu.Name = "helpContactUsMenu"
        '
        'separator6
        '
        Me.StatusStrip1.Items.Add(Me.separator6)
        Me.separator6.Name = "separator6"
        '
        'separator7
        '
        Me.StatusStrip1.Items.Add(Me.separator7)
        Me.separator7.Name = "separator7"
        '
        'separator5
        '
        Me.StatusStrip1.Items.Add(Me.separator5)
        Me.separator5.Name = "separator5"
        '
        'helpPanel
        '
        Me.helpPanel.Name = "helpPanel"
        Me.Controls.Add(Me.helpPanel)
        '
        'showHideToolbarButton
        '
        Me.showHideToolbarButton.Name = "showHideToolbarButton"
        Me.Controls.Add(Me.showHideToolbarButton)
        '
        'helpButton
        '
        Me.helpButton.Name = "helpButton"
        Me.Controls.Add(Me.helpButton)
        '
        'helpVideosButton
        '
        Me.helpVideosButton.Name = "helpVideosButton"
        Me.Controls.Add(Me.helpVideosButton)
        '
        'separator47
        '
        Me.StatusStrip1.Items.Add(Me.separator47)
        Me.separator47.Name = "separator47"
        '
        'menuItem3
        '
        Me.MenuStrip1.Items.Add(Me.menuItem3)
        Me.menuItem3.Name = "menuItem3"
        '
        'helpVideosNavigatorMenu
        '
        Me.MenuStrip1.Items.Add(Me.helpVideosNavigatorMenu)
        Me.helpVideosNavigatorMenu.Name = "helpVideosNavigatorMenu"
        '
        'HelpToolTip
        '
        'Opts_SplitMainSndPnl
        '
        Me.Opts_SplitMainSndPnl.Name = "Opts_SplitMainSndPnl"
        Me.Controls.Add(Me.Opts_SplitMainSndPnl)
        '
        'PanelSlot01
        '
        Me.PanelSlot01.Name = "PanelSlot01"
        Me.Controls.Add(Me.PanelSlot01)
        '
        'DataEntrySearchCombo
        '
        Me.DataEntrySearchCombo.Name = "DataEntrySearchCombo"
        Me.Controls.Add(Me.DataEntrySearchCombo)
        '
        'DataEntrySearchBtn
        '
        Me.DataEntrySearchBtn.Name = "DataEntrySearchBtn"
        Me.Controls.Add(Me.DataEntrySearchBtn)
        '
        'Trv_MainTree
        '
        Me.Trv_MainTree.Name = "Trv_MainTree"
        Me.Controls.Add(Me.Trv_MainTree)
        '
        'NextButton
        '
        Me.NextButton.Name = "NextButton"
        Me.Controls.Add(Me.NextButton)
        '
        'Pic_AprioriBkgd
        '
        Me.Pic_AprioriBkgd.Name = "Pic_AprioriBkgd"
        Me.Controls.Add(Me.Pic_AprioriBkgd)
        '
        'Btn_Apriori
        '
        Me.Btn_Apriori.Name = "Btn_Apriori"
        Me.Controls.Add(Me.Btn_Apriori)
        '
        'Pic_NCTreeBkgd
        '
        Me.Pic_NCTreeBkgd.Name = "Pic_NCTreeBkgd"
        Me.Controls.Add(Me.Pic_NCTreeBkgd)
        '
        'Pic_NavToolStripBkgd
        '
        Me.Pic_NavToolStripBkgd.Name = "Pic_NavToolStripBkgd"
        Me.Controls.Add(Me.Pic_NavToolStripBkgd)
        '
        'ActiveButton
        '
        Me.ActiveButton.Name = "ActiveButton"
        Me.Controls.Add(Me.ActiveButton)
        '
        'LoadCat_ChkBx
        '
        Me.LoadCat_ChkBx.Name = "LoadCat_ChkBx"
        Me.Controls.Add(Me.LoadCat_ChkBx)
        '
        'LoadCat_LinkRadbtn
        '
        Me.LoadCat_LinkRadbtn.Name = "LoadCat_LinkRadbtn"
        Me.Controls.Add(Me.LoadCat_LinkRadbtn)
        '
        'LoadCat_WebRadBtn
        '
        Me.LoadCat_WebRadBtn.Name = "LoadCat_WebRadBtn"
        Me.Controls.Add(Me.LoadCat_WebRadBtn)
        '
        'NavTool_FileLoadCatDD_DropDownButton
        '
        Me.MenuStrip1.Items.Add(Me.NavTool_FileLoadCatDD_DropDownButton)
        Me.NavTool_FileLoadCatDD_DropDownButton.Name = "NavTool_FileLoadCatDD_DropDownButton"
        '
        'NavTool_FileOpenCatDD_DropDownButton
        '
        Me.MenuStrip1.Items.Add(Me.NavTool_FileOpenCatDD_DropDownButton)
        Me.NavTool_FileOpenCatDD_DropDownButton.Name = "NavTool_FileOpenCatDD_DropDownButton"
        '
        'NavTool_FileWebCatDD_DropDownButton
        '
        Me.MenuStrip1.Items.Add(Me.NavTool_FileWebCatDD_DropDownButton)
        Me.NavTool_FileWebCatDD_DropDownButton.Name = "NavTool_FileWebCatDD_DropDownButton"
        '
        'BackButton
        '
        Me.BackButton.Name = "BackButton"
        Me.Controls.Add(Me.BackButton)
        '
        'Btn_SM
        '
        Me.Btn_SM.Name = "Btn_SM"
        Me.Controls.Add(Me.Btn_SM)
        '
        'Btn_LRG
        '
        Me.Btn_LRG.Name = "Btn_LRG"
        Me.Controls.Add(Me.Btn_LRG)
        '
        'Btn_XL
        '
        Me.Btn_XL.Name = "Btn_XL"
        Me.Controls.Add(Me.Btn_XL)
        '
        'FileMenuItem
        '
        Me.FavoritesList.Items.Add(Me.FileMenuItem)
        Me.FileMenuItem.Name = "FileMenuItem"
        '
        'tvVariables
        '
        Me.tvVariables.Name = "tvVariables"
        Me.Controls.Add(Me.tvVariables)
        '
        'TabOneItem
        '
        Me.MenuStrip1.Items.Add(Me.TabOneItem)
        Me.TabOneItem.Name = "TabOneItem"
        '
        'TabTwoItem
        '
        Me.MenuStrip1.Items.Add(Me.TabTwoItem)
        Me.TabTwoItem.Name = "TabTwoItem"
        '
        'TabThreeItem
        '
        Me.MenuStrip1.Items.Add(Me.TabThreeItem)
        Me.TabThreeItem.Name = "TabThreeItem"
        '
        'RecentButton_AllProcs
        '
        Me.RecentButton_AllProcs.Name = "RecentButton_AllProcs"
        Me.Controls.Add(Me.RecentButton_AllProcs)
        '
        'RecentButton_1
        '
        Me.RecentButton_1.Name = "RecentButton_1"
        Me.Controls.Add(Me.RecentButton_1)
        '
        'RecentButton_2
        '
        Me.RecentButton_2.Name = "RecentButton_2"
        Me.Controls.Add(Me.RecentButton_2)
        '
        'RecentButton_3
        '
        Me.RecentButton_3.Name = "RecentButton_3"
        Me.Controls.Add(Me.RecentButton_3)
        '
        'RecentButton_4
        '
        Me.RecentButton_4.Name = "RecentButton_4"
        Me.Controls.Add(Me.RecentButton_4)
        '
        'ButtonSlot01
        '
        Me.ButtonSlot01.Name = "ButtonSlot01"
        Me.Controls.Add(Me.ButtonSlot01)
        '
        'ExportButton
        '
        Me.ExportButton.Name = "ExportButton"
        Me.Controls.Add(Me.ExportButton)
        '
        'ContentPanel
        '
        Me.ContentPanel.Name = "ContentPanel"
        Me.Controls.Add(Me.ContentPanel)
        '
        'ExpandItem
        '
        Me.MenuStrip1.Items.Add(Me.ExpandItem)
        Me.ExpandItem.Name = "ExpandItem"
        '
        'NavigationPanel
        '
        Me.NavigationPanel.Name = "NavigationPanel"
        Me.Controls.Add(Me.NavigationPanel)
        '
        'CollapseItem
        '
        Me.ContextMenuStrip1.Items.Add(Me.CollapseItem)
        Me.CollapseItem.Name = "CollapseItem"
        '
        'PrintButton
        '
        Me.PrintButton.Name = "PrintButton"
        Me.Controls.Add(Me.PrintButton)
        '
        'ViewMenuItem
        '
        Me.MenuStrip1.Items.Add(Me.ViewMenuItem)
        Me.ViewMenuItem.Name = "ViewMenuItem"
        '
        'TreeViewNC1
        '
        Me.TreeViewNC1.Name = "TreeViewNC1"
        Me.Controls.Add(Me.TreeViewNC1)
        '
        'ListBoxNC1
        '
        Me.ListBoxNC1.Name = "ListBoxNC1"
        Me.Controls.Add(Me.ListBoxNC1)
        '
        'TickTimer
        '
        'DetailsMenuItem
        '
        Me.MenuStrip1.Items.Add(Me.DetailsMenuItem)
        Me.DetailsMenuItem.Name = "DetailsMenuItem"
        '
        'TreeScrollButtonCats
        '
        Me.TreeScrollButtonCats.Name = "TreeScrollButtonCats"
        Me.Controls.Add(Me.TreeScrollButtonCats)
        '
        'ProcLV
        '
        Me.ProcLV.Name = "ProcLV"
        Me.Controls.Add(Me.ProcLV)
        '
        'cboInterval
        '
        Me.cboInterval.Name = "cboInterval"
        Me.Controls.Add(Me.cboInterval)
        '
        'SearchCombo
        '
        Me.SearchCombo.Name = "SearchCombo"
        Me.Controls.Add(Me.SearchCombo)
        '
        'tvwPASS
        '
        Me.tvwPASS.Name = "tvwPASS"
        Me.Controls.Add(Me.tvwPASS)
        '
        'PasswordForm
        '
        Me.Name = "PasswordForm"
        Me.ResumeLayout(False)
    End Sub
End Class
End Namespace
