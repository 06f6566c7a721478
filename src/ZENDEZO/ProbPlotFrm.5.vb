Namespace ZENDEZO
Partial Public NotInheritable Class ProbPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every field here is declared WithEvents, so any handler with a Handles clause on it follows
    ''' the field. Assigning a new control moves those handlers to it, and setting the field to
    ''' Nothing detaches them.
    ''' </summary>
    Friend WithEvents _label176 As RenlevoControls.LabelNC
    Friend WithEvents _textBoxGLabelText As RenlevoControls.TextBoxNC
    Friend WithEvents _btnGLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents _btnGLabelShiftI As RenlevoControls.ButtonNC
    ''' <summary>
    ''' This tab page is a standard Windows Forms TabPage, while the panels in this part of the
    ''' class are RenlevoControls.PanelNC.
    ''' </summary>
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
    Friend WithEvents _panelNc76 As RenlevoControls.PanelNC
    Friend WithEvents _comboTrendLineLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents _label185 As RenlevoControls.LabelNC
    ''' <summary>
    ''' Like _tabPage16Alt, these tab pages are standard Windows Forms TabPage controls, not
    ''' RenlevoControls types.
    ''' </summary>
    Friend WithEvents _tabPage17 As System.Windows.Forms.TabPage
    Friend WithEvents _panelNc78 As RenlevoControls.PanelNC
    Friend WithEvents _tabPage18 As System.Windows.Forms.TabPage
    Friend WithEvents _panelNc9Alt As RenlevoControls.PanelNC
    Friend WithEvents _panelNc86 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc85 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc84 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc90 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc89 As RenlevoControls.PanelNC

End Class
End Namespace
