' Declares the designer-side half of a Windows Forms dialog for editing a symbol: the controls it
' hosts, the state fields the form and its callers in the same assembly share, a constructor and
' disposal. The constructor calls InitializeComponent, which the WinForms designer pattern uses to
' build and lay out the control tree. Callers read results from the Friend fields once the dialog
' closes. Dispose releases the designer's component container before handing teardown to the base
' Form.
Imports Reporting.LegendStructures

Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class Symbol3DFrm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control is declared WithEvents, so handlers bound with a Handles clause follow the
    ''' field: assigning a new control to one of these fields detaches the handlers from the old
    ''' instance and attaches them to the new one.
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
    Friend WithEvents Btn_Shape0 As RenlevoControls.DropDownButton
    Friend WithEvents Btn_SymFill0 As RenlevoControls.SplitButton
    Friend WithEvents PanelNC4 As RenlevoControls.PanelNC
    Friend WithEvents Label4 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC5 As RenlevoControls.LabelNC
    Friend WithEvents PicBox_Current As RenlevoControls.PictureBoxNC
    Friend WithEvents PicBox_New As RenlevoControls.PictureBoxNC
    Friend WithEvents Label1 As RenlevoControls.LabelNC
    Friend WithEvents Label8 As RenlevoControls.LabelNC
    Friend WithEvents Label7 As RenlevoControls.LabelNC
    Friend WithEvents Label6 As RenlevoControls.LabelNC
    Friend WithEvents Label3 As RenlevoControls.LabelNC
    Friend WithEvents Label2 As RenlevoControls.LabelNC
    Friend WithEvents PanelBlueBorder1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents Btn_PresetSymbols As RenlevoControls.DropDownButton
    Friend WithEvents PanelNC1 As RenlevoControls.PanelNC
    Friend WithEvents Spin_FillTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents Label142 As RenlevoControls.LabelNC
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

#Region "Variables"
    ''' <summary>
    ''' Starts False on each new form.
    ''' </summary>
    Dim _isFormReady As Boolean = False
    Friend _symbol As SymbolStructure
    Friend _fillGroups As FillGroupsStructure
    Friend _colorArgb As Integer
    Dim _colorTarget As Integer
    Friend _savedShape As ShapeStructure
    Dim _defaultSymbol As SymbolStructure
    ''' <summary>
    ''' Starts True, so a caller reading it after the dialog closes sees a cancelled result unless
    ''' the form's code set it to False.
    ''' </summary>
    Friend Cancelled As Boolean = True
    Friend _fillTransparency As Integer
    Friend _isFillEnabled As Boolean
    Friend UseChangeAll As Boolean
    Friend _presetName As String
    Friend _presetIndex As Integer
    Friend _changeAllSettings As Reporting.AxisHelper.SymbolChangeAllStructure
    ''' <summary>
    ''' Holds 70 from construction on.
    ''' </summary>
    Dim _defaultSize As Integer = 70
    Dim _fillBackup As FillStructure
    Dim _currentShape As ShapeStructure
    Dim _borderColorBackup As System.Drawing.Color
    Dim _currentSymbol As SymbolStructure
#End Region

#Region "Constructors"
    ''' <summary>
    ''' InitializeComponent must run first in the constructor so every WithEvents control field is
    ''' assigned before any form code touches it.
    ''' </summary>
    Sub New()
        InitializeComponent()
    End Sub
#End Region

#Region "Event Procedures"
    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this designer-pattern method by default.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The disposing flag is True only for an explicit Dispose call, and only then are
            ' managed components released; on a finalizer pass those objects may already have been
            ' finalized.
            If disposing Then
                If _components IsNot Nothing Then
                    ' The container holds designer-created components that need disposal, such as
                    ' the tooltip component, so disposing it releases all of them together.
                    _components.Dispose()
                End If
            End If
        Finally
            ' Placed in Finally so the base Form always releases its window handle and child
            ' controls, even if disposing the container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
#End Region
End Class
End Namespace
