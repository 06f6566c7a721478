Namespace ZENDEZO
Partial NotInheritable Class ScatterPlotFrm1
    Inherits System.Windows.Forms.Form

    Friend WithEvents threadWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnDetach As RenlevoControls.ButtonNC
    Friend WithEvents dropDownShowLegend As RenlevoControls.ComboBoxNC
    Friend WithEvents richTextBoxNotes As System.Windows.Forms.RichTextBox
    Private WithEvents menuFile As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuFileNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents menuFileLoad As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuFileSave As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuFileSeparator15 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents menuFileOk As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents panelHelp As RenlevoControls.PanelNC
    Friend WithEvents menuFileCancel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnHelp As RenlevoControls.ButtonOrange
    Friend WithEvents btnSymbols As RenlevoControls.ButtonNC
    Friend WithEvents panelSymbols As RenlevoControls.PanelNC
    Friend WithEvents btnLeftRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents btnRightRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents btnTopRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents btnBottomRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents btnConBandLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents checkConBandLine As RenlevoControls.CheckBoxNC
    Friend WithEvents btnOrthReg As RenlevoControls.ButtonNC
    Friend WithEvents checkOrthReg As RenlevoControls.CheckBoxNC
    Friend WithEvents btnLinRegXy As RenlevoControls.ButtonNC
    Friend WithEvents checkLinRegXy As RenlevoControls.CheckBoxNC
    Friend WithEvents btnProbEllipLineFmt As RenlevoControls.ButtonNC
    Friend WithEvents checkProbEllipLine As RenlevoControls.CheckBoxNC
    Friend WithEvents btnProbEllipFillFmt As RenlevoControls.ButtonNC
    Friend WithEvents checkProbEllipFill As RenlevoControls.CheckBoxNC
End Class
End Namespace
