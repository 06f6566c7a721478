' Tracks which rows of the active form's column selection are marked (IsVisible) and spreads marks
' through each row's Order list, where Parent holds the count and Order(1..Parent) holds Index ids
' of other rows. ShowResults rebuilds those lists, sorts rows into kinds and flags rows that list
' themselves. RefreshAll runs ShowResults and then restyles every row. SetRangeSelection,
' FitRowHeights and TryRecordSelectionUndo mark Left rows and the rows that list them, and
' RefreshCellFormats then rebuilds each marked Left row and clears its mark. Rows are addressed
' both by 1-based position and by Index id, and FindIndexById converts an id to a position.
Namespace Reporting
Partial Module InputParser


    ''' <summary>
    ''' Marks, in DisplayOrder sequence, every Left row that lists an already-marked visible Left
    ''' row appearing earlier, so marks spread forward transitively. If A is marked and a later row
    ''' B lists A, B is marked; when the outer loop reaches B, a later row C listing B is marked
    ''' too. It then gathers the Index ids of all marked Left rows and, when there are any and the
    ''' sheet is not dirty, records them as one undo entry. Returns True when at least one id was
    ''' gathered.
    ''' </summary>
    Public Function TryRecordSelectionUndo() As Boolean
        Dim Edit_Arr_Cnt As Integer
        Dim EntryArr() As Integer
        Dim Fld_Num As Integer, Fld2_Num As Integer
        Dim Rep_Num As Integer, Rep2_Num As Integer
        Dim Var_Num As Integer, UndoEdit As SelectionUndoAction

        With AppHost.ActiveDataFactory.GetActiveForm()

            ' Sized to RowCount so ids can go in slots 1..RowCount; the array is filled from index
            ' 1 and slot 0 is never written.
            ReDim EntryArr(._columnSelection.RowCount)
            ._columnSelection.HasPendingSelection = False

            For Rep_Num = 1 To ._columnSelection.RowCount

                ' DisplayOrder maps a sequence number to a row position; the inner loop only looks
                ' at positions after Rep_Num in that sequence, so propagation runs forward only.
                Fld_Num = ._columnSelection.DisplayOrder(Rep_Num)

                If ._columnSelection.Rows(Fld_Num).Alignment = AppEnums.ColumnType.Left And ._columnSelection.Rows(Fld_Num).IsVisible Then

                    For Rep2_Num = Rep_Num + 1 To ._columnSelection.RowCount

                        Fld2_Num = ._columnSelection.DisplayOrder(Rep2_Num)

                        If ._columnSelection.Rows(Fld2_Num).Alignment = AppEnums.ColumnType.Left Then

                            ' Parent is the number of ids in this row's Order list, read from
                            ' index 1.
                            For Var_Num = 1 To ._columnSelection.Rows(Fld2_Num).Parent

                                If ._columnSelection.Rows(Fld2_Num).Order(Var_Num) = ._columnSelection.Rows(Fld_Num).Index Then

                                    SetItemSelected(True, ._columnSelection.Rows(Fld2_Num))

                                End If

                            Next

                        End If

                    Next

                End If

            Next

            ' This pass walks row positions directly rather than DisplayOrder, so ids are stored
            ' in row order.
            For Fld_Num = 1 To ._columnSelection.RowCount

                If ._columnSelection.Rows(Fld_Num).Alignment = AppEnums.ColumnType.Left And ._columnSelection.Rows(Fld_Num).IsVisible Then

                    Edit_Arr_Cnt = Edit_Arr_Cnt + 1
                    EntryArr(Edit_Arr_Cnt) = ._columnSelection.Rows(Fld_Num).Index

                End If

            Next

            ' Trims the array to the counted entries; with none it keeps only slot 0 and nothing
            ' is recorded.
            ReDim Preserve EntryArr(Edit_Arr_Cnt)

            If Edit_Arr_Cnt > 0 Then

                If Not AppHost.ActiveDataFactory.GetActiveForm()._sheetDirtyFlag Then

                    UndoEdit = New SelectionUndoAction(EntryArr, Edit_Arr_Cnt)
                    ' Inserted at Count - 1, just ahead of the last entry already in the undo
                    ' list, rather than appended.
                    AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.UndoManager.UndoList.Insert(AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.UndoManager.UndoList.Count - 1, UndoEdit)

                End If

            End If

        End With

        Return (Edit_Arr_Cnt > 0)

    End Function

    ''' <summary>
    ''' Takes an Index id, not a position, and returns True only when a row with that id exists and
    ''' its Alignment is Left; FindIndexById yields 0 for an unknown id, which fails the &gt; 0
    ''' check.
    ''' </summary>
    Public Function IsGroupRow(ByVal Fld_Num As Integer) As Boolean

        Dim Ent_Num As Integer

        Ent_Num = FindIndexById(Fld_Num)

        If Ent_Num > 0 Then

            If AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.Rows(Ent_Num).Alignment = AppEnums.ColumnType.Left Then
                Return True
            End If

        End If

        Return False

    End Function

    ''' <summary>
    ''' For each id from Beg_Fld_Num to End_Fld_Num, marks the Left row with that id together with
    ''' the Left rows its Order list names. For an id that is not a Left row, it instead marks every
    ''' row whose Order list contains it. Without Deselect_Flag all marks are cleared first and, if
    ''' anything was marked, RefreshCellFormats is called with Beg_Rep_Num..End_Rep_Num. With
    ''' Deselect_Flag existing marks are kept and each newly marked row is restyled at once through
    ''' SetItemSelected. Returns whether any row was marked.
    ''' </summary>
    Public Function SetRangeSelection(ByVal Beg_Rep_Num As Integer, ByVal End_Rep_Num As Integer, ByVal Beg_Fld_Num As Integer, ByVal End_Fld_Num As Integer, ByVal Deselect_Flag As Boolean) As Boolean

        Dim Rep_Num As Integer, Fld_Num As Integer, Rep2_Num As Integer, Fld2_Num As Integer, Rep3_Num As Integer
        Dim Active_Fld_Found As Boolean

        With AppHost.ActiveDataFactory.GetActiveForm()

            If Not Deselect_Flag Then

                For Rep_Num = 1 To ._columnSelection.RowCount

                    SetItemSelected(False, ._columnSelection.Rows(Rep_Num))

                Next

            End If


            For Fld_Num = Beg_Fld_Num To End_Fld_Num

                If IsGroupRow(Fld_Num) Then

                    Rep_Num = FindIndexById(Fld_Num)

                    SetItemSelected(True, ._columnSelection.Rows(Rep_Num), Deselect_Flag)
                    Active_Fld_Found = True

                    For Rep2_Num = 1 To ._columnSelection.Rows(Rep_Num).Parent
                        Fld2_Num = ._columnSelection.Rows(Rep_Num).Order(Rep2_Num)
                        ' Rep3_Num is 0 for an unknown id, but it is only used after IsGroupRow
                        ' has confirmed the id exists.
                        Rep3_Num = FindIndexById(Fld2_Num)
                        If IsGroupRow(Fld2_Num) Then
                            SetItemSelected(True, ._columnSelection.Rows(Rep3_Num), Deselect_Flag)
                            Active_Fld_Found = True
                        End If

                    Next

                Else

                    For Rep_Num = 1 To ._columnSelection.RowCount

                        For Rep2_Num = 1 To ._columnSelection.Rows(Rep_Num).Parent

                            If ._columnSelection.Rows(Rep_Num).Order(Rep2_Num) = Fld_Num Then

                                SetItemSelected(True, ._columnSelection.Rows(Rep_Num), Deselect_Flag)
                                Active_Fld_Found = True
                                ' Exit For leaves only the scan of this row's list, so a row is
                                ' marked once per id while the outer loop still checks every other
                                ' row.
                                Exit For

                            End If

                        Next

                    Next

                End If

            Next

            If Active_Fld_Found And Not Deselect_Flag Then
                Dim MoveRowTo As Integer = RefreshCellFormats(Beg_Rep_Num, End_Rep_Num)
            End If

        End With

        Return Active_Fld_Found

    End Function

    ''' <summary>
    ''' For each Left row with an empty Order list (Parent = 0), finds the last filled sheet row in
    ''' that row's column, searching up to Max_Ent_Cnt rows, and compares it with End_Ent_Cnt. Past
    ''' that limit the excess cells are cleared, or the row is only marked in deselect mode; short
    ''' of it the row is marked. Rows listing it are marked as well. The result is CInt of a
    ''' Boolean, so it is -1 when the flag was set and 0 otherwise.
    ''' </summary>
    Public Function FitRowHeights(ByVal Beg_Fld_Num As Integer, ByVal End_Fld_Num As Integer, ByVal Deselect_Flag As Boolean) As Integer

        Dim Rep_Num As Integer, Rep2_Num As Integer, Max_Ent_Cnt As Integer, End_Ent_Cnt As Integer
        Dim End_Ent_Flag As Boolean
        Dim Fld_Num As Integer, Fld2_Num As Integer
        Dim SaveGrdFrmLoadedFlag As Boolean

        With AppHost.ActiveDataFactory.GetActiveForm()

            Max_Ent_Cnt = ProcDataHelpers.GetNonEmptyRowCount()
            End_Ent_Cnt = ProcDataHelpers.GetMaxUnlockedColumnValue()

            SaveGrdFrmLoadedFlag = AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag
            ' GrdFrmLoadedFlag is held False for the whole pass and put back at the end.
            AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = False

            If Not Deselect_Flag Then

                For Rep_Num = 1 To ._columnSelection.RowCount

                    SetItemSelected(False, ._columnSelection.Rows(Rep_Num))

                Next

            End If

            For Fld_Num = 1 To ._columnSelection.RowCount

                If ._columnSelection.Rows(Fld_Num).Parent = 0 AndAlso ._columnSelection.Rows(Fld_Num).Alignment = AppEnums.ColumnType.Left Then

                    ' The row's Index serves as the sheet column here; ClearSheetRange below
                    ' receives Index - 1 as its column.
                    Rep_Num = ProcDataHelpers.FindLastFilledRow(._columnSelection.Rows(Fld_Num).Index, Max_Ent_Cnt)

                    ' Example: with End_Ent_Cnt = 10 and the last filled row at 12, cells from row
                    ' 10 for 12 - 10 + 1 = 3 rows in that one column are cleared; a last filled
                    ' row of 8 marks the row instead, and exactly 10 does neither.
                    If Rep_Num > End_Ent_Cnt Then

                        If Not Deselect_Flag Then

                            Dim Grd As ZENDEZO.GrdFrm = AppHost.ActiveDataFactory.GetActiveForm()
                            Dim View As FarPoint.Win.Spread.SheetView = Grd.Sheet

                            ProcDataHelpers.ClearSheetRange(View, End_Ent_Cnt, ._columnSelection.Rows(Fld_Num).Index - 1, Rep_Num - End_Ent_Cnt + 1, 1, True)
                            ' The view is assigned back to the form's Sheet after the clear.
                            Grd.Sheet = View

                        Else

                            SetItemSelected(True, ._columnSelection.Rows(Fld_Num), Deselect_Flag)

                        End If

                    ElseIf Rep_Num < End_Ent_Cnt Then

                        SetItemSelected(True, ._columnSelection.Rows(Fld_Num), Deselect_Flag)
                        End_Ent_Flag = True

                    End If

                    ' Independent of the comparison above, every row whose Order list names this
                    ' row's Index is marked and sets the flag.
                    For Rep2_Num = 1 To ._columnSelection.RowCount

                        For Fld2_Num = 1 To ._columnSelection.Rows(Rep2_Num).Parent

                            If ._columnSelection.Rows(Rep2_Num).Order(Fld2_Num) = ._columnSelection.Rows(Fld_Num).Index Then

                                SetItemSelected(True, ._columnSelection.Rows(Rep2_Num), Deselect_Flag)
                                End_Ent_Flag = True

                            End If

                        Next

                    Next

                End If

            Next

        End With

        If End_Ent_Flag And Not Deselect_Flag Then

            ' Rep_Num still holds the last filled row found for the last qualifying row in the
            ' loop, so the refresh range starts just after it.
            Dim MoveRowTo As Integer = RefreshCellFormats(Rep_Num + 1, End_Ent_Cnt)

        End If

        AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = SaveGrdFrmLoadedFlag

        Return CInt(End_Ent_Flag)

    End Function

    ''' <summary>
    ''' Sets the row's mark (IsVisible) to Sel_Flag; only with Deselect_Flag is ApplyEntryStyle also
    ''' run on the row, its result discarded.
    ''' </summary>
    Public Sub SetItemSelected(ByVal Sel_Flag As Boolean, ByRef Row As AppEnums.ColumnGroupInfo, Optional ByVal Deselect_Flag As Boolean = False)

        Row.IsVisible = Sel_Flag

        If Deselect_Flag Then
            Dim Sel_Result As Boolean = ApplyEntryStyle(Row)
        End If

    End Sub

    ''' <summary>
    ''' Walks rows in DisplayOrder and, for each marked Left row, reads its settings under
    ''' SettingKey.Six and has a new CellLayoutBuilder execute on the row's Index with its Transform
    ''' and the given range. It then resumes the preview layout and clears and restyles the row.
    ''' Because each processed row loses its mark, a second call finds nothing left to rebuild for
    ''' those rows.
    ''' </summary>
    Public Function RefreshCellFormats(ByVal Beg_Rep_Num As Integer, ByVal End_Rep_Num As Integer) As Integer

        Dim Move_To_Row As Integer
        Dim Rep_Num As Integer, Rep2_Num As Integer
        Dim Prv_Val As Integer
        Dim BRRow As CellLayoutBuilder
        Dim VarInfo As AppEnums.VarInfoType
        Dim Fld_Num As Integer, Fld2_Num As Integer

        With AppHost.ActiveDataFactory.GetActiveForm()

            If ._columnSelection.RowCount > 0 Then

                Dim SaveGrdFrmLoadedFlag As Boolean = AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag

                For Rep_Num = 1 To ._columnSelection.RowCount

                    ' Set False on every pass and restored once after the loop.
                    AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = False

                    Fld_Num = ._columnSelection.DisplayOrder(Rep_Num)

                    If ._columnSelection.Rows(Fld_Num).IsVisible And ._columnSelection.Rows(Fld_Num).Alignment = AppEnums.ColumnType.Left Then

                        BRRow = New CellLayoutBuilder()
                        ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Six, ._columnSelection.Rows(Fld_Num).Index, VarInfo)

                        ' A nonzero range drops to 0,0 when any id in the row's Order list belongs
                        ' to a row with nonzero Width; since the parameters themselves are
                        ' overwritten, the reset also holds for every later row in this call.
                        If Beg_Rep_Num <> 0 Or End_Rep_Num <> 0 Then

                            For Fld2_Num = 1 To ._columnSelection.Rows(Fld_Num).Parent

                                For Rep2_Num = 1 To ._columnSelection.RowCount

                                    If ._columnSelection.Rows(Rep2_Num).Width <> 0 AndAlso ._columnSelection.Rows(Rep2_Num).Index = ._columnSelection.Rows(Fld_Num).Order(Fld2_Num) Then

                                        Beg_Rep_Num = 0
                                        End_Rep_Num = 0
                                        Exit For

                                    End If

                                Next

                                ' Once the range is reset no further id can change it, so the scan
                                ' of the list stops.
                                If Beg_Rep_Num = 0 And End_Rep_Num = 0 Then Exit For

                            Next

                        End If

                        BRRow.ExecuteCommand(._columnSelection.Rows(Fld_Num).Index, VarInfo.Transform, Beg_Rep_Num, End_Rep_Num, Prv_Val, False, False)
                        AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.ResumeLayout()
                        SetItemSelected(False, ._columnSelection.Rows(Fld_Num), True)

                    End If

                Next

                AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = SaveGrdFrmLoadedFlag

            End If

        End With

        Return Move_To_Row

    End Function

    ''' <summary>
    ''' Rebuilds each row's Order list and sorts rows into kinds: rows neither Right nor Center
    ''' become Left and get fresh lists. A Left row whose list contains its own Index becomes
    ''' Justify and is recorded as a self-reference; rows still Left set HasVariableRows, and Right
    ''' rows set HasCalcRows. Every row ends with IsSelected True. A warning is shown only when a
    ''' self-referencing row was not yet IsSelected, the form is neither dirty nor loading, and no
    ''' check is pending.
    ''' </summary>
    Public Sub ShowResults()

        Dim SelFlds() As Integer
        ' One slot per row plus slot 0; self-referencing ids are stored from slot 1.
        ReDim SelFlds(AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.RowCount)
        Dim SelFlds_Cnt As Integer = 0
        Dim Fld_Num As Integer, S As String, TmpGrdFrmLoadedFlag As Boolean, Var_Cnt As Integer
        Dim Flds_Str As String

        For Fld_Num = 1 To AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.RowCount

            With AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.Rows(Fld_Num)

                ' Clearing Parent and Order first means Right and Center rows end with an empty
                ' list and other rows hold only what CollectDependencies returns, read back below
                ' as count and list.
                .Parent = 0
                ReDim .Order(0)

                S = ""

                ' Justify rows from a previous call also pass this test, so they are reset to Left
                ' and checked again each time.
                If .Alignment <> AppEnums.ColumnType.Right And .Alignment <> AppEnums.ColumnType.Center Then

                    .Alignment = AppEnums.ColumnType.Left
                    CollectDependencies(.Index, .Parent, .Order)

                    For Var_Cnt = 1 To .Parent

                        If .Order(Var_Cnt) = .Index Then

                            .Alignment = AppEnums.ColumnType.Justify
                            AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.HasSelfReferences = True

                            SelFlds_Cnt = SelFlds_Cnt + 1
                            SelFlds(SelFlds_Cnt) = .Index

                            ' IsSelected is set True for every row at the end of each call, so
                            ' this fires only for a row seen for the first time.
                            If Not .IsSelected Then
                                TmpGrdFrmLoadedFlag = True
                            End If

                        End If

                        S = S & .Order(Var_Cnt) & StringTable.ReadString(50523)

                    Next

                    If .Alignment = AppEnums.ColumnType.Left Then
                        AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.HasVariableRows = True
                    End If

                ElseIf .Alignment = AppEnums.ColumnType.Right Then

                    AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.HasCalcRows = True

                End If

                .IsSelected = True

            End With

        Next

        If Not AppHost.ActiveDataFactory.GetActiveForm()._sheetDirtyFlag And Not AppHost.ActiveDataFactory.GetActiveForm()._dataLoadingFlag Then

            If TmpGrdFrmLoadedFlag Then

                If AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.HasSelfReferences And Not AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.IsCheckPending Then

                    If SelFlds_Cnt > 1 Then

                        ' Example: ids 7, 2, 5 are sorted to 2, 5, 7 and joined as 2, separator,
                        ' 5, separator, closing piece, 7; with exactly two ids a single joining
                        ' piece sits between them.
                        ArraySorter.SortLateBoundArray(SelFlds_Cnt, SelFlds)

                        If SelFlds_Cnt = 2 Then
                            Flds_Str = SelFlds(1) & StringTable.ReadString(457931) & SelFlds(2)
                        Else
                            For Fld_Num = 1 To SelFlds_Cnt - 1
                                Flds_Str = Flds_Str & SelFlds(Fld_Num) & StringTable.ReadString(193492)
                            Next
                            Flds_Str = Flds_Str & StringTable.ReadString(1421789) & SelFlds(SelFlds_Cnt)
                        End If

                        S = StringTable.ReadString(1421798) & Flds_Str
                        S = S & StringTable.ReadString(1421861)
                        S = S & StringTable.ReadString(1421972)
                        S = S & StringTable.ReadString(420610)
                        S = S & StringTable.ReadString(425796)

                    Else

                        ' With one id only SelFlds(1) is named, inside a different set of message
                        ' pieces.
                        S = StringTable.ReadString(1422079) & SelFlds(1)
                        S = S & StringTable.ReadString(1422138)
                        S = S & StringTable.ReadString(1422294)
                        S = S & StringTable.ReadString(1421972)
                        S = S & StringTable.ReadString(420610)
                        S = S & StringTable.ReadString(1422454)

                    End If

                    Dim DlgResult As DialogResult = MessageBox.Show(S, StringTable.ReadString(1422567), MessageBoxButtons.OK, MessageBoxIcon.Stop)

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Returns the 1-based position of the first row whose Index equals the id; when none matches
    ''' the function ends without Return and yields the Integer default 0.
    ''' </summary>
    Public Function FindIndexById(ByVal Fld_Num As Integer) As Integer

        Dim Rep_Num As Integer

        With AppHost.ActiveDataFactory.GetActiveForm()

            For Rep_Num = 1 To ._columnSelection.RowCount

                If ._columnSelection.Rows(Rep_Num).Index = Fld_Num Then
                    Return Rep_Num
                End If

            Next

        End With

    End Function

    ''' <summary>
    ''' Clears the three row-kind flags so ShowResults can set them afresh, rebuilds lists and then
    ''' restyles every row with GrdFrmLoadedFlag held False. Liv_Flag becomes True if any
    ''' ApplyEntryStyle call returns True and drives SetSelectionState and UpdateButtonState; with
    ''' no rows it stays False. Finally the column renderers are applied and NeedsRefresh is
    ''' cleared.
    ''' </summary>
    Public Sub RefreshAll()

        Dim Fld_Num As Integer
        Dim Liv_Flag As Boolean, VarFound As Boolean, TmpGrdFrmLoadedFlag As Boolean

        With AppHost.ActiveDataFactory.GetActiveForm()

            ._columnSelection.HasSelfReferences = False
            ._columnSelection.HasCalcRows = False
            ._columnSelection.HasVariableRows = False

            If ._columnSelection.RowCount > 0 Then

                ShowResults()

                TmpGrdFrmLoadedFlag = AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag
                AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = False

                For Fld_Num = 1 To ._columnSelection.RowCount

                    VarFound = ApplyEntryStyle(._columnSelection.Rows(Fld_Num))
                    If VarFound Then Liv_Flag = True

                Next

                AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = TmpGrdFrmLoadedFlag

                RebuildIndexMap()

            End If

            SetSelectionState(Liv_Flag)
            UpdateButtonState(Liv_Flag)

            FilterEvaluator.ApplyColumnRenderers()

            ._columnSelection.NeedsRefresh = False

        End With

    End Sub

    Public Sub DoNothing()
    End Sub

End Module
End Namespace
