Imports RenlevoControls
Namespace ZENDEZO
Partial Public NotInheritable Class ProbPlotFrm
    Inherits Form

    ''' <summary>
    ''' Friend WithEvents lets code anywhere in the assembly reach these controls. A Handles clause
    ''' naming a field binds to whatever object the field currently holds, so assigning a new
    ''' control moves those handlers to it, and assigning Nothing unhooks them.
    ''' </summary>
    Friend WithEvents tabPage12 As TabPage
    Friend WithEvents tabPanel12 As RenlevoControls.PanelLabelTop
    ''' <summary>
    ''' Declaration order here sets neither tab order nor z-order. Windows Forms takes those from
    ''' TabIndex and from the order in which controls are added to their parent.
    ''' </summary>
    ''' <summary>
    ''' Renaming one of these fields breaks every Handles clause and other reference to the old name
    ''' in the assembly.
    ''' </summary>
    Friend WithEvents tabButton15 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton14 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton13 As RenlevoControls.ButtonOrange
    Friend WithEvents tabPage13 As TabPage
    Friend WithEvents tabPage14 As TabPage
    Friend WithEvents tabPage15 As TabPage
    Friend WithEvents tabPanel13 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPanel14 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPanel15 As RenlevoControls.PanelLabelTop
End Class
End Namespace
