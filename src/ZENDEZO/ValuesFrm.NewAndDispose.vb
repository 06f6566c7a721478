Namespace ZENDEZO
Partial NotInheritable Class ValuesFrm
    Inherits System.Windows.Forms.Form

    Friend _isActive As Boolean = True

    Private _index1 As Integer = 42
    Private _flag1 As Boolean = False
    Private _index2 As Integer = 0
    ''' <summary>
    ''' VB array bounds are inclusive, so this holds 101 entries, indices 0 through 100.
    ''' </summary>
    Private _values(100) As Integer
    Private _state As Object = False


    Public Sub New()
        MyBase.New()

        'This call is required by your Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

        Me.Height = 520

        Reporting.ImageFactory.PlaceForm(Me, False)

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If _components IsNot Nothing Then
                    _components.Dispose()
                End If
            End If
        Finally
            ' Runs in Finally so the base form is disposed even if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

End Class
End Namespace
