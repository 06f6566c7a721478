Namespace ZENDEZO
Partial Public NotInheritable Class BarChart3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _tsm24 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsm25 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsm26 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsm27 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsm28 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsm29 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsm210 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsm211 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _spinNumGrp1s As RenlevoControls.SpinBoxNC
    Friend WithEvents _checkLegendSymbolDisplay As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelPicBox As RenlevoControls.PanelNC
    Friend WithEvents _checkExActualSize As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelCurvedExHide As RenlevoControls.PanelCurvedNC
    Friend WithEvents _btnExHide As RenlevoControls.ButtonNC
    Friend WithEvents _btnDetach As RenlevoControls.ButtonNC
    Friend WithEvents _richTextBoxNotes As System.Windows.Forms.RichTextBox
    Private WithEvents _menuFile As ToolStripMenuItem
    Private WithEvents _menuFileNew As ToolStripMenuItem
    Private WithEvents _menuFileLoad As ToolStripMenuItem
    Private WithEvents _menuFileSave As ToolStripMenuItem
    Private WithEvents _mnuFile15 As ToolStripSeparator
    Private WithEvents _menuFileOk As ToolStripMenuItem
    Private WithEvents _menuHelp As ToolStripMenuItem
    Private WithEvents _menuHelpPlot As ToolStripMenuItem
    Friend WithEvents _panelHelp As RenlevoControls.PanelNC
    Friend WithEvents _menuFileCancel As ToolStripMenuItem
    Friend WithEvents _btnHelp As RenlevoControls.ButtonOrange
End Class
End Namespace
