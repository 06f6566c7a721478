Namespace ZENDEZO
Partial Class HistogramFrm
    Inherits System.Windows.Forms.Form


End Class
End Namespace
