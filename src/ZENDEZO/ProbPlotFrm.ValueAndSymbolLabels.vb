' Declares the VLabel and SLabel combo boxes, buttons, spin boxes, check boxes, a panel and a text
' box as WithEvents fields of this form, so handlers in the partial class can bind to them through
' Handles clauses.
Option Strict Off
Option Explicit On

Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class ProbPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' With WithEvents, assigning a new control to a field detaches Handles-bound handlers from the
    ''' old instance and attaches them to the new one.
    ''' </summary>
    Friend WithEvents dropDownVLabelColorSource As ComboBoxNC
    Friend WithEvents btnVLabelShift As ButtonNC
    Friend WithEvents btnVLabelFont As ButtonNC
    Friend WithEvents dropDownSLabelColorSource As ComboBoxNC
    Friend WithEvents btnSLabelShift As ButtonNC
    Friend WithEvents btnSLabelFont As ButtonNC
    ''' <summary>
    ''' The I-suffixed controls are separate fields from their unsuffixed counterparts, so each
    ''' keeps its own value and event wiring.
    ''' </summary>
    Friend WithEvents spinVLabelLengthI As SpinBoxNC
    Friend WithEvents spinVLabelWidthI As SpinBoxNC
    Friend WithEvents btnVLabelShiftI As ButtonNC
    Friend WithEvents btnVLabelFontI As ButtonNC
    Friend WithEvents checkVLabCustomLength As CheckBoxNC
    Friend WithEvents checkVLabCustomWidth As CheckBoxNC
    Friend WithEvents checkVLabCustomLayout As CheckBoxNC
    Friend WithEvents checkVLabCustomFont As CheckBoxNC
    Friend WithEvents spinVLabelWidth As SpinBoxNC
    Friend WithEvents spinVLabelLength As SpinBoxNC
    Friend WithEvents dropDownVLabelWidthSource As ComboBoxNC
    Friend WithEvents btnSLabelShiftI As ButtonNC
    Friend WithEvents panelSLabelButtons As PanelNC
    Friend WithEvents btnSLabelFontI As ButtonNC
    Friend WithEvents checkSLabCustomLayout As CheckBoxNC
    Friend WithEvents checkSLabCustomFont As CheckBoxNC
    Friend WithEvents textBoxValueLineLabel As TextBoxNC

End Class
End Namespace
