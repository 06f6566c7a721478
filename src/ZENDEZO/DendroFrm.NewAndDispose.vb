' Builds the form through InitializeComponent and, on disposal, releases the designer component
' container before the base form; it also declares the form's dendro state fields.
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class DendroFrm


   Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

   Private _orangeButton As RenlevoControls.ButtonOrange = New RenlevoControls.ButtonOrange()

   Public Sub New()
      InitializeComponent()
   End Sub

   <System.Diagnostics.DebuggerNonUserCode()>
   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      Try
         If disposing Then
            If _components IsNot Nothing Then
               _components.Dispose()
            End If
         End If
      Finally
         ' Being in Finally, the base form is disposed even if disposing the components throws.
         MyBase.Dispose(disposing)
      End Try
   End Sub

#End Region

   Friend FormType As Enums._FormType = Enums._FormType.DendroFrm

   Private _isDendroReady As Boolean = False
   Private _dendroLevel As Integer = 0

   Private _isInitialized As Boolean = False

   ''' <summary>
   ''' VB array bounds are upper bounds, so (8) gives nine slots, indices 0 to 8, and (16) gives
   ''' seventeen.
   ''' </summary>
   Private _dendroLabels(8) As String
   Private _dendroOrderA(8) As Integer

   Private _dendroOrderB(16) As Integer

   Private _isDendroLoaded As Boolean = False
   Private _isDendroSaved As Boolean = False

   Private _dendroIndex3 As Integer = 1
   Private _dendroIndex4 As Integer = 0
   Private _dendroIndex5 As Integer = 0

   ''' <summary>
   ''' A VB Collection is indexed from 1.
   ''' </summary>
   Private _dendroItems As Collection = New Collection()

   Private _dendroCount6 As Integer = 0
   Private _dendroCount7 As Integer = 0

End Class
End Namespace
