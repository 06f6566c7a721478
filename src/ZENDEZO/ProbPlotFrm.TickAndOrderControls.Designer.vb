Namespace ZENDEZO
Partial Class ProbPlotFrm
	Inherits System.Windows.Forms.Form

	Friend WithEvents labelNc26 As RenlevoControls.LabelNC
	Friend WithEvents labelNc42 As RenlevoControls.LabelNC
	Friend WithEvents labelNc45 As RenlevoControls.LabelNC
	Friend WithEvents labelNc56 As RenlevoControls.LabelNC
	Friend WithEvents tabControlNc2 As RenlevoControls.TabControlNC
	Friend WithEvents tabPage1Alt As System.Windows.Forms.TabPage
	Friend WithEvents panelNc45 As RenlevoControls.PanelNC
	Friend WithEvents headingUnderline21 As RenlevoControls.HeadingUnderline
	Friend WithEvents tabPage2Alt As System.Windows.Forms.TabPage
	Friend WithEvents label22 As RenlevoControls.LabelNC
	Friend WithEvents label43 As RenlevoControls.LabelNC
	Friend WithEvents label42 As RenlevoControls.LabelNC
	Friend WithEvents label24 As RenlevoControls.LabelNC
	Friend WithEvents label23 As RenlevoControls.LabelNC
	Friend WithEvents tabPage7Alt As System.Windows.Forms.TabPage
	Friend WithEvents label104 As RenlevoControls.LabelNC
	Friend WithEvents btnNumberMajorTicksX As RenlevoControls.ButtonNC
	Friend WithEvents btnNumberMajorTicksY As RenlevoControls.ButtonNC
	Friend WithEvents btnExtendYAxis As RenlevoControls.ButtonNC
	Friend WithEvents btnExtendXAxis As RenlevoControls.ButtonNC
	Friend WithEvents panelNc4 As RenlevoControls.PanelNC
	Friend WithEvents headingUnderline2 As RenlevoControls.HeadingUnderline
	Friend WithEvents labelNc13 As RenlevoControls.LabelNC
	Friend WithEvents labelNc15 As RenlevoControls.LabelNC
	Friend WithEvents labelNc1 As RenlevoControls.LabelNC
	Friend WithEvents panelNc16 As RenlevoControls.PanelNC
	Friend WithEvents headingUnderline13 As RenlevoControls.HeadingUnderline
	Friend WithEvents labelNc9 As RenlevoControls.LabelNC
	Friend WithEvents btnNumberMinorTicksX As RenlevoControls.ButtonNC
	Friend WithEvents labelNc17 As RenlevoControls.LabelNC
	Friend WithEvents labelNc20 As RenlevoControls.LabelNC
	Friend WithEvents labelNc21 As RenlevoControls.LabelNC
	Friend WithEvents panelNc43 As RenlevoControls.PanelNC
	Friend WithEvents btnNumberMinorTicksY As RenlevoControls.ButtonNC
	Friend WithEvents headingUnderline20 As RenlevoControls.HeadingUnderline
	Friend WithEvents btnLegendOrderDown As RenlevoControls.ButtonNC
	Friend WithEvents btnLegendOrderUp As RenlevoControls.ButtonNC
	Friend WithEvents label107 As RenlevoControls.LabelNC
	Friend WithEvents btnLegendEntryOrderDown As RenlevoControls.ButtonNC
	Friend WithEvents btnLegendEntryOrderUp As RenlevoControls.ButtonNC
	Friend WithEvents listBoxLegendEntryOrder As RenlevoControls.ListBoxNC
	Friend WithEvents btnDeleteLine As RenlevoControls.ButtonNC
	Friend WithEvents btnDeleteSymbol As RenlevoControls.ButtonNC
	Friend WithEvents btnDeleteComment As RenlevoControls.ButtonNC
	Friend WithEvents panelNc66 As RenlevoControls.PanelNC
	Friend WithEvents btnPaintDown As RenlevoControls.ButtonNC
	Friend WithEvents btnPaintUp As RenlevoControls.ButtonNC
	Friend WithEvents listBoxDrawOrder As RenlevoControls.ListBoxNC
	Friend WithEvents label111 As RenlevoControls.LabelNC
	Friend WithEvents headingLine4 As RenlevoControls.HeadingLine
	Friend WithEvents btnPaintLast As RenlevoControls.ButtonNC
	Friend WithEvents btnPaintFirst As RenlevoControls.ButtonNC
	Friend WithEvents label108 As RenlevoControls.LabelNC
	Friend WithEvents comboXAxisMax As RenlevoControls.ComboBoxNC
	Friend WithEvents comboXAxisMin As RenlevoControls.ComboBoxNC
End Class
End Namespace
