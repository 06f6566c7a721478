Namespace ZENDEZO
Partial Public NotInheritable Class ToolbarPopupFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _formBackPanel As RenlevoControls.PanelFormBack
    Friend WithEvents _closePanel As RenlevoControls.PanelNC
    Friend WithEvents _filterPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents _firstContentPanel As RenlevoControls.PanelNC
    Friend WithEvents _closeButton As RenlevoControls.ButtonNC
    Friend WithEvents _secondBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents _editFilterButton As RenlevoControls.ButtonNC
    Friend WithEvents _filterActiveCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents _filterHideRowsCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents _groupByPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents _secondContentPanel As RenlevoControls.PanelNC
    Friend WithEvents _groupByActiveCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents _editGroupByButton As RenlevoControls.ButtonNC
    Friend WithEvents _reportOptionsPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents _thirdContentPanel As RenlevoControls.PanelNC
    Friend WithEvents _outputProcCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents _valueLabelsCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents _thirtyLabel As RenlevoControls.LabelNC
    Friend WithEvents _variableNamesCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents _toolTip As System.Windows.Forms.ToolTip
    Friend WithEvents _filterStatementLabel As RenlevoControls.LabelNC
    Friend WithEvents _filterTitleLabel As RenlevoControls.LabelNC
    Friend WithEvents _resultLabel As RenlevoControls.LabelNC
    Friend WithEvents _groupByColumnsLabel As RenlevoControls.LabelNC
    Friend WithEvents _groupByTitleLabel As RenlevoControls.LabelNC
    Friend WithEvents _transformationPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents _fifthContentPanel As RenlevoControls.PanelNC
    Friend WithEvents _transformationButton As RenlevoControls.ButtonNC
    Friend WithEvents _ifThenButton As RenlevoControls.ButtonNC
    Friend WithEvents _recodeButton As RenlevoControls.ButtonNC
    Friend WithEvents _autoRecalcCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents _recalcAllButton As RenlevoControls.ButtonNC
    Friend WithEvents _secondHeadingPanel As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents _firstHeadingPanel As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents _thirdHeadingPanel As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents _fourthHeadingPanel As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents _sixthHeadingPanel As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents _fifthHeadingPanel As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents _ninthHeadingPanel As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents _allReportOptionsButton As RenlevoControls.ButtonNC
    Friend WithEvents _eighthHeadingPanel As RenlevoControls.PanelHeadingUnderlineTop
End Class
End Namespace
