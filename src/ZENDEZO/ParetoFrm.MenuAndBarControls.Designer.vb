Namespace ZENDEZO
Partial Public NotInheritable Class ParetoFrm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Friend WithEvents panelNc108 As RenlevoControls.PanelNC
    Friend WithEvents panelBlueBorder6 As RenlevoControls.PanelBlueBorder
    Friend WithEvents panelNc105 As RenlevoControls.PanelNC
    Friend WithEvents thread1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnDetach As RenlevoControls.ButtonNC
    Friend WithEvents labelNc61 As RenlevoControls.LabelNC
    Friend WithEvents dropDownShowLegend As RenlevoControls.ComboBoxNC
    Friend WithEvents panelNc110 As RenlevoControls.PanelNC
    Friend WithEvents richTextBoxNotes As System.Windows.Forms.RichTextBox
    Friend WithEvents panelNc112 As RenlevoControls.PanelNC
    Friend WithEvents menuStrip1 As System.Windows.Forms.MenuStrip
    Private WithEvents menuFile As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuFileNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents menuFileLoad As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuFileSave As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuFile15 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents menuFileOk As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuHelp As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuHelpPlot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents panelHelp As RenlevoControls.PanelNC
    Friend WithEvents menuFileCancel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnHelp As RenlevoControls.ButtonOrange
    Friend WithEvents label150 As RenlevoControls.LabelNC
    Friend WithEvents label149 As RenlevoControls.LabelNC
    Friend WithEvents label14 As RenlevoControls.LabelNC
    Friend WithEvents checkGridBetweenX As RenlevoControls.CheckBoxNC
    Friend WithEvents btnGridBetweenX As RenlevoControls.SplitButton
    Friend WithEvents panelNc199 As RenlevoControls.PanelNC
    Friend WithEvents checkSymbolLine As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc204 As RenlevoControls.PanelNC
    Friend WithEvents btnBarFill As RenlevoControls.ButtonNC
    Friend WithEvents btnBarBorder As RenlevoControls.ButtonNC
    Friend WithEvents checkSymbol As RenlevoControls.CheckBoxNC
    Friend WithEvents btnBarSymbol As RenlevoControls.ButtonNC
    Friend WithEvents checkBarFill As RenlevoControls.CheckBoxNC
    Friend WithEvents checkBarBorder As RenlevoControls.CheckBoxNC
    Friend WithEvents headingUnderline40 As RenlevoControls.HeadingUnderline
    Friend WithEvents headingLine14 As RenlevoControls.HeadingLine
    Friend WithEvents headingLine13 As RenlevoControls.HeadingLine
    Friend WithEvents headingLine12 As RenlevoControls.HeadingLine
    Friend WithEvents headingLine15 As RenlevoControls.HeadingLine
#End Region
End Class
End Namespace
