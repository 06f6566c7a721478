Namespace ZENDEZO
Partial Class ProbPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _textBoxValueLineLabel As RenlevoControls.TextBoxNC
    Friend WithEvents _textBoxRefSymbolLabel As RenlevoControls.TextBoxNC
    Friend WithEvents _checkShowByGroups As RenlevoControls.CheckBoxNC
    Friend WithEvents _radio25 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio24 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio23 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio22 As RenlevoControls.RadioButtonNC
    Friend WithEvents _checkLegendSymbolDisplay As RenlevoControls.CheckBoxNC
    Friend WithEvents _spinLegendSpacingAfter As RenlevoControls.SpinBoxNC
    Friend WithEvents _label216 As RenlevoControls.LabelNC
    Friend WithEvents _spinLegendSpacingBefore As RenlevoControls.SpinBoxNC
    Friend WithEvents _label217 As RenlevoControls.LabelNC
    Friend WithEvents _panelNc134 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline65 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc133 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline64 As RenlevoControls.HeadingUnderline
    Friend WithEvents _label218 As RenlevoControls.LabelNC
    Friend WithEvents _spinLegendMarginRight As RenlevoControls.SpinBoxNC
    Friend WithEvents _label219 As RenlevoControls.LabelNC
    Friend WithEvents _label220 As RenlevoControls.LabelNC
    Friend WithEvents _spinLegendMarginTop As RenlevoControls.SpinBoxNC
    Friend WithEvents _panelNc136 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline67 As RenlevoControls.HeadingUnderline
    Friend WithEvents _spinLegendMarginBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents _label229 As RenlevoControls.LabelNC
    Friend WithEvents _spinLegMargInBetweenColumns As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInTop As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInRight As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents _dropDownLegendVertSpacingGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents _labelNc64 As RenlevoControls.LabelNC
    Friend WithEvents _dropDownLegendUseSizeGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents _labelNc41 As RenlevoControls.LabelNC
    Friend WithEvents _dropDownLegendDispSymGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents _labelNc65 As RenlevoControls.LabelNC
    Friend WithEvents _checkGLabelCustomSize As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc137 As RenlevoControls.PanelNC
    Friend WithEvents _checkLegendNewColValue As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLegendNewColRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLegendShowGroups As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc135 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc140 As RenlevoControls.PanelNC
    Friend WithEvents _spinGLabelSymbolSize As RenlevoControls.SpinBoxNC
    Friend WithEvents _label222 As RenlevoControls.LabelNC
    Friend WithEvents _checkSLabelCustomSize As RenlevoControls.CheckBoxNC
    Friend WithEvents _dropDownLegendDispSymRefSym As RenlevoControls.ComboBoxNC
    Friend WithEvents _labelNc66 As RenlevoControls.LabelNC
    Friend WithEvents _dropDownLegendUseSizeRefSym As RenlevoControls.ComboBoxNC
    Friend WithEvents _labelNc67 As RenlevoControls.LabelNC
    Friend WithEvents _label215 As RenlevoControls.LabelNC
    Friend WithEvents _label221 As RenlevoControls.LabelNC
    Friend WithEvents _spinSLabelSymbolSize As RenlevoControls.SpinBoxNC
    Friend WithEvents _label203 As RenlevoControls.LabelNC
    Friend WithEvents _spinLegendMargSymText As RenlevoControls.SpinBoxNC
End Class
End Namespace
