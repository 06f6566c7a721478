Namespace ZENDEZO
Partial Class ScatterPlotErrorFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnVLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents headingUnderline60 As RenlevoControls.HeadingUnderline
    Friend WithEvents panel16 As RenlevoControls.PanelNC
    Friend WithEvents label208 As RenlevoControls.LabelNC
    Friend WithEvents dropDownSLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents btnSLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents btnSLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents headingUnderline63 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNC79 As RenlevoControls.PanelNC
    Friend WithEvents panelNC81 As RenlevoControls.PanelNC
    Friend WithEvents panelNC83 As RenlevoControls.PanelNC
    Friend WithEvents spinVLabelLengthI As RenlevoControls.SpinBoxNC
    Friend WithEvents panelNC93 As RenlevoControls.PanelNC
    Friend WithEvents spinVLabelWidthI As RenlevoControls.SpinBoxNC
    Friend WithEvents panelNC94 As RenlevoControls.PanelNC
    Friend WithEvents btnVLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents panelNC95 As RenlevoControls.PanelNC
    Friend WithEvents btnVLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents label186 As RenlevoControls.LabelNC
    Friend WithEvents checkVLabCustomLength As RenlevoControls.CheckBoxNC
    Friend WithEvents checkVLabCustomWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents checkVLabCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents checkVLabCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents headingUnderline58 As RenlevoControls.HeadingUnderline
    Friend WithEvents panel11 As RenlevoControls.PanelNC
    Friend WithEvents panelNC96 As RenlevoControls.PanelNC
    Friend WithEvents spinVLabelWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents label192 As RenlevoControls.LabelNC
    Friend WithEvents spinVLabelLength As RenlevoControls.SpinBoxNC
    Friend WithEvents label193 As RenlevoControls.LabelNC
    Friend WithEvents labelNC54 As RenlevoControls.LabelNC
    Friend WithEvents dropDownVLabelWidthSource As RenlevoControls.ComboBoxNC
    Friend WithEvents headingUnderline59 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNC98 As RenlevoControls.PanelNC
    Friend WithEvents panelNC99 As RenlevoControls.PanelNC
    Friend WithEvents panelNC102 As RenlevoControls.PanelNC
    Friend WithEvents btnSLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents panelNC119 As RenlevoControls.PanelNC
    Friend WithEvents btnSLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents label205 As RenlevoControls.LabelNC
    Friend WithEvents checkSLabCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents checkSLabCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents headingUnderline62 As RenlevoControls.HeadingUnderline
    Friend WithEvents panel14 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline61 As RenlevoControls.HeadingUnderline
    Friend WithEvents textBoxValueLineLabel As RenlevoControls.TextBoxNC
    Friend WithEvents textBoxRefSymbolLabel As RenlevoControls.TextBoxNC
    Friend WithEvents checkShowByGroups As RenlevoControls.CheckBoxNC
    Friend WithEvents radio25 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio24 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio23 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio22 As RenlevoControls.RadioButtonNC
    Friend WithEvents checkLegendSymbolDisplay As RenlevoControls.CheckBoxNC
    Friend WithEvents spinLegendSpacingAfter As RenlevoControls.SpinBoxNC
End Class
End Namespace
