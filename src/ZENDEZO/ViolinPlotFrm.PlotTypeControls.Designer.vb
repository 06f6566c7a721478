Namespace ZENDEZO
Partial NotInheritable Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents comboDataLabelPosition As RenlevoControls.ComboBoxNC
    Friend WithEvents btnDataLabelLayout As RenlevoControls.ButtonNC
    Friend WithEvents btnDataLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents checkDataLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents headingUnderline10 As RenlevoControls.HeadingUnderline
    Friend WithEvents buttonNc1 As RenlevoControls.ButtonNC
    Friend WithEvents headingLine12 As RenlevoControls.HeadingLine
    Friend WithEvents menuHelpCommonComponents As ToolStripMenuItem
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
    Friend WithEvents labelNc32 As RenlevoControls.LabelNC
    Friend WithEvents panelRawDataInfo As RenlevoControls.PanelNC
    Friend WithEvents labelPerc2 As RenlevoControls.LabelNC
    Friend WithEvents labelPerc1 As RenlevoControls.LabelNC
    Friend WithEvents comboErrorYPercentileHigh As RenlevoControls.ComboBoxNC
    Friend WithEvents comboErrorYPercentileLow As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownErrorYTypeMedian As RenlevoControls.ComboBoxNC
    Friend WithEvents checkOverlaySubgroups As RenlevoControls.CheckBoxNC
    Friend WithEvents checkReverseGroupOrder As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc36 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline35 As RenlevoControls.HeadingUnderline
    Friend WithEvents checkReverseSubgroupOrder As RenlevoControls.CheckBoxNC
    Friend WithEvents checkShowBoxPlot As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDotPlot As RenlevoControls.CheckBoxNC
    Friend WithEvents checkErrorBar As RenlevoControls.CheckBoxNC
    Friend WithEvents checkHisto As RenlevoControls.CheckBoxNC
    Friend WithEvents checkShowPtile As RenlevoControls.CheckBoxNC
    Friend WithEvents tabButton2 As RenlevoControls.ButtonOrange
    Friend WithEvents panelNc50 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline72 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc42 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline45 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc44 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline55 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc49 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline70 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc53 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline75 As RenlevoControls.HeadingUnderline
    Friend WithEvents spinDensityPcntData As RenlevoControls.SpinBoxNC
    Friend WithEvents label10 As RenlevoControls.LabelNC
    Friend WithEvents spinDensityNumCalcs As RenlevoControls.SpinBoxNC
    Friend WithEvents label11 As RenlevoControls.LabelNC
End Class
End Namespace
