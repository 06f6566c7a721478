Namespace ZENDEZO
Partial Class DblDendroFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents SpinBorderRight As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBorderLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents TabButton12 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPage12 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel12 As RenlevoControls.PanelLabelTop
    Friend WithEvents PanelBlueBorder3 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNc40 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline17 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNc30 As RenlevoControls.LabelNC
    Friend WithEvents LabelNc31 As RenlevoControls.LabelNC
    Friend WithEvents PanelNc10 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline12 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNc37 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc32 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc31 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc28 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc15 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc8 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc39 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc38 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc14 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc47 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc46 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc51 As RenlevoControls.PanelNC
    Friend WithEvents PanelNc61 As RenlevoControls.PanelNC
    Friend WithEvents TabButton15 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton14 As RenlevoControls.ButtonOrange
    Friend WithEvents TabButton13 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPage13 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage14 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage15 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel13 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPanel14 As RenlevoControls.PanelLabelTop
    Friend WithEvents TabPanel15 As RenlevoControls.PanelLabelTop
    Friend WithEvents PanelNc2 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline5 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNc3 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline15 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNc48 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline22 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNc69 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline26 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNc74 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline29 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNc5 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline36 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelNc77 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline37 As RenlevoControls.HeadingUnderline
    Friend WithEvents TabButton16 As RenlevoControls.ButtonOrange
    Friend WithEvents TabPage16 As System.Windows.Forms.TabPage
    Friend WithEvents TabPanel16 As RenlevoControls.PanelLabelTop
    Friend WithEvents HeadingUnderline42 As RenlevoControls.HeadingUnderline
    Friend WithEvents SpinIntTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBgTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelNc32 As RenlevoControls.LabelNC
End Class
End Namespace
