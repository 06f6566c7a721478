Namespace ZENDEZO
Partial Class HistogramFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents tsmItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dropDownHistoType As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNC61 As RenlevoControls.LabelNC
    Friend WithEvents checkHistoFill As RenlevoControls.CheckBoxNC
    Friend WithEvents checkHistoFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC112 As RenlevoControls.PanelNC
    Friend WithEvents btnHistoFrame As RenlevoControls.SplitButton
    Friend WithEvents panelNC113 As RenlevoControls.PanelNC
    Friend WithEvents btnHistoFill As RenlevoControls.SplitButton
    Friend WithEvents label8 As RenlevoControls.LabelNC
    Friend WithEvents spinHistoFillTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents panelNC6 As RenlevoControls.PanelNC
    Friend WithEvents panelNC12 As RenlevoControls.PanelNC
    Friend WithEvents panelNC18 As RenlevoControls.PanelNC
    Friend WithEvents btnDtraceFill As RenlevoControls.SplitButton
    Friend WithEvents labelNC18 As RenlevoControls.LabelNC
    Friend WithEvents spinDTraceTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents checkDTraceFill As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC21 As RenlevoControls.PanelNC
    Friend WithEvents btnDTraceLine As RenlevoControls.SplitButton
    Friend WithEvents checkDTraceLine As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC29 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline4 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNC45 As RenlevoControls.PanelNC
    Friend WithEvents panelNC55 As RenlevoControls.PanelNC
    Friend WithEvents btnNormalFill As RenlevoControls.SplitButton
    Friend WithEvents labelNC50 As RenlevoControls.LabelNC
    Friend WithEvents spinNormalTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents checkNormalFill As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC56 As RenlevoControls.PanelNC
    Friend WithEvents btnNormalLine As RenlevoControls.SplitButton
    Friend WithEvents checkNormalLine As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC30 As RenlevoControls.PanelNC
    Friend WithEvents panelNC33 As RenlevoControls.PanelNC
    Friend WithEvents btnFreqPolyFill As RenlevoControls.SplitButton
    Friend WithEvents labelNC24 As RenlevoControls.LabelNC
    Friend WithEvents spinFreqPolyTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents checkFreqPolyFill As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC41 As RenlevoControls.PanelNC
    Friend WithEvents btnFreqPolyLine As RenlevoControls.SplitButton
    Friend WithEvents checkFreqPolyLine As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC73 As RenlevoControls.PanelNC
    Friend WithEvents btnMeanLine As RenlevoControls.SplitButton
    Friend WithEvents checkMeanLine As RenlevoControls.CheckBoxNC
    Friend WithEvents spinNormalNumPoints As RenlevoControls.SpinBoxNC
End Class
End Namespace
