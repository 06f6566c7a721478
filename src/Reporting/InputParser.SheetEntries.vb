' Keeps the active form's list of column entries (_columnSelection.Rows, used from index 1 to
' RowCount) in step with the sheet, and styles the sheet columns they refer to. ParseEntry builds
' an entry from a column's text with CellLayoutBuilder, then replaces, appends or removes it
' through FindIndexById, AddEntry and RemoveEntryAt. RefreshEntries re-parses every entry, and the
' two shift routines renumber entries when columns are inserted or deleted. These routines raise
' the ParsePending and RefreshPending flags, and ProcessPendingUpdates acts on them in that order.
' All state is reached through AppHost.ActiveDataFactory.GetActiveForm(), so every call works on
' whichever form is active at that moment.
Imports FarPoint.Win.Spread, FarPoint.Win.Spread.Model, FarPoint.Win.Spread.CellType

Namespace Reporting
Partial Module InputParser
    Function ClassifyLeadingChar(ByRef s As String) As String
        Dim S1 As String
        Dim s2 As String
        ' Only the first character is classified. The branches are tested in order and the first
        ' match wins, so the two-character test and the search of S1 only apply when the earlier
        ' comparisons fail.
        s2 = Left(s, 1)

        S1 = GlobalSettings.PrinterName + StringTable.ReadString(1109859)
        If s2 = StringTable.ReadString(517849) Then
            ClassifyLeadingChar = StringTable.ReadString(306729)
            Exit Function
        ElseIf s2 = StringTable.ReadString(295317) And Mid(s, 2, 1) = StringTable.ReadString(517849) Then
            ClassifyLeadingChar = StringTable.ReadString(306729)
            Exit Function
        ElseIf InStr(S1, s2, CompareMethod.Binary) > 0 Then
            ClassifyLeadingChar = StringTable.ReadString(193410)
            Exit Function
        ElseIf s2 = StringTable.ReadString(388185) Then
            ClassifyLeadingChar = StringTable.ReadString(306717)
            Exit Function
        ElseIf s2 = StringTable.ReadString(37224) Then
            ClassifyLeadingChar = StringTable.ReadString(37224)
            Exit Function
        ElseIf s2 = Values.PrimaryText Then
            ClassifyLeadingChar = Values.PrimaryText
            Exit Function
        Else
            ClassifyLeadingChar = StringTable.ReadString(517306)
            Exit Function
        End If

    End Function
    Function ParseEntry(ByVal col As Integer, ByVal varname As String, ByVal regular As Boolean, ByVal updatevalue As Boolean) As Boolean
        Dim v As AppEnums.ColumnGroupInfo

        v.Index = col

        ' An empty name means the column's text was removed. That branch deletes the entry instead
        ' of building one.
        If varname <> "" Then
            ' Check to see if it is already entered
            '
            If Left(varname, 1) <> StringTable.ReadString(201028) Then
                '
                ' Not a New variable, see if it is already in the list
                '
                Dim nfv As New CellLayoutBuilder
                Dim err As Integer
                ' ExecuteCommand reports failure through err, which is passed ByRef. A nonzero
                ' value marks the entry as Right with no children.
                nfv.ExecuteCommand(col, varname, 0, 0, err, True, regular)
                If err = 0 Then
                    ' ColumnIndices is cut to IndexCount+1 slots (0..IndexCount) before sorting.
                    ' Level then equals the number of children, which ShiftReferencesForInsert and
                    ' ShiftReferencesForDelete read as Children(1..Level).
                    ReDim Preserve nfv.ColumnIndices(nfv.IndexCount)
                    ArraySorter.SortLateBoundArray(nfv.IndexCount, nfv.ColumnIndices)
                    v.Level = nfv.IndexCount
                    v.Children = nfv.ColumnIndices
                    v.Alignment = AppEnums.ColumnType.Left
                    v.Width = nfv.PageSize
                    SetItemSelected(updatevalue, v, False)
                Else
                    v.Alignment = AppEnums.ColumnType.Right
                    v.Level = 0
                    v.Width = 0
                    ReDim v.Children(0)
                End If
            Else
                v.Alignment = AppEnums.ColumnType.Center
                v.Level = 0
                v.Width = 0
                ReDim v.Children(0)
            End If
            v.IsLocked = False
            v.IsSelected = False
            Dim cfi As ZENDEZO.GrdFrm, fmidx As Integer
            cfi = AppHost.ActiveDataFactory.GetActiveForm()
            fmidx = FindIndexById(col)
            ' An existing entry for this column is overwritten in place, so RowCount does not
            ' change. RefreshEntries depends on this when it steps through rows.
            If fmidx > 0 Then
                cfi._columnSelection.Rows(fmidx) = CType(v.Clone, AppEnums.ColumnGroupInfo)
                cfi._columnSelection.CurrentRow = fmidx
            Else
                ' AddEntry puts the new entry at index RowCount, so CurrentRow is set to the new
                ' last row.
                AddEntry(v)

                cfi._columnSelection.CurrentRow = cfi._columnSelection.RowCount
            End If
        Else
            If Not AppHost.ActiveDataFactory.GetActiveForm()._dataLoadingFlag Then
                '
                '  This code is executed when a column has its variable stripped out of the
                '  formula.  Because of this we will update the formula column
                '
                Dim fidx As Integer
                fidx = FindIndexById(col)
                If fidx > 0 Then
                    RemoveEntryAt(fidx)
                    ApplyEntryStyle(v)
                End If
            End If
        End If
        ' Right marks a failed parse. Entries marked Left or Center return True.
        ParseEntry = v.Alignment <> AppEnums.ColumnType.Right

    End Function
    Sub ShiftReferencesForInsert(ByVal col As Integer, ByVal offset As Integer)
        '
        '   Loop through all the variables and adjust
        '
        If AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.RowCount > 0 Then
            Dim i, j As Integer
            For i = 1 To AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.RowCount
                With AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.Rows(i)
                    ' Columns at or after the insertion point move right. For example, inserting 2
                    ' columns at 5 turns an entry at column 7 into 9, while a child reference to
                    ' column 4 stays the same.
                    If .Index >= col Then .Index = .Index + offset
                    For j = 1 To .Level
                        If .Children(j) >= col Then .Children(j) = .Children(j) + offset
                    Next
                End With
            Next
            AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.RefreshPending = True
        End If
    End Sub
    Sub ShiftReferencesForDelete(ByVal col As Integer, ByVal offset As Integer)
        Dim i As Integer
        '
        '   Loop through all the variables and adjust
        '
        If AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.RowCount > 0 Then
            Dim j, k As Integer
            Dim MaxCol As Integer
            ' MaxCol is the last deleted column. Deleting 3 columns at 4 gives MaxCol = 6.
            MaxCol = col + offset - 1
COLOOP:
            ' The For bound is read only once, on entry. After RemoveEntryAt shrinks the list,
            ' GoTo restarts the loop so the bound is read again. It resumes at i+1, just after the
            ' last kept row, which is the slot the next entry was shifted into.
            For j = i + 1 To AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.RowCount
                With AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.Rows(j)
                    ' An entry whose own column was deleted is removed. With col=4 and offset=3,
                    ' entries at 4 to 6 go, and one at 8 becomes 5.
                    If (.Index >= col) And (.Index <= MaxCol) Then
                        RemoveEntryAt(j)
                        GoTo COLOOP
                    Else
                        i = j
                        If .Index >= col Then .Index = .Index - offset
                        For k = 1 To .Level
                            ' A child inside the deleted range cannot be renumbered. The list is
                            ' flagged for a re-parse, and that row's remaining children are left
                            ' unchanged.
                            If (.Children(k) >= col) And (.Children(k) <= MaxCol) Then
                                AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.ParsePending = True
                                Exit For
                            ElseIf .Children(k) > MaxCol Then
                                .Children(k) = .Children(k) - offset
                            End If
                        Next
                    End If
                End With
            Next
            AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.RefreshPending = True
        End If

    End Sub
    Sub RefreshEntries(ByVal StripOutVars As Boolean)
        ' Not binds tighter than Or. The pass runs when no data load is in progress, or whenever
        ' StripOutVars is True.
        If Not AppHost.ActiveDataFactory.GetActiveForm()._dataLoadingFlag Or StripOutVars Then
            Dim FmIdx, PrevCount As Integer
            With AppHost.ActiveDataFactory.GetActiveForm()
                FmIdx = 1
                Do While FmIdx <= ._columnSelection.RowCount
                    PrevCount = ._columnSelection.RowCount
                    ' Each entry is re-parsed from the current text of its column. The entry's
                    ' current Left status is passed as regular and its IsVisible as updatevalue.
                    If ParseEntry(._columnSelection.Rows(FmIdx).Index, CStr(ProcDataHelpers.GetActiveCellValue(AppEnums.SettingKey.Six, ._columnSelection.Rows(FmIdx).Index)), ._columnSelection.Rows(FmIdx).Alignment = AppEnums.ColumnType.Left, ._columnSelection.Rows(FmIdx).IsVisible) AndAlso ._columnSelection.LockEntries Then
                        If Not AppHost.ActiveDataFactory.GetActiveForm()._dataLoadingFlag Then
                            ._columnSelection.LockedEntryFound = True
                        End If
                    End If
                    ' A removed entry shifts the next one into this slot, so the index stays.
                    If ._columnSelection.RowCount = PrevCount Then FmIdx = FmIdx + 1
                Loop
                ' Clearing ParsePending after the pass stops ProcessPendingUpdates from re-parsing
                ' the same list again.
                ._columnSelection.IsSelected = True
                ._columnSelection.RefreshPending = True
                ._columnSelection.ParsePending = False
            End With
        End If
    End Sub
    Sub ProcessPendingUpdates()
        '
        '   Do the code needed to check the formulas
        '
        If AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.ParsePending Then RefreshEntries(False)
        If AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.RefreshPending Then RefreshAll()
    End Sub
    Function ApplyEntryStyle(ByVal v As AppEnums.ColumnGroupInfo) As Boolean
        Dim backcolor, forecolor As System.Drawing.Color     '   Column back, foreground color
        Dim rcolor, textcolor As System.Drawing.Color
        Dim newlocked As Boolean    ' Column locked status
        ' Only a Left entry gets a back color, a fore color and a locked column. For Center, Right
        ' and Justify, backcolor stays Color.Empty, so the column's back color is reset and the
        ' column is unlocked. Only Left with IsVisible set and LockEntries off returns True.
        Select Case v.Alignment
            Case AppEnums.ColumnType.Left
                If v.IsVisible And Not AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.LockEntries Then
                    ApplyEntryStyle = True
                    backcolor = Color.Snow
                Else
                    backcolor = Color.FromArgb(248, 250, 252)
                End If
                forecolor = Color.FromArgb(47, 79, 111)
                newlocked = True
            Case AppEnums.ColumnType.Center
                forecolor = Nothing
                rcolor = Color.Gray
            Case AppEnums.ColumnType.Right
                forecolor = Nothing
                rcolor = Color.Red
            Case AppEnums.ColumnType.Justify
                forecolor = Nothing
                rcolor = Color.Red
        End Select
        ' Entries hold 1-based column numbers and the sheets are 0-based, hence Index - 1. The row
        ' and column arguments are swapped between PreviewSheet and GetSheetView2().
        AppHost.ActiveDataFactory.GetActiveForm().PreviewSheet.Cells(6, v.Index - 1).ForeColor = rcolor
        AppHost.ActiveDataFactory.GetActiveForm().GetSheetView2().Cells(v.Index - 1, 6).ForeColor = rcolor
        AppHost.ActiveDataFactory.GetActiveForm().Sheet.ColumnHeader.Columns(v.Index - 1).ForeColor = textcolor
        ' An unassigned Color is Color.Empty, which equals Nothing. This is how the branch knows
        ' that no back color was chosen.
        If backcolor = Nothing Then
            AppHost.ActiveDataFactory.GetActiveForm().Sheet.Columns(v.Index - 1).ResetBackColor()
        Else
            AppHost.ActiveDataFactory.GetActiveForm().Sheet.Columns(v.Index - 1).BackColor = backcolor
        End If
        If forecolor = Nothing Then
            AppHost.ActiveDataFactory.GetActiveForm().Sheet.Columns(v.Index - 1).ResetForeColor()
        Else
            AppHost.ActiveDataFactory.GetActiveForm().Sheet.Columns(v.Index - 1).ForeColor = forecolor
        End If
        AppHost.ActiveDataFactory.GetActiveForm().Sheet.Columns(v.Index - 1).Locked = newlocked
    End Function
    Sub RemoveEntryAt(ByVal i As Integer)
        ' Move the variables down to remove the given index
        Dim j As Integer
        With AppHost.ActiveDataFactory.GetActiveForm()
            ' Each later entry is copied one slot down as a clone. Removing index 2 from 4 entries
            ' moves entries 3 and 4 into slots 2 and 3, and the array's upper bound drops to 3. i
            ' must lie between 1 and RowCount.
            For j = i To ._columnSelection.RowCount - 1
                ._columnSelection.Rows(j) = CType(._columnSelection.Rows(j + 1).Clone, AppEnums.ColumnGroupInfo)
            Next
            ._columnSelection.RowCount = ._columnSelection.RowCount - 1
            ReDim Preserve ._columnSelection.Rows(._columnSelection.RowCount)
        End With
    End Sub
    Sub AddEntry(ByVal v As AppEnums.ColumnGroupInfo)
        ' Add a formula to the list of formulas  and allocate
        ' space for it.
        With AppHost.ActiveDataFactory.GetActiveForm()
            ._columnSelection.RowCount = ._columnSelection.RowCount + 1
            ' The array's upper bound is kept equal to RowCount, and slot 0 is not used for
            ' entries.
            ReDim Preserve ._columnSelection.Rows(._columnSelection.RowCount)
            ._columnSelection.Rows(._columnSelection.RowCount) = CType(v.Clone, AppEnums.ColumnGroupInfo)
        End With
    End Sub
    Sub RebuildSheet()
        Dim fidx, c As Integer
        With AppHost.ActiveDataFactory.GetActiveForm()
            ' The row count is read once, and every Left column is cleared over rows 0 to c-1.
            ' RefreshCellFormats then runs a single time after all entries are done.
            c = ProcDataHelpers.GetNonEmptyRowCount()
            If ._columnSelection.RowCount > 0 Then
                For fidx = 1 To ._columnSelection.RowCount
                    SetItemSelected(True, ._columnSelection.Rows(fidx), False)
                    If ._columnSelection.Rows(fidx).Alignment = AppEnums.ColumnType.Left Then
                        ProcDataHelpers.ClearSheetRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, 0, ._columnSelection.Rows(fidx).Index - 1, c, 1, True)
                    End If
                Next
                RefreshCellFormats(0, 0)
            End If
        End With
    End Sub
    Sub ResetSheetIfNotEmpty()
        With AppHost.ActiveDataFactory.GetActiveForm()
            If ._columnSelection.RowCount > 0 Then
                RefreshCellFormats(0, 0)
            End If
        End With
    End Sub
    Sub UpdateRowEntry(ByVal VarColumn As Integer)
        Dim i As Integer
        Dim errcode As Integer
        Dim VariableDef As CellLayoutBuilder
        With AppHost.ActiveDataFactory.GetActiveForm()
            i = FindIndexById(VarColumn)
            If i > 0 Then
                ' Only successfully parsed (Left) entries are rebuilt. The column's cells are
                ' cleared before ExecuteCommand runs on the stored Transform text.
                If ._columnSelection.Rows(i).Alignment = AppEnums.ColumnType.Left Then
                    VariableDef = New CellLayoutBuilder
                    Dim variable As AppEnums.VarInfoType
                    Call ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Six, ._columnSelection.Rows(i).Index, variable)
                    ProcDataHelpers.ClearSheetRange(AppHost.ActiveDataFactory.GetActiveForm().Sheet, 0, ._columnSelection.Rows(i).Index - 1, ProcDataHelpers.GetNonEmptyRowCount(), 1, True)
                    VariableDef.ExecuteCommand(._columnSelection.Rows(i).Index, variable.Transform, 0, 0, errcode, False, False)
                    AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.ResumeLayout()
                    SetItemSelected(False, ._columnSelection.Rows(i), True)
                End If
            End If
        End With
    End Sub
End Module
End Namespace
