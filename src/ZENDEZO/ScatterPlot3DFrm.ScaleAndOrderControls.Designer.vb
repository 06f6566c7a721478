Namespace ZENDEZO
Partial NotInheritable Class ScatterPlot3DFrm
    Inherits Form

    Friend WithEvents headingUnderline18 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelNc17 As RenlevoControls.LabelNC
    Friend WithEvents dropDownScaleY As RenlevoControls.ComboBoxNC
    Friend WithEvents panelNc29 As RenlevoControls.PanelNC
    Friend WithEvents label47 As RenlevoControls.LabelNC
    Friend WithEvents dropDownLogBaseY As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownLogFormatY As RenlevoControls.ComboBoxNC
    Friend WithEvents label51 As RenlevoControls.LabelNC
    Friend WithEvents labelNc19 As RenlevoControls.LabelNC
    Friend WithEvents labelNc21 As RenlevoControls.LabelNC
    Friend WithEvents panelNc43 As RenlevoControls.PanelNC
    Friend WithEvents btnNumberMinorTicksY As RenlevoControls.ButtonNC
    Friend WithEvents headingUnderline20 As RenlevoControls.HeadingUnderline
    Friend WithEvents panel17 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline16 As RenlevoControls.HeadingUnderline
    Friend WithEvents btnLegendOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendEntryOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendEntryOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents listBoxLegendEntryOrder As RenlevoControls.ListBoxNC
    Friend WithEvents btnDeleteLine As RenlevoControls.ButtonNC
    Friend WithEvents btnDeleteSymbol As RenlevoControls.ButtonNC
    Friend WithEvents btnDeleteComment As RenlevoControls.ButtonNC
    Friend WithEvents panelNc66 As RenlevoControls.PanelNC
    Friend WithEvents btnPaintDown As RenlevoControls.ButtonNC
    Friend WithEvents btnPaintUp As RenlevoControls.ButtonNC
    Friend WithEvents listBoxDrawOrder As RenlevoControls.ListBoxNC
    Friend WithEvents label111 As RenlevoControls.LabelNC
    Friend WithEvents headingLine4 As RenlevoControls.HeadingLine
    Friend WithEvents btnPaintLast As RenlevoControls.ButtonNC
    Friend WithEvents btnPaintFirst As RenlevoControls.ButtonNC
    Friend WithEvents label108 As RenlevoControls.LabelNC
    Friend WithEvents comboXAxisMax As RenlevoControls.ComboBoxNC
    Friend WithEvents comboXAxisMin As RenlevoControls.ComboBoxNC
    Friend WithEvents comboYAxisMax As RenlevoControls.ComboBoxNC
    Friend WithEvents comboYAxisMin As RenlevoControls.ComboBoxNC
    Friend WithEvents comboYFrontCrossesX As RenlevoControls.ComboBoxNC
    Friend WithEvents comboYBackCrossesX As RenlevoControls.ComboBoxNC
    Friend WithEvents comboXBackCrossesY As RenlevoControls.ComboBoxNC
    Friend WithEvents comboXFrontCrossesY As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc23 As RenlevoControls.LabelNC
    Friend WithEvents labelNc22 As RenlevoControls.LabelNC
    Friend WithEvents labelNc24 As RenlevoControls.LabelNC
    Friend WithEvents labelNc27 As RenlevoControls.LabelNC
    Friend WithEvents labelNc25 As RenlevoControls.LabelNC
    Friend WithEvents headingUnderline6 As RenlevoControls.HeadingUnderline
    Friend WithEvents checkExXIntsOnly As RenlevoControls.CheckBoxNC
    Friend WithEvents checkExYIntsOnly As RenlevoControls.CheckBoxNC
    Friend WithEvents labelNc32 As RenlevoControls.LabelNC
    Friend WithEvents spinExNumPoints As RenlevoControls.SpinBoxNC
    Friend WithEvents labelNc35 As RenlevoControls.LabelNC
    Friend WithEvents comboExXMax As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc36 As RenlevoControls.LabelNC
    Friend WithEvents comboExXMin As RenlevoControls.ComboBoxNC
End Class
End Namespace
