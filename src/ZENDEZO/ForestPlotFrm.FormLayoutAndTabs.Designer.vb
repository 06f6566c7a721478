Namespace ZENDEZO
Partial Class ForestPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents FormBackPanel As RenlevoControls.PanelFormBack
    Friend WithEvents MainSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents SecondarySplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents HeaderBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents NcPanel As RenlevoControls.PanelNC
    Friend WithEvents FooterBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents SidePanel As RenlevoControls.PanelNC
    Friend WithEvents OkButton As RenlevoControls.ButtonNC
    Friend WithEvents CancelButton As RenlevoControls.ButtonNC
    Friend WithEvents PrimaryButton As RenlevoControls.ButtonOrange
    Friend WithEvents SecondaryButton As RenlevoControls.ButtonOrange
    Friend WithEvents TertiaryButton As RenlevoControls.ButtonOrange
    Friend WithEvents ResetButton As RenlevoControls.ButtonOrange
    Friend WithEvents PreviewButton As RenlevoControls.ButtonOrange
    Friend WithEvents ExportButton As RenlevoControls.ButtonOrange
    Friend WithEvents PrintButton As RenlevoControls.ButtonOrange
    Friend WithEvents CloseButton As RenlevoControls.ButtonOrange
    Friend WithEvents HelpButton As RenlevoControls.ButtonOrange
    Friend WithEvents RefreshButton As RenlevoControls.ButtonOrange
    Friend WithEvents MainTabs As System.Windows.Forms.TabControl
    Friend WithEvents GeneralTab As System.Windows.Forms.TabPage
    Friend WithEvents TitleLabelPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents ForestTab As System.Windows.Forms.TabPage
    Friend WithEvents SubtitleLabelPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents DataTab As System.Windows.Forms.TabPage
    Friend WithEvents AxisLabelPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents OptionsTab As System.Windows.Forms.TabPage
    Friend WithEvents LegendLabelPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents StyleTab As System.Windows.Forms.TabPage
    Friend WithEvents FooterLabelPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents ResultsTab As System.Windows.Forms.TabPage
    Friend WithEvents NoteLabelPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents HelpTab As System.Windows.Forms.TabPage
    Friend WithEvents CaptionLabelPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents SummaryTab As System.Windows.Forms.TabPage
    Friend WithEvents HeaderLabelPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents LogTab As System.Windows.Forms.TabPage
    Friend WithEvents RowLabelPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents GridPanel As RenlevoControls.PanelNC
    Friend WithEvents HintToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents TopBluePanel As RenlevoControls.PanelBlueTop
    Friend WithEvents TitleLabel As RenlevoControls.LabelNC
    Friend WithEvents SubtitleLabel As RenlevoControls.LabelNC
    Friend WithEvents TopHeadingLine As RenlevoControls.HeadingLine
    Friend WithEvents TopHeadingUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents BottomHeadingUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents AxisLabel As RenlevoControls.LabelNC
    Friend WithEvents ValueLabel As RenlevoControls.LabelNC
    Friend WithEvents ModelComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents MetricComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents NoteLabel As RenlevoControls.LabelNC
End Class
End Namespace
