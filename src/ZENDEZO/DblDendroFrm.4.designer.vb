Namespace ZENDEZO
Partial Public NotInheritable Class DblDendroFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _labelNc33 As RenlevoControls.LabelNC
    Friend WithEvents _checkInteriorFill As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc71 As RenlevoControls.PanelNC
    Friend WithEvents _splitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents _panelBlueBorder4 As RenlevoControls.PanelBlueBorder
    Friend WithEvents _panelNc104 As RenlevoControls.PanelNC
    Friend WithEvents _picBox As RenlevoControls.PictureBoxNC
    Friend WithEvents _panelPicBox As RenlevoControls.PanelNC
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
    Private WithEvents _mnuFileSeparator15 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents _menuFileOk As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents _menuHelp As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents _menuHelpPlot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _panelHelp As RenlevoControls.PanelNC
    Friend WithEvents _menuFileCancel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _btnHelp As RenlevoControls.ButtonOrange
    Friend WithEvents _tabPage17 As System.Windows.Forms.TabPage
    Friend WithEvents _tabButton18 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabPanel17 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPage18 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel18 As RenlevoControls.PanelLabelTop
    Friend WithEvents _label150 As RenlevoControls.LabelNC
    Friend WithEvents _label149 As RenlevoControls.LabelNC
End Class
End Namespace
