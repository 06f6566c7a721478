Namespace ZENDEZO
Partial Public NotInheritable Class HistogramFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents labelNC51 As RenlevoControls.LabelNC
    Friend WithEvents spinDTraceNumPoints As RenlevoControls.SpinBoxNC
    Friend WithEvents labelNC53 As RenlevoControls.LabelNC
    Friend WithEvents labelNC57 As RenlevoControls.LabelNC
    Friend WithEvents spinDTracePcntData As RenlevoControls.SpinBoxNC
    Friend WithEvents headingUnderline16 As RenlevoControls.HeadingUnderline
    Friend WithEvents checkInteriorLines As RenlevoControls.CheckBoxNC
    Friend WithEvents labelNC37 As RenlevoControls.LabelNC
    Friend WithEvents spinMaxUniques As RenlevoControls.SpinBoxNC
    Friend WithEvents panelNC57 As RenlevoControls.PanelNC
    Friend WithEvents labelNC55 As RenlevoControls.LabelNC
    Friend WithEvents labelNC59 As RenlevoControls.LabelNC
    Friend WithEvents textBoxBinNumMin As RenlevoControls.TextBoxNC
    Friend WithEvents textBoxBinNumMax As RenlevoControls.TextBoxNC
    Friend WithEvents dropDownBinIntervalType As RenlevoControls.ComboBoxNC
    Friend WithEvents spinBinCount As RenlevoControls.SpinBoxNC
    Friend WithEvents comboBinInterval As RenlevoControls.ComboBoxNC
    Friend WithEvents radioBinAuto As RenlevoControls.RadioButtonNC
    Friend WithEvents radioBinInterval As RenlevoControls.RadioButtonNC
    Friend WithEvents radioBinCount As RenlevoControls.RadioButtonNC
    Friend WithEvents panelNC59 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline3 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNC58 As RenlevoControls.PanelNC
    Friend WithEvents labelNC62 As RenlevoControls.LabelNC
    Friend WithEvents textBoxBinIntMin As RenlevoControls.TextBoxNC
    Friend WithEvents checkCumulativeScale As RenlevoControls.CheckBoxNC
    Friend WithEvents btnDetach As RenlevoControls.ButtonNC
    Friend WithEvents labelNC63 As RenlevoControls.LabelNC
    Friend WithEvents dropDownShowLegend As RenlevoControls.ComboBoxNC
    Friend WithEvents panelNC98 As RenlevoControls.PanelNC
    Friend WithEvents menuStrip1 As System.Windows.Forms.MenuStrip
    Private WithEvents menuFile As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuFileNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents menuFileLoad As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuFileSave As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuFileSeparator15 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents menuFileOK As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuFileCancel As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuHelp As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuHelpPlot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents panelHelp As RenlevoControls.PanelNC
    Friend WithEvents btnHelp As RenlevoControls.ButtonOrange
    Friend WithEvents panelNC110 As RenlevoControls.PanelNC
    Friend WithEvents richTextBoxNotes As System.Windows.Forms.RichTextBox
    Friend WithEvents headingLine5 As RenlevoControls.HeadingLine
    Friend WithEvents headingLine6 As RenlevoControls.HeadingLine
    Friend WithEvents headingLine1 As RenlevoControls.HeadingLine
End Class
End Namespace
