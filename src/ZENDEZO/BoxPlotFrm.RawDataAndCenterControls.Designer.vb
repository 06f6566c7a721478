Namespace ZENDEZO
Partial Class BoxPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents tabPanel18 As RenlevoControls.PanelLabelTop
    Friend WithEvents panelNC25 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline73 As RenlevoControls.HeadingUnderline
    Friend WithEvents label28 As RenlevoControls.LabelNC
    Friend WithEvents panelGroupGap As RenlevoControls.PanelNC
    Friend WithEvents panelNC14 As RenlevoControls.PanelNC
    Friend WithEvents panelPlotGap As RenlevoControls.PanelNC
    Friend WithEvents panelSubgroupGap As RenlevoControls.PanelNC
    Friend WithEvents panelNC18 As RenlevoControls.PanelNC
    Friend WithEvents panelNC22 As RenlevoControls.PanelNC
    Friend WithEvents comboExYMin As RenlevoControls.ComboBoxNC
    Friend WithEvents label60 As RenlevoControls.LabelNC
    Friend WithEvents comboExYMax As RenlevoControls.ComboBoxNC
    Friend WithEvents label35 As RenlevoControls.LabelNC
    Friend WithEvents label52 As RenlevoControls.LabelNC
    Friend WithEvents radioExampleCustom As RenlevoControls.RadioButtonNC
    Friend WithEvents radioExampleAuto As RenlevoControls.RadioButtonNC
    Friend WithEvents headingUnderline9 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNC24 As RenlevoControls.PanelNC
    Friend WithEvents panelNC26 As RenlevoControls.PanelNC
    Friend WithEvents label30 As RenlevoControls.LabelNC
    Friend WithEvents comboDataLabelPosition As RenlevoControls.ComboBoxNC
    Friend WithEvents btnDataLabelLayout As RenlevoControls.ButtonNC
    Friend WithEvents btnDataLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents checkDataLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents headingUnderline10 As RenlevoControls.HeadingUnderline
    Friend WithEvents buttonNC1 As RenlevoControls.ButtonNC
    Friend WithEvents headingLine12 As RenlevoControls.HeadingLine
    Friend WithEvents menuHelpCommonComponents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents checkCancelInteractive As RenlevoControls.CheckBoxNC
    Friend WithEvents comboErrorBarConfLevel As RenlevoControls.ComboBoxNC
    Private WithEvents rectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Private WithEvents shapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents checkShowRawDataSymbols As RenlevoControls.CheckBoxNC
    Friend WithEvents btnRawDataSymbols As RenlevoControls.ButtonNC
    Friend WithEvents panelCenter As RenlevoControls.PanelNC
    Friend WithEvents comboCenterType As RenlevoControls.ComboBoxNC
    Friend WithEvents headingUnderline31 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelYCenter As RenlevoControls.LabelNC
    Friend WithEvents checkJitterErrBarRawData As RenlevoControls.CheckBoxNC
    Friend WithEvents spinErrBarRawDataPercentJitter As RenlevoControls.SpinBoxNC
    Friend WithEvents label32 As RenlevoControls.LabelNC
    Friend WithEvents panelRawDataInfo As RenlevoControls.PanelNC
    Friend WithEvents labelPerc2 As RenlevoControls.LabelNC
    Friend WithEvents labelPerc1 As RenlevoControls.LabelNC
    Friend WithEvents comboErrorYPercentileHigh As RenlevoControls.ComboBoxNC
    Friend WithEvents comboErrorYPercentileLow As RenlevoControls.ComboBoxNC
    Friend WithEvents comboErrorYTypeMedian As RenlevoControls.ComboBoxNC
    Friend WithEvents checkOverlaySubgroups As RenlevoControls.CheckBoxNC
    Friend WithEvents checkReverseGroupOrder As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC36 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline As RenlevoControls.HeadingUnderline
End Class
End Namespace
