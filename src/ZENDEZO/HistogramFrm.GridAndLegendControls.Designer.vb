Namespace ZENDEZO
Partial Class HistogramFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents panelNC44 As RenlevoControls.PanelNC
    Friend WithEvents btnGridMinorV As RenlevoControls.SplitButton
    Friend WithEvents checkLine2Vert As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC42 As RenlevoControls.PanelNC
    Friend WithEvents btnGridMajorV As RenlevoControls.SplitButton
    Friend WithEvents panelNC106 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline46 As RenlevoControls.HeadingUnderline
    Friend WithEvents checkMinorGridX As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC63 As RenlevoControls.PanelNC
    Friend WithEvents btnLine2Hort As RenlevoControls.SplitButton
    Friend WithEvents comboXGrid2 As RenlevoControls.ComboBoxNC
    Friend WithEvents panelNC54 As RenlevoControls.PanelNC
    Friend WithEvents btnGridMinorH As RenlevoControls.SplitButton
    Friend WithEvents panelNC62 As RenlevoControls.PanelNC
    Friend WithEvents btnLine1Hort As RenlevoControls.SplitButton
    Friend WithEvents comboXGrid1 As RenlevoControls.ComboBoxNC
    Friend WithEvents checkLine1Hort As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMajorGridX As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLine2Hort As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC53 As RenlevoControls.PanelNC
    Friend WithEvents btnGridMajorH As RenlevoControls.SplitButton
    Friend WithEvents tabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel4 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel5 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabControlNC1 As RenlevoControls.TabControlNC
    Friend WithEvents tabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents panelNC1 As RenlevoControls.PanelNC
    Friend WithEvents panelNC109 As RenlevoControls.PanelNC
    Friend WithEvents btnLegendFill As RenlevoControls.SplitButton
    Friend WithEvents label157 As RenlevoControls.LabelNC
    Friend WithEvents spinLegendTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents headingUnderline43 As RenlevoControls.HeadingUnderline
    Friend WithEvents checkLegendFill As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC107 As RenlevoControls.PanelNC
    Friend WithEvents btnLegendFrame As RenlevoControls.SplitButton
    Friend WithEvents checkLegendFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents panel8 As RenlevoControls.PanelNC
    Friend WithEvents panelNC139 As RenlevoControls.PanelNC
    Friend WithEvents btnLegendShift As RenlevoControls.ButtonNC
    Friend WithEvents comboLegend As RenlevoControls.ComboBoxNC
    Friend WithEvents btnLegendFont As RenlevoControls.ButtonNC
    Friend WithEvents checkLegendShowTitle2 As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC101 As RenlevoControls.PanelNC
    Friend WithEvents btnLegend2Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboLegend2 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnLegend2Font As RenlevoControls.ButtonNC
    Friend WithEvents checkLegendShowTitle As RenlevoControls.CheckBoxNC
    Friend WithEvents headingUnderline51 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNC159 As RenlevoControls.PanelNC
    Friend WithEvents label162 As RenlevoControls.LabelNC
    Friend WithEvents spinLegendShiftH As RenlevoControls.SpinBoxNC
    Friend WithEvents checkLegend As RenlevoControls.CheckBoxNC
    Friend WithEvents label163 As RenlevoControls.LabelNC
    Friend WithEvents headingUnderline8 As RenlevoControls.HeadingUnderline
End Class
End Namespace
