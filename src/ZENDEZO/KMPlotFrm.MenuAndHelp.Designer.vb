Namespace ZENDEZO
Partial Public NotInheritable Class KMPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _checkInteriorFill As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelPicBox As RenlevoControls.PanelNC
    Friend WithEvents _checkExActualSize As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelCurvedExHide As RenlevoControls.PanelCurvedNC
    Friend WithEvents _btnExHide As RenlevoControls.ButtonNC
    Friend WithEvents _btnDetach As RenlevoControls.ButtonNC
    Friend WithEvents _dropDownLegendShowGroups As RenlevoControls.ComboBoxNC
    Friend WithEvents _richTextBoxNotes As System.Windows.Forms.RichTextBox
    Private WithEvents _menuFile As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents _menuFileNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents _menuFileLoad As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents _menuFileSave As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents _toolStripSeparatorFile15 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents _menuFileOk As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents _menuHelp As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents _menuHelpPlot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _panelHelp As RenlevoControls.PanelNC
    Friend WithEvents _menuFileCancel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _btnHelp As RenlevoControls.ButtonOrange
End Class
End Namespace
