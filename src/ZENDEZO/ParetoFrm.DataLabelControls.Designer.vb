Namespace ZENDEZO
Partial Class ParetoFrm
    Inherits System.Windows.Forms.Form

#Region "RenlevoControls"
    Friend WithEvents btnConnectMeans As RenlevoControls.SplitButton
    Friend WithEvents checkConnectBetweenMeans As RenlevoControls.CheckBoxNC
    Friend WithEvents btnCumLineFormat As RenlevoControls.SplitButton
    Friend WithEvents comboOtherValue As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownDataLabelPosition As RenlevoControls.ComboBoxNC
    Friend WithEvents btnDataLabelLayout As RenlevoControls.ButtonNC
    Friend WithEvents btnDataLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents checkDataLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents checkStack As RenlevoControls.CheckBoxNC
    Friend WithEvents checkOther As RenlevoControls.CheckBoxNC
    Friend WithEvents btnDataLabelLayoutPct As RenlevoControls.ButtonNC
    Friend WithEvents btnDataLabelFontPct As RenlevoControls.ButtonNC
    Friend WithEvents checkDataLabelsPct As RenlevoControls.CheckBoxNC
    Friend WithEvents comboOtherLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownAxisScale As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownSortOrder As RenlevoControls.ComboBoxNC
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
    Friend WithEvents spinGapGroup As RenlevoControls.SpinBoxNC
    Friend WithEvents radioOrientHort As RenlevoControls.RadioButtonNC

#End Region
End Class
End Namespace
