Namespace ZENDEZO
Partial Class BoxPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents label117 As RenlevoControls.LabelNC
    Friend WithEvents spinPPSize As RenlevoControls.SpinBoxNC
    Friend WithEvents panelNC171 As RenlevoControls.PanelNC
    Friend WithEvents spinPPSizeI As RenlevoControls.SpinBoxNC
    Friend WithEvents label120 As RenlevoControls.LabelNC
    Friend WithEvents checkPSize As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC191 As RenlevoControls.PanelNC
    Friend WithEvents checkLegendShowSegments As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNC201 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline68 As RenlevoControls.HeadingUnderline
    Friend WithEvents textBoxPLabel As RenlevoControls.TextBoxNC
    Friend WithEvents checkPLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents radioErrorBarLineCustom As RenlevoControls.RadioButtonNC
    Friend WithEvents radioErrorBarLineBorder As RenlevoControls.RadioButtonNC
    Friend WithEvents headingLine5 As RenlevoControls.HeadingLine
    Friend WithEvents panelNC176 As RenlevoControls.PanelNC
    Friend WithEvents panelNC212 As RenlevoControls.PanelNC
    Friend WithEvents btnHistoFill As RenlevoControls.ButtonNC
    Friend WithEvents panelNC215 As RenlevoControls.PanelNC
    Friend WithEvents btnHistoBorder As RenlevoControls.ButtonNC
    Friend WithEvents checkHistoFill As RenlevoControls.CheckBoxNC
    Friend WithEvents checkHistoBorder As RenlevoControls.CheckBoxNC
    Friend WithEvents headingUnderline69 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelHistogramWidth As RenlevoControls.PanelNC
    Friend WithEvents spinHistoPercentWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents label122 As RenlevoControls.LabelNC
    Friend WithEvents labelHistogramWidth As RenlevoControls.LabelNC
    Friend WithEvents checkHisto As RenlevoControls.CheckBoxNC
    Friend WithEvents checkInteriorLines As RenlevoControls.CheckBoxNC
    Friend WithEvents panel6b As RenlevoControls.PanelNC
    Friend WithEvents panelNC213 As RenlevoControls.PanelNC
    Friend WithEvents label111b As RenlevoControls.LabelNC
    Friend WithEvents label114 As RenlevoControls.LabelNC
    Friend WithEvents spinBinCount As RenlevoControls.SpinBoxNC
    Friend WithEvents textBoxBinNumMin As RenlevoControls.TextBoxNC
    Friend WithEvents textBoxBinNumMax As RenlevoControls.TextBoxNC
    Friend WithEvents panelNC218 As RenlevoControls.PanelNC
    Friend WithEvents label119 As RenlevoControls.LabelNC
    Friend WithEvents comboBinNumber As RenlevoControls.ComboBoxNC
    Friend WithEvents textBoxBinIntMin As RenlevoControls.TextBoxNC
    Friend WithEvents comboBinInterval As RenlevoControls.ComboBoxNC
    Friend WithEvents radioBinAuto As RenlevoControls.RadioButtonNC
    Friend WithEvents radioBinInterval As RenlevoControls.RadioButtonNC
    Friend WithEvents radioBinNumber As RenlevoControls.RadioButtonNC
    Friend WithEvents label121 As RenlevoControls.LabelNC
    Friend WithEvents spinMaxUniques As RenlevoControls.SpinBoxNC
    Friend WithEvents headingUnderline71 As RenlevoControls.HeadingUnderline
    Friend WithEvents label124 As RenlevoControls.LabelNC
    Friend WithEvents comboHistoShape As RenlevoControls.ComboBoxNC
    Friend WithEvents panelNC10 As RenlevoControls.PanelNC
    Friend WithEvents btnBottomMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents btnTopMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents headingUnderline12 As RenlevoControls.HeadingUnderline
    Friend WithEvents checkTickLabelsBottom As RenlevoControls.CheckBoxNC

End Class
End Namespace
