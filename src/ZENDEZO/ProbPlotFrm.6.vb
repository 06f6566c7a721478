Namespace ZENDEZO
Partial Public NotInheritable Class ProbPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _checkLegendTitleTrend As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc118 As RenlevoControls.PanelNC
    Friend WithEvents _btnLegendTitleLayoutValue As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendTitleFontValue As RenlevoControls.ButtonNC
    Friend WithEvents _textBoxLegendTitleValue As RenlevoControls.TextBoxNC
    Friend WithEvents _checkLegendTitleValue As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc130 As RenlevoControls.PanelNC
    Friend WithEvents _btnLegendTitleLayoutRefSym As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendTitleFontRefSym As RenlevoControls.ButtonNC
    Friend WithEvents _textBoxLegendTitleRefSym As RenlevoControls.TextBoxNC
    Friend WithEvents _checkLegendTitleRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnBoxPlotVert As RenlevoControls.ButtonNC
    Friend WithEvents _btnBoxPlotHort As RenlevoControls.ButtonNC
    Friend WithEvents _btnDotPlotHort As RenlevoControls.ButtonNC
    Friend WithEvents _btnDotPlotVert As RenlevoControls.ButtonNC
    Friend WithEvents _panel19 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline3 As RenlevoControls.HeadingUnderline
    Friend WithEvents _btnHistoHort As RenlevoControls.ButtonNC
    Friend WithEvents _checkHistoVert As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkHistoHort As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnHistoVert As RenlevoControls.ButtonNC
    Friend WithEvents _panelNc12 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc6 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc58 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc57 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc60 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc59 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc155 As RenlevoControls.PanelNC
    Friend WithEvents _btnDTraceHort As RenlevoControls.ButtonNC
    Friend WithEvents _panelNc156 As RenlevoControls.PanelNC
    Friend WithEvents _btnDTraceVert As RenlevoControls.ButtonNC
    Friend WithEvents _checkDTraceVert As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkDTraceHort As RenlevoControls.CheckBoxNC
    Friend WithEvents _panel21 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline7 As RenlevoControls.HeadingUnderline
    Friend WithEvents _btnOrderDownVert As RenlevoControls.ButtonNC
    Friend WithEvents _btnOrderUpVert As RenlevoControls.ButtonNC
    ''' <summary>
    ''' Friend scope lets any code in the assembly read or replace these fields, so a rename or
    ''' retype must also cover callers outside this class.
    ''' </summary>
    Friend WithEvents _listBoxBorderOrderVert As RenlevoControls.ListBoxNC
    Friend WithEvents _labelNc37 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc39 As RenlevoControls.LabelNC
    Friend WithEvents _btnOrderDownHort As RenlevoControls.ButtonNC
    Friend WithEvents _btnOrderUpHort As RenlevoControls.ButtonNC
    Friend WithEvents _listBoxBorderOrderHort As RenlevoControls.ListBoxNC
    Friend WithEvents _checkShowSymbols As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' This is the Windows Forms timer, so its Tick runs on the UI thread and may touch these
    ''' controls directly. It only fires while Enabled is true and the dialog's message loop is
    ''' running.
    ''' </summary>
    Friend WithEvents _timer1 As System.Windows.Forms.Timer
    Friend WithEvents _panelNc159 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline8 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc22 As RenlevoControls.PanelNC
    Friend WithEvents _labelNc4 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc5 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc7 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc8 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc12 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc26 As RenlevoControls.LabelNC
End Class
End Namespace
