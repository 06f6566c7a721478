' Simulates how a two-group comparison of means could continue from the current look, then writes
' a boundary-crossing report for each selected scenario. The simulation runs first. It takes the
' observed samples in `_looks(look)`, tops each group up to its planned final size with normal
' draws, and stores one z statistic per scenario, remaining stage and replicate in `zStats`. The
' report pass then reads `zStats` stage by stage against the boundary sets of `_looks(look)` and
' writes header, rows, footer and layout into `Report`. Both passes share the same scenario skip
' rules, and the report pass also writes into `_looks(0)` and `_looks(look).BE`.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansSM

#Region "Code"

    ''' <summary>
    ''' Runs the simulation and then the report for one look. It only simulates and tabulates when
    ''' `look` is below `GroupCount`; otherwise it writes a short block per scenario with no table.
    ''' `rowCount` is reset for each scenario that is not skipped and counts its rows, so the caller
    ''' gets the row count of the last scenario processed. That is `GroupCount` in the table branch
    ''' and 1 in the final branch. If every scenario is skipped, the incoming value comes back
    ''' unchanged.
    ''' </summary>
    Private Sub ComputeBoundaryReport(look As Integer, ByRef rowCount As Integer)
        ' Per-replicate stop markers, indexed 1 to `_simulationCount`. A 1 means the replicate has
        ' already been counted as stopped at an earlier stage of the current scenario. They are
        ' only allocated when `_tailMode` is 0, and only that mode reads them.
        Dim stopFlags() As Integer
        Dim stopFlagsH() As Integer
        Dim stopFlagsFE() As Integer
        Dim stopFlagsFH() As Integer
        ' Per-stage hit counters for the efficacy (E), H, FE and FH boundary families. Each is
        ' reset to zero before the replicates of a future stage are scanned, so a count never
        ' carries over between stages.
        Dim countE, countH, countFE, countFH As Integer
        Dim total As Double
        Dim k1, k2, delSim, sim, obs1, obs2, stage, rep As Integer
        Dim footMark As String
        Dim j1, j2 As Integer
        Dim meanDiff, testDiff As Double
        Dim n1Prev, n1Final, n1Stage, n2Prev, n2Final, n2Stage As Integer
        Dim sd1, sd2, stdErr As Double
        ' Per-stage proportions indexed by absolute stage 1 to `GroupCount`. Entries for stages at
        ' or before `look` are never assigned and keep the zero that `ReDim` gives them.
        Dim propE(), propH(), propFE(), propFH() As Double
        ' Three indexes: scenario (1 = design, 2 = data), stage relative to the current look, and
        ' replicate. Relative stage 1 is absolute stage `look + 1`.
        Dim zStats(,,) As Double
        Dim variance, mean1 As Double
        Dim data1(), sim1() As Double
        Dim mean2 As Double
        Dim data2(), sim2() As Double
        Dim zValue As Double
        Dim tableCount As Integer
        Dim combos As Object
        Dim delReport, headerDone, stageRow As Integer
        Dim prefix As String
        Dim finalCount, delFinal, headerDoneFinal As Integer

        ' Simulation only makes sense while at least one planned stage remains after the current
        ' look. At the final look the method goes straight to the header-only branch further down.
        If look < GroupCount Then
            ' Planned cumulative sizes at the last stage are stored as doubles and rounded to
            ' whole observations. They set how long each simulated sample array must be.
            n1Final = SpecialFunctions.RoundToInteger(_looks(look).N1(GroupCount))
            n2Final = SpecialFunctions.RoundToInteger(_looks(look).N2(GroupCount))
            ' The number of observations actually seen so far in each group. These lead every
            ' simulated sample unchanged, so all replicates share the same observed prefix.
            n1Prev = CInt(_looks(look).M1.N)
            n2Prev = CInt(_looks(look).M2.N)
            ' The arrays are sized so indexes 1 to n are used and slot 0 stays empty. That matches
            ' the 1-based reads of `X1` and `X2` below and the 1-based loops that average the
            ' samples.
            ReDim data1(n1Prev)
            ReDim data2(n2Prev)
            For k1 = 1 To n1Prev
                data1(k1) = _looks(look).X1(k1)
            Next
            For k2 = 1 To n2Prev
                data2(k2) = _looks(look).X2(k2)
            Next
            ' Example: with `NumDels` = 2, `GroupCount` = 5, `look` = 2 and 10000 replicates, the
            ' second dimension covers relative stages 0 to 3. Only 1 to 3, the three remaining
            ' stages, are ever filled.
            ReDim zStats(_looks(0).NumDels, GroupCount - look, _simulationCount)
            ' Scenario 1 is skipped when `DelDesignFlag` is 0 and scenario 2 when `DelDataFlag` is
            ' 0. The report loop applies the same rules, so it only reads `zStats` slices that
            ' were filled here. A skipped scenario's slice stays all zero.
            For delSim = 1 To _looks(0).NumDels
                If delSim = 1 And _looks(0).DelDesignFlag = 0 Then
                    Continue For
                End If
                If delSim = 2 And _looks(0).DelDataFlag = 0 Then
                    Continue For
                End If
                ' Every replicate rebuilds both samples from scratch, so replicates are
                ' independent apart from the shared observed prefix.
                For rep = 1 To _simulationCount
                    ' Writes a progress line to the notes panel after each thousandth replicate.
                    ' The line reports the replicate number against `_simulationCount`.
                    If rep Mod 1000 = 0 Then
                        StyleMapper.AppendLine(PlotPanel.RichTextBox_Notes, StringTable.ReadString(1124510) & rep.ToString() & StringTable.ReadString(49839) & _simulationCount.ToString() & StringTable.ReadString(37224))
                    End If
                    ' The arrays are reallocated per replicate with length `n1Final` / `n2Final`,
                    ' so nothing from the previous replicate's draws can leak into a stage mean.
                    ReDim sim1(n1Final)
                    ReDim sim2(n2Final)
                    ' Copies the observed group-1 values into the front of the simulated sample.
                    For obs1 = 1 To n1Prev
                        sim1(obs1) = data1(obs1)
                    Next
                    ' The remaining group-1 slots, from `n1Prev + 1` to `n1Final`, get new draws.
                    ' Each value from `SampleNormal(1)` is scaled by `Sigma1(0)` and shifted by
                    ' the scenario mean. If `n1Prev` already reaches `n1Final`, this loop does not
                    ' run.
                    For obs1 = n1Prev + 1 To n1Final
                        ' For the data scenario (2) after at least one look, draws are centred on
                        ' the observed group mean. At look 0, and for any other scenario, they use
                        ' the mean stored in `_looks(0).Del(delSim)`.
                        If delSim = 2 Then
                            If look > 0 Then
                                sim1(obs1) = DistributionModule.SampleNormal(1) * _meanParams.Sigma1(0) + _looks(look).M1.Mean
                            Else
                                sim1(obs1) = DistributionModule.SampleNormal(1) * _meanParams.Sigma1(0) + _looks(0).Del(delSim).M1
                            End If
                        Else
                            sim1(obs1) = DistributionModule.SampleNormal(1) * _meanParams.Sigma1(0) + _looks(0).Del(delSim).M1
                        End If
                    Next
                    ' Group 2 follows exactly the same pattern as group 1, using `Sigma2(0)`,
                    ' `M2.Mean` and `Del(...).M2`.
                    For obs2 = 1 To n2Prev
                        sim2(obs2) = data2(obs2)
                    Next
                    For obs2 = n2Prev + 1 To n2Final
                        If delSim = 2 Then
                            If look > 0 Then
                                sim2(obs2) = DistributionModule.SampleNormal(1) * _meanParams.Sigma2(0) + _looks(look).M2.Mean
                            Else
                                sim2(obs2) = DistributionModule.SampleNormal(1) * _meanParams.Sigma2(0) + _looks(0).Del(delSim).M2
                            End If
                        Else
                            sim2(obs2) = DistributionModule.SampleNormal(1) * _meanParams.Sigma2(0) + _looks(0).Del(delSim).M2
                        End If
                    Next
                    ' Walks only the stages still ahead of the current look. The z statistic for
                    ' absolute stage `look + stage` is stored at relative index `stage`.
                    For stage = 1 To GroupCount - look
                        ' Cumulative planned sizes at that future stage, read from the current
                        ' look's plan and rounded. Because the observed values sit first in `sim1`
                        ' / `sim2`, each stage mean covers the observed data plus the earliest
                        ' simulated values.
                        n1Stage = SpecialFunctions.RoundToInteger(_looks(look).N1(look + stage))
                        n2Stage = SpecialFunctions.RoundToInteger(_looks(look).N2(look + stage))
                        mean1 = 0
                        ' The stage mean is a plain running sum over the first `n1Stage` values
                        ' divided by `n1Stage`. Later stages therefore reuse and extend the same
                        ' sample path instead of drawing afresh.
                        For j1 = 1 To n1Stage
                            mean1 += sim1(j1)
                        Next
                        mean1 /= n1Stage
                        mean2 = 0
                        For j2 = 1 To n2Stage
                            mean2 += sim2(j2)
                        Next
                        mean2 /= n2Stage
                        ' The standard deviations come from the fixed design parameters, not from
                        ' the simulated data, so the statistic is a known-variance z.
                        sd1 = _meanParams.Sigma1(0)
                        sd2 = _meanParams.Sigma2(0)
                        meanDiff = mean1 - mean2
                        ' When `AlternativeHypo` is 1 the margin `SM` is added to the difference;
                        ' any other value subtracts it. This sign has to agree with which boundary
                        ' side the report compares against.
                        Select Case _looks(0).AlternativeHypo
                            Case 1
                                testDiff = mean1 - mean2 + _looks(0).SM
                            Case Else
                                testDiff = mean1 - mean2 - _looks(0).SM
                        End Select
                        ' The standard error is only recomputed when both stage sizes are
                        ' positive. Otherwise `stdErr` keeps whatever value it last held.
                        If n1Stage > 0 And n2Stage > 0 Then
                            variance = sd1 * sd1 / n1Stage + sd2 * sd2 / n2Stage
                            stdErr = Math.Sqrt(Math.Abs(variance))
                        End If
                        ' Worked example: `Sigma1(0)` = `Sigma2(0)` = 10 and n1 = n2 = 50 give
                        ' variance 100/50 + 100/50 = 4 and standard error 2. With means differing
                        ' by 3, `SM` = 1 and `AlternativeHypo` = 2, `testDiff` is 2 and z is 1.
                        zValue = testDiff / stdErr
                        zStats(delSim, stage, rep) = zValue
                    Next
                Next
            Next
        End If

        ' The report table needs `zStats`, so it is only built in the same case where the
        ' simulation above has just run.
        If look < GroupCount Then
            ' Puts zero in the first slot of the current look's cumulative lower-spending series.
            ' This writes into shared state that persists after the call.
            _looks(look).BE.LoSpentCum(0) = 0
            ' The result of `CountCombinations` is held in `combos`, and `tableCount` is
            ' initialised here.
            combos = SpecialFunctions.CountCombinations(look, GroupCount - 1)
            tableCount = 0
            ' Repeats the scenario skip rules of the simulation, so each reported scenario reads a
            ' `zStats` slice that was actually filled.
            For delReport = 1 To _looks(0).NumDels
                If delReport = 1 And _looks(0).DelDesignFlag = 0 Then
                    Continue For
                End If
                If delReport = 2 And _looks(0).DelDataFlag = 0 Then
                    Continue For
                End If
                ' Clearing both markers makes the header block be written on the first stage row
                ' of every scenario.
                headerDone = 0
                rowCount = 0
                ' Fresh stop-flag arrays per scenario start every replicate as running. Without
                ' this, stops from the design scenario would suppress counts in the data scenario.
                If _tailMode = 0 Then
                    ReDim stopFlags(_simulationCount)
                    ReDim stopFlagsH(_simulationCount)
                    ReDim stopFlagsFE(_simulationCount)
                    ReDim stopFlagsFH(_simulationCount)
                End If
                ' The proportions are reallocated per scenario so values from the previous
                ' scenario cannot appear in past-stage rows.
                ReDim propE(GroupCount)
                ReDim propH(GroupCount)
                ReDim propFE(GroupCount)
                ReDim propFH(GroupCount)
                total = 0
                ' One row per planned stage, past and future. Past stages show observed
                ' information, and only future stages get simulated proportions.
                For stageRow = 1 To GroupCount
                    ' Both markers were cleared just above, so this block runs on the first stage
                    ' row of each scenario. After that `headerDone` keeps it from running again.
                    If rowCount = 0 Or headerDone = 0 Then
                        headerDone = 1
                        ' The title joins a fixed label with the current look's delta for this
                        ' scenario, formatted with the same pattern as the means below.
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(look).Del(delReport).Delta, StringTable.ReadString(181898)), 0, Report)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, ListSamples.FormatNumberValue(_simulationCount, 0), 0, Report, 3)
                        ' Records the random seed and whether it was generated, so the run can be
                        ' reproduced from the report.
                        AutoReportModule.AppendFormattedNumber(TextBuilder.FormatSeed(_randomSeed, _seedWasGenerated, StringTable.ReadString(532631)), 0, Report, 3)
                        ' The binding rules and design notes both come from `_looks(0)`, which
                        ' holds the design-wide settings used throughout this table.
                        PlotFrameLayout.AddBindingRules(_looks(0), Report)
                        PlotFrameLayout.WriteDesignNotes(_tailMode, _looks(0), Report)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Report, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, _looks(0).SM, 0, Report, 3)
                        ' For the data scenario after a look, the header shows the observed group
                        ' means and the current look's delta, formatted. Otherwise it shows the
                        ' unformatted means and delta stored for the scenario in `_looks(0)`. This
                        ' mirrors where the simulation centred its draws.
                        If delReport = 2 Then
                            If look > 0 Then
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785673), 0, ListSamples.FormatNumberValue(_looks(look).M1.Mean, StringTable.ReadString(181898)), 0, Report, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785680), 0, ListSamples.FormatNumberValue(_looks(look).M2.Mean, StringTable.ReadString(181898)), 0, Report, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, ListSamples.FormatNumberValue(_looks(look).Del(delReport).Delta, StringTable.ReadString(181898)), 0, Report, 3)
                            Else
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785673), 0, _looks(0).Del(delReport).M1, 0, Report, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785680), 0, _looks(0).Del(delReport).M2, 0, Report, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(delReport).Delta, 0, Report, 3)
                            End If
                        Else
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785673), 0, _looks(0).Del(delReport).M1, 0, Report, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785680), 0, _looks(0).Del(delReport).M2, 0, Report, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(delReport).Delta, 0, Report, 3)
                        End If
                        ' Both sigmas are the fixed values the z statistics were computed with, so
                        ' the header matches the simulation.
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1134820), 0, _meanParams.Sigma1(0), 0, Report, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1134827), 0, _meanParams.Sigma2(0), 0, Report, 3)
                        ' The column headings depend on the design type. Design 1 has one boundary
                        ' pair of columns, designs 2–4 and 7 have two pairs, and designs 5, 6, 8
                        ' and 9 have four pairs. This has to match the number of values passed to
                        ' the row writers below.
                        Select Case _looks(0).GSDesign
                            Case 1
                                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(905604), 0, Report)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Report)
                            ' Designs 2, 5 and 8 force `AlternativeHypo` to 2 inside `_looks(0)`.
                            ' The change persists beyond this call and decides which boundary
                            ' sides the rows below use.
                            Case 2, 3
                                If _looks(0).GSDesign = 2 Then
                                    _looks(0).AlternativeHypo = 2
                                End If
                                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124648), 0, "", 0, StringTable.ReadString(1124685), 0, Report)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Report)
                            Case 4
                                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, Report)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Report)
                            Case 5, 6
                                If _looks(0).GSDesign = 5 Then
                                    _looks(0).AlternativeHypo = 2
                                End If
                                ' In the four-boundary designs the two top headings swap places
                                ' with the test direction, so each heading stays above the
                                ' boundary family it describes.
                                If _looks(0).AlternativeHypo = 2 Then
                                    AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, Report)
                                Else
                                    AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, Report)
                                End If
                                AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, Report)
                                AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, Report)
                            Case 7
                                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, Report)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Report)
                            Case 8, 9
                                If _looks(0).GSDesign = 8 Then
                                    _looks(0).AlternativeHypo = 2
                                End If
                                If _looks(0).AlternativeHypo = 2 Then
                                    AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, Report)
                                Else
                                    AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, Report)
                                End If
                                AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, Report)
                                AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, Report)
                        End Select
                    End If
                    ' Counts every stage row written for this scenario. That is how the caller
                    ' learns the table length through the `ByRef` argument.
                    rowCount += 1
                    ' A marker string is chosen only when the current look, this row and
                    ' `CurrentIndex` all equal `GroupCount`; otherwise the mark is empty.
                    If look = GroupCount And stageRow = GroupCount And GroupCount = CurrentIndex Then
                        footMark = StringTable.ReadString(195739)
                    Else
                        footMark = ""
                    End If
                    ' A fresh 21-slot buffer per row means any cell not assigned below stays
                    ' `Nothing` instead of keeping the previous row's text.
                    ReDim RowBuffer(20)
                    With _looks(look)
                        ' Sample sizes of stages beyond the current look get the marker prefix,
                        ' which sets planned sizes apart from ones already reached.
                        If stageRow > look Then
                            prefix = StringTable.ReadString(195739)
                        Else
                            prefix = ""
                        End If
                        RowBuffer(0) = stageRow.ToString()
                        RowBuffer(1) = prefix & ListSamples.FormatNumberValue(.N1(stageRow), CountFormat)
                        RowBuffer(2) = prefix & ListSamples.FormatNumberValue(.N2(stageRow), CountFormat)
                        ' The observed z appears only for stages already reached. The sentinel
                        ' check is on the current look's `Z`, while the value shown is the one
                        ' stored at look `stageRow`. When the sentinel matches, the cell stays
                        ' `Nothing`.
                        If stageRow <= look Then
                            If .Z <> -1.7E+308 Then
                                RowBuffer(3) = ListSamples.FormatNumberValue(_looks(stageRow).Z, _versionText)
                            End If
                        Else
                            RowBuffer(3) = ""
                        End If
                    End With
                    ' Row construction mirrors the header choice. Each case fills the boundary
                    ' cells (even indexes from 4) and the proportion cells after them, then writes
                    ' as many values as that header declared.
                    Select Case _looks(0).GSDesign
                        Case 1
                            With _looks(look)
                                ' With `AlternativeHypo` = 2 the efficacy boundary is the upper
                                ' one and a crossing means z above it. Otherwise the lower
                                ' boundary is used and a crossing means z below it. Each boundary
                                ' value passes through `TenToMissing` before being formatted with
                                ' `_fillPattern`.
                                If _looks(0).AlternativeHypo = 2 Then
                                    RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(stageRow)), _fillPattern)
                                    ' Proportions are only computed for stages after the current
                                    ' look. `stageRow - look` turns the absolute stage into the
                                    ' `zStats` index; for example `look` = 2 and `stageRow` = 3
                                    ' read relative stage 1.
                                    If stageRow > look Then
                                        countE = 0
                                        ' With `_tailMode` 1, every replicate is tested at every
                                        ' stage regardless of earlier crossings. Each row is then
                                        ' the chance of being beyond the boundary at that stage
                                        ' alone, and rows need not add up.
                                        If _tailMode = 1 Then
                                            For sim = 1 To _simulationCount
                                                If zStats(delReport, stageRow - look, sim) > .BE.HiBndZ(stageRow) Then
                                                    countE += 1
                                                End If
                                            Next
                                        Else
                                            ' In any other tail mode, a replicate counts only the
                                            ' first time it crosses and is then flagged. Example:
                                            ' a replicate above the boundary at stages 3 and 4
                                            ' adds to stage 3 only.
                                            For sim = 1 To _simulationCount
                                                If stopFlags(sim) = 0 Then
                                                    If zStats(delReport, stageRow - look, sim) > .BE.HiBndZ(stageRow) Then
                                                        countE += 1
                                                        stopFlags(sim) = 1
                                                    End If
                                                End If
                                            Next
                                        End If
                                        ' The denominator is all replicates, not just those still
                                        ' running, which is what lets the sequential rows add up.
                                        ' For example, 10000 replicates with 250 first crossings
                                        ' at this stage give 0.025. If _simulationCount is 0, the loops
                                        ' do not run and 0/0 yields NaN.
                                        propE(stageRow) = countE / _simulationCount
                                    End If
                                Else
                                    ' Lower-tail counterpart of the branch above: same counting
                                    ' rules, with the lower efficacy boundary and a strict
                                    ' less-than test.
                                    RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(stageRow)), _fillPattern)
                                    If stageRow > look Then
                                        countE = 0
                                        If _tailMode = 1 Then
                                            For sim = 1 To _simulationCount
                                                If zStats(delReport, stageRow - look, sim) < .BE.LoBndZ(stageRow) Then
                                                    countE += 1
                                                End If
                                            Next
                                        Else
                                            For sim = 1 To _simulationCount
                                                If stopFlags(sim) = 0 Then
                                                    If zStats(delReport, stageRow - look, sim) < .BE.LoBndZ(stageRow) Then
                                                        countE += 1
                                                        stopFlags(sim) = 1
                                                    End If
                                                End If
                                            Next
                                        End If
                                        propE(stageRow) = countE / _simulationCount
                                    End If
                                End If
                            End With
                            ' `FormatCell` receives the stage and look along with the proportion.
                            ' For stages at or before the look, the proportion it gets is the zero
                            ' left by `ReDim`.
                            RowBuffer(5) = FormatCell(stageRow, look, propE(stageRow), PropsFormat)
                            AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, Report, "", 0)
                        ' Two-boundary designs 2 and 3 pair the efficacy boundary with the `BH`
                        ' family on the opposite side. Design 2 has already forced the
                        ' upper-efficacy direction.
                        Case 2, 3
                            With _looks(look)
                                If _looks(0).GSDesign = 2 Then
                                    _looks(0).AlternativeHypo = 2
                                End If
                                If _looks(0).AlternativeHypo = 2 Then
                                    RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(stageRow)), _fillPattern)
                                    RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(stageRow)), _fillPattern)
                                    If stageRow > look Then
                                        countE = 0
                                        countH = 0
                                        ' `ElseIf` makes the two counts exclusive within a stage:
                                        ' a replicate above the efficacy bound is not tested
                                        ' against the `BH` bound.
                                        If _tailMode = 1 Then
                                            For sim = 1 To _simulationCount
                                                If zStats(delReport, stageRow - look, sim) > .BE.HiBndZ(stageRow) Then
                                                    countE += 1
                                                ElseIf zStats(delReport, stageRow - look, sim) < .BH.LoBndZ(stageRow) Then
                                                    countH += 1
                                                End If
                                            Next
                                        Else
                                            ' Here the families have separate flag arrays. A
                                            ' replicate stopped for efficacy can still be counted
                                            ' once for `BH` at a later stage, and the reverse.
                                            For sim = 1 To _simulationCount
                                                If stopFlags(sim) = 0 Then
                                                    If zStats(delReport, stageRow - look, sim) > .BE.HiBndZ(stageRow) Then
                                                        countE += 1
                                                        stopFlags(sim) = 1
                                                    End If
                                                End If
                                                If stopFlagsH(sim) = 0 Then
                                                    If zStats(delReport, stageRow - look, sim) < .BH.LoBndZ(stageRow) Then
                                                        countH += 1
                                                        stopFlagsH(sim) = 1
                                                    End If
                                                End If
                                            Next
                                        End If
                                        propE(stageRow) = countE / _simulationCount
                                        propH(stageRow) = countH / _simulationCount
                                    End If
                                    RowBuffer(5) = FormatCell(stageRow, look, propE(stageRow), PropsFormat)
                                    RowBuffer(7) = FormatCell(stageRow, look, propH(stageRow), PropsFormat)
                                Else
                                    ' Mirror of the branch above for the other direction: efficacy
                                    ' below `BE.LoBndZ`, and `BH` above `BH.HiBndZ`.
                                    RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(stageRow)), _fillPattern)
                                    RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(stageRow)), _fillPattern)
                                    If stageRow > look Then
                                        countE = 0
                                        countH = 0
                                        If _tailMode = 1 Then
                                            For sim = 1 To _simulationCount
                                                If zStats(delReport, stageRow - look, sim) < .BE.LoBndZ(stageRow) Then
                                                    countE += 1
                                                ElseIf zStats(delReport, stageRow - look, sim) > .BH.HiBndZ(stageRow) Then
                                                    countH += 1
                                                End If
                                            Next
                                        Else
                                            For sim = 1 To _simulationCount
                                                If stopFlags(sim) = 0 Then
                                                    If zStats(delReport, stageRow - look, sim) < .BE.LoBndZ(stageRow) Then
                                                        countE += 1
                                                        stopFlags(sim) = 1
                                                    End If
                                                End If
                                                If stopFlagsH(sim) = 0 Then
                                                    If zStats(delReport, stageRow - look, sim) > .BH.HiBndZ(stageRow) Then
                                                        countH += 1
                                                        stopFlagsH(sim) = 1
                                                    End If
                                                End If
                                            Next
                                        End If
                                        propE(stageRow) = countE / _simulationCount
                                        propH(stageRow) = countH / _simulationCount
                                    End If
                                    RowBuffer(5) = FormatCell(stageRow, look, propE(stageRow), PropsFormat)
                                    RowBuffer(7) = FormatCell(stageRow, look, propH(stageRow), PropsFormat)
                                End If
                            End With
                            AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, Report, "", 0)
                        ' Designs 4 and 7 take identical paths, pairing efficacy with the `BFE`
                        ' boundary on the opposite side. Neither forces the direction.
                        Case 4
                            With _looks(look)
                                If _looks(0).AlternativeHypo = 2 Then
                                    RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(stageRow)), _fillPattern)
                                    RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(stageRow)), _fillPattern)
                                    If stageRow > look Then
                                        countE = 0
                                        countFE = 0
                                        ' In marginal mode the efficacy test wins: a replicate
                                        ' above `BE` at a stage is never also counted against
                                        ' `BFE` at that stage.
                                        If _tailMode = 1 Then
                                            For sim = 1 To _simulationCount
                                                If zStats(delReport, stageRow - look, sim) > .BE.HiBndZ(stageRow) Then
                                                    countE += 1
                                                ElseIf zStats(delReport, stageRow - look, sim) < .BFE.LoBndZ(stageRow) Then
                                                    countFE += 1
                                                End If
                                            Next
                                        Else
                                            ' In first-crossing mode the efficacy check runs first
                                            ' and sets the shared flag, so a replicate stopped for
                                            ' efficacy is out of the `BFE` count when `Binding` is
                                            ' 0.
                                            For sim = 1 To _simulationCount
                                                If stopFlags(sim) = 0 Then
                                                    If zStats(delReport, stageRow - look, sim) > .BE.HiBndZ(stageRow) Then
                                                        countE += 1
                                                        stopFlags(sim) = 1
                                                    End If
                                                End If
                                                ' When `BFE.Binding` is 0, crossing `BFE` stops the
                                                ' replicate like an efficacy crossing. Otherwise it
                                                ' is counted whenever z is beyond the bound, without
                                                ' checking or setting the flag. Example: z below
                                                ' `BFE.LoBndZ` at stage 2 and above `BE` at stage 3
                                                ' adds only to stage 2's `BFE` count when `Binding`
                                                ' is 0. With any other value it adds to both.
                                                If _looks(0).BFE.Binding = 0 Then
                                                    If stopFlags(sim) = 0 Then
                                                        If zStats(delReport, stageRow - look, sim) < .BFE.LoBndZ(stageRow) Then
                                                            countFE += 1
                                                            stopFlags(sim) = 1
                                                        End If
                                                    End If
                                                ElseIf zStats(delReport, stageRow - look, sim) < .BFE.LoBndZ(stageRow) Then
                                                    countFE += 1
                                                End If
                                            Next
                                        End If
                                        propE(stageRow) = countE / _simulationCount
                                        propFE(stageRow) = countFE / _simulationCount
                                    End If
                                    RowBuffer(5) = FormatCell(stageRow, look, propE(stageRow), PropsFormat)
                                    RowBuffer(7) = FormatCell(stageRow, look, propFE(stageRow), PropsFormat)
                                Else
                                    ' Other direction: efficacy is a crossing below `BE.LoBndZ`,
                                    ' and `BFE` is a crossing above `BFE.HiBndZ`. The `Binding`
                                    ' rules are unchanged.
                                    RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(stageRow)), _fillPattern)
                                    RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(stageRow)), _fillPattern)
                                    If stageRow > look Then
                                        countE = 0
                                        countFE = 0
                                        If _tailMode = 1 Then
                                            For sim = 1 To _simulationCount
                                                If zStats(delReport, stageRow - look, sim) < .BE.LoBndZ(stageRow) Then
                                                    countE += 1
                                                ElseIf zStats(delReport, stageRow - look, sim) > .BFE.HiBndZ(stageRow) Then
                                                    countFE += 1
                                                End If
                                            Next
                                        Else
                                            For sim = 1 To _simulationCount
                                                If stopFlags(sim) = 0 Then
                                                    If zStats(delReport, stageRow - look, sim) < .BE.LoBndZ(stageRow) Then
                                                        countE += 1
                                                        stopFlags(sim) = 1
                                                    End If
                                                End If
                                                If _looks(0).BFE.Binding = 0 Then
                                                    If stopFlags(sim) = 0 Then
                                                        If zStats(delReport, stageRow - look, sim) > .BFE.HiBndZ(stageRow) Then
                                                            countFE += 1
                                                            stopFlags(sim) = 1
                                                        End If
                                                    End If
                                                ElseIf zStats(delReport, stageRow - look, sim) > .BFE.HiBndZ(stageRow) Then
                                                    countFE += 1
                                                End If
                                            Next
                                        End If
                                        propE(stageRow) = countE / _simulationCount
                                        propFE(stageRow) = countFE / _simulationCount
                                    End If
                                    RowBuffer(5) = FormatCell(stageRow, look, propE(stageRow), PropsFormat)
                                    RowBuffer(7) = FormatCell(stageRow, look, propFE(stageRow), PropsFormat)
                                End If
                            End With
                            AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, Report, "", 0)
                        ' Four-boundary designs 5 and 6 fill cells 4–11: efficacy, `BFE`, `BH` and
                        ' `BFH` boundaries, each followed by its proportion. Design 5 forces the
                        ' direction first.
                        Case 5, 6
                            With _looks(look)
                                If _looks(0).GSDesign = 5 Then
                                    _looks(0).AlternativeHypo = 2
                                End If
                                If _looks(0).AlternativeHypo = 2 Then
                                    RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(stageRow)), _fillPattern)
                                    RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(stageRow)), _fillPattern)
                                    RowBuffer(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(stageRow)), _fillPattern)
                                    RowBuffer(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(stageRow)), _fillPattern)
                                    If stageRow > look Then
                                        countE = 0
                                        countFE = 0
                                        countH = 0
                                        countFH = 0
                                        ' In marginal mode, efficacy and `BFE` exclude each other
                                        ' within a stage, and so do `BH` and `BFH`. The two pairs
                                        ' are tested independently, so one replicate can add to
                                        ' one count from each pair.
                                        If _tailMode = 1 Then
                                            For sim = 1 To _simulationCount
                                                If zStats(delReport, stageRow - look, sim) > .BE.HiBndZ(stageRow) Then
                                                    countE += 1
                                                ElseIf zStats(delReport, stageRow - look, sim) < .BFE.LoBndZ(stageRow) Then
                                                    countFE += 1
                                                End If
                                                If zStats(delReport, stageRow - look, sim) < .BH.LoBndZ(stageRow) Then
                                                    countH += 1
                                                ElseIf zStats(delReport, stageRow - look, sim) > .BFH.HiBndZ(stageRow) Then
                                                    countFH += 1
                                                End If
                                            Next
                                        Else
                                            ' In first-crossing mode all four families share one
                                            ' flag array and are checked in a fixed order:
                                            ' efficacy, then `BH`, then the `BFE`/`BFH` rules. A
                                            ' replicate stopped by an earlier check is skipped by
                                            ' the later ones.
                                            For sim = 1 To _simulationCount
                                                If stopFlags(sim) = 0 Then
                                                    If zStats(delReport, stageRow - look, sim) > .BE.HiBndZ(stageRow) Then
                                                        countE += 1
                                                        stopFlags(sim) = 1
                                                    End If
                                                End If
                                                If stopFlags(sim) = 0 Then
                                                    If zStats(delReport, stageRow - look, sim) < .BH.LoBndZ(stageRow) Then
                                                        countH += 1
                                                        stopFlags(sim) = 1
                                                    End If
                                                End If
                                                If stopFlags(sim) = 0 Then
                                                    ' With both bindings 0, a replicate stops only when
                                                    ' it is inside both the `BFE` and `BFH` regions at
                                                    ' once, and then adds to both counts. Example:
                                                    ' `BFE.LoBndZ` = 0.5 and `BFH.HiBndZ` = -0.5 with z
                                                    ' = 0.1 satisfy both and stop; z = 1.0 fails the
                                                    ' first test and keeps running.
                                                    If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                        If zStats(delReport, stageRow - look, sim) < .BFE.LoBndZ(stageRow) And zStats(delReport, stageRow - look, sim) > .BFH.HiBndZ(stageRow) Then
                                                            countFE += 1
                                                            countFH += 1
                                                            stopFlags(sim) = 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                        If zStats(delReport, stageRow - look, sim) < .BFE.LoBndZ(stageRow) And zStats(delReport, stageRow - look, sim) > .BFH.HiBndZ(stageRow) Then
                                                            countFE += 1
                                                            stopFlags(sim) = 1
                                                        End If
                                                        If zStats(delReport, stageRow - look, sim) > .BFH.HiBndZ(stageRow) Then
                                                            countFH += 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                        If zStats(delReport, stageRow - look, sim) < .BFE.LoBndZ(stageRow) Then
                                                            countFE += 1
                                                        End If
                                                        If zStats(delReport, stageRow - look, sim) < .BFE.LoBndZ(stageRow) And zStats(delReport, stageRow - look, sim) > .BFH.HiBndZ(stageRow) Then
                                                            countFH += 1
                                                            stopFlags(sim) = 1
                                                        End If
                                                    Else
                                                        If zStats(delReport, stageRow - look, sim) < .BFE.LoBndZ(stageRow) Then
                                                            countFE += 1
                                                        End If
                                                        If zStats(delReport, stageRow - look, sim) > .BFH.HiBndZ(stageRow) Then
                                                            countFH += 1
                                                        End If
                                                    End If
                                                End If
                                            Next
                                        End If
                                        propE(stageRow) = countE / _simulationCount
                                        propFE(stageRow) = countFE / _simulationCount
                                        propH(stageRow) = countH / _simulationCount
                                        propFH(stageRow) = countFH / _simulationCount
                                    End If
                                    RowBuffer(5) = FormatCell(stageRow, look, propE(stageRow), PropsFormat)
                                    RowBuffer(7) = FormatCell(stageRow, look, propFE(stageRow), PropsFormat)
                                    RowBuffer(9) = FormatCell(stageRow, look, propH(stageRow), PropsFormat)
                                    RowBuffer(11) = FormatCell(stageRow, look, propFH(stageRow), PropsFormat)
                                Else
                                    ' Opposite direction for the four-boundary designs: efficacy
                                    ' and `BH` swap sides, and `BFE`/`BFH` use their other bounds.
                                    ' The binding rules keep the same structure with the
                                    ' comparisons reversed.
                                    RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(stageRow)), _fillPattern)
                                    RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(stageRow)), _fillPattern)
                                    RowBuffer(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(stageRow)), _fillPattern)
                                    RowBuffer(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(stageRow)), _fillPattern)
                                    If stageRow > look Then
                                        countE = 0
                                        countFE = 0
                                        countH = 0
                                        countFH = 0
                                        If _tailMode = 1 Then
                                            For sim = 1 To _simulationCount
                                                If zStats(delReport, stageRow - look, sim) < .BE.LoBndZ(stageRow) Then
                                                    countE += 1
                                                ElseIf zStats(delReport, stageRow - look, sim) > .BFE.HiBndZ(stageRow) Then
                                                    countFE += 1
                                                End If
                                                If zStats(delReport, stageRow - look, sim) > .BH.HiBndZ(stageRow) Then
                                                    countH += 1
                                                ElseIf zStats(delReport, stageRow - look, sim) < .BFH.LoBndZ(stageRow) Then
                                                    countFH += 1
                                                End If
                                            Next
                                        Else
                                            For sim = 1 To _simulationCount
                                                If stopFlags(sim) = 0 Then
                                                    If zStats(delReport, stageRow - look, sim) < .BE.LoBndZ(stageRow) Then
                                                        countE += 1
                                                        stopFlags(sim) = 1
                                                    End If
                                                End If
                                                If stopFlags(sim) = 0 Then
                                                    If zStats(delReport, stageRow - look, sim) > .BH.HiBndZ(stageRow) Then
                                                        countH += 1
                                                        stopFlags(sim) = 1
                                                    End If
                                                End If
                                                If stopFlags(sim) = 0 Then
                                                    If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                        If zStats(delReport, stageRow - look, sim) > .BFE.HiBndZ(stageRow) And zStats(delReport, stageRow - look, sim) < .BFH.LoBndZ(stageRow) Then
                                                            countFE += 1
                                                            countFH += 1
                                                            stopFlags(sim) = 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                        If zStats(delReport, stageRow - look, sim) > .BFE.HiBndZ(stageRow) And zStats(delReport, stageRow - look, sim) < .BFH.LoBndZ(stageRow) Then
                                                            countFE += 1
                                                            stopFlags(sim) = 1
                                                        End If
                                                        If zStats(delReport, stageRow - look, sim) < .BFH.LoBndZ(stageRow) Then
                                                            countFH += 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                        If zStats(delReport, stageRow - look, sim) > .BFE.HiBndZ(stageRow) Then
                                                            countFE += 1
                                                        End If
                                                        If zStats(delReport, stageRow - look, sim) > .BFE.HiBndZ(stageRow) And zStats(delReport, stageRow - look, sim) < .BFH.LoBndZ(stageRow) Then
                                                            countFH += 1
                                                            stopFlags(sim) = 1
                                                        End If
                                                    Else
                                                        If zStats(delReport, stageRow - look, sim) > .BFE.HiBndZ(stageRow) Then
                                                            countFE += 1
                                                        End If
                                                        If zStats(delReport, stageRow - look, sim) < .BFH.LoBndZ(stageRow) Then
                                                            countFH += 1
                                                        End If
                                                    End If
                                                End If
                                            Next
                                        End If
                                        propE(stageRow) = countE / _simulationCount
                                        propFE(stageRow) = countFE / _simulationCount
                                        propH(stageRow) = countH / _simulationCount
                                        propFH(stageRow) = countFH / _simulationCount
                                    End If
                                    RowBuffer(5) = FormatCell(stageRow, look, propE(stageRow), PropsFormat)
                                    RowBuffer(7) = FormatCell(stageRow, look, propFE(stageRow), PropsFormat)
                                    RowBuffer(9) = FormatCell(stageRow, look, propH(stageRow), PropsFormat)
                                    RowBuffer(11) = FormatCell(stageRow, look, propFH(stageRow), PropsFormat)
                                End If
                            End With
                            ' Twelve cells need the wider writer. It must be used together with
                            ' the twelve-column headings written for these designs.
                            AutoReportModule.WriteFormattedValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, RowBuffer(8), 0, RowBuffer(9), 0, RowBuffer(10), 0, RowBuffer(11), 0, Report, "", 0)
                        ' Design 7 repeats design 4's boundary pairing and counting rules cell for
                        ' cell.
                        Case 7
                            With _looks(look)
                                If _looks(0).AlternativeHypo = 2 Then
                                    RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(stageRow)), _fillPattern)
                                    RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(stageRow)), _fillPattern)
                                    If stageRow > look Then
                                        countE = 0
                                        countFE = 0
                                        If _tailMode = 1 Then
                                            For sim = 1 To _simulationCount
                                                If zStats(delReport, stageRow - look, sim) > .BE.HiBndZ(stageRow) Then
                                                    countE += 1
                                                ElseIf zStats(delReport, stageRow - look, sim) < .BFE.LoBndZ(stageRow) Then
                                                    countFE += 1
                                                End If
                                            Next
                                        Else
                                            For sim = 1 To _simulationCount
                                                If stopFlags(sim) = 0 Then
                                                    If zStats(delReport, stageRow - look, sim) > .BE.HiBndZ(stageRow) Then
                                                        countE += 1
                                                        stopFlags(sim) = 1
                                                    End If
                                                End If
                                                If _looks(0).BFE.Binding = 0 Then
                                                    If stopFlags(sim) = 0 Then
                                                        If zStats(delReport, stageRow - look, sim) < .BFE.LoBndZ(stageRow) Then
                                                            countFE += 1
                                                            stopFlags(sim) = 1
                                                        End If
                                                    End If
                                                ElseIf zStats(delReport, stageRow - look, sim) < .BFE.LoBndZ(stageRow) Then
                                                    countFE += 1
                                                End If
                                            Next
                                        End If
                                        propE(stageRow) = countE / _simulationCount
                                        propFE(stageRow) = countFE / _simulationCount
                                    End If
                                    RowBuffer(5) = FormatCell(stageRow, look, propE(stageRow), PropsFormat)
                                    RowBuffer(7) = FormatCell(stageRow, look, propFE(stageRow), PropsFormat)
                                Else
                                    RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(stageRow)), _fillPattern)
                                    RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(stageRow)), _fillPattern)
                                    If stageRow > look Then
                                        countE = 0
                                        countFE = 0
                                        If _tailMode = 1 Then
                                            For sim = 1 To _simulationCount
                                                If zStats(delReport, stageRow - look, sim) < .BE.LoBndZ(stageRow) Then
                                                    countE += 1
                                                ElseIf zStats(delReport, stageRow - look, sim) > .BFE.HiBndZ(stageRow) Then
                                                    countFE += 1
                                                End If
                                            Next
                                        Else
                                            For sim = 1 To _simulationCount
                                                If stopFlags(sim) = 0 Then
                                                    If zStats(delReport, stageRow - look, sim) < .BE.LoBndZ(stageRow) Then
                                                        countE += 1
                                                        stopFlags(sim) = 1
                                                    End If
                                                End If
                                                If _looks(0).BFE.Binding = 0 Then
                                                    If stopFlags(sim) = 0 Then
                                                        If zStats(delReport, stageRow - look, sim) > .BFE.HiBndZ(stageRow) Then
                                                            countFE += 1
                                                            stopFlags(sim) = 1
                                                        End If
                                                    End If
                                                ElseIf zStats(delReport, stageRow - look, sim) > .BFE.HiBndZ(stageRow) Then
                                                    countFE += 1
                                                End If
                                            Next
                                        End If
                                        propE(stageRow) = countE / _simulationCount
                                        propFE(stageRow) = countFE / _simulationCount
                                    End If
                                    RowBuffer(5) = FormatCell(stageRow, look, propE(stageRow), PropsFormat)
                                    RowBuffer(7) = FormatCell(stageRow, look, propFE(stageRow), PropsFormat)
                                End If
                            End With
                            AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, Report, "", 0)
                        ' Designs 8 and 9 repeat the four-boundary logic of designs 5 and 6.
                        ' Design 8 forces the upper-efficacy direction the way design 5 does.
                        Case 8, 9
                            With _looks(look)
                                If _looks(0).GSDesign = 8 Then
                                    _looks(0).AlternativeHypo = 2
                                End If
                                If _looks(0).AlternativeHypo = 2 Then
                                    RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(stageRow)), _fillPattern)
                                    RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(stageRow)), _fillPattern)
                                    RowBuffer(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(stageRow)), _fillPattern)
                                    RowBuffer(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(stageRow)), _fillPattern)
                                    If stageRow > look Then
                                        countE = 0
                                        countFE = 0
                                        countH = 0
                                        countFH = 0
                                        If _tailMode = 1 Then
                                            For sim = 1 To _simulationCount
                                                If zStats(delReport, stageRow - look, sim) > .BE.HiBndZ(stageRow) Then
                                                    countE += 1
                                                ElseIf zStats(delReport, stageRow - look, sim) < .BFE.LoBndZ(stageRow) Then
                                                    countFE += 1
                                                End If
                                                If zStats(delReport, stageRow - look, sim) < .BH.LoBndZ(stageRow) Then
                                                    countH += 1
                                                ElseIf zStats(delReport, stageRow - look, sim) > .BFH.HiBndZ(stageRow) Then
                                                    countFH += 1
                                                End If
                                            Next
                                        Else
                                            For sim = 1 To _simulationCount
                                                If stopFlags(sim) = 0 Then
                                                    If zStats(delReport, stageRow - look, sim) > .BE.HiBndZ(stageRow) Then
                                                        countE += 1
                                                        stopFlags(sim) = 1
                                                    End If
                                                End If
                                                If stopFlags(sim) = 0 Then
                                                    If zStats(delReport, stageRow - look, sim) < .BH.LoBndZ(stageRow) Then
                                                        countH += 1
                                                        stopFlags(sim) = 1
                                                    End If
                                                End If
                                                If stopFlags(sim) = 0 Then
                                                    If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                        If zStats(delReport, stageRow - look, sim) < .BFE.LoBndZ(stageRow) And zStats(delReport, stageRow - look, sim) > .BFH.HiBndZ(stageRow) Then
                                                            countFE += 1
                                                            countFH += 1
                                                            stopFlags(sim) = 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                        If zStats(delReport, stageRow - look, sim) < .BFE.LoBndZ(stageRow) And zStats(delReport, stageRow - look, sim) > .BFH.HiBndZ(stageRow) Then
                                                            countFE += 1
                                                            stopFlags(sim) = 1
                                                        End If
                                                        If zStats(delReport, stageRow - look, sim) > .BFH.HiBndZ(stageRow) Then
                                                            countFH += 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                        If zStats(delReport, stageRow - look, sim) < .BFE.LoBndZ(stageRow) Then
                                                            countFE += 1
                                                        End If
                                                        If zStats(delReport, stageRow - look, sim) < .BFE.LoBndZ(stageRow) And zStats(delReport, stageRow - look, sim) > .BFH.HiBndZ(stageRow) Then
                                                            countFH += 1
                                                            stopFlags(sim) = 1
                                                        End If
                                                    Else
                                                        If zStats(delReport, stageRow - look, sim) < .BFE.LoBndZ(stageRow) Then
                                                            countFE += 1
                                                        End If
                                                        If zStats(delReport, stageRow - look, sim) > .BFH.HiBndZ(stageRow) Then
                                                            countFH += 1
                                                        End If
                                                    End If
                                                End If
                                            Next
                                        End If
                                        propE(stageRow) = countE / _simulationCount
                                        propFE(stageRow) = countFE / _simulationCount
                                        propH(stageRow) = countH / _simulationCount
                                        propFH(stageRow) = countFH / _simulationCount
                                    End If
                                    RowBuffer(5) = FormatCell(stageRow, look, propE(stageRow), PropsFormat)
                                    RowBuffer(7) = FormatCell(stageRow, look, propFE(stageRow), PropsFormat)
                                    RowBuffer(9) = FormatCell(stageRow, look, propH(stageRow), PropsFormat)
                                    RowBuffer(11) = FormatCell(stageRow, look, propFH(stageRow), PropsFormat)
                                Else
                                    RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(stageRow)), _fillPattern)
                                    RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(stageRow)), _fillPattern)
                                    RowBuffer(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(stageRow)), _fillPattern)
                                    RowBuffer(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(stageRow)), _fillPattern)
                                    If stageRow > look Then
                                        countE = 0
                                        countFE = 0
                                        countH = 0
                                        countFH = 0
                                        If _tailMode = 1 Then
                                            For sim = 1 To _simulationCount
                                                If zStats(delReport, stageRow - look, sim) < .BE.LoBndZ(stageRow) Then
                                                    countE += 1
                                                ElseIf zStats(delReport, stageRow - look, sim) > .BFE.HiBndZ(stageRow) Then
                                                    countFE += 1
                                                End If
                                                If zStats(delReport, stageRow - look, sim) > .BH.HiBndZ(stageRow) Then
                                                    countH += 1
                                                ElseIf zStats(delReport, stageRow - look, sim) < .BFH.LoBndZ(stageRow) Then
                                                    countFH += 1
                                                End If
                                            Next
                                        Else
                                            For sim = 1 To _simulationCount
                                                If stopFlags(sim) = 0 Then
                                                    If zStats(delReport, stageRow - look, sim) < .BE.LoBndZ(stageRow) Then
                                                        countE += 1
                                                        stopFlags(sim) = 1
                                                    End If
                                                End If
                                                If stopFlags(sim) = 0 Then
                                                    If zStats(delReport, stageRow - look, sim) > .BH.HiBndZ(stageRow) Then
                                                        countH += 1
                                                        stopFlags(sim) = 1
                                                    End If
                                                End If
                                                If stopFlags(sim) = 0 Then
                                                    If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                        If zStats(delReport, stageRow - look, sim) > .BFE.HiBndZ(stageRow) And zStats(delReport, stageRow - look, sim) < .BFH.LoBndZ(stageRow) Then
                                                            countFE += 1
                                                            countFH += 1
                                                            stopFlags(sim) = 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                        If zStats(delReport, stageRow - look, sim) > .BFE.HiBndZ(stageRow) And zStats(delReport, stageRow - look, sim) < .BFH.LoBndZ(stageRow) Then
                                                            countFE += 1
                                                            stopFlags(sim) = 1
                                                        End If
                                                        If zStats(delReport, stageRow - look, sim) < .BFH.LoBndZ(stageRow) Then
                                                            countFH += 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                        If zStats(delReport, stageRow - look, sim) > .BFE.HiBndZ(stageRow) Then
                                                            countFE += 1
                                                        End If
                                                        If zStats(delReport, stageRow - look, sim) > .BFE.HiBndZ(stageRow) And zStats(delReport, stageRow - look, sim) < .BFH.LoBndZ(stageRow) Then
                                                            countFH += 1
                                                            stopFlags(sim) = 1
                                                        End If
                                                    Else
                                                        If zStats(delReport, stageRow - look, sim) > .BFE.HiBndZ(stageRow) Then
                                                            countFE += 1
                                                        End If
                                                        If zStats(delReport, stageRow - look, sim) < .BFH.LoBndZ(stageRow) Then
                                                            countFH += 1
                                                        End If
                                                    End If
                                                End If
                                            Next
                                        End If
                                        propE(stageRow) = countE / _simulationCount
                                        propFE(stageRow) = countFE / _simulationCount
                                        propH(stageRow) = countH / _simulationCount
                                        propFH(stageRow) = countFH / _simulationCount
                                    End If
                                    RowBuffer(5) = FormatCell(stageRow, look, propE(stageRow), PropsFormat)
                                    RowBuffer(7) = FormatCell(stageRow, look, propFE(stageRow), PropsFormat)
                                    RowBuffer(9) = FormatCell(stageRow, look, propH(stageRow), PropsFormat)
                                    RowBuffer(11) = FormatCell(stageRow, look, propFH(stageRow), PropsFormat)
                                End If
                            End With
                            AutoReportModule.WriteFormattedValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, RowBuffer(8), 0, RowBuffer(9), 0, RowBuffer(10), 0, RowBuffer(11), 0, Report, "", 0)
                    End Select
                Next
                ' This branch is only entered while `look` is below `GroupCount`, so the footer
                ' written is the first one. It closes the table for this scenario.
                If look < GroupCount Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1125073), 0, Report, 0)
                ElseIf look = GroupCount And GroupCount = CurrentIndex Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1125261), 0, Report, 0)
                End If
                ' Applies the keep-together layout to the report block just written, once per
                ' scenario, so each scenario's header, rows and footer stay one unit.
                AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            Next
        Else
            ' At or past the final look there is nothing left to simulate. Each selected scenario
            ' gets a header-only block instead of a table, and `finalCount` is initialised here.
            finalCount = 0
            For delFinal = 1 To _looks(0).NumDels
                If delFinal = 1 And _looks(0).DelDesignFlag = 0 Then
                    Continue For
                End If
                If delFinal = 2 And _looks(0).DelDataFlag = 0 Then
                    Continue For
                End If
                ' Both markers are reset just before the test, so the header below is written for
                ' every scenario that is not skipped.
                headerDoneFinal = 0
                rowCount = 0
                If rowCount = 0 Or headerDoneFinal = 0 Then
                    headerDoneFinal = 1
                    If delFinal = 2 Then
                        ' For the data scenario the title shows the observed difference of the
                        ' final-look group means. Otherwise it shows the stored delta of the
                        ' current look for the scenario.
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(GroupCount).M1.Mean - _looks(GroupCount).M2.Mean, StringTable.ReadString(181898)), 0, Report)
                    Else
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(look).Del(delFinal).Delta, StringTable.ReadString(181898)), 0, Report)
                    End If
                    AutoReportModule.SetBoldAndUnderline(Report, 0, 0)
                    ' The simulation-count line carries a fixed text here instead of a number,
                    ' since no replicates are run in this branch.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, StringTable.ReadString(167297), 0, Report, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Report, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, _looks(0).SM, 0, Report, 3)
                    ' As in the table header, the data scenario reports observed final-look means
                    ' and their difference, while other scenarios report the means and delta
                    ' stored in `_looks(0)`.
                    If delFinal = 2 Then
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785673), 0, ListSamples.FormatNumberValue(_looks(GroupCount).M1.Mean, StringTable.ReadString(181898)), 0, Report, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785680), 0, ListSamples.FormatNumberValue(_looks(GroupCount).M2.Mean, StringTable.ReadString(181898)), 0, Report, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, ListSamples.FormatNumberValue(_looks(GroupCount).M1.Mean - _looks(GroupCount).M2.Mean, StringTable.ReadString(181898)), 0, Report, 3)
                    Else
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785673), 0, _looks(0).Del(delFinal).M1, 0, Report, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785680), 0, _looks(0).Del(delFinal).M2, 0, Report, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, _looks(0).Del(delFinal).Delta, 0, Report, 3)
                    End If
                End If
                ' Each header-only block counts as a single row, so the caller sees 1 after this
                ' branch for any scenario that was processed.
                rowCount += 1
                ' A blank line and a fixed message follow the header, in place of the stage table
                ' that the earlier branch writes.
                AutoReportModule.AppendFormattedNumber("", 0, Report, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125261), 0, Report, 3)
                ' Uses the same keep-together layout settings as the table branch, so both kinds
                ' of block are laid out the same way in `Report`.
                AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            Next
        End If
    End Sub

#End Region 'Code


#Region "Nested Classes"

#End Region 'Nested Classes

End Class
End Namespace
