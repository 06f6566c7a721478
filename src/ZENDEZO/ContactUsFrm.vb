Namespace ZENDEZO
''' <summary>
''' The contact window that the about box's contact button opens (AboutFrm, through My.Forms). It is not in
''' the first commit, and no job reaches it: no code shows the about box, and the help menu
''' dispatch that would (HelpMenuHandlers.OnHelpMenuItemClick, which also names ContactUsForm.ShowContact)
''' is attached to no menu; its text would come from the hidden string store. It holds only the
''' member its caller names, so that the caller compiles.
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
