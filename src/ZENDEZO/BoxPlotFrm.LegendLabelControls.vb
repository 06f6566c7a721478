' Declares, as fields of this partial form class, the controls for the group legend, value line
' label and reference symbol label settings: checkboxes, spin boxes, text boxes, buttons and two
' checked lists. Each field is WithEvents, so any method whose Handles clause names it is attached
' to that control's events when the field is assigned, and detached from the old control if the
' field is reassigned. Option Strict Off lets this file use implicit narrowing conversions and
' late binding.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.ControlChars
Imports Microsoft.VisualBasic.FileIO

Namespace ZENDEZO
Partial Public NotInheritable Class BoxPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Friend makes these controls reachable from any code in the same assembly, not only from this
    ''' form, so other types can read or change their state directly.
    ''' </summary>
    Friend WithEvents spinGLabelSymbolSizeI As RenlevoControls.SpinBoxNC
    Friend WithEvents checkGLabelCustomSize As RenlevoControls.CheckBoxNC
    Friend WithEvents checkGLabelCustomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents checkGLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents checkGLabelCustomFont As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' A CheckedListBox keeps each item's checked state apart from its selection. Its ItemCheck
    ''' event fires before the state changes, so a handler must read the coming state from the
    ''' event's NewValue, because CheckedItems still shows the old state.
    ''' </summary>
    Friend WithEvents listBoxGroupLegend As System.Windows.Forms.CheckedListBox
    Friend WithEvents spinVLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents spinVLabelLengthI As RenlevoControls.SpinBoxNC
    Friend WithEvents spinVLabelWidthI As RenlevoControls.SpinBoxNC
    Friend WithEvents btnVLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents btnVLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendTitleLayoutValue As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendTitleFontValue As RenlevoControls.ButtonNC
    Friend WithEvents textBoxLegendTitleValue As RenlevoControls.TextBoxNC
    Friend WithEvents checkLegendTitleValue As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLegendVSpaceValue As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLegendNewColValue As RenlevoControls.CheckBoxNC
    Friend WithEvents textBoxValueLineLabel As RenlevoControls.TextBoxNC
    Friend WithEvents checkVLabCustomLength As RenlevoControls.CheckBoxNC
    Friend WithEvents checkVLabCustomWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents checkVLabCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents checkVLabCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents spinRLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents btnSLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents btnSLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendTitleLayoutRefSym As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendTitleFontRefSym As RenlevoControls.ButtonNC
    Friend WithEvents textBoxLegendTitleRefSym As RenlevoControls.TextBoxNC
    Friend WithEvents checkLegendTitleRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLegendVSpaceRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLegendNewColRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents spinBox42 As RenlevoControls.SpinBoxNC
    Friend WithEvents checkSLabelCustomSize As RenlevoControls.CheckBoxNC
    Friend WithEvents textBoxRefSymbolLabel As RenlevoControls.TextBoxNC
    Friend WithEvents checkSLabCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents checkSLabCustomFont As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' The ItemCheck timing described for the group legend list applies to this list too.
    ''' </summary>
    Friend WithEvents listBoxLegendExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents tabButton18 As RenlevoControls.ButtonOrange
    Friend WithEvents tabPage0 As System.Windows.Forms.TabPage
End Class
End Namespace
