Imports RenlevoControls
Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                ' Stays Nothing when the designer adds no components.
                If _components IsNot Nothing Then
                    _components.Dispose()
                End If
            End If
        Finally
            ' Runs in Finally so the base form is disposed even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

#End Region

    Dim _selectedTabButton As ButtonOrange = New ButtonOrange
    Dim _isDirty As Boolean = False
    Dim _customErrorSet As Integer = 0
    Dim _isReady As Boolean = False
    ''' <summary>
    ''' VB array sizes are upper bounds, so these hold 9 elements (0 to 8); the next map holds 17 (0
    ''' to 16).
    ''' </summary>
    Dim _labelTexts2(8) As String
    Dim _tLabIndexMap(8) As Integer
    Dim _bpLabIndexMap(16) As Integer
    Dim _isFormLoaded As Boolean = False
    Dim _isUpdating As Boolean = False
    Dim _errorBarDepth As Integer = 1
    Dim _segmentCount As Integer = 0
    Dim _drawCount As Integer = 0
    Dim _controlCollection As New Collection
    Dim _tabLeft As Integer = 0
    Dim _suppressItemCheck As Integer = 0

End Class
End Namespace
