Namespace ZENDEZO
Partial Class CFPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents panel9 As RenlevoControls.PanelNC
    Friend WithEvents label187 As RenlevoControls.LabelNC
    Friend WithEvents headingUnderline56 As RenlevoControls.HeadingUnderline
    Friend WithEvents panel10 As RenlevoControls.PanelNC
    Friend WithEvents labelNC40 As RenlevoControls.LabelNC
    Friend WithEvents dropDownTLabelWidthSource As RenlevoControls.ComboBoxNC
    Friend WithEvents label191 As RenlevoControls.LabelNC
    Friend WithEvents dropDownTLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents btnTLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents btnTLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents headingUnderline57 As RenlevoControls.HeadingUnderline
    Friend WithEvents spinTLabelWidthI As RenlevoControls.SpinBoxNC
    Friend WithEvents btnTLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents btnTLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents spinTLabelLengthI As RenlevoControls.SpinBoxNC
    Friend WithEvents checkTLabelCustomLength As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTLabelCustomWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents spinTLabelLength As RenlevoControls.SpinBoxNC
    Friend WithEvents label178 As RenlevoControls.LabelNC
    Friend WithEvents spinTLabelWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents panelNC76 As RenlevoControls.PanelNC
    Friend WithEvents comboTrendLineLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents label185 As RenlevoControls.LabelNC
    Friend WithEvents tabPage17 As System.Windows.Forms.TabPage
    Friend WithEvents panelNC78 As RenlevoControls.PanelNC
    Friend WithEvents tabPage18 As System.Windows.Forms.TabPage
    Friend WithEvents panelNC82 As RenlevoControls.PanelNC
    Friend WithEvents panelNC86 As RenlevoControls.PanelNC
    Friend WithEvents panelNC85 As RenlevoControls.PanelNC
    Friend WithEvents panelNC84 As RenlevoControls.PanelNC
    Friend WithEvents panelNC90 As RenlevoControls.PanelNC
    Friend WithEvents panelNC89 As RenlevoControls.PanelNC
    Friend WithEvents panelNC88 As RenlevoControls.PanelNC
    Friend WithEvents panelNC87 As RenlevoControls.PanelNC
    Friend WithEvents panelNC91 As RenlevoControls.PanelNC
    Friend WithEvents panelNC92 As RenlevoControls.PanelNC
    Friend WithEvents panel13 As RenlevoControls.PanelNC
    Friend WithEvents label202 As RenlevoControls.LabelNC
    Friend WithEvents dropDownVLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents btnVLabelShift As RenlevoControls.ButtonNC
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

End Class
End Namespace
