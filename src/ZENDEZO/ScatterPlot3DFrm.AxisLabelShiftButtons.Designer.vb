Namespace ZENDEZO
Partial Class ScatterPlot3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnXBackLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents btnYFrontLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleBottom2Shift As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleTop1Shift As RenlevoControls.ButtonNC
    Friend WithEvents titleBottom1ShiftButton As RenlevoControls.ButtonNC
    Friend WithEvents titleTop2ShiftButton As RenlevoControls.ButtonNC
    Friend WithEvents btnYFrontRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents btnXFrontRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendShift As RenlevoControls.ButtonNC
    Friend WithEvents btnXFrontLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents comboXFrontLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents btnXFrontAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents btnYBackLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents comboYBackLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents btnYBackAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents btnYBackAxisLine As RenlevoControls.SplitButton
    Friend WithEvents btnXBackAxisLine As RenlevoControls.SplitButton
    Friend WithEvents btnYBackRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents btnYBackRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents btnXBackRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents btnXBackRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents btnYBackMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnYBackMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnXFrontMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnXFrontMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents tabButton9 As RenlevoControls.ButtonOrange
    Friend WithEvents tabPage14 As TabPage
    Friend WithEvents tabPanel14 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage16 As TabPage
    Friend WithEvents tabPage12 As TabPage

End Class
End Namespace
