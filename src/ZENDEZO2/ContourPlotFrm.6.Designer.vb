Namespace ZENDEZO
Partial Class ContourPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents labelNc19 As RenlevoControls.LabelNC
    Friend WithEvents labelNc20 As RenlevoControls.LabelNC
    Friend WithEvents labelNc21 As RenlevoControls.LabelNC
    Friend WithEvents panel43Nc As RenlevoControls.PanelNC
    Friend WithEvents numberMinorTicksYButton As RenlevoControls.ButtonNC
    Friend WithEvents headingUnderline20 As RenlevoControls.HeadingUnderline
    Friend WithEvents legendOrderDownButton As RenlevoControls.ButtonNC
    Friend WithEvents legendOrderUpButton As RenlevoControls.ButtonNC
    Friend WithEvents label107 As RenlevoControls.LabelNC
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
    Friend WithEvents label111 As RenlevoControls.LabelNC
    Friend WithEvents headingLine4 As RenlevoControls.HeadingLine
    Friend WithEvents paintLastButton As RenlevoControls.ButtonNC
    Friend WithEvents paintFirstButton As RenlevoControls.ButtonNC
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
    Friend WithEvents labelNc24 As RenlevoControls.LabelNC
    Friend WithEvents labelNc27 As RenlevoControls.LabelNC
    Friend WithEvents labelNc25 As RenlevoControls.LabelNC
    Friend WithEvents headingUnderline6 As RenlevoControls.HeadingUnderline
    Friend WithEvents checkExXIntsOnly As RenlevoControls.CheckBoxNC
    Friend WithEvents checkExYIntsOnly As RenlevoControls.CheckBoxNC
    Friend WithEvents spinExNumPoints As RenlevoControls.SpinBoxNC
    Friend WithEvents labelNc35 As RenlevoControls.LabelNC
    Friend WithEvents comboExXMax As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc36 As RenlevoControls.LabelNC
    Friend WithEvents comboExXMin As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc52 As RenlevoControls.LabelNC
End Class
End Namespace
