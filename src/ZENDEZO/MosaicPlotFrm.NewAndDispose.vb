Namespace ZENDEZO
Partial Public NotInheritable Class MosaicPlotFrm
	Inherits System.Windows.Forms.Form

	'Required by the Windows Form Designer

	Private _selectedTabButton As RenlevoControls.ButtonOrange = New RenlevoControls.ButtonOrange()

	Private _isDirty As Boolean = False

	Private _exFactorChanged As Integer = 0

	Private _eventsEnabled As Boolean = False

	''' <summary>
	''' Upper bound 8 gives nine slots, indexes 0 to 8; _sortOrder is sized the same.
	''' </summary>
	Private _categoryNames(8) As String

	Private _sortOrder(8) As Integer

	''' <summary>
	''' Upper bound 16 gives seventeen slots, indexes 0 to 16.
	''' </summary>
	Private _groupIndexes(16) As Integer

	Private _isInitialized As Boolean = False

	Private _isRedrawing As Boolean = False

	Private _frameCount As Integer = 1

	Private _tickCount As Integer = 0

	Private _legendCount As Integer = 0

	Private _extraItems As New Collection()

	Private _pendingActions As Integer = 0

	Private _ignoreItemCheck As Integer = 0

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()>
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing Then
				If Not (_components Is Nothing) Then
					_components.Dispose()
				End If
			End If
		Finally
			' Runs even if disposing the components throws, so base form cleanup always happens.
			MyBase.Dispose(disposing)
		End Try

	End Sub

End Class
End Namespace
