Namespace ZENDEZO
Partial Public NotInheritable Class ForestPlotFrm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Private _buttonOrangeExtra As RenlevoControls.ButtonOrange = New RenlevoControls.ButtonOrange
    Friend FormKind As Enums._FormType = Enums._FormType.ForestPlotFrm
    Private _isBusy As Boolean = False
    Private _exGroupsChanged As Integer = 0
    Private _isInitialized2 As Boolean = False
    ''' <summary>
    ''' VB bounds are inclusive, so this holds nine names, indexes 0 through 8, the same as
    ''' _legendIndexMap.
    ''' </summary>
    Private _legendNames(8) As String
    Private _legendIndexMap(8) As Integer
    ''' <summary>
    ''' Upper bound 16 gives seventeen entries.
    ''' </summary>
    Private _yOffsets(16) As Integer
    Private _isLoading As Boolean = False
    Private _isInitialized As Boolean = False
    Private _loadingState As Integer = 1
    Private _markerCount As Integer = 0
    Private _lineCount As Integer = 0
    Private _items As Collection = New Collection
    Private _sampleCount As Integer = 0
    Private _variantCount As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose, not from the finalizer.
            If disposing Then
                If _components IsNot Nothing Then
                    _components.Dispose()
                End If
            End If
        Finally
            ' Kept in Finally so the base form still cleans up if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
