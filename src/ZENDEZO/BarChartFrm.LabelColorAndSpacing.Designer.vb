Namespace ZENDEZO
Partial Class BarChartFrm
  Inherits System.Windows.Forms.Form

  Friend WithEvents panel5 As RenlevoControls.PanelNC
  Friend WithEvents label179 As RenlevoControls.LabelNC
  Friend WithEvents label180 As RenlevoControls.LabelNC
  Friend WithEvents spinGLabelSymbolSize As RenlevoControls.SpinBoxNC
  Friend WithEvents headingUnderline39 As RenlevoControls.HeadingUnderline
  Friend WithEvents label173 As RenlevoControls.LabelNC
  Friend WithEvents dropDownGLabelColorSource As RenlevoControls.ComboBoxNC
  Friend WithEvents tabPage17Host As System.Windows.Forms.TabPage
  Friend WithEvents panelNc78 As RenlevoControls.PanelNC
  Friend WithEvents tabPage18Host As System.Windows.Forms.TabPage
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
  Friend WithEvents panel14 As RenlevoControls.PanelNC
  Friend WithEvents headingUnderline61 As RenlevoControls.HeadingUnderline
  Friend WithEvents radio25 As RenlevoControls.RadioButtonNC
  Friend WithEvents radio24 As RenlevoControls.RadioButtonNC
  Friend WithEvents radio23 As RenlevoControls.RadioButtonNC
  Friend WithEvents radio22 As RenlevoControls.RadioButtonNC
  Friend WithEvents checkLegendSymbolDisplay As RenlevoControls.CheckBoxNC
  Friend WithEvents spinLegendSpacingAfter As RenlevoControls.SpinBoxNC
  Friend WithEvents label216 As RenlevoControls.LabelNC
  Friend WithEvents spinLegendSpacingBefore As RenlevoControls.SpinBoxNC
  Friend WithEvents label217 As RenlevoControls.LabelNC
  Friend WithEvents panelNc134 As RenlevoControls.PanelNC
  Friend WithEvents headingUnderline65 As RenlevoControls.HeadingUnderline
  Friend WithEvents panelNc133 As RenlevoControls.PanelNC
  Friend WithEvents headingUnderline64 As RenlevoControls.HeadingUnderline
  Friend WithEvents label218 As RenlevoControls.LabelNC
  Friend WithEvents spinLegendMarginRight As RenlevoControls.SpinBoxNC
  Friend WithEvents label219 As RenlevoControls.LabelNC
  Friend WithEvents label220 As RenlevoControls.LabelNC
  Friend WithEvents spinLegendMarginTop As RenlevoControls.SpinBoxNC
End Class
End Namespace
