Namespace ZENDEZO
Partial Public NotInheritable Class SpreadFillDataFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents cancelBtn As RenlevoControls.ButtonNC
    Friend WithEvents fillBtn As RenlevoControls.ButtonNC
    Friend WithEvents label11 As RenlevoControls.LabelNC
    Friend WithEvents firstRowBox As RenlevoControls.ComboBoxNC
    Friend WithEvents label9 As RenlevoControls.LabelNC
    Friend WithEvents seqValsBox As RenlevoControls.ComboBoxNC
    Friend WithEvents repeatEachBox As RenlevoControls.ComboBoxNC
    Friend WithEvents seriesByBox As RenlevoControls.ComboBoxNC
    Friend WithEvents stopRowBox As RenlevoControls.ComboBoxNC
    Friend WithEvents rbSeries As RenlevoControls.RadioButtonNC
    Friend WithEvents rbSingleValue As RenlevoControls.RadioButtonNC
    Friend WithEvents label4 As RenlevoControls.LabelNC
    Friend WithEvents rbSequence As RenlevoControls.RadioButtonNC
    Friend WithEvents stopNumRowsBox As RenlevoControls.ComboBoxNC
    Friend WithEvents seriesFromBox As RenlevoControls.ComboBoxNC
    Friend WithEvents panelFormBack1 As RenlevoControls.PanelFormBack
    Friend WithEvents panel1 As RenlevoControls.PanelNC
    Friend WithEvents panelBlueBorder1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents panelLabelTop1 As RenlevoControls.PanelLabelTop
    Friend WithEvents labelNc1 As RenlevoControls.LabelNC
    Friend WithEvents rbMaxVal As RenlevoControls.RadioButtonNC
    Friend WithEvents rbNumRows As RenlevoControls.RadioButtonNC
    Friend WithEvents rbLastRow As RenlevoControls.RadioButtonNC
    Friend WithEvents labelNc2 As RenlevoControls.LabelNC
    Friend WithEvents seriesToBox As RenlevoControls.ComboBoxNC
    Friend WithEvents panelSequence As RenlevoControls.PanelNC
    Friend WithEvents labelNc3 As RenlevoControls.LabelNC
    Friend WithEvents panelRepeats As RenlevoControls.PanelNC
    Friend WithEvents panelSeries As RenlevoControls.PanelNC
    Friend WithEvents labelNc8 As RenlevoControls.LabelNC
    Friend WithEvents labelNc6 As RenlevoControls.LabelNC
    Friend WithEvents labelNc7 As RenlevoControls.LabelNC
    Friend WithEvents labelNc10 As RenlevoControls.LabelNC
    Friend WithEvents labelNc9 As RenlevoControls.LabelNC
    Friend WithEvents rbValues As RenlevoControls.RadioButtonNC
    Friend WithEvents rbRange As RenlevoControls.RadioButtonNC
    Friend WithEvents panelSingleVal As RenlevoControls.PanelNC
    Friend WithEvents singleValBox As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc13 As RenlevoControls.LabelNC
    Friend WithEvents seqRangeFromBox As RenlevoControls.ComboBoxNC
    Friend WithEvents seqRangeToBox As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc5 As RenlevoControls.LabelNC
    Friend WithEvents labelNc4 As RenlevoControls.LabelNC
    Friend WithEvents seqRangeByBox As RenlevoControls.ComboBoxNC
    Friend WithEvents rbNumSeqs As RenlevoControls.RadioButtonNC
End Class
End Namespace
