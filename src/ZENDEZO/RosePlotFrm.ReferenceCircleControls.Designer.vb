Namespace ZENDEZO
Partial NotInheritable Class RosePlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnAlternateBinFill2 As RenlevoControls.SplitButton
    Friend WithEvents checkShowAlternateBinFill As RenlevoControls.CheckBoxNC
    Friend WithEvents btnAlternateBinFill1 As RenlevoControls.SplitButton
    Friend WithEvents panelNc157 As RenlevoControls.PanelNC
    Friend WithEvents labelNc87 As RenlevoControls.LabelNC
    Friend WithEvents labelNc86 As RenlevoControls.LabelNC
    Friend WithEvents panelNc160 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline45 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc124 As RenlevoControls.PanelNC
    Friend WithEvents labelNc81 As RenlevoControls.LabelNC
    Friend WithEvents comboReferenceCircleRadius As RenlevoControls.ComboBoxNC
    Friend WithEvents btnReferenceCircle As RenlevoControls.SplitButton
    Friend WithEvents checkShowReferenceCircle As RenlevoControls.CheckBoxNC
    Friend WithEvents checkShowReferenceCircleMinorTickmarks As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc162 As RenlevoControls.PanelNC
    Friend WithEvents btnReferenceCircleMinorTickmarkFormat As RenlevoControls.ButtonNC
    Friend WithEvents checkShowReferenceCircleMajorTickmarks As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc121 As RenlevoControls.PanelNC
    Friend WithEvents btnReferenceCircleMajorTickmarkFormat As RenlevoControls.ButtonNC
    Friend WithEvents panelNc163 As RenlevoControls.PanelNC
    Friend WithEvents btnReferenceCircleLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents checkShowReferenceCircleLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents comboReferenceCircleNumMinorTicks As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc95 As RenlevoControls.LabelNC
    Friend WithEvents comboReferenceCircleNumMajorTicks As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc94 As RenlevoControls.LabelNC
    Friend WithEvents comboReferenceCircleLabelRadiusAdd As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc96 As RenlevoControls.LabelNC
    Friend WithEvents dropDownLegendSymbolColorFrom As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc97 As RenlevoControls.LabelNC
    Friend WithEvents comboBinOffset As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc98 As RenlevoControls.LabelNC
    Friend WithEvents panelNc165 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline47 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc161 As RenlevoControls.PanelNC
    Friend WithEvents btnMagnitudeCircles As RenlevoControls.SplitButton
    Friend WithEvents checkShowMagnitudeCircles As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc154 As RenlevoControls.PanelNC
    Friend WithEvents labelNc90 As RenlevoControls.LabelNC
    Friend WithEvents labelNc91 As RenlevoControls.LabelNC
    Friend WithEvents spinMagnitudeLabelShiftVertical As RenlevoControls.SpinBoxNC
    Friend WithEvents spinMagnitudeLabelShiftHorizontal As RenlevoControls.SpinBoxNC
    Friend WithEvents panelNc158 As RenlevoControls.PanelNC
    Friend WithEvents btnMagnitudeLine As RenlevoControls.SplitButton
    Friend WithEvents comboMagnitudeLabelAngle As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc89 As RenlevoControls.LabelNC
    Friend WithEvents checkShowMagnitudeLine As RenlevoControls.CheckBoxNC
    Friend WithEvents labelNc85 As RenlevoControls.LabelNC
    Friend WithEvents btnMagnitudeLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents checkShowMagnitudeLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents comboNumMagnitudeCircles As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc79 As RenlevoControls.LabelNC
    Friend WithEvents dropDownMagnitudeType As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc83 As RenlevoControls.LabelNC
End Class
End Namespace
