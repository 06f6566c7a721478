Namespace ZENDEZO
Partial Class CFPlotFrm
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents btnSLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents btnSLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents spinVLabelLengthI As RenlevoControls.SpinBoxNC
    Friend WithEvents spinVLabelWidthI As RenlevoControls.SpinBoxNC

End Class
End Namespace
