Namespace ZENDEZO
Partial Public NotInheritable Class HistogramFrm
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    Friend WithEvents checkTLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents headingUnderline52 As RenlevoControls.HeadingUnderline
    Friend WithEvents panel9 As RenlevoControls.PanelNC
    Friend WithEvents panelNC76 As RenlevoControls.PanelNC
    Friend WithEvents spinTLabelWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents label187 As RenlevoControls.LabelNC
    Friend WithEvents spinTLabelLength As RenlevoControls.SpinBoxNC
    Friend WithEvents label178 As RenlevoControls.LabelNC
    Friend WithEvents labelNC40 As RenlevoControls.LabelNC
    Friend WithEvents dropDownTLabelWidthSource As RenlevoControls.ComboBoxNC
    Friend WithEvents headingUnderline56 As RenlevoControls.HeadingUnderline
    Friend WithEvents panel10 As RenlevoControls.PanelNC
    Friend WithEvents label191 As RenlevoControls.LabelNC
    Friend WithEvents dropDownTLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents btnTLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents headingUnderline57 As RenlevoControls.HeadingUnderline
    Friend WithEvents tabPage17 As System.Windows.Forms.TabPage
    Friend WithEvents panelNC78 As RenlevoControls.PanelNC
    Friend WithEvents panelNC79 As RenlevoControls.PanelNC
    Friend WithEvents listBoxLegendExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents panelNC81 As RenlevoControls.PanelNC
    Friend WithEvents panelNC118 As RenlevoControls.PanelNC
    Friend WithEvents btnLegendTitleLayoutValue As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendTitleFontValue As RenlevoControls.ButtonNC
    Friend WithEvents textBoxLegendTitleValue As RenlevoControls.TextBoxNC
    Friend WithEvents checkLegendTitleValue As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC143 As RenlevoControls.PanelNC
    Friend WithEvents spinVLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents checkLegendVSpaceValue As RenlevoControls.CheckBoxNC
    Friend WithEvents checkLegendNewColValue As RenlevoControls.CheckBoxNC
    Friend WithEvents textBoxValueLineLabel As RenlevoControls.TextBoxNC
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
#End Region

End Class
End Namespace
