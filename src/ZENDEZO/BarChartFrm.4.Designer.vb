Namespace ZENDEZO
Partial Class BarChartFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _panelNc127 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline25 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc128 As RenlevoControls.PanelNC
    Friend WithEvents _textBoxRefLineY2 As RenlevoControls.TextBoxNC
    Friend WithEvents _labelNc38 As RenlevoControls.LabelNC
    Friend WithEvents _textBoxRefLineX2 As RenlevoControls.TextBoxNC
    Friend WithEvents _labelNc43 As RenlevoControls.LabelNC
    Friend WithEvents _textBoxRefLineY1 As RenlevoControls.TextBoxNC
    Friend WithEvents _labelNc44 As RenlevoControls.LabelNC
    Friend WithEvents _textBoxRefLineX1 As RenlevoControls.TextBoxNC
    Friend WithEvents _btnRefLine As RenlevoControls.SplitButton
    Friend WithEvents _btnAddLine As RenlevoControls.ButtonNC
    Friend WithEvents _labelNc2 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc3 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc14 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc47 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc48 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc49 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc46 As RenlevoControls.LabelNC
    Friend WithEvents _panelNc129 As RenlevoControls.PanelNC
    Friend WithEvents _btnAddComment As RenlevoControls.ButtonNC
    Friend WithEvents _panelNc131 As RenlevoControls.PanelNC
    Friend WithEvents _btnCommentFont As RenlevoControls.ButtonNC
    Friend WithEvents _textBoxComment As RenlevoControls.TextBoxNC
    Friend WithEvents _textBoxCommentLocationH As RenlevoControls.TextBoxNC
    Friend WithEvents _textBoxCommentLocationV As RenlevoControls.TextBoxNC
    Friend WithEvents _spinCommentAngle As RenlevoControls.SpinBoxNC
    Friend WithEvents _label170 As RenlevoControls.LabelNC
    Friend WithEvents _spinCommentShiftV As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinCommentShiftH As RenlevoControls.SpinBoxNC
    Friend WithEvents _label172 As RenlevoControls.LabelNC
    Friend WithEvents _btnAddSymbol As RenlevoControls.ButtonNC
    Friend WithEvents _panelNc73 As RenlevoControls.PanelNC
    Friend WithEvents _labelNc50 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc51 As RenlevoControls.LabelNC
    Friend WithEvents _textBoxRefSymbolY As RenlevoControls.TextBoxNC
    Friend WithEvents _labelNc53 As RenlevoControls.LabelNC
    Friend WithEvents _textBoxRefSymbolX As RenlevoControls.TextBoxNC
    Friend WithEvents _labelNc55 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc57 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc59 As RenlevoControls.LabelNC
    Friend WithEvents _btnRefSym As RenlevoControls.SplitButton
    Friend WithEvents _headingUnderline54 As RenlevoControls.HeadingUnderline
    Friend WithEvents _label176 As RenlevoControls.LabelNC
    Friend WithEvents _textBoxGLabelText As RenlevoControls.TextBoxNC
    Friend WithEvents _btnGLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents _btnGLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents _tabPage16Host As System.Windows.Forms.TabPage
    Friend WithEvents _panel2 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline38 As RenlevoControls.HeadingUnderline
    Friend WithEvents _btnGLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents _checkGLabelCustomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkGLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkGLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents _panel5 As RenlevoControls.PanelNC
End Class
End Namespace
