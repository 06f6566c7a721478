' Sets the pie chart form's instance fields to their starting values, builds the designer controls
' in the constructor, and releases the component container when the form is disposed.
#Region " Imports "

Imports GrapeCity.Spreadsheet
Imports GrapeCity.Spreadsheet.Data
Imports GrapeCity.Spreadsheet.Drawing

Imports Nevron.Chart.WinForm
Imports Nevron.UI.WinForm.Controls
Imports Nevron.UI.WinForm.Docking

#End Region

Namespace ZENDEZO
Partial Public NotInheritable Class PieChartFrm
  Inherits System.Windows.Forms.Form

#Region "Local Variables"
  'Required by the Windows Form Designer

  Private _buttonOrangeAux As New RenlevoControls.ButtonOrange
  Dim _dialogMode As Integer = 39
  Dim _pieFieldB As Integer = 100
  Dim _pieFieldC As Integer = 1
  Dim _pieFieldD As Integer = 0
  Dim _pieFieldE As Integer = 0

  Dim _labelTextArray As String() = {"Ungrouped Data", "Ungrouped Data(%)", "Grouped Frequency", "Grouped Frequency(%)"}
  Dim _isPieFlagA As Boolean = False
  Dim _exYRangeChanged As Integer = 0
  Dim _isLoaded As Boolean = False
  ''' <summary>
  ''' This array and the next are declared with upper bound 11, so each holds 12 elements, indices 0
  ''' to 11.
  ''' </summary>
  Dim _pieStringArray(11) As String
  Dim _intArray1(11) As Integer

  Dim _isPieFlagC As Boolean = False
  Dim _isPieFlagD As Boolean = False

  Dim _loadPhase As Integer = 1
  Dim _pieFieldO As Integer = 0
  Dim _pieFieldP As Integer = 0

#End Region

#Region "Constructor/destructor"

  Public Sub New()

    ' This call is required by the designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.

  End Sub

  'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    Try
      ' Components are disposed only on an explicit Dispose call, not when disposing is False.
      If disposing Then
        If Not (_components Is Nothing) Then
          _components.Dispose()
        End If
      End If
    Finally
      ' Because this is in Finally, the base form's cleanup still runs if disposing the components
      ' throws.
      MyBase.Dispose(disposing)
    End Try
  End Sub

#End Region


End Class
End Namespace
