' Holds the declared state of a sealed Windows Forms window: the panels, buttons, menu items,
' separators and context menu it shows, plus arrays of tab pages, spreadsheet grids and input
' controls, and the counters, flags, strings and layout records kept beside them. None of these
' declarations has an initializer, so each Integer, Long and Double starts at zero, each Boolean
' at False, and each String, array and object reference at Nothing until some code assigns it. The
' WithEvents fields let methods bind to their controls' events through Handles clauses. Assigning
' a new object to such a field moves those bound handlers to it. Fields declared with Dim are
' Private to the class, while Friend and Public fields can be read and written from elsewhere.
Imports System.Data.Common
Imports Nevron.Chart
Imports Nevron.Chart.WinForm


Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports RenlevoControls

Namespace ZENDEZO
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class PanelFrm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Starts as Nothing; as an IContainer it can own components so that disposing the container
    ''' disposes every component added to it.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Friend access means any code in the same assembly, not only this class, can read or reassign
    ''' these control fields.
    ''' </summary>
    Friend WithEvents ToolbarPanel As RenlevoControls.PanelNC
    Friend WithEvents Menu_File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Run As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Run_RunProc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpacerTop As RenlevoControls.PanelNC
    Friend WithEvents ToolStripMenuItem53 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem57 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Btn_SaveSettingsFile As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_NewSettingsFile As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_Spreadsheet As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_PASSHome As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_OutputWindow As RenlevoControls.ButtonOrange
    ''' <summary>
    ''' A single ToolTip component serves many controls, each getting its own text through
    ''' SetToolTip, so one field is enough for the whole window.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Menu_Help_GuideMe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn_OutputCollection As RenlevoControls.ButtonOrange
    Friend WithEvents PanelMenuStrip As RenlevoControls.PanelNC
    Friend WithEvents Panel_SeparatorTop As RenlevoControls.PanelNC
    Friend WithEvents PanelGrayBack As RenlevoControls.PanelNC
    Friend WithEvents Btn_OpenSettingsFile As RenlevoControls.ButtonOrange
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents LabelBase As RenlevoControls.LabelNC
    Friend WithEvents TextBoxBase As RenlevoControls.TextBoxNC
    Friend WithEvents ComboBoxBase As RenlevoControls.ComboBoxNC
    Friend WithEvents ButtonBase As RenlevoControls.ButtonNC
    Friend WithEvents ListBoxBase As RenlevoControls.ListBoxNC
    Friend WithEvents CheckBoxBase As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelCurvedNC1 As RenlevoControls.PanelCurvedNC
    Friend WithEvents PanelTopLabel1 As RenlevoControls.LabelNC
    Friend WithEvents Panel_ProcTabs As RenlevoControls.PanelNC
    Friend WithEvents TabButtonBackBase As RenlevoControls.PanelCurvedNC
    Friend WithEvents TabButtonBase As RenlevoControls.ButtonNC
    Friend WithEvents Panel_TabControlBack As RenlevoControls.PanelNC
    Friend WithEvents Panel_TabSectionBack As RenlevoControls.PanelNC
    Friend WithEvents PanelCurved_TabsLightGrayBack As RenlevoControls.PanelCurvedNC
    Friend WithEvents Panel_LeftBottom As RenlevoControls.PanelNC
    Friend WithEvents PanelNC14 As RenlevoControls.PanelNC
    Friend WithEvents PanelCurvedNC5 As RenlevoControls.PanelCurvedNC
    Friend WithEvents Panel_WingLineCover As RenlevoControls.PanelNC
    Friend WithEvents PanelCurvedNC7 As RenlevoControls.PanelCurvedNC
    Friend WithEvents ProcPanelBack As RenlevoControls.PanelNC
    Friend WithEvents PictureBoxBase As RenlevoControls.PictureBoxNC
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel_RunButton As RenlevoControls.PanelNC
    Friend WithEvents Btn_Run As RenlevoControls.ButtonGreen
    Friend WithEvents Btn_Abort As RenlevoControls.ButtonRed
    Friend WithEvents Menu_Run_Abort As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelNC6 As RenlevoControls.LabelNC
    Friend WithEvents Panel_ProcInfo As RenlevoControls.PanelNC
    Friend WithEvents PanelCurved45 As RenlevoControls.PanelCurvedNC
    Friend WithEvents Label_OptNum As RenlevoControls.LabelNC
    Friend WithEvents Label_ProcNum As RenlevoControls.LabelNC
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents Label_ProcName As RenlevoControls.LabelNC
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_MoreHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Window As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator54 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Help_ContactUs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_UpdateNotes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem71 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents P_139_SurvParmConvTool_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel_SolveForBase As RenlevoControls.PanelNC
    Friend WithEvents Panel_HelpCenterBack As RenlevoControls.PanelCurvedNC
    Friend WithEvents Panel_HelpCenterButtons As RenlevoControls.PanelNC
    Friend WithEvents Panel_GuideMeNew As RenlevoControls.PanelNC
    Friend WithEvents Btn_HelpCenter_GuideMe_Stop As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_HelpCenter_GuideMe_Forward As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_HelpCenter_GuideMe_Backward As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_HelpCenter_GuideMeMain As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_HelpCenter_QuickStart As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_HelpCenter_Videos_All As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_HelpCenter_Videos_GettingStarted As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_HelpCenter_ExampleSettingsFile As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_HelpCenter_Validation As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_HelpCenter_Examples As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_HelpCenter_Documentation As RenlevoControls.ButtonOrange
    Friend WithEvents Panel_NotesBack As RenlevoControls.PanelCurvedNC
    Friend WithEvents PanelCurved_Info As RenlevoControls.PanelCurvedNC
    Friend WithEvents PanelCurved_HelpCenter As RenlevoControls.PanelCurvedNC
    Friend WithEvents Btn_HelpCenterShow As RenlevoControls.ButtonNC
    Friend WithEvents Panel_Help As RenlevoControls.PanelNC
    Friend WithEvents Btn_Purchase As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_HelpVideos As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_Help As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_ShowHideToolbar As RenlevoControls.ButtonOrange
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Help_Videos_GettingStarted As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Help_Videos_AllVideos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_GettingStartedWindow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Help_Videos_GraphicsIntroduction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn_HelpCenter_ProcVideo As RenlevoControls.ButtonOrange
    Friend WithEvents Menu_Help_Videos_PlotFillsColorsGradients As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_Videos_PlotAxesGridLines As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_Videos_PlotGroupsSymbols As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_Videos_PlotLegends As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_Videos_PlotTitlesLabels As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn_HelpCenter_Videos_GraphicsIntroduction As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_HelpCenter_ExampleData As RenlevoControls.ButtonOrange
    ''' <summary>
    ''' A ContextMenuStrip appears only after it is assigned to a control's ContextMenuStrip
    ''' property or opened with Show; declaring it here does neither.
    ''' </summary>
    Friend WithEvents Context_Edit_Spreadsheet As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Spreadsheet_Menu_Undo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Spreadsheet_Menu_Redo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Spreadsheet_Menu_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_File_Recent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Tools_BoxCoxTransformation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_300_BoxCoxSingle3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_301_BoxCoxMultiGroup3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_302_BoxCoxLinReg3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator23 As System.Windows.Forms.ToolStripSeparator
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
    Friend WithEvents Btn_Filter As RenlevoControls.DropDownButtonOrangeCustomPopup
    Friend WithEvents Btn_GroupBy As RenlevoControls.DropDownButtonOrangeCustomPopup
    Friend WithEvents Btn_ReportOptions As RenlevoControls.DropDownButtonOrangeCustomPopup
    Friend WithEvents PanelNC221 As RenlevoControls.PanelNC
    Friend WithEvents Panel_FilterGroupByActive As RenlevoControls.PanelNC
    Friend WithEvents PanelCurvedNC2 As RenlevoControls.PanelCurvedNC
    Friend WithEvents StatusBtn_GroupBy As RenlevoControls.ButtonOrange
    Friend WithEvents StatusBtn_Filter As RenlevoControls.ButtonOrange
    Friend WithEvents Menu_Data As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Data_Filter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem61 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Data_Filter_HideRows As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Data_GroupBy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator170 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PanelNC222 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC223 As RenlevoControls.PanelNC
    Friend WithEvents ToolStripMenuItem79 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents P_537_ExportToR As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckBox_Documentation As RenlevoControls.CheckBoxNC
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Dim at class level makes this field Private. The array is Nothing until it is sized with
    ''' ReDim or assigned, so indexing or reading Length before that throws a
    ''' NullReferenceException.
    ''' </summary>
    Dim _tabCaptions() As String
    Dim _tabCount As Integer
    Dim _lastTab As Integer
    Dim _lastPanelIndex As Integer
    ''' <summary>
    ''' Friend array of PanelObjType records, sized and filled only by assignment; until then it is
    ''' Nothing, like every other unsized array field here.
    ''' </summary>
    Friend PanelObjects() As Reporting.Reporting2.PanelObjType
    Dim _sheetIndex As Integer
    Dim _selectedRow As Integer
    Dim _selectedColumn As Integer
    ''' <summary>
    ''' Public fields rather than properties, so any caller can write any Integer, including
    ''' negatives, with no check or change notification.
    ''' </summary>
    Public ProcIdNum As Integer
    Public NumFields As Integer
    Dim _fieldIndex As Integer
    Dim _pageCount As Integer
    ''' <summary>
    ''' Long is 64-bit and holds values up to 9,223,372,036,854,775,807, far past the Integer limit
    ''' of 2,147,483,647, so large counts do not overflow here.
    ''' </summary>
    Dim _elapsedTicks As Long
    ''' <summary>
    ''' Both start at 0, which is also the index of the first element in a zero-based array, so a
    ''' fresh instance cannot tell "never set" from "first item" by these values alone.
    ''' </summary>
    Public PrevTab As Integer
    Public CurrentTab As Integer
    Dim _guideState As Reporting.Reporting2.GuideState
    Public ITabCaption As String
    ''' <summary>
    ''' Public arrays of controls, each Nothing until sized. Growing one with ReDim Preserve copies
    ''' the existing references into a new array, while ReDim without Preserve drops them and leaves
    ''' every slot Nothing.
    ''' </summary>
    Public Checkbox1() As RenlevoControls.CheckBoxNC
    Public RadioButton1() As RenlevoControls.RadioButtonNC
    Public PanelBlue1() As RenlevoControls.PanelNC
    Public Combobox1() As RenlevoControls.ComboBoxNC
    Public Label1() As RenlevoControls.LabelNC
    Public Listbox1() As RenlevoControls.ListBoxNC
    Public CheckedListbox1() As System.Windows.Forms.CheckedListBox
    Public Picturebox1() As RenlevoControls.PictureBoxNC
    Public TabPage1() As System.Windows.Forms.TabPage
    Public Textbox1() As RenlevoControls.TextBoxNC
    ''' <summary>
    ''' Spreadsheet and SpreadsheetPanel are separate arrays; nothing in these declarations ties
    ''' their lengths or indices together.
    ''' </summary>
    Public Spreadsheet() As FarPoint.Win.Spread.FpSpread
    Public SpreadsheetPanel() As RenlevoControls.PanelBlueBorder
    Public DateTime1() As System.Windows.Forms.DateTimePicker
    Public Button1() As RenlevoControls.ButtonNC
    Public Button2() As RenlevoControls.ButtonNC
    Public Button3() As RenlevoControls.ButtonNC
    Public Button4() As RenlevoControls.ButtonNC
    ''' <summary>
    ''' Private single reference, distinct from the Button1 to Button4 arrays; it stays Nothing
    ''' until assigned.
    ''' </summary>
    Dim _buttonDefault As RenlevoControls.ButtonNC
    Public TabButtonPanel1() As RenlevoControls.PanelCurvedNC
    Public TabButton1() As RenlevoControls.ButtonNC
    Public TabSpacerSilver1() As RenlevoControls.PanelNC
    Public TabSpacerSilverInside1() As RenlevoControls.PanelNC
    Public TabSpacerWhite1() As RenlevoControls.PanelNC
    ''' <summary>
    ''' Starts False, the same value as a layout that was never touched.
    ''' </summary>
    Dim _layoutChanged As Boolean
    Public LayoutPanel1() As RenlevoControls.PanelNC
    Public LayoutPanel2() As RenlevoControls.PanelNC
    Public HeadingPanel1() As RenlevoControls.HeadingUnderline
    Public HeadingPanel2() As RenlevoControls.HeadingLine

#Region "RecentList"

#End Region

    ''' <summary>
    ''' ActiveTabIndex is a different field from the Private _activeTabIndex declared further down.
    ''' The leading underscore makes the names distinct even though Visual Basic ignores case, so
    ''' writing one leaves the other unchanged.
    ''' </summary>
    Public NumTabs As Integer
    Public ActiveTabIndex As Integer
    ''' <summary>
    ''' These Strings start as Nothing. Visual Basic's = operator treats Nothing as equal to an
    ''' empty string, but calling an instance method such as Length or Trim on Nothing throws.
    ''' </summary>
    Public tfilename As String
    Public tdesc As String
    Public TempID As String

