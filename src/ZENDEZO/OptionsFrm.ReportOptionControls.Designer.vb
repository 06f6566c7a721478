Namespace ZENDEZO
Partial NotInheritable Class OptionsFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents panelFormBack As RenlevoControls.PanelFormBack
    Friend WithEvents contextEditChiSquare As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents chiSquareMenuUndo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chiSquareMenuRedo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chiSquareMenuSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents chiSquareMenuCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chiSquareMenuCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chiSquareMenuPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chiSquareMenuSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents chiSquareMenuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chiSquareMenuReset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents contextEditMult As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents multMenuUndo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents multMenuRedo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents multMenuSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents multMenuCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents multMenuCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents multMenuPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents multMenuSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents multMenuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents multMenuReset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents checkPageNumbers As RenlevoControls.CheckBoxNC
    Friend WithEvents textBoxTitle As RenlevoControls.TextBoxNC
    Friend WithEvents checkTitle As RenlevoControls.CheckBoxNC
    Friend WithEvents checkCenterTitle As RenlevoControls.CheckBoxNC
    Friend WithEvents checkPageBreaks As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTimeDate As RenlevoControls.CheckBoxNC
    Friend WithEvents spinPrec As RenlevoControls.SpinBoxNC
    Friend WithEvents spinMaxPoissonN As RenlevoControls.SpinBoxNC
    Friend WithEvents spinAzeroI As RenlevoControls.SpinBoxNC
    Friend WithEvents spinNumSpreadRows As RenlevoControls.SpinBoxNC
    Friend WithEvents checkExitWindow As RenlevoControls.CheckBoxNC
    Friend WithEvents spinNumSpreadCols As RenlevoControls.SpinBoxNC
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
End Namespace
