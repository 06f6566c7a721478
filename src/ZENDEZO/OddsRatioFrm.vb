' The Windows Forms designer half of the odds-ratio form: it declares the form's child controls,
' the private numeric and state fields, disposal of the designer component container, and a
' constructor. The constructor first builds the controls through InitializeComponent and only then
' switches the start position to manual, so the form opens at whatever Location the caller assigns
' rather than a position Windows picks. The numeric fields all start at zero and the flags at
' False until other code of the class assigns them.
Imports RENLEVO
Imports System.Drawing.Printing
Imports Nevron.Chart
Imports Nevron.Chart.WinForm
Imports TXTextControl
Imports RENLEVO1
Imports FarPoint.Win.Spread.Model
Imports System.Data.SqlClient

Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class OddsRatioFrm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form's disposal run even if disposing the component
        ' container throws.
        Try
            ' When called from a finalizer, disposing is False and managed components are left
            ' alone; the null check covers a form whose designer added no components.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, any handler bound to them with a Handles clause is
    ''' detached from the old control and attached to the new one whenever the field is reassigned.
    ''' </summary>
    Friend WithEvents PanelFormBack1 As RENLEVO1.PanelFormBack
    Friend WithEvents PanelNC1 As RENLEVO1.PanelNC
    Friend WithEvents Btn_Close As RENLEVO1.ButtonNC
    Friend WithEvents PanelBlueBorder1 As RENLEVO1.PanelBlueBorder
    Friend WithEvents PanelNC5 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC6 As RENLEVO1.PanelNC
    Friend WithEvents TabControlNC1 As RENLEVO1.TabControlNC
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Panel_SolveFor As RENLEVO1.PanelHeadingUnderlineTop
    Friend WithEvents LabelNC6 As RENLEVO1.LabelNC
    Friend WithEvents LabelNC5 As RENLEVO1.LabelNC
    ''' <summary>
    ''' The odds-ratio panel pairs each text box with a label, and the radio buttons sit in the same
    ''' container.
    ''' </summary>
    Friend WithEvents TB_OROutput As RENLEVO1.TextBoxNC
    Friend WithEvents TB_ORInput2 As RENLEVO1.TextBoxNC
    Friend WithEvents TB_ORInput1 As RENLEVO1.TextBoxNC
    Friend WithEvents RB_P2 As RENLEVO1.RadioButtonNC
    Friend WithEvents RB_P1 As RENLEVO1.RadioButtonNC
    Friend WithEvents RB_OddsRatio As RENLEVO1.RadioButtonNC
    Friend WithEvents TB_OROdds2 As RENLEVO1.TextBoxNC
    Friend WithEvents TB_OROdds1 As RENLEVO1.TextBoxNC
    Friend WithEvents Label_ORInput2 As RENLEVO1.LabelNC
    Friend WithEvents Label_ORInput1 As RENLEVO1.LabelNC
    Friend WithEvents Label_OROutput As RENLEVO1.LabelNC
    Friend WithEvents PanelBlueBorder5 As RENLEVO1.PanelBlueBorder
    Friend WithEvents PanelNC4 As RENLEVO1.PanelNC
    Friend WithEvents PanelBlueBorder4 As RENLEVO1.PanelBlueBorder
    Friend WithEvents PanelNC3 As RENLEVO1.PanelNC
    Friend WithEvents PanelHeadingUnderlineTop1 As RENLEVO1.PanelHeadingUnderlineTop
    Friend WithEvents PanelBlueBorder2 As RENLEVO1.PanelBlueBorder
    Friend WithEvents PanelNC2 As RENLEVO1.PanelNC
    Friend WithEvents PanelHeadingUnderlineTop2 As RENLEVO1.PanelHeadingUnderlineTop
    Friend WithEvents PanelNC10 As RENLEVO1.PanelNC
    Friend WithEvents PanelNC7 As RENLEVO1.PanelNC
    Friend WithEvents PanelBlueBorder6 As RENLEVO1.PanelBlueBorder
    Friend WithEvents PanelNC8 As RENLEVO1.PanelNC
    Friend WithEvents PanelHeadingUnderlineTop3 As RENLEVO1.PanelHeadingUnderlineTop
    Friend WithEvents Label_PropOutput1 As RENLEVO1.LabelNC
    Friend WithEvents TB_PropOutput3 As RENLEVO1.TextBoxNC
    Friend WithEvents Label_PropOutput2 As RENLEVO1.LabelNC
    Friend WithEvents Label_PropOutput3 As RENLEVO1.LabelNC
    Friend WithEvents TB_PropOutput2 As RENLEVO1.TextBoxNC
    Friend WithEvents TB_PropOutput1 As RENLEVO1.TextBoxNC
    Friend WithEvents PanelNC9 As RENLEVO1.PanelNC
    Friend WithEvents PanelBlueBorder7 As RENLEVO1.PanelBlueBorder
    Friend WithEvents PanelNC11 As RENLEVO1.PanelNC
    Friend WithEvents PanelHeadingUnderlineTop4 As RENLEVO1.PanelHeadingUnderlineTop
    Friend WithEvents Label_PropInput2 As RENLEVO1.LabelNC
    Friend WithEvents Label_PropInput1 As RENLEVO1.LabelNC
    Friend WithEvents TB_PropInput1 As RENLEVO1.TextBoxNC
    Friend WithEvents TB_PropInput2 As RENLEVO1.TextBoxNC
    Friend WithEvents PanelNC12 As RENLEVO1.PanelNC
    Friend WithEvents PanelBlueBorder8 As RENLEVO1.PanelBlueBorder
    Friend WithEvents PanelNC13 As RENLEVO1.PanelNC
    Friend WithEvents PanelHeadingUnderlineTop5 As RENLEVO1.PanelHeadingUnderlineTop
    ''' <summary>
    ''' These radio buttons use names as they stand; sharing one container makes them mutually
    ''' exclusive under standard radio-button behaviour.
    ''' </summary>
    Friend WithEvents RB_P2ROLn As RENLEVO1.RadioButtonNC
    Friend WithEvents RB_DROLn As RENLEVO1.RadioButtonNC
    Friend WithEvents RB_P1ROLn As RENLEVO1.RadioButtonNC
    Friend WithEvents TB_PropOutput4 As RENLEVO1.TextBoxNC
    Friend WithEvents Label_PropOutput4 As RENLEVO1.LabelNC
    Friend WithEvents RB_P1DRO As RENLEVO1.RadioButtonNC
    Friend WithEvents RB_P2DRO As RENLEVO1.RadioButtonNC
    Friend WithEvents RB_P1DRLn As RENLEVO1.RadioButtonNC
    Friend WithEvents RB_P2DRLn As RENLEVO1.RadioButtonNC
    Friend WithEvents RB_P1DOLn As RENLEVO1.RadioButtonNC
    Friend WithEvents RB_P2DOLn As RENLEVO1.RadioButtonNC
    ''' <summary>
    ''' Separate reset buttons let each tab be cleared without touching the other tab's entries.
    ''' </summary>
    Friend WithEvents Btn_ORReset As RENLEVO1.ButtonNC
    Friend WithEvents Btn_PropReset As RENLEVO1.ButtonNC
    Friend WithEvents Panel_Back As RENLEVO1.PanelNC
    Friend WithEvents Panel_Resize As RENLEVO1.PanelNC
    Friend WithEvents Panel_Help As RENLEVO1.PanelNC
    Friend WithEvents Btn_AddtoFav As RENLEVO1.ButtonOrange
    Friend WithEvents Btn_Help As RENLEVO1.ButtonOrange
    Friend WithEvents ToolTipNC1 As RENLEVO1.ToolTipNC

#Region "Section 1:  Set Form Properties, etc."
    ''' <summary>
    ''' Read from the string table by numeric ID when the field initializer runs, which is before
    ''' the rest of the constructor body, so each form instance holds its own copy.
    ''' </summary>
    Private _resultText As String = Reporting.StringTable.ReadString(251290)
    ''' <summary>
    ''' These Double fields default to 0.0 and keep that value until code of the class assigns them,
    ''' so a read before any calculation yields zero rather than an error.
    ''' </summary>
    Private _storedValueOne As Double
    Private _storedValueTwo As Double
    Private _storedValueThree As Double
    Private _storedValueFour As Double
    Private _storedValueFive As Double
    Private _proportionOne As Double
    Private _proportionTwo As Double
    Private _proportionDifference As Double
    Private _relativeRisk As Double
    Private _oddsRatio As Double
    Private _logOddsRatio As Double
    ''' <summary>
    ''' Both flags start False.
    ''' </summary>
    Private _isLoaded As Boolean
    Private _isUpdating As Boolean
    Private _activeTabIndex As Integer
    Private _activeRowIndex As Integer
    ''' <summary>
    ''' The enum defaults give each new form a fixed starting mode and calculation choice before any
    ''' user input.
    ''' </summary>
    Private _currentDisplayMode As DisplayMode = DisplayMode.OddsRatio2
    Private _selectedCalculation As CalculationType = CalculationType.ExampleOne
    ''' <summary>
    ''' Friend rather than Private, so code elsewhere in the same assembly can read or set this
    ''' flag.
    ''' </summary>
    Friend _isInitialized As Boolean

    ''' <summary>
    ''' The order matters: StartPosition is set only after InitializeComponent, so this manual
    ''' setting is the value in effect when the form is shown.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Set the StartPosition property
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
    End Sub

#End Region

End Class
End Namespace
