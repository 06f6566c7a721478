Namespace ZENDEZO
Partial Class ScatterPlotFrm1
    Inherits System.Windows.Forms.Form

    Friend WithEvents _checkGLabelCustomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkGLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkGLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents _panel5 As RenlevoControls.PanelNC
    Friend WithEvents _label179 As RenlevoControls.LabelNC
    Friend WithEvents _label180 As RenlevoControls.LabelNC
    Friend WithEvents _spinGLabelSymbolSize As RenlevoControls.SpinBoxNC
    Friend WithEvents _headingUnderline39 As RenlevoControls.HeadingUnderline
    Friend WithEvents _label173 As RenlevoControls.LabelNC
    Friend WithEvents _dropDownGLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents _panelNc75 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc13 As RenlevoControls.PanelNC
    Friend WithEvents _checkTLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents _headingUnderline52 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panel9 As RenlevoControls.PanelNC
    Friend WithEvents _label187 As RenlevoControls.LabelNC
    Friend WithEvents _headingUnderline56 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panel10 As RenlevoControls.PanelNC
    Friend WithEvents _labelNc40 As RenlevoControls.LabelNC
    Friend WithEvents _dropDownTLabelWidthSource As RenlevoControls.ComboBoxNC
    Friend WithEvents _label191 As RenlevoControls.LabelNC
    Friend WithEvents _dropDownTLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnTLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents _btnTLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents _headingUnderline57 As RenlevoControls.HeadingUnderline
    Friend WithEvents _spinTLabelWidthI As RenlevoControls.SpinBoxNC
    Friend WithEvents _btnTLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents _btnTLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents _spinTLabelLengthI As RenlevoControls.SpinBoxNC
    Friend WithEvents _checkTLabelCustomLength As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTLabelCustomWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents _spinTLabelLength As RenlevoControls.SpinBoxNC
    Friend WithEvents _label178 As RenlevoControls.LabelNC
    Friend WithEvents _spinTLabelWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents _panelNc76 As RenlevoControls.PanelNC
    Friend WithEvents _comboTrendLineLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents _label185 As RenlevoControls.LabelNC
    Friend WithEvents _tabPage17Main As System.Windows.Forms.TabPage
    Friend WithEvents _panelNc78 As RenlevoControls.PanelNC
    Friend WithEvents _tabPage18Main As System.Windows.Forms.TabPage
    Friend WithEvents _panelNc82 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc86 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc85 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc84 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc90 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc89 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc88 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc87 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc91 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc92 As RenlevoControls.PanelNC
    Friend WithEvents _panel13 As RenlevoControls.PanelNC
    Friend WithEvents _label202 As RenlevoControls.LabelNC
    Friend WithEvents _dropDownVLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnVLabelShift As RenlevoControls.ButtonNC
End Class
End Namespace
