Namespace ZENDEZO
Partial Class ScatterPlot3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnConnectFill As RenlevoControls.ButtonNC
    Friend WithEvents checkConnectFill As RenlevoControls.CheckBoxNC
    Friend WithEvents dropDownFillToLoess As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownFillToConnect As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownFillToPoly As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownFillToMedSmooth As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownFillToSpline As RenlevoControls.ComboBoxNC
    Friend WithEvents spinLoessPolyOrder As RenlevoControls.SpinBoxNC
    Friend WithEvents spinSplineDerivatives As RenlevoControls.SpinBoxNC
    Friend WithEvents panelNc168 As RenlevoControls.PanelNC
    Friend WithEvents panelNc180 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline47 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelRefLineSingle As RenlevoControls.PanelNC
    Friend WithEvents btnLine45 As RenlevoControls.SplitButton
    Friend WithEvents headingUnderline24 As RenlevoControls.HeadingUnderline
    Friend WithEvents checkLine45 As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc116 As RenlevoControls.PanelNC
    Friend WithEvents dropDownLine45Fill As RenlevoControls.ComboBoxNC
    Friend WithEvents checkLine45Fill As RenlevoControls.CheckBoxNC
    Friend WithEvents btnLine45Fill As RenlevoControls.SplitButton
    Friend WithEvents spinLine45FillTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents labelNc69 As RenlevoControls.LabelNC
    Friend WithEvents panelNc124 As RenlevoControls.PanelNC
    Friend WithEvents panelNc125 As RenlevoControls.PanelNC
    Friend WithEvents labelNc70 As RenlevoControls.LabelNC
    Friend WithEvents dropDownDataLabelPosition As RenlevoControls.ComboBoxNC
    Friend WithEvents btnDataLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents checkDataLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents headingUnderline41 As RenlevoControls.HeadingUnderline
    Friend WithEvents checkDataLabelColorOverride As RenlevoControls.CheckBoxNC
    Friend WithEvents buttonNc1 As RenlevoControls.ButtonNC
    Private WithEvents menuHelp As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuHelpPlot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuHelpCommonComponents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents checkCancelInteractive As RenlevoControls.CheckBoxNC
    Friend WithEvents nChartControl1 As Nevron.Chart.WinForm.NChartControl
    Friend WithEvents checkFrameLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents btnZMeanLine As RenlevoControls.ButtonNC
    Friend WithEvents checkZMeanLine As RenlevoControls.CheckBoxNC
    Friend WithEvents label167 As RenlevoControls.LabelNC
    Friend WithEvents label218 As RenlevoControls.LabelNC
    Friend WithEvents spinLegendMarginTop As RenlevoControls.SpinBoxNC
    Friend WithEvents label231 As RenlevoControls.LabelNC
    Friend WithEvents label220 As RenlevoControls.LabelNC
    Friend WithEvents spinLegendMarginRight As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegendMarginLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegendMarginBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents label219 As RenlevoControls.LabelNC

End Class
End Namespace
