Namespace ZENDEZO
Partial Public NotInheritable Class SymbolFrm
    Inherits System.Windows.Forms.Form

#Region " Objects on the Symbol Form"


    Friend WithEvents okButton As RenlevoControls.ButtonNC
    Friend WithEvents cancelButton As RenlevoControls.ButtonNC
    Friend WithEvents toolTip As RenlevoControls.ToolTipNC
    Friend WithEvents saveButton As RenlevoControls.ButtonNC
    Friend WithEvents formBackPanel As RenlevoControls.PanelFormBack
    Friend WithEvents panel2 As RenlevoControls.PanelNC
    Friend WithEvents sizeSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents borderWidthSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents borderColorSplitButton As RenlevoControls.SplitButton
    Friend WithEvents shapeSplitButton As RenlevoControls.SplitButton
    Friend WithEvents symbolFillSplitButton As RenlevoControls.SplitButton
    Friend WithEvents panel4 As RenlevoControls.PanelNC
    Friend WithEvents label4 As RenlevoControls.LabelNC
    Friend WithEvents label5 As RenlevoControls.LabelNC
    Friend WithEvents currentPictureBox As RenlevoControls.PictureBoxNC
    Friend WithEvents newPictureBox As RenlevoControls.PictureBoxNC
    Friend WithEvents label1 As RenlevoControls.LabelNC
    Friend WithEvents label8 As RenlevoControls.LabelNC
    Friend WithEvents label7 As RenlevoControls.LabelNC
    Friend WithEvents label6 As RenlevoControls.LabelNC
    Friend WithEvents label3 As RenlevoControls.LabelNC
    Friend WithEvents label2 As RenlevoControls.LabelNC
    Friend WithEvents blueBorderPanel1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents presetSymbolsDropDownButton As RenlevoControls.DropDownButton
    Friend WithEvents panel1 As RenlevoControls.PanelNC
    Friend WithEvents fillTransparencySpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents label142 As RenlevoControls.LabelNC
    Friend WithEvents borderColorTransparencySpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents symbolHeadingPanel As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents borderHeadingPanel As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents blueBorderPanel2 As RenlevoControls.PanelBlueBorder
    Friend WithEvents blueBorderPanel3 As RenlevoControls.PanelBlueBorder
    Friend WithEvents quickSymbolsPanel As RenlevoControls.PanelNC
    Friend WithEvents label11 As RenlevoControls.LabelNC
    Friend WithEvents selectPropertiesPanel As RenlevoControls.PanelNC
    Friend WithEvents borderColorCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents borderWidthCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents symbolSizeCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents symbolTransparencyCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents symbolFillCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents label12 As RenlevoControls.LabelNC
    Friend WithEvents symbolShapeCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents borderTransparencyCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents resetChangeAllButton As RenlevoControls.ButtonNC
    Friend WithEvents noFillAvailableLabel As RenlevoControls.LabelNC
    Friend WithEvents fillChangeAllPanel As RenlevoControls.PanelNC
    Friend WithEvents groupsRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents defaultsRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents singleCustomRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents symbolSizePanel As RenlevoControls.PanelNC
    Friend WithEvents symbolFillPanel As RenlevoControls.PanelNC
    Friend WithEvents symbolShapePanel As RenlevoControls.PanelNC
    Friend WithEvents symbolTransparencyPanel As RenlevoControls.PanelNC
    Friend WithEvents borderTransparencyPanel As RenlevoControls.PanelNC

#End Region


End Class
End Namespace
