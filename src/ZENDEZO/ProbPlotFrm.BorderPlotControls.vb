' Declares controls for the partial ProbPlotFrm form: legend-title settings and vertical and
' horizontal border plot options. Each field is WithEvents, so any method with a Handles clause on
' a field is attached when the field is assigned and detached when it is replaced.
Namespace ZENDEZO
Partial Public NotInheritable Class ProbPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The trend title has only a check box, while the value and RefSym titles each pair a check
    ''' box with a text box and with font and layout buttons.
    ''' </summary>
    Friend WithEvents _checkLegendTitleTrend As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnLegendTitleLayoutValue As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendTitleFontValue As RenlevoControls.ButtonNC
    Friend WithEvents _textBoxLegendTitleValue As RenlevoControls.TextBoxNC
    Friend WithEvents _checkLegendTitleValue As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnLegendTitleLayoutRefSym As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendTitleFontRefSym As RenlevoControls.ButtonNC
    Friend WithEvents _textBoxLegendTitleRefSym As RenlevoControls.TextBoxNC
    Friend WithEvents _checkLegendTitleRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnBoxPlotVert As RenlevoControls.ButtonNC
    Friend WithEvents _btnBoxPlotHort As RenlevoControls.ButtonNC
    Friend WithEvents _btnDotPlotHort As RenlevoControls.ButtonNC
    Friend WithEvents _btnDotPlotVert As RenlevoControls.ButtonNC
    Friend WithEvents _btnHistoHort As RenlevoControls.ButtonNC
    Friend WithEvents _checkHistoVert As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkHistoHort As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnHistoVert As RenlevoControls.ButtonNC
    Friend WithEvents _btnDTraceHort As RenlevoControls.ButtonNC
    Friend WithEvents _btnDTraceVert As RenlevoControls.ButtonNC
    Friend WithEvents _checkDTraceVert As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkDTraceHort As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' Each side has its own order list box with separate up and down buttons, so vertical and
    ''' horizontal ordering stay independent.
    ''' </summary>
    Friend WithEvents _btnOrderDownVert As RenlevoControls.ButtonNC
    Friend WithEvents _btnOrderUpVert As RenlevoControls.ButtonNC
    Friend WithEvents _listBoxBorderOrderVert As RenlevoControls.ListBoxNC
    Friend WithEvents _btnOrderDownHort As RenlevoControls.ButtonNC
    Friend WithEvents _btnOrderUpHort As RenlevoControls.ButtonNC
    Friend WithEvents _listBoxBorderOrderHort As RenlevoControls.ListBoxNC
    Friend WithEvents _checkShowSymbols As RenlevoControls.CheckBoxNC
End Class
End Namespace
