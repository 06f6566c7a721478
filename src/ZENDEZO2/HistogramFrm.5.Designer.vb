Namespace ZENDEZO
Partial Public NotInheritable Class HistogramFrm
    Inherits System.Windows.Forms.Form

End Class
End Namespace
