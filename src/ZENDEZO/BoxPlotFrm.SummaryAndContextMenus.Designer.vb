Namespace ZENDEZO
Partial Public NotInheritable Class BoxPlotFrm
    Inherits System.Windows.Forms.Form

#Region " Properties "

    Friend WithEvents BoxHeading As RenlevoControls.HeadingUnderline
    Friend WithEvents MedianLabel As RenlevoControls.LabelNC
    Friend WithEvents Q1Label As RenlevoControls.LabelNC
    Friend WithEvents MedianHeading As RenlevoControls.HeadingUnderline
    Friend WithEvents MinSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents MaxSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents Q3Label As RenlevoControls.LabelNC
    Friend WithEvents OutlierHeading As RenlevoControls.HeadingUnderline
    Friend WithEvents MeanLabel As RenlevoControls.LabelNC
    Friend WithEvents MaxLabel As RenlevoControls.LabelNC
    Friend WithEvents MinHeading As RenlevoControls.HeadingUnderline
    Friend WithEvents ShowOutliersBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ExportSplitButton As RenlevoControls.SplitButton
    Friend WithEvents WhiskerSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents IqrLabel As RenlevoControls.LabelNC
    Friend WithEvents SaveSplitButton As RenlevoControls.SplitButton
    Friend WithEvents LogScaleBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ChartPanel As RenlevoControls.PanelNC
    Friend WithEvents ChartContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveImageMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveDataMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomInMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomOutMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResetZoomMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyTableMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportCsvMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportPngMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportPdfMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrecisionSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents DecimalsSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents ScaleSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents WidthSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents TableContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ShowGridMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowAxisMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowLegendMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowTitleMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HideOutliersMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowMeanMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowMedianMenuItem As System.Windows.Forms.ToolStripMenuItem

#End Region

End Class
End Namespace
