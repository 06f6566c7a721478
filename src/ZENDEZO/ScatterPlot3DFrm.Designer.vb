Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlot3DFrm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (IsNothing(_components)) Then
                    _components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Private _buttonOrange1 As RenlevoControls.ButtonOrange = New RenlevoControls.ButtonOrange()

    Private _formType As Enums._FormType = Enums._FormType.ScatterPlot3DFrm
    Private ItemCount As Integer = 17
    Private _intValue9 As Integer = 100
    Private _intValue10 As Integer = 1
    Private _intValue11 As Integer = 0
    Private _intValue12 As Integer = 0
    Private _flag2 As Boolean = False
    Private _extentDirty As Integer = 0
    Private _isInitialized As Boolean = False

    Private _stringArray3(Me.ItemCount) As String
    Private ItemIndexMap(Me.ItemCount) As Integer
    Private _flag4 As Boolean = False
    Private _flag5 As Boolean = False
    Friend _intValue23 As Integer = 1
    Private MetaFileState As Integer = 0
    Private _intValue25 As Integer = 0
    Private _flag8 As Boolean = True

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
End Namespace
