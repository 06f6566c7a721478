' Declares this partial part of the form's WithEvents fields for the GLabel and TLabel controls, a
' trend line label combo box and a panel. Nothing is created here, so each field stays Nothing
' until assigned, and handlers bound with Handles run only once a control is stored.
Namespace ZENDEZO
Partial Public NotInheritable Class ProbPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Because the field is WithEvents, storing a new control detaches Handles-bound handlers from
    ''' the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents _textBoxGLabelText As RenlevoControls.TextBoxNC
    Friend WithEvents _btnGLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents _btnGLabelShiftI As RenlevoControls.ButtonNC
    ''' <summary>
    ''' This tab page is a standard Windows Forms TabPage, while the panels in this part of the
    ''' class are RenlevoControls.PanelNC.
    ''' </summary>
    Friend WithEvents _tabPage16Alt As System.Windows.Forms.TabPage
    Friend WithEvents _btnGLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents _checkGLabelCustomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkGLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkGLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents _dropDownGLabelColorSource As RenlevoControls.ComboBoxNC
    ''' <summary>
    ''' The TLabel group repeats the GLabel check boxes, color source, shift and font buttons, and
    ''' adds width and length spin boxes.
    ''' </summary>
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
    ''' <summary>
    ''' Friend access lets any code in the same assembly reach this combo box.
    ''' </summary>
    Friend WithEvents _comboTrendLineLabel As RenlevoControls.ComboBoxNC
    ''' <summary>
    ''' Like _tabPage16Alt, these tab pages are standard Windows Forms TabPage controls, not
    ''' RenlevoControls types.
    ''' </summary>
    Friend WithEvents _panelNc9Alt As RenlevoControls.PanelNC

End Class
End Namespace
