Namespace ZENDEZO
Partial Public Class DataEntryToolFrm
    Inherits System.Windows.Forms.Form


End Class
End Namespace
