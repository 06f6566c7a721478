Imports RenlevoControls
Namespace ZENDEZO
Partial Public NotInheritable Class ProbPlotFrm
    Inherits Form

    ''' <summary>
    ''' Friend WithEvents lets code anywhere in the assembly reach these controls. A Handles clause
    ''' naming a field binds to whatever object the field currently holds, so assigning a new
    ''' control moves those handlers to it, and assigning Nothing unhooks them.
    ''' </summary>
    Friend WithEvents tabButton12 As RenlevoControls.ButtonOrange
    Friend WithEvents tabPage12 As TabPage
    Friend WithEvents tabPanel12 As RenlevoControls.PanelLabelTop
    Friend WithEvents panelBlueBorder3 As RenlevoControls.PanelBlueBorder
    ''' <summary>
    ''' Declaration order here sets neither tab order nor z-order. Windows Forms takes those from
    ''' TabIndex and from the order in which controls are added to their parent.
    ''' </summary>
    Friend WithEvents panelNc40 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline17 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelNc29 As RenlevoControls.LabelNC
    Friend WithEvents labelNc30 As RenlevoControls.LabelNC
    Friend WithEvents labelNc31 As RenlevoControls.LabelNC
    Friend WithEvents labelNc34 As RenlevoControls.LabelNC
    Friend WithEvents panelNc10 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline12 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelNc6 As RenlevoControls.LabelNC
    Friend WithEvents panelNc37 As RenlevoControls.PanelNC
    Friend WithEvents panelNc32 As RenlevoControls.PanelNC
    Friend WithEvents panelNc31 As RenlevoControls.PanelNC
    Friend WithEvents panelNc28 As RenlevoControls.PanelNC
    Friend WithEvents panelNc15 As RenlevoControls.PanelNC
    Friend WithEvents panelNc8 As RenlevoControls.PanelNC
    Friend WithEvents panelNc39 As RenlevoControls.PanelNC
    Friend WithEvents panelNc38 As RenlevoControls.PanelNC
    Friend WithEvents panelNc36 As RenlevoControls.PanelNC
    Friend WithEvents panelNc26 As RenlevoControls.PanelNC
    Friend WithEvents panelNc25 As RenlevoControls.PanelNC
    Friend WithEvents panelNc14 As RenlevoControls.PanelNC
    Friend WithEvents panelNc44 As RenlevoControls.PanelNC
    Friend WithEvents panelNc42 As RenlevoControls.PanelNC
    Friend WithEvents panelNc47 As RenlevoControls.PanelNC
    Friend WithEvents panelNc46 As RenlevoControls.PanelNC
    Friend WithEvents panelNc52 As RenlevoControls.PanelNC
    Friend WithEvents panelNc51 As RenlevoControls.PanelNC
    Friend WithEvents panelNc50 As RenlevoControls.PanelNC
    Friend WithEvents panelNc49 As RenlevoControls.PanelNC
    Friend WithEvents panelNc54 As RenlevoControls.PanelNC
    Friend WithEvents panelNc53 As RenlevoControls.PanelNC
    Friend WithEvents panelNc61 As RenlevoControls.PanelNC
    Friend WithEvents panelNc62 As RenlevoControls.PanelNC
    Friend WithEvents panelNc65 As RenlevoControls.PanelNC
    Friend WithEvents panelNc64 As RenlevoControls.PanelNC
    Friend WithEvents panelNc63 As RenlevoControls.PanelNC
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
    Friend WithEvents panelNc2 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline5 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc3 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline15 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc23 As RenlevoControls.PanelNC
End Class
End Namespace
