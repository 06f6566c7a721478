' Event handlers and setup for the spreadsheet and checked-list controls on this panel form, where
' each control array index is also the index into PanelObjects. User edits flow into
' PanelObjects(index).V(0) as text built from the control, and some changes are passed on to
' dependent panels or trigger a table refresh. _panelOffsetX records the last spreadsheet entered,
' and the edit-menu and cell-change handlers act on that sheet. ConfigureSheet lays out the grid
' per ProcIdNum, and ResetSheet sets _isRunning while it rebuilds so the change handlers skip
' saving during the rebuild.
Imports System.Drawing.Printing
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Imports FarPoint.Win

Namespace ZENDEZO
Partial Public NotInheritable Class PanelFrm
    Inherits System.Windows.Forms.Form

    'Spreadsheet Stuff


    Private Sub OnCheckItemChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If SuppressUpdates Then Exit Sub

        'Check vars
        Dim Index As Integer
        ' The sender's position in the CheckedListbox1 array is the panel index used for
        ' PanelObjects; it is -1 if sender is not in the array.
        Index = Array.IndexOf(CheckedListbox1, sender)

        ' The new value is stored and propagated first, so RefreshTables below reads the updated
        ' state.
        UpdateCheckedItem(Index)


        Select Case ProcIdNum
            Case Enums.ProcessKind.LinRegrPred
                Select Case Index
                    ' For LinRegrPred, only the list at the truecoverage index refreshes the
                    ' tables; other lists just store their value.
                    Case LinRegrPredObj.truecoverage
                        RefreshTables()

                End Select

                ' This cursor reset runs only for LinRegrPred, whichever list changed.
                System.Windows.Forms.Cursor.Current = Cursors.Default

        End Select

    End Sub


    Friend Sub LoadComboList(ByVal Index As Integer, ByVal NewItem As String)

        Dim List() As Integer
        Dim NewIndices() As Integer
        ' Both arrays start with one element and are handed to ParseFieldSpec, whose results
        ' decide which ComboList entries are shown and selected in the list at Index.
        ReDim NewIndices(0)
        ReDim List(0)

        'Get List to display
        Reporting.PanelLoader.ParseFieldSpec(NewItem, PanelObjects(Index).ComboList, 0, NewIndices, List)

        'Display list & select indices
        Reporting.ChartHelpers.FillCheckedListColumns(CheckedListbox1(Index), PanelObjects(Index).ComboList, NewIndices, List)

    End Sub


    'New Data set up
    Private Sub UpdateCheckedItem(ByVal Index As Integer)
        ' This repeats the caller's guard, so the value is neither saved nor propagated while
        ' updates are suppressed.
        If SuppressUpdates Then Exit Sub

        'Save new value
        PanelObjects(Index).V(0) = BuildItemValue(Index)

        'Propagate value & update
        If PanelObjects(Index).NChild > 0 Then

            ' Dependent panels are updated only when this panel has children and its list is
            ' enabled; the stored value is saved either way.
            If CBool(CheckedListbox1(Index).Enabled) Then
                Reporting.RangeSolver.HandlePanelAction(Enums.ProcessKind.LinRegrSim, Index, PanelObjects, Me)
            End If
        End If

    End Sub


    Private Function BuildItemValue(ByVal Index As Integer) As String
        ' The stored value is text built from the checked items of the list together with the
        ' panel's ComboList.
        Return Reporting.PanelLoader.BuildCheckedItemsText(CheckedListbox1(Index), PanelObjects(Index).ComboList)

    End Function

    Private Sub RestoreItemOrder(ByVal NewIndices() As Integer)

        ' The backup copy is restored if anything below throws, so _rowHeights is never left half
        ' reordered.
        Dim BackupDC As Integer() = _rowHeights.Clone
        Try

            Dim Max As Integer
            Max = NewIndices.GetUpperBound(0)

            Dim k As Integer
            k = 0

            Dim Row As Integer()
            Dim ColumnNum As Integer()
            ReDim Row(Max)
            ReDim ColumnNum(Max)

            While k <= Max

                ' Each NewIndices entry is matched to the slot i whose _columnWidths value equals
                ' it, then to the position j in _rowHeights holding i. For example, with
                ' _columnWidths(1..3)=10,20,30, _rowHeights(1..3)=3,1,2 and NewIndices=20,30, this
                ' gives Row=3,1 and ColumnNum=2,3.
                For i As Integer = 1 To _pendingCount
                    If _columnWidths(i) = NewIndices(k) Then
                        For j As Integer = 1 To _pendingCount
                            If _rowHeights(j) = i Then

                                Row(k) = j
                                ColumnNum(k) = i

                                Exit For
                            End If
                        Next
                        ' k advances only after a match, so each NewIndices entry is handled once
                        ' and in order.
                        k += 1
                        Exit For
                    End If
                Next
            End While

            ' Only Row is sorted, not ColumnNum, so the positions the matched entries held are
            ' kept but refilled in NewIndices order. In the example, Row becomes 1,3 and
            ' _rowHeights(1..3) becomes 2,1,3.
            Array.Sort(Row)

            For i As Integer = 0 To Max
                _rowHeights(Row(i)) = ColumnNum(i)
            Next


        Catch ex As Exception
            _rowHeights = BackupDC
            Exit Sub
        End Try

    End Sub


    Private Sub OnSpreadEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        CType(sender, FarPoint.Win.Spread.FpSpread).FocusRenderer = Reporting.Values.EnhancedFocusRenderer
        ' The entered sheet becomes the target of the edit-menu handlers and of the save in
        ' OnCellChanged.
        _panelOffsetX = Array.IndexOf(Spreadsheet, sender)

    End Sub

    Private Sub OnSpreadLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        CType(sender, FarPoint.Win.Spread.FpSpread).FocusRenderer = Reporting.Values.SolidFocusRenderer
    End Sub

    Private Sub OnEditorNotify(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs)
        ' The undo item is disabled in OnEditingStarted and enabled here once the in-cell editor
        ' reports activity.
        GetMenuItem11().Enabled = True
    End Sub


    Private Sub OnColumnWidthChanged(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.ColumnWidthChangedEventArgs)


        'Show worksheet changes between
        If UseDpiScaling = True And _isRunning = False Then

            'Save Changes
            Dim S As Integer
            ' Skipped while in edit mode or while _isRunning is set (as during ResetSheet), so
            ' widths are captured only from settled user resizing.
            S = Array.IndexOf(Spreadsheet, sender)
            If Not Spreadsheet(S).EditMode Then


                For I As Integer = 1 To Spreadsheet(S).Sheets(0).ColumnCount
                    Layout.ColumnWidths(I) = Spreadsheet(S).Sheets(0).Columns(I - 1).Width
                Next
                PanelObjects(S).V(0) = BuildExportText(S)


            End If
        End If


    End Sub

    Private Sub OnCellChanged(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.SheetViewEventArgs)


        'Show worksheet changes between
        If UseDpiScaling = True And _isRunning = False Then

            'Check for input out of range
            Select Case ProcIdNum
                ' Rows 0 and 1 are the frozen header rows here, and column 0 holds row headers, so
                ' edits there refill the matching header text. GetCellValue and CopySheetRange
                ' take 1-based positions, hence the +1.
                Case Enums.ProcessKind.MultipleLinRegr
                    If e.Row <= 1 Then FillEmptyColumnHeaders(CType(sender, FarPoint.Win.Spread.SheetView))
                    If e.Column = 0 Then FillEmptyRowHeaders(CType(sender, FarPoint.Win.Spread.SheetView))

                    CopySheetRange(e.Row + 1, e.RowCount, e.Column + 1, e.ColumnCount, CType(sender, FarPoint.Win.Spread.SheetView))
                    ' A non-empty edit in the data area (row 2 or later, column 1 or later)
                    ' refills both header sets.
                    If e.Row >= 2 And e.Column >= 1 Then
                        If Reporting.ProcDataHelpers.GetCellValue(CType(sender, FarPoint.Win.Spread.SheetView), e.Row + 1, e.Column + 1) <> Nothing Then
                            FillEmptyRowHeaders(CType(sender, FarPoint.Win.Spread.SheetView))
                            FillEmptyColumnHeaders(CType(sender, FarPoint.Win.Spread.SheetView))
                        End If
                    End If

                ' Same handling with a single header row, so data starts at row 1.
                Case Enums.ProcessKind.YTestMean
                    If e.Row = 0 Then FillEmptyColumnHeaders(CType(sender, FarPoint.Win.Spread.SheetView))
                    If e.Column = 0 Then FillEmptyRowHeaders(CType(sender, FarPoint.Win.Spread.SheetView))
                    CopySheetRange(e.Row + 1, e.RowCount, e.Column + 1, e.ColumnCount, CType(sender, FarPoint.Win.Spread.SheetView))
                    If e.Row >= 1 And e.Column >= 1 Then
                        If Reporting.ProcDataHelpers.GetCellValue(CType(sender, FarPoint.Win.Spread.SheetView), e.Row + 1, e.Column + 1) <> Nothing Then
                            FillEmptyRowHeaders(CType(sender, FarPoint.Win.Spread.SheetView))
                            FillEmptyColumnHeaders(CType(sender, FarPoint.Win.Spread.SheetView))
                        End If
                    End If
            End Select


            'Save
            PanelObjects(_panelOffsetX).V(0) = BuildExportText(_panelOffsetX)


        End If


    End Sub


    Private Sub OnEditingStarted(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Attaches the sheet's edit context menu to the in-cell editor and disables undo until the
        ' editor reports a change.
        CType(sender, FarPoint.Win.Spread.FpSpread).EditingControl.ContextMenuStrip = Context_Edit_Spreadsheet

        GetMenuItem11().Enabled = False

        ' Arrow-key handling is set from the active cell's value while editing; OnCellLeave sets
        ' it back with 0.
        Reporting.FormatParser.SetArrowKeyHandling(CType(sender, FarPoint.Win.Spread.FpSpread), CType(sender, FarPoint.Win.Spread.FpSpread).ActiveSheet.ActiveCell.Value)

    End Sub

    Private Sub OnCellLeave(ByVal sender As Object, ByVal e As System.EventArgs)

        Reporting.FormatParser.SetArrowKeyHandling(CType(sender, FarPoint.Win.Spread.FpSpread), 0)

    End Sub


    Private Sub OnEditMenuClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Spreadsheet_Menu_Undo.Click, Spreadsheet_Menu_Redo.Click, MenuItem13.Click, MenuItem142.Click,
            MenuItem15.Click, MenuItem16.Click, MenuItem17.Click

        ' In edit mode the commands act on the text in the in-cell editor, which is cast to
        ' GeneralEditor. Items are matched by Name.
        If Spreadsheet(_panelOffsetX).EditMode Then

            Dim FPED As GeneralEditor
            FPED = CType(Spreadsheet(_panelOffsetX).EditingControl, GeneralEditor)

            With FPED
                Select Case CType(sender, ToolStripMenuItem).Name
                    Case MenuItem13.Name
                        .Cut()
                    Case MenuItem142.Name
                        .Copy()
                    Case MenuItem15.Name
                        .Paste()
                    Case GetMenuItem11().Name
                        .Undo()
                        ' Only a single in-editor undo is offered, so the item is disabled after
                        ' use until OnEditorNotify enables it again.
                        GetMenuItem11().Enabled = False
                End Select
            End With

        Else
            Select Case CType(sender, ToolStripMenuItem).Name
                Case MenuItem13.Name
                    ' Cut, paste and clear go through the UndoManager so they can be undone later.
                    ' Copy changes no data, so it calls ClipboardCopy directly.
                    Dim cut As New FarPoint.Win.Spread.UndoRedo.ClipboardCutUndoAction
                    Spreadsheet(_panelOffsetX).UndoManager.PerformUndoAction(cut)
                Case MenuItem142.Name
                    Spreadsheet(_panelOffsetX).Sheets(0).ClipboardCopy()
                Case MenuItem15.Name
                    Dim paste As New FarPoint.Win.Spread.UndoRedo.ClipboardPasteUndoAction
                    Spreadsheet(_panelOffsetX).UndoManager.PerformUndoAction(paste)
                Case MenuItem16.Name
                    Dim Clear As New Reporting.CustomUndoAction
                    Spreadsheet(_panelOffsetX).UndoManager.PerformUndoAction(Clear)
                Case GetMenuItem11().Name
                    Spreadsheet(_panelOffsetX).UndoManager.Undo()
                Case GetMenuItem12().Name
                    Spreadsheet(_panelOffsetX).UndoManager.Redo()
                Case MenuItem17.Name
                    ' This item rebuilds the whole sheet through ResetSheet, which also clears its
                    ' undo history.
                    ResetSheet(_panelOffsetX)
            End Select

        End If

    End Sub

    Private Sub OnEditMenuOpening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Context_Edit_Spreadsheet.Opening

        ' In edit mode, redo, clear and their separator are hidden because the edit-mode branch of
        ' OnEditMenuClick handles neither redo nor clear, and the undo item gets its in-editor
        ' caption.
        If Spreadsheet(_panelOffsetX).EditMode Then
            GetMenuItem12().Visible = False
            GetMenuItem11().Text = Reporting.StringTable.ReadString(125461)
            MenuItem16.Visible = False
            Separator05.Visible = False
        Else
            MenuItem16.Visible = True
            GetMenuItem12().Visible = True
            Separator05.Visible = True
            GetMenuItem11().Text = Reporting.StringTable.ReadString(122925)

            ' Outside edit mode, undo and redo are enabled to match the sheet's UndoManager state.
            If Spreadsheet(_panelOffsetX).UndoManager.CanUndo Then
                GetMenuItem11().Enabled = True
            Else
                GetMenuItem11().Enabled = False
            End If

            If Spreadsheet(_panelOffsetX).UndoManager.CanRedo Then
                GetMenuItem12().Enabled = True
            Else
                GetMenuItem12().Enabled = False
            End If
        End If

    End Sub

    Private Sub OnButtonClick2(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim StartCol, StartRow As Integer
        ' Each button's index in Button1 selects the matching spreadsheet and panel.
        Dim Index As Integer = Array.IndexOf(Button1, sender)
        Dim NCols, NRows As Integer

        Select Case ProcIdNum
            Case Enums.ProcessKind.MultipleLinRegr
                ' The default grid covers the data area without header rows and columns. With the
                ' sizes set by ConfigureSheet, MultipleLinRegr gives 102-2 = 100 rows and 101-1 =
                ' 100 columns, and YTestMean gives 101-1 = 100 rows and 100 columns. For any other
                ' ProcIdNum both stay 0.
                NRows = Spreadsheet(Index).Sheets(0).RowCount - 2
                NCols = Spreadsheet(Index).Sheets(0).ColumnCount - 1
                StartRow = 2
                StartCol = 1
            Case Enums.ProcessKind.YTestMean
                NRows = Spreadsheet(Index).Sheets(0).RowCount - 1
                NCols = Spreadsheet(Index).Sheets(0).ColumnCount - 1
                StartRow = 1
                StartCol = 1
        End Select

        'Fill with default values & reload
        PanelObjects(Index).V(0) = Reporting.PanelLoader.BuildGridText(CType(ProcIdNum, Enums.ProcessKind), NRows, NCols)
        ' The panel is reloaded from the new text, then the cursor goes to the first data cell
        ' below and right of the headers.
        LoadPanel(Index, CStr(PanelObjects(Index).V(0)), True)
        Spreadsheet(Index).Focus()
        Spreadsheet(Index).Sheets(0).SetActiveCell(StartRow, StartCol)

    End Sub

    Private Sub ConfigureSheet(ByVal Sheet As Integer, ByRef ActiveSheet As FarPoint.Win.Spread.SheetView)

        'Purpose: This procedure initializes the spreadsheet
        With ActiveSheet
            ' These 100x100 sizes are replaced below for the two process kinds handled here; for
            ' any other ProcIdNum they remain.
            .RowCount = 100
            .ColumnCount = 100
            .ColumnHeader.Rows(0).Height = Reporting.ImageFactory.Get(22)

            'Calculate Row Header Width based on the spreadsheet font.
            .RowHeader.Columns(0).Width = Reporting.FormatParser.MeasureRowHeaderWidth(ActiveSheet, Spreadsheet(Sheet))

            'Resets the spreadsheet
            Reporting.ProcDataHelpers.ConfigureSheetView(ActiveSheet)

            Select Case ProcIdNum
                Case Enums.ProcessKind.MultipleLinRegr
                    Layout.EndParams = 4 'Number in Beta Column
                    Layout.MaxRows = 102
                    Layout.EndData = 3
                    Layout.MaxColumns = 101
                    ReDim Layout.ColumnWidths(Layout.MaxColumns)
                    Spreadsheet(Sheet).SuspendLayout()
                    Spreadsheet(Sheet).ScrollBarShowMax = True
                    .FrozenRowCount = 2
                    .FrozenColumnCount = 1
                    .RowCount = Layout.MaxRows
                    ' Row index I-1 gets label I-2, so the two header rows have no label and data
                    ' rows 2..101 are numbered 1..100.
                    For I As Integer = 3 To .RowCount
                        .SetRowLabel(I - 1, 0, I - 2)
                    Next
                    .ColumnCount = Layout.MaxColumns
                    ' Columns 1..100 are labeled 1..100; column 0, the row-header column, is left
                    ' unlabeled.
                    For I As Integer = 2 To .ColumnCount
                        .SetColumnLabel(0, I - 1, I - 1)
                    Next
                    ' Blank auto text keeps the control from adding its own header text over the
                    ' labels set above.
                    .ColumnHeaderAutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
                    .RowHeaderAutoText = FarPoint.Win.Spread.HeaderAutoText.Blank

                    .Rows.Default.Height = Reporting.ImageFactory.Get(26)
                    .Columns.Default.Width = Reporting.ImageFactory.Get(75)

                    'white Back
                    .GrayAreaBackColor = Color.White

                    .Columns(0).Width = Reporting.ImageFactory.Get(118)
                    .Columns(0).BackColor = Color.FromArgb(248, 250, 252)

                    .Rows(0).BackColor = Color.LightGray
                    .Rows(1).BackColor = Color.FromArgb(248, 250, 252)

                    .Rows(1).Font = New System.Drawing.Font(Spreadsheet(Sheet).Font, System.Drawing.FontStyle.Bold)
                    .Columns(0).Font = New System.Drawing.Font(Spreadsheet(Sheet).Font, System.Drawing.FontStyle.Bold)
                    .Cells(1, 0).Font = New System.Drawing.Font(Spreadsheet(Sheet).Font, System.Drawing.FontStyle.Bold)

                    .Rows(0).CellType = New TextCellType()
                    .Rows(1).CellType = New TextCellType()
                    .Columns(0).CellType = New TextCellType()

                    ' Spans row 0 across all data columns (1 through ColumnCount-1) to hold a
                    ' single heading.
                    .AddSpanCell(0, 1, 1, .ColumnCount - 1) 'Row Heading

                    .Cells(0, 0).Locked = True

                    .Rows(0).HorizontalAlignment = CellHorizontalAlignment.Left
                    .Rows(1).HorizontalAlignment = CellHorizontalAlignment.Center

                    .Columns(0).HorizontalAlignment = CellHorizontalAlignment.Left

                    .Cells(1, 0).HorizontalAlignment = CellHorizontalAlignment.Center
                    .Cells(0, 1).HorizontalAlignment = CellHorizontalAlignment.Center
                    .Cells(0, 1).BackColor = Color.FromArgb(255, 255, 243)
                    .Cells(1, 0).BackColor = Color.FromArgb(255, 255, 243)
                    .Cells(1, 0).Font = New System.Drawing.Font(Spreadsheet(Sheet).Font, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline)
                    .Cells(0, 1).Font = New System.Drawing.Font(Spreadsheet(Sheet).Font, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline)

                    Spreadsheet(Sheet).ResumeLayout()

                Case Enums.ProcessKind.YTestMean
                    Layout.EndParams = 3
                    Layout.MaxRows = 101
                    Layout.EndData = 2
                    Layout.MaxColumns = 101
                    ReDim Layout.ColumnWidths(Layout.MaxColumns)
                    Spreadsheet(Sheet).SuspendLayout()
                    Spreadsheet(Sheet).ScrollBarShowMax = True
                    .FrozenRowCount = 1
                    .FrozenColumnCount = 1
                    .RowCount = Layout.MaxRows
                    ' With one header row, row index I-1 gets label I-1, so data rows 1..100 are
                    ' numbered 1..100.
                    For I As Integer = 2 To .RowCount
                        .SetRowLabel(I - 1, 0, I - 1)
                    Next
                    .ColumnCount = Layout.MaxColumns
                    For I As Integer = 2 To .ColumnCount
                        .SetColumnLabel(0, I - 1, I - 1)
                    Next
                    .ColumnHeaderAutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
                    .RowHeaderAutoText = FarPoint.Win.Spread.HeaderAutoText.Blank

                    .Rows.Default.Height = Reporting.ImageFactory.Get(26)
                    .Columns.Default.Width = Reporting.ImageFactory.Get(75)

                    'white Back
                    .GrayAreaBackColor = Color.White

                    .Columns(0).Width = Reporting.ImageFactory.Get(118)
                    .Columns(0).BackColor = Color.FromArgb(248, 250, 252)

                    .Rows(0).BackColor = Color.FromArgb(255, 255, 243)


                    .Rows(0).Font = New System.Drawing.Font(Spreadsheet(Sheet).Font, System.Drawing.FontStyle.Bold)
                    .Columns(0).Font = New System.Drawing.Font(Spreadsheet(Sheet).Font, System.Drawing.FontStyle.Bold)

                    .Rows(0).CellType = New TextCellType()
                    .Columns(0).CellType = New TextCellType()

                    ' The corner cell gets its caption from the string table and is locked against
                    ' editing.
                    .SetColumnLabel(0, 0, Reporting.StringTable.ReadString(246412))
                    .Cells(0, 0).Locked = True
                    .Cells(0, 0).BackColor = Color.LightGray

                    .Rows(0).HorizontalAlignment = CellHorizontalAlignment.Center

                    .Columns(0).HorizontalAlignment = CellHorizontalAlignment.Left

                    .Cells(0, 0).Font = New System.Drawing.Font(Spreadsheet(Sheet).Font, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline)

                    ' Formatting is wrapped in SuspendLayout and ResumeLayout so the control lays
                    ' out once after all changes.
                    Spreadsheet(Sheet).ResumeLayout()

            End Select

        End With

    End Sub
    Friend Sub ResetSheet(ByVal Sheet As Integer)

        Dim CT As Boolean
        ' The caller's _isRunning value is kept and restored at the end, so a reset during a run
        ' leaves the flag as it was.
        CT = _isRunning
        'this is required if encountering no data file
        _isRunning = True

        ' Each step here can raise change events, and setting _isRunning keeps OnCellChanged and
        ' OnColumnWidthChanged from saving a half-built sheet into PanelObjects.
        Spreadsheet(Sheet).Sheets(0).Reset()
        Reporting.FormatParser.ClearUndoRedo(Spreadsheet(Sheet))

        ' The skin is copied from the active form's main spreadsheet before the layout is applied.
        Spreadsheet(Sheet).Skin = Reporting.AppHost.ActiveDataFactory.GetActiveForm().GetMainSpreadsheet().Skin

        ConfigureSheet(Sheet, Spreadsheet(Sheet).Sheets(0))
        ' The solid renderer matches a sheet without focus; OnSpreadEnter switches to the enhanced
        ' one.
        Spreadsheet(Sheet).FocusRenderer = Reporting.Values.SolidFocusRenderer

        _isRunning = CT
    End Sub

End Class
End Namespace
