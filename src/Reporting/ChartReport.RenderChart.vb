' Writes blocks of report tables through AutoReportModule, each following one pattern: a switch
' check, then title, ruler justifications and header rows written once before the first row, then
' one appended row per item, then a keep-together layout. WriteRowsInBlocks samples Values up to
' Data.MaxLag. WriteLabeledRows lists SecondaryValues with Labels. RenderChart compares Observed,
' Expected and a Matrix column according to PlotMode. ComputeColumnStatistics writes
' NonlinearSolver.EvaluateObjective results into data cells instead. The methods communicate
' through shared class fields such as HeaderPending, LoopIndex, CurrentRow and ChartSettingsState
' rather than parameters.
Namespace Reporting

    Partial Friend NotInheritable Class ChartReport

        ''' <summary>
        ''' Samples indices 0 to Data.MaxLag with a step that widens as the index grows, so long
        ''' series give a shorter table; the last index is always written because the index is
        ''' clamped to Data.MaxLag.
        ''' </summary>
        Private Sub WriteRowsInBlocks()
            ' Nothing is written unless ShowLegend is exactly 1 and there is at least one index
            ' beyond 0.
            If ShowLegend <> 1 Or Data.MaxLag <= 0 Then
                Exit Sub
            End If
            HeaderPending = 0
            PlotCount = 1
            ' Starting at -1 with a step of 1 makes the first written index 0.
            LoopIndex = -1
            Do
                LoopIndex = LoopIndex + PlotCount
                ' Clamping keeps an overshooting step on Data.MaxLag, and the loop condition then
                ' ends the loop after that row.
                If LoopIndex > Data.MaxLag Then
                    LoopIndex = Data.MaxLag
                End If
                ' HeaderPending is reset at the start of each method and set after the header, so
                ' the header block is written only before the first row.
                If HeaderPending = 0 Then
                    ChartHelpers.PollForCancel()
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1144413), 0, ChartSettingsState)
                    AutoReportModule.ApplyRulerJustifications(Rulers(4), ChartSettingsState)
                    AutoReportModule.Invoke(StringTable.ReadString(834550), 0, StringTable.ReadString(1144494), 0, ChartSettingsState)
                    AutoReportModule.Invoke(StringTable.ReadString(132686), 0, StringTable.ReadString(37525) & Data.Caption & StringTable.ReadString(37224), 0, ChartSettingsState)
                    HeaderPending = 1
                End If
                AutoReportModule.AppendValues(LoopIndex, 0, Values(LoopIndex), ValuePrecision, ChartSettingsState, "", 0)
                ' The step is chosen after the row is written, so it applies to the next index:
                ' indices 0 to 5 go by 1, then 10, 15 to 50 by 5, 60 to 100 by 10, 120 to 200 by
                ' 20, then 250, 300 and onward by 50.
                If LoopIndex >= 5 Then
                    PlotCount = 5
                End If
                If LoopIndex >= 50 Then
                    PlotCount = 10
                End If
                If LoopIndex >= 100 Then
                    PlotCount = 20
                End If
                If LoopIndex >= 200 Then
                    PlotCount = 50
                End If
            Loop While LoopIndex < Data.MaxLag
            AutoReportModule.ApplyKeepTogetherLayout(ChartSettingsState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

        ''' <summary>
        ''' Writes one row per index 0 to Data.Level, pairing each SecondaryValues entry with its
        ''' label, and only when Data.Repeats is exactly 1.
        ''' </summary>
        Private Sub WriteLabeledRows()
            If Data.Repeats <> 1 Then
                Exit Sub
            End If
            HeaderPending = 0
            For LoopIndex = 0 To Data.Level
                If HeaderPending = 0 Then
                    ChartHelpers.PollForCancel()
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1144531), 0, ChartSettingsState)
                    AutoReportModule.ApplyRulerJustifications(Rulers(4), ChartSettingsState)
                    AutoReportModule.Invoke(StringTable.ReadString(1144608), 0, StringTable.ReadString(825901), 0, ChartSettingsState)
                    AutoReportModule.Invoke(StringTable.ReadString(834490), 0, StringTable.ReadString(1144615), 0, StringTable.ReadString(1144644), 0, ChartSettingsState)
                    HeaderPending = 1
                End If
                ' Labels and SecondaryValues must both hold at least Data.Level + 1 entries, since
                ' the loop reads index 0 through Data.Level inclusive.
                AutoReportModule.AppendValues(LoopIndex, 0, SecondaryValues(LoopIndex), ValuePrecision, StringTable.ReadString(984754) & Labels(LoopIndex), 0, ChartSettingsState, "", 0)
            Next
            ' LabelPrefix is emptied after being added as bottom info, so a later call starts with
            ' an empty prefix.
            AutoReportModule.AddBottomInfo1Parts(LabelPrefix, 0, ChartSettingsState, 0)
            LabelPrefix = ""
            AutoReportModule.ApplyKeepTogetherLayout(ChartSettingsState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

        ''' <summary>
        ''' For each row from 1 to Data.Kind, evaluates the objective to fill MinimumValue and
        ''' MaximumValue, then writes them into the columns numbered Level and TotalCount, and the
        ''' share Max/(Min+Max) into column Height; a column number of 0 or less skips that output,
        ''' and nothing runs unless Width is positive.
        ''' </summary>
        Private Sub ComputeColumnStatistics()
            If Width > 0 Then
                For CurrentRow = 1 To Data.Kind
                    ' Cancellation is polled every 100 rows rather than on each row.
                    If CurrentRow Mod 100 = 0 Then
                        ChartHelpers.PollForCancel()
                    End If
                    NonlinearSolver.EvaluateObjective(1, CurrentRow, Data, Matrix, MaximumValue, MinimumValue)
                    If Level > 0 Then
                        ' The target row is the absolute value of Data.Indices, so a negative
                        ' index writes to the same row as its positive counterpart.
                        ProcDataHelpers.WriteDoubleCell(MinimumValue, Math.Abs(Data.Indices(CurrentRow)), Level)
                    End If
                    If TotalCount > 0 Then
                        ProcDataHelpers.WriteDoubleCell(MaximumValue, Math.Abs(Data.Indices(CurrentRow)), TotalCount)
                    End If
                    If Height > 0 Then
                        ' A blank cell is written when either bound equals the -1.7E+308 marker or
                        ' when their sum is zero, which would divide by zero; otherwise, for
                        ' example, Min 3 and Max 1 give 0.25.
                        If MinimumValue = -1.7E+308 Or MaximumValue = -1.7E+308 OrElse MinimumValue + MaximumValue = 0 Then
                            ProcDataHelpers.WriteCellText("", Math.Abs(Data.Indices(CurrentRow)), Height)
                        Else
                            ProcDataHelpers.WriteDoubleCell(MaximumValue / (MinimumValue + MaximumValue), Math.Abs(Data.Indices(CurrentRow)), Height)
                        End If
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Writes one row per item from 1 to Data.Kind for the current PlotMode, skipping the table
        ''' when that mode's include switch is 0; values other than 0, 1 and 2 pass the check and
        ''' render like mode 1 under the Case Else title.
        ''' </summary>
        Private Sub RenderChart()
            Select Case PlotMode
                Case 0
                    If IncludeBase = 0 Then
                        Exit Sub
                    End If
                Case 1
                    If IncludePrimary = 0 Then
                        Exit Sub
                    End If
                Case 2
                    If IncludeSecondary = 0 Then
                        Exit Sub
                    End If
            End Select
            HeaderPending = 0
            IterationCount = 0
            For CurrentRow = 1 To Data.Kind
                IterationCount = IterationCount + 1
                If HeaderPending = 0 Then
                    HeaderPending = 1
                    ChartHelpers.PollForCancel()
                    Select Case PlotMode
                        Case 0
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(838018), 0, ChartSettingsState)
                        Case 1
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1144659), 0, ChartSettingsState)
                        Case Else
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1144708), 0, ChartSettingsState)
                    End Select
                    AutoReportModule.ApplyRulerJustifications(Rulers(2), ChartSettingsState)
                    ' Mode 2 uses a two-column header, while other modes use six columns that
                    ' match RowValues(1) to RowValues(6) below.
                    If PlotMode = 2 Then
                        AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(567592), 0, ChartSettingsState)
                        AutoReportModule.Invoke(StringTable.ReadString(834490), 0, TargetName, 0, ChartSettingsState)
                    Else
                        AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(830486), 0, StringTable.ReadString(567592), 0, StringTable.ReadString(1144781), 0, StringTable.ReadString(1144814), 0, StringTable.ReadString(830375), 0, ChartSettingsState)
                        AutoReportModule.Invoke(StringTable.ReadString(834490), 0, TargetName, 0, TargetName, 0, StringTable.ReadString(1144847), 0, StringTable.ReadString(1144868), 0, StringTable.ReadString(1144883), 0, ChartSettingsState)
                    End If
                End If
                ' Reallocating each row clears slots 5 and 6, so when no ratio is computed those
                ' cells are empty instead of holding an earlier row's values; slot 0 is unused.
                ReDim RowValues(6)
                RowValues(1) = Math.Abs(Data.Indices(CurrentRow))
                If PlotMode = 2 Then
                    ' Mode 2 lists only rows that have an observed value but whose expected value
                    ' is the -1.7E+308 marker.
                    If Expected(CurrentRow) = -1.7E+308 And Observed(CurrentRow) <> -1.7E+308 Then
                        RowValues(2) = ListSamples.FormatNumberValue(Observed(CurrentRow), NumberFormat)
                        AutoReportModule.AppendValues(RowValues(1), 0, RowValues(2), ValuePrecision, ChartSettingsState, "", 0)
                    End If
                Else
                    RowValues(2) = ListSamples.FormatNumberValue(Matrix(Data.Dimension, CurrentRow), NumberFormat)
                    RowValues(3) = ListSamples.FormatNumberValue(Observed(CurrentRow), NumberFormat)
                    RowValues(4) = ListSamples.FormatNumberValue(Expected(CurrentRow), NumberFormat)
                    ' The ratio needs both values present and a nonzero entry in matrix column
                    ' Data.Dimension; for example, Observed 110 against 100 gives a ratio of 1.1
                    ' and a deviation of 10.
                    If Expected(CurrentRow) <> -1.7E+308 And Observed(CurrentRow) <> -1.7E+308 And Matrix(Data.Dimension, CurrentRow) <> 0 Then
                        AdjustedRatio = Observed(CurrentRow) / Matrix(Data.Dimension, CurrentRow)
                        RowValues(5) = ListSamples.FormatNumberValue(AdjustedRatio, PercentFormat)
                        RowValues(6) = ListSamples.FormatNumberValue(Math.Abs(AdjustedRatio - 1) * 100, PercentFormat)
                        ' Mode 0 lists every row with a ratio; other modes list only rows whose
                        ' deviation exceeds Tolerance, so with Tolerance 5 a deviation of 10 is
                        ' listed and 3 is not.
                        If Math.Abs(AdjustedRatio - 1) * 100 > Tolerance Or PlotMode = 0 Then
                            ChangeFlag = 1
                        Else
                            ChangeFlag = 0
                        End If
                    Else
                        ' Rows without a ratio are listed only in mode 0, with empty ratio and
                        ' deviation cells.
                        If PlotMode = 0 Then
                            ChangeFlag = 1
                        Else
                            ChangeFlag = 0
                        End If
                        AdjustedRatio = -1.7E+308
                    End If
                    If ChangeFlag = 1 Then
                        AutoReportModule.AppendValues(RowValues(1), 0, RowValues(2), ValuePrecision, RowValues(3), ValuePrecision, RowValues(4), ValuePrecision, RowValues(5), ValuePrecision, RowValues(6), ValuePrecision, ChartSettingsState, "", 0)
                    End If
                End If
            Next
            AutoReportModule.ApplyKeepTogetherLayout(ChartSettingsState, MatrixPrintHelpers.Defaults.Left, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

    End Class

End Namespace
