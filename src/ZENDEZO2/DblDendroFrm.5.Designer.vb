Namespace ZENDEZO
Partial Class DblDendroFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents panelNc45 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline21 As RenlevoControls.HeadingUnderline
    Friend WithEvents tabPage2Legacy As System.Windows.Forms.TabPage
    Friend WithEvents label22 As RenlevoControls.LabelNC
    Friend WithEvents labelSubtitle As RenlevoControls.LabelNC
    Friend WithEvents label42 As RenlevoControls.LabelNC
    Friend WithEvents label24 As RenlevoControls.LabelNC
    Friend WithEvents label23 As RenlevoControls.LabelNC
    Friend WithEvents tabPage7Legacy As System.Windows.Forms.TabPage
    Friend WithEvents label104 As RenlevoControls.LabelNC
    Friend WithEvents btnExtendYAxis As RenlevoControls.ButtonNC
    Friend WithEvents btnExtendXAxis As RenlevoControls.ButtonNC
    Friend WithEvents panelNc4 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline2 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelNc13 As RenlevoControls.LabelNC
    Friend WithEvents labelNc15 As RenlevoControls.LabelNC
    Friend WithEvents labelNc17 As RenlevoControls.LabelNC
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
    Friend WithEvents comboYAxisMax As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc23 As RenlevoControls.LabelNC
    Friend WithEvents labelNc22 As RenlevoControls.LabelNC
    Friend WithEvents labelNc24 As RenlevoControls.LabelNC
    Friend WithEvents labelNc27 As RenlevoControls.LabelNC
    Friend WithEvents labelNc25 As RenlevoControls.LabelNC
    Friend WithEvents headingUnderline6 As RenlevoControls.HeadingUnderline
    Friend WithEvents btnExNewData As RenlevoControls.ButtonNC
    Friend WithEvents panelNc67 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline10 As RenlevoControls.HeadingUnderline
    Friend WithEvents checkBackgroundFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc68 As RenlevoControls.PanelNC
    Friend WithEvents btnBackgroundFrame As RenlevoControls.SplitButton
    Friend WithEvents panelNc70 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline30 As RenlevoControls.HeadingUnderline
    Friend WithEvents checkBackgroundFill As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc80 As RenlevoControls.PanelNC
    Friend WithEvents labelNc33 As RenlevoControls.LabelNC
End Class
End Namespace
