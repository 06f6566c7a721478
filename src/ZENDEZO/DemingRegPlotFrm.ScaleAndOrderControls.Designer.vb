Namespace ZENDEZO
Partial NotInheritable Class DemingRegPlotFrm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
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
    Friend WithEvents headingLine1 As RenlevoControls.HeadingLine
    Friend WithEvents panel17 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline16 As RenlevoControls.HeadingUnderline
    Friend WithEvents btnLegendOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendOrderUp As RenlevoControls.ButtonNC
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
    Friend WithEvents comboYLineMax As RenlevoControls.ComboBoxNC
    Friend WithEvents comboYLineMin As RenlevoControls.ComboBoxNC
    Friend WithEvents comboYCrossesXLeft As RenlevoControls.ComboBoxNC
    Friend WithEvents comboYCrossesXRight As RenlevoControls.ComboBoxNC
    Friend WithEvents comboXCrossesYTop As RenlevoControls.ComboBoxNC
    Friend WithEvents comboXCrossesYBottom As RenlevoControls.ComboBoxNC
    Friend WithEvents comboXGrid2 As RenlevoControls.ComboBoxNC
    Friend WithEvents comboYGrid2 As RenlevoControls.ComboBoxNC
    Friend WithEvents comboYGrid1 As RenlevoControls.ComboBoxNC
    Friend WithEvents comboXGrid1 As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc23 As RenlevoControls.LabelNC
    Friend WithEvents labelNc22 As RenlevoControls.LabelNC
#End Region
End Class
End Namespace
