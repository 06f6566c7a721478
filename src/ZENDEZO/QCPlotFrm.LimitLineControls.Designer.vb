Namespace ZENDEZO
Partial Class QCPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents checkDataLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents panelConnectMeans As RenlevoControls.PanelNC
    Friend WithEvents panelMeanLine As RenlevoControls.PanelNC
    Friend WithEvents panelZoneCLines As RenlevoControls.PanelNC
    Friend WithEvents panelZoneBLines As RenlevoControls.PanelNC
    Friend WithEvents panelZoneALines As RenlevoControls.PanelNC
    Friend WithEvents panelTrendline As RenlevoControls.PanelNC
    Friend WithEvents panelSecondaryLimits As RenlevoControls.PanelNC
    Friend WithEvents panelPrimaryLimits As RenlevoControls.PanelNC
    Friend WithEvents panelSpecLimits As RenlevoControls.PanelNC
    Friend WithEvents checkSpecLimitLines As RenlevoControls.CheckBoxNC
    Friend WithEvents checkSpecLimitLinesFill As RenlevoControls.CheckBoxNC
    Friend WithEvents btnSpecLimitLines As RenlevoControls.SplitButton
    Friend WithEvents btnSpecLimitLinesFill As RenlevoControls.SplitButton
    Friend WithEvents spinSpecLimitFillTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents labelNc86 As RenlevoControls.LabelNC
    Friend WithEvents dropDownDataLabelPosition As RenlevoControls.ComboBoxNC
    Friend WithEvents panelLineValLabels As RenlevoControls.PanelNC
    Friend WithEvents btnLineValLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents checkLineValLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents btnLineValLabelFormat As RenlevoControls.ButtonNC
    Friend WithEvents labelNc28 As RenlevoControls.LabelNC
    Friend WithEvents btnLineValLabelLayout As RenlevoControls.ButtonNC
    Friend WithEvents dropdownLineValLabels As RenlevoControls.ComboBoxNC
    Friend WithEvents panelLineValLabelSetup As RenlevoControls.PanelNC
    Friend WithEvents panelLegendLineSym As RenlevoControls.PanelNC
    Friend WithEvents panelNc26 As RenlevoControls.PanelNC
    Friend WithEvents panel12 As RenlevoControls.PanelNC
    Friend WithEvents spinBorderRight As RenlevoControls.SpinBoxNC
    Friend WithEvents spinBorderLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents spinBorderBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents spinBorderTop As RenlevoControls.SpinBoxNC
    Friend WithEvents headingUnderline14 As RenlevoControls.HeadingUnderline
    Friend WithEvents label146 As RenlevoControls.LabelNC
    Friend WithEvents label151 As RenlevoControls.LabelNC
    Friend WithEvents label160 As RenlevoControls.LabelNC
    Friend WithEvents label161 As RenlevoControls.LabelNC
    Friend WithEvents buttonNc1 As RenlevoControls.ButtonNC
    Friend WithEvents menuHelpCommonComponents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents checkCancelInteractive As RenlevoControls.CheckBoxNC
    Private WithEvents rectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Private WithEvents shapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents labelNc32 As RenlevoControls.LabelNC
    Friend WithEvents checkDataPointLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents dropDownDataPointLabelPosition As RenlevoControls.ComboBoxNC
    Friend WithEvents btnDataPointLabelLayout As RenlevoControls.ButtonNC
    Friend WithEvents btnDataPointLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents panelNc6 As RenlevoControls.PanelNC
    Friend WithEvents panelNc12 As RenlevoControls.PanelNC
    Friend WithEvents btnLineStageHort As RenlevoControls.SplitButton
    Friend WithEvents checkLineStageHort As RenlevoControls.CheckBoxNC
End Class
End Namespace
