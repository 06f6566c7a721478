' Records and replays the renaming of a report variable, and the switching of automatic
' recalculation, as FarPoint Spread undo actions on the active form. FilterUndoAction works out in
' its constructor which filter conditions and column cells mention the variable. It saves them to
' temporary files through SaveUndoState and then applies the rename at once through Execute. Redo
' calls Execute again, and Undo restores the saved files. RecalcToggleUndo saves the selected rows
' on its first perform, sets the recalc state on later performs, and on undo sets the opposite
' state and hands the rows back. Each call works on whichever form AppHost reports as active at
' that moment.
Namespace Reporting
    Friend NotInheritable Class FilterUndoAction
        Inherits FarPoint.Win.Spread.UndoRedo.UndoAction

        ''' <summary>
        ''' Becomes True once a cell has been exported, after which SaveUndoState takes no new
        ''' snapshot.
        ''' </summary>
        Private _done As Boolean
        Private _oldVarName As String
        Private _newVarName As String
        Private _varIndexText As String
        Private _changedCount As Integer
        ''' <summary>
        ''' Cell ranges and their saved texts are parallel arrays used from index 1 to
        ''' _changedCount; slot 0 is never filled.
        ''' </summary>
        Private _changedCells() As FarPoint.Win.Spread.Model.CellRange
        Private _oldCellTexts() As String
        ''' <summary>
        ''' Path returned when the filter is written to a temporary file; Undo imports it back from
        ''' here.
        ''' </summary>
        Private _oldFilterFile As String
        ''' <summary>
        ''' Set by the constructor; they choose which halves of SaveUndoState, Undo and Execute run.
        ''' </summary>
        Friend ApplyConditions As Boolean
        Friend ApplyValueSearch As Boolean

        ''' <summary>
        ''' The constructor both captures state and performs the rename; if neither the filter nor
        ''' any column mentions the variable, nothing is saved or changed.
        ''' </summary>
        Public Sub New(ByVal varIndex As Integer, ByVal oldName As String, ByVal newName As String)
            _varIndexText = CStr(varIndex)
            _oldVarName = oldName
            _newVarName = newName
            Dim i As Integer
            Dim found As Boolean
            Dim cellText As String
            Dim n, o As Integer

            With AppHost.Forms.GetActiveForm()
                For i = 1 To ._groupByDefinition.Filter.NumConditions
                    If ._groupByDefinition.Filter.Conditions(i).ConditionType = AppEnums.ConditionKind.List Then
                        ' InStr returns a position or 0, so Or-ing the two positions is nonzero
                        ' exactly when either name occurs, e.g. 0 Or 5 = 5. A condition that
                        ' already shows the new name is still covered. For List conditions only
                        ' AdvancedString is tested.
                        If (InStr(._groupByDefinition.Filter.Conditions(i).AdvancedString, _oldVarName) Or InStr(._groupByDefinition.Filter.Conditions(i).AdvancedString, _newVarName)) <> 0 Then
                            ApplyConditions = True
                            Exit For
                        End If
                    ElseIf UCase(._groupByDefinition.Filter.Conditions(i).VarName) = UCase(_oldVarName) Then
                        ApplyConditions = True
                        Exit For
                    ElseIf (InStr(._groupByDefinition.Filter.Conditions(i).RangeValue1, _oldVarName) Or InStr(._groupByDefinition.Filter.Conditions(i).RangeValue1, _newVarName)) <> 0 Then
                        ApplyConditions = True
                        Exit For
                    ElseIf (InStr(._groupByDefinition.Filter.Conditions(i).RangeValue2, _oldVarName) Or InStr(._groupByDefinition.Filter.Conditions(i).RangeValue2, _newVarName)) <> 0 Then
                        ApplyConditions = True
                        Exit For
                    End If
                Next
            End With

            With AppHost.Forms.GetActiveForm()
                ' Sized to the column count as a first guess; a column can add more than one
                ' range, and the block below grows the array by 10 slots past the count when it
                ' runs out.
                ReDim _changedCells(._columnSelection.ColumnCount)
                For n = 1 To ._columnSelection.ColumnCount
                    found = False
                    For o = 1 To ._columnSelection.Columns(n).VarCount
                        If ._columnSelection.Columns(n).VarIndices(o) = varIndex Then
                            _changedCount += 1
                            If _changedCount > _changedCells.GetUpperBound(0) Then
                                ReDim Preserve _changedCells(_changedCount + 10)
                            End If
                            ' CellRange takes zero-based Spread coordinates: row 6, a single cell,
                            ' and ColumnNumber - 1, so column number 3 becomes Spread column 2.
                            _changedCells(_changedCount) = New FarPoint.Win.Spread.Model.CellRange(6, ._columnSelection.Columns(n).ColumnNumber - 1, 1, 1)
                            found = True
                        End If
                    Next
                    ' A column that does not list the variable is still recorded when its cell
                    ' text already contains the new name.
                    If Not found Then
                        cellText = CStr(ProcDataHelpers.GetActiveCellValue(AppEnums.SettingKey.Six, ._columnSelection.Columns(n).ColumnNumber))
                        If InStr(cellText, _newVarName) <> 0 Then
                            _changedCount += 1
                            _changedCells(_changedCount) = New FarPoint.Win.Spread.Model.CellRange(6, ._columnSelection.Columns(n).ColumnNumber - 1, 1, 1)
                        End If
                    End If
                Next
            End With
            ' Trims the spare slots so the upper bound equals _changedCount; with no matches only
            ' slot 0 remains.
            ReDim Preserve _changedCells(_changedCount)
            If _changedCount > 0 Then
                ApplyValueSearch = True
            End If
            ' The snapshot must succeed before Execute runs; if a cell export fails, the
            ' constructor changes nothing.
            If ApplyValueSearch Or ApplyConditions Then
                If SaveUndoState() Then
                    Execute()
                End If
            End If
        End Sub

        ''' <summary>
        ''' Redo repeats the rename from the current state without taking a new snapshot.
        ''' </summary>
        Public Overrides Function PerformUndoAction(ByVal sender As Object) As Boolean
            Execute()
            Return True
        End Function

        ''' <summary>
        ''' The filter goes to one temp file, and each valid changed cell is exported to its own
        ''' temp file whose name ends in the column index; the returned text is kept per slot.
        ''' </summary>
        Protected Overrides Function SaveUndoState() As Boolean
            If Not _done Then
                If ApplyConditions Then
                    _oldFilterFile = SheetFileHelpers.WriteFilterToTempFile(AppHost.Forms.GetActiveForm()._groupByDefinition.Filter, StringTable.ReadString(1453561))
                End If
                If ApplyValueSearch Then
                    ReDim _oldCellTexts(_changedCount)
                    Dim i As Integer
                    For i = 1 To _changedCount
                        With _changedCells(i)
                            If Not _changedCells(i) Is Nothing Then
                                If .IsValidRange(AppHost.Forms.GetActiveForm().PreviewSheet, False) Then
                                    _oldCellTexts(i) = SheetFileHelpers.ExportRangeToTempFile(AppHost.Forms.GetActiveForm().PreviewSheet, _changedCells(i), StringTable.ReadString(1453582) & CStr(.Column))
                                    ' An empty export result counts as failure and stops the
                                    ' snapshot, which in turn keeps the constructor from calling
                                    ' Execute.
                                    If _oldCellTexts(i) = "" Then
                                        Return False
                                    End If
                                    ' Set per exported cell, so a later call skips the whole
                                    ' snapshot, filter included.
                                    _done = True
                                End If
                            End If
                        End With
                    Next
                End If
            End If
            Return True
        End Function

        ''' <summary>
        ''' Restores the filter by importing the saved file and reapplying it to the preview sheet,
        ''' then pastes each saved cell text back and selects that cell.
        ''' </summary>
        Public Overrides Function Undo(ByVal sender As Object) As Boolean
            Dim i As Integer
            If ApplyConditions Then
                SheetFileHelpers.ImportSettingsFile(_oldFilterFile)
                SheetFileHelpers.ApplyFilterSelection(AppHost.Forms.GetActiveForm().PreviewSheet, AppHost.Forms.GetActiveForm()._groupByDefinition.Filter, False)
            End If
            If ApplyValueSearch Then
                For i = 1 To _changedCount
                    With _changedCells(i)
                        If .IsValidRange(AppHost.Forms.GetActiveForm().PreviewSheet, False) Then
                            ' Cells whose snapshot is empty are skipped rather than cleared.
                            If _oldCellTexts(i) <> "" Then
                                SheetFileHelpers.PasteTextToRange(AppHost.Forms.GetActiveForm().PreviewSheet, _changedCells(i), _oldCellTexts(i), False)
                                ProcDataHelpers.SelectSheetRange(AppHost.Forms.GetActiveForm().PreviewSheet, .Row, .Column, .RowCount, .ColumnCount)
                            End If
                        Else
                            ' A range no longer valid on the sheet ends the undo at once with
                            ' False; cells after it are not restored, though the filter already
                            ' has been.
                            Return False
                        End If
                    End With
                Next
            End If
            Return True
        End Function

        ''' <summary>
        ''' Applies the rename from old name to new name to the filter conditions and to the cells
        ''' of matching columns; the constructor and redo both use it.
        ''' </summary>
        Private Sub Execute()
            ' A zero row count is taken to mean the parser is not set up yet.
            If GlobalSettings.RowCount = 0 Then
                InputParser.EnsureInitialized()
            End If
            Dim changed As Boolean
            Dim e As Integer
            Dim cellText As String
            Dim i, j As Integer
            Dim frm As ZENDEZO.GrdFrm

            If ApplyConditions Then
                frm = AppHost.Forms.GetActiveForm()
                If frm._groupByDefinition.Filter.NumConditions > 0 Then
                    For e = 1 To frm._groupByDefinition.Filter.NumConditions
                        If frm._groupByDefinition.Filter.Conditions(e).ConditionType = AppEnums.ConditionKind.List Then
                            ' changed records only whether ReplaceVariableReferences reported a
                            ' replacement; renaming VarName alone does not set it, so the sheet
                            ' filter is reapplied only after text replacements.
                            If FilterEvaluator.ReplaceVariableReferences(_oldVarName, _newVarName, frm._groupByDefinition.Filter.Conditions(e).AdvancedString) Then
                                changed = True
                            End If
                        Else
                            If FilterEvaluator.ReplaceVariableReferences(_oldVarName, _newVarName, frm._groupByDefinition.Filter.Conditions(e).RangeValue1) Then
                                changed = True
                            End If
                            If FilterEvaluator.ReplaceVariableReferences(_oldVarName, _newVarName, frm._groupByDefinition.Filter.Conditions(e).RangeValue2) Then
                                changed = True
                            End If
                            If UCase(frm._groupByDefinition.Filter.Conditions(e).VarName) = UCase(_oldVarName) Then
                                frm._groupByDefinition.Filter.Conditions(e).VarName = _newVarName
                            End If
                        End If
                        With frm._groupByDefinition.Filter.Conditions(e)
                            ' Every condition's text is rebuilt in Unicode, whether or not it was
                            ' touched.
                            .ConditionString = FilterEvaluator.BuildConditionText(frm._groupByDefinition.Filter.Conditions(e), AppEnums.EncodingChoice.Unicode)
                        End With
                        ' A condition left in error marks the group definition for a pending
                        ' refresh instead of stopping the loop.
                        If frm._groupByDefinition.Filter.Conditions(e).HasError Then
                            AppHost.Forms.GetActiveForm()._groupByDefinition.IsRefreshPending = True
                        End If
                    Next
                    ' The statement and filter strings are rebuilt from the whole set of
                    ' conditions once all edits are done.
                    FilterEvaluator.BuildStatement(AppHost.Forms.GetActiveForm()._groupByDefinition.Filter)
                    FilterEvaluator.BuildFilterStrings(AppHost.Forms.GetActiveForm()._groupByDefinition.Filter)
                End If
                If changed Then
                    SheetFileHelpers.ApplyFilterSelection(AppHost.Forms.GetActiveForm().PreviewSheet, AppHost.Forms.GetActiveForm()._groupByDefinition.Filter, False)
                End If
            End If

            If ApplyValueSearch Then
                With AppHost.Forms.GetActiveForm()
                    If ._columnSelection.ColumnCount > 0 Then
                        For i = 1 To ._columnSelection.ColumnCount
                            ' Columns of kind Right are not edited in place; they are flagged for
                            ' recalculation in the Else branch instead.
                            If ._columnSelection.Columns(i).ColumnKind <> AppEnums.ColumnType.Right Then
                                For j = 1 To ._columnSelection.Columns(i).VarCount
                                    ' The index is kept as text and converted back here for the
                                    ' comparison, e.g. "4" becomes 4.
                                    If ._columnSelection.Columns(i).VarIndices(j) = CDbl(_varIndexText) Then
                                        ' Reads the cell at (7, ColumnNumber) and writes the
                                        ' renamed text back through HandleSheetAction keyed by
                                        ' SettingKey.Six; the selection that follows uses the
                                        ' zero-based pair (6, ColumnNumber - 1).
                                        cellText = CStr(ProcDataHelpers.GetCellValue(AppHost.Forms.GetActiveForm().PreviewSheet, 7, ._columnSelection.Columns(i).ColumnNumber))
                                        FilterEvaluator.ReplaceVariableReferences(_oldVarName, _newVarName, cellText)
                                        ProcDataHelpers.HandleSheetAction(cellText, AppEnums.SettingKey.Six, ._columnSelection.Columns(i).ColumnNumber)
                                        ProcDataHelpers.SelectSheetRange(AppHost.Forms.GetActiveForm().PreviewSheet, 6, ._columnSelection.Columns(i).ColumnNumber - 1, 1, 1)
                                        ' One rewrite per column is enough, even if the variable
                                        ' is listed there more than once.
                                        Exit For
                                    End If
                                Next
                            Else
                                ' Every Right column is flagged, whether or not it lists the
                                ' variable.
                                ._columnSelection.NeedsRefresh = True
                                AppHost.Forms.GetActiveForm()._columnSelection.IsModified = True
                                ._columnSelection.Columns(i).NeedsRecalc = True
                            End If
                        Next
                    End If
                End With
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Undo action for switching recalculation on or off, which also keeps the rows that were
    ''' selected at that moment.
    ''' </summary>
    Friend NotInheritable Class RecalcToggleUndo
        Inherits FarPoint.Win.Spread.UndoRedo.UndoAction

        ''' <summary>
        ''' False until the first successful perform; it tells the first perform apart from redo.
        ''' </summary>
        Private _done As Boolean
        Private _recalc As Boolean
        Private _selectionRecorded As Boolean
        Private _selectedCount As Integer
        Private _selectedRows() As Integer

        Public Sub New(ByVal recalc As Boolean)
            _recalc = recalc
        End Sub

        ''' <summary>
        ''' On the first call it records the selected rows and, when turning recalc on with rows
        ''' selected, tries to record a selection undo; the recalc state itself is set only on later
        ''' calls. Any exception yields False.
        ''' </summary>
        Public Overrides Function PerformUndoAction(ByVal sender As Object) As Boolean
            If SaveUndoState() Then
                Try
                    ' And evaluates both sides here; when the selection undo cannot be recorded,
                    ' the saved rows shrink to one empty slot with a count of 0, so Undo passes an
                    ' empty selection.
                    If _selectedCount > 0 And _recalc Then
                        _selectionRecorded = InputParser.TryRecordSelectionUndo()
                        If Not _selectionRecorded Then
                            _selectedCount = 0
                            ReDim _selectedRows(_selectedCount)
                        End If
                    End If
                    ' True only on a repeated perform, where the recalc state must be set again.
                    If _done Then
                        AppHost.Forms.GetActiveForm().SetRecalcState(_recalc, False)
                    End If
                    ' Selection state is cleared after each perform.
                    InputParser.SetSelectionState(False)
                    _done = True
                    Return True
                Catch ex As Exception
                End Try
            End If
            Return False
        End Function

        ''' <summary>
        ''' Sets the opposite of _recalc and hands the saved row list back to InputParser; it does
        ''' not check _done.
        ''' </summary>
        Public Overrides Function Undo(ByVal sender As Object) As Boolean
            AppHost.Forms.GetActiveForm().SetRecalcState(Not _recalc, False)
            InputParser.SyncSelection(_selectedCount, _selectedRows)
            Return True
        End Function

        ''' <summary>
        ''' Rows are collected only once, before the first perform, so redo keeps the original
        ''' selection.
        ''' </summary>
        Protected Overrides Function SaveUndoState() As Boolean
            If Not _done Then
                InputParser.CollectSelectedRows(_selectedCount, _selectedRows)
            End If
            Return True
        End Function

        ''' <summary>
        ''' Text for the undo list: one resource string for turning recalc on with a recorded
        ''' selection, one for turning it on without, and one for turning it off.
        ''' </summary>
        Public Overrides Function ToString() As String
            If _recalc Then
                If _selectionRecorded Then
                    Return StringTable.ReadString(1453601)
                End If
                Return StringTable.ReadString(1453765)
            End If
            Return StringTable.ReadString(1453852)
        End Function
    End Class
End Namespace
