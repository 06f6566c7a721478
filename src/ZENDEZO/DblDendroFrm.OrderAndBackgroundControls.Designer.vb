Namespace ZENDEZO
Partial Class DblDendroFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents tabPage2Legacy As System.Windows.Forms.TabPage
    Friend WithEvents labelSubtitle As RenlevoControls.LabelNC
    Friend WithEvents tabPage7Legacy As System.Windows.Forms.TabPage
    Friend WithEvents btnExtendYAxis As RenlevoControls.ButtonNC
    Friend WithEvents btnExtendXAxis As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendEntryOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendEntryOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents listBoxLegendEntryOrder As RenlevoControls.ListBoxNC
    Friend WithEvents btnDeleteLine As RenlevoControls.ButtonNC
    Friend WithEvents btnDeleteSymbol As RenlevoControls.ButtonNC
    Friend WithEvents btnDeleteComment As RenlevoControls.ButtonNC
    Friend WithEvents btnPaintDown As RenlevoControls.ButtonNC
    Friend WithEvents btnPaintUp As RenlevoControls.ButtonNC
    Friend WithEvents listBoxDrawOrder As RenlevoControls.ListBoxNC
    Friend WithEvents btnPaintLast As RenlevoControls.ButtonNC
    Friend WithEvents btnPaintFirst As RenlevoControls.ButtonNC
    Friend WithEvents comboXAxisMax As RenlevoControls.ComboBoxNC
    Friend WithEvents comboYAxisMax As RenlevoControls.ComboBoxNC
    Friend WithEvents btnExNewData As RenlevoControls.ButtonNC
    Friend WithEvents checkBackgroundFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents btnBackgroundFrame As RenlevoControls.SplitButton
    Friend WithEvents checkBackgroundFill As RenlevoControls.CheckBoxNC
End Class
End Namespace
