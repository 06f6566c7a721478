' Declares the form's controls named for the GLabel, TLabel, VLabel and SLabel settings as Friend
' WithEvents fields, so handlers in other parts of this partial class can bind to their events
' through Handles clauses; nothing here creates or sets them up.
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class DemingRegPlotFrm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' With WithEvents, assigning a new control to any of these fields moves Handles-bound handlers
    ''' from the old control to the new one, and a field left Nothing raises no events.
    ''' </summary>
    Friend WithEvents spinGLabelSymbolSize As SpinBoxNC
    Friend WithEvents dropDownGLabelColorSource As ComboBoxNC
    Friend WithEvents checkTLabelCustomLayout As CheckBoxNC
    Friend WithEvents checkTLabelCustomFont As CheckBoxNC
    Friend WithEvents dropDownTLabelWidthSource As ComboBoxNC
    Friend WithEvents dropDownTLabelColorSource As ComboBoxNC
    Friend WithEvents btnTLabelShift As ButtonNC
    Friend WithEvents btnTLabelFont As ButtonNC
    ''' <summary>
    ''' The I-suffixed fields are declared apart from spinTLabelWidth, spinTLabelLength and
    ''' btnTLabelShift and btnTLabelFont, and these declarations create no link between each pair.
    ''' </summary>
    Friend WithEvents spinTLabelWidthI As SpinBoxNC
    Friend WithEvents btnTLabelShiftI As ButtonNC
    Friend WithEvents btnTLabelFontI As ButtonNC
    Friend WithEvents spinTLabelLengthI As SpinBoxNC
    Friend WithEvents checkTLabelCustomLength As CheckBoxNC
    Friend WithEvents checkTLabelCustomWidth As CheckBoxNC
    Friend WithEvents spinTLabelLength As SpinBoxNC
    Friend WithEvents spinTLabelWidth As SpinBoxNC
    Friend WithEvents comboTrendLineLabel As ComboBoxNC
    Friend WithEvents dropDownVLabelColorSource As ComboBoxNC
    Friend WithEvents btnVLabelShift As ButtonNC
    Friend WithEvents btnVLabelFont As ButtonNC
    Friend WithEvents dropDownSLabelColorSource As ComboBoxNC
End Class
End Namespace
