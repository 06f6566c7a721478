Namespace ZENDEZO
Partial Class ParetoFrm
    Inherits System.Windows.Forms.Form

#Region "RenlevoControls"
    Friend WithEvents headingLine15 As RenlevoControls.HeadingLine
    Friend WithEvents headingLine10 As RenlevoControls.HeadingLine
    Friend WithEvents panelNc12 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline48 As RenlevoControls.HeadingUnderline
    Friend WithEvents btnConnectMeans As RenlevoControls.SplitButton
    Friend WithEvents checkConnectBetweenMeans As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc22 As RenlevoControls.PanelNC
    Friend WithEvents btnCumLineFormat As RenlevoControls.SplitButton
    Friend WithEvents comboOtherValue As RenlevoControls.ComboBoxNC
    Friend WithEvents panelNc52 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline1 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc57 As RenlevoControls.PanelNC
    Friend WithEvents labelNc18 As RenlevoControls.LabelNC
    Friend WithEvents dropDownDataLabelPosition As RenlevoControls.ComboBoxNC
    Friend WithEvents btnDataLabelLayout As RenlevoControls.ButtonNC
    Friend WithEvents btnDataLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents checkDataLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents checkStack As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc13 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline4 As RenlevoControls.HeadingUnderline
    Friend WithEvents checkOther As RenlevoControls.CheckBoxNC
    Friend WithEvents panelNc18 As RenlevoControls.PanelNC
    Friend WithEvents btnDataLabelLayoutPct As RenlevoControls.ButtonNC
    Friend WithEvents btnDataLabelFontPct As RenlevoControls.ButtonNC
    Friend WithEvents checkDataLabelsPct As RenlevoControls.CheckBoxNC
    Friend WithEvents labelNc62 As RenlevoControls.LabelNC
    Friend WithEvents comboOtherLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownAxisScale As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc63 As RenlevoControls.LabelNC
    Friend WithEvents panelNc50 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline3 As RenlevoControls.HeadingUnderline
    Friend WithEvents dropDownSortOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNc69 As RenlevoControls.LabelNC
    Friend WithEvents labelNc37 As RenlevoControls.LabelNC
    Friend WithEvents btnRightRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents btnLeftRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents btnDataLabelFormatPct As RenlevoControls.ButtonNC
    Friend WithEvents btnDataLabelFormat As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents btnLegendOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents btnPaintLast As RenlevoControls.ButtonNC
    Friend WithEvents btnPaintFirst As RenlevoControls.ButtonNC
    Friend WithEvents btnPaintDown As RenlevoControls.ButtonNC
    Friend WithEvents btnPaintUp As RenlevoControls.ButtonNC
    Friend WithEvents tabPage11 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel11 As RenlevoControls.PanelLabelTop
    Friend WithEvents panelNc33 As RenlevoControls.PanelNC
    Friend WithEvents labelNc68 As RenlevoControls.LabelNC
    Friend WithEvents headingUnderline50 As RenlevoControls.HeadingUnderline
    Friend WithEvents spinGapGroup As RenlevoControls.SpinBoxNC
    Friend WithEvents labelNc39 As RenlevoControls.LabelNC
    Friend WithEvents panelNc192 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline47 As RenlevoControls.HeadingUnderline
    Friend WithEvents radioOrientHort As RenlevoControls.RadioButtonNC
    Friend WithEvents radioOrientVert As RenlevoControls.RadioButtonNC

#End Region
End Class
End Namespace
