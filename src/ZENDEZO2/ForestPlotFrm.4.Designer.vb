Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class ForestPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _panelNc90 As PanelNC
    Friend WithEvents _spinTLabelLengthI As SpinBoxNC
    Friend WithEvents _panelNc54 As PanelNC
    Friend WithEvents _spinTLabelWidthI As SpinBoxNC
    Friend WithEvents _panelNc55 As PanelNC
    Friend WithEvents _btnTLabelShiftI As ButtonNC
    Friend WithEvents _panelNc155 As PanelNC
    Friend WithEvents _btnTLabelFontI As ButtonNC
    Friend WithEvents _comboTrendLineLabel As ComboBoxNC
    Friend WithEvents _label185 As LabelNC
    Friend WithEvents _checkTLabelCustomLength As CheckBoxNC
    Friend WithEvents _checkTLabelCustomWidth As CheckBoxNC
    Friend WithEvents _checkTLabelCustomLayout As CheckBoxNC
    Friend WithEvents _checkTLabelCustomFont As CheckBoxNC
    Friend WithEvents _headingUnderline52 As HeadingUnderline
    Friend WithEvents _panel9 As PanelNC
    Friend WithEvents _panelNc156 As PanelNC
    Friend WithEvents _spinTLabelWidth As SpinBoxNC
    Friend WithEvents _label187 As LabelNC
    Friend WithEvents _lengthSpin As SpinBoxNC
    Friend WithEvents _label178 As LabelNC
    Friend WithEvents _labelNc87 As LabelNC
    Friend WithEvents _comboTLabelWidthSource As ComboBoxNC
    Friend WithEvents _headingUnderline56 As HeadingUnderline
    Friend WithEvents _panel10 As PanelNC
    Friend WithEvents _label191 As LabelNC
    Friend WithEvents _comboTLabelColorSource As ComboBoxNC
    Friend WithEvents _btnTLabelShift As ButtonNC
    Friend WithEvents _btnTLabelFont As ButtonNC
    Friend WithEvents _headingUnderline57 As HeadingUnderline
    Friend WithEvents _panelNc16 As PanelNC
    Friend WithEvents _radioExampleCustom As RadioButtonNC
    Friend WithEvents _radioExampleAuto As RadioButtonNC
    Friend WithEvents _buttonNc1 As ButtonNC
    Friend WithEvents _menuHelpCommonComponents As ToolStripMenuItem
    Friend WithEvents _checkCancelInteractive As CheckBoxNC
End Class
End Namespace
