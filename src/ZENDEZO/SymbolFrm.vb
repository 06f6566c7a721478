' Holds the controls and working state of a Windows Forms dialog made of spin boxes, split and
' drop-down buttons, check boxes, radio buttons and two picture boxes, along with structure-typed
' fields for a symbol, a fill, fill groups and a shape. Friend fields such as Symbol, FillGroups,
' ChangeAll and Cancelled are open to other code in the assembly, while the private fields hold
' preview copies of the symbol, fill and shape. The constructor builds the controls, and Dispose
' releases the component container before disposing the base form.
Imports Reporting.LegendStructures

Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class SymbolFrm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring the controls WithEvents lets handlers attach to them through Handles clauses, and
    ''' VB moves those handlers to the new control whenever one of these fields is assigned.
    ''' </summary>
    Friend WithEvents OkBtn As RenlevoControls.ButtonNC
    Friend WithEvents CancelBtn As RenlevoControls.ButtonNC
    Friend WithEvents ToolTipNC1 As RenlevoControls.ToolTipNC

    Friend WithEvents Btn_Save As RenlevoControls.ButtonNC
    Friend WithEvents PanelFormBack1 As RenlevoControls.PanelFormBack
    Friend WithEvents PanelNC2 As RenlevoControls.PanelNC
    Friend WithEvents Spin_Size0 As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_BorderWidth0 As RenlevoControls.SpinBoxNC
    Friend WithEvents Btn_BorderColor0 As RenlevoControls.SplitButton
    Friend WithEvents Btn_Shape0 As RenlevoControls.SplitButton
    Friend WithEvents Btn_SymFill0 As RenlevoControls.SplitButton
    Friend WithEvents PanelNC4 As RenlevoControls.PanelNC
    Friend WithEvents LabelNC5 As RenlevoControls.LabelNC
    Friend WithEvents PicBox_Current As RenlevoControls.PictureBoxNC
    Friend WithEvents PicBox_New As RenlevoControls.PictureBoxNC
    Friend WithEvents PanelBlueBorder1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents Btn_PresetSymbols As RenlevoControls.DropDownButton
    Friend WithEvents PanelNC1 As RenlevoControls.PanelNC
    Friend WithEvents Spin_FillTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_BorderColorTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents Panel_Symbol As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents Panel_Border As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents PanelBlueBorder2 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelBlueBorder3 As RenlevoControls.PanelBlueBorder
    Friend WithEvents Panel_QuickSymbols As RenlevoControls.PanelNC
    Friend WithEvents LabelNC11 As RenlevoControls.LabelNC
    Friend WithEvents Panel_SelectProperties As RenlevoControls.PanelNC
    Friend WithEvents Check_BorderColor As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_BorderWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_SymbolSize As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_SymbolTransparency As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_SymbolFill As RenlevoControls.CheckBoxNC
    Friend WithEvents LabelNC12 As RenlevoControls.LabelNC
    Friend WithEvents Check_SymbolShape As RenlevoControls.CheckBoxNC
    Friend WithEvents Check_BorderTransparency As RenlevoControls.CheckBoxNC
    Friend WithEvents Btn_ResetChangeAll As RenlevoControls.ButtonNC
    Friend WithEvents Label_NoFillAvailable As RenlevoControls.LabelNC
    Friend WithEvents Panel_FillChangeAll As RenlevoControls.PanelNC
    Friend WithEvents Radio_Groups As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_Defaults As RenlevoControls.RadioButtonNC
    Friend WithEvents Radio_SingleCustom As RenlevoControls.RadioButtonNC
    Friend WithEvents Panel_SymbolSize As RenlevoControls.PanelNC
    Friend WithEvents Panel_SymbolFill As RenlevoControls.PanelNC
    Friend WithEvents Panel_SymbolShape As RenlevoControls.PanelNC
    Friend WithEvents Panel_SymbolTransparency As RenlevoControls.PanelNC
    Friend WithEvents Panel_BorderTransparency As RenlevoControls.PanelNC
    Friend WithEvents Panel_BorderColor As RenlevoControls.PanelNC
    Friend WithEvents Panel_BorderWidth As RenlevoControls.PanelNC

#Region "Auto Code"

    Private IsEditing As Boolean = False

    Friend Symbol As SymbolStructure ' Current Symbol

    Friend FillGroups As FillGroupsStructure
    Friend DefaultFill As FillStructure
    Friend BorderColorArgb As Integer
    Friend DefaultShape As ShapeStructure

#End Region

    ''' <summary>
    ''' Because this field is separate from Symbol, preview values can change without overwriting
    ''' the Friend Symbol field.
    ''' </summary>
    Private _previewSymbol As SymbolStructure

    ''' <summary>
    ''' Starts True, so the dialog counts as cancelled unless some code sets it to False before the
    ''' flag is read.
    ''' </summary>
    Friend Cancelled As Boolean = True

    Friend FormType As Integer

    Friend HasFill As Boolean

    Friend ApplyToAll As Boolean

    Friend GroupName As String
    Friend ChangeIndex As Integer
    Friend ChangeAll As Reporting.AxisHelper.SymbolChangeAllStructure

    Private _fillIndex As Integer = 16

    Private _previewFill As FillStructure ' Holds current Fill Value
    Private _previewShape As ShapeStructure
    Private _defaultColor As Drawing.Color
    Private _editSymbol As SymbolStructure ' Holds Symbol as it exists when form is launched

    ''' <summary>
    ''' InitializeComponent has to run here before anything else, because every WithEvents control
    ''' field stays Nothing until it is assigned, and any earlier use of one would throw a
    ''' NullReferenceException.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form's Dispose run even if disposing the component
        ' container throws, so the base form's own resources are still released.
        Try
            ' Managed components are released only when disposing is True, which means an explicit
            ' Dispose call rather than the finalizer path, where other managed objects may already
            ' have been collected.
            If disposing Then
                If _components IsNot Nothing Then
                    _components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
End Namespace
