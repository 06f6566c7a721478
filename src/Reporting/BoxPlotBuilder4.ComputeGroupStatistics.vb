' Gathers numeric values for a two-group comparison by walking rows StartIndex to EndIndex and
' filing each non-missing value into group one or group two, along with its row number.
' ComputeGroupStatistics2 takes the two groups from two different variables, so one row can feed
' both groups. ComputeGroupStatistics takes a single variable and splits rows by the group code
' that CellClassifier assigns to each row. Both methods first reset the group stats and the t-test
' settings, then resize the four arrays to LastIndex. They leave N as the count and Mean as a
' running sum, not an average.
Imports ZENDEZO
Namespace Reporting
Partial Friend NotInheritable Class BoxPlotBuilder4


    Private Sub ComputeGroupStatistics2()

        StyleMapper.AppendLine(ReportPanel.RichTextBox_Notes, NoteTexts(89))
        ' Group one reads the variable at CurrentFactorIndex and group two reads the one at
        ' CurrentLevelIndex; both are read as numeric.
        CellValue.VarNo = PrimaryFactors(CurrentFactorIndex).Var.VarNo
        HeaderValue.VarNo = PrimaryFactors(CurrentLevelIndex).Var.VarNo
        CellValue.InternalType = Enums._InternalType.Numeric
        HeaderValue.InternalType = Enums._InternalType.Numeric
        HeaderLineTwo = ProcDataHelpers.GetVarDisplayName(PrimaryFactors(CurrentFactorIndex), ColumnOffset, 0)
        HeaderLineThree = ProcDataHelpers.GetVarDisplayName(PrimaryFactors(CurrentLevelIndex), ColumnOffset, 0)
        ResultLineOne = HeaderLineTwo
        ResultLineTwo = HeaderLineThree
        ' ReDim drops earlier contents; because N is incremented before each store, filled slots
        ' run from 1 to N and slot 0 stays unused.
        ReDim GroupOneData(LastIndex)
        ReDim GroupTwoData(LastIndex)
        ReDim GroupOneNames(LastIndex)
        ReDim GroupTwoNames(LastIndex)
        MultiGroupAnalysis.ResetMean(GroupOneStats)
        MultiGroupAnalysis.ResetMean(GroupTwoStats)
        MultiGroupAnalysis.ResetTwoMeansTTest(TTestSettings)

        For CurrentRow = StartIndex To EndIndex

            ' Every 1000th row (1000, 2000, ...) gives the user a chance to cancel and logs
            ' progress to the notes box.
            If ((CurrentRow Mod 1000) = 0) Then
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(ReportPanel.RichTextBox_Notes, "Row = " & CStr(CurrentRow))
            End If

            ' Rows rejected by the filter add to neither group.
            If FilterEvaluator.CanShowRow(CurrentRow, True) Then

                ''Group 1
                CellValue.Row = CurrentRow
                CurrentValue = ProcDataHelpers.GetSheetValue(CellValue)
                ' A missing cell is skipped for this group only, so the two counts can differ; a
                ' row missing only its second value raises GroupOneStats.N but not
                ' GroupTwoStats.N.
                If (Not CellValue.IsMissing) Then
                    GroupOneStats.N = GroupOneStats.N + 1
                    GroupOneData(GroupOneStats.N) = CurrentValue
                    GroupOneNames(GroupOneStats.N) = CurrentRow
                    ' Mean accumulates the sum of values here; this method never divides it by N.
                    GroupOneStats.Mean = GroupOneStats.Mean + CurrentValue
                End If

                'group 2
                HeaderValue.Row = CurrentRow
                CurrentValue = ProcDataHelpers.GetSheetValue(HeaderValue)
                If (Not HeaderValue.IsMissing) Then
                    GroupTwoStats.N = GroupTwoStats.N + 1
                    GroupTwoData(GroupTwoStats.N) = CurrentValue
                    GroupTwoNames(GroupTwoStats.N) = CurrentRow
                    GroupTwoStats.Mean = GroupTwoStats.Mean + CurrentValue
                End If

            End If

        Next CurrentRow
    End Sub


    Private Sub ComputeGroupStatistics()

        StyleMapper.AppendLine(ReportPanel.RichTextBox_Notes, NoteTexts(3))
        CellValue.VarNo = PrimaryFactors(CurrentFactorIndex).Var.VarNo
        CellValue.InternalType = Enums._InternalType.Numeric
        FactorSummary = ProcDataHelpers.GetVarDisplayName(PrimaryFactors(CurrentFactorIndex), ColumnOffset, 0)
        ReDim GroupOneData(LastIndex)
        ReDim GroupTwoData(LastIndex)
        ReDim GroupOneNames(LastIndex)
        ReDim GroupTwoNames(LastIndex)
        MultiGroupAnalysis.ResetMean(GroupOneStats)
        MultiGroupAnalysis.ResetMean(GroupTwoStats)
        MultiGroupAnalysis.ResetTwoMeansTTest(TTestSettings)

        HeaderLineOne = ProcDataHelpers.GetVarDisplayName(PrimaryFactors(CurrentFactorIndex), ColumnOffset, 0)
        ' The two group labels come from the same factor setup and differ only in the group code
        ' passed.
        HeaderLineTwo = CellClassifier.FormatFactorLabel(FirstGroupCode, BreakParams, Factors, FactorLevels, ColumnOffset, ValueIndex, False)
        HeaderLineThree = CellClassifier.FormatFactorLabel(SecondGroupCode, BreakParams, Factors, FactorLevels, ColumnOffset, ValueIndex, False)

        ' Each result label joins the variable name, a stored separator string and that group's
        ' formatted label.
        ResultLineOne = HeaderLineOne & StringTable.ReadString(950758) & HeaderLineTwo
        ResultLineTwo = HeaderLineOne & StringTable.ReadString(950758) & HeaderLineThree

        For CurrentRow = StartIndex To EndIndex

            If ((CurrentRow Mod 1000) = 0) Then
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(ReportPanel.RichTextBox_Notes, "Row = " & CStr(CurrentRow))
            End If

            If FilterEvaluator.CanShowRow(CurrentRow, True) Then

                ' The row's group code decides membership; a row whose code matches neither
                ' FirstGroupCode nor SecondGroupCode is left out of both groups.
                RowStatus = CellClassifier.ClassifyRowGroup(CurrentRow, BreakParams, Factors, FactorLevels)

                ''Group 1
                If RowStatus = FirstGroupCode Then
                    CellValue.Row = CurrentRow
                    CurrentValue = ProcDataHelpers.GetSheetValue(CellValue)
                    If (Not CellValue.IsMissing) Then
                        GroupOneStats.N = GroupOneStats.N + 1
                        GroupOneData(GroupOneStats.N) = CurrentValue
                        GroupOneNames(GroupOneStats.N) = CurrentRow
                        GroupOneStats.Mean = GroupOneStats.Mean + CurrentValue
                    End If
                End If

                'group 2
                If RowStatus = SecondGroupCode Then
                    ' Group two reads the same variable as group one; only the row's group code
                    ' differs.
                    CellValue.Row = CurrentRow
                    CurrentValue = ProcDataHelpers.GetSheetValue(CellValue)
                    If (Not CellValue.IsMissing) Then
                        GroupTwoStats.N = GroupTwoStats.N + 1
                        GroupTwoData(GroupTwoStats.N) = CurrentValue
                        GroupTwoNames(GroupTwoStats.N) = CurrentRow
                        GroupTwoStats.Mean = GroupTwoStats.Mean + CurrentValue
                    End If
                End If

            End If

        Next CurrentRow
    End Sub

End Class
End Namespace
