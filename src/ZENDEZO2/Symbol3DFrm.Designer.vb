Namespace ZENDEZO
Partial NotInheritable Class Symbol3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _okButton As RenlevoControls.ButtonNC
    Friend WithEvents _cancelButton As RenlevoControls.ButtonNC
    Friend WithEvents _toolTip As RenlevoControls.ToolTipNC
    Friend WithEvents _saveButton As RenlevoControls.ButtonNC
    Friend WithEvents _formBackPanel As RenlevoControls.PanelFormBack
    Friend WithEvents _panel2 As RenlevoControls.PanelNC
    Friend WithEvents _sizeSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents _borderWidthSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents _borderColorSplitButton As RenlevoControls.SplitButton
    Friend WithEvents _shapeDropDownButton As RenlevoControls.DropDownButton
    Friend WithEvents _symbolFillSplitButton As RenlevoControls.SplitButton
    Friend WithEvents _panel4 As RenlevoControls.PanelNC
    Friend WithEvents _label4 As RenlevoControls.LabelNC
    Friend WithEvents _label5 As RenlevoControls.LabelNC
    Friend WithEvents _currentPictureBox As RenlevoControls.PictureBoxNC
    Friend WithEvents _newPictureBox As RenlevoControls.PictureBoxNC
    Friend WithEvents _label1 As RenlevoControls.LabelNC
    Friend WithEvents _label8 As RenlevoControls.LabelNC
    Friend WithEvents _label7 As RenlevoControls.LabelNC
    Friend WithEvents _label6 As RenlevoControls.LabelNC
    Friend WithEvents _label3 As RenlevoControls.LabelNC
    Friend WithEvents _label2 As RenlevoControls.LabelNC
    Friend WithEvents _blueBorderPanel1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents _presetSymbolsDropDownButton As RenlevoControls.DropDownButton
    Friend WithEvents _panel1 As RenlevoControls.PanelNC
    Friend WithEvents _fillTransparencySpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents _label142 As RenlevoControls.LabelNC
    Friend WithEvents _borderColorTransparencySpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents _symbolHeadingPanel As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents _borderHeadingPanel As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents _blueBorderPanel2 As RenlevoControls.PanelBlueBorder
    Friend WithEvents _blueBorderPanel3 As RenlevoControls.PanelBlueBorder
    Friend WithEvents _quickSymbolsPanel As RenlevoControls.PanelNC
    Friend WithEvents _label11 As RenlevoControls.LabelNC
    Friend WithEvents _selectPropertiesPanel As RenlevoControls.PanelNC
    Friend WithEvents _borderColorCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents _borderWidthCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents _symbolSizeCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents _symbolTransparencyCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents _symbolFillCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents _label12 As RenlevoControls.LabelNC
    Friend WithEvents _symbolShapeCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents _borderTransparencyCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents _resetChangeAllButton As RenlevoControls.ButtonNC
    Friend WithEvents _noFillAvailableLabel As RenlevoControls.LabelNC
    Friend WithEvents _fillChangeAllPanel As RenlevoControls.PanelNC
    Friend WithEvents _groupsRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents _defaultsRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents _singleCustomRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents _symbolSizePanel As RenlevoControls.PanelNC
    Friend WithEvents _symbolFillPanel As RenlevoControls.PanelNC
    Friend WithEvents _symbolShapePanel As RenlevoControls.PanelNC
    Friend WithEvents _symbolTransparencyPanel As RenlevoControls.PanelNC
    Friend WithEvents _borderTransparencyPanel As RenlevoControls.PanelNC
End Class
End Namespace
