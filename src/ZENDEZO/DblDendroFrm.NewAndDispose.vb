' Sets up the form through the designer on construction, holds its drawing and flip state in
' fixed-size arrays and flags, and frees designer components on disposal.
Namespace ZENDEZO
Partial Public NotInheritable Class DblDendroFrm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Private _hiddenTabButton As New RenlevoControls.ButtonOrange

#Region " Class Variables "

    Friend _formType As Enums._FormType = Enums._FormType.DblDendroFrm

    Private _isRedrawing As Boolean = False
    Private _exDirty As Integer = 0
    Private _isInitialized As Boolean = False

    ''' <summary>
    ''' VB array bounds are inclusive, so this and _valueSlots hold 9 elements and _columnOrder
    ''' holds 17.
    ''' </summary>
    Private _tickLabels(8) As String
    Private _valueSlots(8) As Int32
    Private _columnOrder(16) As Int32

    Private _isRowsFlipped As Boolean = False
    Private _isColumnsFlipped As Boolean = False

    Private _lineIndex As Integer = 1

    Private _step As Integer = 0
    Private _labelIndex As Integer = 0

    Private _pendingItems As New Collection

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are disposed only on an explicit Dispose, not during finalization.
            If disposing Then
                If _components IsNot Nothing Then
                    _components.Dispose()
                End If
            End If
        Finally
            ' Runs in Finally so the base form is disposed even if freeing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
