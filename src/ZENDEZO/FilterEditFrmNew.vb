' Declares the filter editor form and its state. The control fields hold the designer-built
' controls for list, range and advanced conditions, the notes box, the variables list, the tabs
' and the menus. The private fields hold the editing state that the event handlers share. The
' constructor builds the controls first, then creates the working filter object and switches the
' form to manual positioning. Dispose releases the designer component container and then the base
' form.
Imports Reporting
Imports Reporting.AppEnums

Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class FilterEditFrmNew
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control field is declared WithEvents, so any method with a Handles clause naming that
    ''' field is attached when the field is assigned, and moves to the new object if the field is
    ''' later replaced.
    ''' </summary>
    Friend WithEvents PanelFormBack1 As RenlevoControls.PanelFormBack
    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents NavButtonsPanel As System.Windows.Forms.Panel
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Label_AdvancedCondition As RenlevoControls.LabelNC
    Friend WithEvents RB_All As RenlevoControls.RadioButtonNC
    Friend WithEvents RB_Any As RenlevoControls.RadioButtonNC
    Friend WithEvents ListBox_FilterConditions As RenlevoControls.ListBoxNC
    Friend WithEvents Btn_NewListCondition As RenlevoControls.ButtonNC
    Friend WithEvents Btn_DeleteCondition As RenlevoControls.ButtonNC
    Friend WithEvents Btn_ListSelectAll As RenlevoControls.ButtonNC
    Friend WithEvents Btn_ListClearAll As RenlevoControls.ButtonNC
    Friend WithEvents Btn_OR1 As RenlevoControls.ButtonNC
    Friend WithEvents Btn_AND1 As RenlevoControls.ButtonNC
    Friend WithEvents Btn_OR2 As RenlevoControls.ButtonNC
    Friend WithEvents Btn_AND2 As RenlevoControls.ButtonNC
    Friend WithEvents ToolTipNC1 As RenlevoControls.ToolTipNC
    Friend WithEvents Btn_AND3 As RenlevoControls.ButtonNC
    Friend WithEvents Btn_OR3 As RenlevoControls.ButtonNC
    Friend WithEvents Panel_FilterBack As RenlevoControls.PanelNC
    Friend WithEvents ButtonNC1 As RenlevoControls.ButtonNC
    Friend WithEvents Panel_Help As RenlevoControls.PanelNC
    Friend WithEvents Btn_Help As RenlevoControls.ButtonOrange
    Friend WithEvents LabelNC9 As RenlevoControls.LabelNC
    Friend WithEvents ButtonNC3 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBoxNC2 As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC3 As RenlevoControls.LabelNC
    ''' <summary>
    ''' RB_ListEq and RB_ListNotEq sit in the same container as a pair of radio buttons, so Windows
    ''' Forms lets only one of them be checked at a time.
    ''' </summary>
    Friend WithEvents RB_ListEq As RenlevoControls.RadioButtonNC
    Friend WithEvents RB_ListNotEq As RenlevoControls.RadioButtonNC
    Friend WithEvents ButtonNC2 As RenlevoControls.ButtonNC
    Friend WithEvents TabControlNC1 As RenlevoControls.TabControlNC
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelBlueBorder1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelBlueBorder3 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC17 As RenlevoControls.PanelNC
    Friend WithEvents RichTextBox_Notes As System.Windows.Forms.RichTextBox
    Friend WithEvents Btn_RangeValFunction1 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBox_RangeLogic1 As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_RangeValFunction2 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBox_RangeVal2 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox_RangeLogic2 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox_RangeVal1 As RenlevoControls.ComboBoxNC
    Friend WithEvents Panel_ConditionEditor As RenlevoControls.PanelNC
    Friend WithEvents Btn_ListAddValues As RenlevoControls.ButtonNC
    Friend WithEvents Label_ValNotInDatabase As RenlevoControls.LabelNC
    Friend WithEvents Btn_NewRangeCondition As RenlevoControls.ButtonNC
    Friend WithEvents Btn_NewAdvancedCondition As RenlevoControls.ButtonNC
    Friend WithEvents Panel_ListCondition As RenlevoControls.PanelNC
    Friend WithEvents Label_FilterHeading As RenlevoControls.LabelNC
    Friend WithEvents Heading_ListCondition As RenlevoControls.HeadingUnderline
    Friend WithEvents Panel_RangeCondition As RenlevoControls.PanelNC
    Friend WithEvents Heading_RangeCondition As RenlevoControls.HeadingUnderline
    Friend WithEvents Label_RangeVar As RenlevoControls.LabelNC
    Friend WithEvents Label_ListVar As RenlevoControls.LabelNC
    Friend WithEvents RB_RangeAnd As RenlevoControls.RadioButtonNC
    Friend WithEvents RB_RangeOr As RenlevoControls.RadioButtonNC
    Friend WithEvents Heading_AdvancedCondition As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelBlueBorder2 As RenlevoControls.PanelBlueBorder
    Friend WithEvents TextBox_AdvancedFilter As System.Windows.Forms.RichTextBox
    Friend WithEvents Btn_function As RenlevoControls.ButtonNC
    Friend WithEvents PanelCurvedNC3 As RenlevoControls.PanelCurvedNC
    Friend WithEvents LabelNC2 As RenlevoControls.LabelNC
    Friend WithEvents ListBox_Variables As RenlevoControls.ListBoxNC
    Friend WithEvents CB_Sorted As RenlevoControls.CheckBoxNC
    Friend WithEvents LabelNC1 As RenlevoControls.LabelNC
    Friend WithEvents Btn_InsertVariable As RenlevoControls.ButtonNC
    Friend WithEvents Btn_Clear As RenlevoControls.ButtonNC
    Friend WithEvents Btn_Reset As RenlevoControls.ButtonNC
    Friend WithEvents PanelCurvedNC1 As RenlevoControls.PanelCurvedNC
    Friend WithEvents Btn_parenth As RenlevoControls.ButtonNC
    Friend WithEvents Btn_quotes As RenlevoControls.ButtonNC
    Friend WithEvents Btn_plus As RenlevoControls.ButtonNC
    Friend WithEvents Btn_minus As RenlevoControls.ButtonNC
    Friend WithEvents Btn_mult As RenlevoControls.ButtonNC
    Friend WithEvents Btn_div As RenlevoControls.ButtonNC
    Friend WithEvents Btn_lt As RenlevoControls.ButtonNC
    Friend WithEvents Btn_gte As RenlevoControls.ButtonNC
    Friend WithEvents Btn_gt As RenlevoControls.ButtonNC
    Friend WithEvents Btn_ne As RenlevoControls.ButtonNC
    Friend WithEvents Btn_lte As RenlevoControls.ButtonNC
    Friend WithEvents Btn_eq As RenlevoControls.ButtonNC
    Friend WithEvents Btn_pwr As RenlevoControls.ButtonNC
    Friend WithEvents Panel_AdvancedCondition As RenlevoControls.PanelNC
    Friend WithEvents LabelNC4 As RenlevoControls.LabelNC
    Friend WithEvents SpinBox_NumVarCols As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC6 As RenlevoControls.LabelNC
    Friend WithEvents SpinBox_NumListCols As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNC7 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC112 As RenlevoControls.PanelNC
    ''' <summary>
    ''' The menu items below are separate objects from the form's buttons, so a handler on a button
    ''' does not run for its matching menu item unless it also lists that item in its Handles
    ''' clause.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents Menu_File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_Load As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_Save As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_Filter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Panel_NoConditions As RenlevoControls.PanelNC
    Friend WithEvents LabelNC5 As RenlevoControls.LabelNC
    Friend WithEvents Heading_NoConditions As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNC12 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC11 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC10 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC8 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC14 As RenlevoControls.LabelNC
    Friend WithEvents Btn_NewAdvancedCondition2 As RenlevoControls.ButtonNC
    Friend WithEvents Btn_NewListCondition2 As RenlevoControls.ButtonNC
    Friend WithEvents Btn_NewRangeCondition2 As RenlevoControls.ButtonNC
    Friend WithEvents Btn_ImportFilter As RenlevoControls.ButtonNC
    Friend WithEvents Btn_Video As RenlevoControls.ButtonOrange
    Friend WithEvents Menu_Help_Video As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' The working filter object, assigned in the constructor only after InitializeComponent has
    ''' run.
    ''' </summary>
    Private _filterType As FilterType
    ''' <summary>
    ''' Has no initializer, so it holds the default value of FilterType until something assigns it.
    ''' </summary>
    Private _pendingFilterType As FilterType
    ''' <summary>
    ''' Starts at 0, which is also a valid list position, so a zero value alone does not show that a
    ''' condition has been chosen.
    ''' </summary>
    Private _activeConditionIndex As Integer
    Private _filterOptions As ConditionKind
    ''' <summary>
    ''' Like the other Boolean flags except _isAdvancedMode, this starts False because it has no
    ''' initializer.
    ''' </summary>
    Private _isFilterLoaded As Boolean
    Private _isEditing As Boolean
    Private _isValidated As Boolean
    ''' <summary>
    ''' Field initializers run before the constructor body, so this text is read from the string
    ''' table before InitializeComponent creates any control.
    ''' </summary>
    Private _extraItemText As String = StringTable.ReadString(397919)
    ''' <summary>
    ''' This is the only mode flag that starts True, while _isListMode and _isRangeMode start False.
    ''' </summary>
    Private _isAdvancedMode As Boolean = True
    Private _isListMode As Boolean
    Private _currentValueKind As Values.DataKind
    ''' <summary>
    ''' Starts at 0 until assigned.
    ''' </summary>
    Private _variableCount As Integer
    Private _isRangeMode As Boolean
    ''' <summary>
    ''' Declared as Object but given a string from the string table, so code that compares it must
    ''' allow for either a string or another object being stored here later.
    ''' </summary>
    Private _selectedItem As Object = StringTable.ReadString(397952)
    ''' <summary>
    ''' Both arrays start as Nothing, not as empty arrays, so reading Length or looping over them
    ''' before they are assigned raises a NullReferenceException.
    ''' </summary>
    Private _listValues() As String
    Private _variableNames() As String
    Private _isNotesChanged As Boolean
    ''' <summary>
    ''' Stays Nothing until assigned, so a comparison against it must handle Nothing as well as an
    ''' empty string.
    ''' </summary>
    Private _originalFilterText As String

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Created after InitializeComponent, so the field is still unassigned while the controls
        ' are being built and their property changes are applied.
        _filterType = New FilterType
        ' Add any initialization after the InitializeComponent() call.
        StartPosition = FormStartPosition.Manual
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is always disposed, even if disposing the
        ' component container throws.
        Try
            ' The disposing flag is True only when Dispose is called explicitly, so managed
            ' components are released only in that case and never from a finalizer path.
            If disposing Then
                ' Guards against the container never having been created, so Dispose can run
                ' without a NullReferenceException.
                If Not (_components Is Nothing) Then
                    _components.Dispose()
                End If
            End If
        Finally
            ' Runs last so the base Form can release its own window handle and child controls
            ' after the designer components are gone.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
End Namespace
