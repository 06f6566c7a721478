Namespace ZENDEZO
Partial Class KMPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _spinCommentShiftH As RenlevoControls.SpinBoxNC
    Friend WithEvents _btnAddSymbol As RenlevoControls.ButtonNC
    Friend WithEvents _textBoxRefSymbolY As RenlevoControls.TextBoxNC
    Friend WithEvents _textBoxRefSymbolX As RenlevoControls.TextBoxNC
    Friend WithEvents _btnRefSym As RenlevoControls.SplitButton
    Friend WithEvents _textBoxGLabelText As RenlevoControls.TextBoxNC
    Friend WithEvents _btnGLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents _btnGLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents _btnGLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents _checkGLabelCustomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkGLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkGLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents _spinGLabelLineLength As RenlevoControls.SpinBoxNC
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
End Class
End Namespace
