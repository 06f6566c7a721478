' Sets the symbol format form's starting fields, applies its height and theme once the designer
' setup has run, and frees the designer components on dispose.
Namespace ZENDEZO
Partial Public NotInheritable Class SymbolFormatFrm
    Inherits Form

#Region "Variable Declarations"

    Friend _isLoaded As Boolean = True
    Private _selectedSymbolIndex As Integer = 28
    Private _isLoading As Boolean = False
    Private _fillGroupIndex As Integer = 0

#End Region

#Region "Constructors"

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Me.Height = 685

        ' Runs after InitializeComponent, so the theme reaches controls that already exist.
        Reporting.ImageFactory.SetTheme(Me, True)
    End Sub

#End Region

#Region "Dispose"

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If _components IsNot Nothing Then
                    _components.Dispose()
                End If
            End If
        Finally
            ' Placed in Finally so the base form is still disposed even if freeing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

End Class
End Namespace
