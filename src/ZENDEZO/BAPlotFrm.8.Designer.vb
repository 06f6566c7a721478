Namespace ZENDEZO
Partial Class BAPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _btnVLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents _btnVLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents _headingUnderline60 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panel16 As RenlevoControls.PanelNC
    Friend WithEvents _label208 As RenlevoControls.LabelNC
    Friend WithEvents _dropDownSLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnSLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents _btnSLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents _headingUnderline63 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc79 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc81 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc83 As RenlevoControls.PanelNC
    Friend WithEvents _spinVLabelLengthI As RenlevoControls.SpinBoxNC
    Friend WithEvents _panelNc93 As RenlevoControls.PanelNC
    Friend WithEvents _spinVLabelWidthI As RenlevoControls.SpinBoxNC
    Friend WithEvents _panelNc94 As RenlevoControls.PanelNC
    Friend WithEvents _btnVLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents _panelNc95 As RenlevoControls.PanelNC
    Friend WithEvents _btnVLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents _label186 As RenlevoControls.LabelNC
    Friend WithEvents _checkVLabCustomLength As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkVLabCustomWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkVLabCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkVLabCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents _headingUnderline58 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panel11 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc96 As RenlevoControls.PanelNC
    Friend WithEvents _spinVLabelWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents _label192 As RenlevoControls.LabelNC
    Friend WithEvents _spinVLabelLength As RenlevoControls.SpinBoxNC
    Friend WithEvents _label193 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc54 As RenlevoControls.LabelNC
    Friend WithEvents _dropDownVLabelWidthSource As RenlevoControls.ComboBoxNC
    Friend WithEvents _headingUnderline59 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc98 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc99 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc102 As RenlevoControls.PanelNC
    Friend WithEvents _btnSLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents _panelNc119 As RenlevoControls.PanelNC
    Friend WithEvents _btnSLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents _label205 As RenlevoControls.LabelNC
    Friend WithEvents _checkSLabCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkSLabCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents _headingUnderline62 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panel14 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline61 As RenlevoControls.HeadingUnderline
    Friend WithEvents _textBoxValueLineLabel As RenlevoControls.TextBoxNC
    Friend WithEvents _textBoxRefSymbolLabel As RenlevoControls.TextBoxNC
    Friend WithEvents _checkShowByGroups As RenlevoControls.CheckBoxNC
    Friend WithEvents _radio25 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio24 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio23 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio22 As RenlevoControls.RadioButtonNC
    Friend WithEvents _checkLegendSymbolDisplay As RenlevoControls.CheckBoxNC
    Friend WithEvents _spinLegendSpacingAfter As RenlevoControls.SpinBoxNC
End Class
End Namespace
