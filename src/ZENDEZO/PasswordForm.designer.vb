Imports RenlevoControls

Namespace ZENDEZO
Partial Class PasswordForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents MainMenu As MenuStrip
    Friend WithEvents WindowMenuItem As ToolStripMenuItem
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
        Me.PanelContextMenu = New System.Windows.Forms.ContextMenuStrip()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip()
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
        Me.FavoritesMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FavoritesButton = New RenlevoControls.DropDownButtonOrange()
        Me.RecentButton = New RenlevoControls.DropDownButtonOrange()
        Me.ToolPanel = New RenlevoControls.PanelNC()
        Me.NewButton = New RenlevoControls.ButtonOrange()
        Me.OpenButton = New RenlevoControls.ButtonOrange()
        Me.SaveButton = New RenlevoControls.ButtonOrange()
        Me.ExitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RateLabel = New RenlevoControls.LabelNC()
        Me.AboutMenuItem = New System.Windows.Forms.ToolStripMenuItem()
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
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File_Open_SavedSessions, Me.Menu_File_SaveAs_ExistingSession, Me.Menu_Files_MoveTo, Me.Menu_Edit_Paste_PasteSpecial, Me.Menu_Data_SortMySheet, Me.Menu_Window_Window_Window_Forget, Me.Menu_Help_SeeExamples})
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Location = New System.Drawing.Point(10, 10)
        Me.Controls.Add(Me.MenuStrip1)
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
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
        Me.CurrentButton.Location = New System.Drawing.Point(10, 40)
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
        Me.MainMenu.Location = New System.Drawing.Point(10, 70)
        Me.Controls.Add(Me.MainMenu)
        '
        'FavoritesMenuItem
        '
        Me.FavoritesList.Items.Add(Me.FavoritesMenuItem)
        Me.FavoritesMenuItem.Name = "FavoritesMenuItem"
        '
        'FavoritesButton
        '
        Me.FavoritesButton.Name = "FavoritesButton"
        Me.FavoritesButton.Location = New System.Drawing.Point(10, 100)
        Me.Controls.Add(Me.FavoritesButton)
        '
        'RecentButton
        '
        Me.RecentButton.Name = "RecentButton"
        Me.RecentButton.Location = New System.Drawing.Point(10, 130)
        Me.Controls.Add(Me.RecentButton)
        '
        'ToolPanel
        '
        Me.ToolPanel.Name = "ToolPanel"
        Me.ToolPanel.Location = New System.Drawing.Point(10, 160)
        Me.Controls.Add(Me.ToolPanel)
        '
        'NewButton
        '
        Me.NewButton.Name = "NewButton"
        Me.NewButton.Location = New System.Drawing.Point(10, 190)
        Me.Controls.Add(Me.NewButton)
        '
        'OpenButton
        '
        Me.OpenButton.Name = "OpenButton"
        Me.OpenButton.Location = New System.Drawing.Point(10, 220)
        Me.Controls.Add(Me.OpenButton)
        '
        'SaveButton
        '
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Location = New System.Drawing.Point(10, 250)
        Me.Controls.Add(Me.SaveButton)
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
        'RateLabel
        '
        Me.RateLabel.Name = "RateLabel"
        Me.RateLabel.Location = New System.Drawing.Point(10, 280)
        Me.Controls.Add(Me.RateLabel)
        '
        'AboutMenuItem
        '
        Me.MenuStrip1.Items.Add(Me.AboutMenuItem)
        Me.AboutMenuItem.Name = "AboutMenuItem"
        '
        '
        'HelpToolTip
        '
        'Opts_SplitMainSndPnl
        '
        Me.Opts_SplitMainSndPnl.Name = "Opts_SplitMainSndPnl"
        Me.Opts_SplitMainSndPnl.Location = New System.Drawing.Point(10, 310)
        Me.Controls.Add(Me.Opts_SplitMainSndPnl)
        '
        'PanelSlot01
        '
        Me.PanelSlot01.Name = "PanelSlot01"
        Me.PanelSlot01.Location = New System.Drawing.Point(10, 340)
        Me.Controls.Add(Me.PanelSlot01)
        '
        'DataEntrySearchCombo
        '
        Me.DataEntrySearchCombo.Name = "DataEntrySearchCombo"
        Me.DataEntrySearchCombo.Location = New System.Drawing.Point(10, 370)
        Me.Controls.Add(Me.DataEntrySearchCombo)
        '
        'DataEntrySearchBtn
        '
        Me.DataEntrySearchBtn.Name = "DataEntrySearchBtn"
        Me.DataEntrySearchBtn.Location = New System.Drawing.Point(10, 400)
        Me.Controls.Add(Me.DataEntrySearchBtn)
        '
        'Trv_MainTree
        '
        Me.Trv_MainTree.Name = "Trv_MainTree"
        Me.Trv_MainTree.Location = New System.Drawing.Point(10, 430)
        Me.Controls.Add(Me.Trv_MainTree)
        '
        'NextButton
        '
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Location = New System.Drawing.Point(10, 460)
        Me.Controls.Add(Me.NextButton)
        '
        'Pic_AprioriBkgd
        '
        Me.Pic_AprioriBkgd.Name = "Pic_AprioriBkgd"
        Me.Pic_AprioriBkgd.Location = New System.Drawing.Point(10, 490)
        Me.Controls.Add(Me.Pic_AprioriBkgd)
        '
        'Btn_Apriori
        '
        Me.Btn_Apriori.Name = "Btn_Apriori"
        Me.Btn_Apriori.Location = New System.Drawing.Point(10, 520)
        Me.Controls.Add(Me.Btn_Apriori)
        '
        'Pic_NCTreeBkgd
        '
        Me.Pic_NCTreeBkgd.Name = "Pic_NCTreeBkgd"
        Me.Pic_NCTreeBkgd.Location = New System.Drawing.Point(10, 550)
        Me.Controls.Add(Me.Pic_NCTreeBkgd)
        '
        'Pic_NavToolStripBkgd
        '
        Me.Pic_NavToolStripBkgd.Name = "Pic_NavToolStripBkgd"
        Me.Pic_NavToolStripBkgd.Location = New System.Drawing.Point(10, 580)
        Me.Controls.Add(Me.Pic_NavToolStripBkgd)
        '
        'ActiveButton
        '
        Me.ActiveButton.Name = "ActiveButton"
        Me.ActiveButton.Location = New System.Drawing.Point(160, 10)
        Me.Controls.Add(Me.ActiveButton)
        '
        'LoadCat_ChkBx
        '
        Me.LoadCat_ChkBx.Name = "LoadCat_ChkBx"
        Me.LoadCat_ChkBx.Location = New System.Drawing.Point(160, 40)
        Me.Controls.Add(Me.LoadCat_ChkBx)
        '
        'LoadCat_LinkRadbtn
        '
        Me.LoadCat_LinkRadbtn.Name = "LoadCat_LinkRadbtn"
        Me.LoadCat_LinkRadbtn.Location = New System.Drawing.Point(160, 70)
        Me.Controls.Add(Me.LoadCat_LinkRadbtn)
        '
        'LoadCat_WebRadBtn
        '
        Me.LoadCat_WebRadBtn.Name = "LoadCat_WebRadBtn"
        Me.LoadCat_WebRadBtn.Location = New System.Drawing.Point(160, 100)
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
        Me.BackButton.Location = New System.Drawing.Point(160, 130)
        Me.Controls.Add(Me.BackButton)
        '
        'Btn_SM
        '
        Me.Btn_SM.Name = "Btn_SM"
        Me.Btn_SM.Location = New System.Drawing.Point(160, 160)
        Me.Controls.Add(Me.Btn_SM)
        '
        'Btn_LRG
        '
        Me.Btn_LRG.Name = "Btn_LRG"
        Me.Btn_LRG.Location = New System.Drawing.Point(160, 190)
        Me.Controls.Add(Me.Btn_LRG)
        '
        'Btn_XL
        '
        Me.Btn_XL.Name = "Btn_XL"
        Me.Btn_XL.Location = New System.Drawing.Point(160, 220)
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
        Me.tvVariables.Location = New System.Drawing.Point(160, 250)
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
        Me.RecentButton_AllProcs.Location = New System.Drawing.Point(160, 280)
        Me.Controls.Add(Me.RecentButton_AllProcs)
        '
        'RecentButton_1
        '
        Me.RecentButton_1.Name = "RecentButton_1"
        Me.RecentButton_1.Location = New System.Drawing.Point(160, 310)
        Me.Controls.Add(Me.RecentButton_1)
        '
        'RecentButton_2
        '
        Me.RecentButton_2.Name = "RecentButton_2"
        Me.RecentButton_2.Location = New System.Drawing.Point(160, 340)
        Me.Controls.Add(Me.RecentButton_2)
        '
        'RecentButton_3
        '
        Me.RecentButton_3.Name = "RecentButton_3"
        Me.RecentButton_3.Location = New System.Drawing.Point(160, 370)
        Me.Controls.Add(Me.RecentButton_3)
        '
        'RecentButton_4
        '
        Me.RecentButton_4.Name = "RecentButton_4"
        Me.RecentButton_4.Location = New System.Drawing.Point(160, 400)
        Me.Controls.Add(Me.RecentButton_4)
        '
        'ButtonSlot01
        '
        Me.ButtonSlot01.Name = "ButtonSlot01"
        Me.ButtonSlot01.Location = New System.Drawing.Point(160, 430)
        Me.Controls.Add(Me.ButtonSlot01)
        '
        'ExportButton
        '
        Me.ExportButton.Name = "ExportButton"
        Me.ExportButton.Location = New System.Drawing.Point(160, 460)
        Me.Controls.Add(Me.ExportButton)
        '
        'ContentPanel
        '
        Me.ContentPanel.Name = "ContentPanel"
        Me.ContentPanel.Location = New System.Drawing.Point(160, 490)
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
        Me.NavigationPanel.Location = New System.Drawing.Point(160, 520)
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
        Me.PrintButton.Location = New System.Drawing.Point(160, 550)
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
        Me.TreeViewNC1.Location = New System.Drawing.Point(160, 580)
        Me.Controls.Add(Me.TreeViewNC1)
        '
        'ListBoxNC1
        '
        Me.ListBoxNC1.Name = "ListBoxNC1"
        Me.ListBoxNC1.Location = New System.Drawing.Point(310, 10)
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
        Me.TreeScrollButtonCats.Location = New System.Drawing.Point(310, 40)
        Me.Controls.Add(Me.TreeScrollButtonCats)
        '
        'ProcLV
        '
        Me.ProcLV.Name = "ProcLV"
        Me.ProcLV.Location = New System.Drawing.Point(310, 70)
        Me.Controls.Add(Me.ProcLV)
        '
        'cboInterval
        '
        Me.cboInterval.Name = "cboInterval"
        Me.cboInterval.Location = New System.Drawing.Point(310, 100)
        Me.Controls.Add(Me.cboInterval)
        '
        'SearchCombo
        '
        Me.SearchCombo.Name = "SearchCombo"
        Me.SearchCombo.Location = New System.Drawing.Point(310, 130)
        Me.Controls.Add(Me.SearchCombo)
        '
        'tvwPASS
        '
        Me.tvwPASS.Name = "tvwPASS"
        Me.tvwPASS.Location = New System.Drawing.Point(310, 160)
        Me.Controls.Add(Me.tvwPASS)
        '
        'PasswordForm
        '
        Me.ClientSize = New System.Drawing.Size(470, 620)
        Me.Name = "PasswordForm"
        '
        'PanelContextMenu
        '
        Me.PanelContextMenu.Name = "PanelContextMenu"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.Controls.Add(Me.StatusStrip1)
        Me.ResumeLayout(False)
    End Sub

    Friend Function GetAboutMenuItem() As System.Windows.Forms.ToolStripMenuItem
        Return AboutMenuItem
    End Function
End Class
End Namespace
