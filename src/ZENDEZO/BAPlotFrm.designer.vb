Namespace ZENDEZO
Partial Public NotInheritable Class BAPlotFrm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Private _orangeButton As RenlevoControls.ButtonOrange = New RenlevoControls.ButtonOrange()
    Private _formTypeIndex As Integer = 73
    Private _labelCount As Integer = 23
    Private _plotCounterC As Integer = 100
    Private _plotCounterD As Integer = 1
    Private _plotCounterE As Integer = 0
    Private _plotCounterF As Integer = 0

    'NOTE: Whenever adding a new plot, the following arrays will need to be extended by one element in each array
    Private _plotLabels() As String = {"1-Sample", "2-Sample (Paired)", "2-Sample (Independent)", "Multiple Groups"}

    Private _plotEnabled As Boolean = False
    Private _plotStyleIndex As Integer = 0
    Private _initialized As Boolean = False
    Private _plotNames(_labelCount) As String
    Private _intArrayA(_labelCount) As Integer
    Private _isLoading As Boolean = False
    Private _isDirty As Boolean = False
    Private _loadingFlag As Integer = 1
    Private _settingD As Integer = 0
    Private _settingE As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
