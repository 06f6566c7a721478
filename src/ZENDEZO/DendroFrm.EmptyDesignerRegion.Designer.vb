Namespace ZENDEZO
Partial NotInheritable Class DendroFrm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code"

#End Region 'Windows Form Designer generated code

End Class
End Namespace
