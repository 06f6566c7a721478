' Declares the WithEvents fields that hold the controls of a sealed Windows Forms form: its menu
' strip, menu items and separators, panels, labels, buttons, a combo box, a flow layout panel, a
' split container with a tree view, a status strip and a timer. After these come public and
' private fields that carry view, search, selection and layout state. Because the control fields
' are WithEvents, a method in the class that names one of them in a Handles clause is attached to
' the events of whatever instance that field holds, and is detached when the field is reassigned.
' None of the state fields has an initializer, so each starts at its language default: Nothing for
' strings, arrays and objects, False for Booleans and zero for numbers.
#Region "USING"

Imports RenlevoControls
Imports System.Windows.Forms
Imports TXTextControl
Imports FarPoint.Win.Spread
Imports System.Drawing

#End Region

Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class PasswordForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Typed as IContainer so that components added to it can be disposed together through one
    ''' Dispose call on the container. No value is assigned here, so it stays Nothing until set and
    ''' must be checked before use.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control field is Friend, so any code in the same assembly can read or replace it. Each
    ''' is also WithEvents, so replacing it moves Handles-based handlers to the new instance, and
    ''' setting it to Nothing detaches them.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents Menu_View As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Window As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator51 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator54 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolbarPanel As RenlevoControls.PanelNC
    Friend WithEvents Btn_Spreadsheet As RenlevoControls.ButtonOrange
    Friend WithEvents OutputWindowButton As RenlevoControls.ButtonOrange
    Friend WithEvents SpacerTop As RenlevoControls.PanelNC
    ''' <summary>
    ''' Panel1 here and Panel2 below are standalone PanelNC fields. They are not the child panels of
    ''' SplitContainer1, which are reached through SplitContainer1.Panel1 and
    ''' SplitContainer1.Panel2.
    ''' </summary>
    Friend WithEvents Panel1 As RenlevoControls.PanelNC
    Friend WithEvents OutputCollectionButton As RenlevoControls.ButtonOrange
    ''' <summary>
    ''' A ContextMenuStrip appears only when it is assigned to a control's ContextMenuStrip property
    ''' or is shown from code. Declaring the field alone ties it to no control.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents LoadSelectedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddToFavoritesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel21 As RenlevoControls.PanelNC
    Friend WithEvents Label59 As RenlevoControls.LabelNC
    Friend WithEvents Label56 As RenlevoControls.LabelNC
    Friend WithEvents Label55 As RenlevoControls.LabelNC
    Friend WithEvents Label52 As RenlevoControls.LabelNC
    Friend WithEvents Label48 As RenlevoControls.LabelNC
    Friend WithEvents Label46 As RenlevoControls.LabelNC
    Friend WithEvents Label44 As RenlevoControls.LabelNC
    Friend WithEvents Label43 As RenlevoControls.LabelNC
    Friend WithEvents Label42 As RenlevoControls.LabelNC
    Friend WithEvents Label40 As RenlevoControls.LabelNC
    Friend WithEvents Label37 As RenlevoControls.LabelNC
    Friend WithEvents Label36 As RenlevoControls.LabelNC
    Friend WithEvents Label35 As RenlevoControls.LabelNC
    Friend WithEvents Label33 As RenlevoControls.LabelNC
    Friend WithEvents Label31 As RenlevoControls.LabelNC
    Friend WithEvents Label53 As RenlevoControls.LabelNC
    Friend WithEvents Label50 As RenlevoControls.LabelNC
    Friend WithEvents Label49 As RenlevoControls.LabelNC
    Friend WithEvents Label45 As RenlevoControls.LabelNC
    Friend WithEvents Label41 As RenlevoControls.LabelNC
    Friend WithEvents Label38 As RenlevoControls.LabelNC
    Friend WithEvents Label51 As RenlevoControls.LabelNC
    Friend WithEvents Label47 As RenlevoControls.LabelNC
    Friend WithEvents Label39 As RenlevoControls.LabelNC
    Friend WithEvents Label34 As RenlevoControls.LabelNC
    Friend WithEvents Label2 As RenlevoControls.LabelNC
    Friend WithEvents Label54 As RenlevoControls.LabelNC
    Friend WithEvents LabelPath As RenlevoControls.LabelNC
    Friend WithEvents Menu_View_ToolBar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator50 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ProcedureDescriptionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelMenuStrip As RenlevoControls.PanelNC
    Friend WithEvents ContextMenuStripLeftButtons As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Label7 As RenlevoControls.LabelNC
    Friend WithEvents ComboBoxSearch As RenlevoControls.ComboBoxNC
    Friend WithEvents SubmitSearchButton As RenlevoControls.ButtonOrange
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ProcButtonLargeBase As RenlevoControls.ButtonOrange
    Friend WithEvents Panel14 As RenlevoControls.PanelNC
    Friend WithEvents PanelGrayBack As RenlevoControls.PanelNC
    Friend WithEvents PanelTitle As RenlevoControls.PanelCurvedNC
    Friend WithEvents PanelProcsBack As RenlevoControls.PanelNC
    Friend WithEvents Panel2 As RenlevoControls.PanelNC
    Friend WithEvents ProcButtonMediumBase As RenlevoControls.ButtonOrange
    Friend WithEvents Panel19 As RenlevoControls.PanelNC
    Friend WithEvents Panel12 As RenlevoControls.PanelNC
    Friend WithEvents Panel17 As RenlevoControls.PanelNC
    Friend WithEvents Panel20 As RenlevoControls.PanelNC
    Friend WithEvents PanelProcButtons As RenlevoControls.PanelNC
    Friend WithEvents Menu_View_List As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_Tiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_Icons As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel7 As RenlevoControls.PanelNC
    Friend WithEvents PanelDarkLine As RenlevoControls.PanelNC
    ''' <summary>
    ''' A SplitContainer holds two child panels separated by a movable splitter. Its
    ''' SplitterDistance is measured in pixels from the left or top edge, depending on Orientation.
    ''' </summary>
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TreeView2 As System.Windows.Forms.TreeView
    Friend WithEvents Panel26 As RenlevoControls.PanelNC
    Friend WithEvents CollapseButton As RenlevoControls.ButtonOrange
    Friend WithEvents ExpandButton As RenlevoControls.ButtonOrange
    Friend WithEvents ToolStripSeparator66 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_View_Expand As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_Collapse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel28 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC1 As RenlevoControls.LabelNC
    Friend WithEvents ListButton As RenlevoControls.ButtonOrange
    Friend WithEvents TilesButton As RenlevoControls.ButtonOrange
    Friend WithEvents IconsButton As RenlevoControls.ButtonOrange
    Friend WithEvents CatFavorites As RenlevoControls.ButtonOrange
    Friend WithEvents PanelNC2 As RenlevoControls.PanelNC
    Friend WithEvents CatAll As RenlevoControls.ButtonOrange
    Friend WithEvents CatRecent As RenlevoControls.ButtonOrange
    Friend WithEvents CustomizeFavorites As RenlevoControls.ButtonOrange
    Friend WithEvents PanelNC3 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC2 As RenlevoControls.LabelNC
    Friend WithEvents Panel29 As RenlevoControls.PanelNC
    Friend WithEvents PanelCurvedNC1 As RenlevoControls.PanelCurvedNC
    Friend WithEvents Panel5 As RenlevoControls.PanelNC
    Friend WithEvents Panel6 As RenlevoControls.PanelNC
    Friend WithEvents PanelCurvedNC2 As RenlevoControls.PanelCurvedNC
    Friend WithEvents Panel8 As RenlevoControls.PanelNC
    Friend WithEvents Panel9 As RenlevoControls.PanelNC
    Friend WithEvents ToolTipNC1 As RenlevoControls.ToolTipNC
    Friend WithEvents ProcButtonListBase As RenlevoControls.ButtonOrange
    Friend WithEvents WebButton As RenlevoControls.ButtonOrange
    Friend WithEvents OptionsButton As RenlevoControls.ButtonOrange
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents P_186_MeansTwoPoissonRatio As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_185_MeansTwoPoissonDiff As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Test As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Window_Separator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Home As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Home_Options As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Although named ToolStripMenuItem1, this field is a ToolStripSeparator, as are
    ''' ToolStripMenuItem4, 5, 6, 7, 71, 72, 74, 76, 77 and 79. Casting any of them to
    ''' ToolStripMenuItem with DirectCast or CType throws InvalidCastException.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Home_Exit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_About As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_LicenseKey As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Help_MoreHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_MoreHelp_QuickStart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_MoreHelp_References As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_Updates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_Citation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Window_Separator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Window_OutputSaved1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Window_OutputSaved2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Window_OutputSaved3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Window_OutputSaved4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Window_OutputSaved5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_ContactUs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Panel_Help As RenlevoControls.PanelNC
    Friend WithEvents Btn_ShowHideToolbar As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_Help As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_HelpVideos As RenlevoControls.ButtonOrange
    Friend WithEvents ToolStripSeparator47 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Unlike the similarly named separators, ToolStripMenuItem3 is a real ToolStripMenuItem and
    ''' can carry text, a Click handler and sub-items.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_Videos_Navigator As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_Videos_GettingStarted As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator49 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Help_Videos_AllVideos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_GettingStartedWindow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn_Purchase As RenlevoControls.ButtonOrange
    Friend WithEvents LabelNC3 As RenlevoControls.LabelNC
    Friend WithEvents PanelSearchButton As RenlevoControls.PanelNC
    ''' <summary>
    ''' A System.Windows.Forms.Timer raises Tick on the UI thread through the message loop, so its
    ''' handlers may touch controls directly but run only when that thread is free. It raises
    ''' nothing until Enabled is True or Start is called.
    ''' </summary>
    Friend WithEvents LayoutTimer As System.Windows.Forms.Timer
    Friend WithEvents PanelNC222 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC1 As RenlevoControls.PanelNC
    Friend WithEvents Menu_Tools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Tools_Calculators As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_072_ProbCalc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem71 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents P_138_ChiSquareESCalc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_144_ORPropCalc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_137_SDCalc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_139_SurvParmConvTool_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Tools_Data As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Tools_BoxCoxTransformation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_300_BoxCoxSingle3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_301_BoxCoxMultiGroup3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_302_BoxCoxLinReg3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator163 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents P_093_DataReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_023_DataScreening As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_311_GrubbsTest1c As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem72 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents P_287_DataSim As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem74 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Tools_DataMatching As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_299_DataMatchGreedy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_297_DataMatchOptimal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator157 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents P_298_PropensityStrat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem77 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents P_397_DescStatSumList2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Tools_ClustRand As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_424_ClustMeans_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_425_ClustProps_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_426_ClustRates_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem76 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents P_184_TimeCalc_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator153 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Tools_RandomSampling As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_512_SRS_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_513_StratRS_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator164 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents P_514_SRSGroup_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_515_StratRSGroup_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_511_RandLists_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator23 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents P_260_DataMerge As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Tools_Macros As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_200_MacroHome As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Tools_Macros_Play As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem79 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents P_537_ExportToR As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator

