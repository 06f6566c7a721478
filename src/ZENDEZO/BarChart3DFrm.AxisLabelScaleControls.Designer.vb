Namespace ZENDEZO
Partial Class BarChart3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnYBackLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents comboYBackLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents btnYBackAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents headingUnderline37 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc7 As RenlevoControls.PanelNC
    Friend WithEvents btnYFrontLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents comboYFrontLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents btnYFrontAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents checkYFrontLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents checkYBackLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc20 As RenlevoControls.PanelNC
    Friend WithEvents dropDownScaleY As RenlevoControls.ComboBoxNC
    Friend WithEvents panelNc29 As RenlevoControls.PanelNC
    Friend WithEvents label47 As RenlevoControls.LabelNC
    Friend WithEvents dropDownLogBaseY As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownLogFormatY As RenlevoControls.ComboBoxNC
    Friend WithEvents label51 As RenlevoControls.LabelNC
    Friend WithEvents labelNc19 As RenlevoControls.LabelNC
    Friend WithEvents headingUnderline18 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc4 As RenlevoControls.PanelNC
    Friend WithEvents comboYAxisMax As RenlevoControls.ComboBoxNC
    Friend WithEvents comboYAxisMin As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc17 As RenlevoControls.LabelNC
    Friend WithEvents headingUnderline2 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelNc13 As RenlevoControls.LabelNC
    Friend WithEvents labelNc15 As RenlevoControls.LabelNC
    Friend WithEvents panelNc5 As RenlevoControls.PanelNC
    Friend WithEvents panelNc9 As RenlevoControls.PanelNC
    Friend WithEvents btnXFrontLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents comboXFrontLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents btnXFrontAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents headingUnderline36 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc17 As RenlevoControls.PanelNC
    Friend WithEvents btnXBackLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents comboXBackLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents btnXBackAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents checkXFrontLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents checkXBackLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc3 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline15 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc46 As RenlevoControls.PanelNC
    Friend WithEvents labelNc108 As RenlevoControls.LabelNC
    Friend WithEvents comboXBackCrossesZ As RenlevoControls.ComboBoxNC
    Friend WithEvents btnXBackAxisLine As RenlevoControls.SplitButton
    Friend WithEvents labelNc6 As RenlevoControls.LabelNC
    Friend WithEvents comboXBackCrossesY As RenlevoControls.ComboBoxNC
    Friend WithEvents checkXBackLine As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc47 As RenlevoControls.PanelNC
    Friend WithEvents comboXFrontCrossesZ As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc107 As RenlevoControls.LabelNC
    Friend WithEvents comboXFrontCrossesY As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc1 As RenlevoControls.LabelNC
    Friend WithEvents btnXFrontAxisLine As RenlevoControls.SplitButton
    Friend WithEvents checkXFrontLine As RenlevoControls.CheckBoxNC
End Class
End Namespace
