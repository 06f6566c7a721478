Namespace ZENDEZO
Partial NotInheritable Class PieChartFrm
    Inherits System.Windows.Forms.Form


    Friend WithEvents _tabButton15 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabButton13 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabPage13 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPage15 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel13 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPanel15 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabButton16 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabPanel16 As RenlevoControls.PanelLabelTop
End Class
End Namespace
