Namespace ZENDEZO
Partial NotInheritable Class FilterEditFrmNew
    Inherits System.Windows.Forms.Form

    Friend WithEvents _blueBorderPanel3 As RenlevoControls.PanelBlueBorder
    Friend WithEvents _panel17 As RenlevoControls.PanelNC
    Friend WithEvents _notesTextBox As System.Windows.Forms.RichTextBox
    Friend WithEvents _rangeValFunctionButton1 As RenlevoControls.ButtonNC
    Friend WithEvents _rangeLogicComboBox1 As RenlevoControls.ComboBoxNC
    Friend WithEvents _rangeValFunctionButton2 As RenlevoControls.ButtonNC
    Friend WithEvents _rangeValComboBox2 As RenlevoControls.ComboBoxNC
    Friend WithEvents _rangeLogicComboBox2 As RenlevoControls.ComboBoxNC
    Friend WithEvents _rangeValComboBox1 As RenlevoControls.ComboBoxNC
    Friend WithEvents _conditionEditorPanel As RenlevoControls.PanelNC
    Friend WithEvents _listAddValuesButton As RenlevoControls.ButtonNC
    Friend WithEvents _valNotInDatabaseLabel As RenlevoControls.LabelNC
    Friend WithEvents _newRangeConditionButton As RenlevoControls.ButtonNC
    Friend WithEvents _newAdvancedConditionButton As RenlevoControls.ButtonNC
    Friend WithEvents _listConditionPanel As RenlevoControls.PanelNC
    Friend WithEvents _filterHeadingLabel As RenlevoControls.LabelNC
    Friend WithEvents _listConditionHeading As RenlevoControls.HeadingUnderline
    Friend WithEvents _rangeConditionPanel As RenlevoControls.PanelNC
    Friend WithEvents _rangeConditionHeading As RenlevoControls.HeadingUnderline
    Friend WithEvents _rangeVarLabel As RenlevoControls.LabelNC
    Friend WithEvents _listVarLabel As RenlevoControls.LabelNC
    Friend WithEvents _rangeAndRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents _rangeOrRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents _advancedConditionHeading As RenlevoControls.HeadingUnderline
    Friend WithEvents _blueBorderPanel2 As RenlevoControls.PanelBlueBorder
    Friend WithEvents _advancedFilterTextBox As System.Windows.Forms.RichTextBox
    Friend WithEvents _functionButton As RenlevoControls.ButtonNC
    Friend WithEvents _curvedPanel3 As RenlevoControls.PanelCurvedNC
    Friend WithEvents _variablesListBox As RenlevoControls.ListBoxNC
    Friend WithEvents _sortedCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents _insertVariableButton As RenlevoControls.ButtonNC
    Friend WithEvents _curvedPanel1 As RenlevoControls.PanelCurvedNC
    Friend WithEvents _parenthButton As RenlevoControls.ButtonNC
    Friend WithEvents _quotesButton As RenlevoControls.ButtonNC

End Class
End Namespace
