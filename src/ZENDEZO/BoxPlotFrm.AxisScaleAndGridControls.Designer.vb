Imports RenlevoControls

Namespace ZENDEZO
Partial Class BoxPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _label15 As LabelNC
    Friend WithEvents _label1b As LabelNC
    Friend WithEvents _label9 As LabelNC
    Friend WithEvents _panel20 As PanelNC
    Friend WithEvents _label17 As LabelNC
    Friend WithEvents _comboScaleY As ComboBoxNC
    Friend WithEvents _panel29 As PanelNC
    Friend WithEvents _label47b As LabelNC
    Friend WithEvents _comboLogBaseY As ComboBoxNC
    Friend WithEvents _comboLogFormatY As ComboBoxNC
    Friend WithEvents _label51b As LabelNC
    Friend WithEvents _label19 As LabelNC
    Friend WithEvents _label20b As LabelNC
    Friend WithEvents _label21 As LabelNC
    Friend WithEvents _listBoxLegendEntryOrder As ListBoxNC
    Friend WithEvents _btnDeleteLine As ButtonNC
    Friend WithEvents _btnDeleteSymbol As ButtonNC
    Friend WithEvents _btnDeleteComment As ButtonNC
    Friend WithEvents _listBoxDrawOrder As ListBoxNC
    Friend WithEvents _comboYAxisMax As ComboBoxNC
    Friend WithEvents _comboYAxisMin As ComboBoxNC
    Friend WithEvents _comboXLineMax As ComboBoxNC
    Friend WithEvents _comboXLineMin As ComboBoxNC
    Friend WithEvents _comboYLineMax As ComboBoxNC
    Friend WithEvents _comboYLineMin As ComboBoxNC
    Friend WithEvents _comboYCrossesXLeft As ComboBoxNC
    Friend WithEvents _comboYCrossesXRight As ComboBoxNC
    Friend WithEvents _comboXCrossesYTop As ComboBoxNC
    Friend WithEvents _comboXCrossesYBottom As ComboBoxNC
    Friend WithEvents _comboXGrid2 As ComboBoxNC
    Friend WithEvents _comboYGrid2 As ComboBoxNC
    Friend WithEvents _comboYGrid1 As ComboBoxNC
    Friend WithEvents _comboXGrid1 As ComboBoxNC
    Friend WithEvents _label23b As LabelNC
    Friend WithEvents _label22b As LabelNC
    Friend WithEvents _label24b As LabelNC
    Friend WithEvents _label27 As LabelNC
    Friend WithEvents _label25 As LabelNC
    Friend WithEvents _checkBackgroundFrame As CheckBoxNC
    Friend WithEvents _btnBackgroundFrame As SplitButton
    Friend WithEvents _checkBackgroundFill As CheckBoxNC
    Friend WithEvents _label33 As LabelNC
    Friend WithEvents _checkInteriorFill As CheckBoxNC
End Class
End Namespace
