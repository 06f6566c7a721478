Namespace ZENDEZO
Partial Public NotInheritable Class BarChartFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents FormBackPanel As RenlevoControls.PanelFormBack
    Friend WithEvents ChartSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents OptionsSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents TitleBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents ContentPanel As RenlevoControls.PanelNC
    Friend WithEvents FooterBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents SidebarPanel As RenlevoControls.PanelNC
    Friend WithEvents ExportButton As RenlevoControls.ButtonNC
    Friend WithEvents PrintButton As RenlevoControls.ButtonNC
    Friend WithEvents ApplyButton As RenlevoControls.ButtonOrange
    Friend WithEvents ResetButton As RenlevoControls.ButtonOrange
    Friend WithEvents NextButton As RenlevoControls.ButtonOrange
    Friend WithEvents PreviousButton As RenlevoControls.ButtonOrange
    Friend WithEvents HelpButton As RenlevoControls.ButtonOrange
    Friend WithEvents CloseButton As RenlevoControls.ButtonOrange
    Friend WithEvents ReportTabs As System.Windows.Forms.TabControl
    Friend WithEvents SummaryTab As System.Windows.Forms.TabPage
    Friend WithEvents HeadingLabelPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents DataTab As System.Windows.Forms.TabPage
    Friend WithEvents DataLabelPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents ChartTab As System.Windows.Forms.TabPage
    Friend WithEvents ChartLabelPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents OptionsTab As System.Windows.Forms.TabPage
    Friend WithEvents OptionsLabelPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents HelpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents TopBluePanel As RenlevoControls.PanelBlueTop
    Friend WithEvents TitleLabel As RenlevoControls.LabelNC
    Friend WithEvents SubtitleLabel As RenlevoControls.LabelNC
    Friend WithEvents HeadingDivider As RenlevoControls.HeadingLine
    Friend WithEvents PrimaryUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents SecondaryUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents FooterLabel As RenlevoControls.LabelNC
    Friend WithEvents NoteLabel As RenlevoControls.LabelNC
    Friend WithEvents ChartTypeCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents PeriodCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents ValueLabel As RenlevoControls.LabelNC
    Friend WithEvents LegendPanel As RenlevoControls.PanelNC
    Friend WithEvents ShowGridCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents ShowLabelsCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents ColorCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents RefreshButton As RenlevoControls.ButtonNC
    Friend WithEvents PlotPanel As RenlevoControls.PanelNC
    Friend WithEvents ShowTotalsCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents StackedCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents SortCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents SaveButton As RenlevoControls.ButtonNC
    Friend WithEvents YearCombo As RenlevoControls.ComboBoxNC
    Friend WithEvents CancelButton As RenlevoControls.ButtonNC
    Friend WithEvents OkButton As RenlevoControls.ButtonNC
    Friend WithEvents HorizontalCheck As RenlevoControls.CheckBoxNC
    Friend WithEvents LegendCheck As RenlevoControls.CheckBoxNC
End Class
End Namespace
