' Loads a data file into the grid form and hands saving and recovery to helper routines and
' dialogs. LoadWorkbookFile calls OpenDataFile, which either restores a workbook through
' ProcDataHelpers or runs an ImportForm, and reports back only through the shared fields
' _exportPendingFlag (failure) and _mergeFlag (dialog not confirmed). After a successful open,
' LoadWorkbookFile records the file info, refreshes cells, filters and column selection, and
' redraws. SaveDataFile and TryAutoRecover follow the same pattern: _printPendingFlag signals
' failure and _groupByActiveFlag signals cancellation.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Reporting
Imports System
Imports System.Windows.Forms
Imports System.Math
Imports DoubleType = System.Double
Imports System.Drawing.Drawing2D


Namespace ZENDEZO
Partial Public Class GrdFrm
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' When quietOpen is True, the import dialog, the save-menu entry and the column-selection
    ''' warning are all skipped.
    ''' </summary>
    Friend Sub LoadWorkbookFile(Optional ByVal quietOpen As Boolean = False)
        ' Both form flags are cleared while the load runs and restored after the Try block, so
        ' they come back whether the load succeeds or throws.
        Dim savedLoadedFlag As Boolean = GrdFrmLoadedFlag
        Dim savedUpdateFlag As Boolean = UpdateFPSVIShortFlag
        GrdFrmLoadedFlag = False
        UpdateFPSVIShortFlag = False
        Cursor.Current = Cursors.WaitCursor
        _exportPendingFlag = False
        Dim i As Boolean
        Dim j As Integer
        Dim m, n As String
        Dim r As Integer
        Try
            If _currentFile.Name(0) > "" Then
                ' The form opens a file only when the name is empty by PathHelper's test or is an
                ' untitled auto-recover file, and also either auto-recover is off or its recovery
                ' file name is empty. VB's And/Or evaluate every operand here.
                If (PathHelper.IsEmptyName(_currentFile.Name(0)) Or (_currentFile.Type = Values._FileList.Untitled And _currentFile.AutoRecoverActive)) And (Not _currentFile.AutoRecoverActive Or _currentFile.AutoRecoverActive And PathHelper.IsEmptyName(_currentFile.AutoRecoverFileName)) Then
                    ' A file imported from a macro is also opened without the dialog.
                    i = quietOpen Or _currentFile.ImportFromMacro
                    OpenDataFile(i)
                    ' OpenDataFile sets this when an import or restore fails; the workbook and
                    ' file info are then reset and the rest of the load is skipped.
                    If _exportPendingFlag Then
                        ResetFileInfo()
                        ResetWorkbook()
                        Exit Try
                    End If
                    ' _mergeFlag means the import dialog closed without OK, so the current grid is
                    ' left untouched.
                    If _mergeFlag Then
                        Exit Try
                    End If
                    GlobalSettings.CurrentFileInfoType = CType(_currentFile.Clone(), AppEnums.FileInfoType)
                    If Not quietOpen Then
                        ' RENLEVO_8 files get a save-menu entry with no import string; other types
                        ' store either the macro's import string or a built import spec string.
                        If _currentFile.Type = Values._FileList.RENLEVO_8 Then
                            SaveFileMenu(GlobalSettings.CurrentFileInfoType.Name(0), "", 0)
                            ImportSpecParser.ReportStatus(5003)
                        Else
                            SaveFileMenu(GlobalSettings.CurrentFileInfoType.Name(0), If(_currentFile.ImportFromMacro, _currentFile.AutoImportString, StringTable.ReadString(425356) & ImportSpecParser.BuildImportSpecString()), GlobalSettings.CurrentFileInfoType.ImportChoicePermanent)
                            ImportSpecParser.ReportStatus(5004)
                        End If
                    End If
                    ProcDataHelpers.UpdateAllCells(True)
                    _dataLoadingFlag = True
                    ' ApplyFilter's result and grouping pick the state: success with grouping
                    ' gives (True, False), success without grouping gives (False, True), and
                    ' failure gives (grouping enabled, True).
                    If FilterEvaluator.ApplyFilter(quietOpen, True) Then
                        If _groupByDefinition.IsEnabled Then
                            FilterEvaluator.SetFilterState(True, False)
                        Else
                            FilterEvaluator.SetFilterState(False, True)
                        End If
                    Else
                        FilterEvaluator.SetFilterState(_groupByDefinition.IsEnabled, True)
                    End If
                    FilterEvaluator.SetFilterActive(_groupByDefinition.ShowDetails, False)
                    _groupByDefinition.UseSavedFilter = False
                    _dataLoadingFlag = False
                    ' Column selection runs only when items exist. Items are indexed from 1 to
                    ' Total, and IsFirst deselects every one of them.
                    If _columnSelection.Total > 0 Then
                        _dataLoadingFlag = True
                        InputParser.RefreshAll()
                        If _columnSelection.IsFirst Then
                            For j = 1 To _columnSelection.Total
                                InputParser.SetItemSelected(False, _columnSelection.Items(j), False)
                            Next j
                        End If
                        ' The warning appears only when the open is not quiet, and it also opens
                        ' the variable info panel if that panel is hidden.
                        If Not quietOpen AndAlso (_columnSelection.IsLast Or _columnSelection.IsOpen) Then
                            m = StringTable.ReadString(425371)
                            m &= StringTable.ReadString(425444)
                            m &= StringTable.ReadString(425541)
                            m &= StringTable.ReadString(425632)
                            m &= StringTable.ReadString(425729)
                            m &= StringTable.ReadString(425796)
                            MessageBox.Show(m, StringTable.ReadString(425911), MessageBoxButtons.OK, MessageBoxIcon.Hand)
                            If Not VarInfoShowingFlag Then
                                SetVarInfoVisible(True)
                            End If
                        End If
                        _dataLoadingFlag = False
                    End If
                    If _groupBy.GroupByON Then
                        ProcDataHelpers.SetGroupByEnabled(True, True)
                    End If
                    UpdateWindowTitle()
                    CopyCellValues()
                    SetRowHeaderWidths()
                    GlobalSettings.CurrentLicenseInfo.ErrorLog.Reset()
                End If
            End If
            ' These steps run even when no file was opened.
            FilterEvaluator.EnsureActiveRowVisible()
            SetStatusText(Sheet.ActiveCell.Value)
            Application.DoEvents()
        Catch ex As Exception
            ' Error number 57 gets one message and any other error gets a general one; both
            ' include the file name.
            Select Case Err.Number
                Case 57
                    n = StringTable.ReadString(425954) & _currentFile.Name(0) & StringTable.ReadString(426005)
                Case Else
                    n = StringTable.ReadString(426098) & _currentFile.Name(0) & StringTable.ReadString(426193)
            End Select
            If n > "" Then
                MessageBox.Show(n, StringTable.ReadString(419202), MessageBoxButtons.OK, MessageBoxIcon.Hand)
            End If
            ' Any exception leaves an empty workbook and cleared file info.
            ResetFileInfo()
            ResetWorkbook()
            _dataLoadingFlag = False
        End Try
        ProcDataHelpers.ResetLayout()
        GrdFrmLoadedFlag = savedLoadedFlag
        UpdateFPSVIShortFlag = savedUpdateFlag
        Me.Refresh()
        PreviewSpread.Focus()
        ApplyFocusRenderers(AppEnums.ActiveTarget.Normal)
        Cursor.Current = Cursors.Default
        ' Column widths are copied from Sheet to the sheet view for zero-based columns 0 to
        ' FirstRowIndex-1; for example, FirstRowIndex 3 copies columns 0, 1 and 2.
        If DescStatShowingFlag Then
            For r = 1 To GlobalSettings.FirstRowIndex
                GetSheetView().SetColumnWidth(r - 1, Sheet.GetColumnWidth(r - 1))
            Next r
            RefreshDescStats(True)
        End If
    End Sub

    ''' <summary>
    ''' OpenDataFile returns nothing and reports its outcome through flags: _exportPendingFlag is
    ''' set on failure and _mergeFlag when the dialog is not confirmed. Both are cleared on entry.
    ''' </summary>
    Public Sub OpenDataFile(ByVal OpenQuiet As Boolean)
        _saveRequiredFlag = True
        _exportPendingFlag = False
        _mergeFlag = False
        Application.DoEvents()
        Dim importDialog As ImportForm
        Dim hasError As Boolean
        Dim result As DialogResult
        ' While auto-recover is active, the workbook is restored from AutoRecoverFileName whatever
        ' the file type.
        If Not _currentFile.AutoRecoverActive Then
            Select Case _currentFile.Type
                Case Values._FileList.RENLEVO_8
                    ' The helper receives _exportPendingFlag, and the flag is checked right after
                    ' the call to stop on failure.
                    ProcDataHelpers.RestoreAutoRecoverWorkbook(_currentFile.Name(0), _exportPendingFlag)
                    If _exportPendingFlag Then
                        Exit Sub
                    End If
                Case Else
                    RangeSolver.ShowWaitCursor()
                    importDialog = New ImportForm(_currentFile)
                    ' If the dialog reports an error on construction, it is never shown, but its
                    ' SourceFile is still copied back and the error path below runs.
                    If Not importDialog.HasError Then
                        If Not OpenQuiet Then
                            result = importDialog.ShowDialog()
                            If result <> DialogResult.OK Then
                                _mergeFlag = True
                            End If
                        Else
                            ' The quiet path loads the file info without showing the dialog, so it
                            ' never sets _mergeFlag.
                            importDialog.LoadFileInfo(True)
                        End If
                    End If
                    hasError = importDialog.HasError
                    ' _currentFile takes the dialog's file settings before disposal, whatever the
                    ' dialog's result.
                    _currentFile = CType(importDialog.SourceFile.Clone(), AppEnums.FileInfoType)
                    importDialog.Dispose()
                    If hasError Then
                        _exportPendingFlag = True
                        Exit Sub
                    End If
                    If _mergeFlag Then
                        Exit Sub
                    End If
            End Select
        Else
            ProcDataHelpers.RestoreAutoRecoverWorkbook(_currentFile.AutoRecoverFileName, _exportPendingFlag)
            If _exportPendingFlag Then
                Exit Sub
            End If
        End If
        ' These view settings are reset only after a successful open or restore.
        Application.DoEvents()
        GlobalSettings.SelectedRowIndex = 0
        GlobalSettings.ShowGridLines = False
        _groupByDefinition.UseSavedFilter = False
        _exportOptions.IsEmpty = False
        _groupBy.GroupByChanged = False
    End Sub

    ''' <summary>
    ''' SaveDataFile uses F only for RENLEVO_8 files; other types take their settings from
    ''' _backupFile through ExportForm. Failure is signalled by _printPendingFlag and cancellation
    ''' by _groupByActiveFlag.
    ''' </summary>
    Public Sub SaveDataFile(ByVal F As String)
        _printPendingFlag = False
        _groupByActiveFlag = False
        Application.DoEvents()
        Dim exportDialog As ExportForm
        Dim hasFailed, cancelled As Boolean
        Select Case _backupFile.Type
            Case Values._FileList.RENLEVO_8
                ProcDataHelpers.LoadWorkbook(F, _printPendingFlag, False)
                If _printPendingFlag Then
                    Exit Sub
                End If
                ' The view settings are reset here only when the data set's prompt option is off.
                If Not GlobalSettings.CurrentDataSetInfo.ShowPrompt Then
                    GlobalSettings.SelectedRowIndex = 0
                    GlobalSettings.ShowGridLines = False
                    _groupByDefinition.UseSavedFilter = False
                    _exportOptions.IsEmpty = False
                End If
            Case Else
                exportDialog = New ExportForm()
                ' The export form is driven through LoadFileInfo without ShowDialog, and its
                ' results are read back before disposal.
                exportDialog.LoadFileInfo(_backupFile, False)
                hasFailed = exportDialog.HasFailed
                cancelled = exportDialog.Cancelled
                _backupFile = CType(exportDialog.FileSettings.Clone(), AppEnums.FileInfoType)
                exportDialog.Dispose()
                If hasFailed Then
                    _printPendingFlag = True
                    Exit Sub
                End If
                If cancelled Then
                    _groupByActiveFlag = True
                    Exit Sub
                End If
        End Select
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' TryAutoRecover returns 0 on a direct workbook load and otherwise returns HandleSaveRequest's
    ''' result. An exception also yields 0, with _printPendingFlag set so that the error message
    ''' below is shown.
    ''' </summary>
    Private Function TryAutoRecover() As Integer
        Dim result As Integer
        Try
            ProcDataHelpers.SetStatusMessage(StringTable.ReadString(426198), False, False)
            ' The prompt option is cleared before loading, which keeps SaveDataFile's view reset
            ' enabled later.
            GlobalSettings.CurrentDataSetInfo.ShowPrompt = False
            Dim fileName As String = GlobalSettings.CurrentFileInfoType.Name(0)
            If fileName > "" Then
                result = 0
                Cursor.Current = Cursors.WaitCursor
                _printPendingFlag = False
                ' Only non-example RENLEVO_8 files load directly; every other case goes through
                ' HandleSaveRequest with the Running target.
                If GlobalSettings.CurrentFileInfoType.Type = Values._FileList.RENLEVO_8 And Not GlobalSettings.CurrentFileInfoType.IsExample Then
                    ProcDataHelpers.LoadWorkbook(fileName, _printPendingFlag, False)
                    If GlobalSettings.CurrentFileInfoType.FileAutoRecovered Then
                        UpdateWindowTitle()
                    End If
                Else
                    result = HandleSaveRequest(AppEnums.ExportTarget.Running)
                End If
                ' Exit Try also skips clearing FileAutoRecovered and HandleRecoveryCommand(2), so
                ' a failed or non-zero attempt leaves the recovery state as it was.
                If _printPendingFlag Or Not (result = 0) Then
                    Exit Try
                End If
                ProcDataHelpers.SetStatusMessage(StringTable.ReadString(426221), False, False)
                fileName = ""
                GlobalSettings.SelectedRowIndex = 0
                GlobalSettings.ShowGridLines = False
                _groupByDefinition.UseSavedFilter = False
                _exportOptions.IsEmpty = False
            Else
                ' With no file name, only the save request runs before the recovery state is
                ' cleared.
                result = HandleSaveRequest(AppEnums.ExportTarget.Running)
            End If
            GlobalSettings.CurrentFileInfoType.FileAutoRecovered = False
            ProcDataHelpers.HandleRecoveryCommand(2)
        Catch ex As Exception
            result = 0
            _printPendingFlag = True
        End Try
        ' The failure status and message box cover both a failed load and an exception caught
        ' above.
        If _printPendingFlag Then
            ProcDataHelpers.SetStatusMessage(StringTable.ReadString(426296), False, False)
            MessageBox.Show(StringTable.ReadString(426397), StringTable.ReadString(426527), MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End If
        Return result
    End Function
End Class
End Namespace
