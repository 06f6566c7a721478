' Runs the grid form's transformation recalculation and its filter and group-by editing, and keeps
' the split panel's toggle button in step with the splitter. Menu commands arrive as numbered
' sub-commands in FilterSubs and RunGroupBySubCommand, which pass them on to EditFilter,
' EditGroupByColumn or the toggle methods. GrdFrmLoadedFlag gates the handlers, and
' _columnSelection.IsFirst holds whether auto-recalc is on. Filter conditions live in
' _groupByDefinition.FilterValue and group-by state lives in _groupBy. Recalc toggles and group-by
' column changes go through PreviewSpread.UndoManager as undo actions.
Imports Reporting
Imports Reporting.AppEnums

Namespace ZENDEZO
Partial Public NotInheritable Class GrdFrm
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Treats the splitter as collapsed only when its distance exactly equals Panel1MinSize; any
    ''' other position counts as open.
    ''' </summary>
    Private Sub HandleSplitterMoved2(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles MainSplitter.SplitterMoved
        ' Splitter events raised before the form has finished loading, or while the flag is held
        ' False, change nothing.
        If Not GrdFrmLoadedFlag Then
            Exit Sub
        End If
        If MainSplitter.SplitterDistance = MainSplitter.Panel1MinSize Then
            HoverButtonPrimary.Image = ImageFactory.ResizeImageByPercent(ImageResources.Panel_Expand_Dark, 1, True)
            ToolTipHelper.SetToolTipText(HelpToolTip, HoverButtonPrimary, GlobalSettings.UpdateLinks(34))
            GetMenuItem15().Text = StringTable.ReadString(403411)
        Else
            _autoSaveCounter = MainSplitter.SplitterDistance 'remember the splitter pos before it was closed
            HoverButtonPrimary.Image = ImageFactory.ResizeImageByPercent(ImageResources.Panel_Collapse_Dark, 1, True)
            ToolTipHelper.SetToolTipText(HelpToolTip, HoverButtonPrimary, GlobalSettings.UpdateLinks(35))
            GetMenuItem15().Text = StringTable.ReadString(424563)
        End If
        ' The menu item copies the button's new image, so both show the same expand or collapse
        ' action.
        GetMenuItem15().Image = HoverButtonPrimary.Image
        GetEditorTextBox().Refresh()
    End Sub
    Private Sub SetStatusText(ByVal value As Object)
        _undoStateCache = value
        GetEditorTextBox().Text = CStr(_undoStateCache)
    End Sub
    Friend Sub SetRecalcState(ByVal TransOn As Boolean, ByVal DoUndo As Boolean)
        Dim CurState As Boolean = GrdFrmLoadedFlag 'must save this state
        ' While the checkboxes and menu items change, the flag is held False so handlers that test
        ' it, such as ToggleAutoRecalcTransState, do nothing. The saved value is then put back
        ' rather than set to True.
        GrdFrmLoadedFlag = False

        _columnSelection.IsFirst = TransOn
        Menu_Data_Transformations_AutoRecalc.Checked = TransOn
        Context_Edit_Transformations_AutoRecalc.Checked = TransOn

        ' Recalc All stays enabled only while auto-recalc is off.
        Menu_Data_Transformations_RecalcAll.Enabled = Not TransOn
        Context_Edit_Transformations_RecalcAll.Enabled = Not TransOn

        GrdFrmLoadedFlag = CurState

        ' The undo node is recorded after the new state has been applied.
        If DoUndo Then
            Dim TurnOnTransOnActionNode As RecalcToggleUndo = New RecalcToggleUndo(TransOn)
            PreviewSpread.UndoManager.PerformUndoAction(TurnOnTransOnActionNode)
        End If

    End Sub
    ''' <summary>
    ''' Flushes pending parser updates before rebuilding the whole sheet, so the rebuild sees
    ''' current input. Layout stays suspended and the wait cursor shows for the duration.
    ''' </summary>
    Public Sub TransformAllColumns(ByRef ErrStatus As Integer)
        PreviewSpread.SuspendLayout()
        Cursor.Current = Windows.Forms.Cursors.WaitCursor
        InputParser.ProcessPendingUpdates()
        InputParser.RebuildSheet()
        Cursor.Current = Windows.Forms.Cursors.Default
        ImportSpecParser.ReportStatus(5009)
        PreviewSpread.ResumeLayout()
    End Sub
    ''' <summary>
    ''' Unlike TransformAllColumns, only the entry for ResultColumn is updated and no status is
    ''' reported.
    ''' </summary>
    Public Sub TransformOneColumn(ByVal ResultColumn As Integer)
        PreviewSpread.SuspendLayout()
        Cursor.Current = Windows.Forms.Cursors.WaitCursor
        InputParser.ProcessPendingUpdates()
        InputParser.UpdateRowEntry(ResultColumn)
        Cursor.Current = Windows.Forms.Cursors.Default
        PreviewSpread.ResumeLayout()
    End Sub
    Public Sub AutoTransformColumns(ByRef ErrStatus As Integer)
        PreviewSpread.SuspendLayout()
        Cursor.Current = Windows.Forms.Cursors.WaitCursor
        InputParser.ProcessPendingUpdates()
        ' Resets the sheet only when it is not empty.
        InputParser.ResetSheetIfNotEmpty()
        Cursor.Current = Windows.Forms.Cursors.Default
        PreviewSpread.ResumeLayout()
    End Sub
    Public Sub EditTransform(ByVal TransColumn As Integer, ByVal Type As Integer)
        Dim TransText As String
        Dim OneVar As VarInfoType
        Dim VarName As String
        ' A column of 0 means the user must pick the variable first; any dialog result other than
        ' OK ends without editing.
        If TransColumn = 0 Then
            Dim dresult As System.Windows.Forms.DialogResult = VarSelFrm.SelectVariableNumber(TransColumn, SettingKey.Six, True, StringTable.ReadString(420322), Me)
            If dresult <> Windows.Forms.DialogResult.OK Then Exit Sub
        End If
        ProcDataHelpers.ReadVarInfoFromActiveSheet(SettingKey.Six, TransColumn, OneVar)
        TransText = OneVar.Transform
        ' Drops one leading marker character so it does not take part in the keyword comparison
        ' below.
        If Strings.Left(TransText, 1) = StringTable.ReadString(201028) Then
            TransText = TransText.Remove(0, 1)
        End If
        ' Only the first seven characters of the trimmed text are compared, in upper case, after
        ' two substrings are replaced.
        VarName = UCase(Strings.Left(Trim(TransText), 7))
        VarName = Replace(VarName, StringTable.ReadString(424612), StringTable.ReadString(37525))
        VarName = Replace(VarName, StringTable.ReadString(424615), StringTable.ReadString(37525))
        ' A Type of 1 or 2 forces the matching dialog whatever the transform text holds, and Type
        ' 1 is tested first.
        If VarName = StringTable.ReadString(424618) Or Type = 1 Then
            TransformIfThenFrm.ShowTransformDialog(Me, OneVar.Transform, TransColumn)
        ElseIf VarName = StringTable.ReadString(424633) Or Type = 2 Then
            TransformIfThenFrm.ShowEditDialog(Me, OneVar.Transform, TransColumn)
        Else
            Dim MyGroupbyInfo As LogicEntry = TransformEditFrm.ShowEditDialog(TransColumn)
            ' The editor's returned mode picks the follow-up dialog; any mode other than Partial
            ' or Full opens nothing further.
            If MyGroupbyInfo.Mode = LoadMode.[Partial] Then
                TransformIfThenFrm.ShowTransformDialog(Me, MyGroupbyInfo.Expression, TransColumn)
            ElseIf MyGroupbyInfo.Mode = LoadMode.Full Then
                TransformIfThenFrm.ShowEditDialog(Me, MyGroupbyInfo.Expression, TransColumn)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Flips auto-recalc and records an undo node, but only once the form is loaded.
    ''' </summary>
    Public Sub ToggleAutoRecalcTransState()
        If GrdFrmLoadedFlag Then
            If _columnSelection.IsFirst Then
                SetRecalcState(False, True) 'turns check on the menu/context menu off
            Else
                SetRecalcState(True, True) 'turns check on the menu/context menu on
            End If
            ImportSpecParser.ReportStatus(5023)
        End If
    End Sub
    Public Sub EditFilter(ByVal VarToStart As Integer, ByRef ParentFrm As System.Windows.Forms.Form)
        Dim RecursiveFilter As Boolean
        Dim i As Integer
        Dim NewCondition As ChoiceFrm
        Dim VarName As String
        Dim j As Integer
        ' A positive VarToStart names a column and -1 asks for a list condition. Any other value
        ' goes straight to the filter dialog.
        If VarToStart > 0 Then

            'First, check if the variable already exists in the list
            For i = 1 To _groupByDefinition.FilterValue.NumConditions
                ' Scans conditions 1 through NumConditions; with zero conditions the loop is
                ' skipped and the user is always prompted.
                If UCase(_groupByDefinition.FilterValue.Conditions(i).VarName) = GlobalSettings.RowNames(VarToStart) Then
                    RecursiveFilter = True
                    Exit For
                End If
            Next i
            If Not RecursiveFilter Then
                VarName = ChartHelpers.TruncateToDefaultLength(GlobalSettings.ColumnNames(VarToStart), 20)
                NewCondition = New ChoiceFrm(StringTable.ReadString(424648) & VarName & StringTable.ReadString(424699), StringTable.ReadString(424730) & VarName & StringTable.ReadString(424783), StringTable.ReadString(424806) & VarName & StringTable.ReadString(244240), StringTable.ReadString(424925), "", 1)
                ' The choice form is disposed on both branches. The first choice adds an Equals
                ' condition and the other choice adds a Range condition.
                If NewCondition.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If NewCondition.FirstChoiceButton.Checked Then
                        FilterEvaluator.AddCondition(_groupByDefinition.FilterValue, ConditionKind.Equals, GlobalSettings.ColumnNames(VarToStart))
                    Else
                        FilterEvaluator.AddCondition(_groupByDefinition.FilterValue, ConditionKind.Range, GlobalSettings.ColumnNames(VarToStart))
                    End If
                    NewCondition.Dispose()
                Else
                    NewCondition.Dispose()
                    ' Cancelling the choice also skips the filter dialog.
                    Exit Sub
                End If
            End If
        ElseIf VarToStart = -1 Then
            ' At most one List condition is added, however often this path runs.
            For j = 1 To _groupByDefinition.FilterValue.NumConditions
                If _groupByDefinition.FilterValue.Conditions(j).ConditionType = ConditionKind.List Then

                    RecursiveFilter = True
                    Exit For
                End If
            Next j
            If Not RecursiveFilter Then
                FilterEvaluator.AddCondition(_groupByDefinition.FilterValue, ConditionKind.List, "")
            End If
        End If
        'call the edit filters function to actually edit the filters
        FilterEditFrmNew.ShowFilterDialog(_groupByDefinition.FilterValue, VarToStart, ParentFrm)
    End Sub
    ''' <summary>
    ''' Sub-command 2 toggles group-by and 4 toggles filtering; 3, 5 and 6 edit filters with no
    ''' column, the active column, or a list condition. Sub-command 1 and unknown numbers do
    ''' nothing.
    ''' </summary>
    Public Sub FilterSubs(ByVal SubNo As Integer, ByRef ParentFrm As System.Windows.Forms.Form)
        Try
            Select Case SubNo
                Case 1
                    Exit Sub
                Case 2
                    FilterEvaluator.ToggleGroupBy()
                    ImportSpecParser.ReportStatus(5021)
                    Exit Sub
                Case 3
                    EditFilter(0, ParentFrm)
                    Exit Sub
                Case 4
                    FilterEvaluator.ToggleFilter()
                    ImportSpecParser.ReportStatus(5022)
                    Exit Sub
                Case 5
                    Me.EditFilter(ProcDataHelpers.GetActiveColumnNumber(), ParentFrm)
                    Exit Sub
                Case 6
                    EditFilter(-1, ParentFrm)
                    Exit Sub
                Case Else
            End Select
        Catch ex As Exception
            ' Any exception is swallowed after the layout is resumed and the normal cursor is
            ' restored.
            PreviewSpread.ResumeLayout()
            Cursor.Current = Windows.Forms.Cursors.Default
        End Try
    End Sub
    Public Sub EditGroupByColumn(ByVal VarToStart As Integer, ByRef ParentFrm As System.Windows.Forms.Form)

        ' For a column, grouping is applied first so _groupBy reflects the current columns before
        ' the choice is offered.
        If VarToStart > 0 Then
            ProcDataHelpers.ApplyGrouping(Enums.PanelKind.InputData, True, False, _groupBy)
            Cursor.Current = Windows.Forms.Cursors.Default
            Dim WhatToDo As Integer = 1
            ' WhatToDo is 1 to add the column and 2 when the column is already grouped, which
            ' offers removal.
            If _groupBy.NumGroupByColumns > 0 Then
                If _groupBy.inGroupByColumns.Contains(VarToStart) Then
                    WhatToDo = 2
                End If
            End If
            Dim VarName As String = ChartHelpers.TruncateToDefaultLength(GlobalSettings.ColumnNames(VarToStart), 20)
            Dim NewGrpBy As ChoiceFrm = New ChoiceFrm(StringTable.ReadString(202321), StringTable.ReadString(202328), StringTable.ReadString(424968) & VarName & StringTable.ReadString(424983), StringTable.ReadString(202875), StringTable.ReadString(425062), WhatToDo)
            If NewGrpBy.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim VarRec As VarInfoType
                Dim undoNodeGroupByCol As RangeUndoAction
                ' Only the first choice with WhatToDo 1 adds, and only a non-first choice with
                ' WhatToDo 2 removes. Every other combination changes nothing.
                If NewGrpBy.FirstChoiceButton.Checked Then
                    If WhatToDo = 1 Then
                        ' With MaxIndexValue 2, the label gets a suffix built around "3"; with
                        ' MaxIndexValue 0 no suffix is added.
                        VarRec.GroupBy = StringTable.ReadString(202321) & If(_groupBy.MaxIndexValue > 0, StringTable.ReadString(49839) & CStr(_groupBy.MaxIndexValue + 1) & StringTable.ReadString(37224), "")
                        ' The change is applied through an undo action keyed by SettingKey.Eight,
                        ' so it can be undone.
                        undoNodeGroupByCol = New RangeUndoAction(SettingKey.Eight, VarToStart, VarRec)
                        PreviewSpread.UndoManager.PerformUndoAction(undoNodeGroupByCol)
                    End If
                ElseIf WhatToDo = 2 Then
                    'undefine the GROUP BY status
                    VarRec.GroupBy = ""
                    undoNodeGroupByCol = New RangeUndoAction(SettingKey.Eight, VarToStart, VarRec)
                    PreviewSpread.UndoManager.PerformUndoAction(undoNodeGroupByCol)
                End If
            End If
            NewGrpBy.Dispose()
        Else
            ' A column of 0 or less opens the full group-by dialog instead.
            GroupByFrm.Show_GroupBy_System_DialogBox(ParentFrm)
        End If
    End Sub
    ''' <summary>
    ''' Sub-command 2 toggles group-by and 3 opens the system dialog; 5 edits the active column. The
    ''' numbers 1, 4, 6 and unknown values do nothing.
    ''' </summary>
    Friend Sub RunGroupBySubCommand(ByVal SubNo As Integer, ByRef ParentFrm As System.Windows.Forms.Form)
        Try
            Select Case SubNo
                Case 1
                    Exit Sub
                Case 2
                    ToggleGroupBySystemState()
                    ImportSpecParser.ReportStatus(5031)
                    Exit Sub
                Case 3
                    EditGroupByColumn(0, ParentFrm)
                    Exit Sub
                Case 4
                Case 5
                    Me.EditGroupByColumn(ProcDataHelpers.GetActiveColumnNumber(), ParentFrm)
                    Exit Sub
                Case 6
                    Exit Sub
                Case Else
            End Select
        Catch ex As Exception
            PreviewSpread.ResumeLayout()
            Cursor.Current = Windows.Forms.Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' HasBeenTurnedOn is set even when group-by is being switched off.
    ''' </summary>
    Public Sub ToggleGroupBySystemState()
        _groupBy.HasBeenTurnedOn = True
        ' ChangingGroupByState stays True only while SetGroupByEnabled runs.
        _groupBy.ChangingGroupByState = True
        If _groupBy.GroupByON Then
            ProcDataHelpers.SetGroupByEnabled(False, False)
        Else
            ProcDataHelpers.SetGroupByEnabled(True, False)
        End If
        ' After either change, the first row is selected and grid lines are shown.
        GlobalSettings.SelectedRowIndex = 1
        GlobalSettings.ShowGridLines = True
        _groupBy.ChangingGroupByState = False
    End Sub
End Class
End Namespace
