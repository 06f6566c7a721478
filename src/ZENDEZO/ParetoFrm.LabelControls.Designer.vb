Namespace ZENDEZO
Partial Class ParetoFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents panel2 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline38 As RenlevoControls.HeadingUnderline
    Friend WithEvents btnGLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents checkGLabelCustomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents checkGLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents checkGLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents panel5 As RenlevoControls.PanelNC
    Friend WithEvents label179 As RenlevoControls.LabelNC
    Friend WithEvents label180 As RenlevoControls.LabelNC
    Friend WithEvents spinGLabelSymbolSize As RenlevoControls.SpinBoxNC
    Friend WithEvents headingUnderline39 As RenlevoControls.HeadingUnderline
    Friend WithEvents label173 As RenlevoControls.LabelNC
    Friend WithEvents dropDownGLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents tabPage17 As System.Windows.Forms.TabPage
    Friend WithEvents panelNc78 As RenlevoControls.PanelNC
    Friend WithEvents tabPage18 As System.Windows.Forms.TabPage
    Friend WithEvents panelNc82 As RenlevoControls.PanelNC
    Friend WithEvents panelNc92 As RenlevoControls.PanelNC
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
    Friend WithEvents panelNc79 As RenlevoControls.PanelNC
    Friend WithEvents panelNc81 As RenlevoControls.PanelNC
    Friend WithEvents spinVLabelLengthI As RenlevoControls.SpinBoxNC
    Friend WithEvents spinVLabelWidthI As RenlevoControls.SpinBoxNC
    Friend WithEvents btnVLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents btnVLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents label186 As RenlevoControls.LabelNC
    Friend WithEvents checkVLabCustomLength As RenlevoControls.CheckBoxNC
    Friend WithEvents checkVLabCustomWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents checkVLabCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents checkVLabCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents headingUnderline58 As RenlevoControls.HeadingUnderline
    Friend WithEvents panel11 As RenlevoControls.PanelNC
    Friend WithEvents panelNc96 As RenlevoControls.PanelNC
    Friend WithEvents spinVLabelWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents label192 As RenlevoControls.LabelNC
    Friend WithEvents spinVLabelLength As RenlevoControls.SpinBoxNC
    Friend WithEvents label193 As RenlevoControls.LabelNC
    Friend WithEvents labelNc54 As RenlevoControls.LabelNC
    Friend WithEvents dropDownVLabelWidthSource As RenlevoControls.ComboBoxNC
    Friend WithEvents headingUnderline59 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc98 As RenlevoControls.PanelNC
    Friend WithEvents panelNc99 As RenlevoControls.PanelNC
    Friend WithEvents btnSLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents btnSLabelFontI As RenlevoControls.ButtonNC
End Class
End Namespace
