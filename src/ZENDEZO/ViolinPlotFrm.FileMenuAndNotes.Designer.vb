Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents panelNc71 As RenlevoControls.PanelNC
    Friend WithEvents splitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents panelBlueBorder4 As RenlevoControls.PanelBlueBorder
    Friend WithEvents panelNc104 As RenlevoControls.PanelNC
    Friend WithEvents picBox As RenlevoControls.PictureBoxNC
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
    Friend WithEvents comboShowLegend As RenlevoControls.ComboBoxNC
    Friend WithEvents panelNc110 As RenlevoControls.PanelNC
    Friend WithEvents richTextNotes As System.Windows.Forms.RichTextBox
    Friend WithEvents panelNc112 As RenlevoControls.PanelNC
    Friend WithEvents menuStrip1 As System.Windows.Forms.MenuStrip
    Private WithEvents menuFile As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuFileNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents menuFileLoad As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuFileSave As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuFileSeparator15 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents menuFileOk As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuHelp As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuHelpPlot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents panelHelp As RenlevoControls.PanelNC
    Friend WithEvents menuFileCancel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnHelp As RenlevoControls.ButtonOrange
    Friend WithEvents panelNc1981 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline4 As RenlevoControls.HeadingUnderline
    Friend WithEvents checkOutliersSevereTop As RenlevoControls.CheckBoxNC
    Friend WithEvents checkOutliersMildTop As RenlevoControls.CheckBoxNC
    Friend WithEvents label72 As RenlevoControls.LabelNC
    Friend WithEvents spinSevereIqr As RenlevoControls.SpinBoxNC
    Friend WithEvents spinWhiskerIqr As RenlevoControls.SpinBoxNC
    Friend WithEvents checkBoxBorderTop As RenlevoControls.CheckBoxNC
    Friend WithEvents checkBoxFillTop As RenlevoControls.CheckBoxNC
End Class
End Namespace
