Namespace ZENDEZO
Partial Class DataTypeFormatFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents toolTipNc1 As RenlevoControls.ToolTipNC
    Friend WithEvents formatCategoryLabel As RenlevoControls.LabelNC
    Friend WithEvents formatCustomListBox As RenlevoControls.ListBoxNC
    Friend WithEvents labelNc10 As RenlevoControls.LabelNC
    Friend WithEvents formatDecimalPlacesBox As RenlevoControls.SpinBoxNC
    Friend WithEvents formatThousandsCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents dataTypeDateRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents dataTypeTextRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents dataTypeGeneralRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents formatCategoryListBox As RenlevoControls.ListBoxNC
    Friend WithEvents labelNc11 As RenlevoControls.LabelNC
    Friend WithEvents formatNegRadio1 As RenlevoControls.RadioButtonNC
    Friend WithEvents formatNegRadio2 As RenlevoControls.RadioButtonNC
    Friend WithEvents formatNegNumPanel As RenlevoControls.PanelNC
    Friend WithEvents formatDecPlacesPanel As RenlevoControls.PanelNC
    Friend WithEvents formatCurrencySymPanel As RenlevoControls.PanelNC
    Friend WithEvents formatCurrencySymBox As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc12 As RenlevoControls.LabelNC
    Friend WithEvents formatCurrencyAfterRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents formatCurrencyBeforeRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents generalLabel As RenlevoControls.LabelNC
    Friend WithEvents formatCurrencySpaceCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents formatNegRadio4 As RenlevoControls.RadioButtonNC
    Friend WithEvents formatNegRadio3 As RenlevoControls.RadioButtonNC
    Friend WithEvents samplePositiveLabel As RenlevoControls.LabelNC
    Friend WithEvents sampleNegativeLabel As RenlevoControls.LabelNC
    Friend WithEvents formatLabel As RenlevoControls.LabelNC
    Friend WithEvents labelNc13 As RenlevoControls.LabelNC
    Friend WithEvents labelNc15 As RenlevoControls.LabelNC
    Friend WithEvents labelNc16 As RenlevoControls.LabelNC
    Friend WithEvents sampleNumberLabel As RenlevoControls.LabelNC
    Friend WithEvents formatPercentSpaceCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents formatScientificCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents labelNc17 As RenlevoControls.LabelNC
    Friend WithEvents formatSpecialPanel As RenlevoControls.PanelNC
    Friend WithEvents formatCustomPanel As RenlevoControls.PanelNC
    Friend WithEvents formatCustomTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents labelNc18 As RenlevoControls.LabelNC
End Class
End Namespace
