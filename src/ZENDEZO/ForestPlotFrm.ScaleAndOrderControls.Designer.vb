Namespace ZENDEZO
Partial Class ForestPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents TabPage2Alt As System.Windows.Forms.TabPage
    Friend WithEvents Label22 As RenlevoControls.LabelNC
    Friend WithEvents Label43 As RenlevoControls.LabelNC
    Friend WithEvents Label42 As RenlevoControls.LabelNC
    Friend WithEvents Label24 As RenlevoControls.LabelNC
    Friend WithEvents Label23 As RenlevoControls.LabelNC
    Friend WithEvents TabPage7Alt As System.Windows.Forms.TabPage
    Friend WithEvents BtnNumberMajorTicksY As RenlevoControls.ButtonNC
    Friend WithEvents BtnExtendYAxis As RenlevoControls.ButtonNC
    Friend WithEvents BtnExtendXAxis As RenlevoControls.ButtonNC
    Friend WithEvents HeadingUnderline2 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNc13 As RenlevoControls.LabelNC
    Friend WithEvents LabelNc15 As RenlevoControls.LabelNC
    Friend WithEvents LabelNc1 As RenlevoControls.LabelNC
    Friend WithEvents LabelNc9 As RenlevoControls.LabelNC
    Friend WithEvents PanelNc20 As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderline18 As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNc17 As RenlevoControls.LabelNC
    Friend WithEvents ComboScaleY As RenlevoControls.ComboBoxNC
    Friend WithEvents Label47 As RenlevoControls.LabelNC
    Friend WithEvents ComboLogBaseY As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboLogFormatY As RenlevoControls.ComboBoxNC
    Friend WithEvents Label51 As RenlevoControls.LabelNC
    Friend WithEvents LabelNc19 As RenlevoControls.LabelNC
    Friend WithEvents LabelNc20 As RenlevoControls.LabelNC
    Friend WithEvents LabelNc21 As RenlevoControls.LabelNC
    Friend WithEvents PanelNc43 As RenlevoControls.PanelNC
    Friend WithEvents BtnNumberMinorTicksY As RenlevoControls.ButtonNC
    Friend WithEvents HeadingUnderline20 As RenlevoControls.HeadingUnderline
    Friend WithEvents BtnLegendOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents BtnLegendOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents Label107 As RenlevoControls.LabelNC
    Friend WithEvents BtnLegendEntryOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents BtnLegendEntryOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents ListBoxLegendEntryOrder As RenlevoControls.ListBoxNC
    Friend WithEvents BtnDeleteLine As RenlevoControls.ButtonNC
    Friend WithEvents BtnDeleteSymbol As RenlevoControls.ButtonNC
    Friend WithEvents BtnDeleteComment As RenlevoControls.ButtonNC
    Friend WithEvents PanelNc66 As RenlevoControls.PanelNC
    Friend WithEvents BtnPaintDown As RenlevoControls.ButtonNC
    Friend WithEvents BtnPaintUp As RenlevoControls.ButtonNC
    Friend WithEvents ListBoxDrawOrder As RenlevoControls.ListBoxNC
    Friend WithEvents Label111 As RenlevoControls.LabelNC
    Friend WithEvents HeadingLine4 As RenlevoControls.HeadingLine
    Friend WithEvents ShapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents BtnPaintLast As RenlevoControls.ButtonNC
    Friend WithEvents BtnPaintFirst As RenlevoControls.ButtonNC
    Friend WithEvents Label108 As RenlevoControls.LabelNC
    Friend WithEvents ComboYAxisMax As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboYAxisMin As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboXLineMax As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboXLineMin As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboYLineMax As RenlevoControls.ComboBoxNC
End Class
End Namespace
