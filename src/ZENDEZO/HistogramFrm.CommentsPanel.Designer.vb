Namespace ZENDEZO
Partial Class HistogramFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents panelComments As RenlevoControls.PanelNC
End Class
End Namespace
