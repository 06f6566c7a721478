Namespace ZENDEZO
Partial NotInheritable Class BarChart3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _panelNc10 As RenlevoControls.PanelNC
    Friend WithEvents _btnXBackMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents _btnXFrontMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents _headingUnderline12 As RenlevoControls.HeadingUnderline
    Friend WithEvents _checkXBackMajorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc35 As RenlevoControls.PanelNC
    Friend WithEvents _btnXBackRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents _btnXBackRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents _checkXBackTickLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkXFrontTickLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkXFrontMajorTicks As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc27 As RenlevoControls.PanelNC
    Friend WithEvents _btnXFrontRefLabShift As RenlevoControls.ButtonNC
    Friend WithEvents _btnXFrontRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents _labelNc9 As RenlevoControls.LabelNC
    Friend WithEvents _dropDownBarShape As RenlevoControls.ComboBoxNC
    Friend WithEvents _spinBarDepthPercent As RenlevoControls.SpinBoxNC
    Friend WithEvents _labelNc16 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc31 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc20 As RenlevoControls.LabelNC
    Friend WithEvents _panel12 As RenlevoControls.PanelNC
    Friend WithEvents _labelNc37 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc10 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc34 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc71 As RenlevoControls.LabelNC
    Friend WithEvents _spinBorderRight As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinBorderLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinBorderBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinBorderTop As RenlevoControls.SpinBoxNC
    Friend WithEvents _headingUnderline14 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panel1 As RenlevoControls.PanelNC
    Friend WithEvents _spinDataHeight As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinDataWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents _headingUnderline11 As RenlevoControls.HeadingUnderline
    Friend WithEvents _label150 As RenlevoControls.LabelNC
    Friend WithEvents _label149 As RenlevoControls.LabelNC
    Friend WithEvents _label14 As RenlevoControls.LabelNC
    Friend WithEvents _panelNc2 As RenlevoControls.PanelNC
    Friend WithEvents _checkUseCustomLightColor As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnCustomLightColor As RenlevoControls.SplitButton
    Friend WithEvents _headingUnderline68 As RenlevoControls.HeadingUnderline
    Friend WithEvents _labelNc79 As RenlevoControls.LabelNC
    Friend WithEvents _dropDownLightingScheme As RenlevoControls.ComboBoxNC
    Friend WithEvents _panelNc70 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc80 As RenlevoControls.PanelNC
    Friend WithEvents _labelNc33 As RenlevoControls.LabelNC
    Friend WithEvents _btnInteriorFill As RenlevoControls.SplitButton
    Friend WithEvents _spinIntTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents _checkInteriorFill As RenlevoControls.CheckBoxNC
    Friend WithEvents _headingUnderline30 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panel4 As RenlevoControls.PanelNC
    Friend WithEvents _btnBackgroundFrame As RenlevoControls.SplitButton
    Friend WithEvents _panelNc71 As RenlevoControls.PanelNC
    Friend WithEvents _spinBGTransparency As RenlevoControls.SpinBoxNC
End Class
End Namespace
