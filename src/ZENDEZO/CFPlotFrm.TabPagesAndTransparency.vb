' Declares, for this part of the form class, tab buttons, tab pages, PanelLabelTop panels and two
' SpinBoxNC spin boxes, each held WithEvents so that methods can bind to their events with a
' Handles clause.
Namespace ZENDEZO
Partial Public NotInheritable Class CFPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Assigning a new control to a WithEvents field moves any Handles-bound handlers from the old
    ''' control to the new one.
    ''' </summary>
    Friend WithEvents tabButton15 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton14 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton13 As RenlevoControls.ButtonOrange
    Friend WithEvents tabPage13 As System.Windows.Forms.TabPage
    Friend WithEvents tabPage14 As System.Windows.Forms.TabPage
    Friend WithEvents tabPage15 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel13 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPanel14 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPanel15 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabButton16 As RenlevoControls.ButtonOrange
    Friend WithEvents tabPanel16 As RenlevoControls.PanelLabelTop
    Friend WithEvents spinIntTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents spinBGTransparency As RenlevoControls.SpinBoxNC
End Class
End Namespace
