Namespace ZENDEZO
Partial Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnAddComment As RenlevoControls.ButtonNC
    Friend WithEvents btnCommentFont As RenlevoControls.ButtonNC
    Friend WithEvents textComment As RenlevoControls.TextBoxNC
    Friend WithEvents textCommentLocationH As RenlevoControls.TextBoxNC
    Friend WithEvents textCommentLocationV As RenlevoControls.TextBoxNC
    Friend WithEvents spinCommentAngle As RenlevoControls.SpinBoxNC
    Friend WithEvents spinCommentShiftV As RenlevoControls.SpinBoxNC
    Friend WithEvents spinCommentShiftH As RenlevoControls.SpinBoxNC
    Friend WithEvents btnAddSymbol As RenlevoControls.ButtonNC
    Friend WithEvents textRefSymbolY As RenlevoControls.TextBoxNC
    Friend WithEvents textRefSymbolX As RenlevoControls.TextBoxNC
    Friend WithEvents btnRefSym As RenlevoControls.SplitButton
    Friend WithEvents btnGLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents tabPage16Nc As System.Windows.Forms.TabPage
    Friend WithEvents btnGLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents spinGLabelSymbolSize As RenlevoControls.SpinBoxNC
    Friend WithEvents comboGLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents tabPage17Nc As System.Windows.Forms.TabPage
    Friend WithEvents comboVLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents btnVLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents btnVLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents comboSLabelColorSource As RenlevoControls.ComboBoxNC
End Class
End Namespace
