Imports RenlevoControls

Namespace ZENDEZO
Partial NotInheritable Class BoxPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents spinBorderLeft As SpinBoxNC
    Friend WithEvents tabButton15 As ButtonOrange
    Friend WithEvents tabPage15 As TabPage
    Friend WithEvents tabPanel15 As PanelLabelTop
    Friend WithEvents panelBlueBorder3 As PanelBlueBorder
    Friend WithEvents label29 As LabelNC
    Friend WithEvents label31 As LabelNC
    Friend WithEvents label34 As LabelNC
    Friend WithEvents label6 As LabelNC
    Friend WithEvents panel37 As PanelNC
    Friend WithEvents panel32 As PanelNC
    Friend WithEvents panel31 As PanelNC
    Friend WithEvents panel28 As PanelNC
    Friend WithEvents panel15 As PanelNC
    Friend WithEvents panel8 As PanelNC
    Friend WithEvents panel39 As PanelNC
    Friend WithEvents panel38 As PanelNC
    Friend WithEvents panel47 As PanelNC
    Friend WithEvents panel46 As PanelNC
    Friend WithEvents panel61 As PanelNC
    Friend WithEvents panel62 As PanelNC
    Friend WithEvents panel65 As PanelNC
    Friend WithEvents panel64 As PanelNC
    Friend WithEvents panel63 As PanelNC
    Friend WithEvents tabButton17 As ButtonOrange
    Friend WithEvents tabButton4 As ButtonOrange
    Friend WithEvents tabButton11 As ButtonOrange
    Friend WithEvents tabPage11 As TabPage
    Friend WithEvents tabPage4 As TabPage
    Friend WithEvents tabPage17 As TabPage
    Friend WithEvents tabPanel11 As PanelLabelTop
    Friend WithEvents tabPanel4 As PanelLabelTop
    Friend WithEvents tabPanel17 As PanelLabelTop
    Friend WithEvents panel2 As PanelNC
    Friend WithEvents headingUnderline5 As HeadingUnderline
    Friend WithEvents panel3b As PanelNC
    Friend WithEvents headingUnderline15 As HeadingUnderline
    Friend WithEvents panel23 As PanelNC
    Friend WithEvents headingUnderline19 As HeadingUnderline
    Friend WithEvents panel48 As PanelNC
    Friend WithEvents headingUnderline22 As HeadingUnderline
    Friend WithEvents panel69 As PanelNC
    Friend WithEvents headingUnderline26 As HeadingUnderline
    Friend WithEvents panel74 As PanelNC
    Friend WithEvents headingUnderline29 As HeadingUnderline
    Friend WithEvents panel5 As PanelNC
    Friend WithEvents headingUnderline36 As HeadingUnderline
    Friend WithEvents panel77 As PanelNC
    Friend WithEvents headingUnderline37 As HeadingUnderline
    Friend WithEvents tabButton5 As ButtonOrange
    Friend WithEvents tabPage5 As TabPage
    Friend WithEvents tabPanel5 As PanelLabelTop
    Friend WithEvents tabLabel5 As LabelNC
    Friend WithEvents panel106 As PanelNC
    Friend WithEvents headingUnderline46 As HeadingUnderline
End Class
End Namespace
