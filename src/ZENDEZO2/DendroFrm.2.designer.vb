Namespace ZENDEZO
Partial Class DendroFrm
    Inherits System.Windows.Forms.Form

End Class
End Namespace
