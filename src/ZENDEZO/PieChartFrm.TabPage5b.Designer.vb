Namespace ZENDEZO
Partial Class PieChartFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _tabPage5b As TabPage
End Class
End Namespace
