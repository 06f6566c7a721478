Namespace ZENDEZO
Partial Class MosaicPlotFrm
    Inherits System.Windows.Forms.Form

    Private WithEvents _menuFileNew As ToolStripMenuItem
    Friend WithEvents _menuFileSeparator1 As ToolStripSeparator
    Private WithEvents _menuFileLoad As ToolStripMenuItem
    Private WithEvents _menuFileSave As ToolStripMenuItem
    Private WithEvents _menuFileSeparator2 As ToolStripSeparator
    Private WithEvents _menuFileOk As ToolStripMenuItem
    Private WithEvents _menuHelp As ToolStripMenuItem
    Private WithEvents _menuHelpPlot As ToolStripMenuItem
    Friend WithEvents _panelHelp As RenlevoControls.PanelNC
    Friend WithEvents _menuFileCancel As ToolStripMenuItem
    Friend WithEvents _btnHelp As RenlevoControls.ButtonOrange
    Friend WithEvents _spinGap1 As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinGap2 As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinNumGrp2s As RenlevoControls.SpinBoxNC
    Friend WithEvents _labelNc76 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc78 As RenlevoControls.LabelNC
    Friend WithEvents _label150 As RenlevoControls.LabelNC
    Friend WithEvents _label149 As RenlevoControls.LabelNC
    Friend WithEvents _label14 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc68 As RenlevoControls.LabelNC
    Friend WithEvents _radioOrientHort As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioOrientVert As RenlevoControls.RadioButtonNC
    Friend WithEvents _panelNc145 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc199 As RenlevoControls.PanelNC
    Friend WithEvents _checkSymbolLine As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnErrorBarLine As RenlevoControls.ButtonNC
    Friend WithEvents _panelNc204 As RenlevoControls.PanelNC
    Friend WithEvents _btnErrorBarFill As RenlevoControls.ButtonNC
    Friend WithEvents _btnErrorBarBorder As RenlevoControls.ButtonNC
    Friend WithEvents _checkSymbol As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnBarSymbol As RenlevoControls.ButtonNC
    Friend WithEvents _checkErrorBarFill As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkBarBorder As RenlevoControls.CheckBoxNC
    Friend WithEvents _headingUnderline40 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc208 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline45 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc192 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline47 As RenlevoControls.HeadingUnderline
    Friend WithEvents _headingLine14 As RenlevoControls.HeadingLine
    Friend WithEvents _headingLine13 As RenlevoControls.HeadingLine
    Friend WithEvents _headingLine12 As RenlevoControls.HeadingLine
    Friend WithEvents _headingLine15 As RenlevoControls.HeadingLine
    Friend WithEvents _headingLine10 As RenlevoControls.HeadingLine
    Friend WithEvents _panelNc12 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline48 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc33 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline50 As RenlevoControls.HeadingUnderline
    Friend WithEvents _checkConnectWithinMeans As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnConnectWithinMeans As RenlevoControls.ButtonNC
End Class
End Namespace
