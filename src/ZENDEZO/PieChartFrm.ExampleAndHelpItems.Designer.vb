Namespace ZENDEZO
Partial Class PieChartFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _radioExampleCustom As RenlevoControls.RadioButtonNC
    Friend WithEvents _menuHelpCommonComponents As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
