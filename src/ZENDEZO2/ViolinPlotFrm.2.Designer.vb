Namespace ZENDEZO
Partial NotInheritable Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents tabButton15 As RenlevoControls.ButtonOrange
    Friend WithEvents tabPage15 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel15 As RenlevoControls.PanelLabelTop
    Friend WithEvents panelBlueBorder3 As RenlevoControls.PanelBlueBorder
    Friend WithEvents labelNc29 As RenlevoControls.LabelNC
    Friend WithEvents labelNc31 As RenlevoControls.LabelNC
    Friend WithEvents labelNc34 As RenlevoControls.LabelNC
    Friend WithEvents labelNc6 As RenlevoControls.LabelNC
    Friend WithEvents panelNc37 As RenlevoControls.PanelNC
    Friend WithEvents panelNc32 As RenlevoControls.PanelNC
    Friend WithEvents panelNc31 As RenlevoControls.PanelNC
    Friend WithEvents panelNc28 As RenlevoControls.PanelNC
    Friend WithEvents panelNc15 As RenlevoControls.PanelNC
    Friend WithEvents panelNc8 As RenlevoControls.PanelNC
    Friend WithEvents panelNc39 As RenlevoControls.PanelNC
    Friend WithEvents panelNc38 As RenlevoControls.PanelNC
    Friend WithEvents panelNc47 As RenlevoControls.PanelNC
    Friend WithEvents panelNc46 As RenlevoControls.PanelNC
    Friend WithEvents panelNc61 As RenlevoControls.PanelNC
    Friend WithEvents panelNc62 As RenlevoControls.PanelNC
    Friend WithEvents panelNc65 As RenlevoControls.PanelNC
    Friend WithEvents panelNc64 As RenlevoControls.PanelNC
    Friend WithEvents panelNc63 As RenlevoControls.PanelNC
    Friend WithEvents tabButton17 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton4 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton11 As RenlevoControls.ButtonOrange
    Friend WithEvents tabPage11 As System.Windows.Forms.TabPage
    Friend WithEvents tabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents tabPage17 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel11 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPanel4 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPanel17 As RenlevoControls.PanelLabelTop
    Friend WithEvents panelNc2 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline5 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc3 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline15 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc23 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline19 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc48 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline22 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc69 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline26 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc74 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline29 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc5 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline36 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc77 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline37 As RenlevoControls.HeadingUnderline
    Friend WithEvents tabButton6 As RenlevoControls.ButtonOrange
    Friend WithEvents tabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel6 As RenlevoControls.PanelLabelTop
    Friend WithEvents labelNc10 As RenlevoControls.LabelNC
    Friend WithEvents panelNc106 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline46 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelNc11 As RenlevoControls.LabelNC
End Class
End Namespace