#Region "Windows"

    ''' <summary>
    ''' Nothing until sized; a ToolStripMenuItem only shows on screen once it is added to a menu's
    ''' item collection, so filling this array alone changes nothing visible.
    ''' </summary>
    Public MnuWindow() As System.Windows.Forms.ToolStripMenuItem

#End Region

    Friend ProcMenuItems() As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Plain Public Boolean with no synchronization; any caller may set or clear it at any time.
    ''' </summary>
    Public StopFlag As Boolean
    Friend UseDpiScaling As Boolean
    Friend AdvancedModeEnabled As Boolean
    ''' <summary>
    ''' Starts False and becomes True only through an explicit assignment; no declaration here sets
    ''' it.
    ''' </summary>
    Friend IsInitialized As Boolean
    Dim _isRunning As Boolean
    Dim _tabWidth As Integer
    Dim _tabHeight As Integer
    Dim _isPanelVisible As Boolean
    Dim _isToolbarVisible As Boolean
    Dim _isHelpVisible As Boolean

    ''' <summary>
    ''' Private Const fixed at compile time and shared by every instance; no per-object storage is
    ''' kept, and only this class can use it.
    ''' </summary>
    Private Const DefaultPanelHeight As Integer = 304

    ''' <summary>
    ''' FormWindowState.Normal has the underlying value 0, so until this field is assigned it reads
    ''' as Normal, not Minimized or Maximized.
    ''' </summary>
    Friend _savedWindowState As System.Windows.Forms.FormWindowState
    Dim _spacerPanel As RenlevoControls.PanelNC
    Dim _isPositioning As Boolean
    ''' <summary>
    ''' Layout2 and Layout hold different record types, LayoutState and OutputState; assigning one
    ''' does not affect the other.
    ''' </summary>
    Friend Layout2 As Reporting.PanelLoader.LayoutState
    Dim _panelOffsetX As Integer
    Dim _panelOffsetY As Integer
    Dim _panelWidth As Integer
    ''' <summary>
    ''' Friend Boolean that starts False, so any check of it passes as "not suppressed" until
    ''' something sets it.
    ''' </summary>
    Friend SuppressUpdates As Boolean
    Friend Layout As Reporting.PanelLoader.OutputState
    Dim _pendingCount As Integer
    ''' <summary>
    ''' Both arrays are Nothing until sized, and no declaration links their lengths.
    ''' </summary>
    Dim _columnWidths() As Integer
    Dim _rowHeights() As Integer
    Dim _activeTabIndex As Integer
    ''' <summary>
    ''' Nothing until assigned, like the other arrays; test it for Nothing before reading its
    ''' Length.
    ''' </summary>
    Dim _recentFileNames() As String
    ''' <summary>
    ''' Starts at 0.0. Multiplying by it before assignment yields 0, and dividing by it yields
    ''' Infinity or NaN rather than an exception, because Double division by zero never throws. For
    ''' example, 10 / 0.0 gives Infinity and 0 / 0.0 gives NaN.
    ''' </summary>
    Dim _scaleFactor As Double
    ''' <summary>
    ''' Starts False, so a fresh instance reads as having no unsaved changes.
    ''' </summary>
    Dim _isDirty As Boolean
    Dim _statusText As String
    Dim _offsetX As Integer
    Dim _offsetY As Integer
    ''' <summary>
    ''' Integer counter that starts at 0; it can go negative or wrap only through code that changes
    ''' it, since no bounds are declared.
    ''' </summary>
    Dim _changeGuard As Integer

End Class
End Namespace
