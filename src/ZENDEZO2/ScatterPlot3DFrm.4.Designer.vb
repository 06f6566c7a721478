Namespace ZENDEZO
Partial Class ScatterPlot3DFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents checkLegendTitleRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents btnDataTicksBottom As RenlevoControls.ButtonNC
    Friend WithEvents btnDataTicksRight As RenlevoControls.ButtonNC
    Friend WithEvents btnDataRefLinesBottom As RenlevoControls.ButtonNC
    Friend WithEvents btnDataRefLinesRight As RenlevoControls.ButtonNC
    Friend WithEvents btnDataRefLinesTop As RenlevoControls.ButtonNC
    Friend WithEvents btnDataRefLinesLeft As RenlevoControls.ButtonNC
    Friend WithEvents label9 As RenlevoControls.LabelNC
    Friend WithEvents btnDataBarsBottom As RenlevoControls.ButtonNC
    Friend WithEvents btnDataBarsTop As RenlevoControls.ButtonNC
    Friend WithEvents btnDataBarsLeft As RenlevoControls.ButtonNC
    Friend WithEvents btnDataBarsRight As RenlevoControls.ButtonNC
    Friend WithEvents label10 As RenlevoControls.LabelNC
    Friend WithEvents checkShowSymbols As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc159 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline8 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelNc4 As RenlevoControls.LabelNC
    Friend WithEvents labelNc5 As RenlevoControls.LabelNC
    Friend WithEvents labelNc7 As RenlevoControls.LabelNC
    Friend WithEvents labelNc8 As RenlevoControls.LabelNC
    Friend WithEvents labelNc12 As RenlevoControls.LabelNC
    Friend WithEvents labelNc26 As RenlevoControls.LabelNC
    Friend WithEvents labelNc42 As RenlevoControls.LabelNC
    Friend WithEvents labelNc45 As RenlevoControls.LabelNC
    Friend WithEvents labelNc56 As RenlevoControls.LabelNC
    Friend WithEvents tabControlNc2 As RenlevoControls.TabControlNC
    Friend WithEvents tabPage1Item As System.Windows.Forms.TabPage
    Friend WithEvents panelNc45 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline21 As RenlevoControls.HeadingUnderline
    Friend WithEvents tabPage2Item As System.Windows.Forms.TabPage
    Friend WithEvents tabPage7Item As System.Windows.Forms.TabPage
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
    Friend WithEvents btnNc15 As RenlevoControls.ButtonNC
    Friend WithEvents dropDownScaleX As RenlevoControls.ComboBoxNC
    Friend WithEvents panelNc41 As RenlevoControls.PanelNC
    Friend WithEvents label50 As RenlevoControls.LabelNC
    Friend WithEvents dropDownLogBaseX As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownLogFormatX As RenlevoControls.ComboBoxNC
    Friend WithEvents label153 As RenlevoControls.LabelNC
    Friend WithEvents labelNc18 As RenlevoControls.LabelNC
    Friend WithEvents panelNc18 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline4 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc20 As RenlevoControls.PanelNC
End Class
End Namespace
