' Declares, in one part of the partial form class BoxPlotFrm, the Friend WithEvents fields holding
' the SLabel, VLabel and legend controls. Its combo boxes, buttons, spin boxes, check boxes, radio
' buttons and labels all come from RenlevoControls. Friend makes each field reachable from
' anywhere in the same assembly, and WithEvents lets Handles clauses in the class bind to it.
Namespace ZENDEZO
    Partial Public NotInheritable Class BoxPlotFrm
        Inherits Form

        ''' <summary>
        ''' Because these fields are WithEvents, assigning a different control to one detaches its
        ''' Handles-bound handlers from the old instance and attaches them to the new one. Setting a
        ''' field to Nothing leaves those handlers unattached.
        ''' </summary>
        Friend WithEvents comboSLabelColorSource As RenlevoControls.ComboBoxNC
        Friend WithEvents btnSLabelShift As RenlevoControls.ButtonNC
        Friend WithEvents btnSLabelFont As RenlevoControls.ButtonNC
        Friend WithEvents spinVLabelWidth As RenlevoControls.SpinBoxNC
        Friend WithEvents spinVLabelLength As RenlevoControls.SpinBoxNC
        Friend WithEvents label54 As RenlevoControls.LabelNC
        Friend WithEvents comboVLabelWidthSource As RenlevoControls.ComboBoxNC
        Friend WithEvents radio25 As RenlevoControls.RadioButtonNC
        Friend WithEvents radio24 As RenlevoControls.RadioButtonNC
        Friend WithEvents radio23 As RenlevoControls.RadioButtonNC
        Friend WithEvents radio22 As RenlevoControls.RadioButtonNC
        Friend WithEvents checkLegendSymbolDisplay As RenlevoControls.CheckBoxNC
        Friend WithEvents spinLegendSpacingAfter As RenlevoControls.SpinBoxNC
        Friend WithEvents spinLegendSpacingBefore As RenlevoControls.SpinBoxNC
        Friend WithEvents spinLegendMarginRight As RenlevoControls.SpinBoxNC
        Friend WithEvents spinLegendMarginTop As RenlevoControls.SpinBoxNC
        Friend WithEvents spinLegendOption As RenlevoControls.SpinBoxNC
        ''' <summary>
        ''' These five spin boxes sit apart from spinLegendMarginRight and spinLegendMarginTop
        ''' above, and are separate fields.
        ''' </summary>
        Friend WithEvents spinLegMargInBetweenColumns As RenlevoControls.SpinBoxNC
        Friend WithEvents spinLegMargInBottom As RenlevoControls.SpinBoxNC
        Friend WithEvents spinLegMargInTop As RenlevoControls.SpinBoxNC
        Friend WithEvents spinLegMargInRight As RenlevoControls.SpinBoxNC
        Friend WithEvents spinLegMargInLeft As RenlevoControls.SpinBoxNC
        Friend WithEvents comboLegendVertSpacingGrp As RenlevoControls.ComboBoxNC
        Friend WithEvents label64 As RenlevoControls.LabelNC
        Friend WithEvents comboLegendUseSizeGrp As RenlevoControls.ComboBoxNC
        Friend WithEvents label41 As RenlevoControls.LabelNC
        Friend WithEvents comboLegendDispSymGrp As RenlevoControls.ComboBoxNC
        Friend WithEvents label65 As RenlevoControls.LabelNC
        Friend WithEvents checkLegendShowGroup As RenlevoControls.CheckBoxNC
        Friend WithEvents comboLegendDispSymRefSym As RenlevoControls.ComboBoxNC
        Friend WithEvents label66 As RenlevoControls.LabelNC
    End Class
End Namespace
