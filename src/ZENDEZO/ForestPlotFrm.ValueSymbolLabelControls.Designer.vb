Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class ForestPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnVLabelFont As ButtonNC
    Friend WithEvents headingUnderline60 As HeadingUnderline
    Friend WithEvents panel16 As PanelNC
    Friend WithEvents label208 As LabelNC
    Friend WithEvents comboSLabelColorSource As ComboBoxNC
    Friend WithEvents btnSLabelShift As ButtonNC
    Friend WithEvents btnSLabelFont As ButtonNC
    Friend WithEvents headingUnderline63 As HeadingUnderline
    Friend WithEvents panelNc79 As PanelNC
    Friend WithEvents panelNc81 As PanelNC
    Friend WithEvents panelNc83 As PanelNC
    Friend WithEvents spinVLabelLengthI As SpinBoxNC
    Friend WithEvents panelNc93 As PanelNC
    Friend WithEvents spinVLabelWidthI As SpinBoxNC
    Friend WithEvents panelNc94 As PanelNC
    Friend WithEvents btnVLabelShiftI As ButtonNC
    Friend WithEvents panelNc95 As PanelNC
    Friend WithEvents btnVLabelFontI As ButtonNC
    Friend WithEvents label186 As LabelNC
    Friend WithEvents checkVLabCustomLength As CheckBoxNC
    Friend WithEvents checkVLabCustomWidth As CheckBoxNC
    Friend WithEvents checkVLabCustomLayout As CheckBoxNC
    Friend WithEvents checkVLabCustomFont As CheckBoxNC
    Friend WithEvents headingUnderline58 As HeadingUnderline
    Friend WithEvents panel11 As PanelNC
    Friend WithEvents panelNc96 As PanelNC
    Friend WithEvents spinVLabelWidth As SpinBoxNC
    Friend WithEvents label192 As LabelNC
    Friend WithEvents spinVLabelLength As SpinBoxNC
    Friend WithEvents label193 As LabelNC
    Friend WithEvents labelNc54 As LabelNC
    Friend WithEvents comboVLabelWidthSource As ComboBoxNC
    Friend WithEvents headingUnderline59 As HeadingUnderline
    Friend WithEvents panelNc98 As PanelNC
    Friend WithEvents panelNc99 As PanelNC
    Friend WithEvents panelNc102 As PanelNC
    Friend WithEvents btnSLabelShiftI As ButtonNC
    Friend WithEvents panelNc119 As PanelNC
    Friend WithEvents btnSLabelFontI As ButtonNC
    Friend WithEvents label205 As LabelNC
    Friend WithEvents checkSLabCustomLayout As CheckBoxNC
    Friend WithEvents checkSLabCustomFont As CheckBoxNC
    Friend WithEvents headingUnderline62 As HeadingUnderline
    Friend WithEvents panel14 As PanelNC
    Friend WithEvents headingUnderline61 As HeadingUnderline
    Friend WithEvents textBoxValueLineLabel As TextBoxNC
    Friend WithEvents textBoxRefSymbolLabel As TextBoxNC
    Friend WithEvents radio25 As RadioButtonNC
    Friend WithEvents radio24 As RadioButtonNC
    Friend WithEvents radio23 As RadioButtonNC
    Friend WithEvents radio22 As RadioButtonNC
    Friend WithEvents checkLegendSymbolDisplay As CheckBoxNC
    Friend WithEvents spinLegendSpacingAfter As SpinBoxNC
    Friend WithEvents label216 As LabelNC
    Friend WithEvents spinLegendSpacingBefore As SpinBoxNC
End Class
End Namespace
