Namespace ZENDEZO
Partial Class BAPlotFrm
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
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
    Friend WithEvents headingLine9 As RenlevoControls.HeadingLine
    Friend WithEvents headingLine8 As RenlevoControls.HeadingLine
    Friend WithEvents headingLine7 As RenlevoControls.HeadingLine
    Friend WithEvents headingLine6 As RenlevoControls.HeadingLine
    Friend WithEvents headingLine5 As RenlevoControls.HeadingLine
    Friend WithEvents headingLine10 As RenlevoControls.HeadingLine
    Friend WithEvents btnLeftRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents btnRightRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents btnTopRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents btnBottomRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents labelNc62 As RenlevoControls.LabelNC
    Friend WithEvents panelNc113 As RenlevoControls.PanelNC
    Friend WithEvents panelNc117 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline32 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc121 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline40 As RenlevoControls.HeadingUnderline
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
    Friend WithEvents btnConBandFillFmt As RenlevoControls.ButtonNC
End Class
End Namespace
