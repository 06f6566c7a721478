Namespace ZENDEZO
Partial Class QCPlotFrm
    Inherits System.Windows.Forms.Form

    Private WithEvents ExportMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FirstSeparator As System.Windows.Forms.ToolStripSeparator
    Private WithEvents SaveMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents PrintMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents SecondSeparator As System.Windows.Forms.ToolStripSeparator
    Private WithEvents OpenMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents UndoMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents CloseMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlotPanel As RenlevoControls.PanelNC
    Friend WithEvents ImageMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OrangeButton2 As RenlevoControls.ButtonOrange
    Friend WithEvents TitleLine As RenlevoControls.HeadingLine
    Friend WithEvents SubtitleLine As RenlevoControls.HeadingLine
    Friend WithEvents HeaderLine As RenlevoControls.HeadingLine
    Friend WithEvents FooterLine As RenlevoControls.HeadingLine
    Friend WithEvents LegendLine As RenlevoControls.HeadingLine
    Friend WithEvents DataTab As System.Windows.Forms.TabPage
    Friend WithEvents PlotTab As System.Windows.Forms.TabPage
    Friend WithEvents TopLabelPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents SecondaryLabelPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents ResetButton As RenlevoControls.ButtonNC
    Friend WithEvents ApplyButton As RenlevoControls.ButtonNC
    Friend Shadows WithEvents CancelButton As RenlevoControls.ButtonNC
    Friend WithEvents OkButton As RenlevoControls.ButtonNC
    Friend WithEvents TitleLabel As RenlevoControls.LabelNC
    Friend WithEvents ChartTypeComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents ControlPanel As RenlevoControls.PanelNC
    Friend WithEvents TitleUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents LegendPanel As RenlevoControls.PanelNC
    Friend WithEvents HeaderUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents AxisPanel As RenlevoControls.PanelNC
    Friend WithEvents AxisLabel As RenlevoControls.LabelNC
    Friend WithEvents ExportSplitButton As RenlevoControls.SplitButton
    Friend WithEvents StatusLabel As RenlevoControls.LabelNC
    Friend WithEvents PrintSplitButton As RenlevoControls.SplitButton
    Friend WithEvents GridCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents SaveSplitButton As RenlevoControls.SplitButton
    Friend WithEvents LegendCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents LabelCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ZoomSplitButton As RenlevoControls.SplitButton
    Friend WithEvents MinSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents ThemeSplitButton As RenlevoControls.SplitButton
    Friend WithEvents AxisCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents MaxSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents StepSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents WidthSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents HeightSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents OffsetSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents PrecisionSpinBox As RenlevoControls.SpinBoxNC
End Class
End Namespace
