Namespace ZENDEZO
Partial Public NotInheritable Class ValuesFrm
    Inherits System.Windows.Forms.Form

End Class
End Namespace
