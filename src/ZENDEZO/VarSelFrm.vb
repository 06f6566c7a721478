' Declares the fields of a dialog form: two list boxes, a spreadsheet preview, buttons for adding,
' replacing, moving and deleting entries, several menu strips and panels, and the private state
' behind them (counts, index and label arrays, icons, sort, filter and display flags). Every
' control field is Friend and WithEvents, so methods of this class can bind to the controls'
' events with Handles clauses and other code in the same assembly can reach the controls directly.
' The class is NotInheritable, so no subclass can override or extend the form.
Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class VarSelFrm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control to one moves every
    ''' Handles-clause handler onto the new instance, and setting it to Nothing detaches those
    ''' handlers, so swapping a control at run time keeps its event wiring.
    ''' </summary>
    Friend WithEvents PanelFormBack1 As RenlevoControls.PanelFormBack
    Friend WithEvents Btn_Cancel As RenlevoControls.ButtonNC
    Friend WithEvents Btn_OK As RenlevoControls.ButtonNC
    Friend WithEvents PanelBlueBorder1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC1 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC3 As RenlevoControls.PanelNC
    Friend WithEvents Panel_Buttons As RenlevoControls.PanelNC
    Friend WithEvents Btn_MoveTop As RenlevoControls.ButtonNC
    ''' <summary>
    ''' SheetView is the FarPoint Spread type for a single sheet. Cell, row and column settings for
    ''' a spread control are made through an object of this type rather than on the FpSpread itself.
    ''' </summary>
    Friend WithEvents FPSPreview_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Panel_TopBack As RenlevoControls.PanelNC
    Friend WithEvents Panel_SpreadBack As RenlevoControls.PanelBlueBorder
    Friend WithEvents Btn_MoveBottom As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DeleteVar As RenlevoControls.ButtonNC
    Friend WithEvents Btn_MoveUp As RenlevoControls.ButtonNC
    Friend WithEvents Btn_MoveDown As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DeleteAll As RenlevoControls.ButtonNC
    Friend WithEvents Label_Title As RenlevoControls.LabelNC
    Friend WithEvents Panel_AddVarsBtns As RenlevoControls.PanelNC
    Friend WithEvents PanelCurved_Columns As RenlevoControls.PanelCurvedNC
    Friend WithEvents PanelCurved_Vars As RenlevoControls.PanelCurvedNC
    Friend WithEvents PanelNC4 As RenlevoControls.PanelNC
    Friend WithEvents PanelCurved_SelectedVars As RenlevoControls.PanelCurvedNC
    Friend WithEvents PanelCurvedNC5 As RenlevoControls.PanelCurvedNC
    Friend WithEvents PanelNC15 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC2 As RenlevoControls.LabelNC
    Friend WithEvents PanelCurvedNC6 As RenlevoControls.PanelCurvedNC
    Friend WithEvents PanelNC16 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC17 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC18 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC19 As RenlevoControls.PanelNC
    Friend WithEvents Menu_View As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_ShowOnlyEmpty As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_ShowSelected As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_ShowColNumbers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_ShowColLabels As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_View_Sort123 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_SortABC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Format As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Format_Collapsed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Format_Expanded As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Format_Names As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Format_Numbers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainerNC1 As RenlevoControls.SplitContainerNC
    Friend WithEvents PanelCurved_DataPreview_Closed As RenlevoControls.PanelCurvedNC
    Friend WithEvents ListBox_Vars As RenlevoControls.ListBoxNC
    Friend WithEvents FPSPreview As FarPoint.Win.Spread.FpSpread
    Friend WithEvents ListBox_SelectedVars As RenlevoControls.ListBoxNC
    Friend WithEvents ViewMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormatMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents Btn_DataPreview_Open As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DataPreview_Closed As RenlevoControls.ButtonNC
    Friend WithEvents Panel_DataPreview_Separator As RenlevoControls.PanelNC
    Friend WithEvents PanelCurved_DataPreview_Open As RenlevoControls.PanelCurvedNC
    Friend WithEvents ToolTipNC1 As RenlevoControls.ToolTipNC
    Friend WithEvents Btn_Add As RenlevoControls.ButtonNC
    Friend WithEvents MenuEdit As System.Windows.Forms.MenuStrip
    Friend WithEvents Menu_Edit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Edit_SelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Edit_Clear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Edit_ClearAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Edit_Sort123 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Edit_SortABC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_ShowEmpty As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' These declarations use MenuStrip and ToolStripMenuItem without the System.Windows.Forms
    ''' prefix, so they compile only while that namespace is imported for the project or file.
    ''' </summary>
    Friend WithEvents MenuStrip2 As MenuStrip
    Friend WithEvents Menu_Columns_Down As ToolStripMenuItem
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents Menu_Columns_Up As ToolStripMenuItem
    Friend WithEvents MenuStrip3 As MenuStrip
    Friend WithEvents Menu_Clear_Selected As ToolStripMenuItem
    Friend WithEvents Btn_Replace As RenlevoControls.ButtonNC

    ''' <summary>
    ''' VB names are case-insensitive, but this field and _isInitialized differ by the underscore,
    ''' so they are two separate flags. Setting one leaves the other unchanged, and both start as
    ''' False.
    ''' </summary>
    Private IsInitialized As Boolean
    Private _columnCount As Integer
    Private _rowCount As Integer
    ''' <summary>
    ''' These array fields are declared without a size, so each is Nothing until code assigns an
    ''' array. Reading Length or an element before that throws NullReferenceException. Because they
    ''' are Friend, other code in the assembly can replace or edit them.
    ''' </summary>
    Friend ItemKeys() As String
    Friend VariableLabels() As String
    Friend CleanNames() As String
    Friend CleanLabels() As String
    Friend ColumnNames() As String
    Friend UpperLabels() As String
    Private ColumnTotal As Integer
    Private _isPreviewOpen As Boolean
    Private _entryCount As Integer
    Private _entryIndexes() As Integer
    Private _columnHeaders() As String
    Private IsDisabled As Boolean
    Private _showSelectedOnly As Boolean
    ''' <summary>
    ''' A Const value is copied into each place that uses it when the code is compiled, so changing
    ''' 50 here changes every use at the next build.
    ''' </summary>
    Private Const DefaultRowCount As Integer = 50
    Private LastFocusedIndex As Integer
    Private LastHighlightedIndex As Integer
    Private WasDeselected As Boolean
    Private SecondLineOffset As Single
    Private SubLineOffset As Single
    ''' <summary>
    ''' Image fields start as Nothing. Image implements IDisposable, so a field that ends up holding
    ''' the only reference to an image carries that image's GDI+ resources until it is disposed.
    ''' </summary>
    Private _checkTrueEmpty As System.Drawing.Image
    Private NormalIcon As System.Drawing.Image
    Private SelectedIcon As System.Drawing.Image
    Private BlankIcon As System.Drawing.Image
    ''' <summary>
    ''' Integer fields such as this one start at 0 before any code sets them. So until it is
    ''' assigned, any index or count read from them is 0, never -1.
    ''' </summary>
    Private _moveStep As Integer
    Private _sortMode As Integer
    Private _lastClickedColumn As Integer
    Private _varHistory() As String
    Private _initialWidth As Integer
    Private _isSorted As Boolean
    Private Const DefaultPanelHeight As Integer = 200
    Private _visibleRowCount As Integer
    Private _canUndo As Boolean
    Private _canRedo As Boolean
    Private _isFiltering As Boolean
    ''' <summary>
    ''' This field is distinct from IsInitialized above, despite the similar name.
    ''' </summary>
    Private _isInitialized As Boolean
    Private _hasFilters As Boolean
    Private _showColumnNumbers As Boolean
    Private SuffixTexts() As String
    Private _isCompact As Boolean
    ''' <summary>
    ''' An enum-typed field starts at the underlying value 0. That value holds even if the enum
    ''' defines no member equal to 0, so a check against named members can miss the starting value.
    ''' </summary>
    Private _filterOptions As Reporting.AppEnums.SettingKey
    Private _allowCheckAll As Boolean
    Private ShowSuffix As Boolean
    Private _filterType As Reporting.AppEnums.FilterType
End Class
End Namespace
