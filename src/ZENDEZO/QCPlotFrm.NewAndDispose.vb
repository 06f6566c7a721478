Namespace ZENDEZO

Partial Public NotInheritable Class QCPlotFrm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            ' Managed components are released only on an explicit Dispose, not from the finalizer.
            If Disposing Then
                If Not _components Is Nothing Then
                    _components.Dispose()
                End If
            End If
        Finally
            ' In Finally so the base form is still disposed if releasing the components throws.
            MyBase.Dispose(Disposing)
        End Try
    End Sub


    'Required by the Windows Form Designer
    Private _selectedTabButton As RenlevoControls.ButtonOrange = New RenlevoControls.ButtonOrange
    Private LineVariant As Integer = 60

    Private _isLoading2 As Boolean = False


    Private _initialized As Boolean = False
    ''' <summary>
    ''' VB bounds are inclusive, so this holds ten entries, indices 0 through 9.
    ''' </summary>
    Private _labelIndexMap(9) As Integer
    Private _isPreviewMode As Boolean = False
    Private _isSaving As Boolean = False

    Private _isLoading As Integer = 1

    Private _legendColumnCount As Integer = 0
    Private _dataPointCount As Integer = 0

#End Region

End Class
End Namespace
