' Turns the stored SelectionSpec text into picks in two list boxes, turns those picks back into
' SelectionSpec, and handles per-variable value text, focusing, removing and clearing.
' PopulateLists parses SelectionSpec into 1-based positions in ItemKeys (bounded by ColumnTotal);
' when IsInitialized it adds the keys to SecondaryListBox, otherwise it selects one item in
' SelectionListBox and records it in LastDisplayedItem. BuildResult reads those same two sources
' back as zero-based column numbers. _entryCount, _entryIndexes and _columnHeaders, filled while
' parsing, decide which spec builder BuildResult calls. Both methods hold _isAddingVars True while
' they work.
Imports FarPoint.Win.Spread
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class VarSelFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column references in the spec may be numbers or column names; a name is resolved against
    ''' ColumnNames, and either way it ends up as a position in ItemKeys, where 1 is the first
    ''' column.
    ''' </summary>
    Private Sub PopulateLists()
        Dim SpecEntries(0) As String
        Dim RangeEnds(0) As String
        Dim I As Integer
        Dim J As Integer
        Dim K As Integer
        Dim L As Integer
        Dim SelectionString As String
        Dim FilterString As String
        Dim B As Integer
        Dim E As Integer
        _isAddingVars = True
        Cursor.Current = Cursors.WaitCursor
        'Parse the String.
        FilterString = Trim(SelectionSpec)
        If FilterString <> "" Then
            ' A spec whose first and last characters are the two string-table delimiters is left
            ' unparsed, so neither list box is touched.
            If Not (Strings.Left(FilterString, 1) = StringTable.ReadString(424612) And Strings.Right(FilterString, 1) = StringTable.ReadString(279562)) Then
                ' Entries carrying this token also carry a header; the chain of rewrites below
                ' runs in a fixed order, so later replacements see the output of earlier ones
                ' before the text is split.
                If InStr(FilterString, StringTable.ReadString(37525)) > 0 Then
                    FilterString = ListSamples.ReplaceUntilStable(FilterString, StringTable.ReadString(121311), StringTable.ReadString(50523))
                    FilterString = ListSamples.ReplaceUntilStable(FilterString, StringTable.ReadString(49839), StringTable.ReadString(37525))
                    FilterString = ListSamples.ReplaceUntilStable(FilterString, StringTable.ReadString(493421), StringTable.ReadString(244243))
                    FilterString = ListSamples.ReplaceUntilStable(FilterString, StringTable.ReadString(437982), StringTable.ReadString(244243))
                    FilterString = ListSamples.ReplaceUntilStable(FilterString, StringTable.ReadString(493426), StringTable.ReadString(295317))
                    FilterString = ListSamples.ReplaceUntilStable(FilterString, StringTable.ReadString(493431), StringTable.ReadString(295317))
                    FilterString = SeriesModule.RemoveDelimitedSection(FilterString, StringTable.ReadString(50523), StringTable.ReadString(37525), StringTable.ReadString(37224))
                    FilterString = SeriesModule.ReplaceDelimitedSection(FilterString, StringTable.ReadString(37484), StringTable.ReadString(493436), StringTable.ReadString(37525), StringTable.ReadString(37224))
                    FilterString = SeriesModule.ReplaceDelimitedSection(FilterString, StringTable.ReadString(78222), StringTable.ReadString(493436), StringTable.ReadString(37525), StringTable.ReadString(37224))
                    FilterString = SeriesModule.ReplaceDelimitedSection(FilterString, Values.SecondaryText, StringTable.ReadString(493436), StringTable.ReadString(37525), StringTable.ReadString(37224))
                    FilterString = SeriesModule.ReplaceDelimitedSection(FilterString, Values.PrimaryText, StringTable.ReadString(493436), StringTable.ReadString(37525), StringTable.ReadString(37224))
                    FilterString = Replace(FilterString, StringTable.ReadString(37484), Values.PrimaryText)
                    FilterString = Replace(FilterString, StringTable.ReadString(78222), Values.PrimaryText)
                    FilterString = ListSamples.ReplaceUntilStable(FilterString, StringTable.ReadString(493436), Values.SecondaryText)
                    If InStr(FilterString, Values.PrimaryText) > 0 Then
                        I = SeriesModule.SplitByAnyChar(FilterString, Values.PrimaryText, SpecEntries)
                    Else
                        I = SeriesModule.SplitOnSpaces(FilterString, SpecEntries)
                    End If
                    ReDim _entryIndexes(I)
                    ReDim _columnHeaders(I)
                    _entryCount = 0
                    For J = 1 To I
                        ' Text before the token is the column reference; entries without the token
                        ' are not mapped, yet still go through the range loop below.
                        K = InStr(SpecEntries(J), StringTable.ReadString(37525))
                        If K > 0 Then
                            SelectionString = Strings.Left(SpecEntries(J), K - 1)
                            _entryCount = _entryCount + 1
                            If IsNumeric(SelectionString) Then
                                _entryIndexes(_entryCount) = CInt(SelectionString)
                            Else
                                ' The index is seeded with ColumnTotal and passed to
                                ' FindTrimmedIndexOf with the upper-cased name; adding 1 makes the
                                ' result a 1-based position like the numeric case.
                                _entryIndexes(_entryCount) = ColumnTotal
                                SeriesModule.FindTrimmedIndexOf(ColumnNames, _entryIndexes(_entryCount), UCase(SelectionString))
                                _entryIndexes(_entryCount) += 1
                            End If
                            ' Right takes Length - K + 1 characters, so the header starts at
                            ' position K and keeps the token itself.
                            _columnHeaders(_entryCount) = Strings.Right(SpecEntries(J), SpecEntries(J).Length - K + 1)
                            ' Only the column part is kept, so the range parsing below never sees
                            ' the header.
                            SpecEntries(J) = SelectionString
                        End If
                    Next J
                Else
                    ' With no header token, _entryCount is reset to 0, which later makes
                    ' BuildResult use the plain range builder.
                    FilterString = Replace(FilterString, StringTable.ReadString(37484), Values.PrimaryText)
                    FilterString = Replace(FilterString, StringTable.ReadString(78222), Values.PrimaryText)
                    I = SeriesModule.NormalizeAndSplit(FilterString, SpecEntries)
                    _entryCount = 0
                End If
                ' Redrawing is suspended while many items may be added; EndUpdate after the loop
                ' resumes it, and Exit For below still reaches it.
                SecondaryListBox.BeginUpdate()
                SelectionListBox.BeginUpdate()
                For L = 1 To I
                    FilterString = Trim(SpecEntries(L))
                    If FilterString <> "" Then
                        ' One part is a single column, two parts are a range B to E; any other
                        ' count sets both to 0, which fails the B >= 1 check and adds nothing.
                        J = SeriesModule.SplitByAnyChar(FilterString, StringTable.ReadString(493439), RangeEnds)
                        Select Case J
                            Case 1
                                If IsNumeric(RangeEnds(1)) Then
                                    B = CInt(RangeEnds(1))
                                Else
                                    B = ColumnTotal
                                    SeriesModule.FindTrimmedIndexOf(ColumnNames, B, UCase(RangeEnds(1)))
                                    B = B + 1
                                End If
                                E = 0
                            Case 2
                                If IsNumeric(RangeEnds(1)) Then
                                    B = CInt(RangeEnds(1))
                                Else
                                    B = ColumnTotal
                                    SeriesModule.FindTrimmedIndexOf(ColumnNames, B, UCase(RangeEnds(1)))
                                    B = B + 1
                                End If
                                If IsNumeric(RangeEnds(2)) Then
                                    E = CInt(RangeEnds(2))
                                Else
                                    E = ColumnTotal
                                    SeriesModule.FindTrimmedIndexOf(ColumnNames, E, UCase(RangeEnds(2)))
                                    E = E + 1
                                End If
                            Case Else
                                B = 0
                                E = 0
                        End Select
                        ' A range whose two ends match is treated as a single column.
                        If B = E Then
                            E = 0
                        End If
                        If IsInitialized Then
                            With SecondaryListBox
                                If B >= 1 And B <= ColumnTotal Then
                                    ' The range is expanded only when B < E and E is within
                                    ' ColumnTotal, so "5" to "8" adds keys 5, 6, 7 and 8, while
                                    ' "8" to "5" adds only key 8.
                                    If B < E And E <= ColumnTotal Then
                                        For K = B To E
                                            .Items.Add(ItemKeys(K))
                                        Next K
                                    Else
                                        .Items.Add(ItemKeys(B))
                                    End If
                                End If
                            End With
                        Else
                            ' Only the first non-empty entry is used here; its key is selected,
                            ' and an out-of-range column clears LastDisplayedItem instead.
                            With SelectionListBox
                                If B >= 1 And B <= ColumnTotal Then
                                    LastDisplayedItem = ItemKeys(B)
                                    .SelectedItems.Add(LastDisplayedItem)
                                Else
                                    LastDisplayedItem = ""
                                End If
                                Exit For
                            End With
                        End If
                    End If
                Next L
                SecondaryListBox.EndUpdate()
                SelectionListBox.EndUpdate()
            End If
        End If
        Cursor.Current = Cursors.Default
        _isAddingVars = False
    End Sub

    ''' <summary>
    ''' IndexOf finds each key's position in ItemKeys and subtracting 1 gives a zero-based column,
    ''' so a key stored at ItemKeys(5) becomes column 4.
    ''' </summary>
    Private Sub BuildResult()
        Dim NumSel As Integer
        Dim I As Integer
        Dim ColumnNumbers(0) As Integer
        _isAddingVars = True
        If _isPreviewOpen Then
            _isCancelled = True
        End If
        Dim ListItem As String
        If IsInitialized Then
            NumSel = SecondaryListBox.Items.Count
            ' ReDim to NumSel gives NumSel + 1 slots, filled from 0 upward; an empty list leaves
            ' NumSel at 0.
            ReDim ColumnNumbers(NumSel)
            For Each ListItem In SecondaryListBox.Items
                ColumnNumbers(I) = Array.IndexOf(ItemKeys, ListItem) - 1
                I = I + 1
            Next
        Else
            ' With nothing recorded, NumSel stays 0 and ColumnNumbers keeps its single slot.
            If LastDisplayedItem <> "" Then
                NumSel = 1
                ReDim ColumnNumbers(NumSel)
                ColumnNumbers(0) = Array.IndexOf(ItemKeys, LastDisplayedItem) - 1
            End If
        End If
        ' _entryCount from PopulateLists picks the builder; the last argument is True only when at
        ' most 1000 columns are selected and ShowZeroValues is on.
        If _entryCount = 0 Then
            SelectionSpec = ListSamples.BuildRangeText(NumSel, CleanNames, ColumnNumbers,
          _allowCheckAll, NumSel <= 1000 AndAlso GlobalSettings.ShowZeroValues)
        Else
            SelectionSpec = ListSamples.BuildMappedRangeText(NumSel, CleanNames, ColumnNumbers, _allowCheckAll, _entryCount, _entryIndexes, _columnHeaders, NumSel <= 1000 AndAlso GlobalSettings.ShowZeroValues)
        End If
        _isAddingVars = False
    End Sub

    ''' <summary>
    ''' Text depends on _filterOptions: a label, a cell value cut to 30 characters and prefixed when
    ''' not empty, or the joined filter conditions for this variable; any other option gives an
    ''' empty string.
    ''' </summary>
    Private Function GetValueText(ByVal Index As Integer) As String
        Select Case _filterOptions
            Case AppEnums.SettingKey.One
                Return ProcDataHelpers.GetLabelText(Index)
            Case AppEnums.SettingKey.Six
                Dim tempStr As String
                tempStr = ChartHelpers.TruncateWithEllipsis(CStr(ProcDataHelpers.GetActiveCellValue(AppEnums.SettingKey.Six, Index)), 30)
                If tempStr <> "" Then
                    tempStr = StringTable.ReadString(243395) & tempStr
                End If
                Return tempStr
            Case AppEnums.SettingKey.Nine
                Dim Ans As String
                Dim Txt As String
                Ans = ""
                If _isPreviewOpen Then
                    Dim K As Integer
                    ' Conditions are numbered from 1; list-type conditions and conditions on other
                    ' variables add nothing, and each kept text is prefixed with SecondaryText.
                    For K = 1 To _filterType.NumConditions
                        If _filterType.Conditions(K).ConditionType <> AppEnums.ConditionKind.List Then
                            If ProcDataHelpers.FindVariableIndex(_filterType.Conditions(K).VarName) = Index Then
                                Txt = FilterEvaluator.BuildConditionText(_filterType.Conditions(K), AppEnums.EncodingChoice.Ascii)
                                If Txt <> "" Then
                                    Ans = Ans & Values.SecondaryText & Txt
                                End If
                            End If
                        End If
                    Next K
                End If
                If Ans <> "" Then
                    ' Dropping the first character removes the start of the leading SecondaryText;
                    ' truncation to 30 characters happens only after all texts are joined.
                    Ans = Ans.Remove(0, 1)
                    Ans = ChartHelpers.TruncateWithEllipsis(Ans, 30)
                End If
                Return Ans
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Adds the picks in Mixed mode, scrolls the list so the selected item is on top, then scrolls
    ''' to the first selected column: centred for one selection, left-aligned for several.
    ''' </summary>
    Private Sub FocusSelected()
        AddSelectedItems(AddMode.Mixed)
        Dim ColIndex As Integer
        With SecondaryListBox
            If _isFiltering Then
                RecalculatePaging(False)
            End If
            SelectionListBox.Refresh()
            .TopIndex = .SelectedIndex
            ' Pending window messages are processed before focus moves to the list and it is
            ' redrawn.
            Application.DoEvents()
            .Focus()
            .Refresh()
            If .SelectedItems.Count > 0 Then
                ColIndex = Array.IndexOf(ItemKeys, .SelectedItems(0)) - 1
                If .SelectedItems.Count = 1 Then
                    ScrollToColumn(ColIndex, HorizontalPosition.Center)
                Else
                    ScrollToColumn(ColIndex, HorizontalPosition.Left)
                End If
            End If
        End With
    End Sub

    Private Sub RemoveSelected()
        Dim Index As Integer
        Dim MyIndex As Integer
        With SecondaryListBox
            IsDisabled = True
            Me.Cursor = Cursors.WaitCursor
            .BeginUpdate()
            If .SelectedItems.Count > 0 Then
                ' The first selected index is saved before removal so selection can return to the
                ' same position afterwards.
                Index = .SelectedIndices(0)
            End If
            ' Each pass removes SelectedItems(0), which shrinks the collection until it is empty.
            Do While .SelectedItems.Count > 0
                .Items.Remove(.SelectedItems(0))
            Loop
            If _isFiltering Then
                ' SelectionListBox's scroll position is kept across RefreshVarList.
                MyIndex = SelectionListBox.TopIndex
                RefreshVarList(True)
                SelectionListBox.TopIndex = MyIndex
            End If
            IsDisabled = False
            Me.Cursor = Cursors.WaitCursor
            If Not _showSelectedOnly Then
                ' An empty list disables the navigation buttons and moves focus to
                ' SelectionListBox.
                If .Items.Count = 0 Then
                    Me.NextButton.Enabled = False
                    Me.CancelButton.Enabled = False
                    Me.HelpButton.Enabled = False
                    Me.ResetButton.Enabled = False
                    Me.BackButton.Enabled = False
                    Dim boolTemp As Boolean
                    boolTemp = SelectionListBox.Focus()
                Else
                    ' Removing items 3 and 4 from ten leaves eight, so index 3 is reselected;
                    ' removing items 8 and 9 leaves eight, so index 3's fallback is item 7, the
                    ' last one.
                    If Index <= .Items.Count - 1 Then
                        .SelectedIndex = Index
                    Else
                        .SelectedIndex = .Items.Count - 1
                    End If
                    Me.NextButton.Enabled = True
                End If
            End If
            .EndUpdate()
        End With
        ' Filtering, paging, button layout and states are recomputed after the removal whether or
        ' not the list became empty.
        FilterItems(GlobalSettings.UseThousandSeparator, _canRedo, _canUndo, _isFiltering)
        If _isFiltering Then
            RecalculatePaging(False)
        End If
        UpdateButtonLayout()
        UpdateButtonStates()
        SelectionListBox.Refresh()

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' After emptying SecondaryListBox, the variable list and buttons are refreshed unless
    ''' _showSelectedOnly is set, and the view scrolls to SelectionListBox's top item, or to column
    ''' 0 when that list is empty.
    ''' </summary>
    Private Sub ClearList()
        With SecondaryListBox
            .Items.Clear()
        End With
        If Not _showSelectedOnly Then
            If _isFiltering Then
                RefreshVarList(True)
            End If
            UpdateButtonLayout()
            UpdateButtonStates()
            With SelectionListBox
                .Refresh()
                If .Items.Count > 0 Then
                    Me.ScrollToColumn(.TopIndex, HorizontalPosition.Left)
                Else
                    ScrollToColumn(0, HorizontalPosition.Left)
                End If
            End With
        End If
    End Sub
End Class
End Namespace
