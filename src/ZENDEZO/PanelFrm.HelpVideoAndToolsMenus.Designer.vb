Namespace ZENDEZO
Partial Class PanelFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents separator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuHelpVideosGettingStarted As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents separator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuHelpVideosAllVideos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuHelpGettingStartedWindow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents separator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuViewHelpCenter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuHelpVideosGraphicsIntroduction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnHelpCenterProcVideo As RenlevoControls.ButtonOrange
    Public WithEvents Menu_Help_Videos_ThisProcVideo As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Help_DemoVideo As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Help_FeaturesVideo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuHelpVideosPlotFillsColorsGradients As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuHelpVideosPlotAxesGridLines As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuHelpVideosPlotGroupsSymbols As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuHelpVideosPlotLegends As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuHelpVideosPlotTitlesLabels As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnHelpCenterVideosGraphicsIntroduction As RenlevoControls.ButtonOrange
    Friend WithEvents btnHelpCenterExampleData As RenlevoControls.ButtonOrange
    Friend WithEvents contextEditSpreadsheet As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents spreadsheetMenuUndo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents spreadsheetMenuRedo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents spreadsheetMenuSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents spreadsheetMenuCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents spreadsheetMenuCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents spreadsheetMenuPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents spreadsheetMenuSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents spreadsheetMenuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents spreadsheetMenuReset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents checkedListBoxBase As System.Windows.Forms.CheckedListBox
    Friend WithEvents menuFileAutoSaveSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuFileRecent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents separator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuRunOutputSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents panelNc224 As RenlevoControls.PanelNC
    Friend WithEvents menuRunCreatePageBreaks As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Tools_Data As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuToolsBoxCoxTransformation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuBoxCoxSingle300 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuBoxCoxMultiGroup301 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuBoxCoxLinReg302 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents separator23 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents P_260_DataMerge As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents separator76 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents P_093_DataReport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents P_023_DataScreening As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuGrubbsTest311 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents separator72 As System.Windows.Forms.ToolStripSeparator
End Class
End Namespace
