Namespace ZENDEZO
Partial Public NotInheritable Class PanelFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents separator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuUpdateNotes As System.Windows.Forms.ToolStripMenuItem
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
    Public WithEvents Menu_Tools As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Tools_Calculators As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents P_072_ProbCalc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents separator71 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents P_138_ChiSquareESCalc As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents P_144_ORPropCalc As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents P_137_SDCalc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSurvParmConvTool139 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Tools_Macros As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents P_200_MacroHome As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Tools_Macros_Play As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents panelSolveForBase As RenlevoControls.PanelNC
    Friend WithEvents radioButtonBase As RenlevoControls.RadioButtonNC
    Friend WithEvents splitContainerNc1 As RenlevoControls.SplitContainerNC
    Friend WithEvents panelHelpCenterBack As RenlevoControls.PanelCurvedNC
    Friend WithEvents panelNc5 As RenlevoControls.PanelNC
    Friend WithEvents panelHelpCenterButtons As RenlevoControls.PanelNC
    Friend WithEvents panelGuideMeNew As RenlevoControls.PanelNC
    Friend WithEvents btnHelpCenterGuideMeStop As RenlevoControls.ButtonOrange
    Friend WithEvents btnHelpCenterGuideMeForward As RenlevoControls.ButtonOrange
    Friend WithEvents btnHelpCenterGuideMeBackward As RenlevoControls.ButtonOrange
    Friend WithEvents btnHelpCenterGuideMeMain As RenlevoControls.ButtonOrange
    Friend WithEvents panelNc1 As RenlevoControls.PanelNC
    Friend WithEvents labelNc3 As RenlevoControls.LabelNC
    Friend WithEvents btnHelpCenterQuickStart As RenlevoControls.ButtonOrange
    Friend WithEvents btnHelpCenterVideosAll As RenlevoControls.ButtonOrange
    Friend WithEvents btnHelpCenterVideosGettingStarted As RenlevoControls.ButtonOrange
    Friend WithEvents panelNc4 As RenlevoControls.PanelNC
    Friend WithEvents labelNc2 As RenlevoControls.LabelNC
    Friend WithEvents btnHelpCenterExampleSettingsFile As RenlevoControls.ButtonOrange
    Friend WithEvents btnHelpCenterValidation As RenlevoControls.ButtonOrange
    Friend WithEvents btnHelpCenterExamples As RenlevoControls.ButtonOrange
    Friend WithEvents btnHelpCenterDocumentation As RenlevoControls.ButtonOrange
    Friend WithEvents panelNc2 As RenlevoControls.PanelNC
    Friend WithEvents labelNc1 As RenlevoControls.LabelNC
    Friend WithEvents panelNotesBack As RenlevoControls.PanelCurvedNC
    Friend WithEvents panelNc6 As RenlevoControls.PanelNC
    Public WithEvents RichTextBox_Notes As System.Windows.Forms.RichTextBox
    Friend WithEvents panelCurvedInfo As RenlevoControls.PanelCurvedNC
    Friend WithEvents labelNc4 As RenlevoControls.LabelNC
    Friend WithEvents panelNc108 As RenlevoControls.PanelNC
    Friend WithEvents panelCurvedHelpCenter As RenlevoControls.PanelCurvedNC
    Friend WithEvents btnHelpCenterShow As RenlevoControls.ButtonNC
    Friend WithEvents panelHelp As RenlevoControls.PanelNC
    Friend WithEvents btnPurchase As RenlevoControls.ButtonOrange
    Friend WithEvents btnHelpVideos As RenlevoControls.ButtonOrange
    Friend WithEvents btnHelp As RenlevoControls.ButtonOrange
    Friend WithEvents btnShowHideToolbar As RenlevoControls.ButtonOrange
    Friend WithEvents separator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuHelpVideosProcWindow As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents LabelSecondary As RenlevoControls.LabelNC
    Friend WithEvents CustomPopup36 As RenlevoControls.DropDownButtonOrangeCustomPopup
    Friend WithEvents CustomPopup38 As RenlevoControls.DropDownButtonOrangeCustomPopup
    Friend WithEvents Panel44 As RenlevoControls.PanelNC
    Friend WithEvents Button48 As RenlevoControls.ButtonNC
    Friend WithEvents Button50 As RenlevoControls.ButtonNC
    Friend WithEvents MenuItem56 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem60 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem66 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem70 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem21 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSecondary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelBottom As RenlevoControls.PanelNC
    Friend WithEvents MenuItemFifth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContentPanel As RenlevoControls.PanelNC
    Friend WithEvents OrangeButton15 As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButton14 As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButton13 As RenlevoControls.ButtonOrange
    Friend WithEvents CustomPopup40 As RenlevoControls.DropDownButtonOrangeCustomPopup
    Friend WithEvents OrangeButton12 As RenlevoControls.ButtonOrange
    Friend WithEvents ButtonOrange01 As RenlevoControls.ButtonOrange
    Friend WithEvents PrintButton As RenlevoControls.ButtonOrange
    Friend WithEvents HomeMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveButton As RenlevoControls.ButtonOrange
    Friend WithEvents RecentMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UndoButton As RenlevoControls.ButtonOrange
    Friend WithEvents RedoButton As RenlevoControls.ButtonOrange
    Friend WithEvents MenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemFourth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitButton As RenlevoControls.ButtonOrange
    Friend WithEvents CloseButton As RenlevoControls.ButtonOrange
    Friend WithEvents OkButton As RenlevoControls.ButtonOrange
    Friend WithEvents EditMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel3 As RenlevoControls.PanelNC
    Friend WithEvents OrangeButton9 As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButton10 As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButton11 As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButton1 As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButton4 As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButton2 As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButton3 As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButton8 As RenlevoControls.ButtonOrange
    Friend WithEvents ButtonOrange03 As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButton7 As RenlevoControls.ButtonOrange
    Friend WithEvents MenuItem01 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonOrange02 As RenlevoControls.ButtonOrange
    Friend WithEvents MenuItem05 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OrangeButton6 As RenlevoControls.ButtonOrange
    Friend WithEvents MenuItem02 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OrangeButton5 As RenlevoControls.ButtonOrange
    Friend WithEvents MenuItem04 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CurvedPanel4 As RenlevoControls.PanelCurvedNC
    Friend WithEvents Panel9 As RenlevoControls.PanelNC
    Friend WithEvents RightCurvedPanel As RenlevoControls.PanelCurvedNC
    Friend WithEvents BottomCurvedPanel As RenlevoControls.PanelCurvedNC
    Friend WithEvents TitleLabel As RenlevoControls.LabelNC
    Friend WithEvents MenuItem13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem142 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem17 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Separator05 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Panel4 As RenlevoControls.PanelNC
    Friend WithEvents LabelTertiary As RenlevoControls.LabelNC
    Friend WithEvents LabelStatus As RenlevoControls.LabelNC
    Friend WithEvents PanelMain As RenlevoControls.PanelNC
    Friend WithEvents ActionButton As RenlevoControls.ButtonOrange
    Friend WithEvents LeftPanel As RenlevoControls.PanelNC
    Friend WithEvents TopPanel As RenlevoControls.PanelNC
    Friend WithEvents PanelSide As RenlevoControls.PanelNC
    Friend WithEvents TopCurvedPanel As RenlevoControls.PanelCurvedNC
    Friend WithEvents DetailPanel As RenlevoControls.PanelNC
    Friend WithEvents StatusLabel As RenlevoControls.LabelNC
    Friend WithEvents SearchTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents RefreshButton As RenlevoControls.ButtonOrange
    Friend WithEvents CheckedList01 As System.Windows.Forms.CheckedListBox
    Friend WithEvents FilterComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents Panel1 As RenlevoControls.PanelNC
    Friend WithEvents AutoSaveCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents PictureBoxView As RenlevoControls.PictureBoxNC
    Friend WithEvents ViewMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem182 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemNinth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClickMenuItem As System.Windows.Forms.ToolStripMenuItem

    Friend Function GetLabelSecondary() As RenlevoControls.LabelNC
        Return LabelSecondary
    End Function
    Friend Function GetMenuItem19() As System.Windows.Forms.ToolStripMenuItem
        Return Menu_File_Recent
    End Function
    Friend Function GetCustomPopup36() As RenlevoControls.DropDownButtonOrangeCustomPopup
        Return CustomPopup36
    End Function
    Friend Function GetCustomPopup38() As RenlevoControls.DropDownButtonOrangeCustomPopup
        Return CustomPopup38
    End Function
    Friend Function GetPanel44() As RenlevoControls.PanelNC
        Return Panel44
    End Function
    Friend Function GetButton48() As RenlevoControls.ButtonNC
        Return Button48
    End Function
    Friend Function GetButton50() As RenlevoControls.ButtonNC
        Return Button50
    End Function
    Friend Function GetMenuItem62() As System.Windows.Forms.ToolStripMenuItem
        Return Menu_Data_Filter_HideRows
    End Function
    Friend Function GetContentPanel() As RenlevoControls.PanelNC
        Return ContentPanel
    End Function
    Friend Function GetOrangeButton15() As RenlevoControls.ButtonOrange
        Return OrangeButton15
    End Function
    Friend Function GetOrangeButton14() As RenlevoControls.ButtonOrange
        Return OrangeButton14
    End Function
    Friend Function GetOrangeButton13() As RenlevoControls.ButtonOrange
        Return OrangeButton13
    End Function
    Friend Function GetOrangeButton12() As RenlevoControls.ButtonOrange
        Return OrangeButton12
    End Function
    Friend Sub SetContentPanel(ByVal value As RenlevoControls.PanelNC)
        ContentPanel = value
    End Sub
    Friend Function GetGreenButton() As RenlevoControls.ButtonGreen
        Return Btn_Run
    End Function
    Friend Function GetRedButton() As RenlevoControls.ButtonRed
        Return Btn_Abort
    End Function
    Friend Function GetToolTip2() As System.Windows.Forms.ToolTip
        Return ToolTip1
    End Function
    Friend Function GetButtonOrange01() As RenlevoControls.ButtonOrange
        Return ButtonOrange01
    End Function
    Friend Function GetHelpMenuItem() As System.Windows.Forms.ToolStripMenuItem
        Return Menu_Run_RunProc
    End Function
    Friend Function GetMenuItemPrimary() As System.Windows.Forms.ToolStripMenuItem
        Return Menu_Run_Abort
    End Function
    Friend Function GetOrangeButton1() As RenlevoControls.ButtonOrange
        Return OrangeButton1
    End Function
    Friend Function GetOrangeButton2() As RenlevoControls.ButtonOrange
        Return OrangeButton2
    End Function
    Friend Function GetOrangeButton3() As RenlevoControls.ButtonOrange
        Return OrangeButton3
    End Function
    Friend Function GetSplitContainer1() As System.Windows.Forms.SplitContainer
        Return SplitContainer1
    End Function
    Friend Function GetButton1() As RenlevoControls.ButtonNC
        Return Btn_HelpCenterShow
    End Function
    Friend Function GetCurvedPanel4() As RenlevoControls.PanelCurvedNC
        Return CurvedPanel4
    End Function
    Friend Sub SetToolTip4(ByVal value As System.Windows.Forms.ToolTip)
        ToolTip1 = value
    End Sub
    Friend Function GetRightCurvedPanel() As RenlevoControls.PanelCurvedNC
        Return RightCurvedPanel
    End Function
    Friend Function GetBottomCurvedPanel() As RenlevoControls.PanelCurvedNC
        Return BottomCurvedPanel
    End Function
    ''' <summary>The Test licence's option box, under the name its CheckedChanged handler reads.</summary>
    Friend ReadOnly Property DocumentationCheckBox As RenlevoControls.CheckBoxNC
        Get
            Return CheckBox_Documentation
        End Get
    End Property
    Friend Function GetMenuItem11() As System.Windows.Forms.ToolStripMenuItem
        Return Spreadsheet_Menu_Undo
    End Function
    Friend Function GetMenuItem12() As System.Windows.Forms.ToolStripMenuItem
        Return Spreadsheet_Menu_Redo
    End Function
    Friend Function GetToolsMenuItem() As System.Windows.Forms.ToolStripMenuItem
        Return Menu_Run
    End Function
    Friend Function GetMainSplitContainer() As RenlevoControls.SplitContainerNC
        Return splitContainerNc1
    End Function
    Friend Function GetActionButton() As RenlevoControls.ButtonOrange
        Return ActionButton
    End Function
    Friend Function GetTopCurvedPanel() As RenlevoControls.PanelCurvedNC
        Return TopCurvedPanel
    End Function
    Friend Function GetSearchTextBox() As RenlevoControls.TextBoxNC
        Return SearchTextBox
    End Function
    Friend Function GetRefreshButton() As RenlevoControls.ButtonOrange
        Return RefreshButton
    End Function
    Friend Function GetFilterComboBox() As RenlevoControls.ComboBoxNC
        Return FilterComboBox
    End Function
    Friend Function GetPanel1() As RenlevoControls.PanelNC
        Return Panel1
    End Function
    Friend Function GetAutoSaveCheckBox() As RenlevoControls.CheckBoxNC
        Return AutoSaveCheckBox
    End Function
    Friend Function GetPictureBoxView() As RenlevoControls.PictureBoxNC
        Return PictureBoxView
    End Function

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
        Me.separator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuHelpVideosGettingStarted = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuHelpVideosAllVideos = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelpGettingStartedWindow = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuViewHelpCenter = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelpVideosGraphicsIntroduction = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnHelpCenterProcVideo = New RenlevoControls.ButtonOrange()
        Me.Menu_Help_Videos_ThisProcVideo = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_DemoVideo = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_FeaturesVideo = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelpVideosPlotFillsColorsGradients = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelpVideosPlotAxesGridLines = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelpVideosPlotGroupsSymbols = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelpVideosPlotLegends = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelpVideosPlotTitlesLabels = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnHelpCenterVideosGraphicsIntroduction = New RenlevoControls.ButtonOrange()
        Me.btnHelpCenterExampleData = New RenlevoControls.ButtonOrange()
        Me.contextEditSpreadsheet = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.spreadsheetMenuUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.spreadsheetMenuRedo = New System.Windows.Forms.ToolStripMenuItem()
        Me.spreadsheetMenuSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.spreadsheetMenuCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.spreadsheetMenuCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.spreadsheetMenuPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.spreadsheetMenuSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.spreadsheetMenuDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.spreadsheetMenuReset = New System.Windows.Forms.ToolStripMenuItem()
        Me.checkedListBoxBase = New System.Windows.Forms.CheckedListBox()
        Me.menuFileAutoSaveSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileRecent = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuRunOutputSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.panelNc224 = New RenlevoControls.PanelNC()
        Me.menuRunCreatePageBreaks = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Tools_Data = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuToolsBoxCoxTransformation = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuBoxCoxSingle300 = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuBoxCoxMultiGroup301 = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuBoxCoxLinReg302 = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_260_DataMerge = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator76 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_093_DataReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_023_DataScreening = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuGrubbsTest311 = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator72 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileSaveSettingsToFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuRun = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuRunRunProc = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator53 = New System.Windows.Forms.ToolStripSeparator()
        Me.separator57 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnSaveSettingsFile = New RenlevoControls.ButtonOrange()
        Me.btnNewSettingsFile = New RenlevoControls.ButtonOrange()
        Me.btnSpreadsheet = New RenlevoControls.ButtonOrange()
        Me.btnPassHome = New RenlevoControls.ButtonOrange()
        Me.btnOutputWindow = New RenlevoControls.ButtonOrange()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.menuHelpGuideMe = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecentButton = New RenlevoControls.DropDownButtonOrange()
        Me.FavoritesButton = New RenlevoControls.DropDownButtonOrange()
        Me.btnOutputCollection = New RenlevoControls.ButtonOrange()
        Me.panelSeparatorTop = New RenlevoControls.PanelNC()
        Me.btnOpenSettingsFile = New RenlevoControls.ButtonOrange()
        Me.panelProcTabs = New RenlevoControls.PanelNC()
        Me.panelTabControlBack = New RenlevoControls.PanelNC()
        Me.panelTabSectionBack = New RenlevoControls.PanelNC()
        Me.panelCurvedTabsLightGrayBack = New RenlevoControls.PanelCurvedNC()
        Me.panelLeftBottom = New RenlevoControls.PanelNC()
        Me.panelWingLineCover = New RenlevoControls.PanelNC()
        Me.P_287_DataSim = New System.Windows.Forms.ToolStripMenuItem()
        Me._separator74 = New System.Windows.Forms.ToolStripSeparator()
        Me._menuToolsDataMatching = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_299_DataMatchGreedy = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_297_DataMatchOptimal = New System.Windows.Forms.ToolStripMenuItem()
        Me._separator157 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_298_PropensityStrat = New System.Windows.Forms.ToolStripMenuItem()
        Me._separator77 = New System.Windows.Forms.ToolStripSeparator()
        Me._menuDescStatSumList397 = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuToolsClustRand = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuClustMeans424 = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuClustProps425 = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuClustRates426 = New System.Windows.Forms.ToolStripMenuItem()
        Me._separator153 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_184_TimeCalc_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me._separator163 = New System.Windows.Forms.ToolStripSeparator()
        Me._menuToolsRandomSampling = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuSrs512 = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuStratRs513 = New System.Windows.Forms.ToolStripMenuItem()
        Me._separator164 = New System.Windows.Forms.ToolStripSeparator()
        Me._menuSrsGroup514 = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuStratRsGroup515 = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_511_RandLists_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me._btnFilter = New RenlevoControls.DropDownButtonOrangeCustomPopup()
        Me._btnGroupBy = New RenlevoControls.DropDownButtonOrangeCustomPopup()
        Me._btnReportOptions = New RenlevoControls.DropDownButtonOrangeCustomPopup()
        Me._panelFilterGroupByActive = New RenlevoControls.PanelNC()
        Me._statusBtnGroupBy = New RenlevoControls.ButtonOrange()
        Me._statusBtnFilter = New RenlevoControls.ButtonOrange()
        Me._menuData = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuDataFilter = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuDataFilterEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me._separator61 = New System.Windows.Forms.ToolStripSeparator()
        Me._menuDataFilterActivate = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuDataFilterHideRows = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuDataGroupBy = New System.Windows.Forms.ToolStripMenuItem()
        Me._menuDataGroupByEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me._separator170 = New System.Windows.Forms.ToolStripSeparator()
        Me._menuDataGroupByActivate = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Analysis = New System.Windows.Forms.ToolStripMenuItem()
        Me._separator79 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Graphics = New System.Windows.Forms.ToolStripMenuItem()
        Me._separator9 = New System.Windows.Forms.ToolStripSeparator()
        Me._separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me._menuExportToR537 = New System.Windows.Forms.ToolStripMenuItem()
        Me.panelRunButton = New RenlevoControls.PanelNC()
        Me.menuRunAbort = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileLoadExample = New System.Windows.Forms.ToolStripMenuItem()
        Me.CurrentButton = New RenlevoControls.DropDownButtonOrange()
        Me.panelProcInfo = New RenlevoControls.PanelNC()
        Me.labelOptNum = New RenlevoControls.LabelNC()
        Me.labelProcNum = New RenlevoControls.LabelNC()
        Me.labelProcName = New RenlevoControls.LabelNC()
        Me.menuViewToolBar = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuViewProcInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_ThisProc = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_About = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Support = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_LicenseKey = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_GuideMe_Start = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_GuideMe_Forward = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_GuideMe_Backward = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_LoadExample = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelpMoreHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_ProcWindow = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_MoreHelp_QuickStart = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_MoreHelp_References = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Help_Citation = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Help_Updates = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_PurchaseInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuWindow = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_PASSHome = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator5 = New System.Windows.Forms.ToolStripSeparator()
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
        Me.separatorMenu2 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuFileOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_140_DataEntrySearch_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecentList = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.FavoritesList = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.CurrentsList = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.separator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuUpdateNotes = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Tools = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Tools_Calculators = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_072_ProbCalc = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator71 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_138_ChiSquareESCalc = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_144_ORPropCalc = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_137_SDCalc = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuSurvParmConvTool139 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Tools_Macros = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_200_MacroHome = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Tools_Macros_Play = New System.Windows.Forms.ToolStripMenuItem()
        Me.panelSolveForBase = New RenlevoControls.PanelNC()
        Me.radioButtonBase = New RenlevoControls.RadioButtonNC()
        Me.splitContainerNc1 = New RenlevoControls.SplitContainerNC()
        Me.panelHelpCenterBack = New RenlevoControls.PanelCurvedNC()
        Me.panelNc5 = New RenlevoControls.PanelNC()
        Me.panelHelpCenterButtons = New RenlevoControls.PanelNC()
        Me.panelGuideMeNew = New RenlevoControls.PanelNC()
        Me.btnHelpCenterGuideMeStop = New RenlevoControls.ButtonOrange()
        Me.btnHelpCenterGuideMeForward = New RenlevoControls.ButtonOrange()
        Me.btnHelpCenterGuideMeBackward = New RenlevoControls.ButtonOrange()
        Me.btnHelpCenterGuideMeMain = New RenlevoControls.ButtonOrange()
        Me.panelNc1 = New RenlevoControls.PanelNC()
        Me.labelNc3 = New RenlevoControls.LabelNC()
        Me.btnHelpCenterQuickStart = New RenlevoControls.ButtonOrange()
        Me.btnHelpCenterVideosAll = New RenlevoControls.ButtonOrange()
        Me.btnHelpCenterVideosGettingStarted = New RenlevoControls.ButtonOrange()
        Me.panelNc4 = New RenlevoControls.PanelNC()
        Me.labelNc2 = New RenlevoControls.LabelNC()
        Me.btnHelpCenterExampleSettingsFile = New RenlevoControls.ButtonOrange()
        Me.btnHelpCenterValidation = New RenlevoControls.ButtonOrange()
        Me.btnHelpCenterExamples = New RenlevoControls.ButtonOrange()
        Me.btnHelpCenterDocumentation = New RenlevoControls.ButtonOrange()
        Me.panelNc2 = New RenlevoControls.PanelNC()
        Me.labelNc1 = New RenlevoControls.LabelNC()
        Me.panelNotesBack = New RenlevoControls.PanelCurvedNC()
        Me.panelNc6 = New RenlevoControls.PanelNC()
        Me.RichTextBox_Notes = New System.Windows.Forms.RichTextBox()
        Me.panelCurvedInfo = New RenlevoControls.PanelCurvedNC()
        Me.labelNc4 = New RenlevoControls.LabelNC()
        Me.panelNc108 = New RenlevoControls.PanelNC()
        Me.panelCurvedHelpCenter = New RenlevoControls.PanelCurvedNC()
        Me.btnHelpCenterShow = New RenlevoControls.ButtonNC()
        Me.panelHelp = New RenlevoControls.PanelNC()
        Me.btnPurchase = New RenlevoControls.ButtonOrange()
        Me.btnHelpVideos = New RenlevoControls.ButtonOrange()
        Me.btnHelp = New RenlevoControls.ButtonOrange()
        Me.btnShowHideToolbar = New RenlevoControls.ButtonOrange()
        Me.separator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelpVideosProcWindow = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolbarPanel = New RenlevoControls.PanelNC()
        Me.Menu_File = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Run = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Run_RunProc = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpacerTop = New RenlevoControls.PanelNC()
        Me.ToolStripMenuItem53 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem57 = New System.Windows.Forms.ToolStripSeparator()
        Me.Btn_SaveSettingsFile = New RenlevoControls.ButtonOrange()
        Me.Btn_NewSettingsFile = New RenlevoControls.ButtonOrange()
        Me.Btn_Spreadsheet = New RenlevoControls.ButtonOrange()
        Me.Btn_PASSHome = New RenlevoControls.ButtonOrange()
        Me.Btn_OutputWindow = New RenlevoControls.ButtonOrange()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me._components)
        Me.Menu_Help_GuideMe = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn_OutputCollection = New RenlevoControls.ButtonOrange()
        Me.PanelMenuStrip = New RenlevoControls.PanelNC()
        Me.Panel_SeparatorTop = New RenlevoControls.PanelNC()
        Me.PanelGrayBack = New RenlevoControls.PanelNC()
        Me.Btn_OpenSettingsFile = New RenlevoControls.ButtonOrange()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.LabelBase = New RenlevoControls.LabelNC()
        Me.TextBoxBase = New RenlevoControls.TextBoxNC()
        Me.ComboBoxBase = New RenlevoControls.ComboBoxNC()
        Me.ButtonBase = New RenlevoControls.ButtonNC()
        Me.ListBoxBase = New RenlevoControls.ListBoxNC()
        Me.CheckBoxBase = New RenlevoControls.CheckBoxNC()
        Me.PanelCurvedNC1 = New RenlevoControls.PanelCurvedNC()
        Me.PanelTopLabel1 = New RenlevoControls.LabelNC()
        Me.Panel_ProcTabs = New RenlevoControls.PanelNC()
        Me.TabButtonBackBase = New RenlevoControls.PanelCurvedNC()
        Me.TabButtonBase = New RenlevoControls.ButtonNC()
        Me.Panel_TabControlBack = New RenlevoControls.PanelNC()
        Me.Panel_TabSectionBack = New RenlevoControls.PanelNC()
        Me.PanelCurved_TabsLightGrayBack = New RenlevoControls.PanelCurvedNC()
        Me.Panel_LeftBottom = New RenlevoControls.PanelNC()
        Me.PanelNC14 = New RenlevoControls.PanelNC()
        Me.PanelCurvedNC5 = New RenlevoControls.PanelCurvedNC()
        Me.Panel_WingLineCover = New RenlevoControls.PanelNC()
        Me.PanelCurvedNC7 = New RenlevoControls.PanelCurvedNC()
        Me.ProcPanelBack = New RenlevoControls.PanelNC()
        Me.PictureBoxBase = New RenlevoControls.PictureBoxNC()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel_RunButton = New RenlevoControls.PanelNC()
        Me.Btn_Run = New RenlevoControls.ButtonGreen()
        Me.Btn_Abort = New RenlevoControls.ButtonRed()
        Me.Menu_Run_Abort = New System.Windows.Forms.ToolStripMenuItem()
        Me.LabelNC6 = New RenlevoControls.LabelNC()
        Me.Panel_ProcInfo = New RenlevoControls.PanelNC()
        Me.PanelCurved45 = New RenlevoControls.PanelCurvedNC()
        Me.Label_OptNum = New RenlevoControls.LabelNC()
        Me.Label_ProcNum = New RenlevoControls.LabelNC()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.Label_ProcName = New RenlevoControls.LabelNC()
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_MoreHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Window = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator54 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Help_ContactUs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_UpdateNotes = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem71 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_139_SurvParmConvTool_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel_SolveForBase = New RenlevoControls.PanelNC()
        Me.Panel_HelpCenterBack = New RenlevoControls.PanelCurvedNC()
        Me.Panel_HelpCenterButtons = New RenlevoControls.PanelNC()
        Me.Panel_GuideMeNew = New RenlevoControls.PanelNC()
        Me.Btn_HelpCenter_GuideMe_Stop = New RenlevoControls.ButtonOrange()
        Me.Btn_HelpCenter_GuideMe_Forward = New RenlevoControls.ButtonOrange()
        Me.Btn_HelpCenter_GuideMe_Backward = New RenlevoControls.ButtonOrange()
        Me.Btn_HelpCenter_GuideMeMain = New RenlevoControls.ButtonOrange()
        Me.Btn_HelpCenter_QuickStart = New RenlevoControls.ButtonOrange()
        Me.Btn_HelpCenter_Videos_All = New RenlevoControls.ButtonOrange()
        Me.Btn_HelpCenter_Videos_GettingStarted = New RenlevoControls.ButtonOrange()
        Me.Btn_HelpCenter_ExampleSettingsFile = New RenlevoControls.ButtonOrange()
        Me.Btn_HelpCenter_Validation = New RenlevoControls.ButtonOrange()
        Me.Btn_HelpCenter_Examples = New RenlevoControls.ButtonOrange()
        Me.Btn_HelpCenter_Documentation = New RenlevoControls.ButtonOrange()
        Me.Panel_NotesBack = New RenlevoControls.PanelCurvedNC()
        Me.PanelCurved_Info = New RenlevoControls.PanelCurvedNC()
        Me.PanelCurved_HelpCenter = New RenlevoControls.PanelCurvedNC()
        Me.Btn_HelpCenterShow = New RenlevoControls.ButtonNC()
        Me.Panel_Help = New RenlevoControls.PanelNC()
        Me.Btn_Purchase = New RenlevoControls.ButtonOrange()
        Me.Btn_HelpVideos = New RenlevoControls.ButtonOrange()
        Me.Btn_Help = New RenlevoControls.ButtonOrange()
        Me.Btn_ShowHideToolbar = New RenlevoControls.ButtonOrange()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Help_Videos_GettingStarted = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Help_Videos_AllVideos = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_GettingStartedWindow = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Help_Videos_GraphicsIntroduction = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn_HelpCenter_ProcVideo = New RenlevoControls.ButtonOrange()
        Me.Menu_Help_Videos_PlotFillsColorsGradients = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Videos_PlotAxesGridLines = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Videos_PlotGroupsSymbols = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Videos_PlotLegends = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Videos_PlotTitlesLabels = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn_HelpCenter_Videos_GraphicsIntroduction = New RenlevoControls.ButtonOrange()
        Me.Btn_HelpCenter_ExampleData = New RenlevoControls.ButtonOrange()
        Me.Context_Edit_Spreadsheet = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.Spreadsheet_Menu_Undo = New System.Windows.Forms.ToolStripMenuItem()
        Me.Spreadsheet_Menu_Redo = New System.Windows.Forms.ToolStripMenuItem()
        Me.Spreadsheet_Menu_Separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_File_Recent = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Tools_BoxCoxTransformation = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_300_BoxCoxSingle3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_301_BoxCoxMultiGroup3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_302_BoxCoxLinReg3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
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
        Me.Btn_Filter = New RenlevoControls.DropDownButtonOrangeCustomPopup()
        Me.Btn_GroupBy = New RenlevoControls.DropDownButtonOrangeCustomPopup()
        Me.Btn_ReportOptions = New RenlevoControls.DropDownButtonOrangeCustomPopup()
        Me.PanelNC221 = New RenlevoControls.PanelNC()
        Me.Panel_FilterGroupByActive = New RenlevoControls.PanelNC()
        Me.PanelCurvedNC2 = New RenlevoControls.PanelCurvedNC()
        Me.StatusBtn_GroupBy = New RenlevoControls.ButtonOrange()
        Me.StatusBtn_Filter = New RenlevoControls.ButtonOrange()
        Me.Menu_Data = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Data_Filter = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem61 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Data_Filter_HideRows = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Data_GroupBy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator170 = New System.Windows.Forms.ToolStripSeparator()
        Me.PanelNC222 = New RenlevoControls.PanelNC()
        Me.PanelNC223 = New RenlevoControls.PanelNC()
        Me.ToolStripMenuItem79 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_537_ExportToR = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckBox_Documentation = New RenlevoControls.CheckBoxNC()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.LabelSecondary = New RenlevoControls.LabelNC()
        Me.CustomPopup36 = New RenlevoControls.DropDownButtonOrangeCustomPopup()
        Me.CustomPopup38 = New RenlevoControls.DropDownButtonOrangeCustomPopup()
        Me.Panel44 = New RenlevoControls.PanelNC()
        Me.Button48 = New RenlevoControls.ButtonNC()
        Me.Button50 = New RenlevoControls.ButtonNC()
        Me.MenuItem56 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem60 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem66 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem70 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem21 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSecondary = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanelBottom = New RenlevoControls.PanelNC()
        Me.MenuItemFifth = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContentPanel = New RenlevoControls.PanelNC()
        Me.OrangeButton15 = New RenlevoControls.ButtonOrange()
        Me.OrangeButton14 = New RenlevoControls.ButtonOrange()
        Me.OrangeButton13 = New RenlevoControls.ButtonOrange()
        Me.CustomPopup40 = New RenlevoControls.DropDownButtonOrangeCustomPopup()
        Me.OrangeButton12 = New RenlevoControls.ButtonOrange()
        Me.ButtonOrange01 = New RenlevoControls.ButtonOrange()
        Me.PrintButton = New RenlevoControls.ButtonOrange()
        Me.HomeMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveButton = New RenlevoControls.ButtonOrange()
        Me.RecentMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoButton = New RenlevoControls.ButtonOrange()
        Me.RedoButton = New RenlevoControls.ButtonOrange()
        Me.MenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemFourth = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitButton = New RenlevoControls.ButtonOrange()
        Me.CloseButton = New RenlevoControls.ButtonOrange()
        Me.OkButton = New RenlevoControls.ButtonOrange()
        Me.EditMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel3 = New RenlevoControls.PanelNC()
        Me.OrangeButton9 = New RenlevoControls.ButtonOrange()
        Me.OrangeButton10 = New RenlevoControls.ButtonOrange()
        Me.OrangeButton11 = New RenlevoControls.ButtonOrange()
        Me.OrangeButton1 = New RenlevoControls.ButtonOrange()
        Me.OrangeButton4 = New RenlevoControls.ButtonOrange()
        Me.OrangeButton2 = New RenlevoControls.ButtonOrange()
        Me.OrangeButton3 = New RenlevoControls.ButtonOrange()
        Me.OrangeButton8 = New RenlevoControls.ButtonOrange()
        Me.ButtonOrange03 = New RenlevoControls.ButtonOrange()
        Me.OrangeButton7 = New RenlevoControls.ButtonOrange()
        Me.MenuItem01 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonOrange02 = New RenlevoControls.ButtonOrange()
        Me.MenuItem05 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OrangeButton6 = New RenlevoControls.ButtonOrange()
        Me.MenuItem02 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OrangeButton5 = New RenlevoControls.ButtonOrange()
        Me.MenuItem04 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CurvedPanel4 = New RenlevoControls.PanelCurvedNC()
        Me.Panel9 = New RenlevoControls.PanelNC()
        Me.RightCurvedPanel = New RenlevoControls.PanelCurvedNC()
        Me.BottomCurvedPanel = New RenlevoControls.PanelCurvedNC()
        Me.TitleLabel = New RenlevoControls.LabelNC()
        Me.MenuItem13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem142 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem17 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Separator05 = New System.Windows.Forms.ToolStripSeparator()
        Me.Panel4 = New RenlevoControls.PanelNC()
        Me.LabelTertiary = New RenlevoControls.LabelNC()
        Me.LabelStatus = New RenlevoControls.LabelNC()
        Me.PanelMain = New RenlevoControls.PanelNC()
        Me.ActionButton = New RenlevoControls.ButtonOrange()
        Me.LeftPanel = New RenlevoControls.PanelNC()
        Me.TopPanel = New RenlevoControls.PanelNC()
        Me.PanelSide = New RenlevoControls.PanelNC()
        Me.TopCurvedPanel = New RenlevoControls.PanelCurvedNC()
        Me.DetailPanel = New RenlevoControls.PanelNC()
        Me.StatusLabel = New RenlevoControls.LabelNC()
        Me.SearchTextBox = New RenlevoControls.TextBoxNC()
        Me.RefreshButton = New RenlevoControls.ButtonOrange()
        Me.CheckedList01 = New System.Windows.Forms.CheckedListBox()
        Me.FilterComboBox = New RenlevoControls.ComboBoxNC()
        Me.Panel1 = New RenlevoControls.PanelNC()
        Me.AutoSaveCheckBox = New RenlevoControls.CheckBoxNC()
        Me.PictureBoxView = New RenlevoControls.PictureBoxNC()
        Me.ViewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem182 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemNinth = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClickMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SuspendLayout()
        '
        'separator17
        '
        Me.separator17.Name = "separator17"
        '
        'menuHelpVideosGettingStarted
        '
        Me.menuHelpVideosGettingStarted.Name = "menuHelpVideosGettingStarted"
        '
        'separator18
        '
        Me.separator18.Name = "separator18"
        '
        'menuHelpVideosAllVideos
        '
        Me.menuHelpVideosAllVideos.Name = "menuHelpVideosAllVideos"
        '
        'menuHelpGettingStartedWindow
        '
        Me.menuHelpGettingStartedWindow.Name = "menuHelpGettingStartedWindow"
        '
        'separator19
        '
        Me.separator19.Name = "separator19"
        '
        'menuViewHelpCenter
        '
        Me.menuViewHelpCenter.Name = "menuViewHelpCenter"
        '
        'menuHelpVideosGraphicsIntroduction
        '
        Me.menuHelpVideosGraphicsIntroduction.Name = "menuHelpVideosGraphicsIntroduction"
        '
        'btnHelpCenterProcVideo
        '
        Me.btnHelpCenterProcVideo.Name = "btnHelpCenterProcVideo"
        '
        'Menu_Help_Videos_ThisProcVideo
        '
        Me.Menu_Help_Videos_ThisProcVideo.Name = "Menu_Help_Videos_ThisProcVideo"
        '
        'Menu_Help_DemoVideo
        '
        Me.Menu_Help_DemoVideo.Name = "Menu_Help_DemoVideo"
        '
        'Menu_Help_FeaturesVideo
        '
        Me.Menu_Help_FeaturesVideo.Name = "Menu_Help_FeaturesVideo"
        '
        'menuHelpVideosPlotFillsColorsGradients
        '
        Me.menuHelpVideosPlotFillsColorsGradients.Name = "menuHelpVideosPlotFillsColorsGradients"
        '
        'menuHelpVideosPlotAxesGridLines
        '
        Me.menuHelpVideosPlotAxesGridLines.Name = "menuHelpVideosPlotAxesGridLines"
        '
        'menuHelpVideosPlotGroupsSymbols
        '
        Me.menuHelpVideosPlotGroupsSymbols.Name = "menuHelpVideosPlotGroupsSymbols"
        '
        'menuHelpVideosPlotLegends
        '
        Me.menuHelpVideosPlotLegends.Name = "menuHelpVideosPlotLegends"
        '
        'menuHelpVideosPlotTitlesLabels
        '
        Me.menuHelpVideosPlotTitlesLabels.Name = "menuHelpVideosPlotTitlesLabels"
        '
        'btnHelpCenterVideosGraphicsIntroduction
        '
        Me.btnHelpCenterVideosGraphicsIntroduction.Name = "btnHelpCenterVideosGraphicsIntroduction"
        '
        'btnHelpCenterExampleData
        '
        Me.btnHelpCenterExampleData.Name = "btnHelpCenterExampleData"
        '
        'contextEditSpreadsheet
        '
        Me.contextEditSpreadsheet.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.spreadsheetMenuUndo, Me.spreadsheetMenuRedo, Me.spreadsheetMenuSeparator1, Me.spreadsheetMenuCut, Me.spreadsheetMenuCopy, Me.spreadsheetMenuPaste, Me.spreadsheetMenuSeparator2, Me.spreadsheetMenuDelete, Me.spreadsheetMenuReset})
        Me.contextEditSpreadsheet.Name = "contextEditSpreadsheet"
        '
        'spreadsheetMenuUndo
        '
        Me.spreadsheetMenuUndo.Name = "spreadsheetMenuUndo"
        '
        'spreadsheetMenuRedo
        '
        Me.spreadsheetMenuRedo.Name = "spreadsheetMenuRedo"
        '
        'spreadsheetMenuSeparator1
        '
        Me.spreadsheetMenuSeparator1.Name = "spreadsheetMenuSeparator1"
        '
        'spreadsheetMenuCut
        '
        Me.spreadsheetMenuCut.Name = "spreadsheetMenuCut"
        '
        'spreadsheetMenuCopy
        '
        Me.spreadsheetMenuCopy.Name = "spreadsheetMenuCopy"
        '
        'spreadsheetMenuPaste
        '
        Me.spreadsheetMenuPaste.Name = "spreadsheetMenuPaste"
        '
        'spreadsheetMenuSeparator2
        '
        Me.spreadsheetMenuSeparator2.Name = "spreadsheetMenuSeparator2"
        '
        'spreadsheetMenuDelete
        '
        Me.spreadsheetMenuDelete.Name = "spreadsheetMenuDelete"
        '
        'spreadsheetMenuReset
        '
        Me.spreadsheetMenuReset.Name = "spreadsheetMenuReset"
        '
        'checkedListBoxBase
        '
        Me.checkedListBoxBase.Name = "checkedListBoxBase"
        '
        'menuFileAutoSaveSettings
        '
        Me.menuFileAutoSaveSettings.Name = "menuFileAutoSaveSettings"
        '
        'menuFileRecent
        '
        Me.menuFileRecent.Name = "menuFileRecent"
        '
        'separator8
        '
        Me.separator8.Name = "separator8"
        '
        'menuRunOutputSettings
        '
        Me.menuRunOutputSettings.Name = "menuRunOutputSettings"
        '
        'panelNc224
        '
        Me.panelNc224.Name = "panelNc224"
        '
        'menuRunCreatePageBreaks
        '
        Me.menuRunCreatePageBreaks.Name = "menuRunCreatePageBreaks"
        '
        'Menu_Tools_Data
        '
        Me.Menu_Tools_Data.Name = "Menu_Tools_Data"
        '
        'menuToolsBoxCoxTransformation
        '
        Me.menuToolsBoxCoxTransformation.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuBoxCoxSingle300, Me.menuBoxCoxMultiGroup301, Me.menuBoxCoxLinReg302})
        Me.menuToolsBoxCoxTransformation.Name = "menuToolsBoxCoxTransformation"
        '
        'menuBoxCoxSingle300
        '
        Me.menuBoxCoxSingle300.Name = "menuBoxCoxSingle300"
        '
        'menuBoxCoxMultiGroup301
        '
        Me.menuBoxCoxMultiGroup301.Name = "menuBoxCoxMultiGroup301"
        '
        'menuBoxCoxLinReg302
        '
        Me.menuBoxCoxLinReg302.Name = "menuBoxCoxLinReg302"
        '
        'separator23
        '
        Me.separator23.Name = "separator23"
        '
        'P_260_DataMerge
        '
        Me.P_260_DataMerge.Name = "P_260_DataMerge"
        '
        'separator76
        '
        Me.separator76.Name = "separator76"
        '
        'P_093_DataReport
        '
        Me.P_093_DataReport.Name = "P_093_DataReport"
        '
        'P_023_DataScreening
        '
        Me.P_023_DataScreening.Name = "P_023_DataScreening"
        '
        'menuGrubbsTest311
        '
        Me.menuGrubbsTest311.Name = "menuGrubbsTest311"
        '
        'separator72
        '
        Me.separator72.Name = "separator72"
        '
        'menuFile
        '
        Me.menuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuFileAutoSaveSettings, Me.menuFileRecent, Me.menuFileNew, Me.menuFileOpen, Me.menuFileClose, Me.menuFileSaveSettingsToFile, Me.menuFileExit, Me.menuFileLoadExample, Me.menuFileOptions})
        Me.menuFile.Name = "menuFile"
        '
        'menuFileNew
        '
        Me.menuFileNew.Name = "menuFileNew"
        '
        'menuFileOpen
        '
        Me.menuFileOpen.Name = "menuFileOpen"
        '
        'menuFileClose
        '
        Me.menuFileClose.Name = "menuFileClose"
        '
        'menuFileSaveSettingsToFile
        '
        Me.menuFileSaveSettingsToFile.Name = "menuFileSaveSettingsToFile"
        '
        'menuFileExit
        '
        Me.menuFileExit.Name = "menuFileExit"
        '
        'menuRun
        '
        Me.menuRun.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuRunOutputSettings, Me.menuRunCreatePageBreaks, Me.menuRunRunProc, Me.menuRunAbort})
        Me.menuRun.Name = "menuRun"
        '
        'menuRunRunProc
        '
        Me.menuRunRunProc.Name = "menuRunRunProc"
        '
        'separator53
        '
        Me.separator53.Name = "separator53"
        '
        'separator57
        '
        Me.separator57.Name = "separator57"
        '
        'btnSaveSettingsFile
        '
        Me.btnSaveSettingsFile.Name = "btnSaveSettingsFile"
        '
        'btnNewSettingsFile
        '
        Me.btnNewSettingsFile.Name = "btnNewSettingsFile"
        '
        'btnSpreadsheet
        '
        Me.btnSpreadsheet.Name = "btnSpreadsheet"
        '
        'btnPassHome
        '
        Me.btnPassHome.Name = "btnPassHome"
        '
        'btnOutputWindow
        '
        Me.btnOutputWindow.Name = "btnOutputWindow"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File, Me.Menu_Data, Me.ViewToolStripMenuItem, Me.Menu_Run, Me.Menu_Analysis, Me.Menu_Graphics, Me.Menu_Tools, Me.Menu_Window, Me.Menu_Help, Me.Menu_UpdateNotes})
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        'menuHelpGuideMe
        '
        Me.menuHelpGuideMe.Name = "menuHelpGuideMe"
        '
        'RecentButton
        '
        Me.RecentButton.Name = "RecentButton"
        '
        'FavoritesButton
        '
        Me.FavoritesButton.Name = "FavoritesButton"
        '
        'btnOutputCollection
        '
        Me.btnOutputCollection.Name = "btnOutputCollection"
        '
        'panelSeparatorTop
        '
        Me.panelSeparatorTop.Name = "panelSeparatorTop"
        '
        'btnOpenSettingsFile
        '
        Me.btnOpenSettingsFile.Name = "btnOpenSettingsFile"
        '
        'panelProcTabs
        '
        Me.panelProcTabs.Name = "panelProcTabs"
        '
        'panelTabControlBack
        '
        Me.panelTabControlBack.Name = "panelTabControlBack"
        '
        'panelTabSectionBack
        '
        Me.panelTabSectionBack.Name = "panelTabSectionBack"
        '
        'panelCurvedTabsLightGrayBack
        '
        Me.panelCurvedTabsLightGrayBack.Name = "panelCurvedTabsLightGrayBack"
        '
        'panelLeftBottom
        '
        Me.panelLeftBottom.Name = "panelLeftBottom"
        '
        'panelWingLineCover
        '
        Me.panelWingLineCover.Name = "panelWingLineCover"
        '
        'P_287_DataSim
        '
        Me.P_287_DataSim.Name = "P_287_DataSim"
        '
        '_separator74
        '
        Me._separator74.Name = "_separator74"
        '
        '_menuToolsDataMatching
        '
        Me._menuToolsDataMatching.Name = "_menuToolsDataMatching"
        '
        'P_299_DataMatchGreedy
        '
        Me.P_299_DataMatchGreedy.Name = "P_299_DataMatchGreedy"
        '
        'P_297_DataMatchOptimal
        '
        Me.P_297_DataMatchOptimal.Name = "P_297_DataMatchOptimal"
        '
        '_separator157
        '
        Me._separator157.Name = "_separator157"
        '
        'P_298_PropensityStrat
        '
        Me.P_298_PropensityStrat.Name = "P_298_PropensityStrat"
        '
        '_separator77
        '
        Me._separator77.Name = "_separator77"
        '
        '_menuDescStatSumList397
        '
        Me._menuDescStatSumList397.Name = "_menuDescStatSumList397"
        '
        '_menuToolsClustRand
        '
        Me._menuToolsClustRand.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._menuClustMeans424, Me._menuClustProps425, Me._menuClustRates426})
        Me._menuToolsClustRand.Name = "_menuToolsClustRand"
        '
        '_menuClustMeans424
        '
        Me._menuClustMeans424.Name = "_menuClustMeans424"
        '
        '_menuClustProps425
        '
        Me._menuClustProps425.Name = "_menuClustProps425"
        '
        '_menuClustRates426
        '
        Me._menuClustRates426.Name = "_menuClustRates426"
        '
        '_separator153
        '
        Me._separator153.Name = "_separator153"
        '
        'P_184_TimeCalc_2
        '
        Me.P_184_TimeCalc_2.Name = "P_184_TimeCalc_2"
        '
        '_separator163
        '
        Me._separator163.Name = "_separator163"
        '
        '_menuToolsRandomSampling
        '
        Me._menuToolsRandomSampling.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._menuSrs512, Me._menuStratRs513, Me._menuSrsGroup514, Me._menuStratRsGroup515})
        Me._menuToolsRandomSampling.Name = "_menuToolsRandomSampling"
        '
        '_menuSrs512
        '
        Me._menuSrs512.Name = "_menuSrs512"
        '
        '_menuStratRs513
        '
        Me._menuStratRs513.Name = "_menuStratRs513"
        '
        '_separator164
        '
        Me._separator164.Name = "_separator164"
        '
        '_menuSrsGroup514
        '
        Me._menuSrsGroup514.Name = "_menuSrsGroup514"
        '
        '_menuStratRsGroup515
        '
        Me._menuStratRsGroup515.Name = "_menuStratRsGroup515"
        '
        'P_511_RandLists_3
        '
        Me.P_511_RandLists_3.Name = "P_511_RandLists_3"
        '
        '_btnFilter
        '
        Me._btnFilter.Name = "_btnFilter"
        '
        '_btnGroupBy
        '
        Me._btnGroupBy.Name = "_btnGroupBy"
        '
        '_btnReportOptions
        '
        Me._btnReportOptions.Name = "_btnReportOptions"
        '
        '_panelFilterGroupByActive
        '
        Me._panelFilterGroupByActive.Name = "_panelFilterGroupByActive"
        '
        '_statusBtnGroupBy
        '
        Me._statusBtnGroupBy.Name = "_statusBtnGroupBy"
        '
        '_statusBtnFilter
        '
        Me._statusBtnFilter.Name = "_statusBtnFilter"
        '
        '_menuData
        '
        Me._menuData.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._menuDataFilter, Me._menuDataFilterEdit, Me._menuDataFilterActivate, Me._menuDataFilterHideRows, Me._menuDataGroupBy, Me._menuDataGroupByEdit, Me._menuDataGroupByActivate})
        Me._menuData.Name = "_menuData"
        '
        '_menuDataFilter
        '
        Me._menuDataFilter.Name = "_menuDataFilter"
        '
        '_menuDataFilterEdit
        '
        Me._menuDataFilterEdit.Name = "_menuDataFilterEdit"
        '
        '_separator61
        '
        Me._separator61.Name = "_separator61"
        '
        '_menuDataFilterActivate
        '
        Me._menuDataFilterActivate.Name = "_menuDataFilterActivate"
        '
        '_menuDataFilterHideRows
        '
        Me._menuDataFilterHideRows.Name = "_menuDataFilterHideRows"
        '
        '_menuDataGroupBy
        '
        Me._menuDataGroupBy.Name = "_menuDataGroupBy"
        '
        '_menuDataGroupByEdit
        '
        Me._menuDataGroupByEdit.Name = "_menuDataGroupByEdit"
        '
        '_separator170
        '
        Me._separator170.Name = "_separator170"
        '
        '_menuDataGroupByActivate
        '
        Me._menuDataGroupByActivate.Name = "_menuDataGroupByActivate"
        '
        'Menu_Analysis
        '
        Me.Menu_Analysis.Name = "Menu_Analysis"
        '
        '_separator79
        '
        Me._separator79.Name = "_separator79"
        '
        'Menu_Graphics
        '
        Me.Menu_Graphics.Name = "Menu_Graphics"
        '
        '_separator9
        '
        Me._separator9.Name = "_separator9"
        '
        '_separator1
        '
        Me._separator1.Name = "_separator1"
        '
        '_menuExportToR537
        '
        Me._menuExportToR537.Name = "_menuExportToR537"
        '
        'panelRunButton
        '
        Me.panelRunButton.Name = "panelRunButton"
        '
        'menuRunAbort
        '
        Me.menuRunAbort.Name = "menuRunAbort"
        '
        'menuFileLoadExample
        '
        Me.menuFileLoadExample.Name = "menuFileLoadExample"
        '
        'CurrentButton
        '
        Me.CurrentButton.Name = "CurrentButton"
        '
        'panelProcInfo
        '
        Me.panelProcInfo.Name = "panelProcInfo"
        '
        'labelOptNum
        '
        Me.labelOptNum.Name = "labelOptNum"
        '
        'labelProcNum
        '
        Me.labelProcNum.Name = "labelProcNum"
        '
        'labelProcName
        '
        Me.labelProcName.Name = "labelProcName"
        '
        'menuViewToolBar
        '
        Me.menuViewToolBar.Name = "menuViewToolBar"
        '
        'menuViewProcInfo
        '
        Me.menuViewProcInfo.Name = "menuViewProcInfo"
        '
        'Menu_Help
        '
        Me.Menu_Help.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuHelpVideosGettingStarted, Me.menuHelpVideosAllVideos, Me.menuHelpGettingStartedWindow, Me.menuHelpVideosGraphicsIntroduction, Me.Menu_Help_Videos_ThisProcVideo, Me.Menu_Help_DemoVideo, Me.Menu_Help_FeaturesVideo, Me.menuHelpVideosPlotFillsColorsGradients, Me.menuHelpVideosPlotAxesGridLines, Me.menuHelpVideosPlotGroupsSymbols, Me.menuHelpVideosPlotLegends, Me.menuHelpVideosPlotTitlesLabels, Me.menuHelpGuideMe, Me.Menu_Help_ThisProc, Me.Menu_Help_About, Me.Menu_Help_Support, Me.Menu_Help_LicenseKey, Me.Menu_Help_LoadExample, Me.menuHelpMoreHelp, Me.Menu_Help_ProcWindow, Me.Menu_Help_Citation, Me.Menu_Help_Updates, Me.Menu_Help_PurchaseInfo, Me.menuHelpContactUs, Me.menuHelpVideosProcWindow, Me.Menu_Help_GuideMe, Me.Menu_Help_MoreHelp, Me.Menu_Help_ContactUs, Me.MenuItem3, Me.Menu_Help_Videos_GettingStarted, Me.Menu_Help_Videos_AllVideos, Me.Menu_Help_GettingStartedWindow, Me.Menu_Help_Videos_GraphicsIntroduction, Me.Menu_Help_Videos_PlotFillsColorsGradients, Me.Menu_Help_Videos_PlotAxesGridLines, Me.Menu_Help_Videos_PlotGroupsSymbols, Me.Menu_Help_Videos_PlotLegends, Me.Menu_Help_Videos_PlotTitlesLabels, Me.Menu_Help_SeeExamples})
        Me.Menu_Help.Name = "Menu_Help"
        '
        'Menu_Help_ThisProc
        '
        Me.Menu_Help_ThisProc.Name = "Menu_Help_ThisProc"
        '
        'Menu_Help_About
        '
        Me.Menu_Help_About.Name = "Menu_Help_About"
        '
        'Menu_Help_Support
        '
        Me.Menu_Help_Support.Name = "Menu_Help_Support"
        '
        'Menu_Help_LicenseKey
        '
        Me.Menu_Help_LicenseKey.Name = "Menu_Help_LicenseKey"
        '
        'Menu_Help_GuideMe_Start
        '
        Me.Menu_Help_GuideMe_Start.Name = "Menu_Help_GuideMe_Start"
        '
        'Menu_Help_GuideMe_Forward
        '
        Me.Menu_Help_GuideMe_Forward.Name = "Menu_Help_GuideMe_Forward"
        '
        'Menu_Help_GuideMe_Backward
        '
        Me.Menu_Help_GuideMe_Backward.Name = "Menu_Help_GuideMe_Backward"
        '
        'Menu_Help_LoadExample
        '
        Me.Menu_Help_LoadExample.Name = "Menu_Help_LoadExample"
        '
        'menuHelpMoreHelp
        '
        Me.menuHelpMoreHelp.Name = "menuHelpMoreHelp"
        '
        'Menu_Help_ProcWindow
        '
        Me.Menu_Help_ProcWindow.Name = "Menu_Help_ProcWindow"
        '
        'Menu_Help_MoreHelp_QuickStart
        '
        Me.Menu_Help_MoreHelp_QuickStart.Name = "Menu_Help_MoreHelp_QuickStart"
        '
        'Menu_Help_MoreHelp_References
        '
        Me.Menu_Help_MoreHelp_References.Name = "Menu_Help_MoreHelp_References"
        '
        'separator3
        '
        Me.separator3.Name = "separator3"
        '
        'Menu_Help_Citation
        '
        Me.Menu_Help_Citation.Name = "Menu_Help_Citation"
        '
        'separator4
        '
        Me.separator4.Name = "separator4"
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
        'separator5
        '
        Me.separator5.Name = "separator5"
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
        'separatorMenu2
        '
        Me.separatorMenu2.Name = "separatorMenu2"
        '
        'menuFileOptions
        '
        Me.menuFileOptions.Name = "menuFileOptions"
        '
        'P_140_DataEntrySearch_3
        '
        Me.P_140_DataEntrySearch_3.Name = "P_140_DataEntrySearch_3"
        '
        'RecentList
        '
        Me.RecentList.Name = "RecentList"
        '
        'FavoritesList
        '
        Me.FavoritesList.Name = "FavoritesList"
        '
        'CurrentsList
        '
        Me.CurrentsList.Name = "CurrentsList"
        '
        'separator6
        '
        Me.separator6.Name = "separator6"
        '
        'menuUpdateNotes
        '
        Me.menuUpdateNotes.Name = "menuUpdateNotes"
        '
        'Menu_Tools
        '
        Me.Menu_Tools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Tools_Data, Me.menuToolsBoxCoxTransformation, Me.P_260_DataMerge, Me.P_093_DataReport, Me.P_023_DataScreening, Me.menuGrubbsTest311, Me.P_287_DataSim, Me._menuToolsDataMatching, Me.P_299_DataMatchGreedy, Me.P_297_DataMatchOptimal, Me.P_298_PropensityStrat, Me._menuDescStatSumList397, Me._menuToolsClustRand, Me.P_184_TimeCalc_2, Me._menuToolsRandomSampling, Me.P_511_RandLists_3, Me._menuData, Me._menuExportToR537, Me.P_140_DataEntrySearch_3, Me.Menu_Tools_Calculators, Me.P_072_ProbCalc, Me.P_138_ChiSquareESCalc, Me.P_144_ORPropCalc, Me.P_137_SDCalc, Me.Menu_Tools_Macros, Me.P_200_MacroHome, Me.P_139_SurvParmConvTool_1, Me.Menu_Tools_BoxCoxTransformation, Me.P_300_BoxCoxSingle3, Me.P_301_BoxCoxMultiGroup3, Me.P_302_BoxCoxLinReg3, Me.P_311_GrubbsTest1c, Me.Menu_Tools_DataMatching, Me.P_397_DescStatSumList2, Me.Menu_Tools_ClustRand, Me.P_424_ClustMeans_2, Me.P_425_ClustProps_2, Me.P_426_ClustRates_2, Me.Menu_Tools_RandomSampling, Me.P_512_SRS_2, Me.P_513_StratRS_2, Me.P_514_SRSGroup_2, Me.P_515_StratRSGroup_2, Me.P_537_ExportToR})
        Me.Menu_Tools.Name = "Menu_Tools"
        '
        'Menu_Tools_Calculators
        '
        Me.Menu_Tools_Calculators.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuSurvParmConvTool139})
        Me.Menu_Tools_Calculators.Name = "Menu_Tools_Calculators"
        '
        'P_072_ProbCalc
        '
        Me.P_072_ProbCalc.Name = "P_072_ProbCalc"
        '
        'separator71
        '
        Me.separator71.Name = "separator71"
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
        'menuSurvParmConvTool139
        '
        Me.menuSurvParmConvTool139.Name = "menuSurvParmConvTool139"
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
        'panelSolveForBase
        '
        Me.panelSolveForBase.Name = "panelSolveForBase"
        '
        'radioButtonBase
        '
        Me.radioButtonBase.Name = "radioButtonBase"
        '
        'splitContainerNc1
        '
        Me.splitContainerNc1.Panel1.Controls.Add(Me.LeftPanel)
        Me.splitContainerNc1.Panel2.Controls.Add(Me.PanelMain)
        Me.splitContainerNc1.Name = "splitContainerNc1"
        '
        'panelHelpCenterBack
        '
        Me.panelHelpCenterBack.Name = "panelHelpCenterBack"
        '
        'panelNc5
        '
        Me.panelNc5.Name = "panelNc5"
        '
        'panelHelpCenterButtons
        '
        Me.panelHelpCenterButtons.Name = "panelHelpCenterButtons"
        '
        'panelGuideMeNew
        '
        Me.panelGuideMeNew.Name = "panelGuideMeNew"
        '
        'btnHelpCenterGuideMeStop
        '
        Me.btnHelpCenterGuideMeStop.Name = "btnHelpCenterGuideMeStop"
        '
        'btnHelpCenterGuideMeForward
        '
        Me.btnHelpCenterGuideMeForward.Name = "btnHelpCenterGuideMeForward"
        '
        'btnHelpCenterGuideMeBackward
        '
        Me.btnHelpCenterGuideMeBackward.Name = "btnHelpCenterGuideMeBackward"
        '
        'btnHelpCenterGuideMeMain
        '
        Me.btnHelpCenterGuideMeMain.Name = "btnHelpCenterGuideMeMain"
        '
        'panelNc1
        '
        Me.panelNc1.Name = "panelNc1"
        '
        'labelNc3
        '
        Me.labelNc3.Name = "labelNc3"
        '
        'btnHelpCenterQuickStart
        '
        Me.btnHelpCenterQuickStart.Name = "btnHelpCenterQuickStart"
        '
        'btnHelpCenterVideosAll
        '
        Me.btnHelpCenterVideosAll.Name = "btnHelpCenterVideosAll"
        '
        'btnHelpCenterVideosGettingStarted
        '
        Me.btnHelpCenterVideosGettingStarted.Name = "btnHelpCenterVideosGettingStarted"
        '
        'panelNc4
        '
        Me.panelNc4.Name = "panelNc4"
        '
        'labelNc2
        '
        Me.labelNc2.Name = "labelNc2"
        '
        'btnHelpCenterExampleSettingsFile
        '
        Me.btnHelpCenterExampleSettingsFile.Name = "btnHelpCenterExampleSettingsFile"
        '
        'btnHelpCenterValidation
        '
        Me.btnHelpCenterValidation.Name = "btnHelpCenterValidation"
        '
        'btnHelpCenterExamples
        '
        Me.btnHelpCenterExamples.Name = "btnHelpCenterExamples"
        '
        'btnHelpCenterDocumentation
        '
        Me.btnHelpCenterDocumentation.Name = "btnHelpCenterDocumentation"
        '
        'panelNc2
        '
        Me.panelNc2.Name = "panelNc2"
        '
        'labelNc1
        '
        Me.labelNc1.Name = "labelNc1"
        '
        'panelNotesBack
        '
        Me.panelNotesBack.Name = "panelNotesBack"
        '
        'panelNc6
        '
        Me.panelNc6.Name = "panelNc6"
        '
        'RichTextBox_Notes
        '
        Me.RichTextBox_Notes.Name = "RichTextBox_Notes"
        '
        'panelCurvedInfo
        '
        Me.panelCurvedInfo.Name = "panelCurvedInfo"
        '
        'labelNc4
        '
        Me.labelNc4.Name = "labelNc4"
        '
        'panelNc108
        '
        Me.panelNc108.Name = "panelNc108"
        '
        'panelCurvedHelpCenter
        '
        Me.panelCurvedHelpCenter.Name = "panelCurvedHelpCenter"
        '
        'btnHelpCenterShow
        '
        Me.btnHelpCenterShow.Name = "btnHelpCenterShow"
        '
        'panelHelp
        '
        Me.panelHelp.Name = "panelHelp"
        '
        'btnPurchase
        '
        Me.btnPurchase.Name = "btnPurchase"
        '
        'btnHelpVideos
        '
        Me.btnHelpVideos.Name = "btnHelpVideos"
        '
        'btnHelp
        '
        Me.btnHelp.Name = "btnHelp"
        '
        'btnShowHideToolbar
        '
        Me.btnShowHideToolbar.Name = "btnShowHideToolbar"
        '
        'separator16
        '
        Me.separator16.Name = "separator16"
        '
        'menuItem1
        '
        Me.menuItem1.Name = "menuItem1"
        '
        'menuHelpVideosProcWindow
        '
        Me.menuHelpVideosProcWindow.Name = "menuHelpVideosProcWindow"
        '
        'ToolbarPanel
        '
        Me.ToolbarPanel.Name = "ToolbarPanel"
        '
        'Menu_File
        '
        Me.Menu_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HomeMenuItem, Me.EditMenuItem, Me.Menu_File_Open_SavedSessions, Me.ViewMenuItem, Me.RecentMenuItem, Me.OpenMenuItem, Me.MenuItemSecondary, Me.MenuItemNinth, Me.MenuItem182, Me.Menu_File_Recent, Me.Menu_File_SaveAs_ExistingSession, Me.Menu_Files_MoveTo})
        Me.Menu_File.Name = "Menu_File"
        '
        'MenuSeparator1
        '
        Me.MenuSeparator1.Name = "MenuSeparator1"
        '
        'MenuSeparator2
        '
        Me.MenuSeparator2.Name = "MenuSeparator2"
        '
        'Menu_Run
        '
        Me.Menu_Run.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Run_RunProc, Me.Menu_Run_Abort, Me.MenuItem20, Me.MenuItem21})
        Me.Menu_Run.Name = "Menu_Run"
        '
        'Menu_Run_RunProc
        '
        Me.Menu_Run_RunProc.Name = "Menu_Run_RunProc"
        '
        'SpacerTop
        '
        Me.SpacerTop.Name = "SpacerTop"
        '
        'ToolStripMenuItem53
        '
        Me.ToolStripMenuItem53.Name = "ToolStripMenuItem53"
        '
        'ToolStripMenuItem57
        '
        Me.ToolStripMenuItem57.Name = "ToolStripMenuItem57"
        '
        'Btn_SaveSettingsFile
        '
        Me.Btn_SaveSettingsFile.Name = "Btn_SaveSettingsFile"
        '
        'Btn_NewSettingsFile
        '
        Me.Btn_NewSettingsFile.Name = "Btn_NewSettingsFile"
        '
        'Btn_Spreadsheet
        '
        Me.Btn_Spreadsheet.Name = "Btn_Spreadsheet"
        '
        'Btn_PASSHome
        '
        Me.Btn_PASSHome.Name = "Btn_PASSHome"
        '
        'Btn_OutputWindow
        '
        Me.Btn_OutputWindow.Name = "Btn_OutputWindow"
        '
        'Menu_Help_GuideMe
        '
        Me.Menu_Help_GuideMe.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Help_GuideMe_Start, Me.Menu_Help_GuideMe_Forward, Me.Menu_Help_GuideMe_Backward})
        Me.Menu_Help_GuideMe.Name = "Menu_Help_GuideMe"
        '
        'Btn_OutputCollection
        '
        Me.Btn_OutputCollection.Name = "Btn_OutputCollection"
        '
        'PanelMenuStrip
        '
        Me.PanelMenuStrip.Name = "PanelMenuStrip"
        '
        'Panel_SeparatorTop
        '
        Me.Panel_SeparatorTop.Name = "Panel_SeparatorTop"
        '
        'PanelGrayBack
        '
        Me.PanelGrayBack.Name = "PanelGrayBack"
        '
        'Btn_OpenSettingsFile
        '
        Me.Btn_OpenSettingsFile.Name = "Btn_OpenSettingsFile"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'LabelBase
        '
        Me.LabelBase.Name = "LabelBase"
        '
        'TextBoxBase
        '
        Me.TextBoxBase.Name = "TextBoxBase"
        '
        'ComboBoxBase
        '
        Me.ComboBoxBase.Name = "ComboBoxBase"
        '
        'ButtonBase
        '
        Me.ButtonBase.Name = "ButtonBase"
        '
        'ListBoxBase
        '
        Me.ListBoxBase.Name = "ListBoxBase"
        '
        'CheckBoxBase
        '
        Me.CheckBoxBase.Name = "CheckBoxBase"
        '
        'PanelCurvedNC1
        '
        Me.PanelCurvedNC1.Name = "PanelCurvedNC1"
        '
        'PanelTopLabel1
        '
        Me.PanelTopLabel1.Name = "PanelTopLabel1"
        '
        'Panel_ProcTabs
        '
        Me.Panel_ProcTabs.Name = "Panel_ProcTabs"
        '
        'TabButtonBackBase
        '
        Me.TabButtonBackBase.Name = "TabButtonBackBase"
        '
        'TabButtonBase
        '
        Me.TabButtonBase.Name = "TabButtonBase"
        '
        'Panel_TabControlBack
        '
        Me.Panel_TabControlBack.Name = "Panel_TabControlBack"
        '
        'Panel_TabSectionBack
        '
        Me.Panel_TabSectionBack.Name = "Panel_TabSectionBack"
        '
        'PanelCurved_TabsLightGrayBack
        '
        Me.PanelCurved_TabsLightGrayBack.Name = "PanelCurved_TabsLightGrayBack"
        '
        'Panel_LeftBottom
        '
        Me.Panel_LeftBottom.Name = "Panel_LeftBottom"
        '
        'PanelNC14
        '
        Me.PanelNC14.Name = "PanelNC14"
        '
        'PanelCurvedNC5
        '
        Me.PanelCurvedNC5.Name = "PanelCurvedNC5"
        '
        'Panel_WingLineCover
        '
        Me.Panel_WingLineCover.Name = "Panel_WingLineCover"
        '
        'PanelCurvedNC7
        '
        Me.PanelCurvedNC7.Name = "PanelCurvedNC7"
        '
        'ProcPanelBack
        '
        Me.ProcPanelBack.Name = "ProcPanelBack"
        '
        'PictureBoxBase
        '
        Me.PictureBoxBase.Name = "PictureBoxBase"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Panel_RunButton
        '
        Me.Panel_RunButton.Name = "Panel_RunButton"
        '
        'Btn_Run
        '
        Me.Btn_Run.Name = "Btn_Run"
        '
        'Btn_Abort
        '
        Me.Btn_Abort.Name = "Btn_Abort"
        '
        'Menu_Run_Abort
        '
        Me.Menu_Run_Abort.Name = "Menu_Run_Abort"
        '
        'LabelNC6
        '
        Me.LabelNC6.Name = "LabelNC6"
        '
        'Panel_ProcInfo
        '
        Me.Panel_ProcInfo.Name = "Panel_ProcInfo"
        '
        'PanelCurved45
        '
        Me.PanelCurved45.Name = "PanelCurved45"
        '
        'Label_OptNum
        '
        Me.Label_OptNum.Name = "Label_OptNum"
        '
        'Label_ProcNum
        '
        Me.Label_ProcNum.Name = "Label_ProcNum"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'Label_ProcName
        '
        Me.Label_ProcName.Name = "Label_ProcName"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemFourth, Me.MenuItemFifth, Me.MenuItem04})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        '
        'Menu_Help_MoreHelp
        '
        Me.Menu_Help_MoreHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Help_MoreHelp_QuickStart, Me.Menu_Help_MoreHelp_References})
        Me.Menu_Help_MoreHelp.Name = "Menu_Help_MoreHelp"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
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
        'Menu_UpdateNotes
        '
        Me.Menu_UpdateNotes.Name = "Menu_UpdateNotes"
        '
        'ToolStripMenuItem71
        '
        Me.ToolStripMenuItem71.Name = "ToolStripMenuItem71"
        '
        'P_139_SurvParmConvTool_1
        '
        Me.P_139_SurvParmConvTool_1.Name = "P_139_SurvParmConvTool_1"
        '
        'Panel_SolveForBase
        '
        Me.Panel_SolveForBase.Name = "Panel_SolveForBase"
        '
        'Panel_HelpCenterBack
        '
        Me.Panel_HelpCenterBack.Name = "Panel_HelpCenterBack"
        '
        'Panel_HelpCenterButtons
        '
        Me.Panel_HelpCenterButtons.Name = "Panel_HelpCenterButtons"
        '
        'Panel_GuideMeNew
        '
        Me.Panel_GuideMeNew.Name = "Panel_GuideMeNew"
        '
        'Btn_HelpCenter_GuideMe_Stop
        '
        Me.Btn_HelpCenter_GuideMe_Stop.Name = "Btn_HelpCenter_GuideMe_Stop"
        '
        'Btn_HelpCenter_GuideMe_Forward
        '
        Me.Btn_HelpCenter_GuideMe_Forward.Name = "Btn_HelpCenter_GuideMe_Forward"
        '
        'Btn_HelpCenter_GuideMe_Backward
        '
        Me.Btn_HelpCenter_GuideMe_Backward.Name = "Btn_HelpCenter_GuideMe_Backward"
        '
        'Btn_HelpCenter_GuideMeMain
        '
        Me.Btn_HelpCenter_GuideMeMain.Name = "Btn_HelpCenter_GuideMeMain"
        '
        'Btn_HelpCenter_QuickStart
        '
        Me.Btn_HelpCenter_QuickStart.Name = "Btn_HelpCenter_QuickStart"
        '
        'Btn_HelpCenter_Videos_All
        '
        Me.Btn_HelpCenter_Videos_All.Name = "Btn_HelpCenter_Videos_All"
        '
        'Btn_HelpCenter_Videos_GettingStarted
        '
        Me.Btn_HelpCenter_Videos_GettingStarted.Name = "Btn_HelpCenter_Videos_GettingStarted"
        '
        'Btn_HelpCenter_ExampleSettingsFile
        '
        Me.Btn_HelpCenter_ExampleSettingsFile.Name = "Btn_HelpCenter_ExampleSettingsFile"
        '
        'Btn_HelpCenter_Validation
        '
        Me.Btn_HelpCenter_Validation.Name = "Btn_HelpCenter_Validation"
        '
        'Btn_HelpCenter_Examples
        '
        Me.Btn_HelpCenter_Examples.Name = "Btn_HelpCenter_Examples"
        '
        'Btn_HelpCenter_Documentation
        '
        Me.Btn_HelpCenter_Documentation.Name = "Btn_HelpCenter_Documentation"
        '
        'Panel_NotesBack
        '
        Me.Panel_NotesBack.Name = "Panel_NotesBack"
        '
        'PanelCurved_Info
        '
        Me.PanelCurved_Info.Name = "PanelCurved_Info"
        '
        'PanelCurved_HelpCenter
        '
        Me.PanelCurved_HelpCenter.Name = "PanelCurved_HelpCenter"
        '
        'Btn_HelpCenterShow
        '
        Me.Btn_HelpCenterShow.Name = "Btn_HelpCenterShow"
        '
        'Panel_Help
        '
        Me.Panel_Help.Name = "Panel_Help"
        '
        'Btn_Purchase
        '
        Me.Btn_Purchase.Name = "Btn_Purchase"
        '
        'Btn_HelpVideos
        '
        Me.Btn_HelpVideos.Name = "Btn_HelpVideos"
        '
        'Btn_Help
        '
        Me.Btn_Help.Name = "Btn_Help"
        '
        'Btn_ShowHideToolbar
        '
        Me.Btn_ShowHideToolbar.Name = "Btn_ShowHideToolbar"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        '
        'Menu_Help_Videos_GettingStarted
        '
        Me.Menu_Help_Videos_GettingStarted.Name = "Menu_Help_Videos_GettingStarted"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        '
        'Menu_Help_Videos_AllVideos
        '
        Me.Menu_Help_Videos_AllVideos.Name = "Menu_Help_Videos_AllVideos"
        '
        'Menu_Help_GettingStartedWindow
        '
        Me.Menu_Help_GettingStartedWindow.Name = "Menu_Help_GettingStartedWindow"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        '
        'Menu_Help_Videos_GraphicsIntroduction
        '
        Me.Menu_Help_Videos_GraphicsIntroduction.Name = "Menu_Help_Videos_GraphicsIntroduction"
        '
        'Btn_HelpCenter_ProcVideo
        '
        Me.Btn_HelpCenter_ProcVideo.Name = "Btn_HelpCenter_ProcVideo"
        '
        'Menu_Help_Videos_PlotFillsColorsGradients
        '
        Me.Menu_Help_Videos_PlotFillsColorsGradients.Name = "Menu_Help_Videos_PlotFillsColorsGradients"
        '
        'Menu_Help_Videos_PlotAxesGridLines
        '
        Me.Menu_Help_Videos_PlotAxesGridLines.Name = "Menu_Help_Videos_PlotAxesGridLines"
        '
        'Menu_Help_Videos_PlotGroupsSymbols
        '
        Me.Menu_Help_Videos_PlotGroupsSymbols.Name = "Menu_Help_Videos_PlotGroupsSymbols"
        '
        'Menu_Help_Videos_PlotLegends
        '
        Me.Menu_Help_Videos_PlotLegends.Name = "Menu_Help_Videos_PlotLegends"
        '
        'Menu_Help_Videos_PlotTitlesLabels
        '
        Me.Menu_Help_Videos_PlotTitlesLabels.Name = "Menu_Help_Videos_PlotTitlesLabels"
        '
        'Btn_HelpCenter_Videos_GraphicsIntroduction
        '
        Me.Btn_HelpCenter_Videos_GraphicsIntroduction.Name = "Btn_HelpCenter_Videos_GraphicsIntroduction"
        '
        'Btn_HelpCenter_ExampleData
        '
        Me.Btn_HelpCenter_ExampleData.Name = "Btn_HelpCenter_ExampleData"
        '
        'Context_Edit_Spreadsheet
        '
        Me.Context_Edit_Spreadsheet.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Spreadsheet_Menu_Undo, Me.Spreadsheet_Menu_Redo, Me.Spreadsheet_Menu_Separator1, Me.MenuItem13, Me.MenuItem142, Me.MenuItem15, Me.Separator05, Me.MenuItem16, Me.MenuItem17})
        Me.Context_Edit_Spreadsheet.Name = "Context_Edit_Spreadsheet"
        '
        'Spreadsheet_Menu_Undo
        '
        Me.Spreadsheet_Menu_Undo.Name = "Spreadsheet_Menu_Undo"
        '
        'Spreadsheet_Menu_Redo
        '
        Me.Spreadsheet_Menu_Redo.Name = "Spreadsheet_Menu_Redo"
        '
        'Spreadsheet_Menu_Separator1
        '
        Me.Spreadsheet_Menu_Separator1.Name = "Spreadsheet_Menu_Separator1"
        '
        'Menu_File_Recent
        '
        Me.Menu_File_Recent.Name = "Menu_File_Recent"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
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
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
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
        'Btn_Filter
        '
        Me.Btn_Filter.Name = "Btn_Filter"
        '
        'Btn_GroupBy
        '
        Me.Btn_GroupBy.Name = "Btn_GroupBy"
        '
        'Btn_ReportOptions
        '
        Me.Btn_ReportOptions.Name = "Btn_ReportOptions"
        '
        'PanelNC221
        '
        Me.PanelNC221.Name = "PanelNC221"
        '
        'Panel_FilterGroupByActive
        '
        Me.Panel_FilterGroupByActive.Name = "Panel_FilterGroupByActive"
        '
        'PanelCurvedNC2
        '
        Me.PanelCurvedNC2.Name = "PanelCurvedNC2"
        '
        'StatusBtn_GroupBy
        '
        Me.StatusBtn_GroupBy.Name = "StatusBtn_GroupBy"
        '
        'StatusBtn_Filter
        '
        Me.StatusBtn_Filter.Name = "StatusBtn_Filter"
        '
        'Menu_Data
        '
        Me.Menu_Data.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Data_Filter, Me.Menu_Data_GroupBy, Me.Menu_Data_SortMySheet})
        Me.Menu_Data.Name = "Menu_Data"
        '
        'Menu_Data_Filter
        '
        Me.Menu_Data_Filter.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem56, Me.MenuItem60, Me.Menu_Data_Filter_HideRows})
        Me.Menu_Data_Filter.Name = "Menu_Data_Filter"
        '
        'ToolStripMenuItem61
        '
        Me.ToolStripMenuItem61.Name = "ToolStripMenuItem61"
        '
        'Menu_Data_Filter_HideRows
        '
        Me.Menu_Data_Filter_HideRows.Name = "Menu_Data_Filter_HideRows"
        '
        'Menu_Data_GroupBy
        '
        Me.Menu_Data_GroupBy.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem66, Me.MenuItem70})
        Me.Menu_Data_GroupBy.Name = "Menu_Data_GroupBy"
        '
        'ToolStripSeparator170
        '
        Me.ToolStripSeparator170.Name = "ToolStripSeparator170"
        '
        'PanelNC222
        '
        Me.PanelNC222.Name = "PanelNC222"
        '
        'PanelNC223
        '
        Me.PanelNC223.Name = "PanelNC223"
        '
        'ToolStripMenuItem79
        '
        Me.ToolStripMenuItem79.Name = "ToolStripMenuItem79"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'P_537_ExportToR
        '
        Me.P_537_ExportToR.Name = "P_537_ExportToR"
        '
        'CheckBox_Documentation
        '
        Me.CheckBox_Documentation.Name = "CheckBox_Documentation"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'LabelSecondary
        '
        Me.LabelSecondary.Name = "LabelSecondary"
        '
        'CustomPopup36
        '
        Me.CustomPopup36.Name = "CustomPopup36"
        '
        'CustomPopup38
        '
        Me.CustomPopup38.Name = "CustomPopup38"
        '
        'Panel44
        '
        Me.Panel44.Name = "Panel44"
        '
        'Button48
        '
        Me.Button48.Name = "Button48"
        '
        'Button50
        '
        Me.Button50.Name = "Button50"
        '
        'MenuItem56
        '
        Me.MenuItem56.Name = "MenuItem56"
        '
        'MenuItem60
        '
        Me.MenuItem60.Name = "MenuItem60"
        '
        'MenuItem66
        '
        Me.MenuItem66.Name = "MenuItem66"
        '
        'MenuItem70
        '
        Me.MenuItem70.Name = "MenuItem70"
        '
        'MenuItem20
        '
        Me.MenuItem20.Name = "MenuItem20"
        '
        'MenuItem21
        '
        Me.MenuItem21.Name = "MenuItem21"
        '
        'MenuItemSecondary
        '
        Me.MenuItemSecondary.Name = "MenuItemSecondary"
        '
        'PanelBottom
        '
        Me.PanelBottom.Name = "PanelBottom"
        '
        'MenuItemFifth
        '
        Me.MenuItemFifth.Name = "MenuItemFifth"
        '
        'ContentPanel
        '
        Me.ContentPanel.Name = "ContentPanel"
        '
        'OrangeButton15
        '
        Me.OrangeButton15.Name = "OrangeButton15"
        '
        'OrangeButton14
        '
        Me.OrangeButton14.Name = "OrangeButton14"
        '
        'OrangeButton13
        '
        Me.OrangeButton13.Name = "OrangeButton13"
        '
        'CustomPopup40
        '
        Me.CustomPopup40.Name = "CustomPopup40"
        '
        'OrangeButton12
        '
        Me.OrangeButton12.Name = "OrangeButton12"
        '
        'ButtonOrange01
        '
        Me.ButtonOrange01.Name = "ButtonOrange01"
        '
        'PrintButton
        '
        Me.PrintButton.Name = "PrintButton"
        '
        'HomeMenuItem
        '
        Me.HomeMenuItem.Name = "HomeMenuItem"
        '
        'SaveButton
        '
        Me.SaveButton.Name = "SaveButton"
        '
        'RecentMenuItem
        '
        Me.RecentMenuItem.Name = "RecentMenuItem"
        '
        'UndoButton
        '
        Me.UndoButton.Name = "UndoButton"
        '
        'RedoButton
        '
        Me.RedoButton.Name = "RedoButton"
        '
        'MenuItem3
        '
        Me.MenuItem3.Name = "MenuItem3"
        '
        'MenuItemFourth
        '
        Me.MenuItemFourth.Name = "MenuItemFourth"
        '
        'ExitButton
        '
        Me.ExitButton.Name = "ExitButton"
        '
        'CloseButton
        '
        Me.CloseButton.Name = "CloseButton"
        '
        'OkButton
        '
        Me.OkButton.Name = "OkButton"
        '
        'EditMenuItem
        '
        Me.EditMenuItem.Name = "EditMenuItem"
        '
        'Panel3
        '
        Me.Panel3.Name = "Panel3"
        '
        'OrangeButton9
        '
        Me.OrangeButton9.Name = "OrangeButton9"
        '
        'OrangeButton10
        '
        Me.OrangeButton10.Name = "OrangeButton10"
        '
        'OrangeButton11
        '
        Me.OrangeButton11.Name = "OrangeButton11"
        '
        'OrangeButton1
        '
        Me.OrangeButton1.Name = "OrangeButton1"
        '
        'OrangeButton4
        '
        Me.OrangeButton4.Name = "OrangeButton4"
        '
        'OrangeButton2
        '
        Me.OrangeButton2.Name = "OrangeButton2"
        '
        'OrangeButton3
        '
        Me.OrangeButton3.Name = "OrangeButton3"
        '
        'OrangeButton8
        '
        Me.OrangeButton8.Name = "OrangeButton8"
        '
        'ButtonOrange03
        '
        Me.ButtonOrange03.Name = "ButtonOrange03"
        '
        'OrangeButton7
        '
        Me.OrangeButton7.Name = "OrangeButton7"
        '
        'MenuItem01
        '
        Me.MenuItem01.Name = "MenuItem01"
        '
        'ButtonOrange02
        '
        Me.ButtonOrange02.Name = "ButtonOrange02"
        '
        'MenuItem05
        '
        Me.MenuItem05.Name = "MenuItem05"
        '
        'OrangeButton6
        '
        Me.OrangeButton6.Name = "OrangeButton6"
        '
        'MenuItem02
        '
        Me.MenuItem02.Name = "MenuItem02"
        '
        'OrangeButton5
        '
        Me.OrangeButton5.Name = "OrangeButton5"
        '
        'MenuItem04
        '
        Me.MenuItem04.Name = "MenuItem04"
        '
        'CurvedPanel4
        '
        Me.CurvedPanel4.Name = "CurvedPanel4"
        '
        'Panel9
        '
        Me.Panel9.Name = "Panel9"
        '
        'RightCurvedPanel
        '
        Me.RightCurvedPanel.Name = "RightCurvedPanel"
        '
        'BottomCurvedPanel
        '
        Me.BottomCurvedPanel.Name = "BottomCurvedPanel"
        '
        'TitleLabel
        '
        Me.TitleLabel.Name = "TitleLabel"
        '
        'MenuItem13
        '
        Me.MenuItem13.Name = "MenuItem13"
        '
        'MenuItem142
        '
        Me.MenuItem142.Name = "MenuItem142"
        '
        'MenuItem15
        '
        Me.MenuItem15.Name = "MenuItem15"
        '
        'MenuItem16
        '
        Me.MenuItem16.Name = "MenuItem16"
        '
        'MenuItem17
        '
        Me.MenuItem17.Name = "MenuItem17"
        '
        'Separator05
        '
        Me.Separator05.Name = "Separator05"
        '
        'Panel4
        '
        Me.Panel4.Name = "Panel4"
        '
        'LabelTertiary
        '
        Me.LabelTertiary.Name = "LabelTertiary"
        '
        'LabelStatus
        '
        Me.LabelStatus.Name = "LabelStatus"
        '
        'PanelMain
        '
        Me.PanelMain.Name = "PanelMain"
        '
        'ActionButton
        '
        Me.ActionButton.Name = "ActionButton"
        '
        'LeftPanel
        '
        Me.LeftPanel.Name = "LeftPanel"
        '
        'TopPanel
        '
        Me.TopPanel.Name = "TopPanel"
        '
        'PanelSide
        '
        Me.PanelSide.Name = "PanelSide"
        '
        'TopCurvedPanel
        '
        Me.TopCurvedPanel.Name = "TopCurvedPanel"
        '
        'DetailPanel
        '
        Me.DetailPanel.Name = "DetailPanel"
        '
        'StatusLabel
        '
        Me.StatusLabel.Name = "StatusLabel"
        '
        'SearchTextBox
        '
        Me.SearchTextBox.Name = "SearchTextBox"
        '
        'RefreshButton
        '
        Me.RefreshButton.Name = "RefreshButton"
        '
        'CheckedList01
        '
        Me.CheckedList01.Name = "CheckedList01"
        '
        'FilterComboBox
        '
        Me.FilterComboBox.Name = "FilterComboBox"
        '
        'Panel1
        '
        Me.Panel1.Name = "Panel1"
        '
        'AutoSaveCheckBox
        '
        Me.AutoSaveCheckBox.Name = "AutoSaveCheckBox"
        '
        'PictureBoxView
        '
        Me.PictureBoxView.Name = "PictureBoxView"
        '
        'ViewMenuItem
        '
        Me.ViewMenuItem.Name = "ViewMenuItem"
        '
        'MenuItem182
        '
        Me.MenuItem182.Name = "MenuItem182"
        '
        'MenuItemNinth
        '
        Me.MenuItemNinth.Name = "MenuItemNinth"
        '
        'OpenMenuItem
        '
        Me.OpenMenuItem.Name = "OpenMenuItem"
        '
        'ClickMenuItem
        '
        Me.ClickMenuItem.Name = "ClickMenuItem"
        '
        'PanelFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.btnHelpCenterProcVideo)
        Me.Controls.Add(Me.btnHelpCenterVideosGraphicsIntroduction)
        Me.Controls.Add(Me.btnHelpCenterExampleData)
        Me.Controls.Add(Me.checkedListBoxBase)
        Me.Controls.Add(Me.panelNc224)
        Me.Controls.Add(Me.btnSaveSettingsFile)
        Me.Controls.Add(Me.btnNewSettingsFile)
        Me.Controls.Add(Me.btnSpreadsheet)
        Me.Controls.Add(Me.btnPassHome)
        Me.Controls.Add(Me.btnOutputWindow)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.RecentButton)
        Me.Controls.Add(Me.FavoritesButton)
        Me.Controls.Add(Me.btnOutputCollection)
        Me.Controls.Add(Me.panelSeparatorTop)
        Me.Controls.Add(Me.btnOpenSettingsFile)
        Me.Controls.Add(Me.panelProcTabs)
        Me.Controls.Add(Me.panelTabControlBack)
        Me.Controls.Add(Me.panelTabSectionBack)
        Me.Controls.Add(Me.panelCurvedTabsLightGrayBack)
        Me.Controls.Add(Me.panelLeftBottom)
        Me.Controls.Add(Me.panelWingLineCover)
        Me.Controls.Add(Me._btnFilter)
        Me.Controls.Add(Me._btnGroupBy)
        Me.Controls.Add(Me._btnReportOptions)
        Me.Controls.Add(Me._panelFilterGroupByActive)
        Me.Controls.Add(Me._statusBtnGroupBy)
        Me.Controls.Add(Me._statusBtnFilter)
        Me.Controls.Add(Me.panelRunButton)
        Me.Controls.Add(Me.CurrentButton)
        Me.Controls.Add(Me.panelProcInfo)
        Me.Controls.Add(Me.labelOptNum)
        Me.Controls.Add(Me.labelProcNum)
        Me.Controls.Add(Me.labelProcName)
        Me.Controls.Add(Me.panelSolveForBase)
        Me.Controls.Add(Me.radioButtonBase)
        Me.Controls.Add(Me.splitContainerNc1)
        Me.Controls.Add(Me.panelHelpCenterBack)
        Me.Controls.Add(Me.panelNc5)
        Me.Controls.Add(Me.panelHelpCenterButtons)
        Me.Controls.Add(Me.panelGuideMeNew)
        Me.Controls.Add(Me.btnHelpCenterGuideMeStop)
        Me.Controls.Add(Me.btnHelpCenterGuideMeForward)
        Me.Controls.Add(Me.btnHelpCenterGuideMeBackward)
        Me.Controls.Add(Me.btnHelpCenterGuideMeMain)
        Me.Controls.Add(Me.panelNc1)
        Me.Controls.Add(Me.labelNc3)
        Me.Controls.Add(Me.btnHelpCenterQuickStart)
        Me.Controls.Add(Me.btnHelpCenterVideosAll)
        Me.Controls.Add(Me.btnHelpCenterVideosGettingStarted)
        Me.Controls.Add(Me.panelNc4)
        Me.Controls.Add(Me.labelNc2)
        Me.Controls.Add(Me.btnHelpCenterExampleSettingsFile)
        Me.Controls.Add(Me.btnHelpCenterValidation)
        Me.Controls.Add(Me.btnHelpCenterExamples)
        Me.Controls.Add(Me.btnHelpCenterDocumentation)
        Me.Controls.Add(Me.panelNc2)
        Me.Controls.Add(Me.labelNc1)
        Me.Controls.Add(Me.panelNotesBack)
        Me.Controls.Add(Me.panelNc6)
        Me.Controls.Add(Me.RichTextBox_Notes)
        Me.Controls.Add(Me.panelCurvedInfo)
        Me.Controls.Add(Me.labelNc4)
        Me.Controls.Add(Me.panelNc108)
        Me.Controls.Add(Me.panelCurvedHelpCenter)
        Me.Controls.Add(Me.btnHelpCenterShow)
        Me.Controls.Add(Me.panelHelp)
        Me.Controls.Add(Me.btnPurchase)
        Me.Controls.Add(Me.btnHelpVideos)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnShowHideToolbar)
        Me.Controls.Add(Me.ToolbarPanel)
        Me.Controls.Add(Me.SpacerTop)
        Me.Controls.Add(Me.Btn_SaveSettingsFile)
        Me.Controls.Add(Me.Btn_NewSettingsFile)
        Me.Controls.Add(Me.Btn_Spreadsheet)
        Me.Controls.Add(Me.Btn_PASSHome)
        Me.Controls.Add(Me.Btn_OutputWindow)
        Me.Controls.Add(Me.Btn_OutputCollection)
        Me.Controls.Add(Me.PanelMenuStrip)
        Me.Controls.Add(Me.Panel_SeparatorTop)
        Me.Controls.Add(Me.PanelGrayBack)
        Me.Controls.Add(Me.Btn_OpenSettingsFile)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.LabelBase)
        Me.Controls.Add(Me.TextBoxBase)
        Me.Controls.Add(Me.ComboBoxBase)
        Me.Controls.Add(Me.ButtonBase)
        Me.Controls.Add(Me.ListBoxBase)
        Me.Controls.Add(Me.CheckBoxBase)
        Me.Controls.Add(Me.PanelCurvedNC1)
        Me.Controls.Add(Me.PanelTopLabel1)
        Me.Controls.Add(Me.Panel_ProcTabs)
        Me.Controls.Add(Me.TabButtonBackBase)
        Me.Controls.Add(Me.TabButtonBase)
        Me.Controls.Add(Me.Panel_TabControlBack)
        Me.Controls.Add(Me.Panel_TabSectionBack)
        Me.Controls.Add(Me.PanelCurved_TabsLightGrayBack)
        Me.Controls.Add(Me.Panel_LeftBottom)
        Me.Controls.Add(Me.PanelNC14)
        Me.Controls.Add(Me.PanelCurvedNC5)
        Me.Controls.Add(Me.Panel_WingLineCover)
        Me.Controls.Add(Me.PanelCurvedNC7)
        Me.Controls.Add(Me.ProcPanelBack)
        Me.Controls.Add(Me.PictureBoxBase)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Panel_RunButton)
        Me.Controls.Add(Me.Btn_Run)
        Me.Controls.Add(Me.Btn_Abort)
        Me.Controls.Add(Me.LabelNC6)
        Me.Controls.Add(Me.Panel_ProcInfo)
        Me.Controls.Add(Me.PanelCurved45)
        Me.Controls.Add(Me.Label_OptNum)
        Me.Controls.Add(Me.Label_ProcNum)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Label_ProcName)
        Me.Controls.Add(Me.Panel_SolveForBase)
        Me.Controls.Add(Me.Panel_HelpCenterBack)
        Me.Controls.Add(Me.Panel_HelpCenterButtons)
        Me.Controls.Add(Me.Panel_GuideMeNew)
        Me.Controls.Add(Me.Btn_HelpCenter_GuideMe_Stop)
        Me.Controls.Add(Me.Btn_HelpCenter_GuideMe_Forward)
        Me.Controls.Add(Me.Btn_HelpCenter_GuideMe_Backward)
        Me.Controls.Add(Me.Btn_HelpCenter_GuideMeMain)
        Me.Controls.Add(Me.Btn_HelpCenter_QuickStart)
        Me.Controls.Add(Me.Btn_HelpCenter_Videos_All)
        Me.Controls.Add(Me.Btn_HelpCenter_Videos_GettingStarted)
        Me.Controls.Add(Me.Btn_HelpCenter_ExampleSettingsFile)
        Me.Controls.Add(Me.Btn_HelpCenter_Validation)
        Me.Controls.Add(Me.Btn_HelpCenter_Examples)
        Me.Controls.Add(Me.Btn_HelpCenter_Documentation)
        Me.Controls.Add(Me.Panel_NotesBack)
        Me.Controls.Add(Me.PanelCurved_Info)
        Me.Controls.Add(Me.PanelCurved_HelpCenter)
        Me.Controls.Add(Me.Btn_HelpCenterShow)
        Me.Controls.Add(Me.Panel_Help)
        Me.Controls.Add(Me.Btn_Purchase)
        Me.Controls.Add(Me.Btn_HelpVideos)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_ShowHideToolbar)
        Me.Controls.Add(Me.Btn_HelpCenter_ProcVideo)
        Me.Controls.Add(Me.Btn_HelpCenter_Videos_GraphicsIntroduction)
        Me.Controls.Add(Me.Btn_HelpCenter_ExampleData)
        Me.Controls.Add(Me.Btn_Filter)
        Me.Controls.Add(Me.Btn_GroupBy)
        Me.Controls.Add(Me.Btn_ReportOptions)
        Me.Controls.Add(Me.PanelNC221)
        Me.Controls.Add(Me.Panel_FilterGroupByActive)
        Me.Controls.Add(Me.PanelCurvedNC2)
        Me.Controls.Add(Me.StatusBtn_GroupBy)
        Me.Controls.Add(Me.StatusBtn_Filter)
        Me.Controls.Add(Me.PanelNC222)
        Me.Controls.Add(Me.PanelNC223)
        Me.Controls.Add(Me.CheckBox_Documentation)
        Me.Controls.Add(Me.LabelSecondary)
        Me.Controls.Add(Me.CustomPopup36)
        Me.Controls.Add(Me.CustomPopup38)
        Me.Controls.Add(Me.Panel44)
        Me.Controls.Add(Me.Button48)
        Me.Controls.Add(Me.Button50)
        Me.Controls.Add(Me.PanelBottom)
        Me.Controls.Add(Me.ContentPanel)
        Me.Controls.Add(Me.OrangeButton15)
        Me.Controls.Add(Me.OrangeButton14)
        Me.Controls.Add(Me.OrangeButton13)
        Me.Controls.Add(Me.CustomPopup40)
        Me.Controls.Add(Me.OrangeButton12)
        Me.Controls.Add(Me.ButtonOrange01)
        Me.Controls.Add(Me.PrintButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.UndoButton)
        Me.Controls.Add(Me.RedoButton)
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.OrangeButton9)
        Me.Controls.Add(Me.OrangeButton10)
        Me.Controls.Add(Me.OrangeButton11)
        Me.Controls.Add(Me.OrangeButton1)
        Me.Controls.Add(Me.OrangeButton4)
        Me.Controls.Add(Me.OrangeButton2)
        Me.Controls.Add(Me.OrangeButton3)
        Me.Controls.Add(Me.OrangeButton8)
        Me.Controls.Add(Me.ButtonOrange03)
        Me.Controls.Add(Me.OrangeButton7)
        Me.Controls.Add(Me.ButtonOrange02)
        Me.Controls.Add(Me.OrangeButton6)
        Me.Controls.Add(Me.OrangeButton5)
        Me.Controls.Add(Me.CurvedPanel4)
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.RightCurvedPanel)
        Me.Controls.Add(Me.BottomCurvedPanel)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.LabelTertiary)
        Me.Controls.Add(Me.LabelStatus)
        Me.Controls.Add(Me.ActionButton)
        Me.Controls.Add(Me.TopPanel)
        Me.Controls.Add(Me.PanelSide)
        Me.Controls.Add(Me.TopCurvedPanel)
        Me.Controls.Add(Me.DetailPanel)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.SearchTextBox)
        Me.Controls.Add(Me.RefreshButton)
        Me.Controls.Add(Me.CheckedList01)
        Me.Controls.Add(Me.FilterComboBox)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.AutoSaveCheckBox)
        Me.Controls.Add(Me.PictureBoxView)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "PanelFrm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
