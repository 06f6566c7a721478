Namespace ZENDEZO
Partial Class QCPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents panelNc4 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline2 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelNc13 As RenlevoControls.LabelNC
    Friend WithEvents labelNc15 As RenlevoControls.LabelNC
    Friend WithEvents labelNc1 As RenlevoControls.LabelNC
    Friend WithEvents panelNc16 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline13 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelNc9 As RenlevoControls.LabelNC
    Friend WithEvents btnNumberMinorTicksX As RenlevoControls.ButtonNC
    Friend WithEvents dropDownScaleX As RenlevoControls.ComboBoxNC
    Friend WithEvents panelNc41 As RenlevoControls.PanelNC
    Friend WithEvents label50 As RenlevoControls.LabelNC
    Friend WithEvents comboLogBaseX As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownLogFormatX As RenlevoControls.ComboBoxNC
    Friend WithEvents label153 As RenlevoControls.LabelNC
    Friend WithEvents labelNc18 As RenlevoControls.LabelNC
    Friend WithEvents panelNc18 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline4 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc20 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline18 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelNc17 As RenlevoControls.LabelNC
    Friend WithEvents dropDownScaleY As RenlevoControls.ComboBoxNC
    Friend WithEvents panelNc29 As RenlevoControls.PanelNC
    Friend WithEvents label47 As RenlevoControls.LabelNC
    Friend WithEvents dropDownLogBaseY As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownLogFormatY As RenlevoControls.ComboBoxNC
    Friend WithEvents label51 As RenlevoControls.LabelNC
    Friend WithEvents labelNc19 As RenlevoControls.LabelNC
    Friend WithEvents labelNc20 As RenlevoControls.LabelNC
    Friend WithEvents labelNc21 As RenlevoControls.LabelNC
    Friend WithEvents panelNc43 As RenlevoControls.PanelNC
    Friend WithEvents btnNumberMinorTicksY As RenlevoControls.ButtonNC
    Friend WithEvents headingUnderline20 As RenlevoControls.HeadingUnderline
    Friend WithEvents label107 As RenlevoControls.LabelNC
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
    Friend WithEvents comboXLineMax As RenlevoControls.ComboBoxNC
    Friend WithEvents comboXLineMin As RenlevoControls.ComboBoxNC

End Class
End Namespace
