' Holds the control fields, state fields, constructor and disposal for a Windows Forms dialog that
' sets how data is filled in. Radio buttons choose between a series, a single value, a sequence or
' random numbers, which may be uniform or normal. Their matching panels and combo boxes hold each
' choice's inputs. The text box and button pick the result variables. The constructor must build
' the controls before anything else uses the fields, and Dispose frees the component container
' before the base form.
Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class SpreadFillDataFrm
    Inherits System.Windows.Forms.Form

    ' Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers declared with Handles clauses attach to these controls, and
    ''' assigning a new control to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents RB_Series As RenlevoControls.RadioButtonNC
    Friend WithEvents RB_SingleValue As RenlevoControls.RadioButtonNC
    Friend WithEvents RB_Sequence As RenlevoControls.RadioButtonNC
    Friend WithEvents RB_MaxVal As RenlevoControls.RadioButtonNC
    Friend WithEvents RB_NumRows As RenlevoControls.RadioButtonNC
    Friend WithEvents RB_LastRow As RenlevoControls.RadioButtonNC
    Friend WithEvents Panel_Sequence As RenlevoControls.PanelNC
    Friend WithEvents Panel_Repeats As RenlevoControls.PanelNC
    Friend WithEvents Panel_Series As RenlevoControls.PanelNC
    Friend WithEvents RB_Values As RenlevoControls.RadioButtonNC
    Friend WithEvents RB_Range As RenlevoControls.RadioButtonNC
    Friend WithEvents Panel_SingleVal As RenlevoControls.PanelNC
    Friend WithEvents RB_NumSeqs As RenlevoControls.RadioButtonNC
    Friend WithEvents LabelNC11 As RenlevoControls.LabelNC
    Friend WithEvents StopNumSeqsBox As RenlevoControls.ComboBoxNC
    Friend WithEvents RB_RandNums As RenlevoControls.RadioButtonNC
    Friend WithEvents Panel_RandNum As RenlevoControls.PanelNC
    ''' <summary>
    ''' These combo boxes take the bounds of a uniform draw and the mean and standard deviation of a
    ''' normal draw.
    ''' </summary>
    Friend WithEvents UniformMinBox As RenlevoControls.ComboBoxNC
    Friend WithEvents UniformMaxBox As RenlevoControls.ComboBoxNC
    Friend WithEvents RB_Normal As RenlevoControls.RadioButtonNC
    Friend WithEvents RB_Uniform As RenlevoControls.RadioButtonNC
    Friend WithEvents LabelNC15 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC12 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC14 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC18 As RenlevoControls.LabelNC
    Friend WithEvents NormalSDBox As RenlevoControls.ComboBoxNC
    Friend WithEvents NormalMeanBox As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC19 As RenlevoControls.LabelNC
    Friend WithEvents CB_WholeNumbers As RenlevoControls.CheckBoxNC
    Friend WithEvents Panel_Normal As RenlevoControls.PanelNC
    Friend WithEvents Panel_Uniform As RenlevoControls.PanelNC
    Friend WithEvents Panel_Range As RenlevoControls.PanelNC
    Friend WithEvents Panel_Values As RenlevoControls.PanelNC
    Friend WithEvents PanelNC1 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline1 As RenlevoControls.HeadingUnderline
    Friend WithEvents HeadingUnderline3 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNC2 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline4 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNC20 As RenlevoControls.LabelNC
    Friend WithEvents TextBox_ResultVars As RenlevoControls.TextBoxWatermarkNC
    Friend WithEvents Btn_SelectVars As RenlevoControls.ButtonNC
    Friend WithEvents HeadingLine1 As RenlevoControls.HeadingLine
    Friend WithEvents LabelNC24 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC23 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC22 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC21 As RenlevoControls.LabelNC
    Friend WithEvents Btn_Video As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_Reset As RenlevoControls.ButtonNC

    ''' <summary>
    ''' Holds one value of the FillSettings enum, which is the enum's zero value until it is
    ''' assigned.
    ''' </summary>
    Private _fillSettings As Reporting.AppEnums.FillSettings
    ''' <summary>
    ''' Starts as False, the Boolean default, until code in the class sets it.
    ''' </summary>
    Private _isInitialized As Boolean

    ''' <summary>
    ''' InitializeComponent must run first, so the control fields are not Nothing when handlers or
    ''' callers touch them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if freeing the container
        ' throws.
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' not touched then.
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
