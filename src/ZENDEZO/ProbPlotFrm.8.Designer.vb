Namespace ZENDEZO
Partial NotInheritable Class ProbPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _checkExActualSize As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelCurvedExHide As RenlevoControls.PanelCurvedNC
    Friend WithEvents _btnExHide As RenlevoControls.ButtonNC
    Friend WithEvents _panelNc108 As RenlevoControls.PanelNC
    Friend WithEvents _panelBlueBorder6 As RenlevoControls.PanelBlueBorder
    Friend WithEvents _panelNc105 As RenlevoControls.PanelNC
    Friend WithEvents _thread1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents _btnDetach As RenlevoControls.ButtonNC
    Friend WithEvents _labelNc61 As RenlevoControls.LabelNC
    Friend WithEvents _dropDownShowLegend As RenlevoControls.ComboBoxNC
    Friend WithEvents _panelNc110 As RenlevoControls.PanelNC
    Friend WithEvents _richTextBoxNotes As System.Windows.Forms.RichTextBox
    Friend WithEvents _panelNc112 As RenlevoControls.PanelNC
    Friend WithEvents _menuStrip1 As System.Windows.Forms.MenuStrip
    Private WithEvents _menuFile As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents _menuFileNew As System.Windows.Forms.ToolStripMenuItem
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
    Friend WithEvents _label50 As RenlevoControls.LabelNC
    Friend WithEvents _panelNc41 As RenlevoControls.PanelNC
    Friend WithEvents _dropDownDistribution As RenlevoControls.ComboBoxNC
    Friend WithEvents _label153 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc62 As RenlevoControls.LabelNC
    Friend WithEvents _comboShapeParm As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboPlotPositionShift As RenlevoControls.ComboBoxNC
    Friend WithEvents _headingLine5 As RenlevoControls.HeadingLine
    Friend WithEvents _btnBottomRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents _btnTopRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents _btnLeftRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents _btnRightRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents _panelNc18 As RenlevoControls.PanelNC
    Friend WithEvents _btnSymbols As RenlevoControls.ButtonNC
    Friend WithEvents _headingLine10 As RenlevoControls.HeadingLine
End Class
End Namespace
