Namespace ZENDEZO
Partial Class ScatterPlot3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents label141 As RenlevoControls.LabelNC
    Friend WithEvents label144 As RenlevoControls.LabelNC
    Friend WithEvents btnXBackLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents btnYFrontLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleBottom2Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleTop1Shift As RenlevoControls.ButtonNC
    Friend WithEvents titleBottom1ShiftButton As RenlevoControls.ButtonNC
    Friend WithEvents titleTop2ShiftButton As RenlevoControls.ButtonNC
    Friend WithEvents btnYFrontRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents btnXFrontRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendShift As RenlevoControls.ButtonNC
    Friend WithEvents panelNc9 As RenlevoControls.PanelNC
    Friend WithEvents btnXFrontLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents comboXFrontLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents btnXFrontAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents panelNc11 As RenlevoControls.PanelNC
    Friend WithEvents btnYBackLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents comboYBackLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents btnYBackAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents panel3 As RenlevoControls.PanelNC
    Friend WithEvents btnYBackAxisLine As RenlevoControls.SplitButton
    Friend WithEvents btnXBackAxisLine As RenlevoControls.SplitButton
    Friend WithEvents panelNc34 As RenlevoControls.PanelNC
    Friend WithEvents btnYBackRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents btnYBackRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents panelNc35 As RenlevoControls.PanelNC
    Friend WithEvents btnXBackRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents btnXBackRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents btnYBackMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnYBackMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnXFrontMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnXFrontMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents tabButton9 As RenlevoControls.ButtonOrange
    Friend WithEvents tabPage14 As TabPage
    Friend WithEvents tabPanel14 As RenlevoControls.PanelLabelTop
    Friend WithEvents panelBlueBorder3 As RenlevoControls.PanelBlueBorder
    Friend WithEvents panelNc40 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline17 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelNc29 As RenlevoControls.LabelNC
    Friend WithEvents labelNc30 As RenlevoControls.LabelNC
    Friend WithEvents labelNc31 As RenlevoControls.LabelNC
    Friend WithEvents panelNc10 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline12 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelNc6 As RenlevoControls.LabelNC
    Friend WithEvents panelNc31 As RenlevoControls.PanelNC
    Friend WithEvents panelNc28 As RenlevoControls.PanelNC
    Friend WithEvents panelNc15 As RenlevoControls.PanelNC
    Friend WithEvents panelNc8 As RenlevoControls.PanelNC
    Friend WithEvents panelNc47 As RenlevoControls.PanelNC
    Friend WithEvents panelNc46 As RenlevoControls.PanelNC
    Friend WithEvents panelNc61 As RenlevoControls.PanelNC
    Friend WithEvents tabPage6 As TabPage
    Friend WithEvents tabPage16 As TabPage
    Friend WithEvents tabPage12 As TabPage

End Class
End Namespace
