' Declares the form's captions, heading underlines, spin boxes, check boxes, split buttons, plot
' panel, two context menus and a set of menu items as Friend WithEvents fields. Because of
' WithEvents, any method whose Handles clause names one of these fields is attached to whatever
' instance the field holds. Assigning a new control to a field detaches those handlers from the
' old control and attaches them to the new one. Each field starts as Nothing, so a control must be
' assigned before its members are used.
Imports RenlevoControls

Namespace ZENDEZO
    Partial Public NotInheritable Class ViolinPlotFrm
        Inherits Form

#Region " RENLEVO Automatic Code "

        Friend WithEvents NoteLabel2 As LabelNC

        Friend WithEvents LeftAxisLabel As LabelNC

        Friend WithEvents TitleUnderline As HeadingUnderline

        Friend WithEvents MinimumSpinBox As SpinBoxNC

        Friend WithEvents MaximumSpinBox As SpinBoxNC

        Friend WithEvents BottomAxisLabel As LabelNC

        Friend WithEvents SubtitleUnderline As HeadingUnderline

        Friend WithEvents XAxisCaption As LabelNC

        Friend WithEvents YAxisCaption As LabelNC

        Friend WithEvents FooterUnderline2 As HeadingUnderline

        Friend WithEvents ShowGridCheckBox2 As CheckBoxNC

        Friend WithEvents ExportSplitButton As SplitButton

        Friend WithEvents BinCountSpinBox2 As SpinBoxNC

        Friend WithEvents StatusLabel As LabelNC

        Friend WithEvents PrintSplitButton As SplitButton

        Friend WithEvents ShowLegendCheckBox As CheckBoxNC

        ''' <summary>
        ''' Friend access lets any code in the same assembly reach this panel, not only the form
        ''' itself.
        ''' </summary>
        Friend WithEvents PlotPanel As PanelNC

        Friend WithEvents PlotContextMenu As ContextMenuStrip

        ''' <summary>
        ''' These menu items are only fields; their Click handlers fire for whichever instance each
        ''' field currently holds.
        ''' </summary>
        Friend WithEvents SavePlotMenuItem As ToolStripMenuItem
        Friend WithEvents CopyPlotMenuItem As ToolStripMenuItem
        Friend WithEvents PrintPlotMenuItem As ToolStripMenuItem
        Friend WithEvents ZoomInMenuItem As ToolStripMenuItem
        Friend WithEvents ZoomOutMenuItem As ToolStripMenuItem
        Friend WithEvents ResetZoomMenuItem As ToolStripMenuItem
        Friend WithEvents ExportDataMenuItem As ToolStripMenuItem
        Friend WithEvents ImportDataMenuItem As ToolStripMenuItem
        Friend WithEvents ShowOutliersMenuItem As ToolStripMenuItem
        Friend WithEvents ShowMeanMenuItem As ToolStripMenuItem
        Friend WithEvents ShowMedianMenuItem As ToolStripMenuItem

        Friend WithEvents KernelWidthSpinBox As SpinBoxNC

        Friend WithEvents SmoothingSpinBox As SpinBoxNC

        Friend WithEvents AxisMinSpinBox As SpinBoxNC

        Friend WithEvents AxisMaxSpinBox As SpinBoxNC

        ''' <summary>
        ''' This second context menu strip is a separate field from PlotContextMenu, so each can be
        ''' reassigned without affecting the other's handlers.
        ''' </summary>
        Friend WithEvents LegendContextMenu As ContextMenuStrip

        Friend WithEvents ColorPaletteMenuItem As ToolStripMenuItem
        Friend WithEvents GridLinesMenuItem As ToolStripMenuItem
        Friend WithEvents FontSizeMenuItem As ToolStripMenuItem
        Friend WithEvents LineWidthMenuItem As ToolStripMenuItem
        Friend WithEvents ExportImageMenuItem As ToolStripMenuItem
        Friend WithEvents HelpMenuItem As ToolStripMenuItem
        Friend WithEvents AboutMenuItem As ToolStripMenuItem

#End Region

    End Class
End Namespace
