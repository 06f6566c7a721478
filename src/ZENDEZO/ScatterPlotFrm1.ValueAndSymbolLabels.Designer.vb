Namespace ZENDEZO
Partial Class ScatterPlotFrm1
    Inherits System.Windows.Forms.Form

    Friend WithEvents _btnVLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents _dropDownSLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnSLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents _btnSLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents _spinVLabelLengthI As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinVLabelWidthI As RenlevoControls.SpinBoxNC
    Friend WithEvents _btnVLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents _btnVLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents _checkVLabCustomLength As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkVLabCustomWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkVLabCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkVLabCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents _spinVLabelWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinVLabelLength As RenlevoControls.SpinBoxNC
    Friend WithEvents _dropDownVLabelWidthSource As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnSLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents _btnSLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents _checkSLabCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkSLabCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents _textBoxValueLineLabel As RenlevoControls.TextBoxNC
    Friend WithEvents _textBoxRefSymbolLabel As RenlevoControls.TextBoxNC
    Friend WithEvents _checkShowByGroups As RenlevoControls.CheckBoxNC
    Friend WithEvents _radio25 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio24 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio23 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio22 As RenlevoControls.RadioButtonNC
    Friend WithEvents _checkLegendSymbolDisplay As RenlevoControls.CheckBoxNC
End Class
End Namespace
