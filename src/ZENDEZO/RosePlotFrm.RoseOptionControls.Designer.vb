Namespace ZENDEZO
Partial Class RosePlotFrm
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents panelSymbols As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline31 As RenlevoControls.HeadingUnderline
    Friend WithEvents headingLine9 As RenlevoControls.HeadingLine
    Friend WithEvents panelNc113 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline32 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc117 As RenlevoControls.PanelNC
    Friend WithEvents labelNc63 As RenlevoControls.LabelNC
    Friend WithEvents dropDownInteriorObjects As RenlevoControls.ComboBoxNC
    Friend WithEvents headingUnderline40 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelNc62 As RenlevoControls.LabelNC
    Friend WithEvents dropDownDataType As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc68 As RenlevoControls.LabelNC
    Friend WithEvents dropDownGroupDisplay As RenlevoControls.ComboBoxNC
    Friend WithEvents comboInteriorObjectsRadius As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc69 As RenlevoControls.LabelNC
    Friend WithEvents panel15 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline1 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelNc70 As RenlevoControls.LabelNC
    Friend WithEvents dropDownDirection As RenlevoControls.ComboBoxNC
    Friend WithEvents comboReferenceAngle As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc72 As RenlevoControls.LabelNC
    Friend WithEvents comboInteriorObjectsBins As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc71 As RenlevoControls.LabelNC
    Friend WithEvents comboRosePetalWidth As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc75 As RenlevoControls.LabelNC
    Friend WithEvents comboHistogramBasePercent As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc74 As RenlevoControls.LabelNC
    Friend WithEvents comboNumRadialAxes As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc78 As RenlevoControls.LabelNC
    Friend WithEvents panelNc126 As RenlevoControls.PanelNC
    Friend WithEvents btnInteriorObjectFills As RenlevoControls.ButtonNC
    Friend WithEvents checkShowInteriorObjectBorders As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc125 As RenlevoControls.PanelNC
    Friend WithEvents btnInteriorObjectBorders As RenlevoControls.ButtonNC
    Friend WithEvents checkShowInteriorObjectFills As RenlevoControls.CheckBoxNC
    Friend WithEvents btnRadialAxesLine As RenlevoControls.SplitButton
End Class
End Namespace
