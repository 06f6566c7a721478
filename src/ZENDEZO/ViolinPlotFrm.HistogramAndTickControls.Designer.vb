Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _btnHistoBorder As RenlevoControls.ButtonNC
    Friend WithEvents _checkHistoFill As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkHistoBorder As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelHistogramWidth As RenlevoControls.PanelNC
    Friend WithEvents _spinHistogramWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents _labelHistogramWidth As RenlevoControls.LabelNC
    Friend WithEvents _checkNc16 As RenlevoControls.CheckBoxNC
    Friend WithEvents _labelNc242 As RenlevoControls.LabelNC
    Friend WithEvents _spinBinCount As RenlevoControls.SpinBoxNC
    Friend WithEvents _textBinNumMin As RenlevoControls.TextBoxNC
    Friend WithEvents _textBinNumMax As RenlevoControls.TextBoxNC
    Friend WithEvents _dropDownBinIntervalType As RenlevoControls.ComboBoxNC
    Friend WithEvents _textBinIntMin As RenlevoControls.TextBoxNC
    Friend WithEvents _comboBinInterval As RenlevoControls.ComboBoxNC
    Friend WithEvents _radioBinAuto As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioBinInterval As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioBinCount As RenlevoControls.RadioButtonNC
    Friend WithEvents _spinMaxUniques As RenlevoControls.SpinBoxNC
    Friend WithEvents _comboHistoShape As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnBottomMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents _btnTopMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents _checkTickLabelsBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkMajorTicksTop As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnLayoutGrpTickLabelUpper As RenlevoControls.ButtonNC
    Friend WithEvents _btnTopRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents _checkMajorTicksBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnLayoutGrpTickLabelLower As RenlevoControls.ButtonNC
    Friend WithEvents _btnBottomRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents _checkTickLabelsTop As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnLeftMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents _btnRightMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents _btnNumberMinorTicksY As RenlevoControls.ButtonNC
    Friend WithEvents _checkMinorTicksRight As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkMinorTicksLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnLeftMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents _btnRightMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents _btnNumberMajorTicksY As RenlevoControls.ButtonNC
End Class
End Namespace
