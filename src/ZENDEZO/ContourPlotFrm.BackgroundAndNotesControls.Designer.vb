Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class ContourPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _comboExYMax As ComboBoxNC
    Friend WithEvents _comboExYMin As ComboBoxNC
    Friend WithEvents _panel24Nc As PanelNC
    Friend WithEvents _exNewDataButton As ButtonNC
    Friend WithEvents _panel67Nc As PanelNC
    Friend WithEvents _checkBackgroundFrame As CheckBoxNC
    Friend WithEvents _backgroundFrameSplit As SplitButton
    Friend WithEvents _panel70Nc As PanelNC
    Friend WithEvents _checkBackgroundFill As CheckBoxNC
    Friend WithEvents _panel80Nc As PanelNC
    Friend WithEvents _checkInteriorFill As CheckBoxNC
    Friend WithEvents _panel71Nc As PanelNC
    Friend WithEvents _panel104Nc As PanelNC
    Friend WithEvents _panelPicBox As PanelNC
    Friend WithEvents _checkExActualSize As CheckBoxNC
    Friend WithEvents _panelCurvedExHide As PanelCurvedNC
    Friend WithEvents _exHideButton As ButtonNC
    Friend WithEvents _panel108Nc As PanelNC
    Friend WithEvents _panel105Nc As PanelNC
    Friend WithEvents _threadWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents _detachButton As ButtonNC
    Friend WithEvents _dropDownShowLegend As ComboBoxNC
    Friend WithEvents _panel110Nc As PanelNC
    Friend WithEvents _richTextBoxNotes As System.Windows.Forms.RichTextBox
    Friend WithEvents _panel112Nc As PanelNC
    Private WithEvents _menuFile As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents _menuFileNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents _menuFileLoad As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents _menuFileSave As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents _menuFileSeparator15 As System.Windows.Forms.ToolStripSeparator
End Class
End Namespace
