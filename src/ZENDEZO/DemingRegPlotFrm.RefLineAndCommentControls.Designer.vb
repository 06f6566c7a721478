Namespace ZENDEZO
Partial Class DemingRegPlotFrm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "

    Friend WithEvents textBoxRefLineY2 As RenlevoControls.TextBoxNC
    Friend WithEvents textBoxRefLineX2 As RenlevoControls.TextBoxNC
    Friend WithEvents textBoxRefLineY1 As RenlevoControls.TextBoxNC
    Friend WithEvents textBoxRefLineX1 As RenlevoControls.TextBoxNC
    Friend WithEvents btnRefLine As RenlevoControls.SplitButton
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
    Friend WithEvents tabPageOption16 As System.Windows.Forms.TabPage
    Friend WithEvents btnGLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents checkGLabelCustomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents checkGLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents checkGLabelCustomLayout As RenlevoControls.CheckBoxNC

#End Region
End Class
End Namespace
