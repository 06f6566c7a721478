' Records and replays the insertion of a generated block of columns into the active form's data
' sheet as one step of the Spread undo/redo stack, with optional companion rows on the preview
' sheet. Before the first perform, SaveUndoState grows the sheet, builds the affected cell ranges
' from the settings and exports their current contents to text; later performs reuse that
' snapshot. PerformUndoAction then runs the insert through the active data object and names and
' annotates each new column. Undo clears the block and pastes the saved text back. Both paths
' raise the form's recalc flag once they start changing the sheet and lower it again before
' returning.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.UndoRedo
Imports Microsoft.VisualBasic.CompilerServices

Namespace Reporting

    ''' <summary>
    ''' Keeps the settings given at construction, plus the ranges and exported text captured once,
    ''' so the same instance can be replayed for both undo and redo.
    ''' </summary>
    Friend NotInheritable Class InsertBlockUndoAction
        Inherits UndoAction

        ''' <summary>
        ''' Text exported from _originalRange on the main sheet by SaveUndoState and pasted back by
        ''' Undo; an empty export makes the capture fail.
        ''' </summary>
        Private _sheetText As String
        ''' <summary>
        ''' Snapshot of _previewRange on the preview sheet, taken only when IsVisible is set.
        ''' </summary>
        Private _previewText As String
        ''' <summary>
        ''' Snapshot of _infoRange on the preview sheet, taken only when IsEnabled is set.
        ''' </summary>
        Private _infoText As String
        ''' <summary>
        ''' Block the insert occupies: row 0, column GroupLevel - 1 (zero-based), Depth rows by
        ''' Margin columns; its 1-based bounds feed TryApplyRowChanges.
        ''' </summary>
        Private _insertRange As CellRange
        ''' <summary>
        ''' Same start and width as _insertRange but Limit rows tall; its snapshot is what Undo
        ''' restores.
        ''' </summary>
        Private _originalRange As CellRange
        ''' <summary>
        ''' One row at the top of the preview sheet, spanning the block's columns.
        ''' </summary>
        Private _previewRange As CellRange
        ''' <summary>
        ''' One row starting at preview-sheet row 7, spanning the block's columns.
        ''' </summary>
        Private _infoRange As CellRange
        ''' <summary>
        ''' Supplies every size, flag, label, cell value and measure used to build the ranges, names
        ''' and notes.
        ''' </summary>
        Private _settings As AppEnums.GroupSettings
        ''' <summary>
        ''' Set after the first successful perform; from then on SaveUndoState skips capturing, so a
        ''' redo after an undo reuses the first snapshot instead of exporting again.
        ''' </summary>
        Private _performed As Boolean

        ''' <summary>
        ''' Only stores the settings; ranges and snapshots are built lazily by SaveUndoState on the
        ''' first perform.
        ''' </summary>
        Friend Sub New(ByVal settings As AppEnums.GroupSettings)
            _settings = settings
        End Sub

        ''' <summary>
        ''' Performs or redoes the insert. Returns False without touching the sheet when the
        ''' snapshot cannot be taken; otherwise selects the affected ranges, inserts the block, and
        ''' then writes a name and, when enabled, a note for every generated column.
        ''' </summary>
        Public Overrides Function PerformUndoAction(ByVal sender As Object) As Boolean
            Dim rowSpan As Integer
            Dim loadedFlag As Boolean
            Dim varName As String
            Dim varIndex, groupRow, level As Integer
            Dim negName As String
            Dim k As Integer
            Dim posName, minusName As String
            Dim pairK As Integer
            Dim info As AppEnums.VarInfoType
            Dim infoLoadedFlag As Boolean
            Dim noteIndex, noteRow, noteLevel As Integer
            Dim noteNegName As String
            Dim noteK As Integer
            Dim notePosName, noteMinusName As String

            ' The snapshot has to be taken before InsertBlock overwrites the cells, so its result
            ' gates the whole action.
            If SaveUndoState() Then
                AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = True
                ' Moves the active cell to the block's top-left corner and scrolls it into view
                ' before anything is selected.
                AppHost.ActiveDataFactory.GetActiveForm().Sheet.SetActiveCell(_insertRange.Row, _insertRange.Column)
                FilterEvaluator.EnsureActiveRowVisible()
                ' Both sheets' selections are cleared before the block ranges are selected below.
                AppHost.ActiveDataFactory.GetActiveForm().Sheet.Models.Selection.ClearSelection()
                AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet.Models.Selection.ClearSelection()
                Dim pairNoteK As Integer
                With _insertRange
                    ' A range with zero rows or zero columns is not selected.
                    If .RowCount > 0 And .ColumnCount > 0 Then
                        ProcDataHelpers.SelectSheetRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, .Row, .Column, .RowCount, .ColumnCount)
                    End If
                End With
                ' The preview and info rows exist only when their flags were set, so each is
                ' selected under the same flag that created it in SaveUndoState.
                If _settings.IsVisible Then
                    With _previewRange
                        If .RowCount > 0 And .ColumnCount > 0 Then
                            ProcDataHelpers.SelectSheetRange(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, .Row, .Column, .RowCount, .ColumnCount)
                        End If
                    End With
                End If
                If _settings.IsEnabled Then
                    With _infoRange
                        If .RowCount > 0 And .ColumnCount > 0 Then
                            ProcDataHelpers.SelectSheetRange(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, .Row, .Column, .RowCount, .ColumnCount)
                        End If
                    End With
                End If
                ' The loaded flag is held False while InsertBlock runs and set to True after it.
                AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = False
                AppHost.ActiveDataFactory.GetActiveData().InsertBlock(_settings)
                AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = True
                ' Row changes are reapplied only when grouping or column selection is active. The
                ' bounds are 1-based and inclusive: a range at row 0, column 4 with 5 columns
                ' gives rows 1..rowSpan and columns 5..9.
                If AppHost.ActiveDataFactory.GetActiveForm()._groupByDefinition.IsActive Or AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.IsActive Then
                    ' rowSpan is derived from the inserted and original heights through
                    ' MeasureWidth and gives the last row passed on.
                    rowSpan = SpecialFunctions.MeasureWidth(_insertRange.RowCount, _originalRange.RowCount)
                    With _insertRange
                        Dim applied As Boolean = FilterEvaluator.TryApplyRowChanges(.Row + 1, .Row + rowSpan, .Column + 1, .Column + .ColumnCount, False, True)
                    End With
                End If

                ' Saves the current loaded flag, forces it to True while column names are
                ' rewritten, and restores it afterwards.
                If _settings.IsVisible Then
                    loadedFlag = AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag
                    AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = True
                    ' Visits every selected group row and every level; each pair owns one
                    ' generated column.
                    For groupRow = 1 To _settings.LastRow
                        For level = 1 To _settings.RowCount
                            ' Each name starts from the source column's name and gets a suffix
                            ' that depends on the contrast kind.
                            varName = GlobalSettings.ColumnNames(_settings.SelectedRows(groupRow))
                            Select Case _settings.Contrast
                                Case ZENDEZO.Enums._ContrastCode.Binary
                                    varName &= StringTable.ReadString(78470) & _settings.Cells(groupRow, level)
                                Case ZENDEZO.Enums._ContrastCode.Polynomial
                                    varName &= StringTable.ReadString(1452254) & level
                                Case ZENDEZO.Enums._ContrastCode.CompRefValue
                                    ' The reference level FirstRow is skipped. With FirstRow = 2,
                                    ' level 1 pairs cell 1 with cell 2 and level 2 pairs cell 3
                                    ' with cell 2, so no level is compared with the reference
                                    ' itself.
                                    If level < _settings.FirstRow Then
                                        varName &= StringTable.ReadString(78470) & _settings.Cells(groupRow, level) & StringTable.ReadString(306752) & _settings.Cells(groupRow, _settings.FirstRow)
                                    Else
                                        varName &= StringTable.ReadString(78470) & _settings.Cells(groupRow, level + 1) & StringTable.ReadString(306752) & _settings.Cells(groupRow, _settings.FirstRow)
                                    End If
                                Case ZENDEZO.Enums._ContrastCode.CompAllNext, ZENDEZO.Enums._ContrastCode.CompAllPrior, ZENDEZO.Enums._ContrastCode.CompAve
                                    ' Uses the cell of the first negative measure in this level's
                                    ' row, converted by a late-bound call on the Strings module,
                                    ' and stops searching there.
                                    For k = 1 To _settings.Offset
                                        If _settings.Measures(level, k) < 0 Then
                                            negName = CStr(NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), New Object() {_settings.Cells(groupRow, k)}, Nothing, Nothing, Nothing))
                                            Exit For
                                        End If
                                    Next k
                                    ' Among the three kinds, only the trailing string-table suffix
                                    ' differs.
                                    If _settings.Contrast = ZENDEZO.Enums._ContrastCode.CompAllNext Then
                                        varName &= StringTable.ReadString(78470) & negName & StringTable.ReadString(1452265)
                                    ElseIf _settings.Contrast = ZENDEZO.Enums._ContrastCode.CompAllPrior Then
                                        varName &= StringTable.ReadString(78470) & negName & StringTable.ReadString(1452284)
                                    ElseIf _settings.Contrast = ZENDEZO.Enums._ContrastCode.CompAve Then
                                        varName &= StringTable.ReadString(78470) & negName & StringTable.ReadString(1452303)
                                    End If
                                Case Else
                                    ' Any other contrast is treated as a pair: the cell whose
                                    ' measure is 1 becomes the positive side and the cell whose
                                    ' measure is -1 the negative side. The loop does not stop
                                    ' early, so later matches replace earlier ones.
                                    For pairK = 1 To _settings.Offset
                                        If _settings.Measures(level, pairK) = 1 Then
                                            posName = CStr(NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), New Object() {_settings.Cells(groupRow, pairK)}, Nothing, Nothing, Nothing))
                                        ElseIf _settings.Measures(level, pairK) = -1 Then
                                            minusName = CStr(NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), New Object() {_settings.Cells(groupRow, pairK)}, Nothing, Nothing, Nothing))
                                        End If
                                    Next pairK
                                    varName = varName & StringTable.ReadString(78470) & posName & StringTable.ReadString(306752) & minusName
                            End Select
                            ' Generated columns are numbered row-major. With RowCount = 3, group
                            ' row 2 and level 1, varIndex is 4, so the name goes to column
                            ' ColumnCount + 3.
                            varIndex = _settings.RowCount * (groupRow - 1) + level
                            ProcDataHelpers.UpdateVariableCell(_settings.ColumnCount + varIndex - 1, True, False, varName, True, True)
                        Next level
                    Next groupRow
                    AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = loadedFlag
                End If

                ' Same loop shape and loaded-flag save and restore as the naming pass, but builds
                ' a descriptive note for each generated column and stores it as a var-info field.
                If _settings.IsEnabled Then
                    infoLoadedFlag = AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag
                    AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = True
                    For noteRow = 1 To _settings.LastRow
                        For noteLevel = 1 To _settings.RowCount
                            ' Same row-major index as the naming pass, so each note lands on the
                            ' column that pass named.
                            noteIndex = _settings.RowCount * (noteRow - 1) + noteLevel
                            info.Note = StringTable.ReadString(1452314)
                            ' The note gathers the generated column's name from ColumnNames at
                            ' that index, its level out of RowCount, the source column's name and
                            ' the settings title.
                            info.Note &= StringTable.ReadString(1451212) & GlobalSettings.ColumnNames(_settings.ColumnCount + noteIndex - 1) & StringTable.ReadString(199251)
                            info.Note = info.Note & StringTable.ReadString(1451732) & noteLevel & StringTable.ReadString(278327) & _settings.RowCount & StringTable.ReadString(199251)
                            info.Note &= StringTable.ReadString(1452371) & GlobalSettings.ColumnNames(_settings.SelectedRows(noteRow)) & StringTable.ReadString(199251)
                            info.Note &= StringTable.ReadString(1452402) & _settings.Title & StringTable.ReadString(199251)
                            Select Case _settings.Contrast
                                Case ZENDEZO.Enums._ContrastCode.Binary
                                    info.Note &= StringTable.ReadString(1452435) & GlobalSettings.ColumnNames(_settings.SelectedRows(noteRow)) & StringTable.ReadString(566560) & _settings.Cells(noteRow, noteLevel) & StringTable.ReadString(37224)
                                Case ZENDEZO.Enums._ContrastCode.Polynomial
                                    info.Note &= StringTable.ReadString(1452460) & noteLevel & StringTable.ReadString(37224)
                                Case ZENDEZO.Enums._ContrastCode.CompRefValue
                                    info.Note &= StringTable.ReadString(1452523) & _settings.Subtitle & StringTable.ReadString(199251)
                                    info.Note &= StringTable.ReadString(1452560)
                                    ' Same skip of the reference level as in the naming pass.
                                    If noteLevel < _settings.FirstRow Then
                                        info.Note &= _settings.Cells(noteRow, noteLevel) & StringTable.ReadString(536181) & _settings.Cells(noteRow, _settings.FirstRow)
                                    Else
                                        info.Note &= _settings.Cells(noteRow, noteLevel + 1) & StringTable.ReadString(536181) & _settings.Cells(noteRow, _settings.FirstRow)
                                    End If
                                Case ZENDEZO.Enums._ContrastCode.CompAllNext, ZENDEZO.Enums._ContrastCode.CompAllPrior, ZENDEZO.Enums._ContrastCode.CompAve
                                    ' Same first-negative-measure search as in the naming pass.
                                    For noteK = 1 To _settings.Offset
                                        If _settings.Measures(noteLevel, noteK) < 0 Then
                                            noteNegName = CStr(NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), New Object() {_settings.Cells(noteRow, noteK)}, Nothing, Nothing, Nothing))
                                            Exit For
                                        End If
                                    Next noteK
                                    info.Note &= StringTable.ReadString(1452560) & noteNegName
                                    If _settings.Contrast = ZENDEZO.Enums._ContrastCode.CompAllNext Then
                                        info.Note &= StringTable.ReadString(1452583)
                                    ElseIf _settings.Contrast = ZENDEZO.Enums._ContrastCode.CompAllPrior Then
                                        info.Note &= StringTable.ReadString(1452642)
                                    ElseIf _settings.Contrast = ZENDEZO.Enums._ContrastCode.CompAve Then
                                        info.Note &= StringTable.ReadString(1452691)
                                    End If
                                Case Else
                                    ' Same positive/negative pair search as in the naming pass;
                                    ' later matches win.
                                    For pairNoteK = 1 To _settings.Offset
                                        If _settings.Measures(noteLevel, pairNoteK) = 1 Then
                                            notePosName = CStr(NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), New Object() {_settings.Cells(noteRow, pairNoteK)}, Nothing, Nothing, Nothing))
                                        ElseIf _settings.Measures(noteLevel, pairNoteK) = -1 Then
                                            noteMinusName = CStr(NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), New Object() {_settings.Cells(noteRow, pairNoteK)}, Nothing, Nothing, Nothing))
                                        End If
                                    Next pairNoteK
                                    info.Note = info.Note & StringTable.ReadString(1452560) & notePosName & StringTable.ReadString(536181) & noteMinusName
                            End Select
                            ' Writes the finished note under setting key Seven to the generated
                            ' column.
                            ProcDataHelpers.ApplyVarInfoField(AppEnums.SettingKey.Seven, _settings.ColumnCount + noteIndex - 1, info)
                        Next noteLevel
                    Next noteRow
                    AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = infoLoadedFlag
                End If
                ' Lowers the recalc flag and marks the action as performed, so later performs
                ' reuse the snapshot.
                AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = False
                _performed = True
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Captures the pre-insert state once: grows the sheet, builds each range lazily and
        ''' exports its cells to text. Returns False when a range does not fit its sheet or an
        ''' export yields an empty string, and PerformUndoAction then does nothing.
        ''' </summary>
        Protected Overrides Function SaveUndoState() As Boolean
            If Not _performed Then
                ' The sheet is grown to hold Depth rows and Padding columns before any range is
                ' validated against it.
                AppHost.ActiveDataFactory.GetActiveForm().EnsureRowCapacity(_settings.Depth, 1000)
                AppHost.ActiveDataFactory.GetActiveForm().EnsureColumnCapacity(_settings.Padding, 10)
                If _insertRange Is Nothing Then
                    ' Zero-based start, so GroupLevel 5 puts the block at column index 4.
                    _insertRange = New CellRange(0, _settings.GroupLevel - 1, _settings.Depth, _settings.Margin)
                    ' A block that does not fit the main sheet aborts the capture.
                    If Not _insertRange.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, False) Then
                        Return False
                    End If
                End If
                If _originalRange Is Nothing Then
                    ' The original range is validated just below, before its cells are exported.
                    _originalRange = New CellRange(0, _settings.GroupLevel - 1, _settings.Limit, _settings.Margin)
                End If
                If _originalRange IsNot Nothing Then
                    If _originalRange.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, False) Then
                        ' The export's return value is kept as the snapshot text; an empty string
                        ' counts as failure.
                        _sheetText = SheetFileHelpers.ExportRangeToTempFile(AppHost.ActiveDataFactory.GetActiveForm().Sheet, _originalRange, StringTable.ReadString(1452193))
                        If _sheetText = "" Then
                            Return False
                        End If
                    Else
                        Return False
                    End If
                End If
                If _settings.IsVisible Then
                    If _previewRange Is Nothing Then
                        ' The preview and info ranges are captured only under the flags that later
                        ' make PerformUndoAction and Undo use them.
                        _previewRange = New CellRange(0, _settings.GroupLevel - 1, 1, _settings.Margin)
                    End If
                    If _previewRange IsNot Nothing Then
                        If _previewRange.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, False) Then
                            _previewText = SheetFileHelpers.ExportRangeToTempFile(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, _previewRange, StringTable.ReadString(1452208))
                            If _previewText = "" Then
                                Return False
                            End If
                        Else
                            Return False
                        End If
                    End If
                End If
                If _settings.IsEnabled Then
                    If _infoRange Is Nothing Then
                        ' The info row starts at preview-sheet row 7 and spans the same columns as
                        ' the preview row.
                        _infoRange = New CellRange(7, _settings.GroupLevel - 1, 1, _settings.Margin)
                    End If
                    If _infoRange IsNot Nothing Then
                        If _infoRange.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, False) Then
                            _infoText = SheetFileHelpers.ExportRangeToTempFile(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, _infoRange, StringTable.ReadString(1452231))
                            If _infoText = "" Then
                                Return False
                            End If
                        Else
                            Return False
                        End If
                    End If
                End If
            End If
            ' Also returns True when the action was already performed, in which case no capture
            ' happens.
            Return True
        End Function

        ''' <summary>
        ''' Restores the snapshot: selects the affected ranges, clears the main block, pastes the
        ''' saved texts back and reapplies row changes. Returns False when a saved range no longer
        ''' fits its sheet.
        ''' </summary>
        Public Overrides Function Undo(ByVal sender As Object) As Boolean
            AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = True
            ' Puts the active cell on the original range's top-left corner and scrolls it into
            ' view, as the perform path does for the insert range.
            AppHost.ActiveDataFactory.GetActiveForm().Sheet.SetActiveCell(_originalRange.Row, _originalRange.Column)
            FilterEvaluator.EnsureActiveRowVisible()
            AppHost.ActiveDataFactory.GetActiveForm().Sheet.Models.Selection.ClearSelection()
            AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet.Models.Selection.ClearSelection()
            Dim rowSpan As Integer
            With _originalRange
                If .RowCount > 0 And .ColumnCount > 0 Then
                    ProcDataHelpers.SelectSheetRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, .Row, .Column, .RowCount, .ColumnCount)
                End If
            End With
            If _settings.IsVisible Then
                With _previewRange
                    If .RowCount > 0 And .ColumnCount > 0 Then
                        ProcDataHelpers.SelectSheetRange(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, .Row, .Column, .RowCount, .ColumnCount)
                    End If
                End With
            End If
            If _settings.IsEnabled Then
                With _infoRange
                    If .RowCount > 0 And .ColumnCount > 0 Then
                        ProcDataHelpers.SelectSheetRange(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, .Row, .Column, .RowCount, .ColumnCount)
                    End If
                End With
            End If
            ' The cleared height comes from the same MeasureWidth call as in perform.
            rowSpan = SpecialFunctions.MeasureWidth(_insertRange.RowCount, _originalRange.RowCount)
            ' Clears from row 0 at the block's first column across Margin columns before the
            ' snapshot is pasted, so rows beyond the original range do not keep inserted values.
            ProcDataHelpers.ClearSheetRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, 0, _settings.GroupLevel - 1, rowSpan, _settings.Margin, True)
            ' An invalid original range returns False after the clear has already run; the recalc
            ' flag is lowered on this return and on each later early return.
            If _originalRange.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, False) Then
                ' An empty snapshot is not pasted.
                If _sheetText <> "" Then
                    SheetFileHelpers.PasteTextToRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, _originalRange, _sheetText, True)
                End If
            Else
                AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = False
                Return False
            End If
            With _insertRange
                ' Unlike perform, row changes are always reapplied here, over the same 1-based
                ' bounds of the insert range.
                Dim applied As Boolean = FilterEvaluator.TryApplyRowChanges(.Row + 1, .Row + rowSpan, .Column + 1, .Column + .ColumnCount, False, True)
            End With
            If _settings.IsVisible Then
                ' The preview and info rows are restored under the same flags that were used when
                ' they were captured.
                If _previewRange.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, False) Then
                    If _previewText <> "" Then
                        SheetFileHelpers.PasteTextToRange(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, _previewRange, _previewText, True)
                    End If
                Else
                    AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = False
                    Return False
                End If
            End If
            If _settings.IsEnabled Then
                If _infoRange.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, False) Then
                    If _infoText <> "" Then
                        SheetFileHelpers.PasteTextToRange(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, _infoRange, _infoText, True)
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
        ''' Returns a fixed string-table entry as this action's text.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return StringTable.ReadString(453991)
        End Function

    End Class

End Namespace
