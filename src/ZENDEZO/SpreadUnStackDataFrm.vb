Namespace ZENDEZO
Partial Public NotInheritable Class SpreadUnStackDataFrm
    Inherits System.Windows.Forms.Form

End Class
End Namespace
