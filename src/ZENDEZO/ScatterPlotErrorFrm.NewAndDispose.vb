Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotErrorFrm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code [DO NOT EDIT]"
    Private _activeOrangeButton As RenlevoControls.ButtonOrange = New RenlevoControls.ButtonOrange()

    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing Then
                If Not _components Is Nothing Then _components.Dispose()
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub
#End Region

	Private _decimalPlaces As Integer = 77
	Private _labelCount As Integer = 17
	Private _sampleIndex As Integer = 100
	Private _iterationCount As Integer = 1
	Private _groupIndex As Integer = 0
	Private _errorCount As Integer = 0

    Private _axisLabels As String() = New String() {Reporting.StringTable.ReadString(39431), Reporting.StringTable.ReadString(39416), Reporting.StringTable.ReadString(39448), Reporting.StringTable.ReadString(39289)}
    Private SaveMetaOnComplete As Boolean = False
    Private _exRangeChanged As Integer = 0
    Private _isLoaded As Boolean = False
    Private _dataNames As String() = New String(_labelCount) {}
    Private _groupIndexes As Integer() = New Integer(_labelCount) {}
    Private _isDirty As Boolean = False
    Private _isCalculating As Boolean = False
    Private _loadingFlag As Integer = 1
    Private _busyState As Integer = 0
    Private _markerSize As Integer = 0

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
End Class
End Namespace
