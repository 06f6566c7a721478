Namespace ZENDEZO
Partial Public NotInheritable Class BarChart3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnBackgroundFill As RenlevoControls.SplitButton
    Friend WithEvents checkBackgroundFill As RenlevoControls.CheckBoxNC
    Friend WithEvents checkBackgroundFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents panelGridLinesX As RenlevoControls.PanelNC
    Friend WithEvents btnFillStripsX As RenlevoControls.SplitButton
    Friend WithEvents spinFillStripsTransparencyX As RenlevoControls.SpinBoxNC
    Friend WithEvents btnGridMajorH As RenlevoControls.SplitButton
    Friend WithEvents headingGridLinesX As RenlevoControls.HeadingUnderline
    Friend WithEvents checkMajorGridX As RenlevoControls.CheckBoxNC
    Friend WithEvents checkFillStripsX As RenlevoControls.CheckBoxNC
    Friend WithEvents panelGridLinesY As RenlevoControls.PanelNC
    Friend WithEvents btnFillStripsY As RenlevoControls.SplitButton
    Friend WithEvents spinFillStripsTransparencyY As RenlevoControls.SpinBoxNC
    Friend WithEvents checkFillStripsY As RenlevoControls.CheckBoxNC
    Friend WithEvents btnGridMinorV As RenlevoControls.SplitButton
    Friend WithEvents btnGridMajorV As RenlevoControls.SplitButton
    Friend WithEvents headingGridLinesY As RenlevoControls.HeadingUnderline
    Friend WithEvents checkMinorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMajorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents panelGridLinesZ As RenlevoControls.PanelNC
    Friend WithEvents btnFillStripsZ As RenlevoControls.SplitButton
    Friend WithEvents spinFillStripsTransparencyZ As RenlevoControls.SpinBoxNC
    Friend WithEvents checkFillStripsZ As RenlevoControls.CheckBoxNC
    Friend WithEvents btnGridMajorZ As RenlevoControls.SplitButton
    Friend WithEvents headingGridLinesZ As RenlevoControls.HeadingUnderline
    Friend WithEvents checkMajorGridZ As RenlevoControls.CheckBoxNC
    Friend WithEvents cmdStopConnect As RenlevoControls.ButtonOrange
    Friend WithEvents tabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel8 As RenlevoControls.PanelLabelTop
    Friend WithEvents btnZFrontMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnZFrontRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents btnZFrontRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents checkZFrontTickLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents checkZFrontMajorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents checkZFrontLine As RenlevoControls.CheckBoxNC
    Friend WithEvents comboZFrontCrossesY As RenlevoControls.ComboBoxNC
    Friend WithEvents btnZFrontAxisLine As RenlevoControls.SplitButton
    Friend WithEvents comboZFrontCrossesX As RenlevoControls.ComboBoxNC

End Class
End Namespace
