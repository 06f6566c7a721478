' Declares part of the partial RosePlotFrm form: the buttons, text boxes, spin boxes, check boxes
' and drop-down used for comments, symbols and labels, each held in a WithEvents field so that
' handlers declared with Handles clauses attach to whichever control the field currently refers
' to.
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class RosePlotFrm
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "

	''' <summary>
	''' Assigning a new control to any of these WithEvents fields detaches Handles-bound handlers
	''' from the previous control and attaches them to the new one.
	''' </summary>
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

	Friend WithEvents btnGLabelShift As RenlevoControls.ButtonNC

	Friend WithEvents checkGLabelCustomLabel As RenlevoControls.CheckBoxNC

	Friend WithEvents checkGLabelCustomFont As RenlevoControls.CheckBoxNC

	Friend WithEvents checkGLabelCustomLayout As RenlevoControls.CheckBoxNC

	Friend WithEvents spinGLabelSymbolSize As RenlevoControls.SpinBoxNC

	Friend WithEvents dropDownGLabelColorSource As RenlevoControls.ComboBoxNC

#End Region

End Class
End Namespace
