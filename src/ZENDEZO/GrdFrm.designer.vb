Namespace ZENDEZO
Partial Class GrdFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents viContextFilterActiveItem As System.Windows.Forms.ToolStripMenuItem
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
    Friend WithEvents viContextHideFilteredRowsItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents separatorTopPanel As RenlevoControls.PanelNC
    Friend WithEvents menuBarPanel As RenlevoControls.PanelNC
    Friend WithEvents formulaViewButton As RenlevoControls.ButtonNC
    Friend WithEvents varInfoButton As RenlevoControls.ButtonNC
    Friend WithEvents rotateViViewButton As RenlevoControls.ButtonOrange
    Friend WithEvents statusBarPanel As RenlevoControls.PanelNC
    Friend WithEvents panel8 As RenlevoControls.PanelNC
    Friend WithEvents zoomPlusButton As RenlevoControls.ButtonNC
    Friend WithEvents zoomMinusButton As RenlevoControls.ButtonNC
    Friend WithEvents zoomPercentComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents zoomTrackBar As System.Windows.Forms.TrackBar
    Friend WithEvents sizeGripStatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents panel211 As RenlevoControls.PanelNC
    Friend WithEvents formulaBarLeftPanel As RenlevoControls.PanelNC
    Friend WithEvents panel9 As RenlevoControls.PanelNC
    Friend WithEvents panel6 As RenlevoControls.PanelNC
    Friend WithEvents viTabCurvedPanel As RenlevoControls.PanelCurvedNC
    Friend WithEvents panel15 As RenlevoControls.PanelNC
    Friend WithEvents viHardBottomPanel As RenlevoControls.PanelNC
    Friend WithEvents panel2 As RenlevoControls.PanelNC
    Friend WithEvents formulaWhiteBackPanel As RenlevoControls.PanelNC
    Friend WithEvents formulaGrayBackPanel As RenlevoControls.PanelNC
    Friend WithEvents formulaViewCurvedPanel As RenlevoControls.PanelCurvedNC
    Friend WithEvents formulaContextMenu As System.Windows.Forms.ContextMenuStrip

    Public WithEvents Context_Formula_Cut As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Context_Formula_Copy As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Context_Formula_Paste As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Context_Formula_Separator1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents Context_Formula_Undo As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents formulaRedoItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents formulaSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents formulaExpandItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents formulaCollapseItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents windowMenu As System.Windows.Forms.ToolStripMenuItem

    Public WithEvents Menu_Window_PASSHome As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Window_Output As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Window_OutputGallery As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Window_Spreadsheet As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Window_Separator2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents Menu_Window_OutputSaved1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Window_OutputSaved2 As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents SheetView1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents SheetView2 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Worker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents SpreadSheet As FarPoint.Win.Spread.FpSpread
    Friend WithEvents EditorTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents Button1 As RenlevoControls.ButtonNC
    Friend WithEvents Button02 As RenlevoControls.ButtonNC
    Friend WithEvents Button01 As RenlevoControls.ButtonNC
    Friend WithEvents ButtonOrangeSecond As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonOne As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButton2 As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButton1 As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButtonSeven As RenlevoControls.ButtonOrange
    Friend WithEvents ClickButtonOrange As RenlevoControls.ButtonOrange
    Friend WithEvents HoverButtonPrimary As RenlevoControls.ButtonNC
    Friend WithEvents ActionButtonSecondary As RenlevoControls.ButtonOrange
    Friend WithEvents ActionButtonPrimary As RenlevoControls.ButtonOrange
    Friend WithEvents SecondaryButton As RenlevoControls.ButtonNC
    Friend WithEvents ActionButton As RenlevoControls.ButtonOrange
    Friend WithEvents OrangeButton As RenlevoControls.ButtonOrange
    Friend WithEvents Button03 As RenlevoControls.ButtonNC
    Friend WithEvents PanelTop As RenlevoControls.PanelNC
    Friend WithEvents SplitContainer1 As RenlevoControls.SplitContainerNC
    Friend WithEvents Separator042 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SeparatorB As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PanelCurved As RenlevoControls.PanelCurvedNC
    Friend WithEvents HoverButtonSecondary As RenlevoControls.ButtonNC
    Friend WithEvents PanelHeader As RenlevoControls.PanelNC
    Friend WithEvents CurvedPanel As RenlevoControls.PanelCurvedNC
    Friend WithEvents CurvedPanel2 As RenlevoControls.PanelCurvedNC
    Friend WithEvents ContentPanel As RenlevoControls.PanelNC
    Friend WithEvents PanelCurvedAlt As RenlevoControls.PanelCurvedNC
    Friend WithEvents SpacerPanel As RenlevoControls.PanelNC
    Friend WithEvents PanelLegend As RenlevoControls.PanelNC
    Friend WithEvents ClickSubscribedOrangeButton As RenlevoControls.ButtonOrange
    Friend WithEvents Label01 As RenlevoControls.LabelNC
    Friend WithEvents Separator04 As System.Windows.Forms.ToolStripSeparator

    Friend Function GetMenuItem10() As System.Windows.Forms.ToolStripMenuItem
        Return Menu_Help_ContactUs
    End Function
    Friend Function GetMenuItem11() As System.Windows.Forms.ToolStripMenuItem
        Return Menu_Help_HelpUpdater
    End Function
    Friend Function GetMenuItem9() As System.Windows.Forms.ToolStripMenuItem
        Return Menu_Help_GettingStartedWindow
    End Function
    Friend Function GetMenuItem7() As System.Windows.Forms.ToolStripMenuItem
        Return Menu_Help_Videos_DataWindow
    End Function
    Friend Function GetMenuItem8() As System.Windows.Forms.ToolStripMenuItem
        Return Menu_Help_Videos_GettingStarted
    End Function
    Friend Function GetMenuItem6() As System.Windows.Forms.ToolStripMenuItem
        Return Menu_Help_Videos_AllVideos
    End Function
    Friend Function GetMenuItem103() As System.Windows.Forms.ToolStripMenuItem
        Return Menu_Help_Videos_RenamingColumns
    End Function
    Friend Function GetMenuItem112() As System.Windows.Forms.ToolStripMenuItem
        Return Menu_Help_Videos_ColumnLabels
    End Function
    Friend Function GetMenuItem123() As System.Windows.Forms.ToolStripMenuItem
        Return Menu_Help_Videos_DataTypeFormat
    End Function
    Friend Function GetMenuItem132() As System.Windows.Forms.ToolStripMenuItem
        Return Menu_Help_Videos_ValueLabels
    End Function
    Friend Function GetMenuItem143() As System.Windows.Forms.ToolStripMenuItem
        Return Menu_Help_Videos_ValueOrder
    End Function
    Friend Function GetMenuItem152() As System.Windows.Forms.ToolStripMenuItem
        Return Menu_Help_Videos_Transformations
    End Function
    Friend Function GetMenuItem16() As System.Windows.Forms.ToolStripMenuItem
        Return Menu_Help_Videos_Filters
    End Function
    Friend Function GetMenuItem17() As System.Windows.Forms.ToolStripMenuItem
        Return Menu_Help_Videos_DataFillTool
    End Function
    Friend Function GetSheetView() As FarPoint.Win.Spread.SheetView
        Return SheetView1
    End Function
    Friend Sub SetSheetView2(ByVal value As FarPoint.Win.Spread.SheetView)
        SheetView2 = value
    End Sub
    Friend Function GetWorker() As System.ComponentModel.BackgroundWorker
        Return Worker1
    End Function
    Friend Function GetSpreadSheet() As FarPoint.Win.Spread.FpSpread
        Return SpreadSheet
    End Function
    Friend Function GetSheetView2() As FarPoint.Win.Spread.SheetView
        Return SheetView2
    End Function
    Friend Function GetEditorTextBox() As RenlevoControls.TextBoxNC
        Return EditorTextBox
    End Function
    Friend Function GetButton02() As RenlevoControls.ButtonNC
        Return Button02
    End Function
    Friend Function GetButton01() As RenlevoControls.ButtonNC
        Return Button01
    End Function
    Friend Function GetButtonOrangeSecond() As RenlevoControls.ButtonOrange
        Return ButtonOrangeSecond
    End Function
    Friend Function GetOrangeButton2() As RenlevoControls.ButtonOrange
        Return OrangeButton2
    End Function
    Friend Function GetOrangeButtonSeven() As RenlevoControls.ButtonOrange
        Return OrangeButtonSeven
    End Function
    Friend Function GetClickButtonOrange() As RenlevoControls.ButtonOrange
        Return ClickButtonOrange
    End Function
    Friend Function GetHoverButtonPrimary() As RenlevoControls.ButtonNC
        Return HoverButtonPrimary
    End Function
    Friend Function GetActionButtonSecondary() As RenlevoControls.ButtonOrange
        Return ActionButtonSecondary
    End Function
    Friend Function GetActionButtonPrimary() As RenlevoControls.ButtonOrange
        Return ActionButtonPrimary
    End Function
    Friend Function GetToolButtonTwo() As System.Windows.Forms.ToolStripButton
        Return copyToolButton
    End Function
    Friend Function GetToolButtonFour() As System.Windows.Forms.ToolStripButton
        Return undoToolButton
    End Function
    Friend Function GetToolButtonFive() As System.Windows.Forms.ToolStripButton
        Return redoToolButton
    End Function
    Friend Function GetOrangeButton() As RenlevoControls.ButtonOrange
        Return OrangeButton
    End Function
    Friend Function GetMenuItemSlot12() As System.Windows.Forms.ToolStripMenuItem
        Return Menu_Edit_Redo
    End Function
    Friend Function GetSplitContainer() As RenlevoControls.SplitContainerNC
        Return SplitContainer1
    End Function
    Friend Function GetMainSplitter() As RenlevoControls.SplitContainerNC
        Return SC_FPSDS
    End Function
    Friend Function GetMenuItemSlot13() As System.Windows.Forms.ToolStripMenuItem
        Return Context_Edit_Redo
    End Function
    Friend Function GetFilterMenuItem() As System.Windows.Forms.ToolStripMenuItem
        Return Context_Edit_Filter_HideRows
    End Function
    Friend Sub SetSpreadSheet(ByVal value As FarPoint.Win.Spread.FpSpread)
        SpreadSheet = value
    End Sub
    Friend Function GetMenuItemSlot15() As System.Windows.Forms.ToolStripMenuItem
        Return Context_EditVI_Redo
    End Function
    Friend Function GetMenuItemSlot16() As System.Windows.Forms.ToolStripMenuItem
        Return Context_EditVI_ValueLabelHome
    End Function
    Friend Function GetMenuItemPrimary() As System.Windows.Forms.ToolStripMenuItem
        Return Context_EditVI_FilterActive
    End Function
    Friend Function GetMenuItemSecondary() As System.Windows.Forms.ToolStripMenuItem
        Return Context_EditVI_HideFilteredRows
    End Function
    Friend Function GetAmber() As System.Windows.Forms.ToolStripMenuItem
        Return Context_EditVI_GroupByActive
    End Function
    Friend Function GetMenuItemSlot14() As System.Windows.Forms.ToolStripMenuItem
        Return Context_EditVI_Edit
    End Function
    Friend Function GetPanelCurved() As RenlevoControls.PanelCurvedNC
        Return PanelCurved
    End Function
    Friend Function GetMenuItemThree() As System.Windows.Forms.ToolStripMenuItem
        Return Menu_View_VarInfo
    End Function
    Friend Function GetMenuItemFour() As System.Windows.Forms.ToolStripMenuItem
        Return Menu_View_RotateVIView
    End Function
    Friend Function GetHoverButtonSecondary() As RenlevoControls.ButtonNC
        Return HoverButtonSecondary
    End Function
    Friend Function GetCurvedPanelOne() As RenlevoControls.PanelCurvedNC
        Return editBarCurvedPanel
    End Function
    Friend Function GetCurvedPanel() As RenlevoControls.PanelCurvedNC
        Return CurvedPanel
    End Function
    Friend Function GetCurvedPanel2() As RenlevoControls.PanelCurvedNC
        Return CurvedPanel2
    End Function
    Friend Function GetMenuItem23() As System.Windows.Forms.ToolStripMenuItem
        Return Menu_View_DescStat
    End Function
    Friend Function GetMenuItem15() As System.Windows.Forms.ToolStripMenuItem
        Return Menu_View_FormulaBar
    End Function
    Friend Function GetZoomTrackBar() As System.Windows.Forms.TrackBar
        Return zoomTrackBar
    End Function
    Friend Function GetComboBoxMain() As RenlevoControls.ComboBoxNC
        Return zoomPercentComboBox
    End Function
    Friend Function GetPanelLegend() As RenlevoControls.PanelNC
        Return PanelLegend
    End Function
    Friend Function GetTextBox() As RenlevoControls.TextBoxNC
        Return textBox1
    End Function
    Friend Function GetMenuItemTertiary() As System.Windows.Forms.ToolStripMenuItem
        Return Context_Formula_Redo
    End Function
    Friend Function GetMenuItemQuaternary() As System.Windows.Forms.ToolStripMenuItem
        Return Context_Formula_Expand
    End Function
    Friend Function GetMenuItemQuinary() As System.Windows.Forms.ToolStripMenuItem
        Return Context_Formula_Collapse
    End Function
    Friend Function GetSeparatorMain() As System.Windows.Forms.ToolStripSeparator
        Return Context_Formula_Separator2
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
        Me._components = New System.ComponentModel.Container()
        Me.Menu_Data_VariableInfo_Transformation = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Data_Font = New System.Windows.Forms.ToolStripMenuItem()
        Me._MnuData_5 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Data_Transformations_Edit = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Data_Transformations_IfThenEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Data_Transformations_RecalcAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Data_Sort = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Data_Fill = New System.Windows.Forms.ToolStripMenuItem()
        Me._MnuData_12 = New System.Windows.Forms.ToolStripSeparator()
        Me._MnuEdit_11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.separator47 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.panel225 = New RenlevoControls.PanelNC()
        Me.panel14 = New RenlevoControls.PanelNC()
        Me.Menu_Edit_Insert = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Edit_Delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Edit_RowsCols = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Edit_ResizeRC_Defaults = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Edit_ResizeRC_DataTitles = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Edit_ResizeRC_Data = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.Context_Edit_Insert = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_Delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator45 = New System.Windows.Forms.ToolStripSeparator()
        Me.separator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.Context_Edit_Transformations_Edit = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_Transformations_IfThenEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.Context_Edit_Transformations_RecalcAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.separator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_File_New = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Open = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Save = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Last1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FavoritesButton = New RenlevoControls.DropDownButtonOrange()
        Me.RecentButton = New RenlevoControls.DropDownButtonOrange()
        Me.CurrentButton = New RenlevoControls.DropDownButtonOrange()
        Me.exportSubsetSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.exportSubsetSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.exportSubsetSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.exportSubsetSeparator67 = New System.Windows.Forms.ToolStripSeparator()
        Me.separator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.statusFilterButton = New RenlevoControls.ButtonOrange()
        Me.statusTransButton = New RenlevoControls.ButtonOrange()
        Me.P_072_ProbCalc = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolsSeparator71 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_138_ChiSquareESCalc = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_144_ORPropCalc = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_137_SDCalc = New System.Windows.Forms.ToolStripMenuItem()
        Me.survParmConvToolItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_093_DataReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_023_DataScreening = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_287_DataSim = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_260_DataMerge = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolsSeparator72 = New System.Windows.Forms.ToolStripSeparator()
        Me.toolsSeparator74 = New System.Windows.Forms.ToolStripSeparator()
        Me.toolsSeparator77 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_184_TimeCalc_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Tools_Macros = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Tools_Calculators = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Tools_Data = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_VarInfo_Name = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_VarInfo_Label = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_VarInfo_DataType = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_VarInfo_Format = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_VarInfo_ValueLabels = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_VarInfo_Transformation = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_Sort = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_Fill = New System.Windows.Forms.ToolStripMenuItem()
        Me.helpPanel = New RenlevoControls.PanelNC()
        Me.showHideToolbarButton = New RenlevoControls.ButtonOrange()
        Me.toolsSeparator46 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Data_VariableInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Data_VariableInfo_Name = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Data_VariableInfo_Label = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Data_VariableInfo_DataType = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Data_VariableInfo_Format = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Data_VariableInfo_ValueLabel = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_SpreadsheetHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_MoreHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_MoreHelp_QuickStart = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_MoreHelp_References = New System.Windows.Forms.ToolStripMenuItem()
        Me.helpSeparator51 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Help_LicenseKey = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Citation = New System.Windows.Forms.ToolStripMenuItem()
        Me.helpSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Help_Support = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Updates = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_PurchaseInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.helpSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Help_About = New System.Windows.Forms.ToolStripMenuItem()
        Me.helpSeparator57 = New System.Windows.Forms.ToolStripSeparator()
        Me.helpSeparator58 = New System.Windows.Forms.ToolStripSeparator()
        Me.helpSeparator59 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Tools = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_200_MacroHome = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Tools_Macros_Play = New System.Windows.Forms.ToolStripMenuItem()
        Me.layoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.statusRowLabel = New RenlevoControls.LabelNC()
        Me.statusColumnLabel = New RenlevoControls.LabelNC()
        Me.statusRecalcAllButton = New RenlevoControls.ButtonOrange()
        Me.panel18 = New RenlevoControls.PanelNC()
        Me.panel19 = New RenlevoControls.PanelNC()
        Me.panel20 = New RenlevoControls.PanelNC()
        Me.panel1 = New RenlevoControls.PanelNC()
        Me.panel4 = New RenlevoControls.PanelNC()
        Me.panel7 = New RenlevoControls.PanelNC()
        Me.statusGroupByTransSepPanel = New RenlevoControls.PanelNC()
        Me.panel22 = New RenlevoControls.PanelNC()
        Me.panel23 = New RenlevoControls.PanelNC()
        Me.statusTransCommentsSepPanel = New RenlevoControls.PanelNC()
        Me.panel24 = New RenlevoControls.PanelNC()
        Me.panel27 = New RenlevoControls.PanelNC()
        Me.statusFilterGroupBySepPanel = New RenlevoControls.PanelNC()
        Me.panel25 = New RenlevoControls.PanelNC()
        Me.panel26 = New RenlevoControls.PanelNC()
        Me.fileSeparator62 = New System.Windows.Forms.ToolStripSeparator()
        Me.descStatCloseButton = New RenlevoControls.ButtonNC()
        Me.descStatCollapsedCurvedPanel = New RenlevoControls.PanelCurvedNC()
        Me.descStatOpenButton = New RenlevoControls.ButtonNC()
        Me.descStatOpenPanel = New RenlevoControls.PanelNC()
        Me.descStatOptionsButton = New RenlevoControls.ButtonOrange()
        Me.textBox1 = New RenlevoControls.TextBoxNC()
        Me.descStatSumList2Item = New System.Windows.Forms.ToolStripMenuItem()
        Me.fpsDsContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.Context_FPSDS_Undo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator146 = New System.Windows.Forms.ToolStripSeparator()
        Me.Context_FPSDS_Copy = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator148 = New System.Windows.Forms.ToolStripSeparator()
        Me.Context_FPSDS_CopyAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator147 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Edit_CopyAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_CopyAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_EditVI_CopyAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Edit_CopyAllWithFilter = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_CopyAllWithFilter = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_EditVI_Insert = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_EditVI_Delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator149 = New System.Windows.Forms.ToolStripSeparator()
        Me.Context_FPSDS_Insert = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_FPSDS_Delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator151 = New System.Windows.Forms.ToolStripSeparator()
        Me.separator150 = New System.Windows.Forms.ToolStripSeparator()
        Me.separator152 = New System.Windows.Forms.ToolStripSeparator()
        Me.separator153 = New System.Windows.Forms.ToolStripSeparator()
        Me.separator65 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_File_Merge = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator156 = New System.Windows.Forms.ToolStripSeparator()
        Me._MnuData_10 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_260_DataMerge_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator144 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_297_DataMatchOptimal_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_299_DataMatchGreedy_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_287_DataSim_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_093_DataReport_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_023_DataScreening_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.grubbsTest1bItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.descStatSumList1Item = New System.Windows.Forms.ToolStripMenuItem()
        Me.clustMeans1Item = New System.Windows.Forms.ToolStripMenuItem()
        Me.clustProps1Item = New System.Windows.Forms.ToolStripMenuItem()
        Me.clustRates1Item = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_184_TimeCalc_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.grubbsTest1cItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolsDataMatchingMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_299_DataMatchGreedy = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_297_DataMatchOptimal = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolsClusterRandMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.clustMeans2Item = New System.Windows.Forms.ToolStripMenuItem()
        Me.clustProps2Item = New System.Windows.Forms.ToolStripMenuItem()
        Me.clustRates2Item = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator145 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_298_PropensityStrat_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator157 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_298_PropensityStrat = New System.Windows.Forms.ToolStripMenuItem()
        Me.upgradeAdPanel = New RenlevoControls.PanelNC()
        Me.closeUpgradeAdButton = New RenlevoControls.ButtonOrange()
        Me.upgradeAdButton = New RenlevoControls.ButtonNC()
        Me.label22 = New RenlevoControls.LabelNC()
        Me.panel21 = New RenlevoControls.PanelNC()
        Me.ToolStripSeparator135 = New System.Windows.Forms.ToolStripSeparator()
        Me.srs1Item = New System.Windows.Forms.ToolStripMenuItem()
        Me.stratRs1Item = New System.Windows.Forms.ToolStripMenuItem()
        Me.randomSamplingSeparator98 = New System.Windows.Forms.ToolStripSeparator()
        Me.srsGroup1Item = New System.Windows.Forms.ToolStripMenuItem()
        Me.stratRsGroup1Item = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_511_RandLists_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator163 = New System.Windows.Forms.ToolStripSeparator()
        Me.toolsRandomSamplingMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.srs2Item = New System.Windows.Forms.ToolStripMenuItem()
        Me.stratRs2Item = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator164 = New System.Windows.Forms.ToolStripSeparator()
        Me.srsGroup2Item = New System.Windows.Forms.ToolStripMenuItem()
        Me.stratRsGroup2Item = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_511_RandLists_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator165 = New System.Windows.Forms.ToolStripSeparator()
        Me.separator170 = New System.Windows.Forms.ToolStripSeparator()
        Me.statusGroupByButton = New RenlevoControls.ButtonOrange()
        Me.separator171 = New System.Windows.Forms.ToolStripSeparator()
        Me.groupByButton = New RenlevoControls.DropDownButtonOrangeCustomPopup()
        Me.filterButton = New RenlevoControls.DropDownButtonOrangeCustomPopup()
        Me.Menu_Data_DataEntrySearch = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Edit_Undo = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Edit_Cut = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Edit_Copy = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Edit_Paste = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Edit_PasteRotated = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Edit_Clear = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Edit_Find = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Edit_Replace = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_Undo = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_Cut = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_Copy = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_Paste = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_PasteRotated = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_Clear = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_Find = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_Replace = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_Font = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_ResizeRC_Defaults = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_ResizeRC_DataTitles = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_ResizeRC_Data = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_EditVI_Undo = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_EditVI_Cut = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_EditVI_Copy = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_EditVI_Paste = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_EditVI_PasteRotated = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_EditVI_Clear = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Edit_CopyWithFilter = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_CopyWithFilter = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Edit_ConditionalSearch = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_DataEntrySearch = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_ConditionalSearch = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Separator = New System.Windows.Forms.ToolStripSeparator()
        Me.separatorTopPanel = New RenlevoControls.PanelNC()
        Me.menuBarPanel = New RenlevoControls.PanelNC()
        Me.formulaViewButton = New RenlevoControls.ButtonNC()
        Me.varInfoButton = New RenlevoControls.ButtonNC()
        Me.rotateViViewButton = New RenlevoControls.ButtonOrange()
        Me.statusBarPanel = New RenlevoControls.PanelNC()
        Me.panel8 = New RenlevoControls.PanelNC()
        Me.zoomPlusButton = New RenlevoControls.ButtonNC()
        Me.zoomMinusButton = New RenlevoControls.ButtonNC()
        Me.zoomPercentComboBox = New RenlevoControls.ComboBoxNC()
        Me.zoomTrackBar = New System.Windows.Forms.TrackBar()
        Me.sizeGripStatusStrip = New System.Windows.Forms.StatusStrip()
        Me.panel211 = New RenlevoControls.PanelNC()
        Me.formulaBarLeftPanel = New RenlevoControls.PanelNC()
        Me.panel9 = New RenlevoControls.PanelNC()
        Me.panel6 = New RenlevoControls.PanelNC()
        Me.viTabCurvedPanel = New RenlevoControls.PanelCurvedNC()
        Me.panel15 = New RenlevoControls.PanelNC()
        Me.viHardBottomPanel = New RenlevoControls.PanelNC()
        Me.panel2 = New RenlevoControls.PanelNC()
        Me.formulaWhiteBackPanel = New RenlevoControls.PanelNC()
        Me.formulaGrayBackPanel = New RenlevoControls.PanelNC()
        Me.formulaViewCurvedPanel = New RenlevoControls.PanelCurvedNC()
        Me.formulaContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.Context_Formula_Cut = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Formula_Copy = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Formula_Paste = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Formula_Separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Context_Formula_Undo = New System.Windows.Forms.ToolStripMenuItem()
        Me.windowMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_PASSHome = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_Output = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_OutputGallery = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_Spreadsheet = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_Separator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Window_OutputSaved1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_OutputSaved2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FPS_Data = New FarPoint.Win.Spread.SheetView()
        Me.FPSVI = New FarPoint.Win.Spread.FpSpread()
        Me.FPSVI_Short = New FarPoint.Win.Spread.SheetView()
        Me.FPS = New FarPoint.Win.Spread.FpSpread()
        Me._MnuFile_7 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_File_PrinterSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_PrintSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Print = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_SaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Export = New System.Windows.Forms.ToolStripMenuItem()
        Me._MnuFile_15 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_File_Exit = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Last2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Last3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Last4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Last5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Last6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Last7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Last8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Edit = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Databases = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Analysis = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Graphics = New System.Windows.Forms.ToolStripMenuItem()
        Me.SC_FormulaSheet = New RenlevoControls.SplitContainerNC()
        Me.ToolbarPanel = New RenlevoControls.PanelNC()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me._components)
        Me._MnuFile_3 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Test = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_OpenOther = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_OpenOther_Access = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_OpenOther_Excel = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_OpenOther_Text = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_File_OpenOther_Other = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_File_OpenOther_s0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_OpenOther_s0z = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Export_s0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Export_s0z = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem28 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_File_Export_Access97 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Export_Excel97 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Export_Excel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem52 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_File_Export_csv = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Export_Delimited = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Export_Fixed = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem53 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_File_Export_Other = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Edit_Redo = New System.Windows.Forms.ToolStripMenuItem()
        Me._MnuEdit_1 = New System.Windows.Forms.ToolStripSeparator()
        Me._MnuEdit_14 = New System.Windows.Forms.ToolStripSeparator()
        Me.Context_Edit = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.Context_Edit_Redo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.Context_Edit_VarInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_RowsCols = New System.Windows.Forms.ToolStripMenuItem()
        Me.FormulaTextBox = New System.Windows.Forms.RichTextBox()
        Me.SC_FPS = New RenlevoControls.SplitContainerNC()
        Me.Context_EditVI = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.Context_EditVI_Edit = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_EditVI_Redo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.FPSVI_Long = New FarPoint.Win.Spread.SheetView()
        Me.Context_EditVI_ValueLabelHome = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_EditVI_FilterActive = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_EditVI_HideFilteredRows = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel_SeparatorTop = New RenlevoControls.PanelNC()
        Me.Panel_MenuBar = New RenlevoControls.PanelNC()
        Me.Btn_FormulaView = New RenlevoControls.ButtonNC()
        Me.Btn_VarInfo = New RenlevoControls.ButtonNC()
        Me.Btn_RotateVIView = New RenlevoControls.ButtonOrange()
        Me.Panel_StatusBar = New RenlevoControls.PanelNC()
        Me.PanelNC8 = New RenlevoControls.PanelNC()
        Me.ZoomPercentBox1 = New RenlevoControls.ComboBoxNC()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.SizeGripStrip = New System.Windows.Forms.StatusStrip()
        Me.PanelNC211 = New RenlevoControls.PanelNC()
        Me.Panel_LeftOfFormulaBar = New RenlevoControls.PanelNC()
        Me.PanelNC9 = New RenlevoControls.PanelNC()
        Me.PanelNC6 = New RenlevoControls.PanelNC()
        Me.PanelCurved_VITab = New RenlevoControls.PanelCurvedNC()
        Me.PanelNC15 = New RenlevoControls.PanelNC()
        Me.Panel_VIHardBottom = New RenlevoControls.PanelNC()
        Me.PanelNC2 = New RenlevoControls.PanelNC()
        Me.Panel_FormulaWhiteBack = New RenlevoControls.PanelNC()
        Me.Panel_FormulaGrayBack = New RenlevoControls.PanelNC()
        Me.PanelCurved_FormulaView = New RenlevoControls.PanelCurvedNC()
        Me.Context_FormulaBox = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.Context_Formula_Redo = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Formula_Separator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.Context_Formula_Expand = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Formula_Collapse = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_OutputSaved3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_OutputSaved4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_OutputSaved5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator54 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Window_Favorites = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_Recent = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_Separator = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Window_Last1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_Last2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_Last3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_Last4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_Last5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Window_Last6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn_Help = New RenlevoControls.ButtonOrange()
        Me.Btn_New = New RenlevoControls.ButtonOrange()
        Me.PanelNC224 = New RenlevoControls.PanelNC()
        Me.Btn_Open = New RenlevoControls.ButtonOrange()
        Me.Btn_Last = New RenlevoControls.ButtonOrange()
        Me.Btn_Save = New RenlevoControls.ButtonOrange()
        Me.Btn_NavWindow = New RenlevoControls.ButtonOrange()
        Me.PanelNC3 = New RenlevoControls.PanelNC()
        Me.Btn_EditVI = New RenlevoControls.ButtonOrange()
        Me.PanelNC11 = New RenlevoControls.PanelNC()
        Me.PanelNC13 = New RenlevoControls.PanelNC()
        Me.PanelNC215 = New RenlevoControls.PanelNC()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.Btn_Cut = New System.Windows.Forms.ToolStripButton()
        Me.Btn_Copy = New System.Windows.Forms.ToolStripButton()
        Me.Btn_Paste = New System.Windows.Forms.ToolStripButton()
        Me.Btn_Undo = New System.Windows.Forms.ToolStripButton()
        Me.Btn_Redo = New System.Windows.Forms.ToolStripButton()
        Me.Panel_EditButtonsCover = New RenlevoControls.PanelNC()
        Me.Btn_Fill = New RenlevoControls.ButtonOrange()
        Me.Btn_Sort = New RenlevoControls.ButtonOrange()
        Me.Btn_Output = New RenlevoControls.ButtonOrange()
        Me.Btn_OutputGallery = New RenlevoControls.ButtonOrange()
        Me.PanelCurved_EditBar = New RenlevoControls.PanelCurvedNC()
        Me.PanelNC5 = New RenlevoControls.PanelNC()
        Me.PanelNC10 = New RenlevoControls.PanelNC()
        Me.PanelCurvedNC3 = New RenlevoControls.PanelCurvedNC()
        Me.PanelNC16 = New RenlevoControls.PanelNC()
        Me.PanelNC12 = New RenlevoControls.PanelNC()
        Me.Menu_View = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_File_Options = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem51 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_View_VarInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_View_RotateVIView = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem55 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_View_Toolbar = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_View_BottomBar = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem56 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_View_Zoom = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_View_Zoom_40 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_View_Zoom_50 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_View_Zoom_75 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_View_Zoom_100 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_View_Zoom_125 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_View_Zoom_150 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_View_Zoom_200 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_View_Zoom_300 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_View_Zoom_400 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator51 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Help_ContactUs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem57 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem58 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Help_MoreHelp_Import = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_MoreHelp_Export = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_MoreHelp_Transformations = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_MoreHelp_Filters = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem59 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_View_FormulaBar = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem50 = New System.Windows.Forms.ToolStripSeparator()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.StatusLabel_Row = New RenlevoControls.LabelNC()
        Me.StatusLabel_Column = New RenlevoControls.LabelNC()
        Me.StatusBtn_RecalcAll = New RenlevoControls.ButtonOrange()
        Me.PanelNC18 = New RenlevoControls.PanelNC()
        Me.PanelNC19 = New RenlevoControls.PanelNC()
        Me.PanelNC20 = New RenlevoControls.PanelNC()
        Me.PanelNC1 = New RenlevoControls.PanelNC()
        Me.PanelNC4 = New RenlevoControls.PanelNC()
        Me.PanelNC7 = New RenlevoControls.PanelNC()
        Me.StatusPanel_GroupByTransSep = New RenlevoControls.PanelNC()
        Me.PanelNC22 = New RenlevoControls.PanelNC()
        Me.PanelNC23 = New RenlevoControls.PanelNC()
        Me.StatusPanel_TransCommentsSep = New RenlevoControls.PanelNC()
        Me.PanelNC24 = New RenlevoControls.PanelNC()
        Me.PanelNC27 = New RenlevoControls.PanelNC()
        Me.StatusPanel_FilterGroupBySep = New RenlevoControls.PanelNC()
        Me.PanelNC25 = New RenlevoControls.PanelNC()
        Me.PanelNC26 = New RenlevoControls.PanelNC()
        Me.Menu_File_SaveSubset = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem62 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_File_ExportSubset = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_ExportSubset_s0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_ExportSubset_s0z = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_File_ExportSubset_Access97 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_ExportSubset_Excel97 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_ExportSubset_Excel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_File_ExportSubset_csv = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_ExportSubset_Delimited = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_ExportSubset_Fixed = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_File_ExportSubset_Other = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem67 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.StatusBtn_Filter = New RenlevoControls.ButtonOrange()
        Me.StatusBtn_Trans = New RenlevoControls.ButtonOrange()
        Me.ToolStripMenuItem71 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_139_SurvParmConvTool_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem72 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem74 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem77 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Help_HelpUpdater = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_VarInfo_ValueOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_VarInfo_Note = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_VarInfo_Filter = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel_Help = New RenlevoControls.PanelNC()
        Me.Btn_ShowHideToolbar = New RenlevoControls.ButtonOrange()
        Me.ToolStripMenuItem46 = New System.Windows.Forms.ToolStripSeparator()
        Me.Context_EditVI_Rename = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_Rename = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Recent = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Data = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Data_Rename = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Data_VariableInfo_GroupOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Data_VariableInfo_Note = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Data_VariableInfo_Filter = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Data_Filter_Edit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem61 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Data_Filter_Activate = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Data_Filter_HideRows = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Data_Transformations = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Data_Transformations_RecodeEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem60 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Data_Transformations_AutoRecalc = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Data_ValueLabels = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Data_ValueLabels_ListManager = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Data_Stack = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Data_Unstack = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Description = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem47 = New System.Windows.Forms.ToolStripSeparator()
        Me.PanelNC225 = New RenlevoControls.PanelNC()
        Me.PanelNC14 = New RenlevoControls.PanelNC()
        Me.Menu_Edit_AddRowsCols = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem45 = New System.Windows.Forms.ToolStripSeparator()
        Me.Context_Edit_AddRowsCols = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_Filter = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_Filter_Edit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.Context_Edit_Filter_Activate = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_Filter_HideRows = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_Transformations = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_Transformations_RecodeEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.Context_Edit_Transformations_Autorecalc = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_Export_Access = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_File_ExportSubset_Access = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_View_ShowValueLabels = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator33 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Data_BoxCoxTransformations = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_300_BoxCoxSingle = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_301_BoxCoxMultiGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_302_BoxCoxLinReg = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_DemoVideo = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_FeaturesVideo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator50 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem31 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Videos_DataWindow = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator52 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Help_Videos_GettingStarted = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator53 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Help_Videos_AllVideos = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_GettingStartedWindow = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn_HelpVideos = New RenlevoControls.ButtonOrange()
        Me.Menu_Help_Videos_RenamingColumns = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Videos_ColumnLabels = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Videos_DataTypeFormat = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Videos_ValueLabels = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Videos_ValueOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Videos_Transformations = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Videos_Filters = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help_Videos_DataFillTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn_Purchase = New RenlevoControls.ButtonOrange()
        Me.Menu_Data_Contrasts = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem79 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Tools_BoxCoxTransformation = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_300_BoxCoxSingle3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_301_BoxCoxMultiGroup3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_302_BoxCoxLinReg3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.AutosaveThread = New System.ComponentModel.BackgroundWorker()
        Me.AutoSaveTimer = New System.Windows.Forms.Timer(Me._components)
        Me.FPSDS = New FarPoint.Win.Spread.FpSpread()
        Me.FPSDS_Data = New FarPoint.Win.Spread.SheetView()
        Me.SC_FPSDS = New RenlevoControls.SplitContainerNC()
        Me.Panel_Bottom_Spacer = New RenlevoControls.PanelNC()
        Me.PanelNC17 = New RenlevoControls.PanelNC()
        Me.ToolStripSeparator143 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_View_DescStat = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanelCurved_DescStatOpen = New RenlevoControls.PanelCurvedNC()
        Me.Btn_DescStatClose = New RenlevoControls.ButtonNC()
        Me.PanelCurved_DescStatCollapsed = New RenlevoControls.PanelCurvedNC()
        Me.Btn_DescStatOpen = New RenlevoControls.ButtonNC()
        Me.Panel_DescStatOpen = New RenlevoControls.PanelNC()
        Me.Btn_DescStatOptions = New RenlevoControls.ButtonOrange()
        Me.TextBoxNC1 = New RenlevoControls.TextBoxNC()
        Me.P_397_DescStatSumList2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_FPSDS = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.Context_FPSDS_Redo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator148 = New System.Windows.Forms.ToolStripSeparator()
        Me.Context_FPSDS_Rename = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator147 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator149 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator151 = New System.Windows.Forms.ToolStripSeparator()
        Me.Context_EditVI_HideTable = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator150 = New System.Windows.Forms.ToolStripSeparator()
        Me.Context_FPSDS_ChooseStatistics = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_FPSDS_HideTable = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_FPSDS_Format = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator152 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator153 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator65 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator156 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator144 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Data_DataMatching = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem49 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_311_GrubbsTest1b = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_397_DescStatSumList1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Data_ClustRand = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_424_ClustMeans_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_425_ClustProps_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_426_ClustRates_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_311_GrubbsTest1c = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Tools_DataMatching = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Tools_ClustRand = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_424_ClustMeans_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_425_ClustProps_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_426_ClustRates_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator145 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator157 = New System.Windows.Forms.ToolStripSeparator()
        Me.Panel_UpgradeAd = New RenlevoControls.PanelNC()
        Me.Btn_CloseUpgradeAd = New RenlevoControls.ButtonOrange()
        Me.Btn_UpgradeAd = New RenlevoControls.ButtonNC()
        Me.LabelNC22 = New RenlevoControls.LabelNC()
        Me.PanelNC21 = New RenlevoControls.PanelNC()
        Me.Menu_Data_RandomSampling = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_512_SRS_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_513_StratRS_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem98 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_514_SRSGroup_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_515_StratRSGroup_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator163 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Tools_RandomSampling = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_512_SRS_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_513_StratRS_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator164 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_514_SRSGroup_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_515_StratRSGroup_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator165 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Data_VariableInfo_GroupBy = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_VarInfo_GroupBy = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Data_GroupBy = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Data_GroupBy_Edit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator170 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Data_GroupBy_Activate = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Data_Filter = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusBtn_GroupBy = New RenlevoControls.ButtonOrange()
        Me.Context_Edit_GroupBy = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_GroupBy_Edit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator171 = New System.Windows.Forms.ToolStripSeparator()
        Me.Context_Edit_GroupBy_Activate = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_EditVI_GroupByActive = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn_GroupBy = New RenlevoControls.DropDownButtonOrangeCustomPopup()
        Me.Btn_Filter = New RenlevoControls.DropDownButtonOrangeCustomPopup()
        Me.Btn_Transformation = New RenlevoControls.DropDownButtonOrangeCustomPopup()
        Me.PanelNC223 = New RenlevoControls.PanelNC()
        Me.PanelNC222 = New RenlevoControls.PanelNC()
        Me.PanelNC221 = New RenlevoControls.PanelNC()
        Me.Menu_File_Export_ToR = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_File_ExportSubset_ToR = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_537_ExportToR_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_537_ExportToR = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
        Me.P_140_DataEntrySearch_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn_DataEntrySearch = New RenlevoControls.ButtonOrange()
        Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator()
        Me.StatusLabel_Comments = New RenlevoControls.LabelNC()
        Me.Menu_File = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_File_OpenExample = New System.Windows.Forms.ToolStripMenuItem()
        Me.openOtherSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.exportSeparator28 = New System.Windows.Forms.ToolStripSeparator()
        Me.exportSeparator52 = New System.Windows.Forms.ToolStripSeparator()
        Me.exportSeparator53 = New System.Windows.Forms.ToolStripSeparator()
        Me.fpsSplit = New RenlevoControls.SplitContainerNC()
        Me.viEditContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.fpsViLongSheet = New FarPoint.Win.Spread.SheetView()
        Me.windowSeparator54 = New System.Windows.Forms.ToolStripSeparator()
        Me.helpButton = New RenlevoControls.ButtonOrange()
        Me.newButton = New RenlevoControls.ButtonOrange()
        Me.panel224 = New RenlevoControls.PanelNC()
        Me.lastButton = New RenlevoControls.ButtonOrange()
        Me.saveButton = New RenlevoControls.ButtonOrange()
        Me.navWindowButton = New RenlevoControls.ButtonOrange()
        Me.panel3 = New RenlevoControls.PanelNC()
        Me.editViButton = New RenlevoControls.ButtonOrange()
        Me.panel11 = New RenlevoControls.PanelNC()
        Me.panel13 = New RenlevoControls.PanelNC()
        Me.panel215 = New RenlevoControls.PanelNC()
        Me.toolStrip = New System.Windows.Forms.ToolStrip()
        Me.cutToolButton = New System.Windows.Forms.ToolStripButton()
        Me.copyToolButton = New System.Windows.Forms.ToolStripButton()
        Me.pasteToolButton = New System.Windows.Forms.ToolStripButton()
        Me.undoToolButton = New System.Windows.Forms.ToolStripButton()
        Me.redoToolButton = New System.Windows.Forms.ToolStripButton()
        Me.editButtonsCoverPanel = New RenlevoControls.PanelNC()
        Me.fillButton = New RenlevoControls.ButtonOrange()
        Me.sortButton = New RenlevoControls.ButtonOrange()
        Me.outputButton = New RenlevoControls.ButtonOrange()
        Me.outputGalleryButton = New RenlevoControls.ButtonOrange()
        Me.editBarCurvedPanel = New RenlevoControls.PanelCurvedNC()
        Me.panel5 = New RenlevoControls.PanelNC()
        Me.panel10 = New RenlevoControls.PanelNC()
        Me.curvedPanel3 = New RenlevoControls.PanelCurvedNC()
        Me.panel16 = New RenlevoControls.PanelNC()
        Me.panel12 = New RenlevoControls.PanelNC()
        Me.optionsSeparator51 = New System.Windows.Forms.ToolStripSeparator()
        Me.MainMenu = New System.Windows.Forms.MenuStrip()
        Me.Sheet = New FarPoint.Win.Spread.SheetView()
        Me.Spread = New FarPoint.Win.Spread.FpSpread()
        Me.PreviewSheet = New FarPoint.Win.Spread.SheetView()
        Me.PreviewSpread = New FarPoint.Win.Spread.FpSpread()
        Me.MainSplitter = New RenlevoControls.SplitContainerNC()
        Me.MainPanel = New RenlevoControls.PanelNC()
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me._components)
        Me.ClickMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSlotA = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeparatorSlotA = New System.Windows.Forms.ToolStripSeparator()
        Me.SeparatorSlotB = New System.Windows.Forms.ToolStripSeparator()
        Me._separator33 = New System.Windows.Forms.ToolStripSeparator()
        Me._separator50 = New System.Windows.Forms.ToolStripSeparator()
        Me._separator52 = New System.Windows.Forms.ToolStripSeparator()
        Me._separator53 = New System.Windows.Forms.ToolStripSeparator()
        Me._helpVideosButton = New RenlevoControls.ButtonOrange()
        Me._purchaseButton = New RenlevoControls.ButtonOrange()
        Me._separator79 = New System.Windows.Forms.ToolStripSeparator()
        Me._toolsBoxCoxItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._toolsBoxCoxSingleItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._toolsBoxCoxMultiGroupItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._toolsBoxCoxLinRegItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._separator23 = New System.Windows.Forms.ToolStripSeparator()
        Me._autosaveWorker = New System.ComponentModel.BackgroundWorker()
        Me._fpsDsSpread = New FarPoint.Win.Spread.FpSpread()
        Me._fpsDsDataSheet = New FarPoint.Win.Spread.SheetView()
        Me._fpsDsSplit = New RenlevoControls.SplitContainerNC()
        Me._bottomSpacerPanel = New RenlevoControls.PanelNC()
        Me._panel17 = New RenlevoControls.PanelNC()
        Me._separator143 = New System.Windows.Forms.ToolStripSeparator()
        Me._descStatOpenCurvedPanel = New RenlevoControls.PanelCurvedNC()
        Me.SheetView1 = New FarPoint.Win.Spread.SheetView()
        Me.SheetView2 = New FarPoint.Win.Spread.SheetView()
        Me.Worker1 = New System.ComponentModel.BackgroundWorker()
        Me.SpreadSheet = New FarPoint.Win.Spread.FpSpread()
        Me.EditorTextBox = New RenlevoControls.TextBoxNC()
        Me.Button1 = New RenlevoControls.ButtonNC()
        Me.Button02 = New RenlevoControls.ButtonNC()
        Me.Button01 = New RenlevoControls.ButtonNC()
        Me.ButtonOrangeSecond = New RenlevoControls.ButtonOrange()
        Me.OrangeButtonOne = New RenlevoControls.ButtonOrange()
        Me.OrangeButton2 = New RenlevoControls.ButtonOrange()
        Me.OrangeButton1 = New RenlevoControls.ButtonOrange()
        Me.OrangeButtonSeven = New RenlevoControls.ButtonOrange()
        Me.ClickButtonOrange = New RenlevoControls.ButtonOrange()
        Me.HoverButtonPrimary = New RenlevoControls.ButtonNC()
        Me.ActionButtonSecondary = New RenlevoControls.ButtonOrange()
        Me.ActionButtonPrimary = New RenlevoControls.ButtonOrange()
        Me.SecondaryButton = New RenlevoControls.ButtonNC()
        Me.ActionButton = New RenlevoControls.ButtonOrange()
        Me.OrangeButton = New RenlevoControls.ButtonOrange()
        Me.Button03 = New RenlevoControls.ButtonNC()
        Me.PanelTop = New RenlevoControls.PanelNC()
        Me.SplitContainer1 = New RenlevoControls.SplitContainerNC()
        Me.Separator042 = New System.Windows.Forms.ToolStripSeparator()
        Me.SeparatorB = New System.Windows.Forms.ToolStripSeparator()
        Me.PanelCurved = New RenlevoControls.PanelCurvedNC()
        Me.HoverButtonSecondary = New RenlevoControls.ButtonNC()
        Me.PanelHeader = New RenlevoControls.PanelNC()
        Me.CurvedPanel = New RenlevoControls.PanelCurvedNC()
        Me.CurvedPanel2 = New RenlevoControls.PanelCurvedNC()
        Me.ContentPanel = New RenlevoControls.PanelNC()
        Me.PanelCurvedAlt = New RenlevoControls.PanelCurvedNC()
        Me.SpacerPanel = New RenlevoControls.PanelNC()
        Me.PanelLegend = New RenlevoControls.PanelNC()
        Me.ClickSubscribedOrangeButton = New RenlevoControls.ButtonOrange()
        Me.Label01 = New RenlevoControls.LabelNC()
        Me.Separator04 = New System.Windows.Forms.ToolStripSeparator()
        Me.SuspendLayout()
        '
        'Menu_Data_VariableInfo_Transformation
        '
        Me.Menu_Data_VariableInfo_Transformation.Name = "Menu_Data_VariableInfo_Transformation"
        '
        'Menu_Data_Font
        '
        Me.Menu_Data_Font.Name = "Menu_Data_Font"
        '
        '_MnuData_5
        '
        Me._MnuData_5.Name = "_MnuData_5"
        '
        'Menu_Data_Transformations_Edit
        '
        Me.Menu_Data_Transformations_Edit.Name = "Menu_Data_Transformations_Edit"
        '
        'Menu_Data_Transformations_IfThenEdit
        '
        Me.Menu_Data_Transformations_IfThenEdit.Name = "Menu_Data_Transformations_IfThenEdit"
        '
        'Menu_Data_Transformations_RecalcAll
        '
        Me.Menu_Data_Transformations_RecalcAll.Name = "Menu_Data_Transformations_RecalcAll"
        '
        'Menu_Data_Sort
        '
        Me.Menu_Data_Sort.Name = "Menu_Data_Sort"
        '
        'Menu_Data_Fill
        '
        Me.Menu_Data_Fill.Name = "Menu_Data_Fill"
        '
        '_MnuData_12
        '
        Me._MnuData_12.Name = "_MnuData_12"
        '
        '_MnuEdit_11
        '
        Me._MnuEdit_11.Name = "_MnuEdit_11"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        '
        'separator47
        '
        Me.separator47.Name = "separator47"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        '
        'panel225
        '
        Me.panel225.Name = "panel225"
        '
        'panel14
        '
        Me.panel14.Name = "panel14"
        '
        'Menu_Edit_Insert
        '
        Me.Menu_Edit_Insert.Name = "Menu_Edit_Insert"
        '
        'Menu_Edit_Delete
        '
        Me.Menu_Edit_Delete.Name = "Menu_Edit_Delete"
        '
        'Menu_Edit_RowsCols
        '
        Me.Menu_Edit_RowsCols.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Edit_ResizeRC_Defaults, Me.Menu_Edit_ResizeRC_DataTitles, Me.Menu_Edit_ResizeRC_Data})
        Me.Menu_Edit_RowsCols.Name = "Menu_Edit_RowsCols"
        '
        'Menu_Edit_ResizeRC_Defaults
        '
        Me.Menu_Edit_ResizeRC_Defaults.Name = "Menu_Edit_ResizeRC_Defaults"
        '
        'Menu_Edit_ResizeRC_DataTitles
        '
        Me.Menu_Edit_ResizeRC_DataTitles.Name = "Menu_Edit_ResizeRC_DataTitles"
        '
        'Menu_Edit_ResizeRC_Data
        '
        Me.Menu_Edit_ResizeRC_Data.Name = "Menu_Edit_ResizeRC_Data"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        '
        'Context_Edit_Insert
        '
        Me.Context_Edit_Insert.Name = "Context_Edit_Insert"
        '
        'Context_Edit_Delete
        '
        Me.Context_Edit_Delete.Name = "Context_Edit_Delete"
        '
        'separator45
        '
        Me.separator45.Name = "separator45"
        '
        'separator2
        '
        Me.separator2.Name = "separator2"
        '
        'Context_Edit_Transformations_Edit
        '
        Me.Context_Edit_Transformations_Edit.Name = "Context_Edit_Transformations_Edit"
        '
        'Context_Edit_Transformations_IfThenEdit
        '
        Me.Context_Edit_Transformations_IfThenEdit.Name = "Context_Edit_Transformations_IfThenEdit"
        '
        'separator18
        '
        Me.separator18.Name = "separator18"
        '
        'Context_Edit_Transformations_RecalcAll
        '
        Me.Context_Edit_Transformations_RecalcAll.Name = "Context_Edit_Transformations_RecalcAll"
        '
        'separator19
        '
        Me.separator19.Name = "separator19"
        '
        'separator20
        '
        Me.separator20.Name = "separator20"
        '
        'Menu_File_New
        '
        Me.Menu_File_New.Name = "Menu_File_New"
        '
        'Menu_File_Open
        '
        Me.Menu_File_Open.Name = "Menu_File_Open"
        '
        'Menu_File_Save
        '
        Me.Menu_File_Save.Name = "Menu_File_Save"
        '
        'Menu_File_Last1
        '
        Me.Menu_File_Last1.Name = "Menu_File_Last1"
        '
        'FavoritesButton
        '
        Me.FavoritesButton.Name = "FavoritesButton"
        '
        'RecentButton
        '
        Me.RecentButton.Name = "RecentButton"
        '
        'CurrentButton
        '
        Me.CurrentButton.Name = "CurrentButton"
        '
        'exportSubsetSeparator15
        '
        Me.exportSubsetSeparator15.Name = "exportSubsetSeparator15"
        '
        'exportSubsetSeparator16
        '
        Me.exportSubsetSeparator16.Name = "exportSubsetSeparator16"
        '
        'exportSubsetSeparator17
        '
        Me.exportSubsetSeparator17.Name = "exportSubsetSeparator17"
        '
        'exportSubsetSeparator67
        '
        Me.exportSubsetSeparator67.Name = "exportSubsetSeparator67"
        '
        'separator9
        '
        Me.separator9.Name = "separator9"
        '
        'statusFilterButton
        '
        Me.statusFilterButton.Name = "statusFilterButton"
        '
        'statusTransButton
        '
        Me.statusTransButton.Name = "statusTransButton"
        '
        'P_072_ProbCalc
        '
        Me.P_072_ProbCalc.Name = "P_072_ProbCalc"
        '
        'toolsSeparator71
        '
        Me.toolsSeparator71.Name = "toolsSeparator71"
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
        'survParmConvToolItem
        '
        Me.survParmConvToolItem.Name = "survParmConvToolItem"
        '
        'P_093_DataReport
        '
        Me.P_093_DataReport.Name = "P_093_DataReport"
        '
        'P_023_DataScreening
        '
        Me.P_023_DataScreening.Name = "P_023_DataScreening"
        '
        'P_287_DataSim
        '
        Me.P_287_DataSim.Name = "P_287_DataSim"
        '
        'P_260_DataMerge
        '
        Me.P_260_DataMerge.Name = "P_260_DataMerge"
        '
        'toolsSeparator72
        '
        Me.toolsSeparator72.Name = "toolsSeparator72"
        '
        'toolsSeparator74
        '
        Me.toolsSeparator74.Name = "toolsSeparator74"
        '
        'toolsSeparator77
        '
        Me.toolsSeparator77.Name = "toolsSeparator77"
        '
        'P_184_TimeCalc_2
        '
        Me.P_184_TimeCalc_2.Name = "P_184_TimeCalc_2"
        '
        'Menu_Tools_Macros
        '
        Me.Menu_Tools_Macros.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Tools_Macros_Play})
        Me.Menu_Tools_Macros.Name = "Menu_Tools_Macros"
        '
        'Menu_Tools_Calculators
        '
        Me.Menu_Tools_Calculators.Name = "Menu_Tools_Calculators"
        '
        'Menu_Tools_Data
        '
        Me.Menu_Tools_Data.Name = "Menu_Tools_Data"
        '
        'Context_Edit_VarInfo_Name
        '
        Me.Context_Edit_VarInfo_Name.Name = "Context_Edit_VarInfo_Name"
        '
        'Context_Edit_VarInfo_Label
        '
        Me.Context_Edit_VarInfo_Label.Name = "Context_Edit_VarInfo_Label"
        '
        'Context_Edit_VarInfo_DataType
        '
        Me.Context_Edit_VarInfo_DataType.Name = "Context_Edit_VarInfo_DataType"
        '
        'Context_Edit_VarInfo_Format
        '
        Me.Context_Edit_VarInfo_Format.Name = "Context_Edit_VarInfo_Format"
        '
        'Context_Edit_VarInfo_ValueLabels
        '
        Me.Context_Edit_VarInfo_ValueLabels.Name = "Context_Edit_VarInfo_ValueLabels"
        '
        'Context_Edit_VarInfo_Transformation
        '
        Me.Context_Edit_VarInfo_Transformation.Name = "Context_Edit_VarInfo_Transformation"
        '
        'Context_Edit_Sort
        '
        Me.Context_Edit_Sort.Name = "Context_Edit_Sort"
        '
        'Context_Edit_Fill
        '
        Me.Context_Edit_Fill.Name = "Context_Edit_Fill"
        '
        'helpPanel
        '
        Me.helpPanel.Name = "helpPanel"
        '
        'showHideToolbarButton
        '
        Me.showHideToolbarButton.Name = "showHideToolbarButton"
        '
        'toolsSeparator46
        '
        Me.toolsSeparator46.Name = "toolsSeparator46"
        '
        'Menu_Data_VariableInfo
        '
        Me.Menu_Data_VariableInfo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Data_VariableInfo_Transformation, Me.Menu_Data_VariableInfo_Name, Me.Menu_Data_VariableInfo_Label, Me.Menu_Data_VariableInfo_DataType, Me.Menu_Data_VariableInfo_Format, Me.Menu_Data_VariableInfo_ValueLabel, Me.Menu_Data_VariableInfo_GroupOrder, Me.Menu_Data_VariableInfo_Note, Me.Menu_Data_VariableInfo_Filter, Me.Menu_Data_VariableInfo_GroupBy})
        Me.Menu_Data_VariableInfo.Name = "Menu_Data_VariableInfo"
        '
        'Menu_Data_VariableInfo_Name
        '
        Me.Menu_Data_VariableInfo_Name.Name = "Menu_Data_VariableInfo_Name"
        '
        'Menu_Data_VariableInfo_Label
        '
        Me.Menu_Data_VariableInfo_Label.Name = "Menu_Data_VariableInfo_Label"
        '
        'Menu_Data_VariableInfo_DataType
        '
        Me.Menu_Data_VariableInfo_DataType.Name = "Menu_Data_VariableInfo_DataType"
        '
        'Menu_Data_VariableInfo_Format
        '
        Me.Menu_Data_VariableInfo_Format.Name = "Menu_Data_VariableInfo_Format"
        '
        'Menu_Data_VariableInfo_ValueLabel
        '
        Me.Menu_Data_VariableInfo_ValueLabel.Name = "Menu_Data_VariableInfo_ValueLabel"
        '
        'Menu_Help
        '
        Me.Menu_Help.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Help_SpreadsheetHelp, Me.Menu_Help_MoreHelp, Me.helpSeparator51, Me.Menu_Help_LicenseKey, Me.Menu_Help_Citation, Me.helpSeparator11, Me.Menu_Help_Support, Me.Menu_Help_Updates, Me.Menu_Help_PurchaseInfo, Me.helpSeparator12, Me.Menu_Help_About, Me.helpSeparator57, Me.helpSeparator58, Me.helpSeparator59, Me.Menu_Help_Databases, Me.Menu_Help_ContactUs, Me.Menu_Help_HelpUpdater, Me.Menu_Help_DemoVideo, Me.Menu_Help_FeaturesVideo, Me.Menu_Help_Videos_DataWindow, Me.Menu_Help_Videos_GettingStarted, Me.Menu_Help_Videos_AllVideos, Me.Menu_Help_GettingStartedWindow, Me.Menu_Help_Videos_RenamingColumns, Me.Menu_Help_Videos_ColumnLabels, Me.Menu_Help_Videos_DataTypeFormat, Me.Menu_Help_Videos_ValueLabels, Me.Menu_Help_Videos_ValueOrder, Me.Menu_Help_Videos_Transformations, Me.Menu_Help_Videos_Filters, Me.Menu_Help_Videos_DataFillTool, Me.Menu_Help_SeeExamples})
        Me.Menu_Help.Name = "Menu_Help"
        '
        'Menu_Help_SpreadsheetHelp
        '
        Me.Menu_Help_SpreadsheetHelp.Name = "Menu_Help_SpreadsheetHelp"
        '
        'Menu_Help_MoreHelp
        '
        Me.Menu_Help_MoreHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Help_MoreHelp_QuickStart, Me.Menu_Help_MoreHelp_References, Me.Menu_Help_MoreHelp_Import, Me.Menu_Help_MoreHelp_Export, Me.Menu_Help_MoreHelp_Transformations, Me.Menu_Help_MoreHelp_Filters})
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
        'helpSeparator51
        '
        Me.helpSeparator51.Name = "helpSeparator51"
        '
        'Menu_Help_LicenseKey
        '
        Me.Menu_Help_LicenseKey.Name = "Menu_Help_LicenseKey"
        '
        'Menu_Help_Citation
        '
        Me.Menu_Help_Citation.Name = "Menu_Help_Citation"
        '
        'helpSeparator11
        '
        Me.helpSeparator11.Name = "helpSeparator11"
        '
        'Menu_Help_Support
        '
        Me.Menu_Help_Support.Name = "Menu_Help_Support"
        '
        'Menu_Help_Updates
        '
        Me.Menu_Help_Updates.Name = "Menu_Help_Updates"
        '
        'Menu_Help_PurchaseInfo
        '
        Me.Menu_Help_PurchaseInfo.Name = "Menu_Help_PurchaseInfo"
        '
        'helpSeparator12
        '
        Me.helpSeparator12.Name = "helpSeparator12"
        '
        'Menu_Help_About
        '
        Me.Menu_Help_About.Name = "Menu_Help_About"
        '
        'helpSeparator57
        '
        Me.helpSeparator57.Name = "helpSeparator57"
        '
        'helpSeparator58
        '
        Me.helpSeparator58.Name = "helpSeparator58"
        '
        'helpSeparator59
        '
        Me.helpSeparator59.Name = "helpSeparator59"
        '
        'Menu_Tools
        '
        Me.Menu_Tools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.P_072_ProbCalc, Me.toolsSeparator71, Me.P_138_ChiSquareESCalc, Me.P_144_ORPropCalc, Me.P_137_SDCalc, Me.P_093_DataReport, Me.P_023_DataScreening, Me.P_287_DataSim, Me.P_260_DataMerge, Me.toolsSeparator72, Me.toolsSeparator74, Me.toolsSeparator77, Me.P_184_TimeCalc_2, Me.Menu_Tools_Macros, Me.Menu_Tools_Calculators, Me.Menu_Tools_Data, Me.toolsSeparator46, Me.P_200_MacroHome, Me.P_260_DataMerge_1, Me.P_297_DataMatchOptimal_1, Me.P_299_DataMatchGreedy_1, Me.P_287_DataSim_1, Me.P_093_DataReport_1, Me.P_023_DataScreening_2, Me.P_184_TimeCalc_3, Me.toolsDataMatchingMenu, Me.P_299_DataMatchGreedy, Me.P_297_DataMatchOptimal, Me.toolsClusterRandMenu, Me.P_298_PropensityStrat_1, Me.P_298_PropensityStrat, Me.P_511_RandLists_2, Me.toolsRandomSamplingMenu, Me.P_511_RandLists_3, Me.P_139_SurvParmConvTool_1, Me.P_300_BoxCoxSingle, Me.P_301_BoxCoxMultiGroup, Me.P_302_BoxCoxLinReg, Me.Menu_Tools_BoxCoxTransformation, Me.P_300_BoxCoxSingle3, Me.P_301_BoxCoxMultiGroup3, Me.P_302_BoxCoxLinReg3, Me.P_397_DescStatSumList2, Me.P_311_GrubbsTest1b, Me.P_397_DescStatSumList1, Me.P_424_ClustMeans_1, Me.P_425_ClustProps_1, Me.P_426_ClustRates_1, Me.P_311_GrubbsTest1c, Me.Menu_Tools_DataMatching, Me.Menu_Tools_ClustRand, Me.P_424_ClustMeans_2, Me.P_425_ClustProps_2, Me.P_426_ClustRates_2, Me.P_512_SRS_1, Me.P_513_StratRS_1, Me.P_514_SRSGroup_1, Me.P_515_StratRSGroup_1, Me.Menu_Tools_RandomSampling, Me.P_512_SRS_2, Me.P_513_StratRS_2, Me.P_514_SRSGroup_2, Me.P_515_StratRSGroup_2, Me.P_537_ExportToR_1, Me.P_537_ExportToR, Me.P_140_DataEntrySearch_3, Me._toolsBoxCoxItem, Me._toolsBoxCoxSingleItem, Me._toolsBoxCoxMultiGroupItem, Me._toolsBoxCoxLinRegItem})
        Me.Menu_Tools.Name = "Menu_Tools"
        '
        'P_200_MacroHome
        '
        Me.P_200_MacroHome.Name = "P_200_MacroHome"
        '
        'Menu_Tools_Macros_Play
        '
        Me.Menu_Tools_Macros_Play.Name = "Menu_Tools_Macros_Play"
        '
        'layoutPanel
        '
        Me.layoutPanel.Name = "layoutPanel"
        '
        'statusRowLabel
        '
        Me.statusRowLabel.Name = "statusRowLabel"
        '
        'statusColumnLabel
        '
        Me.statusColumnLabel.Name = "statusColumnLabel"
        '
        'statusRecalcAllButton
        '
        Me.statusRecalcAllButton.Name = "statusRecalcAllButton"
        '
        'panel18
        '
        Me.panel18.Name = "panel18"
        '
        'panel19
        '
        Me.panel19.Name = "panel19"
        '
        'panel20
        '
        Me.panel20.Name = "panel20"
        '
        'panel1
        '
        Me.panel1.Name = "panel1"
        '
        'panel4
        '
        Me.panel4.Name = "panel4"
        '
        'panel7
        '
        Me.panel7.Name = "panel7"
        '
        'statusGroupByTransSepPanel
        '
        Me.statusGroupByTransSepPanel.Name = "statusGroupByTransSepPanel"
        '
        'panel22
        '
        Me.panel22.Name = "panel22"
        '
        'panel23
        '
        Me.panel23.Name = "panel23"
        '
        'statusTransCommentsSepPanel
        '
        Me.statusTransCommentsSepPanel.Name = "statusTransCommentsSepPanel"
        '
        'panel24
        '
        Me.panel24.Name = "panel24"
        '
        'panel27
        '
        Me.panel27.Name = "panel27"
        '
        'statusFilterGroupBySepPanel
        '
        Me.statusFilterGroupBySepPanel.Name = "statusFilterGroupBySepPanel"
        '
        'panel25
        '
        Me.panel25.Name = "panel25"
        '
        'panel26
        '
        Me.panel26.Name = "panel26"
        '
        'fileSeparator62
        '
        Me.fileSeparator62.Name = "fileSeparator62"
        '
        'descStatCloseButton
        '
        Me.descStatCloseButton.Name = "descStatCloseButton"
        '
        'descStatCollapsedCurvedPanel
        '
        Me.descStatCollapsedCurvedPanel.Name = "descStatCollapsedCurvedPanel"
        '
        'descStatOpenButton
        '
        Me.descStatOpenButton.Name = "descStatOpenButton"
        '
        'descStatOpenPanel
        '
        Me.descStatOpenPanel.Name = "descStatOpenPanel"
        '
        'descStatOptionsButton
        '
        Me.descStatOptionsButton.Name = "descStatOptionsButton"
        '
        'textBox1
        '
        Me.textBox1.Name = "textBox1"
        '
        'descStatSumList2Item
        '
        Me.descStatSumList2Item.Name = "descStatSumList2Item"
        '
        'fpsDsContextMenu
        '
        Me.fpsDsContextMenu.Name = "fpsDsContextMenu"
        '
        'Context_FPSDS_Undo
        '
        Me.Context_FPSDS_Undo.Name = "Context_FPSDS_Undo"
        '
        'ToolStripSeparator146
        '
        Me.ToolStripSeparator146.Name = "ToolStripSeparator146"
        '
        'Context_FPSDS_Copy
        '
        Me.Context_FPSDS_Copy.Name = "Context_FPSDS_Copy"
        '
        'separator148
        '
        Me.separator148.Name = "separator148"
        '
        'Context_FPSDS_CopyAll
        '
        Me.Context_FPSDS_CopyAll.Name = "Context_FPSDS_CopyAll"
        '
        'separator147
        '
        Me.separator147.Name = "separator147"
        '
        'Menu_Edit_CopyAll
        '
        Me.Menu_Edit_CopyAll.Name = "Menu_Edit_CopyAll"
        '
        'Context_Edit_CopyAll
        '
        Me.Context_Edit_CopyAll.Name = "Context_Edit_CopyAll"
        '
        'Context_EditVI_CopyAll
        '
        Me.Context_EditVI_CopyAll.Name = "Context_EditVI_CopyAll"
        '
        'Menu_Edit_CopyAllWithFilter
        '
        Me.Menu_Edit_CopyAllWithFilter.Name = "Menu_Edit_CopyAllWithFilter"
        '
        'Context_Edit_CopyAllWithFilter
        '
        Me.Context_Edit_CopyAllWithFilter.Name = "Context_Edit_CopyAllWithFilter"
        '
        'Context_EditVI_Insert
        '
        Me.Context_EditVI_Insert.Name = "Context_EditVI_Insert"
        '
        'Context_EditVI_Delete
        '
        Me.Context_EditVI_Delete.Name = "Context_EditVI_Delete"
        '
        'separator149
        '
        Me.separator149.Name = "separator149"
        '
        'Context_FPSDS_Insert
        '
        Me.Context_FPSDS_Insert.Name = "Context_FPSDS_Insert"
        '
        'Context_FPSDS_Delete
        '
        Me.Context_FPSDS_Delete.Name = "Context_FPSDS_Delete"
        '
        'separator151
        '
        Me.separator151.Name = "separator151"
        '
        'separator150
        '
        Me.separator150.Name = "separator150"
        '
        'separator152
        '
        Me.separator152.Name = "separator152"
        '
        'separator153
        '
        Me.separator153.Name = "separator153"
        '
        'separator65
        '
        Me.separator65.Name = "separator65"
        '
        'Menu_File_Merge
        '
        Me.Menu_File_Merge.Name = "Menu_File_Merge"
        '
        'separator156
        '
        Me.separator156.Name = "separator156"
        '
        '_MnuData_10
        '
        Me._MnuData_10.Name = "_MnuData_10"
        '
        'P_260_DataMerge_1
        '
        Me.P_260_DataMerge_1.Name = "P_260_DataMerge_1"
        '
        'separator144
        '
        Me.separator144.Name = "separator144"
        '
        'P_297_DataMatchOptimal_1
        '
        Me.P_297_DataMatchOptimal_1.Name = "P_297_DataMatchOptimal_1"
        '
        'P_299_DataMatchGreedy_1
        '
        Me.P_299_DataMatchGreedy_1.Name = "P_299_DataMatchGreedy_1"
        '
        'P_287_DataSim_1
        '
        Me.P_287_DataSim_1.Name = "P_287_DataSim_1"
        '
        'separator10
        '
        Me.separator10.Name = "separator10"
        '
        'P_093_DataReport_1
        '
        Me.P_093_DataReport_1.Name = "P_093_DataReport_1"
        '
        'P_023_DataScreening_2
        '
        Me.P_023_DataScreening_2.Name = "P_023_DataScreening_2"
        '
        'grubbsTest1bItem
        '
        Me.grubbsTest1bItem.Name = "grubbsTest1bItem"
        '
        'descStatSumList1Item
        '
        Me.descStatSumList1Item.Name = "descStatSumList1Item"
        '
        'clustMeans1Item
        '
        Me.clustMeans1Item.Name = "clustMeans1Item"
        '
        'clustProps1Item
        '
        Me.clustProps1Item.Name = "clustProps1Item"
        '
        'clustRates1Item
        '
        Me.clustRates1Item.Name = "clustRates1Item"
        '
        'separator14
        '
        Me.separator14.Name = "separator14"
        '
        'P_184_TimeCalc_3
        '
        Me.P_184_TimeCalc_3.Name = "P_184_TimeCalc_3"
        '
        'grubbsTest1cItem
        '
        Me.grubbsTest1cItem.Name = "grubbsTest1cItem"
        '
        'toolsDataMatchingMenu
        '
        Me.toolsDataMatchingMenu.Name = "toolsDataMatchingMenu"
        '
        'P_299_DataMatchGreedy
        '
        Me.P_299_DataMatchGreedy.Name = "P_299_DataMatchGreedy"
        '
        'P_297_DataMatchOptimal
        '
        Me.P_297_DataMatchOptimal.Name = "P_297_DataMatchOptimal"
        '
        'toolsClusterRandMenu
        '
        Me.toolsClusterRandMenu.Name = "toolsClusterRandMenu"
        '
        'clustMeans2Item
        '
        Me.clustMeans2Item.Name = "clustMeans2Item"
        '
        'clustProps2Item
        '
        Me.clustProps2Item.Name = "clustProps2Item"
        '
        'clustRates2Item
        '
        Me.clustRates2Item.Name = "clustRates2Item"
        '
        'separator145
        '
        Me.separator145.Name = "separator145"
        '
        'P_298_PropensityStrat_1
        '
        Me.P_298_PropensityStrat_1.Name = "P_298_PropensityStrat_1"
        '
        'separator157
        '
        Me.separator157.Name = "separator157"
        '
        'P_298_PropensityStrat
        '
        Me.P_298_PropensityStrat.Name = "P_298_PropensityStrat"
        '
        'upgradeAdPanel
        '
        Me.upgradeAdPanel.Name = "upgradeAdPanel"
        '
        'closeUpgradeAdButton
        '
        Me.closeUpgradeAdButton.Name = "closeUpgradeAdButton"
        '
        'upgradeAdButton
        '
        Me.upgradeAdButton.Name = "upgradeAdButton"
        '
        'label22
        '
        Me.label22.Name = "label22"
        '
        'panel21
        '
        Me.panel21.Name = "panel21"
        '
        'ToolStripSeparator135
        '
        Me.ToolStripSeparator135.Name = "ToolStripSeparator135"
        '
        'srs1Item
        '
        Me.srs1Item.Name = "srs1Item"
        '
        'stratRs1Item
        '
        Me.stratRs1Item.Name = "stratRs1Item"
        '
        'randomSamplingSeparator98
        '
        Me.randomSamplingSeparator98.Name = "randomSamplingSeparator98"
        '
        'srsGroup1Item
        '
        Me.srsGroup1Item.Name = "srsGroup1Item"
        '
        'stratRsGroup1Item
        '
        Me.stratRsGroup1Item.Name = "stratRsGroup1Item"
        '
        'P_511_RandLists_2
        '
        Me.P_511_RandLists_2.Name = "P_511_RandLists_2"
        '
        'separator163
        '
        Me.separator163.Name = "separator163"
        '
        'toolsRandomSamplingMenu
        '
        Me.toolsRandomSamplingMenu.Name = "toolsRandomSamplingMenu"
        '
        'srs2Item
        '
        Me.srs2Item.Name = "srs2Item"
        '
        'stratRs2Item
        '
        Me.stratRs2Item.Name = "stratRs2Item"
        '
        'separator164
        '
        Me.separator164.Name = "separator164"
        '
        'srsGroup2Item
        '
        Me.srsGroup2Item.Name = "srsGroup2Item"
        '
        'stratRsGroup2Item
        '
        Me.stratRsGroup2Item.Name = "stratRsGroup2Item"
        '
        'P_511_RandLists_3
        '
        Me.P_511_RandLists_3.Name = "P_511_RandLists_3"
        '
        'separator165
        '
        Me.separator165.Name = "separator165"
        '
        'separator170
        '
        Me.separator170.Name = "separator170"
        '
        'statusGroupByButton
        '
        Me.statusGroupByButton.Name = "statusGroupByButton"
        '
        'separator171
        '
        Me.separator171.Name = "separator171"
        '
        'groupByButton
        '
        Me.groupByButton.Name = "groupByButton"
        '
        'filterButton
        '
        Me.filterButton.Name = "filterButton"
        '
        'Menu_Data_DataEntrySearch
        '
        Me.Menu_Data_DataEntrySearch.Name = "Menu_Data_DataEntrySearch"
        '
        'Menu_Edit_Undo
        '
        Me.Menu_Edit_Undo.Name = "Menu_Edit_Undo"
        '
        'Menu_Edit_Cut
        '
        Me.Menu_Edit_Cut.Name = "Menu_Edit_Cut"
        '
        'Menu_Edit_Copy
        '
        Me.Menu_Edit_Copy.Name = "Menu_Edit_Copy"
        '
        'Menu_Edit_Paste
        '
        Me.Menu_Edit_Paste.Name = "Menu_Edit_Paste"
        '
        'Menu_Edit_PasteRotated
        '
        Me.Menu_Edit_PasteRotated.Name = "Menu_Edit_PasteRotated"
        '
        'Menu_Edit_Clear
        '
        Me.Menu_Edit_Clear.Name = "Menu_Edit_Clear"
        '
        'Menu_Edit_Find
        '
        Me.Menu_Edit_Find.Name = "Menu_Edit_Find"
        '
        'Menu_Edit_Replace
        '
        Me.Menu_Edit_Replace.Name = "Menu_Edit_Replace"
        '
        'Context_Edit_Undo
        '
        Me.Context_Edit_Undo.Name = "Context_Edit_Undo"
        '
        'Context_Edit_Cut
        '
        Me.Context_Edit_Cut.Name = "Context_Edit_Cut"
        '
        'Context_Edit_Copy
        '
        Me.Context_Edit_Copy.Name = "Context_Edit_Copy"
        '
        'Context_Edit_Paste
        '
        Me.Context_Edit_Paste.Name = "Context_Edit_Paste"
        '
        'Context_Edit_PasteRotated
        '
        Me.Context_Edit_PasteRotated.Name = "Context_Edit_PasteRotated"
        '
        'Context_Edit_Clear
        '
        Me.Context_Edit_Clear.Name = "Context_Edit_Clear"
        '
        'Context_Edit_Find
        '
        Me.Context_Edit_Find.Name = "Context_Edit_Find"
        '
        'Context_Edit_Replace
        '
        Me.Context_Edit_Replace.Name = "Context_Edit_Replace"
        '
        'Context_Edit_Font
        '
        Me.Context_Edit_Font.Name = "Context_Edit_Font"
        '
        'Context_Edit_ResizeRC_Defaults
        '
        Me.Context_Edit_ResizeRC_Defaults.Name = "Context_Edit_ResizeRC_Defaults"
        '
        'Context_Edit_ResizeRC_DataTitles
        '
        Me.Context_Edit_ResizeRC_DataTitles.Name = "Context_Edit_ResizeRC_DataTitles"
        '
        'Context_Edit_ResizeRC_Data
        '
        Me.Context_Edit_ResizeRC_Data.Name = "Context_Edit_ResizeRC_Data"
        '
        'Context_EditVI_Undo
        '
        Me.Context_EditVI_Undo.Name = "Context_EditVI_Undo"
        '
        'Context_EditVI_Cut
        '
        Me.Context_EditVI_Cut.Name = "Context_EditVI_Cut"
        '
        'Context_EditVI_Copy
        '
        Me.Context_EditVI_Copy.Name = "Context_EditVI_Copy"
        '
        'Context_EditVI_Paste
        '
        Me.Context_EditVI_Paste.Name = "Context_EditVI_Paste"
        '
        'Context_EditVI_PasteRotated
        '
        Me.Context_EditVI_PasteRotated.Name = "Context_EditVI_PasteRotated"
        '
        'Context_EditVI_Clear
        '
        Me.Context_EditVI_Clear.Name = "Context_EditVI_Clear"
        '
        'Menu_Edit_CopyWithFilter
        '
        Me.Menu_Edit_CopyWithFilter.Name = "Menu_Edit_CopyWithFilter"
        '
        'Context_Edit_CopyWithFilter
        '
        Me.Context_Edit_CopyWithFilter.Name = "Context_Edit_CopyWithFilter"
        '
        'Menu_Edit_ConditionalSearch
        '
        Me.Menu_Edit_ConditionalSearch.Name = "Menu_Edit_ConditionalSearch"
        '
        'Context_Edit_DataEntrySearch
        '
        Me.Context_Edit_DataEntrySearch.Name = "Context_Edit_DataEntrySearch"
        '
        'Context_Edit_ConditionalSearch
        '
        Me.Context_Edit_ConditionalSearch.Name = "Context_Edit_ConditionalSearch"
        '
        'Menu_File_Separator
        '
        Me.Menu_File_Separator.Name = "Menu_File_Separator"
        '
        'separatorTopPanel
        '
        Me.separatorTopPanel.Name = "separatorTopPanel"
        '
        'menuBarPanel
        '
        Me.menuBarPanel.Name = "menuBarPanel"
        '
        'formulaViewButton
        '
        Me.formulaViewButton.Name = "formulaViewButton"
        '
        'varInfoButton
        '
        Me.varInfoButton.Name = "varInfoButton"
        '
        'rotateViViewButton
        '
        Me.rotateViViewButton.Name = "rotateViViewButton"
        '
        'statusBarPanel
        '
        Me.statusBarPanel.Name = "statusBarPanel"
        '
        'panel8
        '
        Me.panel8.Name = "panel8"
        '
        'zoomPlusButton
        '
        Me.zoomPlusButton.Name = "zoomPlusButton"
        '
        'zoomMinusButton
        '
        Me.zoomMinusButton.Name = "zoomMinusButton"
        '
        'zoomPercentComboBox
        '
        Me.zoomPercentComboBox.Name = "zoomPercentComboBox"
        '
        'zoomTrackBar
        '
        Me.zoomTrackBar.Maximum = 1900
        Me.zoomTrackBar.Minimum = 400
        Me.zoomTrackBar.Name = "zoomTrackBar"
        Me.zoomTrackBar.Value = 1000
        '
        'sizeGripStatusStrip
        '
        Me.sizeGripStatusStrip.Name = "sizeGripStatusStrip"
        '
        'panel211
        '
        Me.panel211.Name = "panel211"
        '
        'formulaBarLeftPanel
        '
        Me.formulaBarLeftPanel.Name = "formulaBarLeftPanel"
        '
        'panel9
        '
        Me.panel9.Name = "panel9"
        '
        'panel6
        '
        Me.panel6.Name = "panel6"
        '
        'viTabCurvedPanel
        '
        Me.viTabCurvedPanel.Name = "viTabCurvedPanel"
        '
        'panel15
        '
        Me.panel15.Name = "panel15"
        '
        'viHardBottomPanel
        '
        Me.viHardBottomPanel.Name = "viHardBottomPanel"
        '
        'panel2
        '
        Me.panel2.Name = "panel2"
        '
        'formulaWhiteBackPanel
        '
        Me.formulaWhiteBackPanel.Name = "formulaWhiteBackPanel"
        '
        'formulaGrayBackPanel
        '
        Me.formulaGrayBackPanel.Name = "formulaGrayBackPanel"
        '
        'formulaViewCurvedPanel
        '
        Me.formulaViewCurvedPanel.Name = "formulaViewCurvedPanel"
        '
        'formulaContextMenu
        '
        Me.formulaContextMenu.Name = "formulaContextMenu"
        '
        'Context_Formula_Cut
        '
        Me.Context_Formula_Cut.Name = "Context_Formula_Cut"
        '
        'Context_Formula_Copy
        '
        Me.Context_Formula_Copy.Name = "Context_Formula_Copy"
        '
        'Context_Formula_Paste
        '
        Me.Context_Formula_Paste.Name = "Context_Formula_Paste"
        '
        'Context_Formula_Separator1
        '
        Me.Context_Formula_Separator1.Name = "Context_Formula_Separator1"
        '
        'Context_Formula_Undo
        '
        Me.Context_Formula_Undo.Name = "Context_Formula_Undo"
        '
        'windowMenu
        '
        Me.windowMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.windowSeparator54})
        Me.windowMenu.Name = "windowMenu"
        '
        'Menu_Window_PASSHome
        '
        Me.Menu_Window_PASSHome.Name = "Menu_Window_PASSHome"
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
        'MenuStrip1
        '
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        'FPSVI
        '
        Me.FPSVI.Name = "FPSVI"
        '
        'FPS
        '
        Me.FPS.Name = "FPS"
        '
        '_MnuFile_7
        '
        Me._MnuFile_7.Name = "_MnuFile_7"
        '
        'Menu_File_PrinterSetup
        '
        Me.Menu_File_PrinterSetup.Name = "Menu_File_PrinterSetup"
        '
        'Menu_File_PrintSetup
        '
        Me.Menu_File_PrintSetup.Name = "Menu_File_PrintSetup"
        '
        'Menu_File_Print
        '
        Me.Menu_File_Print.Name = "Menu_File_Print"
        '
        'Menu_File_SaveAs
        '
        Me.Menu_File_SaveAs.Name = "Menu_File_SaveAs"
        '
        'Menu_File_Export
        '
        Me.Menu_File_Export.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File_Export_s0, Me.Menu_File_Export_s0z, Me.Menu_File_Export_Access97, Me.Menu_File_Export_Excel97, Me.Menu_File_Export_Excel, Me.Menu_File_Export_csv, Me.Menu_File_Export_Delimited, Me.Menu_File_Export_Fixed, Me.Menu_File_Export_Other, Me.Menu_File_Export_Access, Me.Menu_File_Export_ToR})
        Me.Menu_File_Export.Name = "Menu_File_Export"
        '
        '_MnuFile_15
        '
        Me._MnuFile_15.Name = "_MnuFile_15"
        '
        'Menu_File_Exit
        '
        Me.Menu_File_Exit.Name = "Menu_File_Exit"
        '
        'Menu_File_Last2
        '
        Me.Menu_File_Last2.Name = "Menu_File_Last2"
        '
        'Menu_File_Last3
        '
        Me.Menu_File_Last3.Name = "Menu_File_Last3"
        '
        'Menu_File_Last4
        '
        Me.Menu_File_Last4.Name = "Menu_File_Last4"
        '
        'Menu_File_Last5
        '
        Me.Menu_File_Last5.Name = "Menu_File_Last5"
        '
        'Menu_File_Last6
        '
        Me.Menu_File_Last6.Name = "Menu_File_Last6"
        '
        'Menu_File_Last7
        '
        Me.Menu_File_Last7.Name = "Menu_File_Last7"
        '
        'Menu_File_Last8
        '
        Me.Menu_File_Last8.Name = "Menu_File_Last8"
        '
        'Menu_Edit
        '
        Me.Menu_Edit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._MnuEdit_11, Me.Menu_Edit_Insert, Me.Menu_Edit_Delete, Me.Menu_Edit_RowsCols, Me.Menu_Edit_CopyAll, Me.Menu_Edit_CopyAllWithFilter, Me.Menu_Edit_Undo, Me.Menu_Edit_Cut, Me.Menu_Edit_Copy, Me.Menu_Edit_Paste, Me.Menu_Edit_Paste_PasteSpecial, Me.Menu_Edit_PasteRotated, Me.Menu_Edit_Clear, Me.Menu_Edit_Find, Me.Menu_Edit_Replace, Me.Menu_Edit_CopyWithFilter, Me.Menu_Edit_ConditionalSearch, Me.Menu_Edit_Redo, Me._MnuEdit_1, Me._MnuEdit_14, Me.Menu_Edit_AddRowsCols})
        Me.Menu_Edit.Name = "Menu_Edit"
        '
        'Menu_Help_Databases
        '
        Me.Menu_Help_Databases.Name = "Menu_Help_Databases"
        '
        'Menu_Analysis
        '
        Me.Menu_Analysis.Name = "Menu_Analysis"
        '
        'Menu_Graphics
        '
        Me.Menu_Graphics.Name = "Menu_Graphics"
        '
        'SC_FormulaSheet
        '
        Me.SC_FormulaSheet.Name = "SC_FormulaSheet"
        '
        'ToolbarPanel
        '
        Me.ToolbarPanel.Name = "ToolbarPanel"
        '
        '_MnuFile_3
        '
        Me._MnuFile_3.Name = "_MnuFile_3"
        '
        'Menu_Test
        '
        Me.Menu_Test.Name = "Menu_Test"
        '
        'Menu_File_OpenOther
        '
        Me.Menu_File_OpenOther.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File_OpenOther_Access, Me.Menu_File_OpenOther_Excel, Me.Menu_File_OpenOther_Text, Me.Menu_File_OpenOther_Other, Me.Menu_File_OpenOther_s0, Me.Menu_File_OpenOther_s0z})
        Me.Menu_File_OpenOther.Name = "Menu_File_OpenOther"
        '
        'Menu_File_OpenOther_Access
        '
        Me.Menu_File_OpenOther_Access.Name = "Menu_File_OpenOther_Access"
        '
        'Menu_File_OpenOther_Excel
        '
        Me.Menu_File_OpenOther_Excel.Name = "Menu_File_OpenOther_Excel"
        '
        'Menu_File_OpenOther_Text
        '
        Me.Menu_File_OpenOther_Text.Name = "Menu_File_OpenOther_Text"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        '
        'Menu_File_OpenOther_Other
        '
        Me.Menu_File_OpenOther_Other.Name = "Menu_File_OpenOther_Other"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        '
        'Menu_File_OpenOther_s0
        '
        Me.Menu_File_OpenOther_s0.Name = "Menu_File_OpenOther_s0"
        '
        'Menu_File_OpenOther_s0z
        '
        Me.Menu_File_OpenOther_s0z.Name = "Menu_File_OpenOther_s0z"
        '
        'Menu_File_Export_s0
        '
        Me.Menu_File_Export_s0.Name = "Menu_File_Export_s0"
        '
        'Menu_File_Export_s0z
        '
        Me.Menu_File_Export_s0z.Name = "Menu_File_Export_s0z"
        '
        'ToolStripMenuItem28
        '
        Me.ToolStripMenuItem28.Name = "ToolStripMenuItem28"
        '
        'Menu_File_Export_Access97
        '
        Me.Menu_File_Export_Access97.Name = "Menu_File_Export_Access97"
        '
        'Menu_File_Export_Excel97
        '
        Me.Menu_File_Export_Excel97.Name = "Menu_File_Export_Excel97"
        '
        'Menu_File_Export_Excel
        '
        Me.Menu_File_Export_Excel.Name = "Menu_File_Export_Excel"
        '
        'ToolStripMenuItem52
        '
        Me.ToolStripMenuItem52.Name = "ToolStripMenuItem52"
        '
        'Menu_File_Export_csv
        '
        Me.Menu_File_Export_csv.Name = "Menu_File_Export_csv"
        '
        'Menu_File_Export_Delimited
        '
        Me.Menu_File_Export_Delimited.Name = "Menu_File_Export_Delimited"
        '
        'Menu_File_Export_Fixed
        '
        Me.Menu_File_Export_Fixed.Name = "Menu_File_Export_Fixed"
        '
        'ToolStripMenuItem53
        '
        Me.ToolStripMenuItem53.Name = "ToolStripMenuItem53"
        '
        'Menu_File_Export_Other
        '
        Me.Menu_File_Export_Other.Name = "Menu_File_Export_Other"
        '
        'Menu_Edit_Redo
        '
        Me.Menu_Edit_Redo.Name = "Menu_Edit_Redo"
        '
        '_MnuEdit_1
        '
        Me._MnuEdit_1.Name = "_MnuEdit_1"
        '
        '_MnuEdit_14
        '
        Me._MnuEdit_14.Name = "_MnuEdit_14"
        '
        'Context_Edit
        '
        Me.Context_Edit.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Context_Edit_Insert, Me.Context_Edit_Delete, Me.Context_Edit_Sort, Me.Context_Edit_Fill, Me.Context_Edit_CopyAll, Me.Context_Edit_CopyAllWithFilter, Me.Context_Edit_Undo, Me.Context_Edit_Cut, Me.Context_Edit_Copy, Me.Context_Edit_Paste, Me.Context_Edit_PasteRotated, Me.Context_Edit_Clear, Me.Context_Edit_Find, Me.Context_Edit_Replace, Me.Context_Edit_Font, Me.Context_Edit_CopyWithFilter, Me.Context_Edit_DataEntrySearch, Me.Context_Edit_ConditionalSearch, Me.Context_Edit_Redo, Me.Context_Edit_VarInfo, Me.Context_Edit_RowsCols, Me.Context_Edit_Rename, Me.Context_Edit_AddRowsCols, Me.Context_Edit_Filter, Me.Context_Edit_Transformations, Me.Context_Edit_GroupBy})
        Me.Context_Edit.Name = "Context_Edit"
        '
        'Context_Edit_Redo
        '
        Me.Context_Edit_Redo.Name = "Context_Edit_Redo"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        '
        'Context_Edit_VarInfo
        '
        Me.Context_Edit_VarInfo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Context_Edit_VarInfo_Name, Me.Context_Edit_VarInfo_Label, Me.Context_Edit_VarInfo_DataType, Me.Context_Edit_VarInfo_Format, Me.Context_Edit_VarInfo_ValueLabels, Me.Context_Edit_VarInfo_Transformation, Me.Context_Edit_VarInfo_ValueOrder, Me.Context_Edit_VarInfo_Note, Me.Context_Edit_VarInfo_Filter, Me.Context_Edit_VarInfo_GroupBy})
        Me.Context_Edit_VarInfo.Name = "Context_Edit_VarInfo"
        '
        'Context_Edit_RowsCols
        '
        Me.Context_Edit_RowsCols.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Context_Edit_ResizeRC_Defaults, Me.Context_Edit_ResizeRC_DataTitles, Me.Context_Edit_ResizeRC_Data})
        Me.Context_Edit_RowsCols.Name = "Context_Edit_RowsCols"
        '
        'FormulaTextBox
        '
        Me.FormulaTextBox.ContextMenuStrip = Me.Context_FormulaBox
        Me.FormulaTextBox.Name = "FormulaTextBox"
        '
        'SC_FPS
        '
        Me.SC_FPS.Name = "SC_FPS"
        '
        'Context_EditVI
        '
        Me.Context_EditVI.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Context_EditVI_CopyAll, Me.Context_EditVI_Insert, Me.Context_EditVI_Delete, Me.Context_EditVI_Undo, Me.Context_EditVI_Cut, Me.Context_EditVI_Copy, Me.Context_EditVI_Paste, Me.Context_EditVI_PasteRotated, Me.Context_EditVI_Clear, Me.Separator042, Me.Context_EditVI_Edit, Me.Context_EditVI_Redo, Me.SeparatorB, Me.Context_EditVI_ValueLabelHome, Me.Context_EditVI_FilterActive, Me.Context_EditVI_HideFilteredRows, Me.Context_EditVI_Rename, Me.Context_EditVI_HideTable, Me.Context_EditVI_GroupByActive})
        Me.Context_EditVI.Name = "Context_EditVI"
        '
        'Context_EditVI_Edit
        '
        Me.Context_EditVI_Edit.Name = "Context_EditVI_Edit"
        '
        'Context_EditVI_Redo
        '
        Me.Context_EditVI_Redo.Name = "Context_EditVI_Redo"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        '
        'Context_EditVI_ValueLabelHome
        '
        Me.Context_EditVI_ValueLabelHome.Name = "Context_EditVI_ValueLabelHome"
        '
        'Context_EditVI_FilterActive
        '
        Me.Context_EditVI_FilterActive.Name = "Context_EditVI_FilterActive"
        '
        'Context_EditVI_HideFilteredRows
        '
        Me.Context_EditVI_HideFilteredRows.Name = "Context_EditVI_HideFilteredRows"
        '
        'Panel_SeparatorTop
        '
        Me.Panel_SeparatorTop.Name = "Panel_SeparatorTop"
        '
        'Panel_MenuBar
        '
        Me.Panel_MenuBar.Name = "Panel_MenuBar"
        '
        'Btn_FormulaView
        '
        Me.Btn_FormulaView.Name = "Btn_FormulaView"
        '
        'Btn_VarInfo
        '
        Me.Btn_VarInfo.Name = "Btn_VarInfo"
        '
        'Btn_RotateVIView
        '
        Me.Btn_RotateVIView.Name = "Btn_RotateVIView"
        '
        'Panel_StatusBar
        '
        Me.Panel_StatusBar.Name = "Panel_StatusBar"
        '
        'PanelNC8
        '
        Me.PanelNC8.Name = "PanelNC8"
        '
        'ZoomPercentBox1
        '
        Me.ZoomPercentBox1.Name = "ZoomPercentBox1"
        '
        'TrackBar1
        '
        Me.TrackBar1.Name = "TrackBar1"
        '
        'SizeGripStrip
        '
        Me.SizeGripStrip.Name = "SizeGripStrip"
        '
        'PanelNC211
        '
        Me.PanelNC211.Name = "PanelNC211"
        '
        'Panel_LeftOfFormulaBar
        '
        Me.Panel_LeftOfFormulaBar.Name = "Panel_LeftOfFormulaBar"
        '
        'PanelNC9
        '
        Me.PanelNC9.Name = "PanelNC9"
        '
        'PanelNC6
        '
        Me.PanelNC6.Name = "PanelNC6"
        '
        'PanelCurved_VITab
        '
        Me.PanelCurved_VITab.Name = "PanelCurved_VITab"
        '
        'PanelNC15
        '
        Me.PanelNC15.Name = "PanelNC15"
        '
        'Panel_VIHardBottom
        '
        Me.Panel_VIHardBottom.Name = "Panel_VIHardBottom"
        '
        'PanelNC2
        '
        Me.PanelNC2.Name = "PanelNC2"
        '
        'Panel_FormulaWhiteBack
        '
        Me.Panel_FormulaWhiteBack.Name = "Panel_FormulaWhiteBack"
        '
        'Panel_FormulaGrayBack
        '
        Me.Panel_FormulaGrayBack.Name = "Panel_FormulaGrayBack"
        '
        'PanelCurved_FormulaView
        '
        Me.PanelCurved_FormulaView.Name = "PanelCurved_FormulaView"
        '
        'Context_FormulaBox
        '
        Me.Context_FormulaBox.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Context_Formula_Cut, Me.Context_Formula_Copy, Me.Context_Formula_Paste, Me.Context_Formula_Separator1, Me.Context_Formula_Undo, Me.Context_Formula_Redo, Me.Context_Formula_Separator2, Me.Context_Formula_Expand, Me.Context_Formula_Collapse})
        Me.Context_FormulaBox.Name = "Context_FormulaBox"
        '
        'Context_Formula_Redo
        '
        Me.Context_Formula_Redo.Name = "Context_Formula_Redo"
        '
        'Context_Formula_Separator2
        '
        Me.Context_Formula_Separator2.Name = "Context_Formula_Separator2"
        '
        'Context_Formula_Expand
        '
        Me.Context_Formula_Expand.Name = "Context_Formula_Expand"
        '
        'Context_Formula_Collapse
        '
        Me.Context_Formula_Collapse.Name = "Context_Formula_Collapse"
        '
        'Menu_Window
        '
        Me.Menu_Window.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.windowMenu, Me.Menu_Window_PASSHome, Me.Menu_Window_Output, Me.Menu_Window_OutputGallery, Me.Menu_Window_Spreadsheet, Me.Menu_Window_Separator2, Me.Menu_Window_OutputSaved1, Me.Menu_Window_OutputSaved2, Me.Menu_Window_OutputSaved3, Me.Menu_Window_OutputSaved4, Me.Menu_Window_OutputSaved5, Me.Menu_Window_Favorites, Me.Menu_Window_Recent, Me.Menu_Window_Separator, Me.Menu_Window_Last1, Me.Menu_Window_Last2, Me.Menu_Window_Last3, Me.Menu_Window_Last4, Me.Menu_Window_Last5, Me.Menu_Window_Last6, Me.Menu_Window_Window_Window_Forget})
        Me.Menu_Window.Name = "Menu_Window"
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
        'ToolStripSeparator54
        '
        Me.ToolStripSeparator54.Name = "ToolStripSeparator54"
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
        'Btn_Help
        '
        Me.Btn_Help.Name = "Btn_Help"
        '
        'Btn_New
        '
        Me.Btn_New.Name = "Btn_New"
        '
        'PanelNC224
        '
        Me.PanelNC224.Name = "PanelNC224"
        '
        'Btn_Open
        '
        Me.Btn_Open.Name = "Btn_Open"
        '
        'Btn_Last
        '
        Me.Btn_Last.Name = "Btn_Last"
        '
        'Btn_Save
        '
        Me.Btn_Save.Name = "Btn_Save"
        '
        'Btn_NavWindow
        '
        Me.Btn_NavWindow.Name = "Btn_NavWindow"
        '
        'PanelNC3
        '
        Me.PanelNC3.Name = "PanelNC3"
        '
        'Btn_EditVI
        '
        Me.Btn_EditVI.Name = "Btn_EditVI"
        '
        'PanelNC11
        '
        Me.PanelNC11.Name = "PanelNC11"
        '
        'PanelNC13
        '
        Me.PanelNC13.Name = "PanelNC13"
        '
        'PanelNC215
        '
        Me.PanelNC215.Name = "PanelNC215"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Btn_Cut, Me.Btn_Copy, Me.Btn_Paste, Me.Btn_Undo, Me.Btn_Redo})
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'Btn_Cut
        '
        Me.Btn_Cut.Name = "Btn_Cut"
        '
        'Btn_Copy
        '
        Me.Btn_Copy.Name = "Btn_Copy"
        '
        'Btn_Paste
        '
        Me.Btn_Paste.Name = "Btn_Paste"
        '
        'Btn_Undo
        '
        Me.Btn_Undo.Name = "Btn_Undo"
        '
        'Btn_Redo
        '
        Me.Btn_Redo.Name = "Btn_Redo"
        '
        'Panel_EditButtonsCover
        '
        Me.Panel_EditButtonsCover.Name = "Panel_EditButtonsCover"
        '
        'Btn_Fill
        '
        Me.Btn_Fill.Name = "Btn_Fill"
        '
        'Btn_Sort
        '
        Me.Btn_Sort.Name = "Btn_Sort"
        '
        'Btn_Output
        '
        Me.Btn_Output.Name = "Btn_Output"
        '
        'Btn_OutputGallery
        '
        Me.Btn_OutputGallery.Name = "Btn_OutputGallery"
        '
        'PanelCurved_EditBar
        '
        Me.PanelCurved_EditBar.Name = "PanelCurved_EditBar"
        '
        'PanelNC5
        '
        Me.PanelNC5.Name = "PanelNC5"
        '
        'PanelNC10
        '
        Me.PanelNC10.Name = "PanelNC10"
        '
        'PanelCurvedNC3
        '
        Me.PanelCurvedNC3.Name = "PanelCurvedNC3"
        '
        'PanelNC16
        '
        Me.PanelNC16.Name = "PanelNC16"
        '
        'PanelNC12
        '
        Me.PanelNC12.Name = "PanelNC12"
        '
        'Menu_View
        '
        Me.Menu_View.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_View_VarInfo, Me.Menu_View_RotateVIView, Me.Menu_View_Toolbar, Me.Menu_View_BottomBar, Me.Menu_View_Zoom, Me.Menu_View_FormulaBar, Me.Menu_View_ShowValueLabels, Me.Menu_View_DescStat})
        Me.Menu_View.Name = "Menu_View"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        '
        'Menu_File_Options
        '
        Me.Menu_File_Options.Name = "Menu_File_Options"
        '
        'ToolStripMenuItem51
        '
        Me.ToolStripMenuItem51.Name = "ToolStripMenuItem51"
        '
        'Menu_View_VarInfo
        '
        Me.Menu_View_VarInfo.Name = "Menu_View_VarInfo"
        '
        'Menu_View_RotateVIView
        '
        Me.Menu_View_RotateVIView.Name = "Menu_View_RotateVIView"
        '
        'ToolStripMenuItem55
        '
        Me.ToolStripMenuItem55.Name = "ToolStripMenuItem55"
        '
        'Menu_View_Toolbar
        '
        Me.Menu_View_Toolbar.Name = "Menu_View_Toolbar"
        '
        'Menu_View_BottomBar
        '
        Me.Menu_View_BottomBar.Name = "Menu_View_BottomBar"
        '
        'ToolStripMenuItem56
        '
        Me.ToolStripMenuItem56.Name = "ToolStripMenuItem56"
        '
        'Menu_View_Zoom
        '
        Me.Menu_View_Zoom.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_View_Zoom_40, Me.Menu_View_Zoom_50, Me.Menu_View_Zoom_75, Me.Menu_View_Zoom_100, Me.Menu_View_Zoom_125, Me.Menu_View_Zoom_150, Me.Menu_View_Zoom_200, Me.Menu_View_Zoom_300, Me.Menu_View_Zoom_400})
        Me.Menu_View_Zoom.Name = "Menu_View_Zoom"
        '
        'Menu_View_Zoom_40
        '
        Me.Menu_View_Zoom_40.Name = "Menu_View_Zoom_40"
        Me.Menu_View_Zoom_40.Text = "40"
        '
        'Menu_View_Zoom_50
        '
        Me.Menu_View_Zoom_50.Name = "Menu_View_Zoom_50"
        Me.Menu_View_Zoom_50.Text = "50"
        '
        'Menu_View_Zoom_75
        '
        Me.Menu_View_Zoom_75.Name = "Menu_View_Zoom_75"
        Me.Menu_View_Zoom_75.Text = "75"
        '
        'Menu_View_Zoom_100
        '
        Me.Menu_View_Zoom_100.Name = "Menu_View_Zoom_100"
        Me.Menu_View_Zoom_100.Text = "100"
        '
        'Menu_View_Zoom_125
        '
        Me.Menu_View_Zoom_125.Name = "Menu_View_Zoom_125"
        Me.Menu_View_Zoom_125.Text = "125"
        '
        'Menu_View_Zoom_150
        '
        Me.Menu_View_Zoom_150.Name = "Menu_View_Zoom_150"
        Me.Menu_View_Zoom_150.Text = "150"
        '
        'Menu_View_Zoom_200
        '
        Me.Menu_View_Zoom_200.Name = "Menu_View_Zoom_200"
        Me.Menu_View_Zoom_200.Text = "200"
        '
        'Menu_View_Zoom_300
        '
        Me.Menu_View_Zoom_300.Name = "Menu_View_Zoom_300"
        Me.Menu_View_Zoom_300.Text = "300"
        '
        'Menu_View_Zoom_400
        '
        Me.Menu_View_Zoom_400.Name = "Menu_View_Zoom_400"
        Me.Menu_View_Zoom_400.Text = "400"
        '
        'ToolStripSeparator51
        '
        Me.ToolStripSeparator51.Name = "ToolStripSeparator51"
        '
        'Menu_Help_ContactUs
        '
        Me.Menu_Help_ContactUs.Name = "Menu_Help_ContactUs"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        '
        'ToolStripMenuItem57
        '
        Me.ToolStripMenuItem57.Name = "ToolStripMenuItem57"
        '
        'ToolStripMenuItem58
        '
        Me.ToolStripMenuItem58.Name = "ToolStripMenuItem58"
        '
        'Menu_Help_MoreHelp_Import
        '
        Me.Menu_Help_MoreHelp_Import.Name = "Menu_Help_MoreHelp_Import"
        '
        'Menu_Help_MoreHelp_Export
        '
        Me.Menu_Help_MoreHelp_Export.Name = "Menu_Help_MoreHelp_Export"
        '
        'Menu_Help_MoreHelp_Transformations
        '
        Me.Menu_Help_MoreHelp_Transformations.Name = "Menu_Help_MoreHelp_Transformations"
        '
        'Menu_Help_MoreHelp_Filters
        '
        Me.Menu_Help_MoreHelp_Filters.Name = "Menu_Help_MoreHelp_Filters"
        '
        'ToolStripMenuItem59
        '
        Me.ToolStripMenuItem59.Name = "ToolStripMenuItem59"
        '
        'Menu_View_FormulaBar
        '
        Me.Menu_View_FormulaBar.Name = "Menu_View_FormulaBar"
        '
        'ToolStripMenuItem50
        '
        Me.ToolStripMenuItem50.Name = "ToolStripMenuItem50"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'StatusLabel_Row
        '
        Me.StatusLabel_Row.Name = "StatusLabel_Row"
        '
        'StatusLabel_Column
        '
        Me.StatusLabel_Column.Name = "StatusLabel_Column"
        '
        'StatusBtn_RecalcAll
        '
        Me.StatusBtn_RecalcAll.Name = "StatusBtn_RecalcAll"
        '
        'PanelNC18
        '
        Me.PanelNC18.Name = "PanelNC18"
        '
        'PanelNC19
        '
        Me.PanelNC19.Name = "PanelNC19"
        '
        'PanelNC20
        '
        Me.PanelNC20.Name = "PanelNC20"
        '
        'PanelNC1
        '
        Me.PanelNC1.Name = "PanelNC1"
        '
        'PanelNC4
        '
        Me.PanelNC4.Name = "PanelNC4"
        '
        'PanelNC7
        '
        Me.PanelNC7.Name = "PanelNC7"
        '
        'StatusPanel_GroupByTransSep
        '
        Me.StatusPanel_GroupByTransSep.Name = "StatusPanel_GroupByTransSep"
        '
        'PanelNC22
        '
        Me.PanelNC22.Name = "PanelNC22"
        '
        'PanelNC23
        '
        Me.PanelNC23.Name = "PanelNC23"
        '
        'StatusPanel_TransCommentsSep
        '
        Me.StatusPanel_TransCommentsSep.Name = "StatusPanel_TransCommentsSep"
        '
        'PanelNC24
        '
        Me.PanelNC24.Name = "PanelNC24"
        '
        'PanelNC27
        '
        Me.PanelNC27.Name = "PanelNC27"
        '
        'StatusPanel_FilterGroupBySep
        '
        Me.StatusPanel_FilterGroupBySep.Name = "StatusPanel_FilterGroupBySep"
        '
        'PanelNC25
        '
        Me.PanelNC25.Name = "PanelNC25"
        '
        'PanelNC26
        '
        Me.PanelNC26.Name = "PanelNC26"
        '
        'Menu_File_SaveSubset
        '
        Me.Menu_File_SaveSubset.Name = "Menu_File_SaveSubset"
        '
        'ToolStripMenuItem62
        '
        Me.ToolStripMenuItem62.Name = "ToolStripMenuItem62"
        '
        'Menu_File_ExportSubset
        '
        Me.Menu_File_ExportSubset.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File_ExportSubset_s0, Me.Menu_File_ExportSubset_s0z, Me.Menu_File_ExportSubset_Access97, Me.Menu_File_ExportSubset_Excel97, Me.Menu_File_ExportSubset_Excel, Me.Menu_File_ExportSubset_csv, Me.Menu_File_ExportSubset_Delimited, Me.Menu_File_ExportSubset_Fixed, Me.Menu_File_ExportSubset_Other, Me.Menu_File_ExportSubset_Access, Me.Menu_File_ExportSubset_ToR})
        Me.Menu_File_ExportSubset.Name = "Menu_File_ExportSubset"
        '
        'Menu_File_ExportSubset_s0
        '
        Me.Menu_File_ExportSubset_s0.Name = "Menu_File_ExportSubset_s0"
        '
        'Menu_File_ExportSubset_s0z
        '
        Me.Menu_File_ExportSubset_s0z.Name = "Menu_File_ExportSubset_s0z"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        '
        'Menu_File_ExportSubset_Access97
        '
        Me.Menu_File_ExportSubset_Access97.Name = "Menu_File_ExportSubset_Access97"
        '
        'Menu_File_ExportSubset_Excel97
        '
        Me.Menu_File_ExportSubset_Excel97.Name = "Menu_File_ExportSubset_Excel97"
        '
        'Menu_File_ExportSubset_Excel
        '
        Me.Menu_File_ExportSubset_Excel.Name = "Menu_File_ExportSubset_Excel"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        '
        'Menu_File_ExportSubset_csv
        '
        Me.Menu_File_ExportSubset_csv.Name = "Menu_File_ExportSubset_csv"
        '
        'Menu_File_ExportSubset_Delimited
        '
        Me.Menu_File_ExportSubset_Delimited.Name = "Menu_File_ExportSubset_Delimited"
        '
        'Menu_File_ExportSubset_Fixed
        '
        Me.Menu_File_ExportSubset_Fixed.Name = "Menu_File_ExportSubset_Fixed"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        '
        'Menu_File_ExportSubset_Other
        '
        Me.Menu_File_ExportSubset_Other.Name = "Menu_File_ExportSubset_Other"
        '
        'ToolStripMenuItem67
        '
        Me.ToolStripMenuItem67.Name = "ToolStripMenuItem67"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        '
        'StatusBtn_Filter
        '
        Me.StatusBtn_Filter.Name = "StatusBtn_Filter"
        '
        'StatusBtn_Trans
        '
        Me.StatusBtn_Trans.Name = "StatusBtn_Trans"
        '
        'ToolStripMenuItem71
        '
        Me.ToolStripMenuItem71.Name = "ToolStripMenuItem71"
        '
        'P_139_SurvParmConvTool_1
        '
        Me.P_139_SurvParmConvTool_1.Name = "P_139_SurvParmConvTool_1"
        '
        'ToolStripMenuItem72
        '
        Me.ToolStripMenuItem72.Name = "ToolStripMenuItem72"
        '
        'ToolStripMenuItem74
        '
        Me.ToolStripMenuItem74.Name = "ToolStripMenuItem74"
        '
        'ToolStripMenuItem77
        '
        Me.ToolStripMenuItem77.Name = "ToolStripMenuItem77"
        '
        'Menu_Help_HelpUpdater
        '
        Me.Menu_Help_HelpUpdater.Name = "Menu_Help_HelpUpdater"
        '
        'Context_Edit_VarInfo_ValueOrder
        '
        Me.Context_Edit_VarInfo_ValueOrder.Name = "Context_Edit_VarInfo_ValueOrder"
        '
        'Context_Edit_VarInfo_Note
        '
        Me.Context_Edit_VarInfo_Note.Name = "Context_Edit_VarInfo_Note"
        '
        'Context_Edit_VarInfo_Filter
        '
        Me.Context_Edit_VarInfo_Filter.Name = "Context_Edit_VarInfo_Filter"
        '
        'Panel_Help
        '
        Me.Panel_Help.Name = "Panel_Help"
        '
        'Btn_ShowHideToolbar
        '
        Me.Btn_ShowHideToolbar.Name = "Btn_ShowHideToolbar"
        '
        'ToolStripMenuItem46
        '
        Me.ToolStripMenuItem46.Name = "ToolStripMenuItem46"
        '
        'Context_EditVI_Rename
        '
        Me.Context_EditVI_Rename.Name = "Context_EditVI_Rename"
        '
        'Context_Edit_Rename
        '
        Me.Context_Edit_Rename.Name = "Context_Edit_Rename"
        '
        'Menu_File_Recent
        '
        Me.Menu_File_Recent.Name = "Menu_File_Recent"
        '
        'Menu_Data
        '
        Me.Menu_Data.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Data_Font, Me._MnuData_5, Me.Menu_Data_Sort, Me.Menu_Data_SortMySheet, Me.Menu_Data_Fill, Me._MnuData_12, Me.Menu_Data_VariableInfo, Me._MnuData_10, Me.Menu_Data_DataEntrySearch, Me.Menu_Data_Rename, Me.Menu_Data_Transformations, Me.Menu_Data_ValueLabels, Me.Menu_Data_Stack, Me.Menu_Data_Unstack, Me.Menu_Data_BoxCoxTransformations, Me.Menu_Data_Contrasts, Me.Menu_Data_DataMatching, Me.Menu_Data_ClustRand, Me.Menu_Data_RandomSampling, Me.Menu_Data_GroupBy, Me.Menu_Data_Filter})
        Me.Menu_Data.Name = "Menu_Data"
        '
        'Menu_Data_Rename
        '
        Me.Menu_Data_Rename.Name = "Menu_Data_Rename"
        '
        'Menu_Data_VariableInfo_GroupOrder
        '
        Me.Menu_Data_VariableInfo_GroupOrder.Name = "Menu_Data_VariableInfo_GroupOrder"
        '
        'Menu_Data_VariableInfo_Note
        '
        Me.Menu_Data_VariableInfo_Note.Name = "Menu_Data_VariableInfo_Note"
        '
        'Menu_Data_VariableInfo_Filter
        '
        Me.Menu_Data_VariableInfo_Filter.Name = "Menu_Data_VariableInfo_Filter"
        '
        'Menu_Data_Filter_Edit
        '
        Me.Menu_Data_Filter_Edit.Name = "Menu_Data_Filter_Edit"
        '
        'ToolStripMenuItem61
        '
        Me.ToolStripMenuItem61.Name = "ToolStripMenuItem61"
        '
        'Menu_Data_Filter_Activate
        '
        Me.Menu_Data_Filter_Activate.Name = "Menu_Data_Filter_Activate"
        '
        'Menu_Data_Filter_HideRows
        '
        Me.Menu_Data_Filter_HideRows.Name = "Menu_Data_Filter_HideRows"
        '
        'Menu_Data_Transformations
        '
        Me.Menu_Data_Transformations.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Data_Transformations_Edit, Me.Menu_Data_Transformations_IfThenEdit, Me.Menu_Data_Transformations_RecalcAll, Me.Menu_Data_Transformations_RecodeEdit, Me.Menu_Data_Transformations_AutoRecalc})
        Me.Menu_Data_Transformations.Name = "Menu_Data_Transformations"
        '
        'Menu_Data_Transformations_RecodeEdit
        '
        Me.Menu_Data_Transformations_RecodeEdit.Name = "Menu_Data_Transformations_RecodeEdit"
        '
        'ToolStripMenuItem60
        '
        Me.ToolStripMenuItem60.Name = "ToolStripMenuItem60"
        '
        'Menu_Data_Transformations_AutoRecalc
        '
        Me.Menu_Data_Transformations_AutoRecalc.Name = "Menu_Data_Transformations_AutoRecalc"
        '
        'Menu_Data_ValueLabels
        '
        Me.Menu_Data_ValueLabels.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Data_ValueLabels_ListManager})
        Me.Menu_Data_ValueLabels.Name = "Menu_Data_ValueLabels"
        '
        'Menu_Data_ValueLabels_ListManager
        '
        Me.Menu_Data_ValueLabels_ListManager.Name = "Menu_Data_ValueLabels_ListManager"
        '
        'Menu_Data_Stack
        '
        Me.Menu_Data_Stack.Name = "Menu_Data_Stack"
        '
        'Menu_Data_Unstack
        '
        Me.Menu_Data_Unstack.Name = "Menu_Data_Unstack"
        '
        'Menu_File_Description
        '
        Me.Menu_File_Description.Name = "Menu_File_Description"
        '
        'ToolStripMenuItem47
        '
        Me.ToolStripMenuItem47.Name = "ToolStripMenuItem47"
        '
        'PanelNC225
        '
        Me.PanelNC225.Name = "PanelNC225"
        '
        'PanelNC14
        '
        Me.PanelNC14.Name = "PanelNC14"
        '
        'Menu_Edit_AddRowsCols
        '
        Me.Menu_Edit_AddRowsCols.Name = "Menu_Edit_AddRowsCols"
        '
        'ToolStripMenuItem45
        '
        Me.ToolStripMenuItem45.Name = "ToolStripMenuItem45"
        '
        'Context_Edit_AddRowsCols
        '
        Me.Context_Edit_AddRowsCols.Name = "Context_Edit_AddRowsCols"
        '
        'Context_Edit_Filter
        '
        Me.Context_Edit_Filter.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Context_Edit_Filter_Edit, Me.Context_Edit_Filter_Activate, Me.Context_Edit_Filter_HideRows})
        Me.Context_Edit_Filter.Name = "Context_Edit_Filter"
        '
        'Context_Edit_Filter_Edit
        '
        Me.Context_Edit_Filter_Edit.Name = "Context_Edit_Filter_Edit"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        '
        'Context_Edit_Filter_Activate
        '
        Me.Context_Edit_Filter_Activate.Name = "Context_Edit_Filter_Activate"
        '
        'Context_Edit_Filter_HideRows
        '
        Me.Context_Edit_Filter_HideRows.Name = "Context_Edit_Filter_HideRows"
        '
        'Context_Edit_Transformations
        '
        Me.Context_Edit_Transformations.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Context_Edit_Transformations_Edit, Me.Context_Edit_Transformations_IfThenEdit, Me.Context_Edit_Transformations_RecalcAll, Me.Context_Edit_Transformations_RecodeEdit, Me.Context_Edit_Transformations_Autorecalc})
        Me.Context_Edit_Transformations.Name = "Context_Edit_Transformations"
        '
        'Context_Edit_Transformations_RecodeEdit
        '
        Me.Context_Edit_Transformations_RecodeEdit.Name = "Context_Edit_Transformations_RecodeEdit"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        '
        'Context_Edit_Transformations_Autorecalc
        '
        Me.Context_Edit_Transformations_Autorecalc.Name = "Context_Edit_Transformations_Autorecalc"
        '
        'Menu_File_Export_Access
        '
        Me.Menu_File_Export_Access.Name = "Menu_File_Export_Access"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        '
        'Menu_File_ExportSubset_Access
        '
        Me.Menu_File_ExportSubset_Access.Name = "Menu_File_ExportSubset_Access"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        '
        'Menu_View_ShowValueLabels
        '
        Me.Menu_View_ShowValueLabels.Name = "Menu_View_ShowValueLabels"
        '
        'ToolStripSeparator33
        '
        Me.ToolStripSeparator33.Name = "ToolStripSeparator33"
        '
        'Menu_Data_BoxCoxTransformations
        '
        Me.Menu_Data_BoxCoxTransformations.Name = "Menu_Data_BoxCoxTransformations"
        '
        'P_300_BoxCoxSingle
        '
        Me.P_300_BoxCoxSingle.Name = "P_300_BoxCoxSingle"
        '
        'P_301_BoxCoxMultiGroup
        '
        Me.P_301_BoxCoxMultiGroup.Name = "P_301_BoxCoxMultiGroup"
        '
        'P_302_BoxCoxLinReg
        '
        Me.P_302_BoxCoxLinReg.Name = "P_302_BoxCoxLinReg"
        '
        'Menu_Help_DemoVideo
        '
        Me.Menu_Help_DemoVideo.Name = "Menu_Help_DemoVideo"
        '
        'Menu_Help_FeaturesVideo
        '
        Me.Menu_Help_FeaturesVideo.Name = "Menu_Help_FeaturesVideo"
        '
        'ToolStripSeparator50
        '
        Me.ToolStripSeparator50.Name = "ToolStripSeparator50"
        '
        'ToolStripMenuItem31
        '
        Me.ToolStripMenuItem31.Name = "ToolStripMenuItem31"
        '
        'Menu_Help_Videos_DataWindow
        '
        Me.Menu_Help_Videos_DataWindow.Name = "Menu_Help_Videos_DataWindow"
        '
        'ToolStripSeparator52
        '
        Me.ToolStripSeparator52.Name = "ToolStripSeparator52"
        '
        'Menu_Help_Videos_GettingStarted
        '
        Me.Menu_Help_Videos_GettingStarted.Name = "Menu_Help_Videos_GettingStarted"
        '
        'ToolStripSeparator53
        '
        Me.ToolStripSeparator53.Name = "ToolStripSeparator53"
        '
        'Menu_Help_Videos_AllVideos
        '
        Me.Menu_Help_Videos_AllVideos.Name = "Menu_Help_Videos_AllVideos"
        '
        'Menu_Help_GettingStartedWindow
        '
        Me.Menu_Help_GettingStartedWindow.Name = "Menu_Help_GettingStartedWindow"
        '
        'Btn_HelpVideos
        '
        Me.Btn_HelpVideos.Name = "Btn_HelpVideos"
        '
        'Menu_Help_Videos_RenamingColumns
        '
        Me.Menu_Help_Videos_RenamingColumns.Name = "Menu_Help_Videos_RenamingColumns"
        '
        'Menu_Help_Videos_ColumnLabels
        '
        Me.Menu_Help_Videos_ColumnLabels.Name = "Menu_Help_Videos_ColumnLabels"
        '
        'Menu_Help_Videos_DataTypeFormat
        '
        Me.Menu_Help_Videos_DataTypeFormat.Name = "Menu_Help_Videos_DataTypeFormat"
        '
        'Menu_Help_Videos_ValueLabels
        '
        Me.Menu_Help_Videos_ValueLabels.Name = "Menu_Help_Videos_ValueLabels"
        '
        'Menu_Help_Videos_ValueOrder
        '
        Me.Menu_Help_Videos_ValueOrder.Name = "Menu_Help_Videos_ValueOrder"
        '
        'Menu_Help_Videos_Transformations
        '
        Me.Menu_Help_Videos_Transformations.Name = "Menu_Help_Videos_Transformations"
        '
        'Menu_Help_Videos_Filters
        '
        Me.Menu_Help_Videos_Filters.Name = "Menu_Help_Videos_Filters"
        '
        'Menu_Help_Videos_DataFillTool
        '
        Me.Menu_Help_Videos_DataFillTool.Name = "Menu_Help_Videos_DataFillTool"
        '
        'Btn_Purchase
        '
        Me.Btn_Purchase.Name = "Btn_Purchase"
        '
        'Menu_Data_Contrasts
        '
        Me.Menu_Data_Contrasts.Name = "Menu_Data_Contrasts"
        '
        'ToolStripMenuItem79
        '
        Me.ToolStripMenuItem79.Name = "ToolStripMenuItem79"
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
        'FPSDS
        '
        Me.FPSDS.Name = "FPSDS"
        '
        'SC_FPSDS
        '
        Me.SC_FPSDS.Name = "SC_FPSDS"
        '
        'Panel_Bottom_Spacer
        '
        Me.Panel_Bottom_Spacer.Name = "Panel_Bottom_Spacer"
        '
        'PanelNC17
        '
        Me.PanelNC17.Name = "PanelNC17"
        '
        'ToolStripSeparator143
        '
        Me.ToolStripSeparator143.Name = "ToolStripSeparator143"
        '
        'Menu_View_DescStat
        '
        Me.Menu_View_DescStat.Name = "Menu_View_DescStat"
        '
        'PanelCurved_DescStatOpen
        '
        Me.PanelCurved_DescStatOpen.Name = "PanelCurved_DescStatOpen"
        '
        'Btn_DescStatClose
        '
        Me.Btn_DescStatClose.Name = "Btn_DescStatClose"
        '
        'PanelCurved_DescStatCollapsed
        '
        Me.PanelCurved_DescStatCollapsed.Name = "PanelCurved_DescStatCollapsed"
        '
        'Btn_DescStatOpen
        '
        Me.Btn_DescStatOpen.Name = "Btn_DescStatOpen"
        '
        'Panel_DescStatOpen
        '
        Me.Panel_DescStatOpen.Name = "Panel_DescStatOpen"
        '
        'Btn_DescStatOptions
        '
        Me.Btn_DescStatOptions.Name = "Btn_DescStatOptions"
        '
        'TextBoxNC1
        '
        Me.TextBoxNC1.Name = "TextBoxNC1"
        '
        'P_397_DescStatSumList2
        '
        Me.P_397_DescStatSumList2.Name = "P_397_DescStatSumList2"
        '
        'Context_FPSDS
        '
        Me.Context_FPSDS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Context_FPSDS_Undo, Me.Context_FPSDS_Copy, Me.Context_FPSDS_CopyAll, Me.Context_FPSDS_Insert, Me.Context_FPSDS_Delete, Me.Context_FPSDS_Redo, Me.Context_FPSDS_Rename, Me.Context_FPSDS_ChooseStatistics, Me.Context_FPSDS_HideTable, Me.Context_FPSDS_Format})
        Me.Context_FPSDS.Name = "Context_FPSDS"
        '
        'Context_FPSDS_Redo
        '
        Me.Context_FPSDS_Redo.Name = "Context_FPSDS_Redo"
        '
        'ToolStripSeparator148
        '
        Me.ToolStripSeparator148.Name = "ToolStripSeparator148"
        '
        'Context_FPSDS_Rename
        '
        Me.Context_FPSDS_Rename.Name = "Context_FPSDS_Rename"
        '
        'ToolStripSeparator147
        '
        Me.ToolStripSeparator147.Name = "ToolStripSeparator147"
        '
        'ToolStripSeparator149
        '
        Me.ToolStripSeparator149.Name = "ToolStripSeparator149"
        '
        'ToolStripSeparator151
        '
        Me.ToolStripSeparator151.Name = "ToolStripSeparator151"
        '
        'Context_EditVI_HideTable
        '
        Me.Context_EditVI_HideTable.Name = "Context_EditVI_HideTable"
        '
        'ToolStripSeparator150
        '
        Me.ToolStripSeparator150.Name = "ToolStripSeparator150"
        '
        'Context_FPSDS_ChooseStatistics
        '
        Me.Context_FPSDS_ChooseStatistics.Name = "Context_FPSDS_ChooseStatistics"
        '
        'Context_FPSDS_HideTable
        '
        Me.Context_FPSDS_HideTable.Name = "Context_FPSDS_HideTable"
        '
        'Context_FPSDS_Format
        '
        Me.Context_FPSDS_Format.Name = "Context_FPSDS_Format"
        '
        'ToolStripSeparator152
        '
        Me.ToolStripSeparator152.Name = "ToolStripSeparator152"
        '
        'ToolStripSeparator153
        '
        Me.ToolStripSeparator153.Name = "ToolStripSeparator153"
        '
        'ToolStripSeparator65
        '
        Me.ToolStripSeparator65.Name = "ToolStripSeparator65"
        '
        'ToolStripSeparator156
        '
        Me.ToolStripSeparator156.Name = "ToolStripSeparator156"
        '
        'ToolStripSeparator144
        '
        Me.ToolStripSeparator144.Name = "ToolStripSeparator144"
        '
        'Menu_Data_DataMatching
        '
        Me.Menu_Data_DataMatching.Name = "Menu_Data_DataMatching"
        '
        'ToolStripMenuItem49
        '
        Me.ToolStripMenuItem49.Name = "ToolStripMenuItem49"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        '
        'P_311_GrubbsTest1b
        '
        Me.P_311_GrubbsTest1b.Name = "P_311_GrubbsTest1b"
        '
        'P_397_DescStatSumList1
        '
        Me.P_397_DescStatSumList1.Name = "P_397_DescStatSumList1"
        '
        'Menu_Data_ClustRand
        '
        Me.Menu_Data_ClustRand.Name = "Menu_Data_ClustRand"
        '
        'P_424_ClustMeans_1
        '
        Me.P_424_ClustMeans_1.Name = "P_424_ClustMeans_1"
        '
        'P_425_ClustProps_1
        '
        Me.P_425_ClustProps_1.Name = "P_425_ClustProps_1"
        '
        'P_426_ClustRates_1
        '
        Me.P_426_ClustRates_1.Name = "P_426_ClustRates_1"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        '
        'P_311_GrubbsTest1c
        '
        Me.P_311_GrubbsTest1c.Name = "P_311_GrubbsTest1c"
        '
        'Menu_Tools_DataMatching
        '
        Me.Menu_Tools_DataMatching.Name = "Menu_Tools_DataMatching"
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
        'ToolStripSeparator145
        '
        Me.ToolStripSeparator145.Name = "ToolStripSeparator145"
        '
        'ToolStripSeparator157
        '
        Me.ToolStripSeparator157.Name = "ToolStripSeparator157"
        '
        'Panel_UpgradeAd
        '
        Me.Panel_UpgradeAd.Controls.Add(Me.Btn_CloseUpgradeAd)
        Me.Panel_UpgradeAd.Controls.Add(Me.Btn_UpgradeAd)
        Me.Panel_UpgradeAd.Name = "Panel_UpgradeAd"
        '
        'Btn_CloseUpgradeAd
        '
        Me.Btn_CloseUpgradeAd.Name = "Btn_CloseUpgradeAd"
        '
        'Btn_UpgradeAd
        '
        Me.Btn_UpgradeAd.Name = "Btn_UpgradeAd"
        '
        'LabelNC22
        '
        Me.LabelNC22.Name = "LabelNC22"
        '
        'PanelNC21
        '
        Me.PanelNC21.Name = "PanelNC21"
        '
        'Menu_Data_RandomSampling
        '
        Me.Menu_Data_RandomSampling.Name = "Menu_Data_RandomSampling"
        '
        'P_512_SRS_1
        '
        Me.P_512_SRS_1.Name = "P_512_SRS_1"
        '
        'P_513_StratRS_1
        '
        Me.P_513_StratRS_1.Name = "P_513_StratRS_1"
        '
        'ToolStripMenuItem98
        '
        Me.ToolStripMenuItem98.Name = "ToolStripMenuItem98"
        '
        'P_514_SRSGroup_1
        '
        Me.P_514_SRSGroup_1.Name = "P_514_SRSGroup_1"
        '
        'P_515_StratRSGroup_1
        '
        Me.P_515_StratRSGroup_1.Name = "P_515_StratRSGroup_1"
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
        'ToolStripSeparator165
        '
        Me.ToolStripSeparator165.Name = "ToolStripSeparator165"
        '
        'Menu_Data_VariableInfo_GroupBy
        '
        Me.Menu_Data_VariableInfo_GroupBy.Name = "Menu_Data_VariableInfo_GroupBy"
        '
        'Context_Edit_VarInfo_GroupBy
        '
        Me.Context_Edit_VarInfo_GroupBy.Name = "Context_Edit_VarInfo_GroupBy"
        '
        'Menu_Data_GroupBy
        '
        Me.Menu_Data_GroupBy.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Data_GroupBy_Edit, Me.Menu_Data_GroupBy_Activate})
        Me.Menu_Data_GroupBy.Name = "Menu_Data_GroupBy"
        '
        'Menu_Data_GroupBy_Edit
        '
        Me.Menu_Data_GroupBy_Edit.Name = "Menu_Data_GroupBy_Edit"
        '
        'ToolStripSeparator170
        '
        Me.ToolStripSeparator170.Name = "ToolStripSeparator170"
        '
        'Menu_Data_GroupBy_Activate
        '
        Me.Menu_Data_GroupBy_Activate.Name = "Menu_Data_GroupBy_Activate"
        '
        'Menu_Data_Filter
        '
        Me.Menu_Data_Filter.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Data_Filter_Edit, Me.Menu_Data_Filter_Activate, Me.Menu_Data_Filter_HideRows})
        Me.Menu_Data_Filter.Name = "Menu_Data_Filter"
        '
        'StatusBtn_GroupBy
        '
        Me.StatusBtn_GroupBy.Name = "StatusBtn_GroupBy"
        '
        'Context_Edit_GroupBy
        '
        Me.Context_Edit_GroupBy.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Context_Edit_GroupBy_Edit, Me.Context_Edit_GroupBy_Activate})
        Me.Context_Edit_GroupBy.Name = "Context_Edit_GroupBy"
        '
        'Context_Edit_GroupBy_Edit
        '
        Me.Context_Edit_GroupBy_Edit.Name = "Context_Edit_GroupBy_Edit"
        '
        'ToolStripSeparator171
        '
        Me.ToolStripSeparator171.Name = "ToolStripSeparator171"
        '
        'Context_Edit_GroupBy_Activate
        '
        Me.Context_Edit_GroupBy_Activate.Name = "Context_Edit_GroupBy_Activate"
        '
        'Context_EditVI_GroupByActive
        '
        Me.Context_EditVI_GroupByActive.Name = "Context_EditVI_GroupByActive"
        '
        'Btn_GroupBy
        '
        Me.Btn_GroupBy.Name = "Btn_GroupBy"
        '
        'Btn_Filter
        '
        Me.Btn_Filter.Name = "Btn_Filter"
        '
        'Btn_Transformation
        '
        Me.Btn_Transformation.Name = "Btn_Transformation"
        '
        'PanelNC223
        '
        Me.PanelNC223.Name = "PanelNC223"
        '
        'PanelNC222
        '
        Me.PanelNC222.Name = "PanelNC222"
        '
        'PanelNC221
        '
        Me.PanelNC221.Name = "PanelNC221"
        '
        'Menu_File_Export_ToR
        '
        Me.Menu_File_Export_ToR.Name = "Menu_File_Export_ToR"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        '
        'Menu_File_ExportSubset_ToR
        '
        Me.Menu_File_ExportSubset_ToR.Name = "Menu_File_ExportSubset_ToR"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        '
        'P_537_ExportToR_1
        '
        Me.P_537_ExportToR_1.Name = "P_537_ExportToR_1"
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        '
        'P_537_ExportToR
        '
        Me.P_537_ExportToR.Name = "P_537_ExportToR"
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        '
        'P_140_DataEntrySearch_3
        '
        Me.P_140_DataEntrySearch_3.Name = "P_140_DataEntrySearch_3"
        '
        'Btn_DataEntrySearch
        '
        Me.Btn_DataEntrySearch.Name = "Btn_DataEntrySearch"
        '
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        '
        'StatusLabel_Comments
        '
        Me.StatusLabel_Comments.Name = "StatusLabel_Comments"
        '
        'Menu_File
        '
        Me.Menu_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File_New, Me.Menu_File_Open, Me.Menu_File_Open_SavedSessions, Me.Menu_File_Save, Me.Menu_File_Last1, Me.fileSeparator62, Me.Menu_File_Merge, Me.Menu_File_Separator, Me._MnuFile_7, Me.Menu_File_PrinterSetup, Me.Menu_File_PrintSetup, Me.Menu_File_Print, Me.Menu_File_SaveAs, Me.Menu_File_SaveAs_ExistingSession, Me.Menu_File_Export, Me._MnuFile_15, Me.Menu_File_Exit, Me.Menu_File_Last2, Me.Menu_File_Last3, Me.Menu_File_Last4, Me.Menu_File_Last5, Me.Menu_File_Last6, Me.Menu_File_Last7, Me.Menu_File_Last8, Me._MnuFile_3, Me.Menu_File_OpenOther, Me.Menu_File_Options, Me.Menu_File_SaveSubset, Me.Menu_File_ExportSubset, Me.Menu_File_Recent, Me.Menu_File_Description, Me.Menu_File_OpenExample, Me.Menu_Files_MoveTo})
        Me.Menu_File.Name = "Menu_File"
        '
        'Menu_File_OpenExample
        '
        Me.Menu_File_OpenExample.Name = "Menu_File_OpenExample"
        '
        'openOtherSeparator8
        '
        Me.openOtherSeparator8.Name = "openOtherSeparator8"
        '
        'exportSeparator28
        '
        Me.exportSeparator28.Name = "exportSeparator28"
        '
        'exportSeparator52
        '
        Me.exportSeparator52.Name = "exportSeparator52"
        '
        'exportSeparator53
        '
        Me.exportSeparator53.Name = "exportSeparator53"
        '
        'fpsSplit
        '
        Me.fpsSplit.Name = "fpsSplit"
        '
        'viEditContextMenu
        '
        Me.viEditContextMenu.Name = "viEditContextMenu"
        '
        'windowSeparator54
        '
        Me.windowSeparator54.Name = "windowSeparator54"
        '
        'helpButton
        '
        Me.helpButton.Name = "helpButton"
        '
        'newButton
        '
        Me.newButton.Name = "newButton"
        '
        'panel224
        '
        Me.panel224.Name = "panel224"
        '
        'lastButton
        '
        Me.lastButton.Name = "lastButton"
        '
        'saveButton
        '
        Me.saveButton.Name = "saveButton"
        '
        'navWindowButton
        '
        Me.navWindowButton.Name = "navWindowButton"
        '
        'panel3
        '
        Me.panel3.Name = "panel3"
        '
        'editViButton
        '
        Me.editViButton.Name = "editViButton"
        '
        'panel11
        '
        Me.panel11.Name = "panel11"
        '
        'panel13
        '
        Me.panel13.Name = "panel13"
        '
        'panel215
        '
        Me.panel215.Name = "panel215"
        '
        'toolStrip
        '
        Me.toolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cutToolButton, Me.copyToolButton, Me.pasteToolButton, Me.undoToolButton, Me.redoToolButton})
        Me.toolStrip.Name = "toolStrip"
        '
        'cutToolButton
        '
        Me.cutToolButton.Name = "cutToolButton"
        '
        'copyToolButton
        '
        Me.copyToolButton.Name = "copyToolButton"
        '
        'pasteToolButton
        '
        Me.pasteToolButton.Name = "pasteToolButton"
        '
        'undoToolButton
        '
        Me.undoToolButton.Name = "undoToolButton"
        '
        'redoToolButton
        '
        Me.redoToolButton.Name = "redoToolButton"
        '
        'editButtonsCoverPanel
        '
        Me.editButtonsCoverPanel.Name = "editButtonsCoverPanel"
        '
        'fillButton
        '
        Me.fillButton.Name = "fillButton"
        '
        'sortButton
        '
        Me.sortButton.Name = "sortButton"
        '
        'outputButton
        '
        Me.outputButton.Name = "outputButton"
        '
        'outputGalleryButton
        '
        Me.outputGalleryButton.Name = "outputGalleryButton"
        '
        'editBarCurvedPanel
        '
        Me.editBarCurvedPanel.Name = "editBarCurvedPanel"
        '
        'panel5
        '
        Me.panel5.Name = "panel5"
        '
        'panel10
        '
        Me.panel10.Name = "panel10"
        '
        'curvedPanel3
        '
        Me.curvedPanel3.Name = "curvedPanel3"
        '
        'panel16
        '
        Me.panel16.Name = "panel16"
        '
        'panel12
        '
        Me.panel12.Name = "panel12"
        '
        'optionsSeparator51
        '
        Me.optionsSeparator51.Name = "optionsSeparator51"
        '
        'MainMenu
        '
        Me.MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_File, Me.Menu_Edit, Me.Menu_View, Me.Menu_Data, Me.Menu_Analysis, Me.Menu_Graphics, Me.Menu_Tools, Me.Menu_Window, Me.Menu_Help, Me.ClickMenuItem})
        Me.MainMenu.Name = "MainMenu"
        '
        'Spread
        '
        Me.Spread.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.PreviewSheet})
        Me.Spread.ContextMenuStrip = Me.Context_EditVI
        Me.Spread.Name = "Spread"
        '
        'PreviewSpread
        '
        Me.PreviewSpread.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.Sheet})
        Me.PreviewSpread.ContextMenuStrip = Me.Context_Edit
        Me.PreviewSpread.Name = "PreviewSpread"
        '
        'MainSplitter
        '
        Me.MainSplitter.Name = "MainSplitter"
        '
        'MainPanel
        '
        Me.MainPanel.Controls.Add(Me.Btn_Open)
        Me.MainPanel.Controls.Add(Me.Btn_New)
        Me.MainPanel.Controls.Add(Me.Btn_Last)
        Me.MainPanel.Controls.Add(Me.Btn_Save)
        Me.MainPanel.Controls.Add(Me.Btn_NavWindow)
        Me.MainPanel.Controls.Add(Me.Btn_Output)
        Me.MainPanel.Controls.Add(Me.Btn_OutputGallery)
        Me.MainPanel.Controls.Add(Me.Btn_Fill)
        Me.MainPanel.Controls.Add(Me.Btn_Sort)
        Me.MainPanel.Controls.Add(Me.Btn_DataEntrySearch)
        Me.MainPanel.Name = "MainPanel"
        '
        'ClickMenuItem
        '
        Me.ClickMenuItem.Name = "ClickMenuItem"
        '
        'MenuItemSlotA
        '
        Me.MenuItemSlotA.Name = "MenuItemSlotA"
        '
        'SeparatorSlotA
        '
        Me.SeparatorSlotA.Name = "SeparatorSlotA"
        '
        'SeparatorSlotB
        '
        Me.SeparatorSlotB.Name = "SeparatorSlotB"
        '
        '_separator33
        '
        Me._separator33.Name = "_separator33"
        '
        '_separator50
        '
        Me._separator50.Name = "_separator50"
        '
        '_separator52
        '
        Me._separator52.Name = "_separator52"
        '
        '_separator53
        '
        Me._separator53.Name = "_separator53"
        '
        '_helpVideosButton
        '
        Me._helpVideosButton.Name = "_helpVideosButton"
        '
        '_purchaseButton
        '
        Me._purchaseButton.Name = "_purchaseButton"
        '
        '_separator79
        '
        Me._separator79.Name = "_separator79"
        '
        '_toolsBoxCoxItem
        '
        Me._toolsBoxCoxItem.Name = "_toolsBoxCoxItem"
        '
        '_toolsBoxCoxSingleItem
        '
        Me._toolsBoxCoxSingleItem.Name = "_toolsBoxCoxSingleItem"
        '
        '_toolsBoxCoxMultiGroupItem
        '
        Me._toolsBoxCoxMultiGroupItem.Name = "_toolsBoxCoxMultiGroupItem"
        '
        '_toolsBoxCoxLinRegItem
        '
        Me._toolsBoxCoxLinRegItem.Name = "_toolsBoxCoxLinRegItem"
        '
        '_separator23
        '
        Me._separator23.Name = "_separator23"
        '
        '_fpsDsSpread
        '
        Me._fpsDsSpread.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me._fpsDsDataSheet})
        Me._fpsDsSpread.Name = "_fpsDsSpread"
        '
        '_fpsDsSplit
        '
        Me._fpsDsSplit.Name = "_fpsDsSplit"
        '
        '_bottomSpacerPanel
        '
        Me._bottomSpacerPanel.Name = "_bottomSpacerPanel"
        '
        '_panel17
        '
        Me._panel17.Name = "_panel17"
        '
        '_separator143
        '
        Me._separator143.Name = "_separator143"
        '
        '_descStatOpenCurvedPanel
        '
        Me._descStatOpenCurvedPanel.Name = "_descStatOpenCurvedPanel"
        '
        'SpreadSheet
        '
        Me.SpreadSheet.ContextMenuStrip = Me.Context_FPSDS
        Me.SpreadSheet.Name = "SpreadSheet"
        '
        'EditorTextBox
        '
        Me.EditorTextBox.Name = "EditorTextBox"
        '
        'Button1
        '
        Me.Button1.Name = "Button1"
        '
        'Button02
        '
        Me.Button02.Name = "Button02"
        '
        'Button01
        '
        Me.Button01.Name = "Button01"
        '
        'ButtonOrangeSecond
        '
        Me.ButtonOrangeSecond.Name = "ButtonOrangeSecond"
        '
        'OrangeButtonOne
        '
        Me.OrangeButtonOne.Name = "OrangeButtonOne"
        '
        'OrangeButton2
        '
        Me.OrangeButton2.Name = "OrangeButton2"
        '
        'OrangeButton1
        '
        Me.OrangeButton1.Name = "OrangeButton1"
        '
        'OrangeButtonSeven
        '
        Me.OrangeButtonSeven.Name = "OrangeButtonSeven"
        '
        'ClickButtonOrange
        '
        Me.ClickButtonOrange.Name = "ClickButtonOrange"
        '
        'HoverButtonPrimary
        '
        Me.HoverButtonPrimary.Name = "HoverButtonPrimary"
        '
        'ActionButtonSecondary
        '
        Me.ActionButtonSecondary.Name = "ActionButtonSecondary"
        '
        'ActionButtonPrimary
        '
        Me.ActionButtonPrimary.Name = "ActionButtonPrimary"
        '
        'SecondaryButton
        '
        Me.SecondaryButton.Name = "SecondaryButton"
        '
        'ActionButton
        '
        Me.ActionButton.Name = "ActionButton"
        '
        'OrangeButton
        '
        Me.OrangeButton.Name = "OrangeButton"
        '
        'Button03
        '
        Me.Button03.Name = "Button03"
        '
        'PanelTop
        '
        Me.PanelTop.Name = "PanelTop"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'Separator042
        '
        Me.Separator042.Name = "Separator042"
        '
        'SeparatorB
        '
        Me.SeparatorB.Name = "SeparatorB"
        '
        'PanelCurved
        '
        Me.PanelCurved.Name = "PanelCurved"
        '
        'HoverButtonSecondary
        '
        Me.HoverButtonSecondary.Name = "HoverButtonSecondary"
        '
        'PanelHeader
        '
        Me.PanelHeader.Name = "PanelHeader"
        '
        'CurvedPanel
        '
        Me.CurvedPanel.Name = "CurvedPanel"
        '
        'CurvedPanel2
        '
        Me.CurvedPanel2.Name = "CurvedPanel2"
        '
        'ContentPanel
        '
        Me.ContentPanel.Name = "ContentPanel"
        '
        'PanelCurvedAlt
        '
        Me.PanelCurvedAlt.Name = "PanelCurvedAlt"
        '
        'SpacerPanel
        '
        Me.SpacerPanel.Name = "SpacerPanel"
        '
        'PanelLegend
        '
        Me.PanelLegend.Name = "PanelLegend"
        '
        'ClickSubscribedOrangeButton
        '
        Me.ClickSubscribedOrangeButton.Name = "ClickSubscribedOrangeButton"
        '
        'Label01
        '
        Me.Label01.Name = "Label01"
        '
        'Separator04
        '
        Me.Separator04.Name = "Separator04"
        '
        'GrdFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.panel225)
        Me.Controls.Add(Me.panel14)
        Me.Controls.Add(Me.FavoritesButton)
        Me.Controls.Add(Me.RecentButton)
        Me.Controls.Add(Me.CurrentButton)
        Me.Controls.Add(Me.statusFilterButton)
        Me.Controls.Add(Me.statusTransButton)
        Me.Controls.Add(Me.helpPanel)
        Me.Controls.Add(Me.showHideToolbarButton)
        Me.Controls.Add(Me.layoutPanel)
        Me.Controls.Add(Me.statusRowLabel)
        Me.Controls.Add(Me.statusColumnLabel)
        Me.Controls.Add(Me.statusRecalcAllButton)
        Me.Controls.Add(Me.panel18)
        Me.Controls.Add(Me.panel19)
        Me.Controls.Add(Me.panel20)
        Me.Controls.Add(Me.panel1)
        Me.Controls.Add(Me.panel4)
        Me.Controls.Add(Me.panel7)
        Me.Controls.Add(Me.statusGroupByTransSepPanel)
        Me.Controls.Add(Me.panel22)
        Me.Controls.Add(Me.panel23)
        Me.Controls.Add(Me.statusTransCommentsSepPanel)
        Me.Controls.Add(Me.panel24)
        Me.Controls.Add(Me.panel27)
        Me.Controls.Add(Me.statusFilterGroupBySepPanel)
        Me.Controls.Add(Me.panel25)
        Me.Controls.Add(Me.panel26)
        Me.Controls.Add(Me.descStatCloseButton)
        Me.Controls.Add(Me.descStatCollapsedCurvedPanel)
        Me.Controls.Add(Me.descStatOpenButton)
        Me.Controls.Add(Me.descStatOpenPanel)
        Me.Controls.Add(Me.descStatOptionsButton)
        Me.Controls.Add(Me.textBox1)
        Me.Controls.Add(Me.upgradeAdPanel)
        Me.Controls.Add(Me.closeUpgradeAdButton)
        Me.Controls.Add(Me.upgradeAdButton)
        Me.Controls.Add(Me.label22)
        Me.Controls.Add(Me.panel21)
        Me.Controls.Add(Me.statusGroupByButton)
        Me.Controls.Add(Me.groupByButton)
        Me.Controls.Add(Me.filterButton)
        Me.Controls.Add(Me.separatorTopPanel)
        Me.Controls.Add(Me.menuBarPanel)
        Me.Controls.Add(Me.formulaViewButton)
        Me.Controls.Add(Me.varInfoButton)
        Me.Controls.Add(Me.rotateViViewButton)
        Me.Controls.Add(Me.statusBarPanel)
        Me.Controls.Add(Me.panel8)
        Me.Controls.Add(Me.zoomPlusButton)
        Me.Controls.Add(Me.zoomMinusButton)
        Me.Controls.Add(Me.zoomPercentComboBox)
        Me.Controls.Add(Me.zoomTrackBar)
        Me.Controls.Add(Me.sizeGripStatusStrip)
        Me.Controls.Add(Me.panel211)
        Me.Controls.Add(Me.formulaBarLeftPanel)
        Me.Controls.Add(Me.panel9)
        Me.Controls.Add(Me.panel6)
        Me.Controls.Add(Me.viTabCurvedPanel)
        Me.Controls.Add(Me.panel15)
        Me.Controls.Add(Me.viHardBottomPanel)
        Me.Controls.Add(Me.panel2)
        Me.Controls.Add(Me.formulaWhiteBackPanel)
        Me.Controls.Add(Me.formulaGrayBackPanel)
        Me.Controls.Add(Me.formulaViewCurvedPanel)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.FPSVI)
        Me.Controls.Add(Me.FPS)
        Me.Controls.Add(Me.SC_FormulaSheet)
        Me.Controls.Add(Me.ToolbarPanel)
        Me.Controls.Add(Me.FormulaTextBox)
        Me.Controls.Add(Me.SC_FPS)
        Me.Controls.Add(Me.Panel_SeparatorTop)
        Me.Controls.Add(Me.Panel_MenuBar)
        Me.Controls.Add(Me.Btn_FormulaView)
        Me.Controls.Add(Me.Btn_VarInfo)
        Me.Controls.Add(Me.Btn_RotateVIView)
        Me.Controls.Add(Me.Panel_StatusBar)
        Me.Controls.Add(Me.PanelNC8)
        Me.Controls.Add(Me.ZoomPercentBox1)
        Me.Controls.Add(Me.TrackBar1)
        Me.Controls.Add(Me.SizeGripStrip)
        Me.Controls.Add(Me.PanelNC211)
        Me.Controls.Add(Me.Panel_LeftOfFormulaBar)
        Me.Controls.Add(Me.PanelNC9)
        Me.Controls.Add(Me.PanelNC6)
        Me.Controls.Add(Me.PanelCurved_VITab)
        Me.Controls.Add(Me.PanelNC15)
        Me.Controls.Add(Me.Panel_VIHardBottom)
        Me.Controls.Add(Me.PanelNC2)
        Me.Controls.Add(Me.Panel_FormulaWhiteBack)
        Me.Controls.Add(Me.Panel_FormulaGrayBack)
        Me.Controls.Add(Me.PanelCurved_FormulaView)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.PanelNC224)
        Me.Controls.Add(Me.PanelNC3)
        Me.Controls.Add(Me.Btn_EditVI)
        Me.Controls.Add(Me.PanelNC11)
        Me.Controls.Add(Me.PanelNC13)
        Me.Controls.Add(Me.PanelNC215)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Panel_EditButtonsCover)
        Me.Controls.Add(Me.PanelCurved_EditBar)
        Me.Controls.Add(Me.PanelNC5)
        Me.Controls.Add(Me.PanelNC10)
        Me.Controls.Add(Me.PanelCurvedNC3)
        Me.Controls.Add(Me.PanelNC16)
        Me.Controls.Add(Me.PanelNC12)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.StatusLabel_Row)
        Me.Controls.Add(Me.StatusLabel_Column)
        Me.Controls.Add(Me.StatusBtn_RecalcAll)
        Me.Controls.Add(Me.PanelNC18)
        Me.Controls.Add(Me.PanelNC19)
        Me.Controls.Add(Me.PanelNC20)
        Me.Controls.Add(Me.PanelNC1)
        Me.Controls.Add(Me.PanelNC4)
        Me.Controls.Add(Me.PanelNC7)
        Me.Controls.Add(Me.StatusPanel_GroupByTransSep)
        Me.Controls.Add(Me.PanelNC22)
        Me.Controls.Add(Me.PanelNC23)
        Me.Controls.Add(Me.StatusPanel_TransCommentsSep)
        Me.Controls.Add(Me.PanelNC24)
        Me.Controls.Add(Me.PanelNC27)
        Me.Controls.Add(Me.StatusPanel_FilterGroupBySep)
        Me.Controls.Add(Me.PanelNC25)
        Me.Controls.Add(Me.PanelNC26)
        Me.Controls.Add(Me.StatusBtn_Filter)
        Me.Controls.Add(Me.StatusBtn_Trans)
        Me.Controls.Add(Me.Panel_Help)
        Me.Controls.Add(Me.Btn_ShowHideToolbar)
        Me.Controls.Add(Me.PanelNC225)
        Me.Controls.Add(Me.PanelNC14)
        Me.Controls.Add(Me.Btn_HelpVideos)
        Me.Controls.Add(Me.Btn_Purchase)
        Me.Controls.Add(Me.FPSDS)
        Me.Controls.Add(Me.SC_FPSDS)
        Me.Controls.Add(Me.Panel_Bottom_Spacer)
        Me.Controls.Add(Me.PanelNC17)
        Me.Controls.Add(Me.PanelCurved_DescStatOpen)
        Me.Controls.Add(Me.Btn_DescStatClose)
        Me.Controls.Add(Me.PanelCurved_DescStatCollapsed)
        Me.Controls.Add(Me.Btn_DescStatOpen)
        Me.Controls.Add(Me.Panel_DescStatOpen)
        Me.Controls.Add(Me.Btn_DescStatOptions)
        Me.Controls.Add(Me.TextBoxNC1)
        Me.Controls.Add(Me.Panel_UpgradeAd)
        Me.Controls.Add(Me.LabelNC22)
        Me.Controls.Add(Me.PanelNC21)
        Me.Controls.Add(Me.StatusBtn_GroupBy)
        Me.Controls.Add(Me.Btn_GroupBy)
        Me.Controls.Add(Me.Btn_Filter)
        Me.Controls.Add(Me.Btn_Transformation)
        Me.Controls.Add(Me.PanelNC223)
        Me.Controls.Add(Me.PanelNC222)
        Me.Controls.Add(Me.PanelNC221)
        Me.Controls.Add(Me.StatusLabel_Comments)
        Me.Controls.Add(Me.fpsSplit)
        Me.Controls.Add(Me.helpButton)
        Me.Controls.Add(Me.newButton)
        Me.Controls.Add(Me.panel224)
        Me.Controls.Add(Me.lastButton)
        Me.Controls.Add(Me.saveButton)
        Me.Controls.Add(Me.navWindowButton)
        Me.Controls.Add(Me.panel3)
        Me.Controls.Add(Me.editViButton)
        Me.Controls.Add(Me.panel11)
        Me.Controls.Add(Me.panel13)
        Me.Controls.Add(Me.panel215)
        Me.Controls.Add(Me.toolStrip)
        Me.Controls.Add(Me.editButtonsCoverPanel)
        Me.Controls.Add(Me.fillButton)
        Me.Controls.Add(Me.sortButton)
        Me.Controls.Add(Me.outputButton)
        Me.Controls.Add(Me.outputGalleryButton)
        Me.Controls.Add(Me.editBarCurvedPanel)
        Me.Controls.Add(Me.panel5)
        Me.Controls.Add(Me.panel10)
        Me.Controls.Add(Me.curvedPanel3)
        Me.Controls.Add(Me.panel16)
        Me.Controls.Add(Me.panel12)
        Me.Controls.Add(Me.MainMenu)
        Me.Controls.Add(Me.Spread)
        Me.Controls.Add(Me.PreviewSpread)
        Me.Controls.Add(Me.MainSplitter)
        Me.Controls.Add(Me.MainPanel)
        Me.Controls.Add(Me._helpVideosButton)
        Me.Controls.Add(Me._purchaseButton)
        Me.Controls.Add(Me._fpsDsSpread)
        Me.Controls.Add(Me._fpsDsSplit)
        Me.Controls.Add(Me._bottomSpacerPanel)
        Me.Controls.Add(Me._panel17)
        Me.Controls.Add(Me._descStatOpenCurvedPanel)
        Me.Controls.Add(Me.SpreadSheet)
        Me.Controls.Add(Me.EditorTextBox)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button02)
        Me.Controls.Add(Me.Button01)
        Me.Controls.Add(Me.ButtonOrangeSecond)
        Me.Controls.Add(Me.OrangeButtonOne)
        Me.Controls.Add(Me.OrangeButton2)
        Me.Controls.Add(Me.OrangeButton1)
        Me.Controls.Add(Me.OrangeButtonSeven)
        Me.Controls.Add(Me.ClickButtonOrange)
        Me.Controls.Add(Me.HoverButtonPrimary)
        Me.Controls.Add(Me.ActionButtonSecondary)
        Me.Controls.Add(Me.ActionButtonPrimary)
        Me.Controls.Add(Me.SecondaryButton)
        Me.Controls.Add(Me.ActionButton)
        Me.Controls.Add(Me.OrangeButton)
        Me.Controls.Add(Me.Button03)
        Me.Controls.Add(Me.PanelTop)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.PanelCurved)
        Me.Controls.Add(Me.HoverButtonSecondary)
        Me.Controls.Add(Me.PanelHeader)
        Me.Controls.Add(Me.CurvedPanel)
        Me.Controls.Add(Me.CurvedPanel2)
        Me.Controls.Add(Me.ContentPanel)
        Me.Controls.Add(Me.PanelCurvedAlt)
        Me.Controls.Add(Me.SpacerPanel)
        Me.Controls.Add(Me.PanelLegend)
        Me.Controls.Add(Me.ClickSubscribedOrangeButton)
        Me.Controls.Add(Me.Label01)
        Me.MainMenuStrip = Me.MainMenu
        Me.Name = "GrdFrm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
