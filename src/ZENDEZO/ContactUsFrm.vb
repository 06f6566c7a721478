Namespace ZENDEZO
''' <summary>
''' The contact window that the about box's contact button (AboutFrm) opens through My.Forms. It is not in the first commit, and no job reaches it: the about box is shown by no code
''' (HelpMenuHandlers.OnHelpMenuItemClick, which names it and ContactUsForm.ShowContact, is attached to no menu), and
''' its text would come from the hidden string store. It holds only the member its caller names,
''' so that the caller compiles.
''' </summary>
Partial Public NotInheritable Class ContactUsFrm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Name = "ContactUsFrm"
    End Sub

    Friend Sub ShowMe()
        ShowDialog()
    End Sub
End Class
End Namespace
