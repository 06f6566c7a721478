Imports RenlevoControls

Namespace Reporting
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend NotInheritable Class ExportForm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (_components Is Nothing) Then
                    _components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents PanelFormBackground1 As PanelFormBack
    Friend WithEvents Panel_Buttons As PanelNC
    Friend WithEvents CancelBtn As ButtonNC
    Friend WithEvents OKBtn As ButtonNC
    Friend WithEvents PanelBlueBorder1 As PanelBlueBorder
    Friend WithEvents PanelLabelTop1 As PanelLabelTop
    Friend WithEvents GB_S0z As PanelNC
    Friend WithEvents Label8 As LabelNC
    Friend WithEvents Label11 As LabelNC
    Friend WithEvents NumCharsPerField As ComboBoxNC
    Friend WithEvents NumAddOnVars As ComboBoxNC
    Friend WithEvents ExtraFieldLength As ComboBoxNC
    Friend WithEvents Label10 As LabelNC
    Friend WithEvents Label9 As LabelNC
    Friend WithEvents NumExtraFields As ComboBoxNC
    Friend WithEvents GB_AccessOptions As PanelNC
    Friend WithEvents Label1 As LabelNC
    Friend WithEvents NewTableName As ComboBoxNC
    Friend WithEvents Label2 As LabelNC
    Friend WithEvents MinTextWidth As ComboBoxNC
    Friend WithEvents AddOptLabel As PanelHeadingUnderlineTop
    Friend WithEvents GB_TextOptions As PanelNC
    Friend WithEvents Label3 As LabelNC
    Friend WithEvents CharPerLine As ComboBoxNC
    Friend WithEvents Label5 As LabelNC
    Friend WithEvents MissingIndicator As ComboBoxNC
    Friend WithEvents Label7 As LabelNC
    Friend WithEvents TextBetween As ComboBoxNC
    Friend WithEvents GB_FixedFormat As PanelNC
    Friend WithEvents Label6 As LabelNC
    Friend WithEvents AscText As TextBoxNC
    Friend WithEvents Label_FixedFormat As LabelNC
    Friend WithEvents GB_Delimiters As PanelNC
    Friend WithEvents Label4 As LabelNC
    Friend WithEvents RB_Space As RadioButtonNC
    Friend WithEvents RB_Comma As RadioButtonNC
    Friend WithEvents OtherDelimiter As TextBoxNC
    Friend WithEvents RB_Semicolon As RadioButtonNC
    Friend WithEvents RB_Tab As RadioButtonNC
    Friend WithEvents RB_Other As RadioButtonNC
    Friend WithEvents CheckBox_ExportVarNames As CheckBox

    Public HasFailed As Boolean
    Public Cancelled As Boolean
    Private RowCount As Integer
    Private _variableCount As Integer
    Private SecondaryCount As Integer
    Private LabelOffset As Integer
    Private WeightValue As Integer
    Private _variables() As AppEnums.ColumnInfo
    Private FileName As String
    Private _sourceFileName As String
    Friend FileSettings As AppEnums.FileInfoType
    Private _valueLabelLists() As AppEnums.ValueLabelListType
    Private _isLoading As Boolean
End Class
End Namespace
