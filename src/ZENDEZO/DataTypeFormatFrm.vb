' Declares the controls and private state of a Windows Forms dialog whose inputs are named for
' data types, number format categories, decimal places, currency and negative-number styles, with
' sample labels and OK and Cancel buttons. The constructor builds the controls, and Dispose
' releases the shared component container when the form is closed. The five private fields hold
' state that the class's other partial code can read and change. None of the declared controls is
' wired to behaviour in this part of the class.
Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class DataTypeFormatFrm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is declared WithEvents so that handler methods with Handles clauses can attach
    ''' to it. Assigning a new instance to one of these fields moves those handlers to the new
    ''' control.
    ''' </summary>
    Friend WithEvents ToolTipNC1 As RenlevoControls.ToolTipNC
    Friend WithEvents FormatCategoryLabel As RenlevoControls.LabelNC
    Friend WithEvents FormatCustomListBox As RenlevoControls.ListBoxNC
    Friend WithEvents LabelNC10 As RenlevoControls.LabelNC
    Friend WithEvents FormatDecimalPlacesBox As RenlevoControls.SpinBoxNC
    Friend WithEvents FormatThousandsCB As RenlevoControls.CheckBoxNC
    Friend WithEvents DataTypeRB_Date As RenlevoControls.RadioButtonNC
    Friend WithEvents DataTypeRB_Text As RenlevoControls.RadioButtonNC
    Friend WithEvents DataTypeRB_General As RenlevoControls.RadioButtonNC
    Friend WithEvents FormatCategoryListBox As RenlevoControls.ListBoxNC
    Friend WithEvents LabelNC11 As RenlevoControls.LabelNC
    Friend WithEvents FormatNegRB1 As RenlevoControls.RadioButtonNC
    Friend WithEvents FormatNegRB2 As RenlevoControls.RadioButtonNC
    Friend WithEvents FormatNegNumPanel As RenlevoControls.PanelNC
    Friend WithEvents FormatDecPlacesPanel As RenlevoControls.PanelNC
    Friend WithEvents FormatCurrencySymPanel As RenlevoControls.PanelNC
    Friend WithEvents FormatCurrencySymBox As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC12 As RenlevoControls.LabelNC
    Friend WithEvents FormatCurrencyAfterRB As RenlevoControls.RadioButtonNC
    Friend WithEvents FormatCurrencyBeforeRB As RenlevoControls.RadioButtonNC
    Friend WithEvents GeneralLabel As RenlevoControls.LabelNC
    Friend WithEvents FormatCurrencySpaceCB As RenlevoControls.CheckBoxNC
    Friend WithEvents FormatNegRB4 As RenlevoControls.RadioButtonNC
    Friend WithEvents FormatNegRB3 As RenlevoControls.RadioButtonNC
    Friend WithEvents SamplePositiveLabel As RenlevoControls.LabelNC
    Friend WithEvents SampleNegativeLabel As RenlevoControls.LabelNC
    Friend WithEvents FormatLabel As RenlevoControls.LabelNC
    Friend WithEvents LabelNC13 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC15 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC16 As RenlevoControls.LabelNC
    Friend WithEvents SampleNumberLabel As RenlevoControls.LabelNC
    Friend WithEvents FormatPercentSpaceCB As RenlevoControls.CheckBoxNC
    Friend WithEvents FormatScientificCharCB As RenlevoControls.CheckBoxNC
    Friend WithEvents LabelNC17 As RenlevoControls.LabelNC
    Friend WithEvents FormatSpecialPanel As RenlevoControls.PanelNC
    Friend WithEvents FormatCustomPanel As RenlevoControls.PanelNC
    Friend WithEvents FormatCustomTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNC18 As RenlevoControls.LabelNC
    Friend WithEvents SampleZeroLabel As RenlevoControls.LabelNC
    Friend WithEvents SampleTextLabel As RenlevoControls.LabelNC
    Friend WithEvents FormatNewLabel As RenlevoControls.LabelNC
    Friend WithEvents LabelNC19 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC6 As RenlevoControls.LabelNC
    Friend WithEvents FormatWasLabel As RenlevoControls.LabelNC
    Friend WithEvents LabelNC20 As RenlevoControls.LabelNC
    Friend WithEvents FormatDatePanel As RenlevoControls.PanelNC
    Friend WithEvents LabelNC7 As RenlevoControls.LabelNC
    Friend WithEvents Panel1 As RenlevoControls.PanelNC
    Friend WithEvents Btn_Cancel As RenlevoControls.ButtonNC
    Friend WithEvents Btn_OK As RenlevoControls.ButtonNC
    Friend WithEvents HeadingUnderline3 As RenlevoControls.HeadingUnderline
    Friend WithEvents HeadingUnderline2 As RenlevoControls.HeadingUnderline
    Friend WithEvents HeadingLine2 As RenlevoControls.HeadingLine
    Friend WithEvents LabelNC21 As RenlevoControls.LabelNC
    Friend WithEvents PanelBlueBorder1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC2 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC1 As RenlevoControls.PanelNC
    Friend WithEvents Panel_Title As RenlevoControls.PanelNC
    Friend WithEvents Label_Title As RenlevoControls.LabelNC
    Friend WithEvents ListView_FormatDate As System.Windows.Forms.ListView
    ''' <summary>
    ''' The type name is left unqualified here, unlike the ListView above, so it must resolve
    ''' through the project's imports.
    ''' </summary>
    Friend WithEvents FormatSpecialListView As ListView
    Friend WithEvents Btn_Video As RenlevoControls.ButtonOrange

#Region " Private Variables "

    ''' <summary>
    ''' Only a flag is declared here. Whatever code sets or tests it decides how it guards against
    ''' re-entry.
    ''' </summary>
    Private _isUpdating As Boolean
    Private _selectedIndex As Integer
    Private _currentVarInfo As Reporting.AppEnums.VarInfoType
    Private _currentDataType As Reporting.Values.DataKind
    ''' <summary>
    ''' New Integer(2) {} gives three elements, indices 0 through 2, because the bound in Visual
    ''' Basic is the upper index and not the length. All three start at zero.
    ''' </summary>
    Private _lastListIndices As Integer() = New Integer(2) {}
#End Region 'Private Variables

    ''' <summary>
    ''' InitializeComponent must run first, because every control field above stays Nothing until it
    ''' has run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block means the base form's Dispose still runs even if disposing the
        ' container throws.
        Try
            ' When disposing is False, the call comes from finalization. Other managed objects may
            ' already be finalized then, so only the base class cleans up.
            If disposing Then
                ' The container can be Nothing if no designer component needed one, so it is
                ' checked before use.
                If Not (_components Is Nothing) Then
                    _components.Dispose()
                End If
            End If
        Finally
            ' The same disposing flag is passed on so the base Form applies the same managed
            ' versus unmanaged split.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
