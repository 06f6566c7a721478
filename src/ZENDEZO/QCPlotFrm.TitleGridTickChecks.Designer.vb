Namespace ZENDEZO
Partial Class QCPlotFrm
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
    Friend WithEvents btnInteriorFill As RenlevoControls.SplitButton
    Friend WithEvents btnBackgroundFill As RenlevoControls.SplitButton
    Friend WithEvents checkMajorGridX As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMinorGridX As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLine1Hort As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLine2Vert As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMajorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLine1Vert As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMinorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLine2Hort As RenlevoControls.CheckBoxNC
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
    Friend WithEvents tabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel6 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPanel9 As RenlevoControls.PanelLabelTop
    Friend WithEvents checkMajorTicksRight As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMajorTicksLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMinorTicksRight As RenlevoControls.CheckBoxNC
    Friend WithEvents checkMinorTicksLeft As RenlevoControls.CheckBoxNC
End Class
End Namespace
