Namespace ZENDEZO
Partial Class DemingRegPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnDataRefLinesBottom As RenlevoControls.ButtonNC
    Friend WithEvents btnDataRefLinesRight As RenlevoControls.ButtonNC
    Friend WithEvents btnDataRefLinesTop As RenlevoControls.ButtonNC
    Friend WithEvents btnDataRefLinesLeft As RenlevoControls.ButtonNC
    Friend WithEvents btnDataBarsBottom As RenlevoControls.ButtonNC
    Friend WithEvents btnDataBarsTop As RenlevoControls.ButtonNC
    Friend WithEvents btnDataBarsLeft As RenlevoControls.ButtonNC
    Friend WithEvents btnDataBarsRight As RenlevoControls.ButtonNC
    Friend WithEvents btnBoxPlotVert As RenlevoControls.ButtonNC
    Friend WithEvents btnBoxPlotHort As RenlevoControls.ButtonNC
    Friend WithEvents btnDotPlotHort As RenlevoControls.ButtonNC
    Friend WithEvents btnDotPlotVert As RenlevoControls.ButtonNC
    Friend WithEvents btnHistoHort As RenlevoControls.ButtonNC
    Friend WithEvents checkHistoVert As RenlevoControls.CheckBoxNC
    Friend WithEvents checkHistoHort As RenlevoControls.CheckBoxNC
    Friend WithEvents btnHistoVert As RenlevoControls.ButtonNC
    Friend WithEvents btnDTraceHort As RenlevoControls.ButtonNC
    Friend WithEvents btnDTraceVert As RenlevoControls.ButtonNC
    Friend WithEvents checkDTraceVert As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDTraceHort As RenlevoControls.CheckBoxNC
    Friend WithEvents btnOrderDownVert As RenlevoControls.ButtonNC
    Friend WithEvents btnOrderUpVert As RenlevoControls.ButtonNC
    Friend WithEvents listBoxBorderOrderVert As RenlevoControls.ListBoxNC
    Friend WithEvents btnOrderDownHort As RenlevoControls.ButtonNC
    Friend WithEvents btnOrderUpHort As RenlevoControls.ButtonNC
    Friend WithEvents listBoxBorderOrderHort As RenlevoControls.ListBoxNC
End Class
End Namespace
