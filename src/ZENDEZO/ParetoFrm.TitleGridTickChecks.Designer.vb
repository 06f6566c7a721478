Imports RenlevoControls

Namespace ZENDEZO
Partial Class ParetoFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents checkTitleTop1 As CheckBoxNC
    Friend WithEvents btnTitleBottom2Font As ButtonNC
    Friend WithEvents btnTitleTop2Font As ButtonNC
    Friend WithEvents comboTitleBottom2 As ComboBoxNC
    Friend WithEvents checkTitleTop2 As CheckBoxNC
    Friend WithEvents comboTitleBottom1 As ComboBoxNC
    Friend WithEvents comboTitleTop2 As ComboBoxNC
    Friend WithEvents checkTitleBottom2 As CheckBoxNC
    Friend WithEvents checkTitleBottom1 As CheckBoxNC
    Friend WithEvents comboTitleTop1 As ComboBoxNC
    Friend WithEvents btnTitleBottom1Font As ButtonNC
    Friend WithEvents btnInteriorFill As SplitButton
    Friend WithEvents btnBackgroundFill As SplitButton
    Friend WithEvents checkMajorGridX As CheckBoxNC
    Friend WithEvents checkLine1Hort As CheckBoxNC
    Friend WithEvents checkLine2Vert As CheckBoxNC
    Friend WithEvents checkMajorGridY As CheckBoxNC
    Friend WithEvents checkLine1Vert As CheckBoxNC
    Friend WithEvents checkMinorGridY As CheckBoxNC
    Friend WithEvents checkLine2Hort As CheckBoxNC
    Friend WithEvents btnLeftAxisLabelFont As ButtonNC
    Friend WithEvents comboLeftLabel As ComboBoxNC
    Friend WithEvents btnTopAxisLabelFont As ButtonNC
    Friend WithEvents comboTopLabel As ComboBoxNC
    Friend WithEvents checkBottomLabel As CheckBoxNC
    Friend WithEvents checkRightLabel As CheckBoxNC
    Friend WithEvents checkLeftLabel As CheckBoxNC
    Friend WithEvents checkRightLine As CheckBoxNC
    Friend WithEvents checkLeftLine As CheckBoxNC
    Friend WithEvents btnTopMajorTick As ButtonNC
    Friend WithEvents btnLeftMajorTick As ButtonNC
    Friend WithEvents btnLeftMinorTick As ButtonNC
    Friend WithEvents btnLeftRefLabFont As ButtonNC
    Friend WithEvents btnBottomRefLabFont As ButtonNC
    Friend WithEvents tabPanel3 As PanelLabelTop
    Friend WithEvents tabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel6 As PanelLabelTop
    Friend WithEvents checkMajorTicksRight As CheckBoxNC
    Friend WithEvents checkMajorTicksLeft As CheckBoxNC
    Friend WithEvents checkMinorTicksRight As CheckBoxNC
    Friend WithEvents checkMinorTicksLeft As CheckBoxNC
    Friend WithEvents checkTickLabelsRight As CheckBoxNC
    Friend WithEvents checkTickLabelsLeft As CheckBoxNC
    Friend WithEvents checkBottomLine As CheckBoxNC
    Friend WithEvents checkTopLine As CheckBoxNC
    Friend WithEvents checkTickLabelsBottom As CheckBoxNC
    Friend WithEvents checkTickLabelsTop As CheckBoxNC
    Friend WithEvents checkMajorTicksBottom As CheckBoxNC
    Friend WithEvents checkMajorTicksTop As CheckBoxNC
    Friend WithEvents checkTopLabel As CheckBoxNC
End Class
End Namespace