#Region "PUBLIC VARIABLES"

    ''' <summary>
    ''' A public array with no bounds, so it is Nothing until assigned or ReDim'd. Reading Length or
    ''' indexing before then throws NullReferenceException, and because it is Public, any other
    ''' class may replace the whole array.
    ''' </summary>
    Public MnuWindow() As ToolStripMenuItem


    Private _formState As FormState

    ''' <summary>
    ''' Starts as Nothing. The Visual Basic = operator treats Nothing and a zero-length string as
    ''' equal, but reading Length or calling Trim on the field throws until a value is assigned.
    ''' </summary>
    Private _searchText As String
    Private _isInitializing As Boolean

    ''' <summary>
    ''' Like MnuWindow, a public unbounded array that is Nothing until allocated. After ReDim
    ''' ButtonCats(4), for example, it holds five zeros at indexes 0 to 4.
    ''' </summary>
    Public ButtonCats() As Integer
    ''' <summary>
    ''' Starts at 0, the same value as the first position of a zero-based array, so an index that
    ''' was never set and a selection of the first entry look alike.
    ''' </summary>
    Private _selectedWindowIndex As Integer

    ''' <summary>
    ''' Nothing until first assigned, so any member access through it needs a Nothing check.
    ''' </summary>
    Private _lastClickedButton As ButtonOrange

    Private _isDirty As Boolean

    ''' <summary>
    ''' Both arrays of Reporting.EstimateTypes items are Nothing until allocated, so loops over them
    ''' need a Nothing check first. UBound on an array that is Nothing throws, while on an array
    ''' ReDim'd to one element, as in ReDim a(0), it returns 0.
    ''' </summary>
    Private _procedureItems() As Reporting.EstimateTypes.ProcedureItem
    Private PageRecords() As Reporting.EstimateTypes.PageRecord

    ''' <summary>
    ''' MatchList and ResultMessage follow the same Nothing-until-assigned rule as the other String
    ''' fields. Concatenating Nothing with &amp; yields just the other operand, so Nothing &amp; "x"
    ''' gives "x".
    ''' </summary>
    Private MatchList As String
    Private ResultMessage As String

    ''' <summary>
    ''' Both flags start False. They are independent fields, so nothing here stops both from being
    ''' True at once.
    ''' </summary>
    Private _isRecentVisible As Boolean
    Private _isFavoritesVisible As Boolean
    ''' <summary>
    ''' Nothing until allocated. After allocation, each element is itself Nothing until set, so
    ''' ReDim _recentFiles(3) gives four Nothing entries, not four empty strings.
    ''' </summary>
    Private _recentFiles() As String
    Private _currentProcedure As String

    ''' <summary>
    ''' Starts False whatever the actual expanded state of the TreeView2 nodes, so it matches the
    ''' tree only after code assigns it.
    ''' </summary>
    Private _isTreeExpanded As Boolean

    ''' <summary>
    ''' A separate field from _searchText. Both start as Nothing, so comparing them with = before
    ''' either is set gives True.
    ''' </summary>
    Private LastSearchText As String

    ''' <summary>
    ''' Starts at 0.0. Because it is a Single, dividing by it does not throw but gives Infinity or
    ''' NaN: 12 / 0.0F is Infinity and 0 / 0.0F is NaN. Multiplying a size by it gives 0, so it must
    ''' be set before it is used for sizing.
    ''' </summary>
    Private _zoomFactor As Single

    ''' <summary>
    ''' An Integer that starts at 0, the same value an explicit reset to zero would give, so a zero
    ''' here cannot show whether it was ever set.
    ''' </summary>
    Private _layoutStep As Integer

#End Region

End Class
End Namespace
