Namespace ZENDEZO
Partial Class CFPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents PlotMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ValueSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents TitleLabel As RenlevoControls.LabelNC
    Friend WithEvents MainPanel As RenlevoControls.PanelNC
    Friend WithEvents MinimumSpinBox2 As RenlevoControls.SpinBoxNC
    Friend WithEvents HeadingRule As RenlevoControls.HeadingUnderline
    Friend WithEvents AxisLabel As RenlevoControls.LabelNC
    Friend WithEvents ChartPanel As RenlevoControls.PanelNC
    Friend WithEvents SubheadingRule As RenlevoControls.HeadingUnderline
    Friend WithEvents MainTabs As RenlevoControls.TabControlNC
    Friend WithEvents FirstTab As System.Windows.Forms.TabPage
    Friend WithEvents SecondTab As System.Windows.Forms.TabPage
    Friend WithEvents OptionsPanel As RenlevoControls.PanelNC
    Friend WithEvents ToolbarPanel As RenlevoControls.PanelNC
    Friend WithEvents ThirdTab As System.Windows.Forms.TabPage
    Friend WithEvents LinearRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents LogRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents GridRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents LeftRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents RightRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents TopRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents BottomRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents SolidRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents DashedRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents DottedRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents ScatterRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents LineRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents BarRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents AreaRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents PieRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents ArcRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents RadarRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents BoxRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents HistogramRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents MarkerRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents ErrorRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents SidePanel As RenlevoControls.PanelNC
    Friend WithEvents MaximumSpinBox2 As RenlevoControls.SpinBoxNC
    Friend WithEvents ApplyButton As RenlevoControls.ButtonOrange
    Friend WithEvents FooterPanel2 As RenlevoControls.PanelNC
    Friend WithEvents HeaderPanel As RenlevoControls.PanelNC
    Friend WithEvents FooterRule As RenlevoControls.HeadingUnderline
    Friend WithEvents ContentPanel As RenlevoControls.PanelNC
    Friend WithEvents TitleTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents CaptionLabel As RenlevoControls.LabelNC
    Friend WithEvents XAxisTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents LegendLabel As RenlevoControls.LabelNC
    Friend WithEvents YAxisTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents FooterLabel As RenlevoControls.LabelNC
    Friend WithEvents RangeTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents ExportSplitButton As RenlevoControls.SplitButton
    Friend WithEvents CancelButton2 As RenlevoControls.ButtonNC
End Class
End Namespace
