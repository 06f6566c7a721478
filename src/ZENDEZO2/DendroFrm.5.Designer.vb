Namespace ZENDEZO
Partial NotInheritable Class DendroFrm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code"
    Friend WithEvents panel16 As RenlevoControls.PanelNC
    Friend WithEvents label208 As RenlevoControls.LabelNC
    Friend WithEvents dropDown_SLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents btn_SLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents btn_SLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents headingUnderline63 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNC79 As RenlevoControls.PanelNC
    Friend WithEvents panelNC81 As RenlevoControls.PanelNC
    Friend WithEvents panelNC83 As RenlevoControls.PanelNC
    Friend WithEvents spin_VLabelLengthI As RenlevoControls.SpinBoxNC
    Friend WithEvents panelNC93 As RenlevoControls.PanelNC
    Friend WithEvents spin_VLabelWidthI As RenlevoControls.SpinBoxNC
    Friend WithEvents panelNC94 As RenlevoControls.PanelNC
    Friend WithEvents btn_VLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents panelNC95 As RenlevoControls.PanelNC
    Friend WithEvents btn_VLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents label186 As RenlevoControls.LabelNC
    Friend WithEvents check_VLabCustomLength As RenlevoControls.CheckBoxNC
    Friend WithEvents check_VLabCustomWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents check_VLabCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents check_VLabCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents headingUnderline58 As RenlevoControls.HeadingUnderline
    Friend WithEvents panel11 As RenlevoControls.PanelNC
    Friend WithEvents panelNC96 As RenlevoControls.PanelNC
    Friend WithEvents spin_VLabelWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents label192 As RenlevoControls.LabelNC
    Friend WithEvents spin_VLabelLength As RenlevoControls.SpinBoxNC
    Friend WithEvents label193 As RenlevoControls.LabelNC
    Friend WithEvents labelNC54 As RenlevoControls.LabelNC
    Friend WithEvents dropDown_VLabelWidthSource As RenlevoControls.ComboBoxNC
    Friend WithEvents headingUnderline59 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNC98 As RenlevoControls.PanelNC
    Friend WithEvents panelNC99 As RenlevoControls.PanelNC
    Friend WithEvents panelNC102 As RenlevoControls.PanelNC
    Friend WithEvents btn_SLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents panelNc119 As RenlevoControls.PanelNC
    Friend WithEvents btn_SLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents label205 As RenlevoControls.LabelNC
    Friend WithEvents check_SLabCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents check_SLabCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents headingUnderline62 As RenlevoControls.HeadingUnderline
    Friend WithEvents panel14 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline61 As RenlevoControls.HeadingUnderline
    Friend WithEvents textBox_ValueLineLabel As RenlevoControls.TextBoxNC
    Friend WithEvents textBox_RefSymbolLabel As RenlevoControls.TextBoxNC
    Friend WithEvents radio_25 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio_24 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio_23 As RenlevoControls.RadioButtonNC
    Friend WithEvents radio_22 As RenlevoControls.RadioButtonNC
    Friend WithEvents check_LegendSymbolDisplay As RenlevoControls.CheckBoxNC
    Friend WithEvents spin_LegendSpacingAfter As RenlevoControls.SpinBoxNC
    Friend WithEvents label216 As RenlevoControls.LabelNC
    Friend WithEvents spin_LegendSpacingBefore As RenlevoControls.SpinBoxNC
    Friend WithEvents label217 As RenlevoControls.LabelNC

#End Region 'Windows Form Designer generated code

End Class
End Namespace
