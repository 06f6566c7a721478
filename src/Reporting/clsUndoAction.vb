' Three undo actions for spreadsheet edits: a single typed cell value, a pasted block of cells,
' and a multi-column fill. Each one captures its undo state the first time PerformUndoAction runs,
' through SaveUndoState, and sets DoneFlag. Later calls to PerformUndoAction act as Redo and reuse
' the saved state and the chosen sheet. Undo puts back what was captured, either held in memory or
' through temp files from SheetFileHelpers. The active form's view kind decides which sheet is
' edited and whether locked columns are respected.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.UndoRedo
Imports ZENDEZO
Namespace Reporting

    ''' <summary>
    '''  Undo Command for a value the User changed in the Spreadsheet, but not paste
    ''' </summary>
    ''' <remarks></remarks>
    Friend NotInheritable Class CellValueUndoAction
        Inherits UndoAction

        ''' <summary>
        ''' Set once the first Perform has succeeded, so later Performs (redo) skip choosing the
        ''' sheet and capturing the old value again.
        ''' </summary>
        Private DoneFlag As Boolean
        Private TextUsedForUndo As Object
        Private TextUsedForRedo As Object
        ''' <summary>
        ''' R and C are 1-based, and the spread calls below subtract 1 from each; for example R=3,
        ''' C=2 makes zero-based cell (2,1) active.
        ''' </summary>
        Private R, C As Integer
        Private SelSheet As SheetView
        Private TextFlag As Boolean
        Private CmdString As String

        ''' <summary>
        ''' initialize small UndoAction Class
        ''' </summary>
        ''' <param name="Row"></param>
        ''' <param name="Column"></param>
        ''' <param name="NewValue"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal Row As Integer, ByVal Column As Integer, ByVal NewValue As Object)
            ' Only the target and new value are stored here; the sheet is not chosen until the
            ' first Perform, from whichever view is active then.
            R = Row
            C = Column
            TextUsedForRedo = NewValue
        End Sub

        Public Overrides Function PerformUndoAction(ByVal sender As Object) As Boolean
            ' Only the first Perform picks the sheet, TextFlag and label; on redo the sheet from
            ' the first run is reused even if the active view has changed.
            If Not DoneFlag Then
                'Need to save on "Perform" to allow Redo
                If AppHost.ActiveDataFactory.GetActiveForm()._activeViewKind = AppEnums.ActiveTarget.Normal Then
                    SelSheet = AppHost.ActiveDataFactory.GetActiveForm().Sheet
                    TextFlag = True
                    CmdString = StringTable.ReadString(465193)
                ElseIf AppHost.ActiveDataFactory.GetActiveForm()._activeViewKind = AppEnums.ActiveTarget.Pressed Then
                    SelSheet = AppHost.ActiveDataFactory.GetActiveForm().Spread.ActiveSheet
                    TextFlag = False
                    CmdString = StringTable.ReadString(465022)
                Else
                    ' Any view kind other than Normal and Pressed refuses the action, leaving
                    ' DoneFlag unset and nothing written.
                    Return False
                End If
            End If
            ' On the first run SaveUndoState may refuse because of locked columns or an exception,
            ' and then the cell is not written.
            If SaveUndoState() Then
                SelSheet.SetActiveCell(R - 1, C - 1)
                SelSheet.Models.Selection.ClearSelection()
                ' WriteCellValue gets the 1-based R and C unchanged, while SetActiveCell above
                ' gets the zero-based values.
                ProcDataHelpers.WriteCellValue(SelSheet, R, C, TextUsedForRedo)
                DoneFlag = True
                Return True
            Else
                Return False
            End If

        End Function

        Protected Overrides Function SaveUndoState() As Boolean
            Try
                If Not DoneFlag Then
                    ' Only the Normal view (TextFlag True) checks for locked columns; the Pressed
                    ' view writes without this check.
                    If TextFlag Then
                        If InputParser.HasLockedColumns(C, 1) Then
                            Dim msg As String = StringTable.ReadString(1450568)
                            msg &= StringTable.ReadString(1450685)
                            msg &= StringTable.ReadString(1450808)
                            msg &= StringTable.ReadString(1450905)
                            Dim result As DialogResult = MessageBox.Show(msg, StringTable.ReadString(464729), MessageBoxButtons.OK)

                            ' The message only informs the user; a False result makes
                            ' PerformUndoAction return False, so the edit is dropped.
                            Return False
                        End If
                    End If
                    ' The previous cell value is read before the write in PerformUndoAction, and
                    ' is read only once because of DoneFlag.
                    TextUsedForUndo = ProcDataHelpers.GetCellValue(SelSheet, R, C)
                End If
                Return True
            Catch ex As Exception
                ' Any failure while reading or checking is reported as "no undo state" and is not
                ' rethrown.
                Return False
            End Try
        End Function

        Public Overrides Function Undo(ByVal sender As Object) As Boolean
            Try
                SelSheet.SetActiveCell(R - 1, C - 1)
                SelSheet.Models.Selection.ClearSelection()
                ' Undo writes the captured old value to the same cell and sheet, going through the
                ' same active-cell and selection steps as Perform.
                ProcDataHelpers.WriteCellValue(SelSheet, R, C, TextUsedForUndo)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Overrides Function ToString() As String
            ' CmdString is set only during the first Perform, so before that only the prefix
            ' string is returned.
            Return StringTable.ReadString(1451039) & CmdString
        End Function
    End Class

    ''' <summary>
    ''' Undo Command for values the User pasted into a range of the Spreadsheet
    ''' </summary>
    ''' <remarks></remarks>
    Friend NotInheritable Class RangeUndoAction2
        Inherits UndoAction

        Private DoneFlag As Boolean
        ''' <summary>
        ''' Path of the temp file that holds the pre-paste records; an empty string means nothing
        ''' was saved.
        ''' </summary>
        Private TextUsedForUndo As String
        ''' <summary>
        ''' The loops read entries 1 through CpaPrim, so the array must hold at least CpaPrim+1
        ''' elements.
        ''' </summary>
        Private TextUsedForRedo() As AppEnums.BoundPair
        ''' <summary>
        ''' Zero-based pasted area, used to select the cells before redo and before undo.
        ''' </summary>
        Private ItsMe As CellRange
        Private CpaPrim As Integer
        Private SelSheet As SheetView
        Private TextFlag As Boolean
        Private CmdString As String

        Public Sub New(ByVal ItemCnt As Integer, ByVal ItemArray() As AppEnums.BoundPair, ByVal Max As CellRange)
            TextUsedForRedo = ItemArray
            CpaPrim = ItemCnt
            ItsMe = Max
        End Sub

        Public Overrides Function PerformUndoAction(ByVal sender As Object) As Boolean
            If Not DoneFlag Then
                'Need to save on "Perform" to allow Redo
                If AppHost.ActiveDataFactory.GetActiveForm()._activeViewKind = AppEnums.ActiveTarget.Normal Then
                    SelSheet = AppHost.ActiveDataFactory.GetActiveForm().Sheet
                    TextFlag = True
                    CmdString = StringTable.ReadString(465193)
                ElseIf AppHost.ActiveDataFactory.GetActiveForm()._activeViewKind = AppEnums.ActiveTarget.Pressed Then
                    SelSheet = AppHost.ActiveDataFactory.GetActiveForm().Spread.ActiveSheet
                    TextFlag = False
                    CmdString = StringTable.ReadString(465022)
                Else
                    Return False
                End If
            End If
            ' MaxRow and MaxCol start at 0; MinRow and MinCol are seeded from the non-empty
            ' counts, but only when the target is the form's main Sheet.
            Dim MaxCol, MaxRow, MinCol, MinRow As Integer
            If SaveUndoState() Then
                SelSheet.SetActiveCell(ItsMe.Row, ItsMe.Column)
                SelSheet.Models.Selection.ClearSelection()
                SelSheet.AddSelection(ItsMe.Row, ItsMe.Column, ItsMe.RowCount, ItsMe.ColumnCount)
                ' The preview layout is suspended and auto-recalc flagged only for the main Sheet
                ' (Normal view), and both are restored after the loop.
                If SelSheet Is AppHost.ActiveDataFactory.GetActiveForm().Sheet Then
                    AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.SuspendLayout()
                    AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = True
                    MinRow = SelSheet.NonEmptyRowCount
                    MinCol = SelSheet.NonEmptyColumnCount
                End If
                Dim r As Integer
                For r = 1 To CpaPrim
                    ' And binds tighter than Or, so a cell is written either in the Pressed view
                    ' or when its column is not locked. Both operands are evaluated, so the Locked
                    ' lookup runs in either view.
                    If TextFlag And Not SelSheet.Columns(TextUsedForRedo(r).Position - 1).Locked Or Not TextFlag Then
                        If TextFlag Then
                            ' Row bounds track Index and column bounds track Position, folded with
                            ' MinOf and MeasureWidth. They are passed to TryApplyRowChanges once
                            ' the loop ends.
                            MinRow = SpecialFunctions.MinOf(TextUsedForRedo(r).Index, MinRow)
                            MaxRow = SpecialFunctions.MeasureWidth(TextUsedForRedo(r).Index, MaxRow)
                            MinCol = SpecialFunctions.MinOf(TextUsedForRedo(r).Position, MinCol)
                            MaxCol = SpecialFunctions.MeasureWidth(TextUsedForRedo(r).Position, MaxCol)
                        End If
                        ProcDataHelpers.WriteCellValue(SelSheet, TextUsedForRedo(r).Index, TextUsedForRedo(r).Position, TextUsedForRedo(r).MaxValue)
                    End If
                Next r
                If SelSheet Is AppHost.ActiveDataFactory.GetActiveForm().Sheet Then
                    ' The result is not checked; the recalc flag and layout are restored either
                    ' way.
                    Dim Applied As Boolean = FilterEvaluator.TryApplyRowChanges(MinRow, MaxRow, MinCol, MaxCol, False, False)
                    AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = False
                    AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.ResumeLayout()
                End If

                DoneFlag = True
                Return True
            Else
                Return False
            End If
        End Function

        Protected Overrides Function SaveUndoState() As Boolean
            If Not DoneFlag Then
                ' The records being pasted are passed to the temp-file writer, and the returned
                ' path is what Undo later loads back into the sheet.
                TextUsedForUndo = SheetFileHelpers.WriteRecordsToTempFile(CpaPrim, TextUsedForRedo)
                If TextUsedForUndo = "" Then Return False 'no undo state if it does not save
            End If
            Return True
        End Function

        Public Overrides Function Undo(ByVal sender As Object) As Boolean
            Try
                SelSheet.SetActiveCell(ItsMe.Row, ItsMe.Column)
                SelSheet.Models.Selection.ClearSelection()
                SelSheet.AddSelection(ItsMe.Row, ItsMe.Column, ItsMe.RowCount, ItsMe.ColumnCount)
                ' The undo reselects the pasted area and then loads the saved file into the sheet,
                ' with no locked-column filtering.
                SheetFileHelpers.LoadSheetFromFile(SelSheet, TextUsedForUndo)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Overrides Function ToString() As String
            Return StringTable.ReadString(1451074) & CmdString
        End Function
    End Class

    ''' <summary>
    ''' Undo Command for a fill of several columns in the Spreadsheet
    ''' </summary>
    ''' <remarks></remarks>
    Friend NotInheritable Class FillUndoAction
        Inherits UndoAction

        ''' <summary>
        ''' Both arrays are sized Count+1 and used from index 1, so element 0 stays empty.
        ''' </summary>
        Private TextUsedForUndo() As String
        Private ItemCoord() As CellRange
        Private FillData As AppEnums.FillSettings
        Private DoneFlag As Boolean

        Friend Sub New(ByVal Data As AppEnums.FillSettings)
            FillData = Data
        End Sub

        Public Overrides Function PerformUndoAction(ByVal sender As Object) As Boolean
            ' On the first run SaveUndoState grows the sheet and exports every target column; if
            ' any export fails, nothing is filled.
            If SaveUndoState() Then
                AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = True
                AppHost.ActiveDataFactory.GetActiveForm().Sheet.SetActiveCell(ItemCoord(1).Row, ItemCoord(1).Column)
                FilterEvaluator.EnsureActiveRowVisible()
                AppHost.ActiveDataFactory.GetActiveForm().Sheet.Models.Selection.ClearSelection()
                Dim r, i As Integer
                For r = 1 To FillData.Count
                    Dim Itm As CellRange = ItemCoord(r)
                    ' Ranges with zero rows or columns are not selected, but they still take part
                    ' in the fill and the row-change pass.
                    If (Itm.RowCount > 0) And (Itm.ColumnCount > 0) Then
                        ProcDataHelpers.SelectSheetRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, Itm.Row, Itm.Column, Itm.RowCount, Itm.ColumnCount)
                    End If
                Next r
                AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = False
                ' GrdFrmLoadedFlag is False during the fill and set back to True afterwards.
                AppHost.Forms.GetSpreadFillDataForm().FillSpreadSheetData(FillData)

                AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = True
                ' The row-change pass runs only when grouping is enabled or columns are selected,
                ' and it stops after the first range for which TryApplyRowChanges returns True.
                If AppHost.ActiveDataFactory.GetActiveForm()._groupByDefinition.Enabled Or AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.HasSelection Then
                    For i = 1 To FillData.Count
                        ' The zero-based range is turned into 1-based inclusive bounds; Row=4,
                        ' RowCount=10 gives rows 5 to 14.
                        If FilterEvaluator.TryApplyRowChanges(ItemCoord(i).Row + 1, ItemCoord(i).Row + ItemCoord(i).RowCount, ItemCoord(i).Column + 1, ItemCoord(i).Column + ItemCoord(i).ColumnCount, False, True) Then Exit For
                    Next
                End If

                AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = False

                DoneFlag = True
                Return True
            Else
                Return False
            End If
        End Function

        Protected Overrides Function SaveUndoState() As Boolean
            If Not DoneFlag Then
                ' The sheet's row capacity is ensured up to FillData.Maximum before the ranges are
                ' checked for validity.
                AppHost.ActiveDataFactory.GetActiveForm().EnsureRowCapacity(FillData.Maximum, 1000)

                ' ReDim without Preserve clears both arrays, so every ItemCoord entry is Nothing
                ' at this point and is built new below.
                ReDim TextUsedForUndo(FillData.Count)
                ReDim ItemCoord(FillData.Count)

                For i As Integer = 1 To FillData.Count
                    If ItemCoord(i) Is Nothing Then
                        ' Each fill column becomes a one-column range starting at zero-based row
                        ' Minimum-1. For example, Minimum=5, Counts(2)=3 and Size=10 give row 4,
                        ' column 2, 10 rows.
                        ItemCoord(i) =
                New CellRange(FillData.Minimum - 1, FillData.Counts(i) - 1, FillData.Size, 1)
                    End If
                    If ItemCoord(i) IsNot Nothing Then
                        If ItemCoord(i).IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, False) Then 'this cspread call needs an ActiveSheet
                            ' Each range is exported to its own temp file, named with a fixed
                            ' prefix plus the column index.
                            TextUsedForUndo(i) = SheetFileHelpers.ExportRangeToTempFile(AppHost.ActiveDataFactory.GetActiveForm().Sheet, ItemCoord(i), StringTable.ReadString(1451117) & i)
                            If TextUsedForUndo(i) = "" Then Return False 'no undo state if one of it does not save
                        Else
                            ' An invalid range counts as a failed save, so the whole fill is
                            ' refused before anything is changed.
                            Return False 'no undo state if one of it does not save
                        End If
                    End If
                Next i
            End If
            Return True
        End Function

        ''' <summary>
        ''' Undo always works on the form's main Sheet and follows the selection steps of Perform,
        ''' then pastes each saved export back.
        ''' </summary>
        Public Overrides Function Undo(ByVal sender As Object) As Boolean
            AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = True
            AppHost.ActiveDataFactory.GetActiveForm().Sheet.SetActiveCell(ItemCoord(1).Row, ItemCoord(1).Column)
            FilterEvaluator.EnsureActiveRowVisible()
            AppHost.ActiveDataFactory.GetActiveForm().Sheet.Models.Selection.ClearSelection()
            Dim r As Integer
            For r = 1 To FillData.Count
                Dim Itm As CellRange = ItemCoord(r)
                If (Itm.RowCount > 0) And (Itm.ColumnCount > 0) Then
                    ProcDataHelpers.SelectSheetRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, Itm.Row, Itm.Column, Itm.RowCount, Itm.ColumnCount)
                End If
            Next r

            ''Restore the text back
            For r = 1 To FillData.Count
                If ItemCoord(r).IsValidRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, False) Then 'this cspread call needs an ActiveSheet
                    ' An empty saved text is skipped rather than pasted.
                    If TextUsedForUndo(r) <> "" Then
                        SheetFileHelpers.PasteTextToRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, ItemCoord(r), TextUsedForUndo(r), True)
                    End If
                Else
                    ' Stops at the first range that is no longer valid; ranges before it stay
                    ' restored, and the recalc flag is cleared before returning False.
                    AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = False
                    Return False
                End If
            Next r

            ' Unlike Perform, this row-change pass always runs, whatever the grouping or column
            ' selection, and it also stops at the first True.
            For r = 1 To FillData.Count
                If FilterEvaluator.TryApplyRowChanges(ItemCoord(r).Row + 1, ItemCoord(r).Row + ItemCoord(r).RowCount, ItemCoord(r).Column + 1, ItemCoord(r).Column + ItemCoord(r).ColumnCount, False, True) Then Exit For
            Next

            AppHost.ActiveDataFactory.GetActiveForm()._autoRecalcFlag = False
            Return True
        End Function

        Public Overrides Function ToString() As String
            Return StringTable.ReadString(459604)
        End Function
    End Class
End Namespace
