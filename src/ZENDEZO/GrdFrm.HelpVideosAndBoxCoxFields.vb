' Declares, as Friend WithEvents fields of the GrdFrm form, the menu items, separators, buttons,
' panels, spreadsheet control, sheet and background worker for Box-Cox, help-video, contrast and
' descriptive-statistics features. No field is initialized here, so each one is Nothing until
' assigned elsewhere. Because the fields are WithEvents, any Handles clause that names them
' attaches and detaches automatically whenever the field is reassigned.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Imports System.Drawing.Imaging

Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model

Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class GrdFrm
   Inherits System.Windows.Forms.Form

    Friend WithEvents _separator33 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Parent item for the three Box-Cox variants declared just below it: single, multi-group and
    ''' linear regression.
    ''' </summary>
    Friend WithEvents _dataBoxCoxMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _boxCoxSingleItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _boxCoxMultiGroupItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _boxCoxLinRegItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separator50 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _helpVideosItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _helpVideosDataWindowItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separator52 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _helpVideosGettingStartedItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separator53 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _helpVideosAllItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _helpGettingStartedWindowItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Friend access lets other code in the assembly reach this button directly, not only code in
    ''' the form.
    ''' </summary>
    Friend WithEvents _helpVideosButton As RenlevoControls.ButtonOrange
    Friend WithEvents _helpVideosRenamingColumnsItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _helpVideosColumnLabelsItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _helpVideosDataTypeFormatItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _helpVideosValueLabelsItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _helpVideosValueOrderItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _helpVideosTransformationsItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _helpVideosFiltersItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _helpVideosDataFillToolItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _purchaseButton As RenlevoControls.ButtonOrange
    Friend WithEvents _dataContrastsItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separator79 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Box-Cox items of their own that mirror the _dataBoxCox set, so handlers for both sets need
    ''' to be kept in step.
    ''' </summary>
    Friend WithEvents _toolsBoxCoxItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _toolsBoxCoxSingleItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _toolsBoxCoxMultiGroupItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _toolsBoxCoxLinRegItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separator23 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' BackgroundWorker runs DoWork on a thread-pool thread, so that handler must not touch the
    ''' spread or other controls directly.
    ''' </summary>
    Friend WithEvents _autosaveWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents _fpsDsSpread As FarPoint.Win.Spread.FpSpread
    ''' <summary>
    ''' Handlers declared on this sheet follow the field, not whichever sheet the spread later
    ''' displays.
    ''' </summary>
    Friend WithEvents _fpsDsDataSheet As FarPoint.Win.Spread.SheetView
    Friend WithEvents _fpsDsSplit As RenlevoControls.SplitContainerNC
    Friend WithEvents _bottomSpacerPanel As RenlevoControls.PanelNC
    Friend WithEvents _panel17 As RenlevoControls.PanelNC
    Friend WithEvents _separator143 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _viewDescStatItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _descStatOpenCurvedPanel As RenlevoControls.PanelCurvedNC
End Class

End Namespace
