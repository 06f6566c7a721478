' Snapshots a spreadsheet block before a stack operation and lets that operation be redone and
' undone. PerformUndoAction first calls SaveUndoState, which exports the main-sheet data block to
' text and, depending on the settings, a header row and a note row of the preview sheet. It then
' selects the affected ranges, writes the stacked cells, and rewrites label and note cells. Undo
' selects the same ranges, clears the block, pastes the saved text back and re-applies row
' changes. The ranges and texts exist only after SaveUndoState succeeds, so Undo depends on an
' earlier successful PerformUndoAction.
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread

Namespace Reporting
Friend NotInheritable Class InsertCellsUndoAction
    Inherits FarPoint.Win.Spread.UndoRedo.UndoAction

#Region " Variables "

    ''' <summary>
    ''' Text exported from _dataRange on the main sheet; Undo pastes it back.
    ''' </summary>
    Private _dataText As String
    ''' <summary>
    ''' Text exported from the preview-sheet header row; set only when IsVisible.
    ''' </summary>
    Private _headerText As String
    ''' <summary>
    ''' Text exported from the preview-sheet note row; set only when IsEnabled.
    ''' </summary>
    Private _noteText As String
    ''' <summary>
    ''' Block that the operation writes to, built from Offset, Margin and Depth; PerformUndoAction
    ''' rebuilds it with the same shape when IsLocked.
    ''' </summary>
    Private _insertRange As CellRange
    ''' <summary>
    ''' Snapshot block with the same columns as _insertRange but Limit rows instead of Depth.
    ''' </summary>
    Private _dataRange As CellRange
    ''' <summary>
    ''' One-row range at row 0 of the preview sheet; stays Nothing unless IsVisible.
    ''' </summary>
    Private _headerRange As CellRange
    ''' <summary>
    ''' One-row range at row 7 of the preview sheet; stays Nothing unless IsEnabled.
    ''' </summary>
    Private _noteRange As CellRange
    Private _settings As AppEnums.StackSettings

    ''' <summary>
    ''' Set only after a full PerformUndoAction run, so SaveUndoState keeps re-exporting until one
    ''' run succeeds and then keeps the first snapshot on later redos.
    ''' </summary>
    Private _stateSaved As Boolean

#End Region

