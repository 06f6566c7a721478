Namespace ZENDEZO
Partial Public NotInheritable Class DendroFrm
    Inherits System.Windows.Forms.Form


End Class
End Namespace
