Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotErrorFrm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Friend WithEvents label39 As RenlevoControls.LabelNC
    Friend WithEvents btnOrderDownHort As RenlevoControls.ButtonNC
    Friend WithEvents btnOrderUpHort As RenlevoControls.ButtonNC
    Friend WithEvents listBoxBorderOrderHort As RenlevoControls.ListBoxNC
    Friend WithEvents btnPetalLine As RenlevoControls.SplitButton
    Friend WithEvents spinSunXBins As RenlevoControls.SpinBoxNC
    Friend WithEvents spinSunYBins As RenlevoControls.SpinBoxNC
    Friend WithEvents spinSunMaxPetals As RenlevoControls.SpinBoxNC
    Friend WithEvents spinSunZBins As RenlevoControls.SpinBoxNC
    Friend WithEvents checkShowSymbols As RenlevoControls.CheckBoxNC
    Friend WithEvents timer1 As System.Windows.Forms.Timer
    Friend WithEvents panelNC159 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline8 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelNC4 As RenlevoControls.LabelNC
    Friend WithEvents labelNC5 As RenlevoControls.LabelNC
    Friend WithEvents labelNC7 As RenlevoControls.LabelNC
    Friend WithEvents labelNC8 As RenlevoControls.LabelNC
    Friend WithEvents labelNC12 As RenlevoControls.LabelNC
    Friend WithEvents labelNC26 As RenlevoControls.LabelNC
    Friend WithEvents labelNC42 As RenlevoControls.LabelNC
    Friend WithEvents labelNC45 As RenlevoControls.LabelNC
    Friend WithEvents labelNC56 As RenlevoControls.LabelNC
    Friend WithEvents tabControlNC2 As RenlevoControls.TabControlNC
    Friend WithEvents panelNC45 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline21 As RenlevoControls.HeadingUnderline
    Friend WithEvents tabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents label22 As RenlevoControls.LabelNC
    Friend WithEvents label43 As RenlevoControls.LabelNC
    Friend WithEvents label42 As RenlevoControls.LabelNC
    Friend WithEvents label24 As RenlevoControls.LabelNC
    Friend WithEvents label23 As RenlevoControls.LabelNC
    Friend WithEvents tabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents label104 As RenlevoControls.LabelNC
    Friend WithEvents btnNumberMajorTicksX As RenlevoControls.ButtonNC
    Friend WithEvents btnNumberMajorTicksY As RenlevoControls.ButtonNC
    Friend WithEvents btnExtendYAxis As RenlevoControls.ButtonNC
    Friend WithEvents btnExtendXAxis As RenlevoControls.ButtonNC
    Friend WithEvents panelNC4 As RenlevoControls.PanelNC
    Friend WithEvents labelNC13 As RenlevoControls.LabelNC
    Friend WithEvents labelNC15 As RenlevoControls.LabelNC
    Friend WithEvents labelNC1 As RenlevoControls.LabelNC
    Friend WithEvents panelNC16 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline13 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelNC9 As RenlevoControls.LabelNC
    Friend WithEvents dropDownScaleX As RenlevoControls.ComboBoxNC
    Friend WithEvents panelNC41 As RenlevoControls.PanelNC
    Friend WithEvents label50 As RenlevoControls.LabelNC
    Friend WithEvents dropDownLogBaseX As RenlevoControls.ComboBoxNC
    Friend WithEvents dropDownLogFormatX As RenlevoControls.ComboBoxNC
#End Region
End Class
End Namespace