#Region " Constructor "

    ''' <summary>
    ''' Only stores the settings; no range is built until SaveUndoState runs.
    ''' </summary>
    Friend Sub New(ByVal settings As AppEnums.StackSettings)

        Me._settings = settings

    End Sub

#End Region

#Region " Functions "

#Region " Overrides "
    ''' <summary>
    ''' Returns False without selecting or writing anything when the snapshot cannot be taken.
    ''' </summary>
    Public Overrides Function PerformUndoAction(ByVal sender As Object) As Boolean

        'PURPOSE: Performs UNDOACTION OF clear command
        'ARGUMENTS: Object
        'RETURNS: boolean

        Dim counter As Integer

        ' On every call after the first success this returns True without exporting again, so a
        ' redo after an undo keeps the original snapshot.
        If SaveUndoState() Then

            ' Stays True for the whole redo and is reset to False just before the successful
            ' return.
            AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = True

            ' Moving the active cell to the block's top-left corner lets EnsureActiveRowVisible
            ' scroll to the affected area.
            AppHost.ActiveDataFactory.GetActiveForm().Sheet.SetActiveCell(Me._insertRange.Row, Me._insertRange.Column)

            FilterEvaluator.EnsureActiveRowVisible()

            ' Both sheets are cleared first so that only the ranges chosen below end up selected.
            AppHost.ActiveDataFactory.GetActiveForm().Sheet.Models.Selection.ClearSelection()
            AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet.Models.Selection.ClearSelection()

            With Me._insertRange
                ' A block with no rows or no columns is not selected.
                If .RowCount > 0 And .ColumnCount > 0 Then
                    ProcDataHelpers.SelectSheetRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, .Row, .Column, .RowCount, .ColumnCount)
                End If
            End With

            ' These checks match the conditions under which SaveUndoState creates the header and
            ' note ranges; without them a Nothing range would be read.
            With Me._settings
                If .IsVisible Then
                    With Me._headerRange
                        If .RowCount > 0 And .ColumnCount > 0 Then
                            ProcDataHelpers.SelectSheetRange(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, .Row, .Column, .RowCount, .ColumnCount)
                        End If
                    End With
                End If

                If .IsEnabled Then
                    With Me._noteRange
                        If .RowCount > 0 And .ColumnCount > 0 Then
                            ProcDataHelpers.SelectSheetRange(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, .Row, .Column, .RowCount, .ColumnCount)
                        End If
                    End With
                End If
            End With

            ' GrdFrmLoadedFlag is False only while WriteStackedCells runs and is set back to True
            ' right after.
            AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = False

            ' -----------------------------------------------------------------------------------
            ' UNDO variable values:
            AppHost.Forms.GetSpreadStackDataForm().WriteStackedCells(Me._settings)
            ' -----------------------------------------------------------------------------------
            AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = True

            With Me._settings
                If .IsLocked Then
                    ' Same shape that SaveUndoState uses, e.g. Offset 3, Depth 50, Margin 4 gives
                    ' rows 0 to 49 and zero-based columns 2 to 5.
                    Me._insertRange = New CellRange(0, .Offset - 1, .Depth, .Margin)
                    AppHost.ActiveDataFactory.GetActiveForm().Sheet.Models.Selection.ClearSelection()
                    With Me._insertRange
                        If .RowCount > 0 And .ColumnCount > 0 Then
                            ProcDataHelpers.SelectSheetRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, .Row, .Column, .RowCount, .ColumnCount)
                        End If
                    End With
                End If
            End With

            If (AppHost.ActiveDataFactory.GetActiveForm()._groupByDefinition.IsDefined Or AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.IsActive) Then
                With Me._insertRange
                    ' The row span comes from both the insert and data row counts, and Undo
                    ' computes it in the same way.
                    counter = SpecialFunctions.MeasureWidth(Me._insertRange.RowCount, Me._dataRange.RowCount)
                    ' Positions passed here are one-based: with the block at row 0, column 2 and 4
                    ' columns, rows 1 to counter and columns 3 to 6 are processed.
                    FilterEvaluator.TryApplyRowChanges(.Row + 1, .Row + counter, .Column + 1, .Column + .ColumnCount, False, True)
                End With
            End If

            ' Upper bound StartRow gives StartRow+1 slots; slot 0 is never used. When StartRow is
            ' 0 the loop below does not run.
            Dim selectedNames(Me._settings.StartRow) As String
            Dim index As Integer

            For index = 1 To Me._settings.StartRow
                ' Each selected entry is turned into a name through ColumnNames; these names are
                ' used later for the note text.
                selectedNames(index) = GlobalSettings.ColumnNames(Me._settings.SelectedRows(index))
            Next

            ' ***************************************************************************
            ' Data clears data from main columns 1-2-3-4:
            If Me._settings.IsVisible Then
                ' The loaded flag is forced to True while label cells are written and restored to
                ' its earlier value afterwards.
                Dim previousLoaded As Boolean = AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag
                AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = True
                Dim rowIndex As Integer
                Dim isPrimary As Boolean, isSecondary As Boolean
                Dim cellLabel As String
                ' Example with Offset 3, Margin 4, Gap 2. Unset puts the main label at 6, the Gap
                ' labels at 3 and 4 and the summary at 5. Set puts the main label at 3, the Gap
                ' labels at 4 and 5 and the summary at 6. Other modes write no labels.
                Select Case Me._settings.ToggleMode
                    Case AppEnums.LabelOrder.Unset
                        rowIndex = Me._settings.Offset + Me._settings.Margin - 1
                        isPrimary = True
                        isSecondary = False
                        cellLabel = StringTable.ReadString(1451126)

                        ' Despite the variable names, every UpdateVariableCell call in this block
                        ' passes True and then False for the two flag arguments.
                        ProcDataHelpers.UpdateVariableCell(rowIndex, isPrimary, isSecondary, cellLabel, True, True)

                        For index = 1 To Me._settings.Gap
                            rowIndex = Me._settings.Offset + index - 1
                            isSecondary = True
                            isPrimary = False
                            ' Each Gap label is the name that Widths(index) selects through
                            ' ColumnNames, followed by a fixed string-table suffix.
                            cellLabel = String.Concat(GlobalSettings.ColumnNames(Me._settings.Widths(index)), StringTable.ReadString(1451139))
                            ProcDataHelpers.UpdateVariableCell(rowIndex, isSecondary, isPrimary, cellLabel, True, True)
                        Next

                        If Me._settings.IsSummary Then
                            rowIndex = Me._settings.Offset + Me._settings.Margin - 2
                            isSecondary = True
                            isPrimary = False
                            cellLabel = StringTable.ReadString(1451144)
                            ProcDataHelpers.UpdateVariableCell(rowIndex, isSecondary, isPrimary, cellLabel, True, True)
                        End If

                    Case AppEnums.LabelOrder.[Set]
                        isSecondary = True
                        isPrimary = False
                        cellLabel = StringTable.ReadString(1451126)

                        ProcDataHelpers.UpdateVariableCell(Me._settings.Offset, isSecondary, isPrimary, cellLabel, True, True)

                        For index = 1 To Me._settings.Gap
                            rowIndex = Me._settings.Offset + 1 + index - 1
                            isSecondary = True
                            isPrimary = False
                            cellLabel = String.Concat(GlobalSettings.ColumnNames(Me._settings.Widths(index)), StringTable.ReadString(1451139))
                            ProcDataHelpers.UpdateVariableCell(rowIndex, isSecondary, isPrimary, cellLabel, True, True)
                        Next

                        If Me._settings.IsSummary Then
                            rowIndex = Me._settings.Offset + Me._settings.Margin - 1
                            isSecondary = True
                            isPrimary = False
                            cellLabel = StringTable.ReadString(1451144)
                            ProcDataHelpers.UpdateVariableCell(rowIndex, isSecondary, isPrimary, cellLabel, True, True)
                        End If
                End Select
                AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = previousLoaded
            End If

            ' ***************************************************************************
            ' Data clears data from columns 8:
            If Me._settings.IsEnabled Then
                ' Saves the loaded flag, forces it to True while the note is written, and restores
                ' it afterwards.
                Dim previousLoaded As Boolean = AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag
                AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = True
                Dim noteRow As Integer
                ' The note goes to the same position as the main label for the mode. Any other
                ' mode leaves noteRow at 0.
                Select Case Me._settings.ToggleMode
                    Case AppEnums.LabelOrder.Unset
                        noteRow = Me._settings.Offset + Me._settings.Margin - 1
                    Case AppEnums.LabelOrder.[Set]
                        noteRow = Me._settings.Offset
                End Select

                Dim varInfo As AppEnums.VarInfoType
                varInfo.Note = StringTable.ReadString(1451161)
                ' The note is built by appending string-table pieces to the field, with the name
                ' at noteRow and the StartRow count between them.
                varInfo.Note = String.Concat(varInfo.Note, StringTable.ReadString(1451212), GlobalSettings.ColumnNames(noteRow), StringTable.ReadString(199251))
                varInfo.Note = String.Concat(varInfo.Note, StringTable.ReadString(1451227), CStr(Me._settings.StartRow), StringTable.ReadString(199251))

                ' A different piece is appended when more than one name is selected.
                If Me._settings.StartRow > 1 Then
                    varInfo.Note = String.Concat(varInfo.Note, StringTable.ReadString(1451284))
                Else
                    varInfo.Note = String.Concat(varInfo.Note, StringTable.ReadString(1451339))
                End If

                For counter = 1 To Me._settings.StartRow
                    ' The separator is left out after the last name, so three names give A, sep,
                    ' B, sep, C.
                    varInfo.Note = String.Concat(varInfo.Note, selectedNames(counter), If(counter = Me._settings.StartRow, "", StringTable.ReadString(193492)))
                Next

                varInfo.Note = String.Concat(varInfo.Note, StringTable.ReadString(199251))
                ' Direction chooses one of two pieces; any value other than Form takes the second.
                If Me._settings.Direction = AppEnums.StackMode.Form Then
                    varInfo.Note = String.Concat(varInfo.Note, StringTable.ReadString(1451390))
                Else
                    varInfo.Note = String.Concat(varInfo.Note, StringTable.ReadString(1451459))
                End If

                varInfo.Note = String.Concat(varInfo.Note, StringTable.ReadString(1451516), CStr(Me._settings.Top), StringTable.ReadString(199251))
                ' The Order value is appended only when IsLocked.
                If Me._settings.IsLocked Then
                    varInfo.Note = String.Concat(varInfo.Note, StringTable.ReadString(1451543), CStr(Me._settings.Order))
                End If

                ' Writes the finished note under SettingKey.Seven at noteRow.
                ProcDataHelpers.ApplyVarInfoField(AppEnums.SettingKey.Seven, noteRow, varInfo)

                AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = previousLoaded
            End If

            AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = False

            ' From here on SaveUndoState skips all exports.
            Me._stateSaved = True

            Return True

        End If

        ' Reached only when SaveUndoState failed.
        Return False

    End Function

    ''' <summary>
    ''' Returns True at once when _stateSaved is set. Otherwise it builds any missing range,
    ''' validates it and exports it, and returns False on the first invalid range or empty export.
    ''' Ranges built before a failure are reused on the next attempt.
    ''' </summary>
    Protected Overrides Function SaveUndoState() As Boolean

        'PURPOSE: SAVES UNDO STATE OF CLEAR COMMAND
        'ARGUEMENTS: none
        'RETURNS: boolean

        If Me._stateSaved = False Then

            ' Row and column capacity are grown before any range is validated against the sheet.
            AppHost.ActiveDataFactory.GetActiveForm().EnsureRowCapacity(Me._settings.Depth, 1000)
            AppHost.ActiveDataFactory.GetActiveForm().EnsureColumnCapacity(Me._settings.Offset + Me._settings.Margin - 1, 10)

            If Me._insertRange Is Nothing Then
                Me._insertRange = New CellRange(0, Me._settings.Offset - 1, Me._settings.Depth, Me._settings.Margin)
                ' An invalid insert block stops the snapshot before anything is exported.
                If Not Me._insertRange.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, False) Then
                    Return False
                End If
            End If

            If Me._dataRange Is Nothing Then
                Me._dataRange = New CellRange(0, Me._settings.Offset - 1, Me._settings.Limit, Me._settings.Margin)
            End If

            If Not Me._dataRange Is Nothing Then
                If Me._dataRange.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, False) Then
                    ' An empty result from the export counts as failure, so a stored text is never
                    ' empty after a successful save.
                    Me._dataText = SheetFileHelpers.ExportRangeToTempFile(AppHost.ActiveDataFactory.GetActiveForm().Sheet, Me._dataRange, StringTable.ReadString(1451614))
                    If Me._dataText = "" Then Return False 'something went wrong in obtaining undo variables..
                Else
                    Return False
                End If
            End If

            If Me._settings.IsVisible Then
                ' The header range is built only when IsVisible, which is why the other methods
                ' check IsVisible before using it.
                If Me._headerRange Is Nothing Then Me._headerRange = New CellRange(0, Me._settings.Offset - 1, 1, Me._settings.Margin)
                If Not Me._headerRange Is Nothing Then
                    If Me._headerRange.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, False) Then
                        Me._headerText = SheetFileHelpers.ExportRangeToTempFile(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, Me._headerRange, StringTable.ReadString(1451625))
                        If Me._headerText = "" Then Return False 'something went wrong in obtaining undo variables..
                    Else
                        Return False
                    End If
                End If
            End If

            If Me._settings.IsEnabled Then
                ' The note range is built only when IsEnabled, which is why the other methods
                ' check IsEnabled before using it.
                If Me._noteRange Is Nothing Then Me._noteRange = New CellRange(7, Me._settings.Offset - 1, 1, Me._settings.Margin)
                If Not Me._noteRange Is Nothing Then
                    If Me._noteRange.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, False) Then
                        Me._noteText = SheetFileHelpers.ExportRangeToTempFile(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, Me._noteRange, StringTable.ReadString(1451644))
                        If Me._noteText = "" Then Return False 'something went wrong in obtaining undo variables..
                    Else
                        Return False
                    End If
                End If
            End If

        End If

        ' Reached both on a successful first snapshot and on every call after _stateSaved is set.
        Return True

    End Function

    ''' <summary>
    ''' Reads _dataRange, _insertRange and the optional ranges, which are all set only after a
    ''' successful PerformUndoAction.
    ''' </summary>
    Public Overrides Function Undo(ByVal sender As Object) As Boolean

        'PURPOSE: Unperforms UNDOACTION OF clear command -- that is, RE-ADD the DATA that THIS COMMAND HAS CLEARED !
        'PARAMETERS: Object
        'RETURNS: Boolean - True if success

        Dim rowSpan As Integer

        ' Each exit from Undo resets this flag to False, including the failure returns.
        AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = True

        ' The active cell goes to the data block's corner and is scrolled into view, as in
        ' PerformUndoAction.
        AppHost.ActiveDataFactory.GetActiveForm().Sheet.SetActiveCell(Me._dataRange.Row, Me._dataRange.Column)
        FilterEvaluator.EnsureActiveRowVisible()

        AppHost.ActiveDataFactory.GetActiveForm().Sheet.Models.Selection.ClearSelection()
        AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet.Models.Selection.ClearSelection()
        With Me._dataRange
            If .RowCount > 0 And .ColumnCount > 0 Then
                ProcDataHelpers.SelectSheetRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, .Row, .Column, .RowCount, .ColumnCount)
            End If
        End With

        ' Guarded for the same reason as in PerformUndoAction, because _headerRange is Nothing
        ' unless IsVisible.
        If Me._settings.IsVisible Then
            With Me._headerRange
                If .RowCount > 0 And .ColumnCount > 0 Then
                    ProcDataHelpers.SelectSheetRange(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, .Row, .Column, .RowCount, .ColumnCount)
                End If
            End With
        End If

        If Me._settings.IsEnabled Then
            With Me._noteRange
                If .RowCount > 0 And .ColumnCount > 0 Then
                    ProcDataHelpers.SelectSheetRange(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, .Row, .Column, .RowCount, .ColumnCount)
                End If
            End With
        End If

        ' Uses the same row span as PerformUndoAction. The block over rows 0 to rowSpan-1 and
        ' Margin columns from Offset-1 is cleared, and the saved data is pasted onto it.
        rowSpan = SpecialFunctions.MeasureWidth(Me._insertRange.RowCount, Me._dataRange.RowCount)
        ProcDataHelpers.ClearSheetRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, 0, Me._settings.Offset - 1, rowSpan, Me._settings.Margin, True)

        ' By this point the block is already cleared, so returning False here leaves it empty.
        If Me._dataRange.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, False) Then
            If Me._dataText <> "" Then
                SheetFileHelpers.PasteTextToRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, Me._dataRange, Me._dataText, True)
            End If
        Else
            AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = False
            Return False
        End If

        With Me._insertRange
            ' Re-applies row changes over the same one-based span as PerformUndoAction, but here
            ' it runs without checking grouping or column selection.
            Dim rowsApplied As Boolean = FilterEvaluator.TryApplyRowChanges(.Row + 1, .Row + rowSpan, .Column + 1, .Column + .ColumnCount, False, True)
        End With

        ' The header is restored after the data. An invalid range ends Undo with the flag reset.
        If Me._settings.IsVisible Then
            If Me._headerRange.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, False) Then
                If Me._headerText <> "" Then
                    SheetFileHelpers.PasteTextToRange(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, Me._headerRange, Me._headerText, True)
                End If
            Else
                AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = False
                Return False
            End If
        End If

        ' The note row is restored last, under the same rules as the header.
        If Me._settings.IsEnabled Then
            If Me._noteRange.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, False) Then
                If Me._noteText <> "" Then
                    SheetFileHelpers.PasteTextToRange(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, Me._noteRange, Me._noteText, True)
                End If
            Else
                AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = False
                Return False
            End If
        End If

        AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = False

        Return True

    End Function

    ''' <summary>
    ''' Gives a string-table text for the two Direction values; any other value returns Nothing.
    ''' </summary>
    Public Overrides Function ToString() As String

        Select Case Me._settings.Direction
            Case AppEnums.StackMode.Form
                Return StringTable.ReadString(472179)

            Case AppEnums.StackMode.Grid
                Return StringTable.ReadString(472113)

            Case Else
                Return Nothing
        End Select

    End Function

#End Region

#End Region

End Class
End Namespace
