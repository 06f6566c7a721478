' Sets up the form's starting state: field initializers fill counters, flags and label texts
' before the constructor calls InitializeComponent, and Dispose frees the component container only
' on explicit disposal, then always hands off to the base form.
Namespace ZENDEZO
Partial Public NotInheritable Class DemingRegPlotFrm
  Inherits System.Windows.Forms.Form

  'Required by the Windows Form Designer

  Private _orangeButtonSpare As RenlevoControls.ButtonOrange = New RenlevoControls.ButtonOrange()

  Private LineDrawMode As Integer = 74
  Private ItemCount As Integer = 19
  Private _valueH As Integer = 100
  Private _valueI As Integer = 1
  Private _valueJ As Integer = 0
  Private _valueK As Integer = 0

  Private _labelTextsC As String() = {"X Variable", "X-Variance Ratio", "Y Variable", "Principle"}

  Private _flagB As Boolean = False
  Private _exRangeChanged As Integer = 0
  Private _eventsEnabled As Boolean = False

  ''' <summary>
  ''' Visual Basic array sizes give the upper index, so an ItemCount of 19 yields 20 slots, indexes
  ''' 0 to 19.
  ''' </summary>
  Private _labelTextsD As String() = New String(ItemCount) {}
  Private GroupIndexes As Integer() = New Integer(ItemCount) {}

  Private _flagD As Boolean = False
  Private _flagE As Boolean = False

  Private _loadingDepth As Integer = 1
  Private _valueU As Integer = 0
  Private _valueV As Integer = 0

  Public Sub New()
    InitializeComponent()
  End Sub

  <System.Diagnostics.DebuggerNonUserCode()>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    ' The Finally block lets the base form release its own resources even if disposing the
    ' container throws.
    Try
      If disposing AndAlso _componentContainer IsNot Nothing Then
        _componentContainer.Dispose()
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

End Class
End Namespace
