Namespace ZENDEZO
Partial Class BarChartFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _checkLegendTitleGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnLegendTitleLayoutGroup As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendTitleFontGroup As RenlevoControls.ButtonNC
    Friend WithEvents _btnExtendYAxis As RenlevoControls.ButtonNC
    Friend WithEvents _btnExtendXAxis As RenlevoControls.ButtonNC
    Friend WithEvents _dropDownScaleY As RenlevoControls.ComboBoxNC
    Friend WithEvents _dropDownLogBaseY As RenlevoControls.ComboBoxNC
    Friend WithEvents _dropDownLogFormatY As RenlevoControls.ComboBoxNC
    Friend WithEvents _listBoxLegendEntryOrder As RenlevoControls.ListBoxNC
    Friend WithEvents _btnDeleteLine As RenlevoControls.ButtonNC
    Friend WithEvents _btnDeleteSymbol As RenlevoControls.ButtonNC
    Friend WithEvents _btnDeleteComment As RenlevoControls.ButtonNC
    Friend WithEvents _listBoxDrawOrder As RenlevoControls.ListBoxNC
End Class
End Namespace
