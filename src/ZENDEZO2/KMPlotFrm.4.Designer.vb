Namespace ZENDEZO
Partial Class KMPlotFrm
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents _textBoxGLabelText As RenlevoControls.TextBoxNC
    Friend WithEvents _btnGLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents _btnGLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents _tabPage16 As System.Windows.Forms.TabPage
    Friend WithEvents _panel2 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline38 As RenlevoControls.HeadingUnderline
    Friend WithEvents _btnGLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents _checkGLabelCustomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkGLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkGLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents _panel5 As RenlevoControls.PanelNC
    Friend WithEvents _spinGLabelLineLength As RenlevoControls.SpinBoxNC
    Friend WithEvents _headingUnderline39 As RenlevoControls.HeadingUnderline
    Friend WithEvents _label173 As RenlevoControls.LabelNC
    Friend WithEvents _dropDownGLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents _panelNc75 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc13 As RenlevoControls.PanelNC
    Friend WithEvents _checkTLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents _headingUnderline52 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panel9 As RenlevoControls.PanelNC
    Friend WithEvents _label187 As RenlevoControls.LabelNC
    Friend WithEvents _headingUnderline56 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panel10 As RenlevoControls.PanelNC
    Friend WithEvents _labelNc40 As RenlevoControls.LabelNC
    Friend WithEvents _dropDownTLabelWidthSource As RenlevoControls.ComboBoxNC
    Friend WithEvents _label191 As RenlevoControls.LabelNC
    Friend WithEvents _dropDownTLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnTLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents _btnTLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents _headingUnderline57 As RenlevoControls.HeadingUnderline
    Friend WithEvents _spinTLabelWidthI As RenlevoControls.SpinBoxNC
    Friend WithEvents _btnTLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents _btnTLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents _spinTLabelLengthI As RenlevoControls.SpinBoxNC
    Friend WithEvents _checkTLabelCustomLength As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTLabelCustomWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents _spinTLabelLength As RenlevoControls.SpinBoxNC
    Friend WithEvents _label178 As RenlevoControls.LabelNC
    Friend WithEvents _spinTLabelWidth As RenlevoControls.SpinBoxNC
End Class
End Namespace
