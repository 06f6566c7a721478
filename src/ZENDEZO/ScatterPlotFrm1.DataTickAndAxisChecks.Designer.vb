Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotFrm1
    Inherits System.Windows.Forms.Form

    Friend WithEvents checkDataBarsLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDataBarsRight As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDataBarsTop As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDataBarsBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDataTicksLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDataLinesLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDataLinesTop As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDotPlotHort As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDotPlotVert As RenlevoControls.CheckBoxNC
    Friend WithEvents checkHMean As RenlevoControls.CheckBoxNC
    Friend WithEvents checkVMean As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDataLinesRight As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDataLinesBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents btnLeftAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents comboLeftLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTopAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents comboTopLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents checkBottomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents checkRightLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLeftLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents checkRightLine As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLeftLine As RenlevoControls.CheckBoxNC
    Friend WithEvents btnTopMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnTopMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnLeftMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnLeftMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnLeftRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents btnBottomRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents btnDataTicksTop As RenlevoControls.ButtonNC
    Friend WithEvents checkDataTicksTop As RenlevoControls.CheckBoxNC
    Friend WithEvents btnDataTicksLeft As RenlevoControls.ButtonNC
    Friend WithEvents checkDataTicksRight As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDataTicksBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents tabPage5Main As System.Windows.Forms.TabPage
    Friend WithEvents tabButton11 As RenlevoControls.ButtonOrange
    Friend WithEvents tabPanel5 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage3Main As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel3 As RenlevoControls.PanelLabelTop
    Friend WithEvents checkMajorTicksRight As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMajorTicksLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMinorTicksRight As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMinorTicksLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTickLabelsRight As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTickLabelsLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents checkBottomLine As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTopLine As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTickLabelsBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTickLabelsTop As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMajorTicksBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMajorTicksTop As RenlevoControls.CheckBoxNC
End Class
End Namespace
