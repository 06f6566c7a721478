Namespace ZENDEZO
Partial Public Class ScatterPlotFrm1
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Friend WithEvents TitleLabel As RenlevoControls.LabelNC
	Friend WithEvents XAxisComboBox As RenlevoControls.ComboBoxNC
	Friend WithEvents ShowGridCheckBox As RenlevoControls.CheckBoxNC
	Friend WithEvents XAxisLabel2 As RenlevoControls.LabelNC
	Friend WithEvents ChartPanel As RenlevoControls.PanelNC
	Friend WithEvents ShowLegendCheckBox As RenlevoControls.CheckBoxNC
	Friend WithEvents PlotButton As RenlevoControls.ButtonNC
	Friend WithEvents YAxisComboBox As RenlevoControls.ComboBoxNC
	Friend WithEvents ClearButton As RenlevoControls.ButtonNC
	Friend WithEvents ShowTrendLineCheckBox As RenlevoControls.CheckBoxNC
	Friend WithEvents LogScaleCheckBox As RenlevoControls.CheckBoxNC
	Friend WithEvents OptionsPanel As RenlevoControls.PanelNC
	Friend WithEvents MarkerSizeSpinBox As RenlevoControls.SpinBoxNC
	Friend WithEvents ShowPointLabelsCheckBox As RenlevoControls.CheckBoxNC
	Friend WithEvents GroupPanel As RenlevoControls.PanelNC
	Friend WithEvents DecimalPlacesSpinBox As RenlevoControls.SpinBoxNC
	Friend WithEvents ConfidenceCheckBox As RenlevoControls.CheckBoxNC
	Friend WithEvents ResultPanel As RenlevoControls.PanelNC
	Friend WithEvents ConfidenceLevelSpinBox As RenlevoControls.SpinBoxNC
	Friend WithEvents ShowRegressionCheckBox As RenlevoControls.CheckBoxNC
	Friend WithEvents AxisPanel As RenlevoControls.PanelNC
	Friend WithEvents XMinSpinBox2 As RenlevoControls.SpinBoxNC
	Friend WithEvents AutoScaleCheckBox As RenlevoControls.CheckBoxNC
	Friend WithEvents YAxisLabel2 As RenlevoControls.LabelNC
	Friend WithEvents XMaxSpinBox2 As RenlevoControls.SpinBoxNC
	Friend WithEvents NoteLabel As RenlevoControls.LabelNC
	Friend WithEvents VariableListBox As System.Windows.Forms.CheckedListBox
	Friend WithEvents XVariableListBox As System.Windows.Forms.CheckedListBox
	Friend WithEvents YVariableListBox As System.Windows.Forms.CheckedListBox
	Friend WithEvents GroupVariableListBox As System.Windows.Forms.CheckedListBox
	Friend WithEvents SubtitlePanel As RenlevoControls.PanelNC
	Friend WithEvents StatusLabel As RenlevoControls.LabelNC
	Friend WithEvents SelectedSeriesListBox As System.Windows.Forms.CheckedListBox
	Friend WithEvents AvailableSeriesListBox As System.Windows.Forms.CheckedListBox
	Friend WithEvents ColorListBox As System.Windows.Forms.CheckedListBox
	Friend WithEvents ToolbarPanel As RenlevoControls.PanelNC
	Friend WithEvents FooterPanel As RenlevoControls.PanelNC
	Friend WithEvents TitleTextBox As RenlevoControls.TextBoxNC
	Friend WithEvents ShowAxesCheckBox As RenlevoControls.CheckBoxNC
	Friend WithEvents ExportButton As RenlevoControls.ButtonNC
	Friend Shadows WithEvents HelpButton As RenlevoControls.ButtonNC
	Friend WithEvents BottomPanel As RenlevoControls.PanelNC
	Friend WithEvents CloseButton As RenlevoControls.ButtonNC
	Friend WithEvents ResetButton As RenlevoControls.ButtonNC
	Friend WithEvents XLabelTextBox As RenlevoControls.TextBoxNC
	Friend WithEvents ShowMeanCheckBox As RenlevoControls.CheckBoxNC
	Friend WithEvents HeaderPanel As RenlevoControls.PanelNC
	Friend WithEvents RefreshButton As RenlevoControls.ButtonNC
	Friend WithEvents SaveButton As RenlevoControls.ButtonNC
	Friend WithEvents YLabelTextBox As RenlevoControls.TextBoxNC
	Friend WithEvents ShowCorrelationCheckBox As RenlevoControls.CheckBoxNC
	Friend WithEvents SidePanel As RenlevoControls.PanelNC
	Friend WithEvents CopyButton As RenlevoControls.ButtonNC
#End Region
End Class
End Namespace
