Namespace ZENDEZO
Partial Class BAPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents LabelSlot55 As RenlevoControls.LabelNC
    Friend WithEvents PanelSlot01 As RenlevoControls.PanelNC
    Friend WithEvents HeadingSlot02 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelSlot03 As RenlevoControls.LabelNC
    Friend WithEvents PanelSlot04 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot05 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot06 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot07 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot08 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot09 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot10 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot11 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot12 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot13 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot14 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot15 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot16 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot17 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot18 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot19 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot20 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot21 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot22 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot23 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot24 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot25 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot26 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot27 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot28 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot29 As RenlevoControls.PanelNC
    Friend WithEvents PanelSlot30 As RenlevoControls.PanelNC
    Friend WithEvents ButtonSlot31 As RenlevoControls.ButtonOrange
    Friend WithEvents ButtonSlot32 As RenlevoControls.ButtonOrange
    Friend WithEvents ButtonSlot33 As RenlevoControls.ButtonOrange
    Friend WithEvents TabSlot34 As System.Windows.Forms.TabPage
    Friend WithEvents TabSlot35 As System.Windows.Forms.TabPage
    Friend WithEvents TabSlot36 As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelSlot37 As RenlevoControls.PanelLabelTop
    Friend WithEvents TopLabelSlot38 As RenlevoControls.PanelLabelTop
    Friend WithEvents TopLabelSlot39 As RenlevoControls.PanelLabelTop
    Friend WithEvents PanelSlot40 As RenlevoControls.PanelNC
    Friend WithEvents HeadingSlot41 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelSlot42 As RenlevoControls.PanelNC
    Friend WithEvents HeadingSlot43 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelSlot44 As RenlevoControls.PanelNC
    Friend WithEvents HeadingSlot45 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelSlot46 As RenlevoControls.PanelNC
    Friend WithEvents HeadingSlot47 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelSlot48 As RenlevoControls.PanelNC
    Friend WithEvents HeadingSlot49 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelSlot50 As RenlevoControls.PanelNC
    Friend WithEvents HeadingSlot51 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelSlot52 As RenlevoControls.PanelNC
    Friend WithEvents HeadingSlot53 As RenlevoControls.HeadingUnderline
    Friend WithEvents PanelSlot54 As RenlevoControls.PanelNC

End Class
End Namespace
