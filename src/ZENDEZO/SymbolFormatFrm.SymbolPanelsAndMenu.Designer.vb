Namespace ZENDEZO
Partial Class SymbolFormatFrm
	Inherits System.Windows.Forms.Form

    Friend WithEvents panelNC5 As RenlevoControls.PanelNC
    Friend WithEvents tabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents panelNC6 As RenlevoControls.PanelNC
    Friend WithEvents panelNC7 As RenlevoControls.PanelNC
    Friend WithEvents panelMultipleSymbolFormat As RenlevoControls.PanelNC
    Friend WithEvents panelNC9 As RenlevoControls.PanelNC
    Friend WithEvents panelNC10 As RenlevoControls.PanelNC
    Friend WithEvents splitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents panelBlueBorder3 As RenlevoControls.PanelBlueBorder
    Friend WithEvents panelNC17 As RenlevoControls.PanelNC
    Friend WithEvents richTextBoxNotes As System.Windows.Forms.RichTextBox
    Friend WithEvents panelSingleSymbolFormat As RenlevoControls.PanelNC
    Friend WithEvents label5 As System.Windows.Forms.Label
    Friend WithEvents headingUnderline2 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNC12 As RenlevoControls.PanelNC
    Friend WithEvents radioMultipleSymbols As RenlevoControls.RadioButtonNC
    Friend WithEvents radioSingleSymbol As RenlevoControls.RadioButtonNC
    Friend WithEvents headingUnderline3 As RenlevoControls.HeadingUnderline
    Friend WithEvents radioSingleStyleWGroupFills As RenlevoControls.RadioButtonNC
    Friend WithEvents panelSingleStyleWGroupFills As RenlevoControls.PanelNC
    Friend WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents btnSym101 As RenlevoControls.SplitButton
    Friend WithEvents headingUnderline4 As RenlevoControls.HeadingUnderline
    Friend WithEvents btnChangeAll As RenlevoControls.ButtonNC
    Friend WithEvents panelSymbolSize As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline5 As RenlevoControls.HeadingUnderline
    Friend WithEvents label4 As System.Windows.Forms.Label
    Friend WithEvents spinMaxPctSize As RenlevoControls.SpinBoxNC
    Friend WithEvents label3 As System.Windows.Forms.Label
    Friend WithEvents spinMinPctSize As RenlevoControls.SpinBoxNC
    Friend WithEvents panelMenuStrip As RenlevoControls.PanelNC
    Public WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents menuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuLoadFills As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSaveFills As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuResetSymbolsDefaults As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuLoadSymbols As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSaveSymbols As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnCopyToDefaults As RenlevoControls.ButtonNC
    Friend WithEvents menuLoadFactory As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
