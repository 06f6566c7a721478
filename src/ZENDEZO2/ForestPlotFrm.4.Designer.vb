Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class ForestPlotFrm
    Inherits System.Windows.Forms.Form

End Class
End Namespace
