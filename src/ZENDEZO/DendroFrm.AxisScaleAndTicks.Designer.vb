Namespace ZENDEZO
Partial Class DendroFrm
	Inherits System.Windows.Forms.Form

	Friend WithEvents label22 As RenlevoControls.LabelNC
	Friend WithEvents label43 As RenlevoControls.LabelNC
	Friend WithEvents label42 As RenlevoControls.LabelNC
	Friend WithEvents label24 As RenlevoControls.LabelNC
	Friend WithEvents label23 As RenlevoControls.LabelNC
	Friend WithEvents tabPage7 As System.Windows.Forms.TabPage
	Friend WithEvents label104 As RenlevoControls.LabelNC
	Friend WithEvents btn_NumberMajorTicksY As RenlevoControls.ButtonNC
	Friend WithEvents btn_ExtendYAxis As RenlevoControls.ButtonNC
	Friend WithEvents btn_ExtendXAxis As RenlevoControls.ButtonNC
	Friend WithEvents panelNC4 As RenlevoControls.PanelNC
	Friend WithEvents headingUnderline2 As RenlevoControls.HeadingUnderline
	Friend WithEvents labelNC13 As RenlevoControls.LabelNC
	Friend WithEvents labelNC15 As RenlevoControls.LabelNC
	Friend WithEvents labelNC1 As RenlevoControls.LabelNC
	Friend WithEvents labelNC9 As RenlevoControls.LabelNC
	Friend WithEvents panelNC20 As RenlevoControls.PanelNC
	Friend WithEvents headingUnderline18 As RenlevoControls.HeadingUnderline
	Friend WithEvents labelNC17 As RenlevoControls.LabelNC
	Friend WithEvents dropDown_ScaleY As RenlevoControls.ComboBoxNC
	Friend WithEvents panelNC29 As RenlevoControls.PanelNC
	Friend WithEvents label47 As RenlevoControls.LabelNC
	Friend WithEvents dropDown_LogBaseY As RenlevoControls.ComboBoxNC
	Friend WithEvents dropDown_LogFormatY As RenlevoControls.ComboBoxNC
	Friend WithEvents label51 As RenlevoControls.LabelNC
	Friend WithEvents labelNC19 As RenlevoControls.LabelNC
	Friend WithEvents labelNC20 As RenlevoControls.LabelNC
	Friend WithEvents labelNC21 As RenlevoControls.LabelNC
	Friend WithEvents panelNC43 As RenlevoControls.PanelNC
	Friend WithEvents btn_NumberMinorTicksY As RenlevoControls.ButtonNC
	Friend WithEvents headingUnderline20 As RenlevoControls.HeadingUnderline
	Friend WithEvents btn_LegendOrderDown As RenlevoControls.ButtonNC
	Friend WithEvents btn_LegendOrderUp As RenlevoControls.ButtonNC
	Friend WithEvents label107 As RenlevoControls.LabelNC
	Friend WithEvents btn_LegendEntryOrderDown As RenlevoControls.ButtonNC
	Friend WithEvents btn_LegendEntryOrderUp As RenlevoControls.ButtonNC
	Friend WithEvents listBox_LegendEntryOrder As RenlevoControls.ListBoxNC
	Friend WithEvents btn_DeleteLine As RenlevoControls.ButtonNC
	Friend WithEvents btn_DeleteSymbol As RenlevoControls.ButtonNC
	Friend WithEvents btn_DeleteComment As RenlevoControls.ButtonNC
	Friend WithEvents panelNC66 As RenlevoControls.PanelNC
	Friend WithEvents btn_PaintDown As RenlevoControls.ButtonNC
	Friend WithEvents btn_PaintUp As RenlevoControls.ButtonNC
	Friend WithEvents listBox_DrawOrder As RenlevoControls.ListBoxNC
	Friend WithEvents label111 As RenlevoControls.LabelNC
	Friend WithEvents headingLine4 As RenlevoControls.HeadingLine
	Friend WithEvents btn_PaintLast As RenlevoControls.ButtonNC
	Friend WithEvents btn_PaintFirst As RenlevoControls.ButtonNC
	Friend WithEvents label108 As RenlevoControls.LabelNC
	Friend WithEvents combo_XAxisMax As RenlevoControls.ComboBoxNC
	Friend WithEvents combo_XAxisMin As RenlevoControls.ComboBoxNC
	Friend WithEvents combo_YAxisMax As RenlevoControls.ComboBoxNC
	Friend WithEvents combo_YAxisMin As RenlevoControls.ComboBoxNC
	Friend WithEvents combo_XLineMax As RenlevoControls.ComboBoxNC
	Friend WithEvents combo_XLineMin As RenlevoControls.ComboBoxNC
End Class
End Namespace
