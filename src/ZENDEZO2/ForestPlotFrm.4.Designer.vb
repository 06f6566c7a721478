Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class ForestPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _panelNc90 As PanelNC
    Friend WithEvents _panelNc54 As PanelNC
    Friend WithEvents _headingUnderline52 As HeadingUnderline
End Class
End Namespace
