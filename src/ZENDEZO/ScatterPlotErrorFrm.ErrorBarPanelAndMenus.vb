' Holds the references, in this part of the scatter-plot error form, to its panels, headings,
' labels, spin boxes, check boxes, split buttons, a tab page and two context menus with their
' items. Each is a Friend WithEvents field, so a method of the class with a Handles clause naming
' one is bound to that field's events. Reassigning a field moves that binding to the new object.
Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotErrorFrm
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	''' <summary>
	''' Fields typed to RenlevoControls classes get their behavior from that library; they stay
	''' Nothing until code in the class assigns them.
	''' </summary>
	Friend WithEvents MainPanel As RenlevoControls.PanelNC
	Friend WithEvents TitleUnderline As RenlevoControls.HeadingUnderline
	Friend WithEvents OrangeButton As RenlevoControls.ButtonOrange
	''' <summary>
	''' ChartTab is a standard TabPage and shows as a page only after it is added to a TabControl's
	''' TabPages.
	''' </summary>
	Friend WithEvents ChartTab As System.Windows.Forms.TabPage
	Friend WithEvents TopLabelPanel As RenlevoControls.PanelLabelTop
	Friend WithEvents AxisLabel As RenlevoControls.LabelNC
	Friend WithEvents ContentPanel As RenlevoControls.PanelNC
	Friend WithEvents SubtitleUnderline As RenlevoControls.HeadingUnderline
	Friend WithEvents XLabel As RenlevoControls.LabelNC
	Friend WithEvents YLabel As RenlevoControls.LabelNC
	Friend WithEvents FooterUnderline As RenlevoControls.HeadingUnderline
	Friend WithEvents XMinSpin As RenlevoControls.SpinBoxNC
	Friend WithEvents XMaxSpin As RenlevoControls.SpinBoxNC
	Friend WithEvents ErrorLabel As RenlevoControls.LabelNC
	Friend WithEvents ErrorUnderline As RenlevoControls.HeadingUnderline
	Friend WithEvents StatusLabel As RenlevoControls.LabelNC
	Friend WithEvents UnitLabel As RenlevoControls.LabelNC
	Friend WithEvents LegendUnderline As RenlevoControls.HeadingUnderline
	Friend WithEvents ShowGridCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents OptionsPanel As RenlevoControls.PanelNC
	Friend WithEvents ExportSplitButton As RenlevoControls.SplitButton
	Friend WithEvents MarkerSizeSpin As RenlevoControls.SpinBoxNC
	Friend WithEvents ValueLabel As RenlevoControls.LabelNC
	Friend WithEvents PrintSplitButton As RenlevoControls.SplitButton
	Friend WithEvents ShowErrorBarsCheck As RenlevoControls.CheckBoxNC
	Friend WithEvents ButtonPanel As RenlevoControls.PanelNC
	''' <summary>
	''' The ToolStripMenuItem fields are declared apart from both strips, so which menu holds each
	''' item is set where items are added.
	''' </summary>
	Friend WithEvents ErrorContextMenu As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents CopyMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents PasteMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents SaveMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents OpenMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ResetMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ZoomMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ExportPngMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ExportPdfMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents PrintMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents CloseMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents HelpMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents LineWidthSpin As RenlevoControls.SpinBoxNC
	Friend WithEvents PointSizeSpin As RenlevoControls.SpinBoxNC
	Friend WithEvents DecimalsSpin As RenlevoControls.SpinBoxNC
	Friend WithEvents OpacitySpin As RenlevoControls.SpinBoxNC
	Friend WithEvents ChartContextMenu As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents ClearMenuItem As System.Windows.Forms.ToolStripMenuItem
	''' <summary>
	''' Assigning Nothing to a menu item field detaches any Handles-bound methods from that item.
	''' </summary>
	Friend WithEvents UndoMenuItem As System.Windows.Forms.ToolStripMenuItem
#End Region
End Class
End Namespace
