Namespace ZENDEZO
Partial Class BarChartFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnGridBetweenX As RenlevoControls.SplitButton
    Friend WithEvents btnGridMajorH As RenlevoControls.SplitButton
    Friend WithEvents checkGridBetweenX As RenlevoControls.CheckBoxNC
    Friend WithEvents headingUnderline46 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc63 As RenlevoControls.PanelNC
    Friend WithEvents btnLine2Hort As RenlevoControls.SplitButton
    Friend WithEvents comboXGrid2 As RenlevoControls.ComboBoxNC
    Friend WithEvents panelNc62 As RenlevoControls.PanelNC
    Friend WithEvents btnLine1Hort As RenlevoControls.SplitButton
    Friend WithEvents comboXGrid1 As RenlevoControls.ComboBoxNC
    Friend WithEvents checkLine1Hort As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMajorGridX As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLine2Hort As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc23 As RenlevoControls.PanelNC
    Friend WithEvents btnGridMinorV As RenlevoControls.SplitButton
    Friend WithEvents btnGridMajorV As RenlevoControls.SplitButton
    Friend WithEvents panelNc65 As RenlevoControls.PanelNC
    Friend WithEvents btnLine2Vert As RenlevoControls.SplitButton
    Friend WithEvents comboYGrid2 As RenlevoControls.ComboBoxNC
    Friend WithEvents headingUnderline19 As RenlevoControls.HeadingUnderline
    Friend WithEvents checkMinorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc64 As RenlevoControls.PanelNC
    Friend WithEvents btnLine1Vert As RenlevoControls.SplitButton
    Friend WithEvents comboYGrid1 As RenlevoControls.ComboBoxNC
    Friend WithEvents checkMajorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLine1Vert As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLine2Vert As RenlevoControls.CheckBoxNC
    Friend WithEvents panel4 As RenlevoControls.PanelNC
    Friend WithEvents btnBackgroundFrame As RenlevoControls.SplitButton
    Friend WithEvents panelNc71 As RenlevoControls.PanelNC
    Friend WithEvents spinBgTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents label20 As RenlevoControls.LabelNC
    Friend WithEvents btnBackgroundFill As RenlevoControls.SplitButton
    Friend WithEvents checkBackgroundFill As RenlevoControls.CheckBoxNC
    Friend WithEvents checkBackgroundFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents headingUnderline42 As RenlevoControls.HeadingUnderline
    Friend WithEvents btnPaintLast As RenlevoControls.ButtonNC
    Friend WithEvents btnPaintFirst As RenlevoControls.ButtonNC
    Friend WithEvents btnPaintDown As RenlevoControls.ButtonNC
    Friend WithEvents btnPaintUp As RenlevoControls.ButtonNC
    Friend WithEvents tabButton2 As RenlevoControls.ButtonOrange
    Friend WithEvents tabPage6Host As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel2 As RenlevoControls.PanelLabelTop
    Friend WithEvents headingUnderline23 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc18 As RenlevoControls.PanelNC
    Friend WithEvents panelNc6 As RenlevoControls.PanelNC
    Friend WithEvents comboExYMin As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc60 As RenlevoControls.LabelNC
    Friend WithEvents comboExYMax As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc35 As RenlevoControls.LabelNC
    Friend WithEvents labelNc52 As RenlevoControls.LabelNC
    Friend WithEvents radioExampleCustom As RenlevoControls.RadioButtonNC
    Friend WithEvents radioExampleAuto As RenlevoControls.RadioButtonNC
    Friend WithEvents headingUnderline9 As RenlevoControls.HeadingUnderline
End Class
End Namespace
