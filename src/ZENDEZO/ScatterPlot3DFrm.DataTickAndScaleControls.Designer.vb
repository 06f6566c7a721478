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
    Friend WithEvents btnDataBarsBottom As RenlevoControls.ButtonNC
    Friend WithEvents btnDataBarsTop As RenlevoControls.ButtonNC
    Friend WithEvents btnDataBarsLeft As RenlevoControls.ButtonNC
    Friend WithEvents btnDataBarsRight As RenlevoControls.ButtonNC
    Friend WithEvents checkShowSymbols As RenlevoControls.CheckBoxNC
    Friend WithEvents tabPage1Item As System.Windows.Forms.TabPage
    Friend WithEvents tabPage2Item As System.Windows.Forms.TabPage
    Friend WithEvents tabPage7Item As System.Windows.Forms.TabPage
    Friend WithEvents btnNumberMajorTicksX As RenlevoControls.ButtonNC
    Friend WithEvents btnNumberMajorTicksY As RenlevoControls.ButtonNC
    Friend WithEvents btnExtendYAxis As RenlevoControls.ButtonNC
    Friend WithEvents btnExtendXAxis As RenlevoControls.ButtonNC
    Friend WithEvents btnNc15 As RenlevoControls.ButtonNC
    Friend WithEvents dropDownScaleX As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownLogBaseX As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownLogFormatX As RenlevoControls.ComboBoxNC
End Class
End Namespace
