' Holds the form's field defaults, runs designer setup on construction, and on disposal releases
' the component container before the base form's own cleanup.
Namespace ZENDEZO
Partial Public Class ProbPlotFrm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Private _btnOrangeSpare As New RenlevoControls.ButtonOrange

    Dim FormTypeIndex As Integer = 24
    Dim _counter7 As Integer = 100
    Dim _counter8 As Integer = 1
    Dim _counter9 As Integer = 0
    Dim _counter10 As Integer = 0
    Dim _labelTexts3() As String = {Reporting.StringTable.ReadString(39431), Reporting.StringTable.ReadString(39416), Reporting.StringTable.ReadString(39448), Reporting.StringTable.ReadString(39289)}
    Dim _flagTwo As Boolean = False
    Dim _counter15 As Integer = 0
    Dim _flagThree As Boolean = False
    ''' <summary>
    ''' In VB the bound 4 gives five elements, indexes 0 through 4, all starting as Nothing.
    ''' </summary>
    Dim _labelTexts4(4) As String
    ''' <summary>
    ''' Also five elements, indexes 0 through 4, all starting at zero.
    ''' </summary>
    Dim _groupIndexMap(4) As Integer
    Dim _flagFour As Boolean = False
    Dim _flagFive As Boolean = False
    Dim _counter19 As Integer = 1
    Dim _counter20 As Integer = 0
    Dim _counter21 As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(disposing As Boolean)
        Try
            ' The container is released only when disposing is True, as on an explicit Dispose
            ' call, and not during finalization.
            If disposing Then
                If _components IsNot Nothing Then
                    _components.Dispose()
                End If
            End If
        Finally
            ' Being in Finally, the base Dispose still runs even if disposing the container
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
