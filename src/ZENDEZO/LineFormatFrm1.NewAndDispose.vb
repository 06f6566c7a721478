Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Namespace ZENDEZO
Partial Public NotInheritable Class LineFormatFrm1
	Inherits System.Windows.Forms.Form
	
    Friend DialogAccepted As Boolean = True
    Dim _currentFormType As Enums._FormType = Enums._FormType.LineFormatFrm1
    Dim _isLoaded As Boolean = False
    Dim _currentIndex As Integer = 0

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Me.Height = 630

        ' Comes after InitializeComponent so the designer's controls already exist when styled.
        Reporting.ImageFactory.ApplyFormStyle(Me, True)

    End Sub

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()>
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing Then
				If _components IsNot Nothing Then
					_components.Dispose()
				End If
			End If
		Finally
			' In Finally so the base form is disposed even if component disposal throws.
			MyBase.Dispose(disposing)
		End Try
	End Sub

	'Required by the Windows Form Designer

End Class
End Namespace
