Namespace ZENDEZO
Partial Class PanelFrm
    Inherits System.Windows.Forms.Form

    Public WithEvents P_287_DataSim As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separator74 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _menuToolsDataMatching As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents P_299_DataMatchGreedy As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents P_297_DataMatchOptimal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separator157 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents P_298_PropensityStrat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separator77 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _menuDescStatSumList397 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _menuToolsClustRand As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _menuClustMeans424 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _menuClustProps425 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _menuClustRates426 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separator153 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents P_184_TimeCalc_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separator163 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _menuToolsRandomSampling As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _menuSrs512 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _menuStratRs513 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separator164 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _menuSrsGroup514 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _menuStratRsGroup515 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents P_511_RandLists_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _btnFilter As RenlevoControls.DropDownButtonOrangeCustomPopup
    Friend WithEvents _btnGroupBy As RenlevoControls.DropDownButtonOrangeCustomPopup
    Friend WithEvents _btnReportOptions As RenlevoControls.DropDownButtonOrangeCustomPopup
    Friend WithEvents _panelFilterGroupByActive As RenlevoControls.PanelNC
    Friend WithEvents _statusBtnGroupBy As RenlevoControls.ButtonOrange
    Friend WithEvents _statusBtnFilter As RenlevoControls.ButtonOrange
    Friend WithEvents _menuData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _menuDataFilter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _menuDataFilterEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separator61 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _menuDataFilterActivate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _menuDataFilterHideRows As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _menuDataGroupBy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _menuDataGroupByEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separator170 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _menuDataGroupByActivate As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Analysis As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separator79 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents Menu_Graphics As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _menuExportToR537 As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
