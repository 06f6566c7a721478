Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotFrm1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim _tabButtonHidden As New RenlevoControls.ButtonOrange

    Dim _editorFlags As Integer = 14
    Dim LabelCount As Integer = 17
    Dim _intFieldM As Integer = 100

    Dim _intFieldN As Integer = 1
    Dim _intFieldO As Integer = 0
    Dim _intFieldP As Integer = 0

    Dim _stringArrayC() As String = {Reporting.StringTable.ReadString(39431), Reporting.StringTable.ReadString(39416), Reporting.StringTable.ReadString(39448), Reporting.StringTable.ReadString(39289)}
    Dim _boolFieldB As Boolean = False
    Dim _exGroupChanged As Integer = 0
    Dim _isInitialized As Boolean = False
    Dim _stringArrayD(LabelCount) As String
    Dim _groupIndexes(LabelCount) As Integer
    Dim _boolFieldD As Boolean = False
    Dim _boolFieldE As Boolean = False

    Dim _intFieldY As Integer = 1
    Dim _intFieldZ As Integer = 0
    Dim _intFieldAa As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
