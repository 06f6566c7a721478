Namespace ZENDEZO
Partial Class CFPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _checkDataLinesRight As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkDataLinesBottom As RenlevoControls.CheckBoxNC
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
    Friend WithEvents _btnLeftRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents _btnBottomRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents _btnDataTicksTop As RenlevoControls.ButtonNC
    Friend WithEvents _checkDataTicksTop As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnDataTicksLeft As RenlevoControls.ButtonNC
    Friend WithEvents _checkDataTicksRight As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkDataTicksBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents _tabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents _tabButton11 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabPanel5 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel3 As RenlevoControls.PanelLabelTop
    Friend WithEvents _checkMajorTicksRight As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkMajorTicksLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkMinorTicksRight As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkMinorTicksLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTickLabelsRight As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTickLabelsLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkBottomLine As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTopLine As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTickLabelsBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTickLabelsTop As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkMajorTicksBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkMajorTicksTop As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkMinorTicksBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkMinorTicksTop As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTopLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnLeftAxisLine As RenlevoControls.SplitButton
    Friend WithEvents _btnBottomAxisLine As RenlevoControls.SplitButton
    Friend WithEvents _btnLine2Vert As RenlevoControls.SplitButton
    Friend WithEvents _btnLine1Vert As RenlevoControls.SplitButton
    Friend WithEvents _btnGridMinorV As RenlevoControls.SplitButton
    Friend WithEvents _btnGridMajorV As RenlevoControls.SplitButton
    Friend WithEvents _btnLine2Hort As RenlevoControls.SplitButton
End Class
End Namespace
