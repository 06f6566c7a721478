Namespace ZENDEZO
''' <summary>
''' The service window that AppHost hands out as ServiceForm. It is not in the first commit, and no
''' job reaches it: its one caller, PasswordForm.OnServiceMenuClick, is attached to no menu. It holds
''' only the member that caller names, so that it compiles.
''' </summary>
Partial Public NotInheritable Class ServiceFrm
    Inherits System.Windows.Forms.Form


    Public Sub New()
        Me.Name = "ServiceFrm"
    End Sub

    Friend Sub ShowService()
        Show()
    End Sub
End Class
End Namespace
