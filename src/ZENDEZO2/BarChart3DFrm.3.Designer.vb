Namespace ZENDEZO
Partial Class BarChart3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnRemoveWallsCenterAxes As RenlevoControls.ButtonNC
    Friend WithEvents headingUnderline70 As RenlevoControls.HeadingUnderline
    Friend WithEvents btnLoadInteractiveWindow As RenlevoControls.ButtonNC
    Friend WithEvents panelNc30 As RenlevoControls.PanelNC
    Friend WithEvents labelNc124 As RenlevoControls.LabelNC
    Friend WithEvents spin3DElevation As RenlevoControls.SpinBoxNC
    Friend WithEvents spin3DViewerRotation As RenlevoControls.SpinBoxNC
    Friend WithEvents spin3DRotation As RenlevoControls.SpinBoxNC
    Friend WithEvents labelNc111 As RenlevoControls.LabelNC
    Friend WithEvents labelNc110 As RenlevoControls.LabelNC
    Friend WithEvents labelNc109 As RenlevoControls.LabelNC
    Friend WithEvents headingUnderline69 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc43 As RenlevoControls.PanelNC
    Friend WithEvents btnYBackMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnYFrontMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnNumberMinorTicksY As RenlevoControls.ButtonNC
    Friend WithEvents headingUnderline20 As RenlevoControls.HeadingUnderline
    Friend WithEvents checkYBackMinorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents checkYFrontMinorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc40 As RenlevoControls.PanelNC
    Friend WithEvents btnYBackMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnYFrontMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnNumberMajorTicksY As RenlevoControls.ButtonNC
    Friend WithEvents panelNc19 As RenlevoControls.PanelNC
    Friend WithEvents btnYFrontRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents btnYFrontRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents btnYFrontRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents checkYBackMajorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents checkYFrontTickLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc34 As RenlevoControls.PanelNC
    Friend WithEvents btnYBackRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents btnYBackRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents btnYBackRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents headingUnderline17 As RenlevoControls.HeadingUnderline
    Friend WithEvents checkYFrontMajorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents checkYBackTickLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc48 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline22 As RenlevoControls.HeadingUnderline
    Friend WithEvents checkYFrontLine As RenlevoControls.CheckBoxNC
    Friend WithEvents panel50 As RenlevoControls.PanelNC
    Friend WithEvents comboYFrontCrossesZ As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc113 As RenlevoControls.LabelNC
    Friend WithEvents labelNc21 As RenlevoControls.LabelNC
    Friend WithEvents btnYFrontAxisLine As RenlevoControls.SplitButton
    Friend WithEvents comboYFrontCrossesX As RenlevoControls.ComboBoxNC
    Friend WithEvents comboYBackCrossesZ As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc114 As RenlevoControls.LabelNC
    Friend WithEvents comboYBackCrossesX As RenlevoControls.ComboBoxNC
    Friend WithEvents btnYBackAxisLine As RenlevoControls.SplitButton
    Friend WithEvents labelNc29 As RenlevoControls.LabelNC
    Friend WithEvents checkYBackLine As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc77 As RenlevoControls.PanelNC
    Friend WithEvents panelNc11 As RenlevoControls.PanelNC
End Class
End Namespace
