Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotFrm1
    Inherits System.Windows.Forms.Form

    Friend WithEvents _panelNc10 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline12 As RenlevoControls.HeadingUnderline
    Friend WithEvents _labelNc6 As RenlevoControls.LabelNC
    Friend WithEvents _panelNc37 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc32 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc31 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc28 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc15 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc8 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc39 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc38 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc36 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc26 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc25 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc14 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc44 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc42 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc47 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc46 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc52 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc51 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc50 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc49 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc54 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc53 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc61 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc62 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc65 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc64 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc63 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Because these fields are declared WithEvents, Handles clauses follow whatever control the
    ''' field currently holds. Assigning a different button to a field detaches the handlers from
    ''' the old one and attaches them to the new one. Setting the field to Nothing stops those
    ''' handlers from firing.
    ''' </summary>
    Friend WithEvents _tabButton15 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabButton14 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabButton13 As RenlevoControls.ButtonOrange
    ''' <summary>
    ''' These are standard Windows Forms TabPage objects, unlike the surrounding library controls,
    ''' so they take the stock TabPage properties and events.
    ''' </summary>
    Friend WithEvents _tabPage13Main As System.Windows.Forms.TabPage
    Friend WithEvents _tabPage14Main As System.Windows.Forms.TabPage
    Friend WithEvents _tabPage15Main As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel13 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPanel14 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPanel15 As RenlevoControls.PanelLabelTop
    Friend WithEvents _panelNc2 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline5 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc3 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline15 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc23 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline19 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc48 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline22 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc69 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline26 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc74 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline29 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc5 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline36 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc77 As RenlevoControls.PanelNC

End Class
End Namespace
