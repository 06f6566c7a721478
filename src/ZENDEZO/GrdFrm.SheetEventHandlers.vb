' Reacts to events from the form's spreadsheet controls and keeps a preview sheet, a second sheet
' view and the main Spread in step. Cell edits flow from PreviewSheet into GetSheetView2() in
' OnCellValueChanged, and range changes flow back in OnRangeDataChanged. Both are gated on
' GrdFrmLoadedFlag, which the first handler clears around its own writes. Horizontal scrolling and
' viewport resizing of Spread are mirrored onto the other spreads through SyncViewportColumns and
' ShowColumnInView. Context menus are rebuilt each time they open from the main menu state, the
' active cell and the group-by and filter state. SplitMode decides whether variable settings lie
' along rows or along columns.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GrdFrm
    Inherits System.Windows.Forms.Form

    Private Sub OnDragDropBlock(ByVal eventSender As System.Object, ByVal eventArgs As FarPoint.Win.Spread.DragDropBlockEventArgs) Handles PreviewSpread.DragDropBlock

        ' A begin index of -1 means the drag covers whole rows or whole columns; such drags are
        ' cancelled and every other drag is let through.
        If eventArgs.ColumnBegin = -1 Or eventArgs.RowBegin = -1 Then 'only allow blocks of data to be moved
            eventArgs.Cancel = True
        Else
            eventArgs.Cancel = False
        End If

    End Sub

    ''' <summary>
    ''' Runs each time the grid context menu opens, so its texts and states reflect the current main
    ''' menu, active column and filter state at that moment.
    ''' </summary>
    Private Sub OnEditMenuOpening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Context_Edit.Opening

        'Update Undo Menu text to reflect Menu
        Context_Edit_Undo.Text = Menu_Edit_Undo.Text
        ' Slot 13 mirrors slot 12 in the same way that the context undo item mirrors
        ' Menu_Edit_Undo.
        GetMenuItemSlot13().Text = GetMenuItemSlot12().Text

        Context_Edit_Undo.Enabled = Menu_Edit_Undo.Enabled
        GetMenuItemSlot13().Enabled = GetMenuItemSlot12().Enabled

        'Update VarInfo Menu text to correct sheet column name
        Context_Edit_VarInfo.Text = StringTable.ReadString(421900) + CStr(Sheet.ActiveColumnIndex + 1) + StringTable.ReadString(419439)

        'Update Font menu in context strip text to correct column name
        Dim ARANGE As FarPoint.Win.Spread.Model.CellRange
        ARANGE = FormatParser.GetSelectionOrActiveCell(Sheet, 0)
        ' A selection of whole rows (Column = -1) or of more than one column gets the generic font
        ' text. Only a single column gets a numbered label, built from ActiveColumnIndex + 1; for
        ' example, index 4 shows as 5.
        If ARANGE.Column = -1 Or ARANGE.ColumnCount > 1 Then
            Context_Edit_Font.Text = StringTable.ReadString(419450)
        Else
            Context_Edit_Font.Text = StringTable.ReadString(419475) + CStr(Sheet.ActiveColumnIndex + 1) + StringTable.ReadString(419492)
        End If

        'Update Sheet Column name in context menu
        Context_Edit_Rename.Text = StringTable.ReadString(421917) + CStr(Sheet.ActiveColumnIndex + 1)

        ' Visibility and the copy items are reset to defaults first, so the branches below only
        ' have to switch things on or check them.
        Context_Edit_Filter_Activate.Visible = True
        GetFilterMenuItem().Visible = True
        Context_Edit_CopyWithFilter.Enabled = False
        Context_Edit_CopyAllWithFilter.Enabled = False
        'Default column settings
        If _groupByDefinition.FilterActive Then
            Context_Edit_Filter_Activate.Checked = True
            GetFilterMenuItem().Enabled = True

            ' Copying with the filter is offered only while the filter is active and the analysis
            ' session is None; OnFormInitialize and OnEditStarted set the session to other values.
            If _analysisSession = AppEnums.AnalysisSession.None Then
                Context_Edit_CopyWithFilter.Enabled = True
                Context_Edit_CopyAllWithFilter.Enabled = True
            End If

        Else
            Context_Edit_Filter_Activate.Checked = False
            GetFilterMenuItem().Enabled = False
        End If

        'Specific settings
        If _groupByDefinition.CaseIdActive Then
            GetFilterMenuItem().Checked = True
        Else
            GetFilterMenuItem().Checked = False
        End If

        Context_Edit_GroupBy_Activate.Checked = _groupBy.GroupByON

        'Change Delete/Insert to Row/Column form
        UpdateInsertDeleteItems(Context_Edit_Delete, Context_Edit_Insert)

    End Sub


    'Target is the spread to be updated, Source is the spread to be copied
    Private Sub SyncViewportColumns(ByVal viewportIndex As Integer, ByRef Source As FarPoint.Win.Spread.FpSpread, ByRef Target As FarPoint.Win.Spread.FpSpread)
        Dim i As Integer
        ' When the target is Spread, it is updated only while VarInfoShowingFlag is set and split
        ' mode is off. When the source is Spread, split mode alone stops the copy.
        If Target Is Spread Then
            If VarInfoShowingFlag = False Then
                Exit Sub
            ElseIf SplitMode = AppEnums.DataStore.Enabled Then
                Exit Sub
            End If
        Else
            If Source Is Spread Then
                If SplitMode = AppEnums.DataStore.Enabled Then
                    Exit Sub
                End If
            End If
        End If

        'add or delete viewport
        If Source.GetColumnViewportCount > Target.GetColumnViewportCount Then
            ' The target's viewport count changes by at most one, at the event's viewport index,
            ' to follow a single split or unsplit of the source.
            Target.AddViewport(-1, viewportIndex)
        ElseIf Source.GetColumnViewportCount < Target.GetColumnViewportCount Then
            Target.RemoveViewport(-1, viewportIndex)
        End If


        ' Each source column viewport passes its preferred width and leftmost column to the target
        ' viewport with the same index, so the two size and scroll alike.
        For i = 0 To Source.GetColumnViewportCount - 1
            Target.SetViewportPreferredWidth(i, Source.GetViewportPreferredWidth(i))
            Target.ShowColumn(i, Source.GetViewportLeftColumn(i), FarPoint.Win.Spread.HorizontalPosition.Left)
        Next i

    End Sub

    ''' <summary>
    ''' Despite its name, this runs whenever Spread gains focus. It sets the session and the active
    ''' view, then refreshes the status text and the focus renderers for that view.
    ''' </summary>
    Private Sub OnFormInitialize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Spread.GotFocus
        _analysisSession = AppEnums.AnalysisSession.Warning
        _activeViewKind = AppEnums.ActiveTarget.Pressed
        UpdateStatusForSelection()
        ApplyFocusRenderers(_activeViewKind)
    End Sub

    ''' <summary>
    ''' Copies edited PreviewSheet cells into GetSheetView2() and reacts to which settings row was
    ''' edited. The event's indices are 0-based, while the ProcDataHelpers cell calls take 1-based
    ''' ones.
    ''' </summary>
    Private Sub OnCellValueChanged(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.SheetViewEventArgs)
        If GrdFrmLoadedFlag Then
            Dim ColNum As Integer
            ' UpdateFPSVIShortFlag is cleared while the loop runs and restored afterwards, so code
            ' that consults it during these writes, such as OnRangeDataChanged, sees it off.
            Dim SaveShortFlag As Boolean = UpdateFPSVIShortFlag
            UpdateFPSVIShortFlag = False
            ' No cell is copied while the editor text box from GetEditorTextBox has focus.
            If Not GetEditorTextBox().Focused Then
                ' A dirty sheet still in the Prepare stage moves to Transform2 here, whereas
                ' OnRangeDataChanged moves it to Write.
                If _sheetDirtyFlag AndAlso _dataProcessor = AppEnums.DataProcessor.Prepare Then
                    _dataProcessor = AppEnums.DataProcessor.Transform2
                End If
                Dim RowNum, ColStep, RowStep As Integer
                Dim TwoValue, SixValue As Object
                For ColStep = 1 To e.ColumnCount
                    ColNum = e.Column + ColStep
                    For RowStep = 1 To e.RowCount
                        RowNum = e.Row + RowStep
                        ' RowNum - 1 is the 0-based row of the current cell. For example, e.Row =
                        ' 2 with RowStep = 1 gives RowNum 3 and selects Case 2. Each case handles
                        ' one settings row before the common copy below.
                        Select Case RowNum - 1
                            Case 0
                                If Not GlobalSettings.IsResultsVisible Then
                                    ProcDataHelpers.UpdateVariableCell(e.Column + ColStep, False, False, "", True, True)
                                End If
                                GlobalSettings.IsDataLoaded = True
                            Case 2
                                ' GrdFrmLoadedFlag is cleared around HandleSheetAction so that
                                ' sheet events it raises are ignored by the handlers gated on the
                                ' flag, and it is restored straight after.
                                GrdFrmLoadedFlag = False
                                TwoValue = ProcDataHelpers.GetActiveCellValue(AppEnums.SettingKey.Two, ColNum)
                                ProcDataHelpers.HandleSheetAction(TwoValue, AppEnums.SettingKey.Two, ColNum)
                                GrdFrmLoadedFlag = True
                            Case 3
                                ProcDataHelpers.ApplyColumnCellType(ColNum, True)
                            Case 6
                                GrdFrmLoadedFlag = False
                                SixValue = ProcDataHelpers.GetActiveCellValue(AppEnums.SettingKey.Six, ColNum)
                                ProcDataHelpers.HandleSheetAction(SixValue, AppEnums.SettingKey.Six, ColNum)
                                GrdFrmLoadedFlag = True
                            Case 9, 10
                                ' Rows 9 and 10 share one restore call, and the last argument is
                                ' True only for row 10.
                                FilterEvaluator.RestoreFilter(ColNum, _groupByDefinition.Filter, RowNum - 1 = 10)
                                If _groupByDefinition.FilterChanged Then
                                    _groupByDefinition.RefreshNeeded = True
                                End If
                            Case 8
                                _groupBy.GroupByChanged = True
                        End Select
                        ' The copy runs with GrdFrmLoadedFlag off so that the write into
                        ' GetSheetView2() cannot re-enter the gated handlers. WriteCellValue takes
                        ' column then row, while GetCellValue takes row then column.
                        GrdFrmLoadedFlag = False
                        ProcDataHelpers.WriteCellValue(GetSheetView2(), ColNum, RowNum, ProcDataHelpers.GetCellValue(PreviewSheet, RowNum, ColNum))
                        GrdFrmLoadedFlag = True
                    Next RowStep
                Next ColStep
            End If
            UpdateFPSVIShortFlag = SaveShortFlag
            ' Set whenever the form is loaded, even if the editor had focus and nothing was
            ' copied.
            FPSVIEditedFlag = True
        ElseIf _zoomChangingFlag Then
            ' When the form is not marked loaded but a zoom change is in progress, only the
            ' event's first cell is copied, without any per-row handling.
            ProcDataHelpers.WriteCellValue(GetSheetView2(), e.Column + 1, e.Row + 1, ProcDataHelpers.GetCellValue(PreviewSheet, e.Row + 1, e.Column + 1))
        End If
        ' Runs whatever the loaded flag says. While descriptive statistics are shown, an edit in
        ' row 0 sets the matching column header of GetSheetView() to the new cell value.
        If DescStatShowingFlag Then
            If e.Row = 0 Then
                GetSheetView().SetColumnLabel(0, e.Column, CStr(ProcDataHelpers.GetCellValue(PreviewSheet, e.Row + 1, e.Column + 1)))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies a changed range from GetSheetView2() back into PreviewSheet, the reverse of
    ''' OnCellValueChanged. It acts only when the form is loaded and either the short flag or the
    ''' dirty flag is set.
    ''' </summary>
    Private Sub OnRangeDataChanged(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.SheetViewEventArgs)
        If GrdFrmLoadedFlag Then
            If UpdateFPSVIShortFlag Or _sheetDirtyFlag Then
                If _sheetDirtyFlag AndAlso _dataProcessor = AppEnums.DataProcessor.Prepare Then
                    _dataProcessor = AppEnums.DataProcessor.Write
                End If
                If Not GetEditorTextBox().Focused Then
                    Dim RowIndex, ColIndex As Integer
                    ' Walks from the event's 0-based start to start + count - 1 and adds 1 for the
                    ' helper calls. For example, Row 3 with RowCount 2 copies rows 4 and 5 in
                    ' 1-based terms.
                    For RowIndex = e.Row To e.Row + e.RowCount - 1
                        For ColIndex = e.Column To e.Column + e.ColumnCount - 1
                            ProcDataHelpers.WriteCellValue(PreviewSheet, ColIndex + 1, RowIndex + 1, ProcDataHelpers.GetCellValue(GetSheetView2(), RowIndex + 1, ColIndex + 1))
                        Next ColIndex
                    Next RowIndex
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The same width change goes to PreviewSpread and to the spread from GetSpreadSheet(), which
    ''' is taken ByRef and then stored back with SetSpreadSheet.
    ''' </summary>
    Private Sub OnColumnViewportWidthChanged(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.ColumnViewportWidthChangedEventArgs) Handles Spread.ColumnViewportWidthChanged
        SyncViewportColumns(e.ViewportIndex, Spread, PreviewSpread)

        Dim SheetSpread As FarPoint.Win.Spread.FpSpread = GetSpreadSheet()
        SyncViewportColumns(e.ViewportIndex, Spread, SheetSpread)
        SetSpreadSheet(SheetSpread)

    End Sub

    Private Sub OnViewportLeftChanged(ByVal eventSender As System.Object, ByVal eventArgs As FarPoint.Win.Spread.LeftChangeEventArgs) Handles Spread.LeftChange

        ' Horizontal scrolling in Spread moves PreviewSpread and the GetSpreadSheet() spread to
        ' the same left column in the same viewport.
        ShowColumnInView(eventArgs.ColumnViewportIndex, Spread, PreviewSpread)

        Dim SheetSpread As FarPoint.Win.Spread.FpSpread = GetSpreadSheet()
        ShowColumnInView(eventArgs.ColumnViewportIndex, Spread, SheetSpread)
        SetSpreadSheet(SheetSpread)

    End Sub

    Private Sub OnEnterCell2(ByVal eventSender As System.Object, ByVal eventArgs As FarPoint.Win.Spread.EnterCellEventArgs) Handles Spread.EnterCell
        UpdateStatusForSelection()
    End Sub

    ''' <summary>
    ''' Entering edit mode routes right-clicks on the editing control to Context_FormulaBox and
    ''' disables toolbar buttons four and five until OnEditEnded re-evaluates them.
    ''' </summary>
    Private Sub OnEditStarted(sender As Object, e As EventArgs) Handles Spread.EditModeOn
        'Turn on mouse down for cells- redirect to context menu

        AddHandler Spread.EditingControl.MouseDown, AddressOf OnEditorMouseDown

        GetToolButtonFour().Enabled = False
        GetToolButtonFive().Enabled = False
        Menu_Edit_Undo.Text = Context_Formula_Undo.Text

        'get the initial value for the active cell
        _cellValue = Spread.ActiveSheet.ActiveCell.Value

        GetOrangeButtonSeven().Visible = False
        Spread.EditingControl.ContextMenuStrip = Context_FormulaBox

        Context_Formula_Undo.Enabled = False
        ' The session stays Fatal while the edit lasts, and arrow-key handling is set from the
        ' cell's starting value, saved in _cellValue above.
        _analysisSession = AppEnums.AnalysisSession.Fatal
        FormatParser.SetArrowKeyHandling(Spread, _cellValue)
    End Sub
    Private Sub OnEditEnded(sender As Object, e As EventArgs) Handles Spread.EditModeOff

        ' Removing with the same AddressOf target detaches the handler added in OnEditStarted, so
        ' repeated edits do not stack handlers.
        RemoveHandler Spread.EditingControl.MouseDown, AddressOf OnEditorMouseDown

        'Undo Menu item turned off during EditMode- Turn on only if Undo list has items
        If PreviewSpread.UndoManager.UndoList IsNot Nothing Then
            ' Button four and button five take their state from PreviewSpread's UndoManager lists,
            ' and a Nothing list counts as empty; the undo menu and slot 12 then copy their state.
            GetToolButtonFour().Enabled = PreviewSpread.UndoManager.UndoList.Count > 0
        Else
            GetToolButtonFour().Enabled = False
        End If
        Menu_Edit_Undo.Enabled = GetToolButtonFour().Enabled

        If PreviewSpread.UndoManager.RedoList IsNot Nothing Then
            GetToolButtonFive().Enabled = PreviewSpread.UndoManager.RedoList.Count > 0
        Else
            GetToolButtonFive().Enabled = False
        End If
        GetMenuItemSlot12().Enabled = GetToolButtonFive().Enabled

        ' The main undo menu text, which was swapped for the formula undo text during editing, is
        ' set to _lastSearchText here.
        Menu_Edit_Undo.Text = _lastSearchText
        ' In split mode with column 11 of GetSheetView2() active, arrow-key handling stays as the
        ' edit set it; otherwise it is reset with 0.
        If SplitMode = AppEnums.DataStore.Enabled Then
            If GetSheetView2().ActiveColumnIndex = 11 Then
                Exit Sub
            End If
        End If
        FormatParser.SetArrowKeyHandling(Spread, 0)

    End Sub

    ''' <summary>
    ''' With split mode off, a row tip shows a PreviewSheet row label. With it on, the variable
    ''' sheet lies transposed, so the row picks a column label of Sheet instead.
    ''' </summary>
    Private Sub OnScrollTipFetch(ByVal eventSender As System.Object, ByVal eventArgs As FarPoint.Win.Spread.ScrollTipFetchEventArgs) Handles Spread.ScrollTipFetch
        If SplitMode = AppEnums.DataStore.Disabled Then
            If eventArgs.Row = -1 Then 'Top row giving column label
                eventArgs.TipText = Sheet.Columns.Item(eventArgs.Column).Label
            Else
                eventArgs.TipText = PreviewSheet.Rows.Item(eventArgs.Row - 1).Label
            End If
        Else
            If eventArgs.Row = -1 Then 'Top row giving column label
                eventArgs.TipText = GetSheetView2().Columns.Item(eventArgs.Column).Label
            Else
                eventArgs.TipText = Sheet.Columns.Item(eventArgs.Row - 1).Label
            End If

        End If
    End Sub

    Private Sub OnEditorNotify(ByVal eventSender As System.Object, ByVal eventArgs As FarPoint.Win.Spread.EditorNotifyEventArgs)

        ' In split mode, a notification from column 11 scrolls PreviewSpread's active column
        ' viewport so that the column whose index equals the event's row sits at the left.
        ' DoEvents then lets that scroll take effect at once.
        If SplitMode = AppEnums.DataStore.Enabled Then
            If eventArgs.Column = 11 Then
                Dim ViewPort As Integer
                Dim ActViewPort As Integer

                ViewPort = PreviewSpread.GetActiveColumnViewportIndex
                ActViewPort = PreviewSpread.GetActiveRowViewportIndex

                PreviewSpread.ShowColumn(ViewPort, eventArgs.Row, FarPoint.Win.Spread.HorizontalPosition.Left)

                'DoEvents so that ShowColumn takes effect
                System.Windows.Forms.Application.DoEvents()
            End If
        End If

    End Sub

    'Not FarPoint.win- Windows.Forms
    Private Sub OnEditorMouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        ' Only the right button acts. It shows the menu attached in OnEditStarted at the click
        ' point, relative to the editing control.
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Spread.EditingControl.ContextMenuStrip.Show(CType(sender, System.Windows.Forms.Control), New System.Drawing.Point(e.X, e.Y))
        End If

    End Sub

    Private Sub OnSplitterMoved(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        If GrdFrmLoadedFlag Then  'Fires early
            ClampSplitterDistance()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the variable info menu on each opening. Optional items are hidden first, and then
    ''' the settings row of the active cell decides the text of slot 14 and which extra item shows.
    ''' </summary>
    Private Sub OnVarInfoMenuOpening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Context_EditVI.Opening

        'Update menu text to context strip
        Context_EditVI_Undo.Text = Menu_Edit_Undo.Text
        GetMenuItemSlot15().Text = GetMenuItemSlot12().Text

        Context_EditVI_Undo.Enabled = Menu_Edit_Undo.Enabled
        GetMenuItemSlot15().Enabled = GetMenuItemSlot12().Enabled

        GetMenuItemSlot16().Visible = False
        GetMenuItemPrimary().Visible = False
        GetMenuItemSecondary().Visible = False
        GetAmber().Visible = False
        GetMenuItemSlot14().Visible = True
        Separator042.Visible = True

        ' Split mode transposes the variable sheet. With it off, the data column is PreviewSheet's
        ' column and the setting is its row; with it on, both come from GetSheetView2() with rows
        ' and columns swapped. DataColumnNum is 1-based and ActCol is 0-based.
        Dim DataColumnNum, ActCol As Integer
        If SplitMode = AppEnums.DataStore.Disabled Then
            DataColumnNum = PreviewSheet.ActiveColumnIndex + 1
            ActCol = PreviewSheet.ActiveRowIndex
        Else
            DataColumnNum = GetSheetView2().ActiveRowIndex + 1
            ActCol = GetSheetView2().ActiveColumnIndex
        End If

        Context_EditVI_Rename.Text = StringTable.ReadString(421917) + CStr(DataColumnNum)
        ' The settings rows match those in OnCellValueChanged: row 8 adds the group-by toggle, row
        ' 9 the filter pair and row 4 slot 16. Row 0, and any row past 9, hides slot 14. For
        ' example, with split mode off and the active cell at row 3, column 6, slot 14 shows the
        ' row-3 text followed by 7.
        Select Case ActCol
            Case 0
                GetMenuItemSlot14().Visible = False
            Case 1
                GetMenuItemSlot14().Text = StringTable.ReadString(421948) + CStr(DataColumnNum)
            Case 2
                GetMenuItemSlot14().Text = StringTable.ReadString(422003) + CStr(DataColumnNum)
            Case 3
                GetMenuItemSlot14().Text = StringTable.ReadString(422066) + CStr(DataColumnNum)
            Case 4
                GetMenuItemSlot14().Text = StringTable.ReadString(422137) + CStr(DataColumnNum)
                GetMenuItemSlot16().Visible = True
            Case 5
                GetMenuItemSlot14().Text = StringTable.ReadString(422206) + CStr(DataColumnNum)
            Case 6
                GetMenuItemSlot14().Text = StringTable.ReadString(422273) + CStr(DataColumnNum)
            Case 7
                GetMenuItemSlot14().Text = StringTable.ReadString(422344) + CStr(DataColumnNum)
            Case 8
                GetMenuItemSlot14().Text = StringTable.ReadString(422397) + CStr(DataColumnNum)
                GetAmber().Visible = True
                GetAmber().Checked = _groupBy.GroupByON
            Case 9
                GetMenuItemSlot14().Text = StringTable.ReadString(422476)
                GetMenuItemPrimary().Visible = True
                GetMenuItemSecondary().Visible = True
                ' The secondary filter item can be toggled only while the filter is active, the
                ' same rule that OnEditMenuOpening applies.
                If _groupByDefinition.FilterActive Then
                    GetMenuItemPrimary().Checked = True
                    GetMenuItemSecondary().Enabled = True
                Else
                    GetMenuItemPrimary().Checked = False
                    GetMenuItemSecondary().Enabled = False
                End If
                If _groupByDefinition.CaseIdActive Then
                    GetMenuItemSecondary().Checked = True
                Else
                    GetMenuItemSecondary().Checked = False
                End If
            Case Else
                GetMenuItemSlot14().Visible = False
                Separator042.Visible = False
        End Select

        ' SeparatorB shows only when the row-4 or row-9 extra item is visible.
        SeparatorB.Visible = GetMenuItemPrimary().Visible Or GetMenuItemSlot16().Visible

        'Delete/Insert to Row/Column form
        UpdateInsertDeleteItems(Context_EditVI_Delete, Context_EditVI_Insert)

    End Sub

    Private Sub OnHighlightEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HoverButtonSecondary.MouseEnter

        ' Hovering the secondary button tints the curved panel with _gridBackColor, and leaving
        ' restores _gridColor; Refresh repaints at once rather than at the next paint.
        GetPanelCurved().BackColor = _gridBackColor

        GetPanelCurved().Refresh()

    End Sub

    Private Sub OnHighlightLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HoverButtonSecondary.MouseLeave

        GetPanelCurved().BackColor = _gridColor

        GetPanelCurved().Refresh()

    End Sub

    Private Sub OnLeftMouseUp(sender As Object, e As MouseEventArgs) Handles HoverButtonSecondary.MouseUp
        If e.Button = MouseButtons.Left Then
            ' A left-button release on the hover button runs menu item three's click handling
            ' through PerformClick, so both share one path.
            GetMenuItemThree().PerformClick()
        End If

    End Sub

    Private Sub OnButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClickButtonOrange.Click
        ' The orange button reuses menu item four's click handling.
        GetMenuItemFour().PerformClick()
    End Sub
End Class
End Namespace
