Namespace ZENDEZO
Partial Class ContourPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents panel43Nc As RenlevoControls.PanelNC
    Friend WithEvents numberMinorTicksYButton As RenlevoControls.ButtonNC
    Friend WithEvents legendOrderDownButton As RenlevoControls.ButtonNC
    Friend WithEvents legendOrderUpButton As RenlevoControls.ButtonNC
    Friend WithEvents legendEntryOrderDownButton As RenlevoControls.ButtonNC
    Friend WithEvents legendEntryOrderUpButton As RenlevoControls.ButtonNC
    Friend WithEvents listBoxLegendEntryOrder As RenlevoControls.ListBoxNC
    Friend WithEvents deleteLineButton As RenlevoControls.ButtonNC
    Friend WithEvents deleteSymbolButton As RenlevoControls.ButtonNC
    Friend WithEvents deleteCommentButton As RenlevoControls.ButtonNC
    Friend WithEvents panel66Nc As RenlevoControls.PanelNC
    Friend WithEvents paintDownButton As RenlevoControls.ButtonNC
    Friend WithEvents paintUpButton As RenlevoControls.ButtonNC
    Friend WithEvents listBoxDrawOrder As RenlevoControls.ListBoxNC
    Friend WithEvents paintLastButton As RenlevoControls.ButtonNC
    Friend WithEvents paintFirstButton As RenlevoControls.ButtonNC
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
    Friend WithEvents checkExXIntsOnly As RenlevoControls.CheckBoxNC
    Friend WithEvents checkExYIntsOnly As RenlevoControls.CheckBoxNC
    Friend WithEvents spinExNumPoints As RenlevoControls.SpinBoxNC
    Friend WithEvents comboExXMax As RenlevoControls.ComboBoxNC
    Friend WithEvents comboExXMin As RenlevoControls.ComboBoxNC
End Class
End Namespace
