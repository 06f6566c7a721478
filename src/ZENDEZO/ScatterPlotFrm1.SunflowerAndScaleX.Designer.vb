Namespace ZENDEZO
Partial Class ScatterPlotFrm1
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnOrderDownHort As RenlevoControls.ButtonNC
    Friend WithEvents btnOrderUpHort As RenlevoControls.ButtonNC
    Friend WithEvents listBoxBorderOrderHort As RenlevoControls.ListBoxNC
    Friend WithEvents btnPetalLine As RenlevoControls.SplitButton
    Friend WithEvents spinSunXBins As RenlevoControls.SpinBoxNC
    Friend WithEvents spinSunYBins As RenlevoControls.SpinBoxNC
    Friend WithEvents spinSunMaxPetals As RenlevoControls.SpinBoxNC
    Friend WithEvents spinSunZBins As RenlevoControls.SpinBoxNC
    Friend WithEvents checkShowSymbols As RenlevoControls.CheckBoxNC
    Friend WithEvents tabPage1Inner As System.Windows.Forms.TabPage
    Friend WithEvents tabPage2Inner As System.Windows.Forms.TabPage
    Friend WithEvents tabPage7Inner As System.Windows.Forms.TabPage
    Friend WithEvents btnNumberMajorTicksX As RenlevoControls.ButtonNC
    Friend WithEvents btnNumberMajorTicksY As RenlevoControls.ButtonNC
    Friend WithEvents btnExtendYAxis As RenlevoControls.ButtonNC
    Friend WithEvents btnExtendXAxis As RenlevoControls.ButtonNC
    Friend WithEvents btnNumberMinorTicksX As RenlevoControls.ButtonNC
    Friend WithEvents dropDownScaleX As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownLogBaseX As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownLogFormatX As RenlevoControls.ComboBoxNC
End Class
End Namespace
