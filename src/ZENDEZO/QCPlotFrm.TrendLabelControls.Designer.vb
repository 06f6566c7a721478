Namespace ZENDEZO
Partial Class QCPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnGLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents checkGLabelCustomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents checkGLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents checkGLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents dropDownGLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents checkTLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents dropDownTLabelWidthSource As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownTLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents btnTLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents spinTLabelWidthI As RenlevoControls.SpinBoxNC
    Friend WithEvents btnTLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents btnTLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents spinTLabelLengthI As RenlevoControls.SpinBoxNC
    Friend WithEvents checkTLabelCustomLength As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTLabelCustomWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents spinTLabelLength As RenlevoControls.SpinBoxNC
    Friend WithEvents spinTLabelWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents comboTrendLineLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownVLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents btnVLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents btnVLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents dropDownSLabelColorSource As RenlevoControls.ComboBoxNC
End Class
End Namespace
