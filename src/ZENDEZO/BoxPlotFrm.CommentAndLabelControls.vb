' Holds, as fields of the box plot form, the controls for entering a text comment with its
' location, angle, shifts and font, for adding a reference symbol at typed X and Y values, and for
' the GLabel and VLabel font, shift and color-source settings. Each field is WithEvents, so any
' Handles clause naming it attaches to whatever control is assigned to the field, and moves off
' the old control when the field is reassigned.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class BoxPlotFrm
    Inherits System.Windows.Forms.Form
#Region "Class Instance Variables"
#Region "Dialog Instance (DI) Variables"
    ''' <summary>
    ''' Friend scope lets any code in the same assembly reach these controls directly, not only the
    ''' form itself.
    ''' </summary>
    Friend WithEvents _label2b As RenlevoControls.LabelNC
    Friend WithEvents _label3b As RenlevoControls.LabelNC
    Friend WithEvents _label48 As RenlevoControls.LabelNC
    Friend WithEvents _label49 As RenlevoControls.LabelNC
    Friend WithEvents _label46 As RenlevoControls.LabelNC
    Friend WithEvents _btnAddComment As RenlevoControls.ButtonNC
    Friend WithEvents _btnCommentFont As RenlevoControls.ButtonNC
    Friend WithEvents _textBoxComment As RenlevoControls.TextBoxNC
    Friend WithEvents _textBoxCommentLocationH As RenlevoControls.TextBoxNC
    Friend WithEvents _textBoxCommentLocationV As RenlevoControls.TextBoxNC
    Friend WithEvents _spinCommentAngle As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinCommentShiftV As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinCommentShiftH As RenlevoControls.SpinBoxNC
    Friend WithEvents _btnAddSymbol As RenlevoControls.ButtonNC
    Friend WithEvents _label50 As RenlevoControls.LabelNC
    ''' <summary>
    ''' The reference symbol's Y and X are typed into text boxes rather than set with spin boxes,
    ''' unlike the comment's angle and shifts.
    ''' </summary>
    Friend WithEvents _textBoxRefSymbolY As RenlevoControls.TextBoxNC
    Friend WithEvents _label53 As RenlevoControls.LabelNC
    Friend WithEvents _textBoxRefSymbolX As RenlevoControls.TextBoxNC
    Friend WithEvents _label55 As RenlevoControls.LabelNC
    Friend WithEvents _label57 As RenlevoControls.LabelNC
    Friend WithEvents _label59 As RenlevoControls.LabelNC
    Friend WithEvents _btnRefSym As RenlevoControls.SplitButton
    Friend WithEvents _btnGLabelFont As RenlevoControls.ButtonNC
    ''' <summary>
    ''' This field is a standard Windows Forms TabPage, while the other fields use the
    ''' RenlevoControls types. A TabPage appears only after it is added to a TabControl's TabPages
    ''' collection, and its position in that collection sets the tab order.
    ''' </summary>
    Friend WithEvents _tabPage16b As System.Windows.Forms.TabPage
    Friend WithEvents _panel2b As RenlevoControls.PanelNC
    Friend WithEvents _btnGLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents _panel5b As RenlevoControls.PanelNC
    Friend WithEvents _spinGLabelSymbolSize As RenlevoControls.SpinBoxNC
    Friend WithEvents _comboGLabelColorSource As RenlevoControls.ComboBoxNC
    ''' <summary>
    ''' Only _tabPage16b and this field use the standard TabPage type; every other field here is a
    ''' RenlevoControls control.
    ''' </summary>
    Friend WithEvents _tabPage17b As System.Windows.Forms.TabPage
    Friend WithEvents _comboVLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnVLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents _btnVLabelFont As RenlevoControls.ButtonNC
#End Region
#End Region

End Class
End Namespace
