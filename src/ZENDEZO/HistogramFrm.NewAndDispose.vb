' Sets the starting values of a form's fields, builds the form through the designer setup call,
' and on disposal releases the component container before the base form cleans up.
Namespace ZENDEZO
Partial Public NotInheritable Class HistogramFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This initializer runs before the constructor body, so the button exists before the designer
    ''' setup runs.
    ''' </summary>
    Private _orangeButton As RenlevoControls.ButtonOrange = New RenlevoControls.ButtonOrange()

    Private _formTypeCode As Integer = 9
    Private _intSetting13 As Integer = 100
    Private _intSetting14 As Integer = 1
    Private _intSetting15 As Integer = 0

    Private _intSetting16 As Integer = 0

    Private _stringArray3() As String = {"X_Data", "Y_Data"}
    Private _boolSetting2 As Boolean = False
    Private _exGroupsChanged As Integer = 0
    Private _initialized As Boolean = False
    ''' <summary>
    ''' VB array bounds are upper indexes, so this holds five strings (0 to 4), all Nothing until
    ''' assigned.
    ''' </summary>
    Private _stringArray4(4) As String
    Private _tLabIndexes(11) As Integer
    Private _boolSetting4 As Boolean = False
    Private _boolSetting5 As Boolean = False
    Private _isLoading As Integer = 1
    Private _busyState As Integer = 0
    Private _pendingRefresh As Integer = 0

    Public Sub New()
        InitializeDesignerComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                ' The check skips disposal when no component container was assigned.
                If _components IsNot Nothing Then
                    _components.Dispose()
                End If
            End If
        Finally
            ' Placed in Finally so the base form is still disposed if releasing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
End Namespace
