Namespace ZENDEZO
Partial Class DemingRegPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnDataTicksRight As RenlevoControls.ButtonNC
    Friend WithEvents panelNc145 As RenlevoControls.PanelNC
    Friend WithEvents panelNc146 As RenlevoControls.PanelNC
    Friend WithEvents panelNc132 As RenlevoControls.PanelNC
    Friend WithEvents panelNc138 As RenlevoControls.PanelNC
    Friend WithEvents panelNc147 As RenlevoControls.PanelNC
    Friend WithEvents panelNc150 As RenlevoControls.PanelNC
    Friend WithEvents panelNc149 As RenlevoControls.PanelNC
    Friend WithEvents panelNc148 As RenlevoControls.PanelNC
    Friend WithEvents btnDataRefLinesBottom As RenlevoControls.ButtonNC
    Friend WithEvents btnDataRefLinesRight As RenlevoControls.ButtonNC
    Friend WithEvents btnDataRefLinesTop As RenlevoControls.ButtonNC
    Friend WithEvents btnDataRefLinesLeft As RenlevoControls.ButtonNC
    Friend WithEvents label9 As RenlevoControls.LabelNC
    Friend WithEvents panelNc55 As RenlevoControls.PanelNC
    Friend WithEvents btnDataBarsBottom As RenlevoControls.ButtonNC
    Friend WithEvents panelNc56 As RenlevoControls.PanelNC
    Friend WithEvents btnDataBarsTop As RenlevoControls.ButtonNC
    Friend WithEvents panelNc151 As RenlevoControls.PanelNC
    Friend WithEvents btnDataBarsLeft As RenlevoControls.ButtonNC
    Friend WithEvents panelNc152 As RenlevoControls.PanelNC
    Friend WithEvents btnDataBarsRight As RenlevoControls.ButtonNC
    Friend WithEvents label10 As RenlevoControls.LabelNC
    Friend WithEvents btnBoxPlotVert As RenlevoControls.ButtonNC
    Friend WithEvents btnBoxPlotHort As RenlevoControls.ButtonNC
    Friend WithEvents btnDotPlotHort As RenlevoControls.ButtonNC
    Friend WithEvents btnDotPlotVert As RenlevoControls.ButtonNC
    Friend WithEvents panel19 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline3 As RenlevoControls.HeadingUnderline
    Friend WithEvents btnHistoHort As RenlevoControls.ButtonNC
    Friend WithEvents checkHistoVert As RenlevoControls.CheckBoxNC
    Friend WithEvents checkHistoHort As RenlevoControls.CheckBoxNC
    Friend WithEvents btnHistoVert As RenlevoControls.ButtonNC
    Friend WithEvents panelNc12 As RenlevoControls.PanelNC
    Friend WithEvents panelNc6 As RenlevoControls.PanelNC
    Friend WithEvents panelNc58 As RenlevoControls.PanelNC
    Friend WithEvents panelNc57 As RenlevoControls.PanelNC
    Friend WithEvents panelNc60 As RenlevoControls.PanelNC
    Friend WithEvents panelNc59 As RenlevoControls.PanelNC
    Friend WithEvents panelNc155 As RenlevoControls.PanelNC
    Friend WithEvents btnDTraceHort As RenlevoControls.ButtonNC
    Friend WithEvents panelNc156 As RenlevoControls.PanelNC
    Friend WithEvents btnDTraceVert As RenlevoControls.ButtonNC
    Friend WithEvents checkDTraceVert As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDTraceHort As RenlevoControls.CheckBoxNC
    Friend WithEvents panel21 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline7 As RenlevoControls.HeadingUnderline
    Friend WithEvents btnOrderDownVert As RenlevoControls.ButtonNC
    Friend WithEvents btnOrderUpVert As RenlevoControls.ButtonNC
    Friend WithEvents listBoxBorderOrderVert As RenlevoControls.ListBoxNC
    Friend WithEvents labelNc37 As RenlevoControls.LabelNC
    Friend WithEvents labelNc39 As RenlevoControls.LabelNC
    Friend WithEvents btnOrderDownHort As RenlevoControls.ButtonNC
    Friend WithEvents btnOrderUpHort As RenlevoControls.ButtonNC
    Friend WithEvents listBoxBorderOrderHort As RenlevoControls.ListBoxNC
End Class
End Namespace
