Namespace ZENDEZO
Partial Public NotInheritable Class GrdFrm

    ' The names under which the rest of the program reads the data window's state, sheets and
    ' spreads. Each one is the member named in its summary; nothing here keeps a second copy.

#Region " State read under other names "

    ''' <summary>The group-by system, _groupBy.</summary>
    Friend Property GroupSettings As AppEnums.GroupBySystemType
        Get
            Return _groupBy
        End Get
        Set(value As AppEnums.GroupBySystemType)
            _groupBy = value
        End Set
    End Property

    ''' <summary>The filter definition and its flags, _groupByDefinition.</summary>
    Friend Property FilterState As AppEnums.GroupByDefinition
        Get
            Return _groupByDefinition
        End Get
        Set(value As AppEnums.GroupByDefinition)
            _groupByDefinition = value
        End Set
    End Property

    ''' <summary>The column information table, _columnSelection.</summary>
    Friend Property ColumnInfoTable As AppEnums.ColumnSelection
        Get
            Return _columnSelection
        End Get
        Set(value As AppEnums.ColumnSelection)
            _columnSelection = value
        End Set
    End Property

    ''' <summary>The column information table, _columnSelection.</summary>
    Friend Property ColumnInfo As AppEnums.ColumnSelection
        Get
            Return _columnSelection
        End Get
        Set(value As AppEnums.ColumnSelection)
            _columnSelection = value
        End Set
    End Property

    ''' <summary>The value-label lists of the data set, _exportOptions.</summary>
    Friend Property ValueLabelData As AppEnums.ExportOptions
        Get
            Return _exportOptions
        End Get
        Set(value As AppEnums.ExportOptions)
            _exportOptions = value
        End Set
    End Property

    ''' <summary>The value-label lists of the data set, _exportOptions.</summary>
    Friend Property VarAttributes As AppEnums.ExportOptions
        Get
            Return _exportOptions
        End Get
        Set(value As AppEnums.ExportOptions)
            _exportOptions = value
        End Set
    End Property

    ''' <summary>The value-label lists of the data set, _exportOptions.</summary>
    Friend Property Worksheet As AppEnums.ExportOptions
        Get
            Return _exportOptions
        End Get
        Set(value As AppEnums.ExportOptions)
            _exportOptions = value
        End Set
    End Property

    ''' <summary>The value-label lists of the data set, _exportOptions.</summary>
    Friend Property Database As AppEnums.ExportOptions
        Get
            Return _exportOptions
        End Get
        Set(value As AppEnums.ExportOptions)
            _exportOptions = value
        End Set
    End Property

    ''' <summary>Which grid has the focus, _activeViewKind.</summary>
    Friend Property CurrentTarget As AppEnums.ActiveTarget
        Get
            Return _activeViewKind
        End Get
        Set(value As AppEnums.ActiveTarget)
            _activeViewKind = value
        End Set
    End Property

    ''' <summary>Which grid has the focus, _activeViewKind.</summary>
    Friend Property ActiveTarget As AppEnums.ActiveTarget
        Get
            Return _activeViewKind
        End Get
        Set(value As AppEnums.ActiveTarget)
            _activeViewKind = value
        End Set
    End Property

    ''' <summary>Which grid has the focus, _activeViewKind.</summary>
    Friend Property kindOfCommand As AppEnums.ActiveTarget
        Get
            Return _activeViewKind
        End Get
        Set(value As AppEnums.ActiveTarget)
            _activeViewKind = value
        End Set
    End Property

    ''' <summary>Whether the variable information shows as the column sheet, SplitMode.</summary>
    Friend ReadOnly Property CurrentSheetLevel As AppEnums.DataStore
        Get
            Return SplitMode
        End Get
    End Property

    ''' <summary>Whether the variable information shows as the column sheet, SplitMode.</summary>
    Friend ReadOnly Property DataStore As AppEnums.DataStore
        Get
            Return SplitMode
        End Get
    End Property

    ''' <summary>The pending view refresh, _dataProcessor.</summary>
    Friend Property Processor As AppEnums.DataProcessor
        Get
            Return _dataProcessor
        End Get
        Set(value As AppEnums.DataProcessor)
            _dataProcessor = value
        End Set
    End Property

    ''' <summary>The open data file, _currentFile.</summary>
    Friend ReadOnly Property FileType As AppEnums.FileInfoType
        Get
            Return _currentFile
        End Get
    End Property

    ''' <summary>True once the open data file has a type other than untitled.</summary>
    Friend ReadOnly Property HasFileType As Boolean
        Get
            Return _currentFile.Type <> Values._FileList.Untitled
        End Get
    End Property

    ''' <summary>True while a data file is being loaded, _dataLoadingFlag.</summary>
    Friend ReadOnly Property IsLoadingFile As Boolean
        Get
            Return _dataLoadingFlag
        End Get
    End Property

    ''' <summary>True while an undo or redo runs, _sheetDirtyFlag.</summary>
    Friend ReadOnly Property IsUndoing As Boolean
        Get
            Return _sheetDirtyFlag
        End Get
    End Property

    ''' <summary>True while an undo or redo runs, _sheetDirtyFlag.</summary>
    Friend ReadOnly Property IsRedoing As Boolean
        Get
            Return _sheetDirtyFlag
        End Get
    End Property

    ''' <summary>
    ''' Set by the paste, multi-range edit, import, fill, data-type and note actions while they
    ''' run. All start False.
    ''' </summary>
    Friend IsPasting As Boolean
    Friend IsBusy As Boolean
    Friend IsImporting As Boolean
    Friend InQuery As Boolean
    Friend FlagEvent As Boolean
    Friend ChangingDataType As Boolean
    Friend AddNoteSelection As Boolean
    Friend IAmLoadingNewSpreadSheetFrm As Boolean

#End Region

#Region " Sheets and spreads read under other names "

    ''' <summary>The data sheet, Sheet.</summary>
    Friend Function GetDataSheet() As FarPoint.Win.Spread.SheetView
        Return Sheet
    End Function
    ''' <summary>The data sheet, Sheet.</summary>
    Friend Function DataSheet() As FarPoint.Win.Spread.SheetView
        Return Sheet
    End Function
    ''' <summary>The data sheet, Sheet.</summary>
    Friend Function GetActiveSheet() As FarPoint.Win.Spread.SheetView
        Return Sheet
    End Function
    ''' <summary>The data sheet, Sheet.</summary>
    Friend Function GetActiveSheetView() As FarPoint.Win.Spread.SheetView
        Return Sheet
    End Function
    ''' <summary>The data sheet, Sheet.</summary>
    Friend Function ActiveSheet() As FarPoint.Win.Spread.SheetView
        Return Sheet
    End Function
    ''' <summary>The data sheet, Sheet.</summary>
    Friend ReadOnly Property DataView As FarPoint.Win.Spread.SheetView
        Get
            Return Sheet
        End Get
    End Property
    ''' <summary>The data sheet, Sheet.</summary>
    Friend ReadOnly Property DataSheetView As FarPoint.Win.Spread.SheetView
        Get
            Return Sheet
        End Get
    End Property
    ''' <summary>The data sheet, Sheet.</summary>
    Friend ReadOnly Property MainSheet As FarPoint.Win.Spread.SheetView
        Get
            Return Sheet
        End Get
    End Property
    ''' <summary>The data sheet, Sheet.</summary>
    Friend ReadOnly Property ActiveOutputWorkSheet As FarPoint.Win.Spread.SheetView
        Get
            Return Sheet
        End Get
    End Property
    ''' <summary>The row-header column of the data sheet, whose font other grids copy.</summary>
    Friend ReadOnly Property HeaderSample As FarPoint.Win.Spread.Column
        Get
            Return Sheet.RowHeader.Columns(0)
        End Get
    End Property

    ''' <summary>The variable-information row sheet (one column a variable), PreviewSheet.</summary>
    Friend Function GetVariableSheet() As FarPoint.Win.Spread.SheetView
        Return PreviewSheet
    End Function
    ''' <summary>The variable-information row sheet, PreviewSheet.</summary>
    Friend Function VariableSheet() As FarPoint.Win.Spread.SheetView
        Return PreviewSheet
    End Function
    ''' <summary>The variable-information row sheet, PreviewSheet.</summary>
    Friend Function GetInfoSheet() As FarPoint.Win.Spread.SheetView
        Return PreviewSheet
    End Function
    ''' <summary>The variable-information row sheet, whose rows are limited, PreviewSheet.</summary>
    Friend Function GetRowLimitedSheet() As FarPoint.Win.Spread.SheetView
        Return PreviewSheet
    End Function
    ''' <summary>The variable-information row sheet, PreviewSheet.</summary>
    Friend ReadOnly Property Var_View As FarPoint.Win.Spread.SheetView
        Get
            Return PreviewSheet
        End Get
    End Property
    ''' <summary>
    ''' The variable-information column sheet (one row a variable), whose columns are limited,
    ''' SheetView2.
    ''' </summary>
    Friend Function GetColumnLimitedSheet() As FarPoint.Win.Spread.SheetView
        Return SheetView2
    End Function
    ''' <summary>The variable-information column sheet, SheetView2.</summary>
    Friend ReadOnly Property ActiveSpread As FarPoint.Win.Spread.SheetView
        Get
            Return SheetView2
        End Get
    End Property
    ''' <summary>The descriptive-statistics sheet, GetSheetView.</summary>
    Friend ReadOnly Property DescStatView As FarPoint.Win.Spread.SheetView
        Get
            Return GetSheetView()
        End Get
    End Property

    ''' <summary>The variable-information spread, Spread.</summary>
    Friend Function GetSpread() As FarPoint.Win.Spread.FpSpread
        Return Spread
    End Function
    ''' <summary>The variable-information spread, Spread.</summary>
    Friend Function FpSpread1() As FarPoint.Win.Spread.FpSpread
        Return Spread
    End Function
    ''' <summary>The variable-information spread, Spread.</summary>
    Friend ReadOnly Property OutputSpread As FarPoint.Win.Spread.FpSpread
        Get
            Return Spread
        End Get
    End Property

    ''' <summary>The data spread, PreviewSpread.</summary>
    Friend Function GetDataSpread() As FarPoint.Win.Spread.FpSpread
        Return PreviewSpread
    End Function
    ''' <summary>The data spread, PreviewSpread.</summary>
    Friend Function GetMainForm() As FarPoint.Win.Spread.FpSpread
        Return PreviewSpread
    End Function
    ''' <summary>The data spread, PreviewSpread.</summary>
    Friend Function GetActiveSpread() As FarPoint.Win.Spread.FpSpread
        Return PreviewSpread
    End Function
    ''' <summary>The data spread, PreviewSpread.</summary>
    Friend Function GetMainSpreadsheet() As FarPoint.Win.Spread.FpSpread
        Return PreviewSpread
    End Function
    ''' <summary>The data spread, PreviewSpread.</summary>
    Friend Function GetSpreadControl() As FarPoint.Win.Spread.FpSpread
        Return PreviewSpread
    End Function
    ''' <summary>The data spread, PreviewSpread.</summary>
    Friend Function GetGrid() As FarPoint.Win.Spread.FpSpread
        Return PreviewSpread
    End Function
    ''' <summary>The data spread, PreviewSpread.</summary>
    Friend Function GetDataGrid() As FarPoint.Win.Spread.FpSpread
        Return PreviewSpread
    End Function
    ''' <summary>The data spread, PreviewSpread.</summary>
    Friend Function TheWorkSheet() As FarPoint.Win.Spread.FpSpread
        Return PreviewSpread
    End Function
    ''' <summary>The data spread, PreviewSpread.</summary>
    Friend Function SheetPanel() As FarPoint.Win.Spread.FpSpread
        Return PreviewSpread
    End Function
    ''' <summary>The data spread, which takes the focus back after a tool dialog, PreviewSpread.</summary>
    Friend Function GetFocusControl() As FarPoint.Win.Spread.FpSpread
        Return PreviewSpread
    End Function
    ''' <summary>The data spread, PreviewSpread.</summary>
    Friend ReadOnly Property DataSpread As FarPoint.Win.Spread.FpSpread
        Get
            Return PreviewSpread
        End Get
    End Property
    ''' <summary>The data spread, PreviewSpread.</summary>
    Friend ReadOnly Property MainSpread As FarPoint.Win.Spread.FpSpread
        Get
            Return PreviewSpread
        End Get
    End Property
    ''' <summary>The data spread, whose skin other grids copy, PreviewSpread.</summary>
    Friend ReadOnly Property CustomSkin As FarPoint.Win.Spread.FpSpread
        Get
            Return PreviewSpread
        End Get
    End Property
    ''' <summary>The data spread, PreviewSpread.</summary>
    Friend ReadOnly Property DataPanel As FarPoint.Win.Spread.FpSpread
        Get
            Return PreviewSpread
        End Get
    End Property

    ''' <summary>The editor of numeric data columns, TextEditor.</summary>
    Friend ReadOnly Property PrimaryEditor As Values.PrintSettings
        Get
            Return TextEditor
        End Get
    End Property
    ''' <summary>The editor of the second data kind's columns, _groupByState.</summary>
    Friend ReadOnly Property SecondaryEditor As AppEnums.GroupByState
        Get
            Return _groupByState
        End Get
    End Property
    ''' <summary>The editor of the third data kind's columns, FormatInfo.</summary>
    Friend ReadOnly Property TertiaryEditor As AppEnums.DataSource
        Get
            Return FormatInfo
        End Get
    End Property
    ''' <summary>The default cell type of the window's sheets, LabelCells.</summary>
    Friend ReadOnly Property GeneralCellType As AppEnums.LabelCellType
        Get
            Return LabelCells
        End Get
    End Property
    ''' <summary>The default cell type of the window's sheets, LabelCells.</summary>
    Friend ReadOnly Property TextCellType As AppEnums.LabelCellType
        Get
            Return LabelCells
        End Get
    End Property
    ''' <summary>The default cell type of the window's sheets, LabelCells.</summary>
    Friend ReadOnly Property DefaultTextCellType As AppEnums.LabelCellType
        Get
            Return LabelCells
        End Get
    End Property
    ''' <summary>The focus indicator of the grid that has the focus, EnhancedFocusRenderer.</summary>
    Friend ReadOnly Property ActiveMarquee As FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer
        Get
            Return EnhancedFocusRenderer
        End Get
    End Property
    ''' <summary>The focus indicator of the other grids, SolidFocusRenderer.</summary>
    Friend ReadOnly Property ActiveDotted As FarPoint.Win.Spread.SolidFocusIndicatorRenderer
        Get
            Return SolidFocusRenderer
        End Get
    End Property

#End Region

#Region " Controls read under other names "

    ''' <summary>The recalculate button of the status bar, shown while a recalculation waits.</summary>
    Friend Function GetButton() As RenlevoControls.ButtonOrange
        Return StatusBtn_RecalcAll
    End Function
    ''' <summary>The filter button of the status bar.</summary>
    Friend Function GetStatusLabelFilter() As RenlevoControls.ButtonOrange
        Return StatusBtn_Filter
    End Function
    ''' <summary>The Data, Filter, Activate menu item.</summary>
    Friend Function GetMenuItemFilter() As System.Windows.Forms.ToolStripMenuItem
        Return Menu_Data_Filter_Activate
    End Function
    Friend Function GetPanel13() As RenlevoControls.PanelNC
        Return panel13
    End Function
    Friend Function GetPanelMain() As RenlevoControls.PanelNC
        Return Panel_UpgradeAd
    End Function
    Friend Function GetVelvet() As System.Windows.Forms.ToolStripMenuItem
        Return Menu_Data_GroupBy_Activate
    End Function
    Friend Function GetDropDownPopupMain() As RenlevoControls.DropDownButtonOrangeCustomPopup
        Return Btn_GroupBy
    End Function
    Friend Function GetDropDownPopupSecond() As RenlevoControls.DropDownButtonOrangeCustomPopup
        Return Btn_Filter
    End Function
    ''' <summary>The upgrade-advert button.</summary>
    Friend Function GetButtonNCPrimary() As RenlevoControls.ButtonNC
        Return Btn_UpgradeAd
    End Function
    ''' <summary>The autosave timer.</summary>
    Friend Function GetTimer() As System.Windows.Forms.Timer
        Return AutoSaveTimer
    End Function
    ''' <summary>The auto-recover worker, GetWorker.</summary>
    Friend Function GetBackgroundWorker() As System.ComponentModel.BackgroundWorker
        Return GetWorker()
    End Function

#End Region

#Region " Methods called under other names "

    ''' <summary>Asks whether to save changes before closing; nonzero when closing is called off.</summary>
    Friend Function GetBusyState() As Integer
        Return ConfirmSaveChanges()
    End Function

    ''' <summary>Grows the data sheet's rows, EnsureRowCapacity.</summary>
    Friend Sub EnsureRowCount(indx As Integer, Optional extra As Integer = 1000)
        EnsureRowCapacity(indx, extra)
    End Sub
    Friend Sub SetRowCount(indx As Integer, Optional extra As Integer = 1000)
        EnsureRowCapacity(indx, extra)
    End Sub
    Friend Sub UpdateGridRows(indx As Integer, Optional extra As Integer = 1000)
        EnsureRowCapacity(indx, extra)
    End Sub
    Friend Sub SetTopLeft(indx As Integer, Optional extra As Integer = 1000)
        EnsureRowCapacity(indx, extra)
    End Sub
    Friend Sub SetTopChar(indx As Integer, Optional extra As Integer = 1000)
        EnsureRowCapacity(indx, extra)
    End Sub
    Friend Sub SetProgress(indx As Integer, Optional extra As Integer = 1000)
        EnsureRowCapacity(indx, extra)
    End Sub

    ''' <summary>Grows the data sheet's columns, EnsureColumnCapacity.</summary>
    Friend Sub EnsureColumnCount(indx As Integer, Optional extra As Integer = 256)
        EnsureColumnCapacity(indx, extra)
    End Sub
    Friend Sub SetGridSize(indx As Integer, Optional extra As Integer = 256)
        EnsureColumnCapacity(indx, extra)
    End Sub
    Friend Sub SetHeight(indx As Integer, Optional extra As Integer = 256)
        EnsureColumnCapacity(indx, extra)
    End Sub
    Friend Sub PrepareSheet(indx As Integer, Optional extra As Integer = 256)
        EnsureColumnCapacity(indx, extra)
    End Sub

    ''' <summary>Shows the variable-information pane, ToggleVarInfo; callers test VarInfoShowingFlag first.</summary>
    Friend Sub ShowVariableInfo()
        ToggleVarInfo()
    End Sub

    ''' <summary>Shows the variable information as the row or the column sheet, SetActiveView.</summary>
    Friend Sub ShowSheetLevel_FromStacks(ByVal view As AppEnums.DataStore)
        SetActiveView(view)
    End Sub
    ''' <summary>Brings the active cell and selection of the given view into sight, ShowActiveCellWithSelection.</summary>
    Friend Sub ShowSheetLevel_FromStacks(ByVal ID As AppEnums.DataProcessor)
        ShowActiveCellWithSelection(ID)
    End Sub

    ''' <summary>Refreshes the view after a change, ApplyViewCommand.</summary>
    Friend Sub RefreshDisplay(ByVal ID As AppEnums.DataProcessor)
        ApplyViewCommand(ID)
    End Sub

    ''' <summary>Runs a command of the filter menu, FilterSubs.</summary>
    Friend Sub FilterTabSubs(ByVal SubNo As Integer, ByRef ParentFrm As System.Windows.Forms.Form)
        FilterSubs(SubNo, ParentFrm)
    End Sub

    ''' <summary>Sets the automatic recalculation of transformations, SetRecalcState.</summary>
    Friend Sub SetChanged(ByVal TransOn As Boolean, ByVal DoUndo As Boolean)
        SetRecalcState(TransOn, DoUndo)
    End Sub

    ''' <summary>
    ''' Writes the contrast columns that the Create Contrasts tool set up. Source column
    ''' SelectedRows(g) gets RowCount result columns from ColumnCount + RowCount * (g - 1) on; in
    ''' each data row, result column level holds Measures(level, k) for the category k whose value
    ''' Cells(g, k) the row holds. Rows with no category, and rows down to the old data of the
    ''' result columns (Limit), are left blank.
    ''' </summary>
    Friend Sub InsertBlock(ByRef settings As AppEnums.GroupSettings)
        Dim g, level, k, row, col, category As Integer
        Dim value As Object
        Dim kind As Values.DataKind

        EnsureRowCapacity(settings.Depth, 1000)
        EnsureColumnCapacity(settings.Padding, 256)
        For g = 1 To settings.LastRow
            kind = ProcDataHelpers.ToDataType(settings.SelectedRows(g))
            For row = 1 To Math.Max(settings.Depth, settings.Limit)
                category = 0
                If row <= settings.Indexes(g) Then
                    value = ProcDataHelpers.GetCellValue(Sheet, row, settings.SelectedRows(g))
                    If value IsNot Nothing AndAlso CStr(value) <> "" Then
                        For k = 1 To settings.Offset
                            If DuplicateChecker.ValuesEqual(kind, value, settings.Cells(g, k)) Then
                                category = k
                                Exit For
                            End If
                        Next k
                    End If
                End If
                For level = 1 To settings.RowCount
                    col = settings.ColumnCount + settings.RowCount * (g - 1) + level - 1
                    If category > 0 AndAlso level <= settings.Measures.GetUpperBound(0) AndAlso category <= settings.Measures.GetUpperBound(1) Then
                        ProcDataHelpers.WriteCellValue(Sheet, row, col, settings.Measures(level, category))
                    Else
                        ProcDataHelpers.WriteCellValue(Sheet, row, col, Nothing)
                    End If
                Next level
            Next row
        Next g
    End Sub

    ''' <summary>
    ''' Repaints the data and variable-information grids only, while the filter strings are being
    ''' rewritten (FilterState.NoUpdate): the filter itself is not run again.
    ''' </summary>
    Friend Sub RefreshFilter()
        PreviewSpread.Refresh()
        Spread.Refresh()
    End Sub

    ''' <summary>Turns the filter of the data grid on or off once an advanced filter is written, FilterEvaluator.SetFilterState.</summary>
    Friend Sub SetFilterGrid(ByVal state As Boolean)
        FilterEvaluator.SetFilterState(state, True)
    End Sub

#End Region

End Class
End Namespace
