Imports System.Drawing.Printing
Imports RENLEVO.MatrixLib
Imports RENLEVO.DatabaseCurrent
Imports Microsoft.VisualBasic.FileIO
Imports RENLEVO.Statistics
Imports ZENDEZO.CommonTextFileFunctions
Imports RENLEVO.GlobalSettings
Imports Nevron.Chart.Win
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Namespace ZENDEZO
Partial Public NotInheritable Class CFPlotFrm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Private _selectedTabButton As New RenlevoControls.ButtonOrange

    Dim _dialogMode As Integer = 61
    Dim _labelCount As Integer = 17         'indicates number variables allowed  'REV22.0.2
    Dim _rowCount As Integer = 100         'REV22.0.2
    Dim _columnCount As Integer = 1
    Dim _selectedIndex As Integer = 0
    Dim _maxIndex As Integer = 0

    Dim _fileNames() As String = {Reporting.StringTable.ReadString(39431), Reporting.StringTable.ReadString(39416), Reporting.StringTable.ReadString(39448), Reporting.StringTable.ReadString(39289)}

    Dim _isLoading2 As Boolean = False

    Dim _exUpdateFlag As Integer = 0

    Dim _initialized As Boolean = False
    ''' <summary>
    ''' VB array bounds are upper bounds, so this holds _labelCount + 1 = 18 labels, indexes 0 to 17,
    ''' sized when the field is set; changing _labelCount later does not resize it.
    ''' </summary>
    Dim _labelTexts() As String = New String(_labelCount) {}

    ''' <summary>
    ''' Sized the same way as _labelTexts, one group id per label slot.
    ''' </summary>
    Dim _groupIds() As Integer = New Integer(_labelCount) {}
    Dim _isUpdating As Boolean = False
    Dim _isRefreshing As Boolean = False
    Dim _isLoading As Integer = 1
    Dim _minWidth As Integer = 0
    Dim _minHeight As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not _components Is Nothing Then
                    _components.Dispose()
                End If
            End If
        Finally
            ' Runs in Finally so the base form is disposed even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

End Class
End Namespace
