' Declares the event-bound control fields for the VLabel and SLabel settings of this partial form,
' along with two label text boxes, four radio buttons and a legend checkbox; Option Strict Off
' allows late binding and implicit narrowing in this file.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class DblDendroFrm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these fields; assigning a new instance moves those
    ''' bindings to it, and each field is Nothing until assigned.
    ''' </summary>
    Friend WithEvents dropDownVLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents btnVLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents btnVLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents dropDownSLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents btnSLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents btnSLabelFont As RenlevoControls.ButtonNC
    ''' <summary>
    ''' The I-suffixed controls are separate fields from their unsuffixed namesakes, so each needs
    ''' its own handlers.
    ''' </summary>
    Friend WithEvents spinVLabelLengthI As RenlevoControls.SpinBoxNC
    Friend WithEvents spinVLabelWidthI As RenlevoControls.SpinBoxNC
    Friend WithEvents btnVLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents btnVLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents checkVLabCustomLength As RenlevoControls.CheckBoxNC
    Friend WithEvents checkVLabCustomWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents checkVLabCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents checkVLabCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents spinVLabelWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents spinVLabelLength As RenlevoControls.SpinBoxNC
    Friend WithEvents dropDownVLabelWidthSource As RenlevoControls.ComboBoxNC
    Friend WithEvents btnSLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents btnSLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents checkSLabCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents checkSLabCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents textBoxValueLineLabel As RenlevoControls.TextBoxNC
    Friend WithEvents textBoxRefSymbolLabel As RenlevoControls.TextBoxNC
    ''' <summary>
    ''' Whether these radio buttons exclude one another depends on the container they share, not on
    ''' these declarations.
    ''' </summary>
    Friend WithEvents radio25 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio24 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio23 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio22 As RenlevoControls.RadioButtonNC
    Friend WithEvents checkLegendSymbolDisplay As RenlevoControls.CheckBoxNC

#End Region

End Class
End Namespace
