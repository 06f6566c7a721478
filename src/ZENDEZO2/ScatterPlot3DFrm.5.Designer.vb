Namespace ZENDEZO
Partial Class ScatterPlot3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents labelNc52 As RenlevoControls.LabelNC
    Friend WithEvents comboExYMax As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc60 As RenlevoControls.LabelNC
    Friend WithEvents comboExYMin As RenlevoControls.ComboBoxNC
    Friend WithEvents panelNc24 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline9 As RenlevoControls.HeadingUnderline
    Friend WithEvents btnExNewData As RenlevoControls.ButtonNC
    Friend WithEvents panelNc67 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline10 As RenlevoControls.HeadingUnderline
    Friend WithEvents splitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents panelBlueBorder4 As RenlevoControls.PanelBlueBorder
    Friend WithEvents panelNc104 As RenlevoControls.PanelNC
    Friend WithEvents panelPicBox As RenlevoControls.PanelNC
    Friend WithEvents checkExActualSize As RenlevoControls.CheckBoxNC
    Friend WithEvents panelCurvedExHide As RenlevoControls.PanelCurvedNC
    Friend WithEvents btnExHide As RenlevoControls.ButtonNC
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
    Friend WithEvents panelHelp As RenlevoControls.PanelNC
    Friend WithEvents menuFileCancel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnHelp As RenlevoControls.ButtonOrange
    Friend WithEvents btnSymbols As RenlevoControls.ButtonNC
    Friend WithEvents panelSymbols As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline31 As RenlevoControls.HeadingUnderline
    Friend WithEvents headingLine8 As RenlevoControls.HeadingLine
    Friend WithEvents headingLine7 As RenlevoControls.HeadingLine
    Friend WithEvents headingLine5 As RenlevoControls.HeadingLine
    Friend WithEvents headingLine10 As RenlevoControls.HeadingLine
End Class
End Namespace
