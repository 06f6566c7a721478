' Declares the form's button, spin box, combo box, check box and radio button fields as Friend
' WithEvents members of the same partial form class.
#Region "Option Statements"

Option Explicit On
Option Strict Off

#End Region

Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets a method with a Handles clause naming one of these fields receive that
    ''' control's events, and assigning a new control to the field moves those handlers to the new
    ''' instance.
    ''' </summary>
    Friend WithEvents _btnSLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents _btnSLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents _spinVLabelWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinVLabelLength As RenlevoControls.SpinBoxNC
    Friend WithEvents _comboVLabelWidthSource As RenlevoControls.ComboBoxNC
    ''' <summary>
    ''' These radio button names are numbered and carry no setting, so check where each one is
    ''' created and handled before reusing it.
    ''' </summary>
    Friend WithEvents _radio25 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio24 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio23 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio22 As RenlevoControls.RadioButtonNC
    Friend WithEvents _checkLegendSymbolDisplay As RenlevoControls.CheckBoxNC
    Friend WithEvents _spinLegendSpacingAfter As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegendSpacingBefore As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegendMarginRight As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegendMarginTop As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegendMarginBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInBetweenColumns As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInTop As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInRight As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents _comboLegendVertSpacingGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboLegendUseSizeGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboLegendDispSymGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents _checkLegendShowGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents _comboLegendDispSymRefSym As RenlevoControls.ComboBoxNC
End Class
End Namespace
