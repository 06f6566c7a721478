' Declares three sets of form controls, numbered 13 to 15, each made of a ButtonOrange, a TabPage
' and a PanelLabelTop.
Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotFrm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Because these fields are WithEvents, Handles clauses can bind to them, and assigning a new
    ''' instance moves those handlers to it.
    ''' </summary>
    Friend WithEvents _tabButton15 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabButton14 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabButton13 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabPage13Main As System.Windows.Forms.TabPage
    Friend WithEvents _tabPage14Main As System.Windows.Forms.TabPage
    Friend WithEvents _tabPage15Main As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel13 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPanel14 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPanel15 As RenlevoControls.PanelLabelTop

End Class
End Namespace
