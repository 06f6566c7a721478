Namespace ZENDEZO
Partial Class CFPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnAddLine As RenlevoControls.ButtonNC
    Friend WithEvents btnAddComment As RenlevoControls.ButtonNC
    Friend WithEvents btnCommentFont As RenlevoControls.ButtonNC
    Friend WithEvents textBoxComment As RenlevoControls.TextBoxNC
    Friend WithEvents textBoxCommentLocationH As RenlevoControls.TextBoxNC
    Friend WithEvents textBoxCommentLocationV As RenlevoControls.TextBoxNC
    Friend WithEvents spinCommentAngle As RenlevoControls.SpinBoxNC
    Friend WithEvents spinCommentShiftV As RenlevoControls.SpinBoxNC
    Friend WithEvents spinCommentShiftH As RenlevoControls.SpinBoxNC
    Friend WithEvents btnAddSymbol As RenlevoControls.ButtonNC
    Friend WithEvents textBoxRefSymbolY As RenlevoControls.TextBoxNC
    Friend WithEvents textBoxRefSymbolX As RenlevoControls.TextBoxNC
    Friend WithEvents btnRefSym As RenlevoControls.SplitButton
    Friend WithEvents textBoxGLabelText As RenlevoControls.TextBoxNC
    Friend WithEvents btnGLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents btnGLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents tabPage16Alt As System.Windows.Forms.TabPage
    Friend WithEvents btnGLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents checkGLabelCustomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents checkGLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents checkGLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents spinGLabelSymbolSize As RenlevoControls.SpinBoxNC
    Friend WithEvents dropDownGLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents checkTLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTLabelCustomFont As RenlevoControls.CheckBoxNC
End Class
End Namespace
