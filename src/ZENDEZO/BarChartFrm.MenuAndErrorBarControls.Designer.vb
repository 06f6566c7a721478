Namespace ZENDEZO
Partial NotInheritable Class BarChartFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents _menuFileLoad As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents _menuFileSave As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents _mnuFile15Separator As System.Windows.Forms.ToolStripSeparator
    Private WithEvents _menuFileOk As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents _menuHelp As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents _menuHelpPlot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _panelHelp As RenlevoControls.PanelNC
    Friend WithEvents _menuFileCancel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _btnHelp As RenlevoControls.ButtonOrange
    Friend WithEvents _spinGapGroup As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinGapSubgroup As RenlevoControls.SpinBoxNC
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
    Friend WithEvents _btnConnectWithinMeans As RenlevoControls.ButtonNC
End Class
End Namespace
