Namespace ZENDEZO
	Partial Class BoxPlotFrm
		Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
		Friend WithEvents FormBackPanel As RenlevoControls.PanelFormBack
		Friend WithEvents ContentSplitter As SplitContainer
		Friend WithEvents SideSplitter As SplitContainer
		Friend WithEvents HeaderBorderPanel As RenlevoControls.PanelBlueBorder
		Friend WithEvents ContentPanel As RenlevoControls.PanelNC
		Friend WithEvents FooterBorderPanel As RenlevoControls.PanelBlueBorder
		Friend WithEvents SidePanel As RenlevoControls.PanelNC
		Friend WithEvents ApplyButton As RenlevoControls.ButtonNC
		Friend WithEvents CancelButton As RenlevoControls.ButtonNC
		Friend WithEvents ExportButton As RenlevoControls.ButtonOrange
		Friend WithEvents ImportButton As RenlevoControls.ButtonOrange
		Friend WithEvents PrintButton As RenlevoControls.ButtonOrange
		Friend WithEvents ResetButton As RenlevoControls.ButtonOrange
		Friend WithEvents SaveButton As RenlevoControls.ButtonOrange
		Friend WithEvents ShowButton As RenlevoControls.ButtonOrange
		Friend WithEvents HideButton As RenlevoControls.ButtonOrange
		Friend WithEvents RefreshButton As RenlevoControls.ButtonOrange
		Friend WithEvents HelpButton As RenlevoControls.ButtonOrange
		Friend WithEvents CloseButton2 As RenlevoControls.ButtonOrange
		Friend WithEvents MainTabs As TabControl
		Friend WithEvents DataTab As TabPage
		Friend WithEvents TitlePanel As RenlevoControls.PanelLabelTop
		Friend WithEvents SummaryTab As TabPage
		Friend WithEvents SubtitlePanel As RenlevoControls.PanelLabelTop
		Friend WithEvents OptionsTab As TabPage
		Friend WithEvents AxisTitlePanel As RenlevoControls.PanelLabelTop
		Friend WithEvents ChartTab As TabPage
		Friend WithEvents XAxisLabelPanel As RenlevoControls.PanelLabelTop
		Friend WithEvents StatisticsTab As TabPage
		Friend WithEvents YAxisLabelPanel As RenlevoControls.PanelLabelTop
		Friend WithEvents InfoTab As TabPage
		Friend WithEvents ValuePanel As RenlevoControls.PanelLabelTop
		Friend WithEvents LegendTab As TabPage
		Friend WithEvents NotePanel As RenlevoControls.PanelLabelTop
		Friend WithEvents NotesTab As TabPage
		Friend WithEvents FooterPanel2 As RenlevoControls.PanelLabelTop
		Friend WithEvents ScaleTab As TabPage
		Friend WithEvents SourcePanel As RenlevoControls.PanelLabelTop
		Friend WithEvents PlotPanel As RenlevoControls.PanelNC
		Friend WithEvents HintTooltip As System.Windows.Forms.ToolTip
		Friend WithEvents HeaderBandPanel As RenlevoControls.PanelBlueTop
		Friend WithEvents TitleLabel2 As RenlevoControls.LabelNC
		Friend WithEvents SubtitleLabel As RenlevoControls.LabelNC
		Friend WithEvents HeadingRule As RenlevoControls.HeadingLine
		Friend WithEvents HeadingUnderlineLeft As RenlevoControls.HeadingUnderline
		Friend WithEvents HeadingUnderlineRight As RenlevoControls.HeadingUnderline
		Friend WithEvents CaptionLabel As RenlevoControls.LabelNC
		Friend WithEvents NoteLabel As RenlevoControls.LabelNC
		Friend WithEvents GroupComboBox As RenlevoControls.ComboBoxNC
		Friend WithEvents VariableComboBox As RenlevoControls.ComboBoxNC
		Friend WithEvents StatusLabel As RenlevoControls.LabelNC
#End Region
	End Class
End Namespace
