' Declares the controls of a Windows Forms dialog along with a few state fields, and handles its
' construction and disposal. The controls are declared as WithEvents fields, so handler methods
' elsewhere in the partial class can bind to them with Handles clauses. The constructor builds
' every control through InitializeComponent. The state fields are set by their declarations before
' that call runs. On disposal the form first releases the _components container and then lets the
' base Form finish.
Imports RenlevoControls


Imports FarPoint.Win.Spread

Namespace ZENDEZO
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class NumberFormatFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each control is a Friend WithEvents field, so code in the same assembly can reach it.
    ''' Assigning a new object to one of these fields detaches the Handles-bound handlers from the
    ''' old object and attaches them to the new one.
    ''' </summary>
    Friend WithEvents ToolTipNC1 As RenlevoControls.ToolTipNC
    Friend WithEvents FormatCategoryLabel As RenlevoControls.LabelNC
    Friend WithEvents Listbox_NumCustomFormat As RenlevoControls.ListBoxNC
    Friend WithEvents LabelNC10 As RenlevoControls.LabelNC
    Friend WithEvents Check_UseThousandsSep As RenlevoControls.CheckBoxNC
    Friend WithEvents Listbox_NumCategory As RenlevoControls.ListBoxNC
    Friend WithEvents LabelNC11 As RenlevoControls.LabelNC
    Friend WithEvents RB_NegMinus As RenlevoControls.RadioButtonNC
    Friend WithEvents RB_NegParenth As RenlevoControls.RadioButtonNC
    Friend WithEvents Panel_NegNumFormat As RenlevoControls.PanelNC
    Friend WithEvents Panel_DecPlaces As RenlevoControls.PanelNC
    Friend WithEvents Panel_CurrencySymFormat As RenlevoControls.PanelNC
    Friend WithEvents DropDown_CurrencySym As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC12 As RenlevoControls.LabelNC
    Friend WithEvents RB_CurrencySymAfter As RenlevoControls.RadioButtonNC
    Friend WithEvents RB_CurrencySymBefore As RenlevoControls.RadioButtonNC
    Friend WithEvents Check_CurrencySymAddSpace As RenlevoControls.CheckBoxNC
    Friend WithEvents Label_FormattedPos As RenlevoControls.LabelNC
    Friend WithEvents Label_FormattedNeg As RenlevoControls.LabelNC
    Friend WithEvents FormatLabel As RenlevoControls.LabelNC
    Friend WithEvents Label_ArrowPos As RenlevoControls.LabelNC
    Friend WithEvents Label_ArrowNeg As RenlevoControls.LabelNC
    Friend WithEvents Label_TitlePos As RenlevoControls.LabelNC
    Friend WithEvents Label_SamplePos As RenlevoControls.LabelNC
    Friend WithEvents Check_SpaceBeforePercent As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_LowerCaseE As RenlevoControls.CheckBoxNC
    Friend WithEvents LabelNC17 As RenlevoControls.LabelNC
    Friend WithEvents Panel_SpecialFormat As RenlevoControls.PanelNC
    Friend WithEvents Panel_NumCustomFormat As RenlevoControls.PanelNC
    Friend WithEvents TextBox_NumCustomFormat As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNC18 As RenlevoControls.LabelNC
    Friend WithEvents Label_FormattedZero As RenlevoControls.LabelNC
    Friend WithEvents Label_NewNumFormat As RenlevoControls.LabelNC
    Friend WithEvents Label_ArrowZero As RenlevoControls.LabelNC
    Friend WithEvents Label_OldNumFormat As RenlevoControls.LabelNC
    Friend WithEvents LabelNC20 As RenlevoControls.LabelNC
    Friend WithEvents Panel1 As RenlevoControls.PanelNC
    Friend WithEvents Btn_Cancel As RenlevoControls.ButtonNC
    Friend WithEvents Btn_OK As RenlevoControls.ButtonNC
    Friend WithEvents HeadingUnderline3 As RenlevoControls.HeadingUnderline
    Friend WithEvents HeadingLine2 As RenlevoControls.HeadingLine
    Friend WithEvents PanelBlueBorder1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC2 As RenlevoControls.PanelNC
    Friend WithEvents TabControlNC1 As RenlevoControls.TabControlNC
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents PanelNC1 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC5 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC4 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC3 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC26 As RenlevoControls.LabelNC
    Friend WithEvents Panel_NumFormat As RenlevoControls.PanelNC
    Friend WithEvents PanelNC8 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC9 As RenlevoControls.PanelNC
    Friend WithEvents HeadingLine1 As RenlevoControls.HeadingLine
    Friend WithEvents Label_SampleDate As RenlevoControls.LabelNC
    Friend WithEvents Label_DateArrow As RenlevoControls.LabelNC
    Friend WithEvents Label_OldDateFormat As RenlevoControls.LabelNC
    Friend WithEvents LabelNC5 As RenlevoControls.LabelNC
    Friend WithEvents Label_NewDateFormat As RenlevoControls.LabelNC
    Friend WithEvents Label_DateInfo1 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC23 As RenlevoControls.LabelNC
    Friend WithEvents Label_SampleDateFormat As RenlevoControls.LabelNC
    Friend WithEvents PanelNC10 As RenlevoControls.PanelNC
    Friend WithEvents Panel_DateFormat As RenlevoControls.PanelNC
    Friend WithEvents LabelNC21 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC7 As RenlevoControls.LabelNC
    Friend WithEvents Panel_DateCustomFormat As RenlevoControls.PanelNC
    Friend WithEvents TextBox_DateCustomFormat As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNC27 As RenlevoControls.LabelNC
    Friend WithEvents ListBox_DateCustomFormat As RenlevoControls.ListBoxNC
    Friend WithEvents LabelNC32 As RenlevoControls.LabelNC
    Friend WithEvents ListBox_DateCategory As RenlevoControls.ListBoxNC
    Friend WithEvents HeadingUnderline1 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC18 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC33 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC6 As RenlevoControls.PanelNC
    Friend WithEvents RB_NumDecimalsCustom As RenlevoControls.RadioButtonNC
    Friend WithEvents RB_NumDecimalsAuto As RenlevoControls.RadioButtonNC
    Friend WithEvents Spin_NumCustomDecimals As RenlevoControls.SpinBoxNC
    Friend WithEvents Label_SampleZero As RenlevoControls.LabelNC
    Friend WithEvents Label_TitleZero As RenlevoControls.LabelNC
    Friend WithEvents Label_SampleNeg As RenlevoControls.LabelNC
    Friend WithEvents Label_TitleNeg As RenlevoControls.LabelNC
    Friend WithEvents Check_SpaceBeforeE As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' These two ListView fields use the standard Windows Forms type rather than a RenlevoControls
    ''' wrapper. Any code written against the wrapper classes will not apply to them unchanged.
    ''' </summary>
    Friend WithEvents ListView_NumSpecialFormat As System.Windows.Forms.ListView
    Friend WithEvents ListView_DateFormat As System.Windows.Forms.ListView
    Friend WithEvents Panel_NumTextFormat As RenlevoControls.PanelNC
    Friend WithEvents Btn_PresetListsNum As RenlevoControls.DropDownButton
    Friend WithEvents PanelBlueBorder2 As RenlevoControls.PanelBlueBorder
    ''' <summary>
    ''' The FarPoint grid and its SheetView are held in separate fields. Cell-level work goes
    ''' through the sheet field, while the grid field owns the control itself.
    ''' </summary>
    Friend WithEvents FpSpread1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents LabelNC4 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_NumTextType As RenlevoControls.ComboBoxNC
    Friend WithEvents Btn_InsertValuesNum As RenlevoControls.ButtonNC
    ''' <summary>
    ''' A ContextMenuStrip and its items are separate fields. The ToolStripSeparator entries only
    ''' split the menu visually and carry no command.
    ''' </summary>
    Friend WithEvents Context_Edit_Num As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Num_Menu_Undo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Num_Menu_Redo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Num_Menu_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Num_Menu_Cut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Num_Menu_Copy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Num_Menu_Paste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Num_Menu_Separator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Num_Menu_Delete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel_DateTextFormat As RenlevoControls.PanelNC
    Friend WithEvents Btn_InsertValuesDate As RenlevoControls.ButtonNC
    Friend WithEvents PanelBlueBorder3 As RenlevoControls.PanelBlueBorder
    Friend WithEvents FpSpread2 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread2_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents LabelNC1 As RenlevoControls.LabelNC
    Friend WithEvents DropDown_DateTextType As RenlevoControls.ComboBoxNC
    Friend WithEvents Context_Edit_Date As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Date_Menu_Undo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Date_Menu_Redo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Date_Menu_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Date_Menu_Cut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Date_Menu_Copy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Date_Menu_Paste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Date_Menu_Separator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Date_Menu_Delete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn_PresetListsDate As RenlevoControls.DropDownButton
    Friend WithEvents Label_DateInfo3 As RenlevoControls.LabelNC
    Friend WithEvents Label_DateInfo2 As RenlevoControls.LabelNC
    Friend WithEvents Panel_DataNoneNum As RenlevoControls.PanelNC
    Friend WithEvents Label_DataNum As RenlevoControls.LabelNC
    Friend WithEvents Label_NoneNum As RenlevoControls.LabelNC
    Friend WithEvents Panel_DataNoneDate As RenlevoControls.PanelNC
    Friend WithEvents Label_NoneDate As RenlevoControls.LabelNC
    Friend WithEvents Label_DataDate As RenlevoControls.LabelNC

    ''' <summary>
    ''' This starts as False, the default for a Boolean field. It is a flag that other code in the
    ''' class can set while it changes controls.
    ''' </summary>
    Private _isUpdating As Boolean
    ''' <summary>
    ''' This is one of two fields of the same structure type. This one is Friend, so code outside
    ''' the form in the same assembly can read or replace it.
    ''' </summary>
    Friend FormatSettings As LegendStructures.NumberFormatStructure
    ''' <summary>
    ''' Unlike the other private fields, this one starts at a fixed 56 instead of 0. Field
    ''' initializers run before the constructor body, so the value is already in place when
    ''' InitializeComponent executes.
    ''' </summary>
    Private _selectedCategoryIndex As Integer = 56
    ''' <summary>
    ''' This second field has the same structure type as FormatSettings. It is also Friend, so
    ''' callers in the assembly can read or set it independently.
    ''' </summary>
    Friend WorkingFormat As LegendStructures.NumberFormatStructure
    ''' <summary>
    ''' This starts as True through its initializer. A form that never changes it still reports
    ''' True.
    ''' </summary>
    Friend IsDirty As Boolean = True
    ''' <summary>
    ''' No initializer is given, so this starts at 0, unlike the private index field above, which
    ''' starts at 56.
    ''' </summary>
    Friend ActiveCategory As Integer
    ''' <summary>
    ''' VB array bounds give the upper index, so New Integer(2) {} creates three elements at indices
    ''' 0 to 2, all zero. The array exists from construction, so indexing it never meets Nothing.
    ''' </summary>
    Private DateSelectedIndices As Integer() = New Integer(2) {}
    ''' <summary>
    ''' This defaults to False and is only set by code outside the constructor. Until then it reads
    ''' False, even after InitializeComponent has finished.
    ''' </summary>
    Private _isLoaded As Boolean

    ''' <summary>
    ''' The field initializers above have already run when this body starts. Any setup that reads or
    ''' changes the controls has to come after the InitializeComponent call, because the control
    ''' fields are Nothing until then.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base Form's Dispose still runs even if disposing the
        ' component container throws.
        Try
            ' The disposing parameter is False when disposal comes from finalization. In that case
            ' the managed container is left alone and only the base class cleanup runs.
            If disposing Then
                ' The container may never have been created, so it is checked for Nothing before
                ' use to avoid a NullReferenceException during disposal.
                If Not (_components Is Nothing) Then
                    ' Disposing the container disposes each component that was added to it,
                    ' releasing their resources together.
                    _components.Dispose()
                End If
            End If
        Finally
            ' This runs last in every path. The base class releases the form's window handle and
            ' disposes its child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

End Class
End Namespace
