' Handles the form's construction and disposal, releasing its component container before the base
' form cleans up.
Namespace ZENDEZO
Partial Public NotInheritable Class KMPlotFrm
	Inherits System.Windows.Forms.Form

	'Required by the Windows Form Designer

	Private _extraTabButton As New RenlevoControls.ButtonOrange
	Private FormType As Integer = 59
	Private _isFlagA As Boolean = False
	Private _isLoaded As Boolean = False
	Private _groupIndexMap(3) As Integer
	Private _isFlagD As Boolean = False
	Private _isFlagE As Boolean = False
	Private IsLoading As Integer = 1
	Private _countH As Integer = 0
	Private _countI As Integer = 0

	''' <summary>
	''' The field initializers above run before InitializeComponent builds the controls.
	''' </summary>
	Public Sub New()
		InitializeComponent()
	End Sub

#Region " Windows Form Designer generated code "

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			' Components are released only when disposing is True, not from a finalizer.
			If disposing Then
				If _components IsNot Nothing Then
					_components.Dispose()
				End If
			End If
		Finally
			' This sits in Finally so the base form is disposed even if releasing the components
			' throws.
			MyBase.Dispose(disposing)
		End Try
	End Sub

#End Region

End Class
End Namespace
