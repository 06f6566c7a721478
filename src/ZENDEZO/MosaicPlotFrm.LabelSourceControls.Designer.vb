Namespace ZENDEZO
Partial Class MosaicPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents spinGLabelSymbolSize As RenlevoControls.SpinBoxNC
    Friend WithEvents dropDownGLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownVLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents btnVLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents btnVLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents dropDownSLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents btnSLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents btnSLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents spinVLabelWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents spinVLabelLength As RenlevoControls.SpinBoxNC
    Friend WithEvents dropDownVLabelWidthSource As RenlevoControls.ComboBoxNC
    Friend WithEvents radio25 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio24 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio23 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio22 As RenlevoControls.RadioButtonNC
    Friend WithEvents checkLegendSymbolDisplay As RenlevoControls.CheckBoxNC
    Friend WithEvents spinLegendSpacingAfter As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegendSpacingBefore As RenlevoControls.SpinBoxNC
    Friend WithEvents spinLegendMarginRight As RenlevoControls.SpinBoxNC
End Class
End Namespace
