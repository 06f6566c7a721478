Namespace ZENDEZO
Partial Class ScatterPlot3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents comboExYMax As RenlevoControls.ComboBoxNC
    Friend WithEvents comboExYMin As RenlevoControls.ComboBoxNC
    Friend WithEvents btnExNewData As RenlevoControls.ButtonNC
    Friend WithEvents panelPicBox As RenlevoControls.PanelNC
    Friend WithEvents checkExActualSize As RenlevoControls.CheckBoxNC
    Friend WithEvents panelCurvedExHide As RenlevoControls.PanelCurvedNC
    Friend WithEvents btnExHide As RenlevoControls.ButtonNC
    Friend WithEvents btnDetach As RenlevoControls.ButtonNC
    Friend WithEvents dropDownShowLegend As RenlevoControls.ComboBoxNC
    Friend WithEvents richTextBoxNotes As System.Windows.Forms.RichTextBox
    Private WithEvents menuFile As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuFileNew As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuFileLoad As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuFileSave As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuFile15 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents menuFileOk As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents panelHelp As RenlevoControls.PanelNC
    Friend WithEvents menuFileCancel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnHelp As RenlevoControls.ButtonOrange
    Friend WithEvents btnSymbols As RenlevoControls.ButtonNC
    Friend WithEvents panelSymbols As RenlevoControls.PanelNC
End Class
End Namespace
