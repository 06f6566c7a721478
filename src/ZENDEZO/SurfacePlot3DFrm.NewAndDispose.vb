' Declares the construction, disposal and per-instance state of a partial form class whose
' FormType is SurfacePlot3DFrm. The constructor runs the field initializers and then
' InitializeComponent, and Dispose releases _components before always handing off to the base
' form.
#Region "Imports"

Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.PowerPacks
Imports RenlevoControls
Imports RENLEVO
Imports NVG
Imports NVGS
Imports FarPoint.Win.Spread

#End Region

Namespace ZENDEZO
Partial Public NotInheritable Class SurfacePlot3DFrm
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

    Private _selectedTabButton As RenlevoControls.ButtonOrange = New RenlevoControls.ButtonOrange()


    'Global variables
    ' Used for recall and other operations.
    Private FormType As Enums._FormType = Enums._FormType.SurfacePlot3DFrm
    Private _maxSlot As Integer = 17
    Private _pendingIndex3 As Integer = 100
    Private _pendingIndex4 As Integer = 1
    Private _currentIndex As Integer = 0
    Private _pendingCount As Integer = 0
    Private _isBusy As Boolean = False
    Private _numPointsFlag As Integer = 0
    Private _eventsEnabled As Boolean = False
    ''' <summary>
    ''' _maxSlot is the upper bound, not the length, so both arrays get 18 elements (indexes 0 to
    ''' 17). They depend on _maxSlot being declared above them, because initializers run in textual
    ''' order.
    ''' </summary>
    Private _textList(_maxSlot) As String
    Private _valuesA(_maxSlot) As Integer
    Private _isInitialized As Boolean = False
    Private _isUpdating As Boolean = False


    ''' <summary>
    ''' VB runs the field initializers right after MyBase.New, so every field is set before
    ''' InitializeComponent builds the designer controls.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'Required by the Windows Form Designer
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally ensures the base Form disposal still runs if _components.Dispose throws.
        Try
            If disposing Then
                If Not (_components Is Nothing) Then
                    _components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region


    '3D Surface Specific
    Friend _loadState As Integer = 1
    Dim _countC As Integer = 0
    Dim _countD As Integer = 0
    Dim _needsPdRefresh As Boolean = True

End Class

End Namespace
