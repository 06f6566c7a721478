Namespace ZENDEZO
Partial Class MosaicPlotFrm
    Inherits System.Windows.Forms.Form

    Private WithEvents _menuFileNew As ToolStripMenuItem
    Friend WithEvents _menuFileSeparator1 As ToolStripSeparator
    Private WithEvents _menuFileLoad As ToolStripMenuItem
    Private WithEvents _menuFileSave As ToolStripMenuItem
    Private WithEvents _menuFileSeparator2 As ToolStripSeparator
    Private WithEvents _menuFileOk As ToolStripMenuItem
    Private WithEvents _menuHelp As ToolStripMenuItem
    Private WithEvents _menuHelpPlot As ToolStripMenuItem
    Friend WithEvents _panelHelp As RenlevoControls.PanelNC
    Friend WithEvents _menuFileCancel As ToolStripMenuItem
    Friend WithEvents _btnHelp As RenlevoControls.ButtonOrange
    Friend WithEvents _spinGap1 As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinGap2 As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinNumGrp2s As RenlevoControls.SpinBoxNC
    Friend WithEvents _radioOrientHort As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioOrientVert As RenlevoControls.RadioButtonNC
    Friend WithEvents _checkSymbolLine As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnErrorBarLine As RenlevoControls.ButtonNC
    Friend WithEvents _btnErrorBarFill As RenlevoControls.ButtonNC
    Friend WithEvents _btnErrorBarBorder As RenlevoControls.ButtonNC
    Friend WithEvents _checkSymbol As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnBarSymbol As RenlevoControls.ButtonNC
    Friend WithEvents _checkErrorBarFill As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkBarBorder As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkConnectWithinMeans As RenlevoControls.CheckBoxNC
End Class
End Namespace
