' Holds the form's state fields and handles its construction and disposal: New builds the designer
' controls, and Dispose releases _components before the base Form cleans up.
Namespace ZENDEZO
    Partial Public NotInheritable Class ParetoFrm
        Inherits System.Windows.Forms.Form

        'Required by the Windows Form Designer

        Private _orangeButton As RenlevoControls.ButtonOrange = New RenlevoControls.ButtonOrange()
        Private _isFlagSet2 As Boolean = False
        Private _groupCountChanged As Integer = 0
        Private _eventsWired As Boolean = False
        ''' <summary>
        ''' VB array bounds are upper indices, so this array and _intArray1 hold nine elements (0 to
        ''' 8) and _intArray2 holds seventeen.
        ''' </summary>
        Private _stringArray1(8) As String
        Private _intArray1(8) As Integer
        Private _intArray2(16) As Integer
        Private _isFlagSet4 As Boolean = False
        Private _isFlagSet5 As Boolean = False
        Private _isLoading As Integer = 1
        Private _busyState As Integer = 0
        Private _pendingRefresh As Integer = 0
        Private _collection As Collection = New Collection()
        Private _intValue19 As Integer = 0
        Private _intValue20 As Integer = 0

        ''' <summary>
        ''' Field initializers run before this body, so _orangeButton and _collection already exist
        ''' when InitializeComponent runs.
        ''' </summary>
        Public Sub New()
            InitializeComponent()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Try
                ' _components is disposed only on explicit disposal, not from a finalizer, and is
                ' skipped when Nothing.
                If disposing Then
                    If _components IsNot Nothing Then
                        _components.Dispose()
                    End If
                End If
            Finally
                ' Finally makes the base Form cleanup run even if disposing _components throws.
                MyBase.Dispose(disposing)
            End Try
        End Sub

    End Class
End Namespace
