Namespace ZENDEZO
Partial Public NotInheritable Class OutputFrm
    Inherits System.Windows.Forms.Form

    Public WithEvents Menu_Tools_Macros As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents P_200_MacroHome As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Tools_Macros_Play As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents helpPanel As RenlevoControls.PanelNC
    Friend WithEvents showHideToolbarButton As RenlevoControls.ButtonOrange
    Friend WithEvents helpVideosButton As RenlevoControls.ButtonOrange
    Public WithEvents Menu_Help_DemoVideo As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Help_FeaturesVideo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents separator47 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents separatorMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuHelpVideosOutputWindow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuHelpVideosGettingStarted As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents separator49 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuHelpVideosAllVideos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuHelpGettingStartedWindow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents purchaseButton As RenlevoControls.ButtonOrange
    Public WithEvents Menu_Tools_Data As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuToolsBoxCoxTransformation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuToolsBoxCoxSingle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuToolsBoxCoxMultiGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuToolsBoxCoxLinReg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents separator33 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents P_260_DataMerge As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents separatorMenuItem76 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents P_093_DataReport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents P_023_DataScreening As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuToolsGrubbsTest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents separatorMenuItem72 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents P_287_DataSim As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents separatorMenuItem74 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuToolsDataMatching As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents P_299_DataMatchGreedy As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents P_297_DataMatchOptimal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents separator157 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents P_298_PropensityStrat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents separatorMenuItem77 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuToolsDescStatSumList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuToolsClustRand As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuToolsClustMeans As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuToolsClustProps As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuToolsClustRates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents separator153 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents P_184_TimeCalc_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents separator163 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuToolsRandomSampling As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuToolsSrs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuToolsStratRs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents separator164 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuToolsSrsGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuToolsStratRsGroup As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents P_511_RandLists_3 As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
