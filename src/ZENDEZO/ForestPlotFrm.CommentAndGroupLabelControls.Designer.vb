Namespace ZENDEZO
Partial Class ForestPlotFrm
    Inherits System.Windows.Forms.Form

#Region "Variable Declarations"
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
    Friend WithEvents _tabPage16Alt As System.Windows.Forms.TabPage
    Friend WithEvents _panel2 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline38 As RenlevoControls.HeadingUnderline
    Friend WithEvents _btnGLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents _checkGLabelCustomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkGLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkGLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents _panel5 As RenlevoControls.PanelNC
    Friend WithEvents _label179 As RenlevoControls.LabelNC
    Friend WithEvents _label180 As RenlevoControls.LabelNC
    Friend WithEvents _spinGLabelSymbolSize As RenlevoControls.SpinBoxNC
    Friend WithEvents _headingUnderline39 As RenlevoControls.HeadingUnderline
    Friend WithEvents _label173 As RenlevoControls.LabelNC
    Friend WithEvents _comboGLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents _panelNc78 As RenlevoControls.PanelNC
    Friend WithEvents _tabPage18 As System.Windows.Forms.TabPage
    Friend WithEvents _panelNc85 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc84 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc92 As RenlevoControls.PanelNC
    Friend WithEvents _panel13 As RenlevoControls.PanelNC
    Friend WithEvents _label202 As RenlevoControls.LabelNC
    Friend WithEvents _comboVLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnVLabelShift As RenlevoControls.ButtonNC

#End Region

End Class
End Namespace
