Namespace ZENDEZO
Partial Class GrdFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents dataVariableInfoGroupOrderItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Data_VariableInfo_Transformation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dataVariableInfoNoteItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dataVariableInfoFilterItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Data_Font As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _MnuData_5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents dataFilterEditItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dataSeparator61 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents dataFilterActivateItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dataFilterHideRowsItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dataTransformationsMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Data_Transformations_Edit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Data_Transformations_IfThenEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dataTransformationsRecodeEditItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dataSeparator60 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents dataTransformationsAutoRecalcItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Data_Transformations_RecalcAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dataValueLabelsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dataValueLabelsListManagerItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Data_Sort As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Data_Fill As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dataStackItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dataUnstackItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _MnuData_12 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _MnuEdit_11 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents fileDescriptionItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents separator47 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents panel225 As RenlevoControls.PanelNC
    Friend WithEvents panel14 As RenlevoControls.PanelNC
    Public WithEvents Menu_Edit_Insert As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Edit_Delete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents editAddRowsColsItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Edit_RowsCols As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Edit_ResizeRC_Defaults As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Edit_ResizeRC_DataTitles As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Edit_ResizeRC_Data As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents Context_Edit_Insert As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Context_Edit_Delete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents separator45 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents contextAddRowsColsItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents contextFilterMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents contextFilterEditItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents separator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents contextFilterActivateItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents contextFilterHideRowsItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents contextTransformationsMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Context_Edit_Transformations_Edit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Context_Edit_Transformations_IfThenEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents contextTransformationsRecodeEditItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents separator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents contextTransformationsAutoRecalcItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Context_Edit_Transformations_RecalcAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fileExportAccessItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents separator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents fileExportSubsetAccessItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents separator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents viewShowValueLabelsItem As System.Windows.Forms.ToolStripMenuItem

End Class
End Namespace
