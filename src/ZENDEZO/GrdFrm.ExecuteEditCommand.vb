' Routes an edit-menu command number to the form's spreadsheet controls, a text editor box, or a
' helper form. Most commands first pick a target from `_activeViewKind`: Normal usually means
' `PreviewSpread` and `Sheet`, Pressed means `Spread`, and Disabled means the sheet returned by
' `GetSheetView`. `_analysisSession` then decides whether the text box or the in-cell editor
' handles the command instead of the spreadsheet. Changes to cells are mostly wrapped in
' undo-action objects passed to an `UndoManager`, so Undo and Redo can reverse them. Errors from
' any branch are caught and shown in one place, and normal completion resets the cursor and clears
' `_autoRecalcFlag`.
Option Explicit On

Imports FarPoint.Win.Spread.Model
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GrdFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' `Choice` picks the command by number. Values with no Case arm, such as 11, 13, 16, 18, 23 to
    ''' 29, 31 or anything above 36, match nothing. For those the method only sets the wait cursor,
    ''' resets it, and clears `_autoRecalcFlag`.
    ''' </summary>
    Friend Sub ExecuteEditCommand(ByRef Choice As Integer)
        Try
            ' The wait cursor is set before any branch runs. Every early `Exit Sub` below sets the
            ' cursor back to Default before showing its message, because leaving that way skips
            ' the reset at the end of the method.
            Cursor.Current = Cursors.WaitCursor

            Select Case Choice
                Case 0      'Cut
                    ' In a Minor session the text editor box handles the cut directly. Nothing is
                    ' recorded in either spreadsheet's undo manager, so only the text box's own
                    ' undo can reverse it.
                    If _analysisSession = AppEnums.AnalysisSession.Minor Then
                        GetEditorTextBox().Cut()
                        Exit Select
                    End If
                    ' One `CutUndoAction` instance is built before the target is known and is
                    ' handed to whichever spread's undo manager the branches below choose.
                    Dim CutAction As New CutUndoAction
                    ' Normal cuts through `PreviewSpread` and Pressed through `Spread`. A Critical
                    ' session (Normal) or a Fatal session (Pressed) sends the cut to the in-cell
                    ' editor instead of the undo manager. Any other view kind cuts nothing.
                    If _activeViewKind = AppEnums.ActiveTarget.Normal Then
                        If _analysisSession = AppEnums.AnalysisSession.Critical Then
                            CutFromEditor(PreviewSpread)
                        Else
                            PreviewSpread.UndoManager.PerformUndoAction(CutAction)
                        End If
                    ElseIf _activeViewKind = AppEnums.ActiveTarget.Pressed Then
                        If _analysisSession = AppEnums.AnalysisSession.Fatal Then
                            CutFromEditor(Spread)
                        Else
                            Spread.UndoManager.PerformUndoAction(CutAction)
                        End If
                    End If
                Case 1      'Copy
                    'Put in clipboard
                    If _analysisSession = AppEnums.AnalysisSession.Minor Then
                        GetEditorTextBox().Copy()
                        Exit Select
                    End If
                    If _activeViewKind = AppEnums.ActiveTarget.Normal Then
                        If _analysisSession = AppEnums.AnalysisSession.Critical Then
                            CopyFromEditor(PreviewSpread)
                        Else
                            ' Copying acts on a single range. A selection with more than one block
                            ' is refused with a message from the string table, and the method
                            ' leaves at once.
                            If Sheet.SelectionCount > 1 Then
                                Cursor.Current = Cursors.Default
                                Dim MyResponse As DialogResult
                                MyResponse = MessageBox.Show(StringTable.ReadString(419691), StringTable.ReadString(419845), MessageBoxButtons.OK)
                                Exit Sub
                            End If
                            ' The range is normalised on the same sheet before it is copied. The
                            ' clipboard helper therefore works on the adjusted range, and these
                            ' two calls must stay in this order.
                            Dim SR As CellRange = FormatParser.GetSelectionOrActiveCell(Sheet, 0)
                            ProcDataHelpers.NormalizeRange(Sheet, SR)
                            ProcDataHelpers.CopyRangeToClipboard(Sheet, SR)
                        End If
                    ElseIf _activeViewKind = AppEnums.ActiveTarget.Pressed Then
                        If _analysisSession = AppEnums.AnalysisSession.Fatal Then
                            Dim SR As CellRange = FormatParser.GetSelectionOrActiveCell(Spread.ActiveSheet, 0)
                            CopyFromEditor(Spread)
                        Else
                            ' Pressed without a Fatal session repeats the Normal checks on
                            ' `Spread.ActiveSheet`: one block only, normalise, then copy to the
                            ' clipboard.
                            If Spread.ActiveSheet.SelectionCount > 1 Then
                                Cursor.Current = Cursors.Default
                                Dim MyResponse As DialogResult
                                MyResponse = MessageBox.Show(StringTable.ReadString(419691), StringTable.ReadString(419845), MessageBoxButtons.OK)
                                Exit Sub
                            End If
                            Dim SR As CellRange = FormatParser.GetSelectionOrActiveCell(Spread.ActiveSheet, 0)
                            ProcDataHelpers.NormalizeRange(Spread.ActiveSheet, SR)
                            ProcDataHelpers.CopyRangeToClipboard(Spread.ActiveSheet, SR)
                        End If
                    ElseIf _activeViewKind = AppEnums.ActiveTarget.Disabled Then
                        ' For the Disabled view the sheet comes from `GetSheetView` each time.
                        ' After each helper it is written back with `SetSheetView2`, and it is
                        ' fetched again before the copy. The sequence get, normalise, set, get,
                        ' copy, set keeps both helpers working on the sheet the accessor currently
                        ' returns.
                        If GetSheetView().SelectionCount > 1 Then
                            Cursor.Current = Cursors.Default
                            Dim MyResponse As DialogResult
                            MyResponse = MessageBox.Show(StringTable.ReadString(419691), StringTable.ReadString(419845), MessageBoxButtons.OK)
                            Exit Sub
                        End If
                        Dim SR As CellRange = FormatParser.GetSelectionOrActiveCell(GetSheetView(), 0)
                        Dim SO As FarPoint.Win.Spread.SheetView
                        SO = GetSheetView()
                        ProcDataHelpers.NormalizeRange(SO, SR)
                        SetSheetView2(SO)
                        SO = GetSheetView()
                        ProcDataHelpers.CopyRangeToClipboard(SO, SR)
                        SetSheetView2(SO)
                    End If
                Case 2      'Paste
                    'Get the text from the clipboard
                    If _analysisSession = AppEnums.AnalysisSession.Minor Then
                        GetEditorTextBox().Paste()
                        Exit Select
                    End If
                    ' The `False` argument is the only difference from Fill Down (`Choice` 7),
                    ' which builds the same action class with `True`.
                    Dim PasteAction As New ClipboardPasteUndoAction(False)
                    If _activeViewKind = AppEnums.ActiveTarget.Normal Then
                        If _analysisSession = AppEnums.AnalysisSession.Critical Then
                            PasteIntoEditor(PreviewSpread)
                        Else
                            PreviewSpread.UndoManager.PerformUndoAction(PasteAction)
                        End If
                    ElseIf _activeViewKind = AppEnums.ActiveTarget.Pressed Then
                        ' For Pressed, a Fatal session pastes into `Spread`'s in-cell editor.
                        ' Otherwise the paste action runs through `PreviewSpread`'s undo manager.
                        If _analysisSession = AppEnums.AnalysisSession.Fatal Then
                            PasteIntoEditor(Spread)
                        Else
                            PreviewSpread.UndoManager.PerformUndoAction(PasteAction)
                        End If
                    End If
                Case 3      'Delete
                    ' The sheet used for the checks below depends on the view kind: `Sheet` for
                    ' Normal, `Spread.ActiveSheet` for Pressed, and `GetSheetView()` for Disabled.
                    Dim SO As FarPoint.Win.Spread.SheetView
                    If _activeViewKind = AppEnums.ActiveTarget.Normal Then
                        SO = Sheet
                    ElseIf _activeViewKind = AppEnums.ActiveTarget.Pressed Then
                        SO = Spread.ActiveSheet
                    ElseIf _activeViewKind = AppEnums.ActiveTarget.Disabled Then
                        SO = GetSheetView()
                    End If
                    ' Delete also refuses a selection with more than one block. Its message text
                    ' differs from the copy message.
                    If SO.SelectionCount > 1 Then
                        Cursor.Current = Cursors.Default
                        Dim MyResponse As DialogResult
                        MyResponse = MessageBox.Show(StringTable.ReadString(419874), StringTable.ReadString(420012), MessageBoxButtons.OK)
                        Exit Sub
                    End If
                    ' In a FarPoint `CellRange`, -1 for Row or Column means "all", so the two -1
                    ' tests below tell the selection types apart. For example, Row=3 and Column=-1
                    ' is a whole-row selection, Row=-1 and Column=2 is a whole-column selection,
                    ' and both -1 means the whole sheet, which is left untouched.
                    Dim SR As CellRange = FormatParser.GetSelectionOrActiveCell(SO, 0)
                    ' Row deletion runs for Normal, and for Pressed only when `SplitMode` is
                    ' Enabled. Every other combination removes no rows. Either way the action goes
                    ' to `PreviewSpread`'s undo manager.
                    If SR.Column = -1 And SR.Row <> -1 Then
                        'Delete rows
                        If _activeViewKind = AppEnums.ActiveTarget.Normal Then
                            PreviewSpread.UndoManager.PerformUndoAction(New RemoveColumnUndoAction)
                        ElseIf _activeViewKind = AppEnums.ActiveTarget.Pressed And SplitMode = AppEnums.DataStore.Enabled Then
                            PreviewSpread.UndoManager.PerformUndoAction(New RemoveRowUndoAction)
                        End If
                    ElseIf SR.Row = -1 And SR.Column <> -1 Then
                        'Delete columns
                        If Not (_activeViewKind = AppEnums.ActiveTarget.Pressed And SplitMode = AppEnums.DataStore.Enabled) Then
                            PreviewSpread.UndoManager.PerformUndoAction(New RemoveRowUndoAction)
                        End If
                    ElseIf SR.Row = -1 And SR.Column = -1 Then
                        'Do nothing
                    Else
                        'Delete cell contents
                        If _activeViewKind = AppEnums.ActiveTarget.Normal Then
                            ' Only the Normal view asks which kind of deletion to do. On OK, the
                            ' first option records `RemoveRowUndoAction` and the second records
                            ' `RemoveColumnUndoAction`. Cancel records nothing.
                            Dim ClearChoice As New ChoiceFrm(StringTable.ReadString(420025), StringTable.ReadString(420046), StringTable.ReadString(420061), StringTable.ReadString(420012), "", 1)
                            If ClearChoice.ShowDialog() = Windows.Forms.DialogResult.OK Then
                                ' The cursor is set back to wait because the modal dialog ran
                                ' while the cursor was in its default state.
                                Cursor.Current = Cursors.WaitCursor
                                If ClearChoice.FirstChoiceButton.Checked Then
                                    'Delete values
                                    PreviewSpread.UndoManager.PerformUndoAction(New RemoveRowUndoAction)
                                Else
                                    'Delete variable information
                                    PreviewSpread.UndoManager.PerformUndoAction(New RemoveColumnUndoAction)
                                End If
                            End If
                            ' The choice dialog is disposed on every path, after OK or Cancel
                            ' alike.
                            ClearChoice.Dispose()
                        Else
                            ' Views other than Normal delete cell contents straight away, without
                            ' the choice dialog.
                            PreviewSpread.UndoManager.PerformUndoAction(New RemoveRowUndoAction)
                        End If
                    End If
                Case 4      'Clear
                    Dim SO As FarPoint.Win.Spread.SheetView
                    If _activeViewKind = AppEnums.ActiveTarget.Normal Then
                        SO = Sheet
                    ElseIf _activeViewKind = AppEnums.ActiveTarget.Pressed Then
                        SO = Spread.ActiveSheet
                    ElseIf _activeViewKind = AppEnums.ActiveTarget.Disabled Then
                        SO = GetSheetView()
                    End If
                    ' Clear follows the same structure as Delete: refuse more than one block,
                    ' classify the range by its -1 fields, and offer a choice only in the Normal
                    ' view. The messages and undo-action classes differ.
                    If SO.SelectionCount > 1 Then
                        Cursor.Current = Cursors.Default
                        Dim MyResponse As DialogResult
                        MyResponse = MessageBox.Show(StringTable.ReadString(420116), StringTable.ReadString(420254), MessageBoxButtons.OK)
                        Exit Sub
                    End If
                    Dim SR As CellRange = FormatParser.GetSelectionOrActiveCell(SO, 0)
                    If SR.Column = -1 And SR.Row <> -1 Then
                        'Clear rows
                        If _activeViewKind = AppEnums.ActiveTarget.Normal Then
                            ' For whole rows, Normal records `InsertColumnUndoAction`, and Pressed
                            ' with `SplitMode` Enabled records `ColumnFormatUndoAction`. Other
                            ' combinations do nothing.
                            PreviewSpread.UndoManager.PerformUndoAction(New InsertColumnUndoAction)
                        ElseIf _activeViewKind = AppEnums.ActiveTarget.Pressed And SplitMode = AppEnums.DataStore.Enabled Then
                            PreviewSpread.UndoManager.PerformUndoAction(New ColumnFormatUndoAction)
                        End If
                    ElseIf SR.Row = -1 And SR.Column <> -1 Then
                        'Clear columns
                        If Not (_activeViewKind = AppEnums.ActiveTarget.Pressed And SplitMode = AppEnums.DataStore.Enabled) Then
                            PreviewSpread.UndoManager.PerformUndoAction(New ColumnFormatUndoAction)
                        End If
                    ElseIf SR.Row = -1 And SR.Column = -1 Then
                        'Do nothing
                    Else
                        'Clear cell contents
                        If _activeViewKind = AppEnums.ActiveTarget.Normal Then
                            ' The dialog reuses the Delete dialog's first two strings but has a
                            ' different third string and caption. On OK, the first option records
                            ' `ColumnFormatUndoAction` and the second records
                            ' `InsertColumnUndoAction`.
                            Dim ClearChoice As New ChoiceFrm(StringTable.ReadString(420025), StringTable.ReadString(420046), StringTable.ReadString(420267), StringTable.ReadString(420254), "", 1)
                            If ClearChoice.ShowDialog() = Windows.Forms.DialogResult.OK Then
                                Cursor.Current = Cursors.WaitCursor
                                If ClearChoice.FirstChoiceButton.Checked Then
                                    'Clear contents
                                    PreviewSpread.UndoManager.PerformUndoAction(New ColumnFormatUndoAction)
                                Else
                                    'Clear variable information
                                    PreviewSpread.UndoManager.PerformUndoAction(New InsertColumnUndoAction)
                                End If
                            End If
                            ClearChoice.Dispose()
                        Else
                            PreviewSpread.UndoManager.PerformUndoAction(New ColumnFormatUndoAction)
                        End If
                    End If
                Case 5      'Clear Formats
                    ' Clear Formats picks its target by keyboard focus rather than by
                    ' `_activeViewKind`. If neither spread contains the focus, the action is built
                    ' but never performed.
                    Dim FormatAction As New SelectAllUndoAction
                    If PreviewSpread.ContainsFocus Then
                        PreviewSpread.UndoManager.PerformUndoAction(FormatAction)
                    ElseIf Spread.ContainsFocus Then
                        Spread.UndoManager.PerformUndoAction(FormatAction)
                    End If
                Case 6      'Edit Date
                    ' `OptionsNumber` is 0 here and 1 for Edit Text. This value is the only thing
                    ' that tells the shared find/replace form which of the two commands opened it.
                    _outputProcessor.OptionsNumber = 0
                    ' Pressed reads from `PreviewSheet` or from `GetSheetView2()`, depending on
                    ' `SplitMode`. Disabled reads from `GetSheetView()`, and every other view
                    ' kind, Normal included, reads from `Sheet`.
                    If _activeViewKind = AppEnums.ActiveTarget.Pressed Then
                        If SplitMode = AppEnums.DataStore.Disabled Then
                            ' An empty cell leaves FindStr as it was from the last use.
                            If PreviewSheet.ActiveCell.Value IsNot Nothing Then
                                _outputProcessor.FindStr = CStr(PreviewSheet.ActiveCell.Value)
                            End If
                        Else
                            If GetSheetView2().ActiveCell.Value IsNot Nothing Then
                                _outputProcessor.FindStr = CStr(GetSheetView2().ActiveCell.Value)
                            End If
                        End If
                    ElseIf _activeViewKind = AppEnums.ActiveTarget.Disabled Then
                        If GetSheetView().ActiveCell.Value IsNot Nothing Then
                            _outputProcessor.FindStr = CStr(GetSheetView().ActiveCell.Value)
                        End If
                    Else
                        If Sheet.ActiveCell.Value IsNot Nothing Then
                            _outputProcessor.FindStr = CStr(Sheet.ActiveCell.Value)
                        End If
                    End If
                    ' The find/replace form is shown modeless and then focused, so the method
                    ' returns while the form stays open.
                    AppHost.Forms.GetSpreadFindReplaceForm().Show()
                    AppHost.Forms.GetSpreadFindReplaceForm().Focus()
                Case 7      'Fill Down
                    ' This is the same action class as Paste but with `True`. Like Clear Formats,
                    ' the target is whichever spread contains the focus, and nothing happens if
                    ' neither does.
                    Dim FillAction As New ClipboardPasteUndoAction(True)
                    If PreviewSpread.ContainsFocus Then
                        PreviewSpread.UndoManager.PerformUndoAction(FillAction)
                    ElseIf Spread.ContainsFocus Then
                        Spread.UndoManager.PerformUndoAction(FillAction)
                    End If
                Case 8      'Edit Text
                    ' Unlike Edit Date, Edit Text opens the form only for Pressed and Normal. In
                    ' the Disabled view only `OptionsNumber` changes.
                    _outputProcessor.OptionsNumber = 1
                    'Show the form to edit the current value
                    If _activeViewKind = AppEnums.ActiveTarget.Pressed Then
                        If SplitMode = AppEnums.DataStore.Disabled Then
                            If PreviewSheet.ActiveCell.Value IsNot Nothing Then
                                _outputProcessor.FindStr = CStr(PreviewSheet.ActiveCell.Value)
                            End If
                        Else
                            If GetSheetView2().ActiveCell.Value IsNot Nothing Then
                                _outputProcessor.FindStr = CStr(GetSheetView2().ActiveCell.Value)
                            End If
                        End If
                        AppHost.Forms.GetSpreadFindReplaceForm().Show()
                        AppHost.Forms.GetSpreadFindReplaceForm().Focus()
                    ElseIf _activeViewKind = AppEnums.ActiveTarget.Normal Then
                        If Sheet.ActiveCell.Value IsNot Nothing Then
                            _outputProcessor.FindStr = CStr(Sheet.ActiveCell.Value)
                        End If
                        AppHost.Forms.GetSpreadFindReplaceForm().Show()
                        AppHost.Forms.GetSpreadFindReplaceForm().Focus()
                    End If
                Case 9  'Undo
                    ' `_sheetDirtyFlag` is raised for the length of the undo and lowered once the
                    ' undo is done.
                    _sheetDirtyFlag = True
                    ' When the text box has the focus, only its own text undo runs.
                    ' `_searchCaseFlag`, `_dataProcessor` and the view refresh are left alone.
                    If GetEditorTextBox().Focused = True Then
                        GetEditorTextBox().Undo()
                    Else
                        ' Before a spreadsheet undo, `_searchCaseFlag` is cleared and
                        ' `_dataProcessor` is set to Prepare. After the undo, that value is passed
                        ' to `ApplyViewCommand` to refresh the view. Redo (`Choice` 33) uses the
                        ' same sequence.
                        _searchCaseFlag = False
                        _dataProcessor = AppEnums.DataProcessor.Prepare
                        If _activeViewKind = AppEnums.ActiveTarget.Normal Then
                            If _analysisSession = AppEnums.AnalysisSession.Critical Then
                                UndoInEditor(PreviewSpread)
                            Else
                                PreviewSpread.UndoManager.Undo()
                            End If
                        ElseIf _activeViewKind = AppEnums.ActiveTarget.Pressed Then
                            ' For Pressed without a Fatal session, and for Disabled, the undo
                            ' comes from `PreviewSpread`'s history, the same manager most of the
                            ' edits above write to.
                            If _analysisSession = AppEnums.AnalysisSession.Fatal Then
                                UndoInEditor(Spread)
                            Else
                                PreviewSpread.UndoManager.Undo()
                            End If
                        ElseIf _activeViewKind = AppEnums.ActiveTarget.Disabled Then
                            PreviewSpread.UndoManager.Undo()
                        End If
                        ApplyViewCommand(_dataProcessor)
                    End If
                    _sheetDirtyFlag = False
                Case 10     'Insert Rows
                    If _activeViewKind = AppEnums.ActiveTarget.Normal Then
                        ' Insert Rows acts only in the Normal view. It refuses a selection with
                        ' more than one block, normalises the range, and then hands it to
                        ' `CopyVisibleRows`.
                        If Sheet.SelectionCount > 1 Then
                            Cursor.Current = Cursors.Default
                            Dim MyResponse As DialogResult
                            MyResponse = MessageBox.Show(StringTable.ReadString(419691), StringTable.ReadString(419845), MessageBoxButtons.OK)
                            Exit Sub
                        End If
                        Dim SR As CellRange = FormatParser.GetSelectionOrActiveCell(Sheet, 0)
                        ProcDataHelpers.NormalizeRange(Sheet, SR)
                        ProcDataHelpers.CopyVisibleRows(Sheet, SR)
                    End If
                Case 12     'Reset Undo
                    ResetUndo()
                Case 14     'Fill Column(s)
                    ' `FillCol` has bounds 0 to 1. Only index 1 is set here, with a 1-based
                    ' number, so an active column index of 4 gives `FillCol(1)=5`.
                    Dim FillCol(1) As Integer
                    'Get info on cell choice
                    If _activeViewKind = AppEnums.ActiveTarget.Normal Then
                        FillCol(1) = Sheet.ActiveColumnIndex + 1
                    ElseIf SplitMode = AppEnums.DataStore.Disabled Then
                        FillCol(1) = PreviewSheet.ActiveColumnIndex + 1
                    Else
                        ' In split mode the number comes from the active row index of
                        ' `GetSheetView2()`, not a column index, again plus one.
                        FillCol(1) = GetSheetView2().ActiveRowIndex + 1
                    End If
                    ' `FillCol(1)` is passed to the variable selection dialog, and after OK the
                    ' later steps read the number from it.
                    Dim DReply As DialogResult = VarSelFrm.SelectVariableNumber(FillCol(1), AppEnums.SettingKey.Six, True, StringTable.ReadString(420322), Me)
                    If DReply = Windows.Forms.DialogResult.OK Then
                        ' A result of zero or less sends the code to the not-found message, which
                        ' names the variable from `GlobalSettings.ColumnNames`.
                        Dim VarNum As Integer = InputParser.FindIndexById(FillCol(1))
                        Dim ErrMess As String = ""
                        If VarNum > 0 Then
                            ' Only the Left column type can lead to a fill. Justify, Center and
                            ' Right each build an error message from the string table, with the
                            ' variable name cut to 20 characters and quoted. Any other type leaves
                            ' `ErrMess` empty.
                            Select Case ColumnInfoTable.Rows(VarNum).Type
                                Case AppEnums.ColumnType.Left
                                    Dim MyCopy As AppEnums.VarInfoType
                                    ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Six, FillCol(1), MyCopy)
                                    ' The fill runs only if the variable information read from the
                                    ' active sheet has a non-empty `Transform`. An empty
                                    ' `Transform` does nothing and shows no message.
                                    If Len(MyCopy.Transform) > 0 Then
                                        ' The fill action gets the whole `FillCol` array with a
                                        ' count of 1 and `False`. Paste Data uses the same class
                                        ' with its own array, its count and `True`.
                                        Dim FillAction As New ArrayRangeUndoAction(FillCol, 1, False)
                                        PreviewSpread.UndoManager.PerformUndoAction(FillAction)
                                    End If
                                Case AppEnums.ColumnType.Justify
                                    ErrMess = StringTable.ReadString(420379) & ListSamples.Quote(ChartHelpers.TruncateToDefaultLength(GlobalSettings.ColumnNames(FillCol(1)), 20), False)
                                    ErrMess = ErrMess & StringTable.ReadString(420424)
                                    ErrMess = ErrMess & StringTable.ReadString(420610)
                                    ErrMess = ErrMess & StringTable.ReadString(420713)
                                Case AppEnums.ColumnType.Center
                                    ErrMess = StringTable.ReadString(420379) & ListSamples.Quote(ChartHelpers.TruncateToDefaultLength(GlobalSettings.ColumnNames(FillCol(1)), 20), False)
                                    ErrMess = ErrMess & StringTable.ReadString(420820)
                                    ErrMess = ErrMess & StringTable.ReadString(420939)
                                Case AppEnums.ColumnType.Right
                                    ErrMess = StringTable.ReadString(420379) & ListSamples.Quote(ChartHelpers.TruncateToDefaultLength(GlobalSettings.ColumnNames(FillCol(1)), 20), False)
                                    ErrMess = ErrMess & StringTable.ReadString(421008)
                                    ErrMess = ErrMess & StringTable.ReadString(420610)
                                    ErrMess = ErrMess & StringTable.ReadString(420713)
                            End Select
                        Else
                            ErrMess = StringTable.ReadString(421170) & ListSamples.Quote(ChartHelpers.TruncateToDefaultLength(GlobalSettings.ColumnNames(FillCol(1)), 20), False)
                            ErrMess = ErrMess & StringTable.ReadString(421231)
                        End If
                        ' The message box appears only when `ErrMess` was filled. A successful
                        ' fill, or a Left variable with no `Transform`, ends silently.
                        If ErrMess <> "" Then
                            Dim MyResponse As DialogResult
                            MyResponse = MessageBox.Show(ErrMess, StringTable.ReadString(417979), MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    End If
                Case 15     'Paste Data
                    'If any variables are selected, put them into the SS
                    Dim ColArray(), VSSArray() As Integer
                    ' `ReDim` sets upper bounds, so each array gets `RowCount+1` slots. Slot 0 is
                    ' unused, and the counters fill the arrays from index 1.
                    ReDim VSSArray(ColumnInfoTable.RowCount)
                    ReDim ColArray(ColumnInfoTable.RowCount)
                    Dim NumCols, NumColsSelected As Integer
                    ' Each row of `ColumnInfoTable` goes to exactly one of the two arrays, keyed
                    ' by its `DependentOrColumnOrder`. For example, types Left, Center, Left give
                    ' `NumColsSelected=2` with `VSSArray(1..2)` filled, and `NumCols=1`.
                    For VarCount As Integer = 1 To ColumnInfoTable.RowCount
                        If ColumnInfoTable.Rows(VarCount).Type = AppEnums.ColumnType.Left Then
                            NumColsSelected += 1
                            VSSArray(NumColsSelected) = ColumnInfoTable.Rows(VarCount).DependentOrColumnOrder
                        Else
                            NumCols += 1
                            ColArray(NumCols) = ColumnInfoTable.Rows(VarCount).DependentOrColumnOrder
                        End If
                    Next
                    ' `VSSArray` is trimmed so its upper bound equals the number of Left rows. The
                    ' fill action below receives an array exactly that long plus slot 0.
                    ReDim Preserve VSSArray(NumColsSelected)
                    'If variables ARE selected, then put them into the SS
                    If NumColsSelected > 0 Then
                        Dim FillAction As New ArrayRangeUndoAction(VSSArray, NumColsSelected, True)
                        ' If the action reports no ranges, the selection state is left alone and
                        ' nothing goes to the undo manager.
                        If FillAction.RangeCount > 0 Then
                            ' The selection state is switched off before the fill action runs, and
                            ' only when a fill will actually happen.
                            InputParser.SetSelectionState(False)
                            PreviewSpread.UndoManager.PerformUndoAction(FillAction)
                        End If
                    Else
                        'If no variables selected, show variable that must be selected in order to paste data
                        Dim varname As String
                        Dim FirstValue As Integer
                        ' With no Left variables, `FirstValue` is the first sorted `ColArray`
                        ' entry minus one. A first entry of 3 therefore places the cursor at index
                        ' 2. `ColArray` is trimmed to `NumCols` first, so the sort sees only
                        ' filled slots.
                        If NumCols > 0 Then
                            ReDim Preserve ColArray(NumCols)
                            ArraySorter.SortLateBoundArray(NumCols, ColArray)
                            FirstValue = ColArray(1) - 1
                            varname = StringTable.ReadString(421264)
                            varname = varname & StringTable.ReadString(421379)
                            varname = varname & StringTable.ReadString(421478)
                            varname = varname & StringTable.ReadString(421573)
                        Else
                            ' When the table has no rows at all, the cursor goes to index 0 and a
                            ' different message is shown.
                            FirstValue = 0
                            varname = StringTable.ReadString(421711)
                        End If
                        Dim MyResponse As DialogResult
                        MyResponse = MessageBox.Show(varname, StringTable.ReadString(417979), MessageBoxButtons.OK, MessageBoxIcon.Error)
                        'Add show of active variables
                        If Not VarInfoShowingFlag Then
                            ' The variable information display is turned on only if it is hidden,
                            ' so the user can see which variables need to be chosen.
                            ToggleVarInfo()
                        End If
                        'Assign focus to the spreadsheet
                        Dim boolval As Boolean
                        ' `Spread` is given the focus before the active cells move. The two views
                        ' then take `FirstValue` and 6 in opposite argument positions.
                        boolval = Spread.Focus()
                        'Select the column for variable
                        PreviewSheet.SetActiveCell(6, FirstValue)
                        GetSheetView2().SetActiveCell(FirstValue, 6)
                    End If
                Case 17     'Fill Data
                    AppHost.Forms.GetSpreadFillDataForm().FillData()
                Case 19     'Edit Selection
                    ' Edit Selection runs only when `PreviewSpread` has the focus. It reads style
                    ' from the column of the first selected range of `Sheet`.
                    If PreviewSpread.ContainsFocus Then
                        ' `AutoColor` is never assigned, so it holds the default `Color`
                        ' (`Color.Empty`). A column whose `ForeColor` still equals that value
                        ' takes the sheet's default fore colour instead.
                        Dim AutoColor As System.Drawing.Color
                        Dim SelectedRanges As CellRange() = Sheet.GetSelections()

                        AppHost.Forms.GetTextFormatForm().Title = StringTable.ReadString(421812)
                        AppHost.Forms.GetTextFormatForm().Page = 0
                        If Sheet.Columns(SelectedRanges(0).Column).ForeColor = AutoColor Then
                            AppHost.Forms.GetTextFormatForm().SpreadLine.Color = Sheet.DefaultStyle.ForeColor.ToArgb
                        Else
                            AppHost.Forms.GetTextFormatForm().SpreadLine.Color = Sheet.Columns(SelectedRanges(0).Column).ForeColor.ToArgb
                        End If
                        If Not Sheet.Columns(SelectedRanges(0).Column).Font Is Nothing Then
                            AppHost.Forms.GetTextFormatForm().SpreadLine.Font.FontName = Sheet.Columns(SelectedRanges(0).Column).Font.FontFamily.Name
                            AppHost.Forms.GetTextFormatForm().SpreadLine.Font.Size = CInt(Sheet.Columns(SelectedRanges(0).Column).Font.Size)
                            ' In VB, `CInt(True)` is -1, and `Math.Abs` turns that into 1. So a
                            ' bold font stores 1 and a regular font stores 0. The same holds for
                            ' underline and italics.
                            AppHost.Forms.GetTextFormatForm().SpreadLine.Font.Bold = Math.Abs(CInt(Sheet.Columns(SelectedRanges(0).Column).Font.Bold))
                            AppHost.Forms.GetTextFormatForm().SpreadLine.Font.Underline = Math.Abs(CInt(Sheet.Columns(SelectedRanges(0).Column).Font.Underline))
                            AppHost.Forms.GetTextFormatForm().SpreadLine.Font.Italics = Math.Abs(CInt(Sheet.Columns(SelectedRanges(0).Column).Font.Italic))
                        Else
                            'is there no default--just take spreadsheet settings as default
                            AppHost.Forms.GetTextFormatForm().SpreadLine.Font.FontName = PreviewSpread.Font.FontFamily.Name
                            ' When the column has no font of its own, the form is filled from
                            ' `PreviewSpread`'s font, with the same 0/1 conversion.
                            AppHost.Forms.GetTextFormatForm().SpreadLine.Font.Size = CInt(PreviewSpread.Font.Size)
                            AppHost.Forms.GetTextFormatForm().SpreadLine.Font.Bold = Math.Abs(CInt(PreviewSpread.Font.Bold))
                            AppHost.Forms.GetTextFormatForm().SpreadLine.Font.Underline = Math.Abs(CInt(PreviewSpread.Font.Underline))
                            AppHost.Forms.GetTextFormatForm().SpreadLine.Font.Italics = Math.Abs(CInt(PreviewSpread.Font.Italic))
                        End If
                        Dim FontReply As DialogResult = AppHost.Forms.GetTextFormatForm().ShowDialog()
                        ' Acceptance is judged by the form's `Cancelled` property, not by
                        ' `FontReply`.
                        If AppHost.Forms.GetTextFormatForm().Cancelled = False Then
                            'Set cursor to hourglass
                            Cursor.Current = Cursors.WaitCursor
                            ' Layout is suspended while the font is built and applied and is
                            ' resumed afterwards. The font action is performed only if
                            ' `PreviewSpread` still has the focus after the dialog closes.
                            PreviewSpread.SuspendLayout()
                            Dim myFontStyle As FontStyle = PlotRenderer3.GetFontStyle(AppHost.Forms.GetTextFormatForm().SpreadLine.Font.Bold, _
                                                        AppHost.Forms.GetTextFormatForm().SpreadLine.Font.Italics, _
                                                        AppHost.Forms.GetTextFormatForm().SpreadLine.Font.Underline)
                            Dim myFont As New Font(AppHost.Forms.GetTextFormatForm().SpreadLine.Font.FontName, _
                                                    CType(AppHost.Forms.GetTextFormatForm().SpreadLine.Font.Size, Single), _
                                                    myFontStyle)
                            Dim newColor As System.Drawing.Color
                            newColor = Color.FromArgb(AppHost.Forms.GetTextFormatForm().SpreadLine.Color)
                            Dim FontAction As New FontChangeUndoAction(myFont, newColor)
                            If PreviewSpread.ContainsFocus Then
                                PreviewSpread.UndoManager.PerformUndoAction(FontAction)
                            End If
                            PreviewSpread.ResumeLayout()
                        End If
                        ' The text format form is disposed after each use, whether it was
                        ' cancelled or not. Every access goes through `AppHost.Forms`.
                        AppHost.Forms.GetTextFormatForm().Dispose()
                    End If
                Case 20     'Stacked Data
                    ' Stacked, Unstacked and Contrasts all follow the same pattern: take the form
                    ' from the factory, show or restore it, then store it back through the typed
                    ' setter so the factory keeps that instance.
                    Dim FormSource As AppHost.FormFactory = AppHost.Forms
                    Dim DataForm As Form = FormSource.GetSpreadStackDataForm()
                    ChartHelpers.ShowAndRestoreForm(DataForm)
                    FormSource.SetSpreadStackDataForm(CType(DataForm, SpreadStackDataFrm))
                Case 21     'Unstacked Data
                    Dim FormSource As AppHost.FormFactory = AppHost.Forms
                    Dim DataForm As Form = FormSource.GetSpreadUnStackDataForm()
                    ChartHelpers.ShowAndRestoreForm(DataForm)
                    FormSource.SetSpreadUnStackDataForm(CType(DataForm, SpreadUnStackDataFrm))
                Case 22     'Create Contrasts
                    Dim FormSource As AppHost.FormFactory = AppHost.Forms
                    Dim DataForm As Form = FormSource.GetSpreadCreateContrastForm()
                    ChartHelpers.ShowAndRestoreForm(DataForm)
                    FormSource.SetSpreadCreateContrastForm(CType(DataForm, SpreadCreateContrastFrm))
                Case 30     'Options
                    ' Pending window messages are processed first. The options form is then
                    ' centred over this form, stored back in the factory, shown modally and
                    ' disposed.
                    Application.DoEvents()
                    Dim OwnerForm As Form = Me
                    Dim FormSource As AppHost.FormFactory = AppHost.Forms
                    Dim OptForm As Form = FormSource.GetOptionsForm()
                    ChartHelpers.AlignFormTo(ChartHelpers.WindowTarget.CenterOverParent, OwnerForm, OptForm)
                    FormSource.SetOptionsForm(CType(OptForm, OptionsFrm))
                    AppHost.Forms.GetOptionsForm().ShowDialog()
                    AppHost.Forms.GetOptionsForm().Dispose()
                Case 32     'Zoom: No action needed
                Case 33     'Redo
                    ' Redo uses the same flag sequence as Undo, but it always uses
                    ' `PreviewSpread`'s history and has no text-box branch.
                    _sheetDirtyFlag = True
                    _dataProcessor = AppEnums.DataProcessor.Prepare
                    _searchCaseFlag = False
                    PreviewSpread.UndoManager.Redo()
                    ApplyViewCommand(_dataProcessor)
                    _sheetDirtyFlag = False
                Case 34     'Add Rows or cols
                    Dim myForm As New AddRowsColsFrm
                    If myForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Cursor.Current = Cursors.WaitCursor
                        Dim RowNum, ColNum As Integer
                        RowNum = CInt(SpecialFunctions.ToDouble2(myForm.NumRowsComboBox().Text))
                        ColNum = CInt(SpecialFunctions.ToDouble2(myForm.NumColsComboBox().Text))
                        If RowNum > 0 Then
                            ' Rows are appended after the last row of `Sheet` and then columns
                            ' after its last column, whatever `_activeViewKind` is.
                            AddSpreadRows(Sheet.RowCount + 1, RowNum)
                        End If
                        If ColNum > 0 Then
                            AddSpreadColumns(Sheet.ColumnCount + 1, ColNum)
                        End If
                    End If
                    ' The dialog is disposed whether or not OK was pressed.
                    myForm.Dispose()
                Case 35     'Insert Column
                    If _activeViewKind = AppEnums.ActiveTarget.Normal Then
                        ' Insert Column calls `CopyRangeWithHeaders` with `True` on the view's
                        ' sheet. For the Disabled view the sheet is written back with
                        ' `SetSheetView2`, as Copy does.
                        ProcDataHelpers.CopyRangeWithHeaders(Sheet, True)
                    ElseIf _activeViewKind = AppEnums.ActiveTarget.Pressed Then
                        ProcDataHelpers.CopyRangeWithHeaders(Spread.ActiveSheet, True)
                    ElseIf _activeViewKind = AppEnums.ActiveTarget.Disabled Then
                        Dim SO As FarPoint.Win.Spread.SheetView
                        SO = GetSheetView()
                        ProcDataHelpers.CopyRangeWithHeaders(SO, True)
                        SetSheetView2(SO)
                    End If
                Case 36     'Delete Column
                    If _activeViewKind = AppEnums.ActiveTarget.Normal Then
                        ' Delete Column acts only in the Normal view. Every other view kind ends
                        ' with no action.
                        ProcDataHelpers.CopySelectionToClipboard(Sheet, True)
                    End If
            End Select
        Catch ex As Exception
            ' Inside the `Catch` block, VB fills `Err` from the caught exception. Numbers below
            ' 32000 get a generic message built from the number and description, and others go to
            ' `SeriesModule.ShowErrorMessage`.
            If Err.Number < 32000 Then
                MessageBox.Show(GlobalSettings.UpdateMessages(565) & CStr(Err.Number) & StringTable.ReadString(199251) & Err.Description, StringTable.ReadString(294830), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                SeriesModule.ShowErrorMessage()
            End If
        End Try
        ' Both normal completion and the `Catch` path reach these two lines. The early `Exit Sub`
        ' returns do not.
        Cursor.Current = Cursors.Default
        _autoRecalcFlag = False
    End Sub

End Class
End Namespace
