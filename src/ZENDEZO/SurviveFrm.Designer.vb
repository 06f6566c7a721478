Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class SurviveFrm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
        StartPosition = System.Windows.Forms.FormStartPosition.Manual
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (_components) Is Nothing Then
                    _components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents PanelFormBack1 As RenlevoControls.PanelFormBack
    Friend WithEvents PanelNC1 As RenlevoControls.PanelNC
    Friend WithEvents Btn_Close As RenlevoControls.ButtonNC
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelBlueBorder1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC5 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC6 As RenlevoControls.PanelNC
    Friend WithEvents PanelBlueBorder3 As RenlevoControls.PanelBlueBorder
    Friend WithEvents TabControlNC1 As RenlevoControls.TabControlNC
    Friend WithEvents LabelNC2 As RenlevoControls.LabelNC
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents PanelBlueBorder11 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC17 As RenlevoControls.PanelNC
    Friend WithEvents PanelHeadingUnderlineTop5 As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents LabelNC1 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC3 As RenlevoControls.LabelNC
    Friend WithEvents TB_T0 As RenlevoControls.TextBoxNC
    Friend WithEvents TB_HR1 As RenlevoControls.TextBoxNC
    Friend WithEvents PanelNC23 As RenlevoControls.PanelNC
    Friend WithEvents PanelBlueBorder13 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC24 As RenlevoControls.PanelNC
    Friend WithEvents PanelHeadingUnderlineTop6 As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents LabelNC7 As RenlevoControls.LabelNC
    Friend WithEvents TB_MR2 As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNC8 As RenlevoControls.LabelNC
    Friend WithEvents TB_MR1 As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNC5 As RenlevoControls.LabelNC
    Friend WithEvents TB_HR2 As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNC6 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC4 As RenlevoControls.LabelNC
    Friend WithEvents TB_S1 As RenlevoControls.TextBoxNC
    Friend WithEvents TB_S2 As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNC9 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC10 As RenlevoControls.LabelNC
    Friend WithEvents TB_h1 As RenlevoControls.TextBoxNC
    Friend WithEvents TB_h2 As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNC11 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC12 As RenlevoControls.LabelNC
    Friend WithEvents TB_M1 As RenlevoControls.TextBoxNC
    Friend WithEvents TB_M2 As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNC13 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC14 As RenlevoControls.LabelNC
    Friend WithEvents TB_T1 As RenlevoControls.TextBoxNC
    Friend WithEvents TB_T2 As RenlevoControls.TextBoxNC
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents PanelBlueBorder2 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC2 As RenlevoControls.PanelNC
    Friend WithEvents PanelHeadingUnderlineTop1 As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents LabelNC21 As RenlevoControls.LabelNC
    Friend WithEvents TB_SubRate As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNC22 As RenlevoControls.LabelNC
    Friend WithEvents TB_MainRate As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNC23 As RenlevoControls.LabelNC
    Friend WithEvents TB_SubProp As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNC26 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC27 As RenlevoControls.LabelNC
    Friend WithEvents TB_MainProp As RenlevoControls.TextBoxNC
    Friend WithEvents TB_SubUnits As RenlevoControls.TextBoxNC
    Friend WithEvents PanelNC3 As RenlevoControls.PanelNC
    Friend WithEvents PanelBlueBorder4 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC4 As RenlevoControls.PanelNC
    Friend WithEvents PanelHeadingUnderlineTop2 As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents LabelNC28 As RenlevoControls.LabelNC
    Friend WithEvents HeadingLine3 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine2 As RenlevoControls.HeadingLine
    Friend WithEvents HeadingLine1 As RenlevoControls.HeadingLine
    Friend WithEvents PanelNC7 As RenlevoControls.PanelNC
    Friend WithEvents RichTextBox_Notes As System.Windows.Forms.RichTextBox
    Friend WithEvents Panel_Help As RenlevoControls.PanelNC
    Friend WithEvents Btn_AddtoFav As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_Help As RenlevoControls.ButtonOrange
    Friend WithEvents ToolTipNC1 As RenlevoControls.ToolTipNC
    Friend WithEvents Btn_ResetRatesProps As RenlevoControls.ButtonNC
    Friend WithEvents Btn_ResetSurvivalParms As RenlevoControls.ButtonNC

    Private _isUpdating As Boolean
    Private _isLoaded As Boolean
    Private _activeTabIndex As Integer
    Private _selectedIndex As Integer
    Private _lastSelectedRow As Integer
    Private _textBoxes As System.Windows.Forms.TextBox() = New System.Windows.Forms.TextBox(0) {}
    Private _survivalMode As SurvFrmType
    Private _isSaving As Boolean
    Friend _isModified As Boolean

    Friend WithEvents NcTextBoxSixteen As RenlevoControls.TextBoxNC
    Friend WithEvents NcTextBoxSeventeen As RenlevoControls.TextBoxNC
    Friend WithEvents NcTextBoxEighteen As RenlevoControls.TextBoxNC
End Class
End Namespace
