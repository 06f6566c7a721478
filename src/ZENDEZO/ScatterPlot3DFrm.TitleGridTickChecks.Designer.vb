Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlot3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents comboLegend As RenlevoControls.ComboBoxNC
    Friend WithEvents btnLegendFont As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleTop1Font As RenlevoControls.ButtonNC
    Friend WithEvents checkLegend As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTitleTop1 As RenlevoControls.CheckBoxNC
    Friend WithEvents btnTitleBottom2Font As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleTop2Font As RenlevoControls.ButtonNC
    Friend WithEvents comboTitleBottom2 As RenlevoControls.ComboBoxNC
    Friend WithEvents checkTitleTop2 As RenlevoControls.CheckBoxNC
    Friend WithEvents comboTitleBottom1 As RenlevoControls.ComboBoxNC
    Friend WithEvents comboTitleTop2 As RenlevoControls.ComboBoxNC
    Friend WithEvents checkTitleBottom2 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTitleBottom1 As RenlevoControls.CheckBoxNC
    Friend WithEvents comboTitleTop1 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTitleBottom1Font As RenlevoControls.ButtonNC
    Friend WithEvents checkMajorGridX As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMinorGridX As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMajorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMinorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDataBarsLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDataBarsRight As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDataBarsTop As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDataBarsBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDataTicksLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDataLinesLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDataLinesTop As RenlevoControls.CheckBoxNC
    Friend WithEvents checkXMeanLine As RenlevoControls.CheckBoxNC
    Friend WithEvents checkYMeanLine As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDataLinesRight As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDataLinesBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents btnYFrontAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents comboYFrontLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents btnXBackAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents comboBox10 As RenlevoControls.ComboBoxNC
    Friend WithEvents checkXFrontLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents checkYBackLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents checkYFrontLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents checkYBackLine As RenlevoControls.CheckBoxNC
    Friend WithEvents checkYFrontLine As RenlevoControls.CheckBoxNC
    Friend WithEvents btnXBackMinorTick As RenlevoControls.ButtonNC
End Class
End Namespace
