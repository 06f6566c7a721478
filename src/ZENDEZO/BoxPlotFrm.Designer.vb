Namespace ZENDEZO
Partial Class BoxPlotFrm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Private _activeOrangeButton As RenlevoControls.ButtonOrange = New RenlevoControls.ButtonOrange()
    Private _deleteMetaFile As Boolean = False
    Private _dataLimitsChanged As Integer = 0
    Private _isReady As Boolean = False
    Private _groupLabels(8) As String
    Private _itemIndexMap(8) As Integer
    Private _boxLabIndexes(16) As Integer
    Private _isOutlierShown As Boolean = False
    Private _isGridVisible As Boolean = False
    Private _errBarPhase As Integer = 1
    Private _backgroundState As Integer = 0
    Private _pendingRefresh As Integer = 0
    Private _dataCollection As Collection = New Collection()
    Private _activeSegmentCount As Integer = 0
    Private _suppressUpdates As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing Then
                If Not _components Is Nothing Then
                    _components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub

#End Region

End Class
End Namespace
