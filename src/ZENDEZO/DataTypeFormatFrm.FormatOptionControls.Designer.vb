Namespace ZENDEZO
Partial Class DataTypeFormatFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents formatThousandsCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents dataTypeDateRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents dataTypeTextRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents dataTypeGeneralRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents formatNegRadio1 As RenlevoControls.RadioButtonNC
    Friend WithEvents formatNegRadio2 As RenlevoControls.RadioButtonNC
    Friend WithEvents formatCurrencyAfterRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents formatCurrencyBeforeRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents formatCurrencySpaceCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents formatNegRadio4 As RenlevoControls.RadioButtonNC
    Friend WithEvents formatNegRadio3 As RenlevoControls.RadioButtonNC
    Friend WithEvents formatPercentSpaceCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents formatScientificCheckBox As RenlevoControls.CheckBoxNC
End Class
End Namespace
