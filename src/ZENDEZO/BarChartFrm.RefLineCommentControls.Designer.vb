Namespace ZENDEZO
Partial Class BarChartFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _textBoxRefLineY2 As RenlevoControls.TextBoxNC
    Friend WithEvents _textBoxRefLineX2 As RenlevoControls.TextBoxNC
    Friend WithEvents _textBoxRefLineY1 As RenlevoControls.TextBoxNC
    Friend WithEvents _textBoxRefLineX1 As RenlevoControls.TextBoxNC
    Friend WithEvents _btnRefLine As RenlevoControls.SplitButton
    Friend WithEvents _btnAddLine As RenlevoControls.ButtonNC
    Friend WithEvents _btnAddComment As RenlevoControls.ButtonNC
    Friend WithEvents _btnCommentFont As RenlevoControls.ButtonNC
    Friend WithEvents _textBoxComment As RenlevoControls.TextBoxNC
    Friend WithEvents _textBoxCommentLocationH As RenlevoControls.TextBoxNC
    Friend WithEvents _textBoxCommentLocationV As RenlevoControls.TextBoxNC
    Friend WithEvents _spinCommentAngle As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinCommentShiftV As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinCommentShiftH As RenlevoControls.SpinBoxNC
    Friend WithEvents _btnAddSymbol As RenlevoControls.ButtonNC
    Friend WithEvents _textBoxRefSymbolY As RenlevoControls.TextBoxNC
    Friend WithEvents _textBoxRefSymbolX As RenlevoControls.TextBoxNC
    Friend WithEvents _btnRefSym As RenlevoControls.SplitButton
    Friend WithEvents _textBoxGLabelText As RenlevoControls.TextBoxNC
    Friend WithEvents _btnGLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents _btnGLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents _tabPage16Host As System.Windows.Forms.TabPage
    Friend WithEvents _btnGLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents _checkGLabelCustomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkGLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkGLabelCustomLayout As RenlevoControls.CheckBoxNC
End Class
End Namespace
