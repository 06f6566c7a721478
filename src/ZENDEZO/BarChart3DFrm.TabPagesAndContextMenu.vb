' Declares the chart form's controls as Friend WithEvents fields: combo box, tab pages, title
' panels, action buttons and two context menus with their items, so code in this class can bind
' their events.
Namespace ZENDEZO
Partial Public NotInheritable Class BarChart3DFrm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' WithEvents lets methods in this class attach to the combo box's events with Handles clauses,
    ''' and assigning a new instance moves those bindings to it.
    ''' </summary>
    Friend WithEvents ChartStyleComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents DataTabPage As System.Windows.Forms.TabPage
    Friend WithEvents HeaderPanel As RenlevoControls.PanelLabelTop
    Friend WithEvents OptionsTabPage As System.Windows.Forms.TabPage
    Friend WithEvents TitlePanel As RenlevoControls.PanelLabelTop
    ''' <summary>
    ''' Four button fields of one type; Handles clauses can bind each one separately.
    ''' </summary>
    Friend WithEvents ApplyButton As RenlevoControls.ButtonNC
    Friend WithEvents CancelButton As RenlevoControls.ButtonNC
    Friend WithEvents PrintButton As RenlevoControls.ButtonNC
    Friend WithEvents CloseButton As RenlevoControls.ButtonNC
    Friend WithEvents BorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents ColorsTabPage As System.Windows.Forms.TabPage
    Friend WithEvents LabelsTabPage As System.Windows.Forms.TabPage
    Friend WithEvents AxesTabPage As System.Windows.Forms.TabPage
    Friend WithEvents AxisTitlePanel As RenlevoControls.PanelLabelTop
    Friend WithEvents ValueTitlePanel As RenlevoControls.PanelLabelTop
    Friend WithEvents CategoryTitlePanel As RenlevoControls.PanelLabelTop
    Friend WithEvents GridPanel As RenlevoControls.PanelNC
    Friend WithEvents SectionUnderline As RenlevoControls.HeadingUnderline
    ''' <summary>
    ''' Declaring these items only reserves references, and an item appears in no menu until it is
    ''' added to a strip's Items collection.
    ''' </summary>
    Friend WithEvents ChartContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomInMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomOutMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResetMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RotateMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UndoMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RedoMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A second strip; it appears only once it is assigned to a control's ContextMenuStrip property
    ''' or shown explicitly.
    ''' </summary>
    Friend WithEvents DataContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents HelpMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Every field here starts as Nothing, so using one before its control is created throws
    ''' NullReferenceException.
    ''' </summary>
    Friend WithEvents FileMenuItem As System.Windows.Forms.ToolStripMenuItem
#End Region
End Class
End Namespace
