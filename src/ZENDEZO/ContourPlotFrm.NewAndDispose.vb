Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class ContourPlotFrm
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

    'This call is required by the Windows Form Designer.
    'Do not modify it using the code editor.
    Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

	Dim _activeOrangeButton As New ButtonOrange
	Dim FormType As Integer = 41
    Dim _boolSetting2 As Boolean = False
    Dim _dataLimitsChanged As Int32 = 0
    Dim _initialized As Boolean = False
    ''' <summary>
    ''' Upper bound 1 gives two elements, as in the array below.
    ''' </summary>
    Dim _labels(1) As String
    Dim _dimensions(1) As Int32
    Dim _boolSetting4 As Boolean = False
    Dim _boolSetting5 As Boolean = False

    Dim _loadPhase As Int32 = 1
    Dim _currentLevel As Int32 = 0
    Dim _dataOffset As Int32 = 0
#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are freed only on an explicit dispose, not from the finalizer.
            If disposing Then
                If _components IsNot Nothing Then
                    _components.Dispose()
                End If
            End If
        Finally
            ' In Finally so the base form is still disposed if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

End Class
End Namespace
