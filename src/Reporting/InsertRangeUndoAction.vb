Namespace Reporting
    Friend NotInheritable Class InsertRangeUndoAction
        Inherits FarPoint.Win.Spread.UndoRedo.UndoAction

        ''' <summary>
        ''' Sheet text exported from _originalRange before the insert. Undo pastes it back, and an
        ''' empty value there skips that paste.
        ''' </summary>
        Dim _savedSheetText As String
        ''' <summary>
        ''' Preview sheet text exported from _previewRange. It is captured only when the layout is
        ''' visible.
        ''' </summary>
        Dim _savedPreviewText As String
        ''' <summary>
        ''' Preview sheet text exported from _noteRange. It is captured only when the layout is
        ''' enabled.
        ''' </summary>
        Dim _savedNoteText As String
        ''' <summary>
        ''' Target block on the main sheet, Depth rows by Margin columns from column Offset - 1.
        ''' PerformUndoAction rebuilds it in Extended mode after the layout is applied.
        ''' </summary>
        Dim _insertRange As FarPoint.Win.Spread.Model.CellRange
        ''' <summary>
        ''' Block captured for undo, Limit rows by Margin columns from the same starting column as
        ''' _insertRange.
        ''' </summary>
        Dim _originalRange As FarPoint.Win.Spread.Model.CellRange
        Dim _previewRange As FarPoint.Win.Spread.Model.CellRange
        Dim _noteRange As FarPoint.Win.Spread.Model.CellRange
        ''' <summary>
        ''' The layout drives every range size, branch and written value in this action.
        ''' </summary>
        Dim _layout As AppEnums.GroupLayout
        ''' <summary>
        ''' Becomes True only after a full successful PerformUndoAction, so later redo calls reuse
        ''' the first snapshots instead of exporting the already-changed sheet.
        ''' </summary>
        Dim _stateSaved As Boolean

        Friend Sub New(
            ByVal layout As AppEnums.GroupLayout)
            _layout = layout
        End Sub

        ''' <summary>
        ''' Takes the snapshots first, then reselects the target blocks, applies the layout, and
        ''' rewrites variable names and notes. It returns False without touching the sheets when a
        ''' snapshot fails.
        ''' </summary>
        Public Overrides Function PerformUndoAction(ByVal sender As System.Object) As Boolean
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' A False result here means a range was invalid or an export came back empty. Nothing
            ' has been changed at that point, so only the cursor is reset.
            If SaveUndoState() Then
                ' The flag stays True through the whole apply and is cleared again just before the
                ' successful return.
                AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = True
                AppHost.ActiveDataFactory.GetActiveForm().Sheet.SetActiveCell(_insertRange.Row, _insertRange.Column)
                FilterEvaluator.EnsureActiveRowVisible()
                AppHost.ActiveDataFactory.GetActiveForm().Sheet.Models.Selection.ClearSelection()
                AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet.Models.Selection.ClearSelection()
                With _insertRange
                    ' Selection is skipped for an empty block, so a zero Depth or Margin selects
                    ' nothing.
                    If .RowCount > 0 And .ColumnCount > 0 Then
                        ProcDataHelpers.SelectSheetRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, .Row, .Column, .RowCount, .ColumnCount)
                    End If
                End With
                ' This must stay under the same IsVisible test as in SaveUndoState, because
                ' _previewRange is only built there.
                If _layout.IsVisible Then
                    With _previewRange
                        If .RowCount > 0 And .ColumnCount > 0 Then
                            ProcDataHelpers.SelectSheetRange(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, .Row, .Column, .RowCount, .ColumnCount)
                        End If
                    End With
                End If
                ' The same pairing applies here: _noteRange exists only when IsEnabled was True
                ' during SaveUndoState.
                If _layout.IsEnabled Then
                    With _noteRange
                        If .RowCount > 0 And .ColumnCount > 0 Then
                            ProcDataHelpers.SelectSheetRange(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, .Row, .Column, .RowCount, .ColumnCount)
                        End If
                    End With
                End If
                ' The loaded flag is lowered while the layout is applied and then set to True,
                ' whatever its earlier value was.
                AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = False
                AppHost.Forms.GetSpreadUnStackDataForm().ApplyGroupLayout(_layout)
                AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = True
                ' In Extended mode the insert block is rebuilt with the same formula as in
                ' SaveUndoState and reselected. The filter step below and Undo then use these
                ' bounds.
                If _layout.Mode = AppEnums.SelectionMode2.Extended Then
                    _insertRange = New FarPoint.Win.Spread.Model.CellRange(0, _layout.Offset - 1, _layout.Depth, _layout.Margin)
                    AppHost.ActiveDataFactory.GetActiveForm().Sheet.Models.Selection.ClearSelection()
                    With _insertRange
                        If .RowCount > 0 And .ColumnCount > 0 Then
                            ProcDataHelpers.SelectSheetRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, .Row, .Column, .RowCount, .ColumnCount)
                        End If
                    End With
                End If
                ' Row changes are reapplied only when the form has a group filter or a column
                ' selection. Undo does this step without that test.
                If AppHost.ActiveDataFactory.GetActiveForm()._groupByDefinition.HasFilter _
                        Or AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.HasSelection Then
                    Dim rowSpan As Integer
                    ' rowSpan comes from the inserted and original row counts. The same value
                    ' bounds the cleared area in Undo.
                    rowSpan = SpecialFunctions.MeasureWidth(_insertRange.RowCount, _originalRange.RowCount)
                    With _insertRange
                        ' Bounds are passed 1-based. For example, a range at row 0, column 4 with
                        ' 3 columns and rowSpan 5 gives rows 1 to 5 and columns 5 to 7.
                        FilterEvaluator.TryApplyRowChanges(.Row + 1, .Row + rowSpan, .Column + 1, .Column + .ColumnCount, False, True)
                    End With
                End If
                ' Variable names are written with the loaded flag forced True, and the saved value
                ' is restored afterwards.
                If _layout.IsVisible Then
                    Dim wasLoaded As Boolean
                    Dim varName As String
                    Dim varIndex As Integer
                    wasLoaded = AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag
                    AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = True
                    ' Each selected row i is combined with each level j, giving StartRow × Level
                    ' names in all.
                    For i = 1 To _layout.StartRow
                        For j = 1 To _layout.Level
                            ' The name starts from the column name of the selected row.
                            varName = GlobalSettings.ColumnNames(_layout.SelectedRows(i))
                            Select Case _layout.Mode
                                Case AppEnums.SelectionMode2.Single, AppEnums.SelectionMode2.Multiple
                                    ' In Single and Multiple mode the name gets a table string and
                                    ' the level number j appended.
                                    varName = varName & StringTable.ReadString(78470) & j
                                Case AppEnums.SelectionMode2.Extended
                                    ' In Extended mode a table string follows the name, plus the
                                    ' 78470 string only when there is more than one group.
                                    varName = varName & StringTable.ReadString(1451663) & If(_layout.GroupCount > 1, StringTable.ReadString(78470), "")
                                    For k = 1 To _layout.GroupCount
                                        ' For each group k this appends the group column name, a
                                        ' separator, and the cell text for level j, or a fallback
                                        ' string when the cell is empty. A joining string goes
                                        ' between groups but not after the last one.
                                        varName &= GlobalSettings.ColumnNames(_layout.GroupIndexes(k)) _
                                                   & StringTable.ReadString(78470) _
                                                   & If(_layout.Cells(k, j) <> "", _layout.Cells(k, j), StringTable.ReadString(388165)) _
                                                   & If(k < _layout.GroupCount, StringTable.ReadString(1451663), "")
                                    Next k
                            End Select
                            ' Cleared numbers the slots row by row and Selected numbers them level
                            ' by level. With StartRow 2 and Level 3, the pair i=2, j=1 gets slot 4
                            ' under Cleared and slot 2 under Selected.
                            Select Case _layout.Alignment
                                Case AppEnums.Toggle.Cleared
                                    varIndex = _layout.Level * (i - 1) + j
                                Case AppEnums.Toggle.Selected
                                    varIndex = _layout.StartRow * (j - 1) + i
                            End Select
                            ' Slots are 1-based and offset from _layout.RowCount, so slot 1 lands
                            ' at index RowCount.
                            ProcDataHelpers.UpdateVariableCell(_layout.RowCount + varIndex - 1, True, False, varName, True, True)
                        Next j
                    Next i
                    ' Each of the Gap entries gets the name of its Widths column plus a suffix
                    ' string, written at consecutive indexes starting at Padding.
                    For i = 1 To _layout.Gap
                        ProcDataHelpers.UpdateVariableCell(_layout.Padding + i - 1, True, False, GlobalSettings.ColumnNames(_layout.Widths(i)) & StringTable.ReadString(1451668), True, True)
                    Next i
                    ' The loaded flag goes back to the value read before the name loop.
                    AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = wasLoaded
                End If
                ' Notes use the same slot numbering as the names above, so each note lands on the
                ' index whose name was just written.
                If _layout.IsEnabled Then
                    Dim wasLoadedForNotes As Boolean
                    Dim noteIndex As Integer
                    Dim info As AppEnums.VarInfoType
                    wasLoadedForNotes = AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag
                    AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = True
                    For i = 1 To _layout.StartRow
                        For j = 1 To _layout.Level
                            Select Case _layout.Alignment
                                Case AppEnums.Toggle.Cleared
                                    noteIndex = _layout.Level * (i - 1) + j
                                Case AppEnums.Toggle.Selected
                                    noteIndex = _layout.StartRow * (j - 1) + i
                            End Select
                            With info
                                ' Assigning rather than appending starts every note fresh, so no
                                ' text from the previous iteration carries over.
                                .Note = StringTable.ReadString(1451677)
                                .Note = .Note + StringTable.ReadString(1451212) + GlobalSettings.ColumnNames(_layout.RowCount + noteIndex - 1) + StringTable.ReadString(199251)
                                ' The level is written as j with Level, for example level 2 with 3
                                ' for j=2 and Level 3.
                                .Note = .Note & StringTable.ReadString(1451732) & j & StringTable.ReadString(278327) & _layout.Level & StringTable.ReadString(199251)
                                .Note = .Note + StringTable.ReadString(1451751) + GlobalSettings.ColumnNames(_layout.SelectedRows(i)) + StringTable.ReadString(199251)
                                Select Case _layout.Mode
                                    Case AppEnums.SelectionMode2.Single, AppEnums.SelectionMode2.Multiple
                                        ' Single and Multiple share this branch and differ only in
                                        ' the table string appended here.
                                        If _layout.Mode = AppEnums.SelectionMode2.Multiple Then
                                            .Note = .Note + StringTable.ReadString(1451790)
                                        Else
                                            .Note = .Note + StringTable.ReadString(1451863)
                                        End If
                                        ' When the layout is locked, the Order entry for this slot
                                        ' is appended. The Extended branch below does the same.
                                        If _layout.IsLocked Then
                                            .Note = .Note & StringTable.ReadString(1451543) & _layout.Order(noteIndex) & StringTable.ReadString(199251)
                                        End If
                                    Case AppEnums.SelectionMode2.Extended
                                        .Note = .Note + StringTable.ReadString(1451924)
                                        If _layout.IsLocked Then
                                            .Note = .Note & StringTable.ReadString(1451543) & _layout.Order(noteIndex) & StringTable.ReadString(199251)
                                        End If
                                        .Note = .Note + StringTable.ReadString(1452007)
                                        ' The group count is appended with CStr before the
                                        ' per-group details.
                                        .Note = .Note + StringTable.ReadString(1452130) + CStr(_layout.GroupCount)
                                        For k = 1 To _layout.GroupCount
                                            ' Each group adds its column name and either the
                                            ' quoted cell text for level j or a fallback string
                                            ' when the cell is empty.
                                            .Note = .Note & StringTable.ReadString(199251) & GlobalSettings.ColumnNames(_layout.GroupIndexes(k)) & StringTable.ReadString(566560) & If(_layout.Cells(k, j) <> "", ListSamples.Quote(_layout.Cells(k, j), False), StringTable.ReadString(477270))
                                        Next k
                                End Select
                                ' Each note is stored under SettingKey.Seven at the same index
                                ' used for the variable name.
                                ProcDataHelpers.ApplyVarInfoField(AppEnums.SettingKey.Seven, _layout.RowCount + noteIndex - 1, info)
                            End With
                        Next j
                    Next i
                    AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = wasLoadedForNotes
                End If
            Else
                ' Failure path. The recalc flag was never raised on this path, so only the cursor
                ' needs restoring.
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Return False
            End If
            System.Windows.Forms.Cursor.Current = Cursors.Default
            AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = False
            ' Marking the state saved here, not in SaveUndoState, means a partly failed snapshot
            ' is retried in full on the next call.
            _stateSaved = True
            Return True
        End Function

        ''' <summary>
        ''' Captures the current text of every block this action will overwrite. Any invalid range
        ''' or empty export returns False so nothing gets changed.
        ''' </summary>
        Protected Overrides Function SaveUndoState() As Boolean
            If Not _stateSaved Then
                ' Row and column capacity are requested before any range is checked, so the
                ' IsValidRange tests below see the grown sheet.
                AppHost.ActiveDataFactory.GetActiveForm().EnsureRowCapacity(_layout.Depth, 1000)
                AppHost.ActiveDataFactory.GetActiveForm().EnsureColumnCapacity(_layout.Spacing, 10)
                ' The insert block is built only once. If it does not fit the sheet, the method
                ' stops before any export is done.
                If _insertRange Is Nothing Then
                    _insertRange = New FarPoint.Win.Spread.Model.CellRange(0,
                                                                           _layout.Offset - 1,
                                                                           _layout.Depth,
                                                                           _layout.Margin)
                    If Not _insertRange.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, False) Then Return False
                End If
                ' The original block keeps the insert block's start and width but uses Limit rows
                ' instead of Depth.
                If _originalRange Is Nothing Then _
                    _originalRange = New FarPoint.Win.Spread.Model.CellRange(0, _layout.Offset - 1, _layout.Limit, _layout.Margin)
                If _originalRange IsNot Nothing Then
                    If _originalRange.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, False) Then
                        _savedSheetText = SheetFileHelpers.ExportRangeToTempFile(AppHost.ActiveDataFactory.GetActiveForm().Sheet, _originalRange, StringTable.ReadString(1452193))
                        ' An empty export is treated as failure, which is why Undo can take a
                        ' non-empty text to mean a real snapshot.
                        If _savedSheetText = "" Then Return False
                    Else
                        Return False
                    End If
                End If
                If _layout.IsVisible Then
                    If _previewRange Is Nothing Then _
                        _previewRange = New FarPoint.Win.Spread.Model.CellRange(0, _layout.Offset - 1, 1, _layout.Margin)
                    If _previewRange IsNot Nothing Then
                        If _previewRange.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, False) Then
                            _savedPreviewText = SheetFileHelpers.ExportRangeToTempFile(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, _previewRange, StringTable.ReadString(1452208))
                            If _savedPreviewText = "" Then Return False
                        Else
                            Return False
                        End If
                    End If
                End If
                If _layout.IsEnabled Then
                    If _noteRange Is Nothing Then _
                        _noteRange = New FarPoint.Win.Spread.Model.CellRange(7, _layout.Offset - 1, 1, _layout.Margin)
                    If _noteRange IsNot Nothing Then
                        If _noteRange.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, False) Then
                            _savedNoteText = SheetFileHelpers.ExportRangeToTempFile(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, _noteRange, StringTable.ReadString(1452231))
                            If _savedNoteText = "" Then Return False
                        Else
                            Return False
                        End If
                    End If
                End If
            End If
            Return True
        End Function

        ''' <summary>
        ''' Restores the main sheet, preview and notes from the snapshots. It expects a successful
        ''' PerformUndoAction to have built the ranges and texts.
        ''' </summary>
        Public Overrides Function Undo(ByVal sender As System.Object) As Boolean
            AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = True
            ' Moves the active cell to the top-left of the original block before reselecting,
            ' matching what PerformUndoAction does for the insert block.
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
            If _layout.IsVisible Then
                With _previewRange
                    If .RowCount > 0 And .ColumnCount > 0 Then
                        ProcDataHelpers.SelectSheetRange(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, .Row, .Column, .RowCount, .ColumnCount)
                    End If
                End With
            End If
            If _layout.IsEnabled Then
                With _noteRange
                    If .RowCount > 0 And .ColumnCount > 0 Then
                        ProcDataHelpers.SelectSheetRange(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, .Row, .Column, .RowCount, .ColumnCount)
                    End If
                End With
            End If
            ' Recomputed from the same row counts as in PerformUndoAction, so the cleared rows
            ' match the rows the filter step touched.
            rowSpan = SpecialFunctions.MeasureWidth(_insertRange.RowCount, _originalRange.RowCount)
            ' Clears rowSpan rows from row 0 across Margin columns before the saved text is pasted
            ' back over them.
            ProcDataHelpers.ClearSheetRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, 0, _layout.Offset - 1, rowSpan, _layout.Margin, True)
            If _originalRange.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, False) Then
                If _savedSheetText <> "" Then
                    SheetFileHelpers.PasteTextToRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, _originalRange, _savedSheetText, True)
                End If
            Else
                ' Each failure exit lowers the recalc flag again, so the flag is never left
                ' raised.
                AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = False
                Return False
            End If
            With _insertRange
                ' Row changes are reapplied over the insert block bounds here regardless of any
                ' filter or column selection.
                FilterEvaluator.TryApplyRowChanges(.Row + 1, .Row + rowSpan, .Column + 1, .Column + .ColumnCount, False, True)
            End With
            If _layout.IsVisible Then
                ' The preview and note restores use the same visibility and enabled tests as the
                ' capture, so their ranges exist.
                If _previewRange.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, False) Then
                    If _savedPreviewText <> "" Then
                        SheetFileHelpers.PasteTextToRange(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, _previewRange, _savedPreviewText, True)
                    End If
                Else
                    AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = False
                    Return False
                End If
            End If
            If _layout.IsEnabled Then
                If _noteRange.IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, False) Then
                    If _savedNoteText <> "" Then
                        SheetFileHelpers.PasteTextToRange(AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet, _noteRange, _savedNoteText, True)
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
        ''' Returns the undo description for the layout mode, or Nothing for any other mode.
        ''' </summary>
        Public Overrides Function ToString() As String
            Select Case _layout.Mode
                Case AppEnums.SelectionMode2.Extended
                    Return StringTable.ReadString(475186)
                Case AppEnums.SelectionMode2.Multiple
                    Return StringTable.ReadString(475286)
                Case AppEnums.SelectionMode2.Single
                    Return StringTable.ReadString(475376)
            End Select
            Return Nothing
        End Function
    End Class
End Namespace
