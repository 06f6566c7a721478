Namespace ZENDEZO
Partial Public NotInheritable Class OptionsFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnGotoInstallFolder As RenlevoControls.ButtonNC
    Friend WithEvents labelDocumentsDirectory As RenlevoControls.LabelNC
    Friend WithEvents btnGotoMyDocsFolder As RenlevoControls.ButtonNC
    Friend WithEvents checkEditDuringRun As RenlevoControls.CheckBoxNC
    Friend WithEvents spinLinesPerPageAdjustment As RenlevoControls.SpinBoxNC
    Friend WithEvents checkStartupWelcome As RenlevoControls.CheckBoxNC
    Friend WithEvents checkVersion As RenlevoControls.CheckBoxNC
    Friend WithEvents spinMinItems3DRenderGC As RenlevoControls.SpinBoxNC
    Friend WithEvents checkAutoRecoverActive As RenlevoControls.CheckBoxNC
    Friend WithEvents spinAutoSaveFrequency As RenlevoControls.SpinBoxNC
    Friend WithEvents btnGotoAutoRecoverFolder As RenlevoControls.ButtonNC
    Friend WithEvents checkAutosaveProcSettings As RenlevoControls.CheckBoxNC
    Friend WithEvents labelAutosaveSettingsFolder As RenlevoControls.LabelNC
    Friend WithEvents btnGotoAutosaveSettingsFolder As RenlevoControls.ButtonNC
    Friend WithEvents btnChangeAutosaveSettingsFolder As RenlevoControls.ButtonNC
    Friend WithEvents checkOutputProcSettings As RenlevoControls.CheckBoxNC
    Friend WithEvents btnPageTitleColor As RenlevoControls.SplitButton
    Friend WithEvents btnTableTextColor As RenlevoControls.SplitButton
    Friend WithEvents btnTableLineColor As RenlevoControls.SplitButton
    Friend WithEvents btnPageHeaderColor As RenlevoControls.SplitButton
    Friend WithEvents btnUpdate As RenlevoControls.ButtonNC
    Friend WithEvents checkCheckForUpdates As RenlevoControls.CheckBoxNC
    Friend WithEvents dropDownUpdateCheckFreq As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownPageOrientation As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownValueLabels As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownVariableNames As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownPageSize As RenlevoControls.ComboBoxNC
    Friend WithEvents checkVarValueLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents dropDownTableLines As RenlevoControls.ComboBoxNC
    Friend WithEvents comboBoxFontName As RenlevoControls.ComboBoxNC
    Friend WithEvents spinReportFontSize As RenlevoControls.SpinBoxNC
End Class
End Namespace
