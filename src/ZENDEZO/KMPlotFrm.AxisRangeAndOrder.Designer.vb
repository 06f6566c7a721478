Namespace ZENDEZO
Partial Public NotInheritable Class KMPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents dropDownLogBaseY As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownLogFormatY As RenlevoControls.ComboBoxNC
    Friend WithEvents btnNumberMinorTicksY As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendEntryOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendEntryOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents listBoxLegendEntryOrder As RenlevoControls.ListBoxNC
    Friend WithEvents btnDeleteLine As RenlevoControls.ButtonNC
    Friend WithEvents btnDeleteSymbol As RenlevoControls.ButtonNC
    Friend WithEvents btnDeleteComment As RenlevoControls.ButtonNC
    Friend WithEvents btnPaintDown As RenlevoControls.ButtonNC
    Friend WithEvents btnPaintUp As RenlevoControls.ButtonNC
    Friend WithEvents listBoxDrawOrder As RenlevoControls.ListBoxNC
    Friend WithEvents btnPaintLast As RenlevoControls.ButtonNC
    Friend WithEvents btnPaintFirst As RenlevoControls.ButtonNC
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
    Friend WithEvents checkBackgroundFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents btnBackgroundFrame As RenlevoControls.SplitButton
    Friend WithEvents checkBackgroundFill As RenlevoControls.CheckBoxNC
End Class
End Namespace
