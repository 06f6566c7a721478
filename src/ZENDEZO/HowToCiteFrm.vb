Namespace ZENDEZO
''' <summary>
''' The how-to-cite window that the about box's citation button opens (AboutFrm, through My.Forms). It is not in
''' the first commit, and no job reaches it: no code shows the about box, and the help menu
''' dispatch that would (HelpMenuHandlers.OnHelpMenuItemClick, which also names CitationForm.ShowCitation)
''' is attached to no menu; its text would come from the hidden string store. It holds only the
''' member its caller names, so that the caller compiles.
''' </summary>
Partial Public NotInheritable Class HowToCiteFrm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Name = "HowToCiteFrm"
    End Sub

    Friend Sub ShowMe()
        ShowDialog()
    End Sub
End Class
End Namespace
