Imports RenlevoControls

Namespace ZENDEZO
Partial Class GrdFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents clustRates1Item As ToolStripMenuItem
    Friend WithEvents separator14 As ToolStripSeparator
    Public WithEvents P_184_TimeCalc_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents grubbsTest1cItem As ToolStripMenuItem
    Friend WithEvents toolsDataMatchingMenu As ToolStripMenuItem
    Public WithEvents P_299_DataMatchGreedy As ToolStripMenuItem
    Public WithEvents P_297_DataMatchOptimal As ToolStripMenuItem
    Friend WithEvents toolsClusterRandMenu As ToolStripMenuItem
    Friend WithEvents clustMeans2Item As ToolStripMenuItem
    Friend WithEvents clustProps2Item As ToolStripMenuItem
    Friend WithEvents clustRates2Item As ToolStripMenuItem
    Friend WithEvents separator145 As ToolStripSeparator
    Public WithEvents P_298_PropensityStrat_1 As ToolStripMenuItem
    Friend WithEvents separator157 As ToolStripSeparator
    Public WithEvents P_298_PropensityStrat As ToolStripMenuItem
    Friend WithEvents upgradeAdPanel As PanelNC
    Friend WithEvents closeUpgradeAdButton As ButtonOrange
    Friend WithEvents upgradeAdButton As ButtonNC
    Friend WithEvents label22 As LabelNC
    Friend WithEvents panel21 As PanelNC
    Public WithEvents ToolStripSeparator135 As ToolStripSeparator
    Friend WithEvents dataRandomSamplingMenu As ToolStripMenuItem
    Friend WithEvents srs1Item As ToolStripMenuItem
    Friend WithEvents stratRs1Item As ToolStripMenuItem
    Friend WithEvents randomSamplingSeparator98 As ToolStripSeparator
    Friend WithEvents srsGroup1Item As ToolStripMenuItem
    Friend WithEvents stratRsGroup1Item As ToolStripMenuItem
    Public WithEvents P_511_RandLists_2 As ToolStripMenuItem
    Friend WithEvents separator163 As ToolStripSeparator
    Friend WithEvents toolsRandomSamplingMenu As ToolStripMenuItem
    Friend WithEvents srs2Item As ToolStripMenuItem
    Friend WithEvents stratRs2Item As ToolStripMenuItem
    Friend WithEvents separator164 As ToolStripSeparator
    Friend WithEvents srsGroup2Item As ToolStripMenuItem
    Friend WithEvents stratRsGroup2Item As ToolStripMenuItem
    Public WithEvents P_511_RandLists_3 As ToolStripMenuItem
    Friend WithEvents separator165 As ToolStripSeparator
    Friend WithEvents dataVariableInfoGroupByItem As ToolStripMenuItem
    Friend WithEvents contextEditVarInfoGroupByItem As ToolStripMenuItem
    Friend WithEvents dataGroupByMenu As ToolStripMenuItem
    Friend WithEvents dataGroupByEditItem As ToolStripMenuItem
    Friend WithEvents separator170 As ToolStripSeparator
    Friend WithEvents dataGroupByActivateItem As ToolStripMenuItem
    Friend WithEvents dataFilterMenu As ToolStripMenuItem
    Friend WithEvents statusGroupByButton As ButtonOrange
    Friend WithEvents contextGroupByMenu As ToolStripMenuItem
    Friend WithEvents contextGroupByEditItem As ToolStripMenuItem
    Friend WithEvents separator171 As ToolStripSeparator
    Friend WithEvents contextGroupByActivateItem As ToolStripMenuItem
    Friend WithEvents viContextGroupByActiveItem As ToolStripMenuItem
    Friend WithEvents groupByButton As DropDownButtonOrangeCustomPopup
    Friend WithEvents filterButton As DropDownButtonOrangeCustomPopup
End Class
End Namespace
