Namespace ZENDEZO
Partial Class PieChartFrm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Friend WithEvents _comboLegend As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnLegendFont As RenlevoControls.ButtonNC
    Friend WithEvents _btnTitleTop1Font As RenlevoControls.ButtonNC
    Friend WithEvents _checkLegend As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTitleTop1 As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnTitleBottom2Font As RenlevoControls.ButtonNC
    Friend WithEvents _btnTitleTop2Font As RenlevoControls.ButtonNC
    Friend WithEvents _comboTitleBottom2 As RenlevoControls.ComboBoxNC
    Friend WithEvents _checkTitleTop2 As RenlevoControls.CheckBoxNC
    Friend WithEvents _comboTitleBottom1 As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboTitleTop2 As RenlevoControls.ComboBoxNC
    Friend WithEvents _checkTitleBottom2 As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTitleBottom1 As RenlevoControls.CheckBoxNC
    Friend WithEvents _comboTitleTop1 As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnTitleBottom1Font As RenlevoControls.ButtonNC
    Friend WithEvents _btnInteriorFill As RenlevoControls.SplitButton
    Friend WithEvents _btnBackgroundFill As RenlevoControls.SplitButton
    Friend WithEvents _checkMajorGridX As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkMinorGridX As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLine1Hort As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLine2Vert As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkMajorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLine1Vert As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkMinorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLine2Hort As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnLeftAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents _comboLeftLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnTopAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents _comboTopLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents _checkBottomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkRightLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLeftLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkRightLine As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLeftLine As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnTopMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents _btnTopMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents _btnLeftMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents _btnLeftMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents _dropDownLeftDecimals As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnLeftRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents _dropDownBottomDecimals As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnBottomRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents _tabPanel5 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPanel3 As RenlevoControls.PanelLabelTop
    Friend WithEvents _checkMajorTicksRight As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkMajorTicksLeft As RenlevoControls.CheckBoxNC
#End Region 
End Class
End Namespace
