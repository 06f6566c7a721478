Namespace ZENDEZO
Partial Class BAPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents checkGLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents checkGLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents panel5 As RenlevoControls.PanelNC
    Friend WithEvents label179 As RenlevoControls.LabelNC
    Friend WithEvents label180 As RenlevoControls.LabelNC
    Friend WithEvents spinGLabelSymbolSize As RenlevoControls.SpinBoxNC
    Friend WithEvents headingUnderline39 As RenlevoControls.HeadingUnderline
    Friend WithEvents label173 As RenlevoControls.LabelNC
    Friend WithEvents dropDownGLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents panelNc75 As RenlevoControls.PanelNC
    Friend WithEvents panelNc13 As RenlevoControls.PanelNC
    Friend WithEvents checkTLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents headingUnderline52 As RenlevoControls.HeadingUnderline
    Friend WithEvents panel9 As RenlevoControls.PanelNC
    Friend WithEvents label187 As RenlevoControls.LabelNC
    Friend WithEvents headingUnderline56 As RenlevoControls.HeadingUnderline
    Friend WithEvents panel10 As RenlevoControls.PanelNC
    Friend WithEvents labelNc40 As RenlevoControls.LabelNC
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
    Friend WithEvents panelNc76 As RenlevoControls.PanelNC
    Friend WithEvents comboTrendLineLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents label185 As RenlevoControls.LabelNC
    Friend WithEvents tabPage17 As System.Windows.Forms.TabPage
    Friend WithEvents panelNc78 As RenlevoControls.PanelNC
    Friend WithEvents tabPage18 As System.Windows.Forms.TabPage
    Friend WithEvents panelNc82 As RenlevoControls.PanelNC
    Friend WithEvents panelNc86 As RenlevoControls.PanelNC
    Friend WithEvents panelNc85 As RenlevoControls.PanelNC
    Friend WithEvents panelNc84 As RenlevoControls.PanelNC
    Friend WithEvents panelNc90 As RenlevoControls.PanelNC
    Friend WithEvents panelNc89 As RenlevoControls.PanelNC
    Friend WithEvents panelNc88 As RenlevoControls.PanelNC
    Friend WithEvents panelNc87 As RenlevoControls.PanelNC
    Friend WithEvents panelNc91 As RenlevoControls.PanelNC
    Friend WithEvents panelNc92 As RenlevoControls.PanelNC
    Friend WithEvents panel13 As RenlevoControls.PanelNC
    Friend WithEvents label202 As RenlevoControls.LabelNC
    Friend WithEvents dropDownVLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents btnVLabelShift As RenlevoControls.ButtonNC
End Class
End Namespace
