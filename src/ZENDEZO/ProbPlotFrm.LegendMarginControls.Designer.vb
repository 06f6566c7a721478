Namespace ZENDEZO
Partial Class ProbPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _textBoxRefSymbolLabel As RenlevoControls.TextBoxNC
    Friend WithEvents _checkShowByGroups As RenlevoControls.CheckBoxNC
    Friend WithEvents _radio25 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio24 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio23 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio22 As RenlevoControls.RadioButtonNC
    Friend WithEvents _checkLegendSymbolDisplay As RenlevoControls.CheckBoxNC
    Friend WithEvents _spinLegendSpacingAfter As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegendSpacingBefore As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegendMarginRight As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegendMarginTop As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegendMarginBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInBetweenColumns As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInTop As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInRight As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents _dropDownLegendVertSpacingGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents _dropDownLegendUseSizeGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents _dropDownLegendDispSymGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents _checkGLabelCustomSize As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLegendNewColValue As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLegendNewColRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLegendShowGroups As RenlevoControls.CheckBoxNC
    Friend WithEvents _spinGLabelSymbolSize As RenlevoControls.SpinBoxNC
    Friend WithEvents _checkSLabelCustomSize As RenlevoControls.CheckBoxNC
    Friend WithEvents _dropDownLegendDispSymRefSym As RenlevoControls.ComboBoxNC
    Friend WithEvents _dropDownLegendUseSizeRefSym As RenlevoControls.ComboBoxNC
    Friend WithEvents _spinSLabelSymbolSize As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegendMargSymText As RenlevoControls.SpinBoxNC
End Class
End Namespace
