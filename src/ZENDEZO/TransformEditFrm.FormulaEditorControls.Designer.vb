Namespace ZENDEZO
Partial NotInheritable Class TransformEditFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _mainPanel As RenlevoControls.PanelNC
    Friend WithEvents _okButton As RenlevoControls.ButtonNC
    Friend WithEvents _blueBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents _secondaryPanel As RenlevoControls.PanelNC
    Friend WithEvents _functionCategoryBox As RenlevoControls.ComboBoxNC
    Friend WithEvents _functionCategoryLabel As RenlevoControls.LabelNC
    Friend WithEvents _insertFunctionButton As RenlevoControls.ButtonNC
    Friend WithEvents _sortedCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents _formulaLabel As RenlevoControls.LabelNC
    Friend WithEvents _formulaTextBox As System.Windows.Forms.RichTextBox
    Friend WithEvents _insertVariableButton As RenlevoControls.ButtonNC
    Friend WithEvents _variablesLabel As RenlevoControls.LabelNC
    Friend WithEvents _clearButton As RenlevoControls.ButtonNC
    Friend WithEvents _formulaBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents _helpPanel As RenlevoControls.PanelNC
    Friend WithEvents _helpButton As RenlevoControls.ButtonOrange
    Friend WithEvents _functionNotesPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents _notesPanel As RenlevoControls.PanelNC
    Friend WithEvents _formulasTextBox As System.Windows.Forms.RichTextBox
    Friend WithEvents _formulasCurvedPanel As RenlevoControls.PanelCurvedNC
    Friend WithEvents _functionsCurvedPanel As RenlevoControls.PanelCurvedNC
    Friend WithEvents _buttonsPanel As RenlevoControls.PanelNC
    Friend WithEvents _notesLabel As RenlevoControls.LabelNC
    Friend WithEvents _ifThenTransButton As RenlevoControls.ButtonNC
    Friend WithEvents _renameResultVarButton As RenlevoControls.ButtonNC
    Friend WithEvents _transformationPanel As RenlevoControls.PanelNC
    Friend WithEvents _titlePanel As RenlevoControls.PanelNC
    Friend WithEvents _recodeTransButton As RenlevoControls.ButtonNC
    Friend WithEvents _changeTransTypePanel As RenlevoControls.PanelNC
    Friend WithEvents _resultVarPanel As RenlevoControls.PanelNC
    Friend WithEvents _resultVarTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents _resultVarLabel As RenlevoControls.LabelNC
    Friend WithEvents _transActiveCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents _splitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents _transBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents _sidebarPanel As RenlevoControls.PanelNC
End Class
End Namespace
