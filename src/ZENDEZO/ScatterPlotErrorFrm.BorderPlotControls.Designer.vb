Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotErrorFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnLegendTitleFontRefSym As RenlevoControls.ButtonNC
    Friend WithEvents textBoxLegendTitleRefSym As RenlevoControls.TextBoxNC
    Friend WithEvents checkLegendTitleRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents btnDataTicksBottom As RenlevoControls.ButtonNC
    Friend WithEvents btnDataTicksRight As RenlevoControls.ButtonNC
    Friend WithEvents panelNC145 As RenlevoControls.PanelNC
    Friend WithEvents panelNC146 As RenlevoControls.PanelNC
    Friend WithEvents panelNC132 As RenlevoControls.PanelNC
    Friend WithEvents panelNC138 As RenlevoControls.PanelNC
    Friend WithEvents panelNC147 As RenlevoControls.PanelNC
    Friend WithEvents panelNC150 As RenlevoControls.PanelNC
    Friend WithEvents panelNC149 As RenlevoControls.PanelNC
    Friend WithEvents panelNC148 As RenlevoControls.PanelNC
    Friend WithEvents btnDataRefLinesBottom As RenlevoControls.ButtonNC
    Friend WithEvents btnDataRefLinesRight As RenlevoControls.ButtonNC
    Friend WithEvents btnDataRefLinesTop As RenlevoControls.ButtonNC
    Friend WithEvents btnDataRefLinesLeft As RenlevoControls.ButtonNC
    Friend WithEvents panelNC55 As RenlevoControls.PanelNC
    Friend WithEvents btnDataBarsBottom As RenlevoControls.ButtonNC
    Friend WithEvents panelNC56 As RenlevoControls.PanelNC
    Friend WithEvents btnDataBarsTop As RenlevoControls.ButtonNC
    Friend WithEvents panelNC151 As RenlevoControls.PanelNC
    Friend WithEvents btnDataBarsLeft As RenlevoControls.ButtonNC
    Friend WithEvents panelNC152 As RenlevoControls.PanelNC
    Friend WithEvents btnDataBarsRight As RenlevoControls.ButtonNC
    Friend WithEvents btnBoxPlotVert As RenlevoControls.ButtonNC
    Friend WithEvents btnBoxPlotHort As RenlevoControls.ButtonNC
    Friend WithEvents btnDotPlotHort As RenlevoControls.ButtonNC
    Friend WithEvents btnDotPlotVert As RenlevoControls.ButtonNC
    Friend WithEvents panel19 As RenlevoControls.PanelNC
    Friend WithEvents headingBorderPlotY As RenlevoControls.HeadingUnderline
    Friend WithEvents btnHistoHort As RenlevoControls.ButtonNC
    Friend WithEvents checkHistoVert As RenlevoControls.CheckBoxNC
    Friend WithEvents checkHistoHort As RenlevoControls.CheckBoxNC
    Friend WithEvents btnHistoVert As RenlevoControls.ButtonNC
    Friend WithEvents panelNC12 As RenlevoControls.PanelNC
    Friend WithEvents panelNC6 As RenlevoControls.PanelNC
    Friend WithEvents panelNC58 As RenlevoControls.PanelNC
    Friend WithEvents panelNC57 As RenlevoControls.PanelNC
    Friend WithEvents panelNC60 As RenlevoControls.PanelNC
    Friend WithEvents panelNC59 As RenlevoControls.PanelNC
    Friend WithEvents panelNC155 As RenlevoControls.PanelNC
    Friend WithEvents btnDTraceHort As RenlevoControls.ButtonNC
    Friend WithEvents panelNC156 As RenlevoControls.PanelNC
    Friend WithEvents btnDTraceVert As RenlevoControls.ButtonNC
    Friend WithEvents checkDTraceVert As RenlevoControls.CheckBoxNC
    Friend WithEvents checkDTraceHort As RenlevoControls.CheckBoxNC
    Friend WithEvents panel21 As RenlevoControls.PanelNC
    Friend WithEvents headingBorderPlotX As RenlevoControls.HeadingUnderline
    Friend WithEvents btnOrderDownVert As RenlevoControls.ButtonNC
    Friend WithEvents btnOrderUpVert As RenlevoControls.ButtonNC
    Friend WithEvents listBoxBorderOrderVert As RenlevoControls.ListBoxNC
    Friend WithEvents label37 As RenlevoControls.LabelNC

End Class
End Namespace
