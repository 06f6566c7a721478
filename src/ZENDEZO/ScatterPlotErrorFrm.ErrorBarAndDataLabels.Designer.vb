Namespace ZENDEZO
Partial NotInheritable Class ScatterPlotErrorFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents checkConnectFill As RenlevoControls.CheckBoxNC
    Friend WithEvents dropDownFillToLoess As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownFillToConnect As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownFillToPoly As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownFillToLinReg As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownFillToMedSmooth As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownFillToSpline As RenlevoControls.ComboBoxNC
    Friend WithEvents spinLoessPolyOrder As RenlevoControls.SpinBoxNC
    Friend WithEvents spinSplineDerivatives As RenlevoControls.SpinBoxNC
    Friend WithEvents panelNC168 As RenlevoControls.PanelNC
    Friend WithEvents panelNC180 As RenlevoControls.PanelNC
    Friend WithEvents headingLinRegEstimation As RenlevoControls.HeadingUnderline
    Friend WithEvents panelRefLineSingle As RenlevoControls.PanelNC
    Friend WithEvents btnLine45 As RenlevoControls.SplitButton
    Friend WithEvents headingUnderline24 As RenlevoControls.HeadingUnderline
    Friend WithEvents checkLine45 As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC116 As RenlevoControls.PanelNC
    Friend WithEvents dropDownLine45Fill As RenlevoControls.ComboBoxNC
    Friend WithEvents checkLine45Fill As RenlevoControls.CheckBoxNC
    Friend WithEvents btnLine45Fill As RenlevoControls.SplitButton
    Friend WithEvents spinLine45FillTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents labelNC69 As RenlevoControls.LabelNC
    Friend WithEvents panelNC124 As RenlevoControls.PanelNC
    Friend WithEvents panelNC125 As RenlevoControls.PanelNC
    Friend WithEvents labelNC70 As RenlevoControls.LabelNC
    Friend WithEvents dropDownDataLabelPosition As RenlevoControls.ComboBoxNC
    Friend WithEvents btnDataLabelLayout As RenlevoControls.ButtonNC
    Friend WithEvents btnDataLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents checkDataLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents headingDataPointLabels As RenlevoControls.HeadingUnderline
    Friend WithEvents checkDataLabelSizeOverride As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDataLabelColorOverride As RenlevoControls.CheckBoxNC
    Friend WithEvents buttonNC1 As RenlevoControls.ButtonNC
    Private WithEvents menuHelp As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuHelpPlot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuHelpCommonComponents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents checkCancelInteractive As RenlevoControls.CheckBoxNC
    Friend WithEvents btnYErrorBarsLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents checkYErrorBars As RenlevoControls.CheckBoxNC
    Friend WithEvents checkXErrorBars As RenlevoControls.CheckBoxNC
    Private WithEvents rectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Private WithEvents shapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents checkYCrossbars As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC123 As RenlevoControls.PanelNC
    Friend WithEvents spinYErrorBarCrossbarPercentWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents labelNC109 As RenlevoControls.LabelNC
    Friend WithEvents btnXErrorBarsLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents spinXErrorBarCrossbarPercentWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents checkXCrossbars As RenlevoControls.CheckBoxNC
    Friend WithEvents dropDownErrorXDirection As RenlevoControls.ComboBoxNC
End Class
End Namespace
