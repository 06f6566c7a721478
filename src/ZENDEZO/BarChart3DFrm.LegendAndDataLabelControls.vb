' Declares the controls for the legends, data labels, reference-value fill and Z front label as
' Friend WithEvents fields of the partial form class, with no logic of their own. Because each
' field is WithEvents, assigning a new control to it detaches its Handles-clause handlers from the
' old instance and attaches them to the new one.
Imports System.ComponentModel
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class BarChart3DFrm
    Inherits System.Windows.Forms.Form

#Region  " Windows Form Designer generated code " 
    ''' <summary>
    ''' Renaming one of these fields means renaming it in every Handles clause that names it, or the
    ''' project no longer compiles.
    ''' </summary>
    Friend WithEvents btnZFrontLabelShift As RenlevoControls.ButtonNC
    ''' <summary>
    ''' The combo box, font button and check box here share the ZFrontLabel naming with the shift
    ''' button above.
    ''' </summary>
    Friend WithEvents comboZFrontLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents btnZFrontAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents checkZFrontLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents checkFrameLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDataLabelColorOverride As RenlevoControls.CheckBoxNC
    Friend WithEvents dropDownDataLabelPosition As RenlevoControls.ComboBoxNC
    Friend WithEvents btnDataLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents checkDataLabels As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' Fill and frame pickers use SplitButton, while the font and shift buttons use the plain
    ''' ButtonNC type.
    ''' </summary>
    Friend WithEvents btnReferenceValueFill As RenlevoControls.SplitButton
    Friend WithEvents spinReferenceValueFillTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents checkShowReferenceValueFill As RenlevoControls.CheckBoxNC
    Friend WithEvents btnLegendFrame As RenlevoControls.SplitButton
    Friend WithEvents btnLegendFill As RenlevoControls.SplitButton
    Friend WithEvents spinLegendTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents checkLegendFill As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLegendFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents btnLegendShift As RenlevoControls.ButtonNC
    Friend WithEvents comboLegend As RenlevoControls.ComboBoxNC
    Friend WithEvents btnLegendFont As RenlevoControls.ButtonNC
    ''' <summary>
    ''' The Legend2 controls repeat the first legend's title, shift, combo and font set.
    ''' </summary>
    Friend WithEvents checkLegendShowTitle2 As RenlevoControls.CheckBoxNC
    Friend WithEvents btnLegend2Shift As RenlevoControls.ButtonNC
    Friend WithEvents comboLegend2 As RenlevoControls.ComboBoxNC
    Friend WithEvents btnLegend2Font As RenlevoControls.ButtonNC
    Friend WithEvents checkLegendShowTitle As RenlevoControls.CheckBoxNC
    Friend WithEvents spinLegendMarginTop As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegendMarginRight As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegendMarginLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegendMarginBottom As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' A WithEvents field is Nothing until a control is assigned, and no handler runs for it before
    ''' then.
    ''' </summary>
    Friend WithEvents checkLegend As RenlevoControls.CheckBoxNC
#End Region

End Class
End Namespace
