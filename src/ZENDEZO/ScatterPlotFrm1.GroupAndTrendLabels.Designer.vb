Namespace ZENDEZO
Partial Class ScatterPlotFrm1
    Inherits System.Windows.Forms.Form

    Friend WithEvents _checkGLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkGLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents _spinGLabelSymbolSize As RenlevoControls.SpinBoxNC
    Friend WithEvents _dropDownGLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents _checkTLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents _dropDownTLabelWidthSource As RenlevoControls.ComboBoxNC
    Friend WithEvents _dropDownTLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnTLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents _btnTLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents _spinTLabelWidthI As RenlevoControls.SpinBoxNC
    Friend WithEvents _btnTLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents _btnTLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents _spinTLabelLengthI As RenlevoControls.SpinBoxNC
    Friend WithEvents _checkTLabelCustomLength As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTLabelCustomWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents _spinTLabelLength As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinTLabelWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents _comboTrendLineLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents _tabPage17Main As System.Windows.Forms.TabPage
    Friend WithEvents _tabPage18Main As System.Windows.Forms.TabPage
    Friend WithEvents _dropDownVLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnVLabelShift As RenlevoControls.ButtonNC
End Class
End Namespace
