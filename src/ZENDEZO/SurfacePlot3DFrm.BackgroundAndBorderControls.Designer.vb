Namespace ZENDEZO
Partial NotInheritable Class SurfacePlot3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents legendMarginRightSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents legendMarginLeftSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents legendMarginBottomSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents legMargInBottomSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents legMargInRightSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents legMargInTopSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents legMargInLeftSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents legMargInBetweenColumnsSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents legendMargSymTextSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents glabelFontButton As RenlevoControls.ButtonNC
    Friend WithEvents interiorFillSplitButton As RenlevoControls.SplitButton
    Friend WithEvents interiorTransparencySpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents interiorFillCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents backgroundFrameSplitButton As RenlevoControls.SplitButton
    Friend WithEvents bgTransparencySpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents backgroundFillSplitButton As RenlevoControls.SplitButton
    Friend WithEvents backgroundFillCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents backgroundFrameCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents dataHeightSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents dataWidthSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents borderRightSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents borderLeftSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents borderBottomSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents borderTopSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents exZIntsOnlyCheckBox As RenlevoControls.CheckBoxNC
End Class
End Namespace
