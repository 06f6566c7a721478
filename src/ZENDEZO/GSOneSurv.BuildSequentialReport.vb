' Simulates the looks of a group-sequential time-to-event design that are still ahead and writes
' the results as report tables: one boundary table and one events table for each active scenario.
' A first pass fills TestStatHold, MissingCount and ZHold. It draws outcomes for unresolved and
' not-yet-enrolled subjects, then computes a statistic at each remaining look. A second pass reads
' those arrays back to count, look by look, the share of replicates beyond each boundary. When no
' look remains, each active scenario gets only a heading block. Both passes skip scenarios by the
' same two flags, so array rows and written tables stay aligned.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurv

    ''' <summary>
    ''' Writes, for each active scenario, a boundary table and an events table. When looks remain,
    ''' it first simulates those looks for _simulationCount replicates. BinsDone is ByRef. On return it
    ''' holds the row count of the last table written: LastIndex here, or 1 when no look remains. If
    ''' every scenario is skipped, it keeps the caller's value.
    ''' </summary>
    Private Sub BuildSequentialReport(ByVal DosesDone As Integer, ByRef BinsDone As Integer)

        ' Per-replicate stop flags indexed 1 to _simulationCount, sized together further down.
        ' Outside stage-1 counting, a 1 in IDelStop marks a replicate that already crossed a
        ' boundary at an earlier look, so later looks no longer count it. JDelStop does the same
        ' for the second boundary in GSDesign 2 and 3. Example: replicate 7 crosses at look 2, so
        ' IDelStop(7) becomes 1 and look 3 passes over it.
        Dim IDelStop() As Integer
        Dim JDelStop() As Integer
        Dim KDelStop() As Integer
        Dim LDelStop() As Integer
        ' Passed to ComputeObjectWeightedStatistic at every look and then added into ZHold.
        ' ZHold(DelNum, K) therefore ends as the mean, over all replicates, of the value CumulTime
        ' holds right after that call.
        Dim CumulTime As Double
        ' Indexed by scenario and remaining-look offset. It holds the sum of CumulTime during the
        ' replicate loop and its mean afterwards. The events table prints it for looks not yet
        ' done. Example: a sum of 9040 over 200 replicates becomes 45.2.
        Dim ZHold(,) As Double
        Dim ListOut As String
        ' Indexed by scenario and look offset. Counts the replicates whose statistic came back as
        ' -1.7E+308; a nonzero total adds a per-look count to the boundary table heading.
        Dim MissingCount(,) As Integer
        Dim TestStatHold(,,) As Double
        ' Total of MissingCount over all remaining looks of one scenario. It only decides whether
        ' the missing-count lines are written at all.
        Dim JJSum As Integer
        ' Gap between _betaLevel and the current point _scatterX(DosesDone). Example: 24 and 18
        ' give 6 > 0, so each new subject enters at 18 plus ComputeExpectedDuration(...). With
        ' _betaLevel 15 the gap is -3, and every new subject enters at exactly 18.
        Dim ZStar As Double
        ' Replicates counted at one look against the BE boundary. It is reset before each look's
        ' count and divided by _simulationCount into CumulInc.
        Dim BinOutNum As Integer
        ' Counts at one look for the other boundaries: CumBin2 for BFE, CumBin3 for BH, CumBin4
        ' for BFH. Which ones a design uses depends on its GSDesign case, and each is reset right
        ' before use.
        Dim CumBin2 As Integer
        Dim CumBin3 As Integer
        Dim CumBin4 As Integer
        Dim AlphaSpentToDate As Double
        ' Parameter handed to SampleExponentialTime for the ZCtrl draw. It is picked once per
        ' scenario, before that scenario's replicates.
        Dim SimBins As Double
        Dim ITime As Integer
        Dim DelNum As Integer
        Dim I As Integer
        Dim ISubj As Integer
        Dim K As Integer
        Dim BinNum As Integer
        Dim ComEst As String
        ' ZCtrl and ZTrt are two competing times drawn for one subject; ZMatch is the raw draw
        ' behind ZTrt. The earlier time becomes the subject's end time, and TestStatsBinnedOut
        ' gets 1 when ZCtrl wins and 0 when ZTrt wins.
        Dim ZTrt As Double
        Dim ZMatch As Double
        ' Number of subjects already held in Looks(DosesDone).X1 and its Start and End arrays.
        ' CInt rounds M1.N to the nearest integer, with .5 going to the even neighbour.
        Dim NTimesCum As Integer
        ' Subjects simulated per replicate: N1 at the last look, passed through
        ' SpecialFunctions.RoundUp. Subjects NTimesCum + 1 to TotalTrtNum are the ones not yet
        ' enrolled. It must be at least NTimesCum, because the per-replicate arrays are sized from
        ' it while the first subject loop runs to NTimesCum.
        Dim TotalTrtNum As Integer
        ' Per-look shares indexed 1 to LastIndex and reallocated for each scenario: CumulInc for
        ' BE, CumulIncAvgN for BFE, CumulIncAvgZ for BH and CumulIncAvgZ1 for BFH. Entries for
        ' looks already done are never set and stay 0.
        Dim CumulInc() As Double
        Dim CumulIncAvgZ() As Double
        Dim CumulIncAvgN() As Double
        Dim CumulIncAvgZ1() As Double
        Dim ZCtrl As Double
        ' Text from BuildResultText, written as one heading line of each boundary table.
        Dim CumDeltStr As String
        ' Copies of the observed per-subject arrays X1, X1Start and X1End, with index 0 unused.
        ' They are read again for every replicate, so each replicate starts from the same observed
        ' data.
        Dim TimesCum1() As Double
        ' Per-replicate subject arrays handed to ComputeObjectWeightedStatistic. TestStatsBinned
        ' holds entry times and ZData end times. TestStatsBinnedOut keeps the X1 value of an
        ' observed subject, or the 1/0 winner flag for a simulated one.
        Dim TestStatsBinnedOut() As Double
        Dim TimesCum1End() As Double
        Dim ZData() As Double
        Dim TimesCum1Start() As Double
        Dim TestStatsBinned() As Double
        Dim ZStat As Double
        Dim NDelsUsed As Integer
        Dim SimBinsRed As Object
        Dim M As Integer
        ' Works with BinsDone as the header gate of the boundary table. Both are 0 before the
        ' first row, so only JN = 1 writes the header; after that cOutCount is 1 and BinsDone
        ' counts rows.
        Dim cOutCount As Integer
        Dim JN As Integer
        Dim JJ As Integer
        Dim JK As Integer
        ' Prefix put before N1 in the boundary table for looks after DosesDone, so projected
        ' sample sizes read differently from observed ones.
        Dim EstText As String
        Dim JT As Integer
        ' PrefixText marks projected N1 and time values, and EventPrefix marks projected event
        ' counts, in the events table. Both are empty for looks already done.
        Dim PrefixText As String
        Dim EventPrefix As String
        Dim NOut As Integer
        Dim DelIndex As Integer
        ' Header gate of the no-looks-left branch, reset with BinsDone for each scenario.
        Dim HeadCount As Integer
        Dim LookNum As Integer

        ' Simulation runs only while looks remain; when DosesDone reaches LastIndex the later
        ' branch writes headings only and none of the arrays below are built.
        If DosesDone < LastIndex Then

            ' Looks(DosesDone) holds the data seen so far; its N1 at LastIndex sets how many
            ' subjects each replicate carries up to the final look.
            TotalTrtNum = SpecialFunctions.RoundUp(Looks(DosesDone).N1(LastIndex))

            ' Arrays below use VB upper bounds, so each has NTimesCum + 1 slots and index 0 is
            ' never read.
            NTimesCum = CInt(Looks(DosesDone).M1.N)

            TimesCum1 = New Double(NTimesCum) {}
            TimesCum1Start = New Double(NTimesCum) {}
            TimesCum1End = New Double(NTimesCum) {}

            ' Copied once, before any scenario, because the replicate loop overwrites its own
            ' arrays and needs a fresh source each time.
            For ITime = 1 To NTimesCum

                TimesCum1(ITime) = Looks(DosesDone).X1(ITime)
                TimesCum1Start(ITime) = Looks(DosesDone).X1Start(ITime)
                TimesCum1End(ITime) = Looks(DosesDone).X1End(ITime)

            Next ITime

            ' The first index is the scenario (1 to NumDels). The second is the offset K of a
            ' remaining look (1 to LastIndex - DosesDone). The third is the replicate (1 to
            ' _simulationCount). Index 0 in each dimension is never used. Rows for skipped scenarios
            ' stay zero.
            TestStatHold = New Double(Looks(0).NumDels, LastIndex - DosesDone, _simulationCount) {}
            MissingCount = New Integer(Looks(0).NumDels, LastIndex - DosesDone) {}
            ZHold = New Double(Looks(0).NumDels, LastIndex - DosesDone) {}

            ' Computed once from DosesDone, so every scenario and replicate uses the same rule for
            ' entry times of new subjects.
            ZStar = _betaLevel - _scatterX(DosesDone)

            ' First pass. Rows of TestStatHold, MissingCount and ZHold are filled only for
            ' scenarios that pass both skip checks.
            For DelNum = 1 To Looks(0).NumDels

                ' Scenario 1 is skipped when DelDesignFlag is 0 and scenario 2 when DelDataFlag is
                ' 0. The second pass and the no-looks branch use the same two checks, so reporting
                ' never reads a row left at zero.
                If DelNum = 1 And Looks(0).DelDesignFlag = 0 Then Continue For
                If DelNum = 2 And Looks(0).DelDataFlag = 0 Then Continue For
                ' Scenario 2 with DosesDone > 0 takes its rate from the observed
                ' Looks(DosesDone).M1.Mean. Before any look, and for every other scenario,
                ' Looks(0).Del(DelNum).M1 is used.
                If DelNum = 2 Then
                    If DosesDone > 0 Then
                        SimBins = Looks(DosesDone).M1.Mean
                    Else
                        SimBins = Looks(0).Del(DelNum).M1
                    End If
                Else
                    SimBins = Looks(0).Del(DelNum).M1
                End If

                ' Each replicate draws fresh outcomes and stores one statistic per remaining look,
                ' so TestStatHold(DelNum, K, BinNum) is filled for every K before the next
                ' replicate starts.
                For BinNum = 1 To _simulationCount

                    ' Progress note every 1000 replicates. Example: 5000 replicates give notes at
                    ' 1000, 2000, 3000, 4000 and 5000; 800 replicates give none.
                    If BinNum Mod 1000 = 0 Then
                        With _panelForm
                            Call StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1124510) & BinNum.ToString & StringTable.ReadString(49839) & _simulationCount.ToString & StringTable.ReadString(37224))
                        End With
                    End If

                    ' Reallocated per replicate, so no simulated value from the previous replicate
                    ' can remain in a slot.
                    TestStatsBinnedOut = New Double(TotalTrtNum) {}
                    TestStatsBinned = New Double(TotalTrtNum) {}
                    ZData = New Double(TotalTrtNum) {}

                    ' Observed subjects keep their recorded values. Only those whose end time is
                    ' -1.7E+308 get a simulated outcome.
                    For ISubj = 1 To NTimesCum

                        TestStatsBinnedOut(ISubj) = TimesCum1(ISubj)
                        TestStatsBinned(ISubj) = TimesCum1Start(ISubj)
                        ZData(ISubj) = TimesCum1End(ISubj)

                        ' For such a subject both competing times are measured from the current
                        ' point _scatterX(DosesDone), not from the subject's own entry time.
                        If ZData(ISubj) = -1.7E+308 Then

                            ZCtrl = _scatterX(DosesDone) + PlotFrameLayout.SampleExponentialTime(SimBins)
                            ZMatch = PlotFrameLayout.SampleExponentialTime(_lowerLimit)
                            ZTrt = _scatterX(DosesDone) + ZMatch

                            ' If ZMatch comes back as -1.7E+308, the ZCtrl time is taken without
                            ' comparing. Otherwise the earlier time wins, and a tie goes to ZTrt.
                            ' Example: _scatterX 18 and draws 3.2 and 5.0 give ZCtrl 21.2 < ZTrt
                            ' 23, so the end time is 21.2 with flag 1.
                            If ZMatch = -1.7E+308 Or ZCtrl < ZTrt Then

                                ZData(ISubj) = ZCtrl
                                TestStatsBinnedOut(ISubj) = 1

                            Else

                                ZData(ISubj) = ZTrt
                                TestStatsBinnedOut(ISubj) = 0

                            End If

                        End If

                    Next ISubj
                    ' Subjects not yet enrolled get an entry time and then the same competing draw
                    ' as above, measured from that entry time. When TotalTrtNum equals NTimesCum
                    ' this loop does not run.
                    For ISubj = NTimesCum + 1 To TotalTrtNum

                        ' ZStar ≤ 0 puts every new subject at the current point. Otherwise each
                        ' new subject gets its own call to ComputeExpectedDuration, added to that
                        ' point.
                        If ZStar <= 0 Then

                            TestStatsBinned(ISubj) = _scatterX(DosesDone)
                        Else

                            TestStatsBinned(ISubj) = _scatterX(DosesDone) + PlotFrameLayout.ComputeExpectedDuration(_iterationStep, _precision, _alphaLevel, ZStar)

                        End If

                        ' Same rule as for unresolved observed subjects: the earlier of the two
                        ' times ends the subject, and a -1.7E+308 ZMatch forces the ZCtrl time.
                        ZCtrl = TestStatsBinned(ISubj) + PlotFrameLayout.SampleExponentialTime(SimBins)
                        ZMatch = PlotFrameLayout.SampleExponentialTime(_lowerLimit)
                        ZTrt = TestStatsBinned(ISubj) + ZMatch

                        If ZMatch = -1.7E+308 Or ZCtrl < ZTrt Then

                            ZData(ISubj) = ZCtrl
                            TestStatsBinnedOut(ISubj) = 1

                        Else

                            ZData(ISubj) = ZTrt
                            TestStatsBinnedOut(ISubj) = 0

                        End If

                    Next ISubj

                    ' K is the offset of a remaining look. Example: DosesDone 2 and LastIndex 5
                    ' give K = 1 to 3 for looks 3 to 5, stored at TestStatHold(DelNum, 1 to 3,
                    ' BinNum).
                    For K = 1 To LastIndex - DosesDone
                        LookNum = DosesDone + K
                        ' The same replicate data serve every remaining look; the look number and
                        ' the information proportions tell the call which look to evaluate.
                        ZStat = CDbl(PlotFrameLayout.ComputeObjectWeightedStatistic(TotalTrtNum, TestStatsBinned, ZData, TestStatsBinnedOut, LookNum, Looks(DosesDone).InfoPropsActTime, _scatterRatio, CumulTime, Looks(0).Sig2K(0)))
                        ' A -1.7E+308 result is counted and stored as 0. The replicate then takes
                        ' part in boundary counts with the value 0, so its effect depends on where
                        ' the bounds lie relative to zero.
                        If ZStat = -1.7E+308 Then
                            MissingCount(DelNum, K) = MissingCount(DelNum, K) + 1
                            ZStat = 0
                        End If

                        TestStatHold(DelNum, K, BinNum) = ZStat
                        ZHold(DelNum, K) = ZHold(DelNum, K) + CumulTime

                    Next K
                Next BinNum

                ' Turns the sums into means. Every replicate adds exactly once per look, so
                ' _simulationCount is the right divisor.
                For K = 1 To LastIndex - DosesDone

                    ZHold(DelNum, K) = ZHold(DelNum, K) / _simulationCount

                Next K

            Next DelNum

        End If

        'now programmed up the separate text to output 

        If DosesDone < LastIndex Then
            ' Resets the first cumulative spend entry of the BE boundary on Looks(DosesDone),
            ' which stays changed after return.
            Looks(DosesDone).BE.LoSpentCum(0) = 0
            SimBinsRed = SpecialFunctions.CountCombinations(DosesDone, LastIndex - 1)

            NDelsUsed = 0

            ' Second pass. For each active scenario it writes the boundary table and then the
            ' events table, using the same skip checks as the first pass.
            For M = 1 To Looks(0).NumDels

                If M = 1 And Looks(0).DelDesignFlag = 0 Then Continue For
                If M = 2 And Looks(0).DelDataFlag = 0 Then Continue For

                ' Reset for each scenario, so on return BinsDone reflects only the last table
                ' written.
                cOutCount = 0
                BinsDone = 0

                ' With _stageCount 0 the stop flags are reallocated for every scenario, so stops
                ' from one scenario do not carry into the next.
                If _stageCount = 0 Then

                    ReDim IDelStop(_simulationCount), JDelStop(_simulationCount), KDelStop(_simulationCount), LDelStop(_simulationCount)

                End If

                ' Fresh per scenario. Looks up to DosesDone keep 0, and FormatCell receives JN and
                ' DosesDone for every cell.
                CumulInc = New Double(LastIndex) {}
                CumulIncAvgZ = New Double(LastIndex) {}
                CumulIncAvgN = New Double(LastIndex) {}
                CumulIncAvgZ1 = New Double(LastIndex) {}
                AlphaSpentToDate = 0

                ' Every look from 1 to LastIndex gets a row. Done looks show observed data; later
                ' looks show simulated shares.
                For JN = 1 To LastIndex

                    ' True only on the first row, since cOutCount becomes 1 here and BinsDone
                    ' grows right after. The whole heading block therefore appears once per table.
                    If BinsDone = 0 Or cOutCount = 0 Then

                        cOutCount = 1

                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(Looks(DosesDone).Del(M).Delta, StringTable.ReadString(181898)), 0, Output)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, ListSamples.FormatNumberValue(_simulationCount, "0"), 0, Output, 3)
                        AutoReportModule.AppendFormattedNumber(TextBuilder.FormatSeed(_randomSeed, _seedWasGenerated, StringTable.ReadString(532631)), 0, Output, 3)

                        ' Missing counts are summed over remaining looks only, since MissingCount
                        ' has no entries for done looks.
                        JJSum = 0
                        For JJ = 1 To LastIndex - DosesDone
                            JJSum = JJSum + MissingCount(M, JJ)
                        Next JJ

                        If JJSum > 0 Then
                            AutoReportModule.AppendFormattedNumber("", 0, Output, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1132402), 0, Output, 3)

                            ' Builds one line listing each remaining look with its missing count,
                            ' joined by a separator that is left off after the last look. Example:
                            ' DosesDone 1 and LastIndex 3 list looks 2 and 3.
                            ListOut = ""
                            For JK = 1 To LastIndex - DosesDone
                                ListOut = ListOut & StringTable.ReadString(1132600) & (DosesDone + JK).ToString & StringTable.ReadString(437982) & MissingCount(M, JK)

                                If JK < LastIndex - DosesDone Then

                                    ListOut = ListOut & StringTable.ReadString(193492)

                                End If

                            Next JK

                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1132613), 0, ListOut, 0, Output, 3)
                            AutoReportModule.AppendFormattedNumber("", 0, Output, 3)
                        End If

                        ' Binding rules and design notes come from Looks(0), the design entry, not
                        ' from the current look.
                        PlotFrameLayout.AddBindingRules(Looks(0), Output)
                        PlotFrameLayout.WriteDesignNotes(_stageCount, Looks(0), Output)

                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, Looks(0).AltHypoStr, 0, Output, 3)
                        CumDeltStr = BuildResultText(DesignCode, Alpha, Power)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1132144), 0, CumDeltStr, 0, Output, 3)

                        ' Scenario 2 past the first look shows observed means and Delta from
                        ' Looks(DosesDone). Otherwise the planned values of Looks(0).Del(M) are
                        ' shown.
                        If M = 2 Then

                            If DosesDone > 0 Then
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815770), 0, ListSamples.FormatNumberValue(Looks(DosesDone).M1.Mean, StringTable.ReadString(181898)), 0, Output, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815775), 0, ListSamples.FormatNumberValue(Looks(DosesDone).M2.Mean, StringTable.ReadString(181898)), 0, Output, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, ListSamples.FormatNumberValue(Looks(DosesDone).Del(M).Delta, StringTable.ReadString(181898)), 0, Output, 3)
                            Else
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815770), 0, Looks(0).Del(M).M1, 0, Output, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815775), 0, Looks(0).Del(M).M2, 0, Output, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, Looks(0).Del(M).Delta, 0, Output, 3)
                            End If
                        Else
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815770), 0, Looks(0).Del(M).M1, 0, Output, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815775), 0, Looks(0).Del(M).M2, 0, Output, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, Looks(0).Del(M).Delta, 0, Output, 3)
                        End If

                        ' Column headings depend on GSDesign. Designs 1 to 4 and 7 use one or two
                        ' boundary columns; designs 5, 6, 8 and 9 add a label row and four
                        ' boundary columns.
                        Select Case Looks(0).GSDesign
                            Case 1
                                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(905604), 0, Output)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Output)

                            Case 2, 3
                                ' GSDesign 2 forces Looks(0).AlternativeHypo to 2. That change
                                ' stays on Looks(0) after this method, and the row code below
                                ' relies on the same value.
                                If Looks(0).GSDesign = 2 Then Looks(0).AlternativeHypo = 2
                                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124648), 0, "", 0, StringTable.ReadString(1124685), 0, Output)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Output)

                            Case 4
                                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, Output)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Output)

                            Case 5, 6
                                If Looks(0).GSDesign = 5 Then Looks(0).AlternativeHypo = 2
                                ' The two variants differ only in the order of two labels, so the
                                ' headings follow the boundary order the rows use for that
                                ' AlternativeHypo.
                                If Looks(0).AlternativeHypo = 2 Then
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, Output)
                                Else
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, Output)
                                End If
                                AutoReportModule.InvokeWithArguments("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, Output)
                                AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, Output)

                            Case 7
                                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, Output)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Output)

                            Case 8, 9
                                If Looks(0).GSDesign = 8 Then Looks(0).AlternativeHypo = 2
                                If Looks(0).AlternativeHypo = 2 Then
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, Output)
                                Else
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, Output)
                                End If
                                AutoReportModule.InvokeWithArguments("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, Output)
                                AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, Output)

                        End Select

                    End If

                    ' Counts rows written so far; after the loop it equals LastIndex.
                    BinsDone = BinsDone + 1

                    If DosesDone = LastIndex And JN = LastIndex And LastIndex = FirstIndex Then
                        ComEst = StringTable.ReadString(195739)
                    Else
                        ComEst = ""
                    End If

                    ' A new 21-slot row per look. Only the slots used by the design's AppendValues
                    ' call are filled, and slot 2 is never written.
                    _row = New Object(20) {}

                    With Looks(DosesDone)

                        ' Looks after DosesDone are projections, so their N1 gets the EstText
                        ' prefix.
                        If JN > DosesDone Then

                            EstText = StringTable.ReadString(195739)

                        Else

                            EstText = ""

                        End If

                        _row(0) = JN.ToString
                        _row(1) = EstText & ListSamples.FormatNumberValue(.N1(JN), N1Format)

                        ' The observed statistic column is filled only for looks already done;
                        ' later looks get an empty cell.
                        If JN <= DosesDone Then
                            If Not .Z = -1.7E+308 Then _row(3) = ListSamples.FormatNumberValue(Looks(JN).Z, _reportFileName)
                        Else
                            _row(3) = ""
                        End If

                        ' Row code mirrors the heading cases, so each design writes as many cells
                        ' as its heading has columns.
                        Select Case Looks(0).GSDesign
                            Case 1
                                With Looks(DosesDone)
                                    ' GSDesign 1 has one boundary. With AlternativeHypo 2 a
                                    ' replicate counts when its statistic is above BE.HiBndZ;
                                    ' otherwise it counts when below BE.LoBndZ.
                                    If Looks(0).AlternativeHypo = 2 Then

                                        ' Each bound goes through TenToMissing before formatting
                                        ' with _unitText, so what the cell shows depends on that
                                        ' helper.
                                        _row(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(JN)), _unitText)

                                        ' Counting runs only for future looks. Done looks keep
                                        ' CumulInc at 0 and show whatever FormatCell gives for
                                        ' them.
                                        If JN > DosesDone Then

                                            BinOutNum = 0

                                            ' With _stageCount 1, each look counts every replicate
                                            ' beyond the bound, even one that crossed earlier.
                                            ' Otherwise only first crossings count. Example: 1000
                                            ' replicates, 50 beyond at look 3 of which 20 crossed
                                            ' at look 2, give 0.05 versus 0.03.
                                            If _stageCount = 1 Then

                                                For I = 1 To _simulationCount

                                                    If TestStatHold(M, JN - DosesDone, I) > .BE.HiBndZ(JN) Then

                                                        BinOutNum = BinOutNum + 1

                                                    End If

                                                Next I

                                            Else

                                                ' IDelStop keeps its 1s from earlier looks, so the
                                                ' look order of the JN loop matters. Counting look 3
                                                ' before look 2 would change every share.
                                                For I = 1 To _simulationCount

                                                    If IDelStop(I) = 0 Then

                                                        If TestStatHold(M, JN - DosesDone, I) > .BE.HiBndZ(JN) Then

                                                            BinOutNum = BinOutNum + 1
                                                            IDelStop(I) = 1

                                                        End If

                                                    End If
                                                Next I

                                            End If

                                            ' Share of all replicates, not of replicates still
                                            ' running. Example: 30 first crossings among 1000 give
                                            ' 0.03.
                                            CumulInc(JN) = BinOutNum / _simulationCount

                                        End If
                                    Else

                                        ' Mirror of the upper-bound branch: the lower bound is
                                        ' crossed when the statistic falls below BE.LoBndZ.
                                        _row(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(JN)), _unitText)

                                        If JN > DosesDone Then

                                            BinOutNum = 0

                                            If _stageCount = 1 Then

                                                For I = 1 To _simulationCount

                                                    If TestStatHold(M, JN - DosesDone, I) < .BE.LoBndZ(JN) Then

                                                        BinOutNum = BinOutNum + 1

                                                    End If

                                                Next I

                                            Else

                                                For I = 1 To _simulationCount

                                                    If IDelStop(I) = 0 Then

                                                        If TestStatHold(M, JN - DosesDone, I) < .BE.LoBndZ(JN) Then

                                                            BinOutNum = BinOutNum + 1
                                                            IDelStop(I) = 1

                                                        End If

                                                    End If
                                                Next I

                                            End If

                                            CumulInc(JN) = BinOutNum / _simulationCount

                                        End If

                                    End If
                                    ' FormatCell receives both JN and DosesDone, so it can tell a
                                    ' projected share from a look already done.
                                    _row(5) = FormatCell(JN, DosesDone, CumulInc(JN), PropsActFormat)

                                End With

                                AutoReportModule.AppendValues(_row(0), 0, _row(1), 0, _row(3), 0, _row(4), 0, _row(5), 0, Output, "", 0)

                            ' GSDesign 2 and 3 pair BE with a second boundary, BH, whose share
                            ' goes to CumulIncAvgZ and cells 6 and 7.
                            Case 2, 3

                                With Looks(DosesDone)

                                    If Looks(0).GSDesign = 2 Then Looks(0).AlternativeHypo = 2

                                    If Looks(0).AlternativeHypo = 2 Then

                                        _row(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(JN)), _unitText)
                                        _row(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(JN)), _unitText)

                                        If JN > DosesDone Then

                                            BinOutNum = 0
                                            CumBin3 = 0

                                            ' In stage-1 mode the ElseIf means a replicate beyond
                                            ' BE at this look is not also counted for BH at the
                                            ' same look.
                                            If _stageCount = 1 Then

                                                For I = 1 To _simulationCount

                                                    If TestStatHold(M, JN - DosesDone, I) > .BE.HiBndZ(JN) Then

                                                        BinOutNum = BinOutNum + 1

                                                    ElseIf TestStatHold(M, JN - DosesDone, I) < .BH.LoBndZ(JN) Then

                                                        CumBin3 = CumBin3 + 1

                                                    End If

                                                Next I

                                            Else

                                                ' BE and BH keep separate flags, IDelStop and
                                                ' JDelStop. A replicate stopped by one boundary can
                                                ' still be counted once by the other, at the same
                                                ' look or a later one.
                                                For I = 1 To _simulationCount

                                                    If IDelStop(I) = 0 Then

                                                        If TestStatHold(M, JN - DosesDone, I) > .BE.HiBndZ(JN) Then

                                                            BinOutNum = BinOutNum + 1
                                                            IDelStop(I) = 1

                                                        End If

                                                    End If

                                                    If JDelStop(I) = 0 Then

                                                        If TestStatHold(M, JN - DosesDone, I) < .BH.LoBndZ(JN) Then

                                                            CumBin3 = CumBin3 + 1
                                                            JDelStop(I) = 1

                                                        End If

                                                    End If
                                                Next I

                                            End If

                                            ' Both shares are divided by all replicates. Example:
                                            ' 1000 replicates with 12 BE and 40 BH crossings give
                                            ' 0.012 and 0.04.
                                            CumulInc(JN) = BinOutNum / _simulationCount
                                            CumulIncAvgZ(JN) = CumBin3 / _simulationCount

                                        End If

                                        _row(5) = FormatCell(JN, DosesDone, CumulInc(JN), PropsActFormat)
                                        _row(7) = FormatCell(JN, DosesDone, CumulIncAvgZ(JN), PropsActFormat)

                                    Else

                                        ' Mirror of the branch above: BE is crossed below its low
                                        ' bound and BH above its high bound.
                                        _row(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(JN)), _unitText)
                                        _row(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(JN)), _unitText)

                                        If JN > DosesDone Then

                                            BinOutNum = 0
                                            CumBin3 = 0

                                            If _stageCount = 1 Then

                                                For I = 1 To _simulationCount

                                                    If TestStatHold(M, JN - DosesDone, I) < .BE.LoBndZ(JN) Then

                                                        BinOutNum = BinOutNum + 1

                                                    ElseIf TestStatHold(M, JN - DosesDone, I) > .BH.HiBndZ(JN) Then

                                                        CumBin3 = CumBin3 + 1

                                                    End If

                                                Next I

                                            Else

                                                For I = 1 To _simulationCount

                                                    If IDelStop(I) = 0 Then

                                                        If TestStatHold(M, JN - DosesDone, I) < .BE.LoBndZ(JN) Then

                                                            BinOutNum = BinOutNum + 1
                                                            IDelStop(I) = 1

                                                        End If

                                                    End If

                                                    If JDelStop(I) = 0 Then

                                                        If TestStatHold(M, JN - DosesDone, I) > .BH.HiBndZ(JN) Then

                                                            CumBin3 = CumBin3 + 1
                                                            JDelStop(I) = 1

                                                        End If

                                                    End If
                                                Next I

                                            End If

                                            CumulInc(JN) = BinOutNum / _simulationCount
                                            CumulIncAvgZ(JN) = CumBin3 / _simulationCount

                                        End If

                                        _row(5) = FormatCell(JN, DosesDone, CumulInc(JN), PropsActFormat)
                                        _row(7) = FormatCell(JN, DosesDone, CumulIncAvgZ(JN), PropsActFormat)

                                    End If

                                End With

                                AutoReportModule.AppendValues(_row(0), 0, _row(1), 0, _row(3), 0, _row(4), 0, _row(5), 0, _row(6), 0, _row(7), 0, Output, "", 0)

                            ' GSDesign 4 pairs BE with BFE. BFE counts go to CumBin2 and
                            ' CumulIncAvgN, and in stage-1 mode the ElseIf keeps a BE count from
                            ' also counting for BFE.
                            Case 4
                                With Looks(DosesDone)
                                    If Looks(0).AlternativeHypo = 2 Then

                                        _row(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(JN)), _unitText)
                                        _row(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(JN)), _unitText)

                                        If JN > DosesDone Then

                                            BinOutNum = 0
                                            CumBin2 = 0

                                            If _stageCount = 1 Then

                                                For I = 1 To _simulationCount

                                                    If TestStatHold(M, JN - DosesDone, I) > .BE.HiBndZ(JN) Then

                                                        BinOutNum = BinOutNum + 1

                                                    ElseIf TestStatHold(M, JN - DosesDone, I) < .BFE.LoBndZ(JN) Then

                                                        CumBin2 = CumBin2 + 1

                                                    End If

                                                Next I

                                            Else

                                                ' BE is checked first, so a replicate that crosses
                                                ' BE at this look is already flagged when the BFE
                                                ' check reads IDelStop.
                                                For I = 1 To _simulationCount

                                                    If IDelStop(I) = 0 Then

                                                        If TestStatHold(M, JN - DosesDone, I) > .BE.HiBndZ(JN) Then

                                                            BinOutNum = BinOutNum + 1
                                                            IDelStop(I) = 1

                                                        End If

                                                    End If

                                                    ' With BFE.Binding 0, a BFE crossing also sets
                                                    ' IDelStop, so the replicate drops out of later BE
                                                    ' and BFE counts. Otherwise BFE is counted at every
                                                    ' look regardless of IDelStop and never stops a
                                                    ' replicate.
                                                    If Looks(0).BFE.Binding = 0 Then

                                                        If IDelStop(I) = 0 Then

                                                            If TestStatHold(M, JN - DosesDone, I) < .BFE.LoBndZ(JN) Then

                                                                CumBin2 = CumBin2 + 1
                                                                IDelStop(I) = 1

                                                            End If

                                                        End If

                                                    Else

                                                        If TestStatHold(M, JN - DosesDone, I) < .BFE.LoBndZ(JN) Then

                                                            CumBin2 = CumBin2 + 1

                                                        End If

                                                    End If
                                                Next I

                                            End If

                                            ' Example: 1000 replicates with 25 BE crossings and 60
                                            ' BFE counts give CumulInc 0.025 and CumulIncAvgN 0.06
                                            ' for this look.
                                            CumulInc(JN) = BinOutNum / _simulationCount
                                            CumulIncAvgN(JN) = CumBin2 / _simulationCount

                                        End If

                                        _row(5) = FormatCell(JN, DosesDone, CumulInc(JN), PropsActFormat)
                                        _row(7) = FormatCell(JN, DosesDone, CumulIncAvgN(JN), PropsActFormat)

                                    Else

                                        ' Mirror of the branch above: BE is crossed below
                                        ' BE.LoBndZ and BFE above BFE.HiBndZ.
                                        _row(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(JN)), _unitText)
                                        _row(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(JN)), _unitText)

                                        If JN > DosesDone Then

                                            BinOutNum = 0
                                            CumBin2 = 0

                                            If _stageCount = 1 Then

                                                For I = 1 To _simulationCount

                                                    If TestStatHold(M, JN - DosesDone, I) < .BE.LoBndZ(JN) Then

                                                        BinOutNum = BinOutNum + 1

                                                    ElseIf TestStatHold(M, JN - DosesDone, I) > .BFE.HiBndZ(JN) Then

                                                        CumBin2 = CumBin2 + 1

                                                    End If

                                                Next I

                                            Else

                                                For I = 1 To _simulationCount

                                                    If IDelStop(I) = 0 Then

                                                        If TestStatHold(M, JN - DosesDone, I) < .BE.LoBndZ(JN) Then

                                                            BinOutNum = BinOutNum + 1
                                                            IDelStop(I) = 1

                                                        End If

                                                    End If

                                                    ' Same Binding rule as in the upper branch, with the
                                                    ' comparison reversed.
                                                    If Looks(0).BFE.Binding = 0 Then

                                                        If IDelStop(I) = 0 Then

                                                            If TestStatHold(M, JN - DosesDone, I) > .BFE.HiBndZ(JN) Then

                                                                CumBin2 = CumBin2 + 1
                                                                IDelStop(I) = 1

                                                            End If

                                                        End If

                                                    Else

                                                        If TestStatHold(M, JN - DosesDone, I) > .BFE.HiBndZ(JN) Then

                                                            CumBin2 = CumBin2 + 1

                                                        End If

                                                    End If
                                                Next I

                                            End If

                                            CumulInc(JN) = BinOutNum / _simulationCount
                                            CumulIncAvgN(JN) = CumBin2 / _simulationCount

                                        End If

                                        _row(5) = FormatCell(JN, DosesDone, CumulInc(JN), PropsActFormat)
                                        _row(7) = FormatCell(JN, DosesDone, CumulIncAvgN(JN), PropsActFormat)

                                    End If

                                End With

                                AutoReportModule.AppendValues(_row(0), 0, _row(1), 0, _row(3), 0, _row(4), 0, _row(5), 0, _row(6), 0, _row(7), 0, Output, "", 0)

                            ' GSDesign 5 and 6 use four boundaries: BE, BFE, BH and BFH. GSDesign
                            ' 5 forces AlternativeHypo to 2, as in the heading code.
                            Case 5, 6
                                With Looks(DosesDone)

                                    If Looks(0).GSDesign = 5 Then Looks(0).AlternativeHypo = 2

                                    If Looks(0).AlternativeHypo = 2 Then

                                        _row(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(JN)), _unitText)
                                        _row(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(JN)), _unitText)
                                        _row(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(JN)), _unitText)
                                        _row(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(JN)), _unitText)

                                        If JN > DosesDone Then

                                            BinOutNum = 0
                                            CumBin2 = 0
                                            CumBin3 = 0
                                            CumBin4 = 0

                                            ' In stage-1 mode two independent checks run per
                                            ' replicate: BE or else BFE, then BH or else BFH. No
                                            ' flag is set, so every look counts afresh.
                                            If _stageCount = 1 Then

                                                For I = 1 To _simulationCount

                                                    If TestStatHold(M, JN - DosesDone, I) > .BE.HiBndZ(JN) Then

                                                        BinOutNum = BinOutNum + 1

                                                    ElseIf TestStatHold(M, JN - DosesDone, I) < .BFE.LoBndZ(JN) Then

                                                        CumBin2 = CumBin2 + 1

                                                    End If

                                                    ' This pair is checked separately from the BE/BFE
                                                    ' pair, so one replicate can add to a count in each
                                                    ' pair at the same look.
                                                    If TestStatHold(M, JN - DosesDone, I) < .BH.LoBndZ(JN) Then

                                                        CumBin3 = CumBin3 + 1

                                                    ElseIf TestStatHold(M, JN - DosesDone, I) > .BFH.HiBndZ(JN) Then

                                                        CumBin4 = CumBin4 + 1

                                                    End If

                                                Next I

                                            Else

                                                ' One shared IDelStop for all four boundaries,
                                                ' checked in the order BE, BH, then the futility
                                                ' pair. The earliest boundary a replicate crosses is
                                                ' the only one that stops it.
                                                For I = 1 To _simulationCount

                                                    If IDelStop(I) = 0 Then

                                                        If TestStatHold(M, JN - DosesDone, I) > .BE.HiBndZ(JN) Then

                                                            BinOutNum = BinOutNum + 1
                                                            IDelStop(I) = 1

                                                        End If

                                                    End If

                                                    ' A replicate just stopped by BE is already flagged
                                                    ' here, so it is not also counted for BH at the same
                                                    ' look.
                                                    If IDelStop(I) = 0 Then

                                                        If TestStatHold(M, JN - DosesDone, I) < .BH.LoBndZ(JN) Then

                                                            CumBin3 = CumBin3 + 1
                                                            IDelStop(I) = 1

                                                        End If

                                                    End If

                                                    ' Futility counting depends on the two Binding
                                                    ' values. Only a combination with a Binding of 0
                                                    ' sets IDelStop, and that needs the statistic inside
                                                    ' both futility bounds.
                                                    If IDelStop(I) = 0 Then

                                                        ' Both bindings 0: the statistic must be below
                                                        ' BFE.LoBndZ and above BFH.HiBndZ, and then both
                                                        ' counts rise and the replicate stops. Example:
                                                        ' bounds 0.4 and -0.4 with statistic 0.1 qualify;
                                                        ' 0.6 does not.
                                                        If Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 0 Then
                                                            If TestStatHold(M, JN - DosesDone, I) < .BFE.LoBndZ(JN) And TestStatHold(M, JN - DosesDone, I) > .BFH.HiBndZ(JN) Then
                                                                CumBin2 = CumBin2 + 1
                                                                CumBin4 = CumBin4 + 1
                                                                IDelStop(I) = 1
                                                            End If

                                                        ElseIf Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 1 Then

                                                            ' BFE.Binding 0 with BFH.Binding 1: CumBin2 rises
                                                            ' and the replicate stops only inside both bounds.
                                                            ' CumBin4 rises whenever the statistic is above
                                                            ' BFH.HiBndZ, without stopping.
                                                            If TestStatHold(M, JN - DosesDone, I) < .BFE.LoBndZ(JN) And TestStatHold(M, JN - DosesDone, I) > .BFH.HiBndZ(JN) Then
                                                                CumBin2 = CumBin2 + 1
                                                                IDelStop(I) = 1
                                                            End If

                                                            If TestStatHold(M, JN - DosesDone, I) > .BFH.HiBndZ(JN) Then
                                                                CumBin4 = CumBin4 + 1
                                                            End If

                                                        ElseIf Looks(0).BFE.Binding = 1 And Looks(0).BFH.Binding = 0 Then

                                                            ' BFE.Binding 1 with BFH.Binding 0: CumBin2 rises
                                                            ' whenever the statistic is below BFE.LoBndZ.
                                                            ' CumBin4 rises and the replicate stops only inside
                                                            ' both bounds.
                                                            If TestStatHold(M, JN - DosesDone, I) < .BFE.LoBndZ(JN) Then
                                                                CumBin2 = CumBin2 + 1
                                                            End If

                                                            If TestStatHold(M, JN - DosesDone, I) < .BFE.LoBndZ(JN) And TestStatHold(M, JN - DosesDone, I) > .BFH.HiBndZ(JN) Then

                                                                CumBin4 = CumBin4 + 1
                                                                IDelStop(I) = 1

                                                            End If

                                                        Else

                                                            ' Any other combination, both 1 included: each
                                                            ' futility bound is counted on its own at every look
                                                            ' and neither stops the replicate.
                                                            If TestStatHold(M, JN - DosesDone, I) < .BFE.LoBndZ(JN) Then

                                                                CumBin2 = CumBin2 + 1

                                                            End If

                                                            If TestStatHold(M, JN - DosesDone, I) > .BFH.HiBndZ(JN) Then

                                                                CumBin4 = CumBin4 + 1

                                                            End If
                                                        End If

                                                    End If
                                                Next I

                                            End If

                                            ' Four shares for this look, each over all replicates.
                                            ' They feed cells 5, 7, 9 and 11 next to the bounds in
                                            ' cells 4, 6, 8 and 10.
                                            CumulInc(JN) = BinOutNum / _simulationCount
                                            CumulIncAvgN(JN) = CumBin2 / _simulationCount
                                            CumulIncAvgZ(JN) = CumBin3 / _simulationCount
                                            CumulIncAvgZ1(JN) = CumBin4 / _simulationCount

                                        End If

                                        _row(5) = FormatCell(JN, DosesDone, CumulInc(JN), PropsActFormat)
                                        _row(7) = FormatCell(JN, DosesDone, CumulIncAvgN(JN), PropsActFormat)
                                        _row(9) = FormatCell(JN, DosesDone, CumulIncAvgZ(JN), PropsActFormat)
                                        _row(11) = FormatCell(JN, DosesDone, CumulIncAvgZ1(JN), PropsActFormat)

                                    Else

                                        ' Mirror branch. BE is crossed below its low bound and BH
                                        ' above its high bound. The futility region lies above
                                        ' BFE.HiBndZ and below BFH.LoBndZ, with the same binding
                                        ' rules as above.
                                        _row(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(JN)), _unitText)
                                        _row(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(JN)), _unitText)
                                        _row(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(JN)), _unitText)
                                        _row(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(JN)), _unitText)

                                        If JN > DosesDone Then

                                            BinOutNum = 0
                                            CumBin2 = 0
                                            CumBin3 = 0
                                            CumBin4 = 0

                                            If _stageCount = 1 Then

                                                For I = 1 To _simulationCount

                                                    If TestStatHold(M, JN - DosesDone, I) < .BE.LoBndZ(JN) Then

                                                        BinOutNum = BinOutNum + 1

                                                    ElseIf TestStatHold(M, JN - DosesDone, I) > .BFE.HiBndZ(JN) Then

                                                        CumBin2 = CumBin2 + 1

                                                    End If

                                                    If TestStatHold(M, JN - DosesDone, I) > .BH.HiBndZ(JN) Then

                                                        CumBin3 = CumBin3 + 1

                                                    ElseIf TestStatHold(M, JN - DosesDone, I) < .BFH.LoBndZ(JN) Then

                                                        CumBin4 = CumBin4 + 1

                                                    End If

                                                Next I

                                            Else

                                                ' Same shared-flag order as the upper branch: BE,
                                                ' then BH, then the futility pair, each only for
                                                ' replicates not yet stopped.
                                                For I = 1 To _simulationCount

                                                    If IDelStop(I) = 0 Then

                                                        If TestStatHold(M, JN - DosesDone, I) < .BE.LoBndZ(JN) Then

                                                            BinOutNum = BinOutNum + 1
                                                            IDelStop(I) = 1

                                                        End If

                                                    End If

                                                    If IDelStop(I) = 0 Then

                                                        If TestStatHold(M, JN - DosesDone, I) > .BH.HiBndZ(JN) Then

                                                            CumBin3 = CumBin3 + 1
                                                            IDelStop(I) = 1

                                                        End If

                                                    End If

                                                    If IDelStop(I) = 0 Then

                                                        ' Mirror of the binding combinations above. Only the
                                                        ' comparisons change; which counts rise and which
                                                        ' stop the replicate stay the same.
                                                        If Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 0 Then
                                                            If TestStatHold(M, JN - DosesDone, I) > .BFE.HiBndZ(JN) And TestStatHold(M, JN - DosesDone, I) < .BFH.LoBndZ(JN) Then
                                                                CumBin2 = CumBin2 + 1
                                                                CumBin4 = CumBin4 + 1
                                                                IDelStop(I) = 1
                                                            End If
                                                        ElseIf Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 1 Then
                                                            If TestStatHold(M, JN - DosesDone, I) > .BFE.HiBndZ(JN) And TestStatHold(M, JN - DosesDone, I) < .BFH.LoBndZ(JN) Then
                                                                CumBin2 = CumBin2 + 1
                                                                IDelStop(I) = 1
                                                            End If
                                                            If TestStatHold(M, JN - DosesDone, I) < .BFH.LoBndZ(JN) Then
                                                                CumBin4 = CumBin4 + 1
                                                            End If
                                                        ElseIf Looks(0).BFE.Binding = 1 And Looks(0).BFH.Binding = 0 Then
                                                            If TestStatHold(M, JN - DosesDone, I) > .BFE.HiBndZ(JN) Then
                                                                CumBin2 = CumBin2 + 1
                                                            End If
                                                            If TestStatHold(M, JN - DosesDone, I) > .BFE.HiBndZ(JN) And TestStatHold(M, JN - DosesDone, I) < .BFH.LoBndZ(JN) Then
                                                                CumBin4 = CumBin4 + 1
                                                                IDelStop(I) = 1
                                                            End If
                                                        Else
                                                            If TestStatHold(M, JN - DosesDone, I) > .BFE.HiBndZ(JN) Then
                                                                CumBin2 = CumBin2 + 1
                                                            End If
                                                            If TestStatHold(M, JN - DosesDone, I) < .BFH.LoBndZ(JN) Then
                                                                CumBin4 = CumBin4 + 1
                                                            End If
                                                        End If

                                                    End If
                                                Next I

                                            End If

                                            CumulInc(JN) = BinOutNum / _simulationCount
                                            CumulIncAvgN(JN) = CumBin2 / _simulationCount
                                            CumulIncAvgZ(JN) = CumBin3 / _simulationCount
                                            CumulIncAvgZ1(JN) = CumBin4 / _simulationCount

                                        End If
                                        _row(5) = FormatCell(JN, DosesDone, CumulInc(JN), PropsActFormat)
                                        _row(7) = FormatCell(JN, DosesDone, CumulIncAvgN(JN), PropsActFormat)
                                        _row(9) = FormatCell(JN, DosesDone, CumulIncAvgZ(JN), PropsActFormat)
                                        _row(11) = FormatCell(JN, DosesDone, CumulIncAvgZ1(JN), PropsActFormat)

                                    End If

                                End With

                                AutoReportModule.AppendValues(_row(0), 0, _row(1), 0, _row(3), 0, _row(4), 0, _row(5), 0, _row(6), 0, _row(7), 0, _row(8), 0, _row(9), 0, _row(10), 0, _row(11), 0, Output, "", 0)

                            ' GSDesign 7 writes the same headings as GSDesign 4 and counts its
                            ' rows the same way, including the BFE.Binding rule.
                            Case 7
                                With Looks(DosesDone)

                                    If Looks(0).AlternativeHypo = 2 Then

                                        _row(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(JN)), _unitText)
                                        _row(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(JN)), _unitText)

                                        If JN > DosesDone Then

                                            BinOutNum = 0
                                            CumBin2 = 0

                                            If _stageCount = 1 Then

                                                For I = 1 To _simulationCount

                                                    If TestStatHold(M, JN - DosesDone, I) > .BE.HiBndZ(JN) Then

                                                        BinOutNum = BinOutNum + 1

                                                    ElseIf TestStatHold(M, JN - DosesDone, I) < .BFE.LoBndZ(JN) Then

                                                        CumBin2 = CumBin2 + 1

                                                    End If

                                                Next I

                                            Else

                                                For I = 1 To _simulationCount

                                                    If IDelStop(I) = 0 Then

                                                        If TestStatHold(M, JN - DosesDone, I) > .BE.HiBndZ(JN) Then

                                                            BinOutNum = BinOutNum + 1
                                                            IDelStop(I) = 1

                                                        End If

                                                    End If

                                                    If Looks(0).BFE.Binding = 0 Then

                                                        If IDelStop(I) = 0 Then

                                                            If TestStatHold(M, JN - DosesDone, I) < .BFE.LoBndZ(JN) Then

                                                                CumBin2 = CumBin2 + 1
                                                                IDelStop(I) = 1

                                                            End If

                                                        End If

                                                    Else

                                                        If TestStatHold(M, JN - DosesDone, I) < .BFE.LoBndZ(JN) Then

                                                            CumBin2 = CumBin2 + 1

                                                        End If

                                                    End If
                                                Next I

                                            End If

                                            CumulInc(JN) = BinOutNum / _simulationCount
                                            CumulIncAvgN(JN) = CumBin2 / _simulationCount

                                        End If

                                        _row(5) = FormatCell(JN, DosesDone, CumulInc(JN), PropsActFormat)
                                        _row(7) = FormatCell(JN, DosesDone, CumulIncAvgN(JN), PropsActFormat)

                                    Else

                                        _row(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(JN)), _unitText)
                                        _row(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(JN)), _unitText)

                                        If JN > DosesDone Then

                                            BinOutNum = 0
                                            CumBin2 = 0

                                            If _stageCount = 1 Then

                                                For I = 1 To _simulationCount

                                                    If TestStatHold(M, JN - DosesDone, I) < .BE.LoBndZ(JN) Then

                                                        BinOutNum = BinOutNum + 1

                                                    ElseIf TestStatHold(M, JN - DosesDone, I) > .BFE.HiBndZ(JN) Then

                                                        CumBin2 = CumBin2 + 1

                                                    End If

                                                Next I

                                            Else

                                                For I = 1 To _simulationCount

                                                    If IDelStop(I) = 0 Then

                                                        If TestStatHold(M, JN - DosesDone, I) < .BE.LoBndZ(JN) Then

                                                            BinOutNum = BinOutNum + 1
                                                            IDelStop(I) = 1

                                                        End If

                                                    End If

                                                    If Looks(0).BFE.Binding = 0 Then

                                                        If IDelStop(I) = 0 Then

                                                            If TestStatHold(M, JN - DosesDone, I) > .BFE.HiBndZ(JN) Then

                                                                CumBin2 = CumBin2 + 1
                                                                IDelStop(I) = 1

                                                            End If

                                                        End If

                                                    Else

                                                        If TestStatHold(M, JN - DosesDone, I) > .BFE.HiBndZ(JN) Then

                                                            CumBin2 = CumBin2 + 1

                                                        End If

                                                    End If
                                                Next I

                                            End If

                                            CumulInc(JN) = BinOutNum / _simulationCount
                                            CumulIncAvgN(JN) = CumBin2 / _simulationCount

                                        End If

                                        _row(5) = FormatCell(JN, DosesDone, CumulInc(JN), PropsActFormat)
                                        _row(7) = FormatCell(JN, DosesDone, CumulIncAvgN(JN), PropsActFormat)

                                    End If

                                End With

                                AutoReportModule.AppendValues(_row(0), 0, _row(1), 0, _row(3), 0, _row(4), 0, _row(5), 0, _row(6), 0, _row(7), 0, Output, "", 0)

                            ' GSDesign 8 and 9 count exactly as 5 and 6. GSDesign 8 forces
                            ' AlternativeHypo to 2 at this point as well.
                            Case 8, 9

                                With Looks(DosesDone)
                                    If Looks(0).GSDesign = 8 Then Looks(0).AlternativeHypo = 2
                                    If Looks(0).AlternativeHypo = 2 Then
                                        _row(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(JN)), _unitText)
                                        _row(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(JN)), _unitText)
                                        _row(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(JN)), _unitText)
                                        _row(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(JN)), _unitText)

                                        If JN > DosesDone Then
                                            BinOutNum = 0
                                            CumBin2 = 0
                                            CumBin3 = 0
                                            CumBin4 = 0
                                            ' Stage-1 mode again: two independent if/else pairs
                                            ' per replicate, with no stop flags.
                                            If _stageCount = 1 Then
                                                For I = 1 To _simulationCount
                                                    If TestStatHold(M, JN - DosesDone, I) > .BE.HiBndZ(JN) Then
                                                        BinOutNum = BinOutNum + 1
                                                    ElseIf TestStatHold(M, JN - DosesDone, I) < .BFE.LoBndZ(JN) Then
                                                        CumBin2 = CumBin2 + 1
                                                    End If
                                                    If TestStatHold(M, JN - DosesDone, I) < .BH.LoBndZ(JN) Then
                                                        CumBin3 = CumBin3 + 1
                                                    ElseIf TestStatHold(M, JN - DosesDone, I) > .BFH.HiBndZ(JN) Then
                                                        CumBin4 = CumBin4 + 1
                                                    End If
                                                Next I
                                            Else
                                                ' Shared IDelStop in the order BE, BH, then
                                                ' futility, so at most one stopping count per
                                                ' replicate across all looks.
                                                For I = 1 To _simulationCount
                                                    If IDelStop(I) = 0 Then
                                                        If TestStatHold(M, JN - DosesDone, I) > .BE.HiBndZ(JN) Then
                                                            BinOutNum = BinOutNum + 1
                                                            IDelStop(I) = 1
                                                        End If
                                                    End If
                                                    If IDelStop(I) = 0 Then
                                                        If TestStatHold(M, JN - DosesDone, I) < .BH.LoBndZ(JN) Then
                                                            CumBin3 = CumBin3 + 1
                                                            IDelStop(I) = 1
                                                        End If
                                                    End If
                                                    ' Binding combinations decide whether the futility
                                                    ' pair stops a replicate; only inside both bounds
                                                    ' with a Binding of 0 does it stop.
                                                    If IDelStop(I) = 0 Then
                                                        If Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 0 Then
                                                            If TestStatHold(M, JN - DosesDone, I) < .BFE.LoBndZ(JN) And TestStatHold(M, JN - DosesDone, I) > .BFH.HiBndZ(JN) Then
                                                                CumBin2 = CumBin2 + 1
                                                                CumBin4 = CumBin4 + 1
                                                                IDelStop(I) = 1
                                                            End If
                                                        ElseIf Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 1 Then
                                                            If TestStatHold(M, JN - DosesDone, I) < .BFE.LoBndZ(JN) And TestStatHold(M, JN - DosesDone, I) > .BFH.HiBndZ(JN) Then
                                                                CumBin2 = CumBin2 + 1
                                                                IDelStop(I) = 1
                                                            End If
                                                            If TestStatHold(M, JN - DosesDone, I) > .BFH.HiBndZ(JN) Then
                                                                CumBin4 = CumBin4 + 1
                                                            End If
                                                        ElseIf Looks(0).BFE.Binding = 1 And Looks(0).BFH.Binding = 0 Then
                                                            If TestStatHold(M, JN - DosesDone, I) < .BFE.LoBndZ(JN) Then
                                                                CumBin2 = CumBin2 + 1
                                                            End If
                                                            If TestStatHold(M, JN - DosesDone, I) < .BFE.LoBndZ(JN) And TestStatHold(M, JN - DosesDone, I) > .BFH.HiBndZ(JN) Then
                                                                CumBin4 = CumBin4 + 1
                                                                IDelStop(I) = 1
                                                            End If
                                                        Else
                                                            If TestStatHold(M, JN - DosesDone, I) < .BFE.LoBndZ(JN) Then
                                                                CumBin2 = CumBin2 + 1
                                                            End If
                                                            If TestStatHold(M, JN - DosesDone, I) > .BFH.HiBndZ(JN) Then
                                                                CumBin4 = CumBin4 + 1
                                                            End If
                                                        End If
                                                    End If
                                                Next I
                                            End If
                                            CumulInc(JN) = BinOutNum / _simulationCount
                                            CumulIncAvgN(JN) = CumBin2 / _simulationCount
                                            CumulIncAvgZ(JN) = CumBin3 / _simulationCount
                                            CumulIncAvgZ1(JN) = CumBin4 / _simulationCount
                                        End If
                                        _row(5) = FormatCell(JN, DosesDone, CumulInc(JN), PropsActFormat)
                                        _row(7) = FormatCell(JN, DosesDone, CumulIncAvgN(JN), PropsActFormat)
                                        _row(9) = FormatCell(JN, DosesDone, CumulIncAvgZ(JN), PropsActFormat)
                                        _row(11) = FormatCell(JN, DosesDone, CumulIncAvgZ1(JN), PropsActFormat)
                                    Else
                                        _row(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(JN)), _unitText)
                                        _row(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(JN)), _unitText)
                                        _row(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(JN)), _unitText)
                                        _row(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(JN)), _unitText)
                                        ' Mirror of the upper branch for the other
                                        ' AlternativeHypo, with every comparison reversed.
                                        If JN > DosesDone Then
                                            BinOutNum = 0
                                            CumBin2 = 0
                                            CumBin3 = 0
                                            CumBin4 = 0
                                            If _stageCount = 1 Then
                                                For I = 1 To _simulationCount
                                                    If TestStatHold(M, JN - DosesDone, I) < .BE.LoBndZ(JN) Then
                                                        BinOutNum = BinOutNum + 1
                                                    ElseIf TestStatHold(M, JN - DosesDone, I) > .BFE.HiBndZ(JN) Then
                                                        CumBin2 = CumBin2 + 1
                                                    End If
                                                    If TestStatHold(M, JN - DosesDone, I) > .BH.HiBndZ(JN) Then
                                                        CumBin3 = CumBin3 + 1
                                                    ElseIf TestStatHold(M, JN - DosesDone, I) < .BFH.LoBndZ(JN) Then
                                                        CumBin4 = CumBin4 + 1
                                                    End If
                                                Next I
                                            Else
                                                For I = 1 To _simulationCount
                                                    If IDelStop(I) = 0 Then
                                                        If TestStatHold(M, JN - DosesDone, I) < .BE.LoBndZ(JN) Then
                                                            BinOutNum = BinOutNum + 1
                                                            IDelStop(I) = 1
                                                        End If
                                                    End If
                                                    If IDelStop(I) = 0 Then
                                                        If TestStatHold(M, JN - DosesDone, I) > .BH.HiBndZ(JN) Then
                                                            CumBin3 = CumBin3 + 1
                                                            IDelStop(I) = 1
                                                        End If
                                                    End If
                                                    ' Same four binding combinations as the upper
                                                    ' branch, using the mirrored futility region above
                                                    ' BFE.HiBndZ and below BFH.LoBndZ.
                                                    If IDelStop(I) = 0 Then
                                                        If Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 0 Then
                                                            If TestStatHold(M, JN - DosesDone, I) > .BFE.HiBndZ(JN) And TestStatHold(M, JN - DosesDone, I) < .BFH.LoBndZ(JN) Then
                                                                CumBin2 = CumBin2 + 1
                                                                CumBin4 = CumBin4 + 1
                                                                IDelStop(I) = 1
                                                            End If
                                                        ElseIf Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 1 Then
                                                            If TestStatHold(M, JN - DosesDone, I) > .BFE.HiBndZ(JN) And TestStatHold(M, JN - DosesDone, I) < .BFH.LoBndZ(JN) Then
                                                                CumBin2 = CumBin2 + 1
                                                                IDelStop(I) = 1
                                                            End If
                                                            If TestStatHold(M, JN - DosesDone, I) < .BFH.LoBndZ(JN) Then
                                                                CumBin4 = CumBin4 + 1
                                                            End If
                                                        ElseIf Looks(0).BFE.Binding = 1 And Looks(0).BFH.Binding = 0 Then
                                                            If TestStatHold(M, JN - DosesDone, I) > .BFE.HiBndZ(JN) Then
                                                                CumBin2 = CumBin2 + 1
                                                            End If
                                                            If TestStatHold(M, JN - DosesDone, I) > .BFE.HiBndZ(JN) And TestStatHold(M, JN - DosesDone, I) < .BFH.LoBndZ(JN) Then
                                                                CumBin4 = CumBin4 + 1
                                                                IDelStop(I) = 1
                                                            End If
                                                        Else
                                                            If TestStatHold(M, JN - DosesDone, I) > .BFE.HiBndZ(JN) Then
                                                                CumBin2 = CumBin2 + 1
                                                            End If
                                                            If TestStatHold(M, JN - DosesDone, I) < .BFH.LoBndZ(JN) Then
                                                                CumBin4 = CumBin4 + 1
                                                            End If
                                                        End If
                                                    End If
                                                Next I
                                            End If
                                            CumulInc(JN) = BinOutNum / _simulationCount
                                            CumulIncAvgN(JN) = CumBin2 / _simulationCount
                                            CumulIncAvgZ(JN) = CumBin3 / _simulationCount
                                            CumulIncAvgZ1(JN) = CumBin4 / _simulationCount
                                        End If
                                        _row(5) = FormatCell(JN, DosesDone, CumulInc(JN), PropsActFormat)
                                        _row(7) = FormatCell(JN, DosesDone, CumulIncAvgN(JN), PropsActFormat)
                                        _row(9) = FormatCell(JN, DosesDone, CumulIncAvgZ(JN), PropsActFormat)
                                        _row(11) = FormatCell(JN, DosesDone, CumulIncAvgZ1(JN), PropsActFormat)
                                    End If
                                End With

                                AutoReportModule.AppendValues(_row(0), 0, _row(1), 0, _row(3), 0, _row(4), 0, _row(5), 0, _row(6), 0, _row(7), 0, _row(8), 0, _row(9), 0, _row(10), 0, _row(11), 0, Output, "", 0)

                        End Select

                    End With
                Next JN

                ' Footer text goes below the boundary table before the layout call closes it.
                If DosesDone < LastIndex Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1125073), 0, Output, 0)
                ElseIf DosesDone = LastIndex And LastIndex = FirstIndex Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1125261), 0, Output, 0)
                End If

                ' Closes the boundary table as one block. The same layout arguments are used for
                ' every table this method writes.
                AutoReportModule.ApplyKeepTogetherLayout(Output, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

                ' Resets the header gate, so the events table writes its own heading on its first
                ' row.
                cOutCount = 0
                BinsDone = 0

                ' Events table: one row per look, with observed counts for done looks and
                ' simulated means for later ones.
                For JT = 1 To LastIndex

                    If BinsDone = 0 Or cOutCount = 0 Then

                        cOutCount = 1

                        ' Same heading lines as the boundary table (title with Delta, replicate
                        ' count, seed and means), without the missing-count and design notes.
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1132646) & ListSamples.FormatNumberValue(Looks(DosesDone).Del(M).Delta, StringTable.ReadString(181898)), 0, Output)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, ListSamples.FormatNumberValue(_simulationCount, "0"), 0, Output, 3)
                        AutoReportModule.AppendFormattedNumber(TextBuilder.FormatSeed(_randomSeed, _seedWasGenerated, StringTable.ReadString(532631)), 0, Output, 3)

                        If M = 2 Then

                            If DosesDone > 0 Then
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815770), 0, ListSamples.FormatNumberValue(Looks(DosesDone).M1.Mean, StringTable.ReadString(181898)), 0, Output, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815775), 0, ListSamples.FormatNumberValue(Looks(DosesDone).M2.Mean, StringTable.ReadString(181898)), 0, Output, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, ListSamples.FormatNumberValue(Looks(DosesDone).Del(M).Delta, StringTable.ReadString(181898)), 0, Output, 3)
                            Else
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815770), 0, Looks(0).Del(M).M1, 0, Output, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815775), 0, Looks(0).Del(M).M2, 0, Output, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, Looks(0).Del(M).Delta, 0, Output, 3)
                            End If
                        Else
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815770), 0, Looks(0).Del(M).M1, 0, Output, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815775), 0, Looks(0).Del(M).M2, 0, Output, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, Looks(0).Del(M).Delta, 0, Output, 3)
                        End If

                        ' Three heading rows give the events table its own column labels,
                        ' independent of GSDesign.
                        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1132691), 0, "", 0, Output)
                        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(568670), 0, "", 0, Output)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(435369), 0, StringTable.ReadString(193483), 0, Output)

                    End If

                    BinsDone = BinsDone + 1

                    If DosesDone = LastIndex And JT = LastIndex And LastIndex = FirstIndex Then
                        ComEst = StringTable.ReadString(195739)
                    Else
                        ComEst = ""
                    End If

                    _row = New Object(20) {}

                    With Looks(DosesDone)

                        ' Looks after DosesDone get prefixes on N1, events and time, so projected
                        ' values read differently from observed ones.
                        If JT > DosesDone Then
                            PrefixText = StringTable.ReadString(195739)
                            EventPrefix = StringTable.ReadString(976413)
                        Else
                            PrefixText = ""
                            EventPrefix = ""
                        End If

                        _row(0) = JT.ToString

                        ' Done looks show recorded N1, the observed statistic and EventCount1.
                        ' Later looks show N1 with N1Format and the simulated mean from ZHold.
                        If JT <= DosesDone Then
                            _row(1) = PrefixText & ListSamples.FormatNumberValue(.N1(JT), StringTable.ReadString(560651))
                            If Not .Z = -1.7E+308 Then _row(3) = ListSamples.FormatNumberValue(Looks(JT).Z, _reportFileName)
                            _row(4) = EventPrefix & ListSamples.FormatNumberValue(.EventCount1(JT), StringTable.ReadString(560651))
                        Else
                            _row(1) = PrefixText & ListSamples.FormatNumberValue(.N1(JT), N1Format)
                            _row(3) = ""
                            ' Look number JT maps to offset JT - DosesDone in ZHold. Example:
                            ' DosesDone 2 and JT 4 read ZHold(M, 2).
                            _row(4) = EventPrefix & ListSamples.FormatNumberValue(ZHold(M, JT - DosesDone), StringTable.ReadString(1132728))
                        End If

                        ' TimeVal from Looks(DosesDone) is shown for every look, done or not, with
                        ' the projection prefix on later looks.
                        _row(6) = PrefixText & ListSamples.FormatNumberValue(.TimeVal(JT), N1Format)

                        AutoReportModule.AppendValues(_row(0), 0, _row(1), 0, _row(3), 0, _row(4), 0, _row(6), 0, Output, "", 0)

                    End With
                Next JT

                ' Two footer lines explain the events table before the layout call closes it.
                If DosesDone < LastIndex Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1132755), 0, Output, 0)
                    AutoReportModule.AddFooterText(StringTable.ReadString(1132945), 0, Output, 0)
                ElseIf DosesDone = LastIndex And LastIndex = FirstIndex Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1132988), 0, Output, 0)
                End If

                ' Same block layout as the boundary table, so both tables of a scenario print
                ' alike.
                AutoReportModule.ApplyKeepTogetherLayout(Output, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            Next M
        Else
            ' No look remains. Each active scenario gets a heading block and a closing note, with
            ' no simulation and no tables.
            NOut = 0

            For DelIndex = 1 To Looks(0).NumDels

                If DelIndex = 1 And Looks(0).DelDesignFlag = 0 Then Continue For
                If DelIndex = 2 And Looks(0).DelDataFlag = 0 Then Continue For

                ' Reset for each scenario; both counters are 0 here, so the heading block below is
                ' written for every active scenario.
                HeadCount = 0
                BinsDone = 0

                If BinsDone = 0 Or HeadCount = 0 Then

                    HeadCount = 1

                    If DelIndex = 2 Then
                        ' Scenario 2 takes its Delta as the difference of the last look's two
                        ' means, joined to the label by string conversion. Example: 10.5 and 8.0
                        ' give 2.5.
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & (Looks(LastIndex).M1.Mean - Looks(LastIndex).M2.Mean), 0, Output)
                    Else
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & Looks(DosesDone).Del(DelIndex).Delta, 0, Output)
                    End If

                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, StringTable.ReadString(167297), 0, Output, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, Looks(0).AltHypoStr, 0, Output, 3)

                    ' Scenario 2 shows observed means from Looks(LastIndex). Other scenarios show
                    ' planned values from Looks(0).Del(DelIndex).
                    If DelIndex = 2 Then
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815770), 0, Looks(LastIndex).M1.Mean, 0, Output, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815775), 0, Looks(LastIndex).M2.Mean, 0, Output, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, Looks(LastIndex).M1.Mean - Looks(LastIndex).M2.Mean, 0, Output, 3)
                    Else
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815770), 0, Looks(0).Del(DelIndex).M1, 0, Output, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815775), 0, Looks(0).Del(DelIndex).M2, 0, Output, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, Looks(0).Del(DelIndex).Delta, 0, Output, 3)
                    End If

                End If

                BinsDone = BinsDone + 1

                ' A blank line, then a closing note, follow the heading block.
                AutoReportModule.AppendFormattedNumber("", 0, Output, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125261), 0, Output, 3)

                ' Closes the scenario's block with the same layout settings as the tables above.
                AutoReportModule.ApplyKeepTogetherLayout(Output, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            Next DelIndex
        End If

    End Sub

End Class
End Namespace
