' Constructs the form through designer setup and frees the designer component container on
' disposal, alongside counter, flag and label-text fields.
Namespace ZENDEZO
Partial Public NotInheritable Class RosePlotFrm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Private _selectedTabButton As New RenlevoControls.ButtonOrange
    Dim _drawOrderCount As Integer = 53
    Dim _counterB As Integer = 100
    Dim _counterC As Integer = 1
    Dim _counterD As Integer = 0
    Dim _counterE As Integer = 0
    ''' <summary>
    ''' Field initializers run before InitializeComponent, so these four labels are read from the
    ''' string table on every construction.
    ''' </summary>
    Dim _labelTexts() As String = {Reporting.StringTable.ReadString(39431), Reporting.StringTable.ReadString(39416), Reporting.StringTable.ReadString(39448), Reporting.StringTable.ReadString(39289)}

    Dim _isInitialized As Boolean = False
    Dim _axisRangeChanged As Integer = 0
    Dim _handlersActive As Boolean = False
    ''' <summary>
    ''' Upper bound 11 gives twelve slots, indices 0 to 11.
    ''' </summary>
    Dim _textItems(11) As String
    Dim _groupIds(11) As Integer

    Dim _isLoaded As Boolean = False
    Dim _isBusy As Boolean = False

    Dim _counterP As Integer = 1
    Dim _counterQ As Integer = 0
    Dim _counterR As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally ensures the base form is disposed even if freeing components throws; when
        ' disposing is False, the container is skipped.
        Try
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
