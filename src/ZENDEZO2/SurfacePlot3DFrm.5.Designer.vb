Namespace ZENDEZO
Partial NotInheritable Class SurfacePlot3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents label220 As RenlevoControls.LabelNC
    Friend WithEvents legendMarginRightSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents legendMarginLeftSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents legendMarginBottomSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents label219 As RenlevoControls.LabelNC
    Friend WithEvents label43 As RenlevoControls.LabelNC
    Friend WithEvents label42 As RenlevoControls.LabelNC
    Friend WithEvents label24 As RenlevoControls.LabelNC
    Friend WithEvents label23 As RenlevoControls.LabelNC
    Friend WithEvents label22 As RenlevoControls.LabelNC
    Friend WithEvents legMargInBottomSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents legMargInRightSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents legMargInTopSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents legMargInLeftSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents legMargInBetweenColumnsSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents label229 As RenlevoControls.LabelNC
    Friend WithEvents legendMargSymTextSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents label203 As RenlevoControls.LabelNC
    Friend WithEvents labelNC28 As RenlevoControls.LabelNC
    Friend WithEvents glabelFontButton As RenlevoControls.ButtonNC
    Friend WithEvents panelNC70 As RenlevoControls.PanelNC
    Friend WithEvents panelNC80 As RenlevoControls.PanelNC
    Friend WithEvents labelNC113 As RenlevoControls.LabelNC
    Friend WithEvents interiorFillSplitButton As RenlevoControls.SplitButton
    Friend WithEvents interiorTransparencySpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents interiorFillCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents headingUnderline30 As RenlevoControls.HeadingUnderline
    Friend WithEvents panel4 As RenlevoControls.PanelNC
    Friend WithEvents backgroundFrameSplitButton As RenlevoControls.SplitButton
    Friend WithEvents panelNC71 As RenlevoControls.PanelNC
    Friend WithEvents bgTransparencySpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents label20 As RenlevoControls.LabelNC
    Friend WithEvents backgroundFillSplitButton As RenlevoControls.SplitButton
    Friend WithEvents backgroundFillCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents backgroundFrameCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents headingUnderline42 As RenlevoControls.HeadingUnderline
    Friend WithEvents panel1 As RenlevoControls.PanelNC
    Friend WithEvents dataHeightSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents dataWidthSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents headingUnderline11 As RenlevoControls.HeadingUnderline
    Friend WithEvents label150 As RenlevoControls.LabelNC
    Friend WithEvents label149 As RenlevoControls.LabelNC
    Friend WithEvents label14 As RenlevoControls.LabelNC
    Friend WithEvents panel12 As RenlevoControls.PanelNC
    Friend WithEvents labelNC37 As RenlevoControls.LabelNC
    Friend WithEvents labelNC39 As RenlevoControls.LabelNC
    Friend WithEvents labelNC64 As RenlevoControls.LabelNC
    Friend WithEvents labelNC71 As RenlevoControls.LabelNC
    Friend WithEvents borderRightSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents borderLeftSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents borderBottomSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents borderTopSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents headingUnderline14 As RenlevoControls.HeadingUnderline
    Friend WithEvents exZIntsOnlyCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents exZMinComboBox As RenlevoControls.ComboBoxNC
End Class
End Namespace
