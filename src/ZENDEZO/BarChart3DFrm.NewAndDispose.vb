Namespace ZENDEZO

Partial Public NotInheritable Class BarChart3DFrm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Private _buttonOrange As RenlevoControls.ButtonOrange = New RenlevoControls.ButtonOrange()
    Private _showBorders As Boolean = False
    Private _groupsChanged As Integer = 0
    Private _eventsWired As Boolean = False
    Private _isLoaded As Boolean = False
    Friend LoadStage As Integer = 1
    Private _offsetX As Integer = 0
    Private _offsetY As Integer = 0
    Private _offsetZ As Integer = 0
    Private _isEnabled As Boolean = True

    Public Sub New()
        InitializeComponent()
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are disposed only on an explicit Dispose call; on the finalizer path they
            ' are left untouched.
            If disposing Then
                If Not (_components Is Nothing) Then
                    _components.Dispose()
                End If
            End If
        Finally
            ' Runs in Finally so the base form still releases its handle and controls even if
            ' disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class

End Namespace
