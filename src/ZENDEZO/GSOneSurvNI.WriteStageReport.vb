' Runs a Monte Carlo projection from the current interim look and writes the report tables that
' come from it. In a first pass, for each enabled scenario index, every replicate completes the
' open records of the observed subjects and enrolls the remaining ones. It then computes a
' statistic for each later stage and stores the results in zStats, the failed calls in failCount
' and the summed information in avgInfo. A second pass over the same scenarios compares the stored
' statistics with the current look's boundaries to estimate crossing probabilities per stage. It
' writes a stopping-probability table and a sample-size, events and time table through
' AutoReportModule. When look has reached MaxStage, nothing is simulated and only a short closing
' block is written for each scenario.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurvNI

    ''' <summary>
    ''' Simulate the remaining looks from the current look and write the stopping probability tables.
    ''' </summary>
    ''' <param name="look">Current look</param>
    ''' <param name="printCount">Running count of rows written under the current heading</param>
    ''' <remarks></remarks>
    Private Sub WriteStageReport(ByVal look As Integer, ByRef printCount As Integer)

        ' stopFlag marks replicates already counted as stopped at an earlier stage, so later
        ' stages skip them. stopFlagH does the same for the BH boundary in designs 2 and 3 only.
        ' Both are indexed 1 to _simulationCount and are created only when _pointCount is 0. When
        ' _pointCount is 1, the counting code never reads them.
        Dim stopFlag() As Integer, stopFlagH() As Integer
        ' Passed to every statistic call, and its value after each call is summed into avgInfo, so
        ' the information column of the second table depends on what that call leaves in it.
        Dim infoValue As Double
        ' avgInfo(scenario, relative look) first collects the sum of infoValue over all replicates
        ' and is then divided into a mean. The second table prints that mean for every stage after
        ' the current look.
        Dim avgInfo(,) As Double
        Dim failText As String
        ' failCount(scenario, relative look) counts the replicates whose statistic came back as
        ' -1.7E+308. The stopping-table header lists these counts whenever their sum for the
        ' scenario is above zero.
        Dim failCount(,) As Integer
        Dim nGroup2 As Integer, nSample2 As Integer
        ' zStats(scenario, relative look, replicate) keeps every simulated statistic until the
        ' table pass. Relative look r means absolute stage look + r. With look = 2 and MaxStage =
        ' 5, the middle index runs 1 to 3 for stages 3, 4 and 5.
        Dim zStats(,,) As Double
        Dim totalFails As Integer
        ' Accrual time still left after the current stage time. It decides whether new subjects
        ' all start at the stage time or are offset from it.
        Dim remainingTime As Double
        Dim stopFlag3() As Integer, stopFlag4() As Integer
        ' Crossing counts for the BE, BH, BFE and BFH boundaries at one stage. They are reset to
        ' zero before each stage after look is tallied, so they never carry over between stages.
        Dim countE As Integer, countH As Integer, countFE As Integer, countFH As Integer
        ' Mean passed to the event-time draws. It is chosen once per scenario and then used for
        ' both observed and new subjects in every replicate.
        Dim sumProb As Double, meanTime1 As Double
        Dim iObs As Integer, iDel As Integer, iSim As Integer, iSubj As Integer, iLook As Integer, iRep As Integer
        Dim finalMark As String
        Dim censorTime As Double, censorDelay As Double
        Dim nObserved As Integer, nTotal As Integer
        ' Probabilities indexed by absolute stage, 1 to MaxStage. Only stages after look are
        ' tallied, so the entries for earlier stages keep the 0 that ReDim gives them.
        Dim probE() As Double, probH() As Double, probFE() As Double, probFH() As Double
        Dim eventTime As Double
        Dim designLabel As String
        ' The 0-suffixed arrays hold the observed event flags and the start and end times, copied
        ' once from the current look. The unsuffixed arrays are rebuilt for each replicate and
        ' hold the observed plus the simulated subjects.
        Dim eventFlag0() As Double, eventFlag() As Double, endTime0() As Double, endTime() As Double, startTime0() As Double, startTime() As Double
        Dim eventFlag2Base() As Double, eventFlag2() As Double, endTime2Base() As Double, endTime2() As Double, startTime2Base() As Double, startTime2() As Double
        Dim zValue As Double
        Dim nFound As Integer
        Dim combos As Object
        Dim jDel As Integer, headerDone As Integer, iStage As Integer, jStage As Integer, kStage As Integer
        Dim stagePrefix As String
        Dim mStage As Integer
        Dim stagePrefix2 As String, countPrefix As String
        Dim nWritten As Integer, kDel As Integer, headerDone2 As Integer

        ' Simulation runs only while stages remain after the current look. When look equals or
        ' exceeds MaxStage, this whole block is skipped, and the matching test in the table pass
        ' sends control to the final-look block.
        If look < MaxStage Then
            ' nTotal is the planned count at the last stage, converted by ToWholeNumber. Subjects
            ' nObserved + 1 through nTotal are enrolled by simulation. If nTotal is not above
            ' nObserved, that enrollment loop does not run.
            nTotal = SpecialFunctions.ToWholeNumber(Looks(look).N1(MaxStage))
            ' nObserved comes from the sample count of the current look's M1 and bounds the copy
            ' of observed records below.
            nObserved = CInt(Looks(look).M1.N)
            ' The arrays are used from index 1. Slot 0 is allocated by ReDim but never filled or
            ' read in this method.
            ReDim eventFlag0(nObserved)
            ReDim eventFlag2Base(nGroup2)
            ReDim startTime0(nObserved)
            ReDim startTime2Base(nGroup2)
            ReDim endTime0(nObserved)
            ReDim endTime2Base(nGroup2)
            ' Snapshot of the current look's observed records. Each replicate copies from these
            ' local arrays, so its writes of simulated end times and flags go to per-replicate
            ' arrays and not back into Looks(look).
            For iObs = 1 To nObserved
                eventFlag0(iObs) = Looks(look).X1(iObs)
                startTime0(iObs) = Looks(look).X1Start(iObs)
                endTime0(iObs) = Looks(look).X1End(iObs)
            Next iObs
            ' The dimensions are scenario index, remaining looks and replicate number. Memory
            ' grows with the product: for example 3 × 4 × 10001 slots for NumDels = 2, three
            ' remaining looks and 10000 replicates, index 0 included in each dimension.
            ReDim zStats(Looks(0).NumDels, MaxStage - look, _simulationCount)
            ReDim failCount(Looks(0).NumDels, MaxStage - look)
            ReDim avgInfo(Looks(0).NumDels, MaxStage - look)
            ' For example, AccrualRate 24 and StageTimes(look) 18 leave 6 units of accrual time. A
            ' value of zero or less sends every new subject to the first branch of the start-time
            ' test below.
            remainingTime = AccrualRate - StageTimes(look)

            ' Each scenario index gets its own full set of replicates. Index 1 is skipped when
            ' DelDesignFlag is 0 and index 2 when DelDataFlag is 0, while any other index always
            ' runs. The table pass repeats the same two tests, so both passes visit the same
            ' scenarios.
            For iDel = 1 To Looks(0).NumDels
                If iDel = 1 And Looks(0).DelDesignFlag = 0 Then
                    Continue For
                End If
                If iDel = 2 And Looks(0).DelDataFlag = 0 Then
                    Continue For
                End If
                ' meanTime1 drives the simulated event times. Scenario 2 after look 0 uses the
                ' mean observed in Looks(look).M1. Scenario 2 at look 0 and every other scenario
                ' use the design value Looks(0).Del(iDel).M1.
                If iDel = 2 Then
                    If look > 0 Then
                        meanTime1 = Looks(look).M1.Mean
                    Else
                        meanTime1 = Looks(0).Del(iDel).M1
                    End If
                Else
                    meanTime1 = Looks(0).Del(iDel).M1
                End If

                ' Replicates are generated one at a time, and only their statistics and
                ' information values are kept. That is why the per-subject arrays can be rebuilt
                ' for each replicate.
                For iRep = 1 To _simulationCount
                    ' Progress note every 1000 replicates. With _simulationCount = 2500, notes
                    ' appear at 1000 and 2000 and none at the end. With fewer than 1000
                    ' replicates, none appear at all.
                    If iRep Mod 1000 = 0 Then
                        StyleMapper.AppendLine(PanelForm.RichTextBox_Notes, StringTable.ReadString(1124510) & iRep.ToString() & StringTable.ReadString(49839) & _simulationCount.ToString() & StringTable.ReadString(37224))
                    End If
                    ' Fresh arrays sized to nTotal for this replicate. Slots 1 to nTotal are all
                    ' written by the two subject loops below before any statistic is computed, so
                    ' nothing from the previous replicate survives.
                    ReDim eventFlag(nTotal)
                    ReDim eventFlag2(nSample2)
                    ReDim startTime(nTotal)
                    ReDim startTime2(nSample2)
                    ReDim endTime(nTotal)
                    ReDim endTime2(nSample2)

                    'Subjects already enrolled
                    For iSubj = 1 To nObserved
                        ' Observed values are copied unchanged. Only a subject whose stored end
                        ' time is the -1.7E+308 value tested next receives a simulated outcome.
                        eventFlag(iSubj) = eventFlag0(iSubj)
                        startTime(iSubj) = startTime0(iSubj)
                        endTime(iSubj) = endTime0(iSubj)
                        ' A subject whose end time equals -1.7E+308 gets a simulated event time
                        ' and censoring time. Both are counted from the current stage time, not
                        ' from the subject's own start, so open records always end after
                        ' StageTimes(look).
                        If endTime(iSubj) = -1.7E+308 Then
                            eventTime = StageTimes(look) + PlotFrameLayout.SampleExponentialTime(meanTime1)
                            ' The censoring delay is drawn by the same sampler, with
                            ' DesignVariance passed where the event draw passes meanTime1.
                            censorDelay = PlotFrameLayout.SampleExponentialTime(DesignVariance)
                            censorTime = StageTimes(look) + censorDelay
                            ' The earlier of event and censoring decides the outcome. With
                            ' StageTimes(look) = 12, an event draw of 5 and a censoring draw of 8,
                            ' eventTime 17 is below censorTime 20, so the end is 17 with flag 1. A
                            ' censoring delay equal to -1.7E+308 also forces the event branch.
                            If censorDelay = -1.7E+308 Or eventTime < censorTime Then
                                endTime(iSubj) = eventTime
                                eventFlag(iSubj) = 1
                            Else
                                endTime(iSubj) = censorTime
                                eventFlag(iSubj) = 0
                            End If
                        End If
                    Next iSubj

                    'Subjects still to be enrolled
                    For iSubj = nObserved + 1 To nTotal
                        ' New subjects start at the current stage time once accrual time is used
                        ' up. Otherwise their start is the stage time plus
                        ' ComputeExpectedDuration, called with IntegrationSteps,
                        ' SpendingParameter, _alphaLevel and remainingTime, none of which change
                        ' inside this loop.
                        If remainingTime <= 0 Then
                            startTime(iSubj) = StageTimes(look)
                        Else
                            startTime(iSubj) = StageTimes(look) + PlotFrameLayout.ComputeExpectedDuration(IntegrationSteps, SpendingParameter, _alphaLevel, remainingTime)
                        End If
                        ' Unlike open observed records, new subjects measure both their event time
                        ' and their censoring time from their own start, so a later start pushes
                        ' both later. The flag follows the same earlier-wins rule as above.
                        eventTime = startTime(iSubj) + PlotFrameLayout.SampleExponentialTime(meanTime1)
                        censorDelay = PlotFrameLayout.SampleExponentialTime(DesignVariance)
                        censorTime = startTime(iSubj) + censorDelay
                        If censorDelay = -1.7E+308 Or eventTime < censorTime Then
                            endTime(iSubj) = eventTime
                            eventFlag(iSubj) = 1
                        Else
                            endTime(iSubj) = censorTime
                            eventFlag(iSubj) = 0
                        End If
                    Next iSubj

                    ' One statistic per remaining stage, all computed from the same simulated
                    ' subject set of this replicate. The call gets the absolute stage look +
                    ' iLook, the current look's InfoPropsActTime and TimeScale, and the design
                    ' values Sig2K(0), AlternativeHypo and NIM from Looks(0).
                    For iLook = 1 To MaxStage - look
                        ' Looks(0).AlternativeHypo is read here, before the table pass may set it
                        ' to 2 for designs 2, 5 and 8. So a value forced there reaches the
                        ' statistics only in later calls of this method.
                        zValue = PlotFrameLayout.ComputeObjectSignedStatisticMinus(nTotal, startTime, endTime, eventFlag, look + iLook, Looks(look).InfoPropsActTime, TimeScale, infoValue, Looks(0).Sig2K(0), Looks(0).AlternativeHypo, Looks(0).NIM)
                        ' A failed statistic is counted per scenario and per relative look. It is
                        ' then stored as 0 rather than dropped, so every look keeps _simulationCount
                        ' values and the probability denominators stay the same.
                        If zValue = -1.7E+308 Then
                            failCount(iDel, iLook) = failCount(iDel, iLook) + 1
                            zValue = 0
                        End If
                        ' Stored by relative look, so zStats(iDel, 1, iRep) always holds the
                        ' statistic for stage look + 1, whatever the current look is.
                        zStats(iDel, iLook, iRep) = zValue
                        ' infoValue is summed after every call, whether or not the statistic
                        ' failed. The loop at the end of the scenario turns the sum into a mean.
                        avgInfo(iDel, iLook) = avgInfo(iDel, iLook) + infoValue
                    Next iLook
                Next iRep

                ' The divisor is _simulationCount for every relative look. With _simulationCount =
                ' 0, no replicate runs and the division is 0/0, which gives NaN for these Double
                ' values.
                For iLook = 1 To MaxStage - look
                    avgInfo(iDel, iLook) = avgInfo(iDel, iLook) / _simulationCount
                Next iLook
            Next iDel
        End If

        ' Second pass. For each enabled scenario it writes first a stopping-probability table and
        ' then a sample-size, events and time table, both read from the arrays filled above.
        If look < MaxStage Then
            ' Sets entry 0 of the current look's BE cumulative-spent array to zero before any
            ' table is written. This changes shared look state, and the change persists after the
            ' call.
            Looks(look).BE.LoSpentCum(0) = 0
            combos = SpecialFunctions.CountCombinations(look, MaxStage - 1)
            nFound = 0

            ' Same skip rules as the simulation pass, so jDel only visits indices whose zStats,
            ' failCount and avgInfo rows were filled.
            For jDel = 1 To Looks(0).NumDels
                If jDel = 1 And Looks(0).DelDesignFlag = 0 Then
                    Continue For
                End If
                If jDel = 2 And Looks(0).DelDataFlag = 0 Then
                    Continue For
                End If
                ' headerDone and printCount are reset for each scenario, so each scenario's table
                ' starts with its own header. printCount is the ByRef argument, so the caller sees
                ' the row count of the last table written.
                headerDone = 0
                printCount = 0
                ' With _pointCount = 0, the stop flags are recreated for each scenario, so a
                ' replicate stopped in one scenario starts unflagged in the next.
                If _pointCount = 0 Then
                    ReDim stopFlag(_simulationCount)
                    ReDim stopFlagH(_simulationCount)
                    ReDim stopFlag3(_simulationCount)
                    ReDim stopFlag4(_simulationCount)
                End If
                ' Probabilities are rebuilt for each scenario, so a stage left untallied shows 0
                ' rather than a value from the previous scenario.
                ReDim probE(MaxStage)
                ReDim probH(MaxStage)
                ReDim probFE(MaxStage)
                ReDim probFH(MaxStage)
                sumProb = 0

                '------------------------------------
                ' **** STOPPING PROBABILITIES ****
                '------------------------------------
                For iStage = 1 To MaxStage
                    ' Both counters were just reset, so this block runs once, on the first stage
                    ' row of each scenario's stopping table.
                    If printCount = 0 Or headerDone = 0 Then
                        headerDone = 1
                        ' The title carries the current look's Delta for this scenario. The next
                        ' two lines give the replicate count and the seed as formatted by
                        ' FormatSeed with _seedWasGenerated.
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(Looks(look).Del(jDel).Delta, StringTable.ReadString(181898)), 0, Header)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, ListSamples.FormatNumberValue(_simulationCount, 0), 0, Header, 3)
                        AutoReportModule.AppendFormattedNumber(TextBuilder.FormatSeed(_randomSeed, _seedWasGenerated, StringTable.ReadString(532631)), 0, Header, 3)
                        ' Failures are summed over all remaining looks for this scenario. The
                        ' failure lines appear only when that sum is above zero, so a run with no
                        ' failed statistics keeps a shorter header.
                        totalFails = 0
                        For jStage = 1 To MaxStage - look
                            totalFails = totalFails + failCount(jDel, jStage)
                        Next jStage
                        If totalFails > 0 Then
                            AutoReportModule.AppendFormattedNumber("", 0, Header, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1132402), 0, Header, 3)
                            failText = ""
                            ' Builds one text that lists the failure count for each absolute
                            ' stage. With look = 1 and MaxStage = 3, it gets entries for stages 2
                            ' and 3, and the separator string is added only between entries, never
                            ' after the last one.
                            For kStage = 1 To MaxStage - look
                                failText = failText & StringTable.ReadString(1132600) & (look + kStage).ToString() & StringTable.ReadString(437982) & failCount(jDel, kStage)
                                If kStage < MaxStage - look Then
                                    failText &= StringTable.ReadString(193492)
                                End If
                            Next kStage
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1132613), 0, failText, 0, Header, 3)
                            AutoReportModule.AppendFormattedNumber("", 0, Header, 3)
                        End If
                        ' Binding rules, design notes, alternative and NIM all come from the
                        ' design-level look Looks(0), not from the current look.
                        PlotFrameLayout.AddBindingRules(Looks(0), Header)
                        PlotFrameLayout.WriteDesignNotes(_pointCount, Looks(0), Header)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, Looks(0).AltHypoStr, 0, Header, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, Looks(0).NIM, 0, Header, 3)
                        ' The design label is built from the analysis index and the alpha and
                        ' power spending settings, and is printed as one header line.
                        designLabel = BuildDesignLabel(_analysisIndex, _alphaSpending, _powerSpending)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1132144), 0, designLabel, 0, Header, 3)
                        ' The mean lines follow the same choice as meanTime1 in the simulation.
                        ' Scenario 2 after look 0 reports the observed M1 and M2 means and the
                        ' current look's Delta. Every other case reports the design values from
                        ' Looks(0).Del(jDel).
                        If jDel = 2 Then
                            If look > 0 Then
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815770), 0, ListSamples.FormatNumberValue(Looks(look).M1.Mean, StringTable.ReadString(181898)), 0, Header, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815775), 0, ListSamples.FormatNumberValue(Looks(look).M2.Mean, StringTable.ReadString(181898)), 0, Header, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, ListSamples.FormatNumberValue(Looks(look).Del(jDel).Delta, StringTable.ReadString(181898)), 0, Header, 3)
                            Else
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815770), 0, Looks(0).Del(jDel).M1, 0, Header, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815775), 0, Looks(0).Del(jDel).M2, 0, Header, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, Looks(0).Del(jDel).Delta, 0, Header, 3)
                            End If
                        Else
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815770), 0, Looks(0).Del(jDel).M1, 0, Header, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815775), 0, Looks(0).Del(jDel).M2, 0, Header, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, Looks(0).Del(jDel).Delta, 0, Header, 3)
                        End If

                        ' Column headings depend on GSDesign. Design 1 has one bound and
                        ' probability pair, designs 2, 3, 4 and 7 have two pairs, and designs 5,
                        ' 6, 8 and 9 have four. These match the columns each row writes further
                        ' down.
                        Select Case Looks(0).GSDesign
                            Case 1
                                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(905604), 0, Header)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Header)
                            Case 2, 3
                                ' Designs 2, 5 and 8 force Looks(0).AlternativeHypo to 2 while the
                                ' header is written. The row code sets it again, so the rows and
                                ' every later call of this method see 2.
                                If Looks(0).GSDesign = 2 Then
                                    Looks(0).AlternativeHypo = 2
                                End If
                                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124648), 0, "", 0, StringTable.ReadString(1124685), 0, Header)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Header)
                            Case 4
                                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, Header)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Header)
                            Case 5, 6
                                If Looks(0).GSDesign = 5 Then
                                    Looks(0).AlternativeHypo = 2
                                End If
                                ' The two top headings trade places with AlternativeHypo. This is
                                ' the same switch that flips which side BE and BH are tested on in
                                ' the rows.
                                If Looks(0).AlternativeHypo = 2 Then
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, Header)
                                Else
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, Header)
                                End If
                                ' Four-boundary designs need wider heading rows, so they go
                                ' through InvokeWithArguments with one label pair per boundary.
                                AutoReportModule.InvokeWithArguments("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, Header)
                                AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, Header)
                            Case 7
                                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, Header)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Header)
                            Case 8, 9
                                If Looks(0).GSDesign = 8 Then
                                    Looks(0).AlternativeHypo = 2
                                End If
                                If Looks(0).AlternativeHypo = 2 Then
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, Header)
                                Else
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, Header)
                                End If
                                AutoReportModule.InvokeWithArguments("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, Header)
                                AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, Header)
                        End Select
                    End If
                    ' Counts the rows under the current header. Its final value is what the caller
                    ' receives through the ByRef parameter.
                    printCount = printCount + 1

                    If look = MaxStage And iStage = MaxStage And MaxStage = FinalStageNumber Then
                        finalMark = StringTable.ReadString(195739)
                    Else
                        finalMark = ""
                    End If

                    ' A new row array with slots 0 to 20 is made for every stage, so no value from
                    ' the previous row carries over. Slots this design does not set stay Nothing.
                    _rowValues = New Object(20) {}
                    With Looks(look)
                        ' Stages after the current look get a marker prefix on the N1 column,
                        ' which sets projected stages apart from observed ones.
                        If iStage > look Then
                            stagePrefix = StringTable.ReadString(195739)
                        Else
                            stagePrefix = ""
                        End If
                        _rowValues(0) = iStage.ToString()
                        _rowValues(1) = stagePrefix & ListSamples.FormatNumberValue(.N1(iStage), _n1Format)
                        ' Past and current stages show the statistic stored on that stage's own
                        ' look, Looks(iStage).Z, but only when the current look's Z is not
                        ' -1.7E+308. Otherwise slot 3 stays Nothing. Future stages get an empty
                        ' string.
                        If iStage <= look Then
                            If .Z <> -1.7E+308 Then
                                _rowValues(3) = ListSamples.FormatNumberValue(Looks(iStage).Z, _xAxisLabel)
                            End If
                        Else
                            _rowValues(3) = ""
                        End If
                    End With

                    ' Each design tallies its own set of boundaries. In every case, both the bound
                    ' shown and the counts use the current look's Looks(look) boundaries, and only
                    ' stages after look are tallied.
                    Select Case Looks(0).GSDesign
                        Case 1
                            With Looks(look)
                                ' With AlternativeHypo = 2, BE is an upper boundary and a crossing
                                ' means z above HiBndZ. Any other value makes it a lower boundary,
                                ' and a crossing means z below LoBndZ. The same switch flips the
                                ' sides of every boundary in the other designs.
                                If Looks(0).AlternativeHypo = 2 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(iStage)), _templateName)
                                    If iStage > look Then
                                        countE = 0
                                        ' With _pointCount = 1, every replicate crossing at this
                                        ' stage is counted whatever happened at earlier stages, so
                                        ' the column gives marginal crossing rates that can add up
                                        ' to more than 1 over the stages. Otherwise stopFlag keeps
                                        ' only the first crossing of each replicate, so the column
                                        ' is the chance of stopping at exactly that stage.
                                        If _pointCount = 1 Then
                                            For iSim = 1 To _simulationCount
                                                If zStats(jDel, iStage - look, iSim) > .BE.HiBndZ(iStage) Then
                                                    countE = countE + 1
                                                End If
                                            Next iSim
                                        Else
                                            ' Example: 1000 replicates, 40 of which cross at stage
                                            ' 3 and are flagged. At stage 4 those 40 are skipped
                                            ' even if they cross again, so only new crossers add
                                            ' to countE.
                                            For iSim = 1 To _simulationCount
                                                If stopFlag(iSim) = 0 Then
                                                    If zStats(jDel, iStage - look, iSim) > .BE.HiBndZ(iStage) Then
                                                        countE = countE + 1
                                                        stopFlag(iSim) = 1
                                                    End If
                                                End If
                                            Next iSim
                                        End If
                                        ' The denominator is always _simulationCount, which
                                        ' includes replicates already stopped and those whose
                                        ' statistic failed and was stored as 0. For example,
                                        ' countE = 37 of 1000 gives 0.037.
                                        probE(iStage) = countE / _simulationCount
                                    End If
                                Else
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(iStage)), _templateName)
                                    If iStage > look Then
                                        countE = 0
                                        If _pointCount = 1 Then
                                            For iSim = 1 To _simulationCount
                                                If zStats(jDel, iStage - look, iSim) < .BE.LoBndZ(iStage) Then
                                                    countE = countE + 1
                                                End If
                                            Next iSim
                                        Else
                                            For iSim = 1 To _simulationCount
                                                If stopFlag(iSim) = 0 Then
                                                    If zStats(jDel, iStage - look, iSim) < .BE.LoBndZ(iStage) Then
                                                        countE = countE + 1
                                                        stopFlag(iSim) = 1
                                                    End If
                                                End If
                                            Next iSim
                                        End If
                                        probE(iStage) = countE / _simulationCount
                                    End If
                                End If
                                ' FormatOptionalValue receives the stage and look along with the
                                ' probability, so past stages, whose probE stays 0, go through the
                                ' same call.
                                _rowValues(5) = FormatOptionalValue(iStage, look, probE(iStage), _propsActFormat)
                            End With
                            ' Design 1 writes five columns: stage, N1, observed Z, the BE bound
                            ' and its probability.
                            AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, Header, "", 0)

                        ' Two separate stopping rules, BE and BH, each with its own flag array. A
                        ' replicate flagged by one rule can still be counted once by the other at
                        ' a later stage.
                        Case 2, 3
                            With Looks(look)
                                If Looks(0).GSDesign = 2 Then
                                    Looks(0).AlternativeHypo = 2
                                End If
                                If Looks(0).AlternativeHypo = 2 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(iStage)), _templateName)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(iStage)), _templateName)
                                    If iStage > look Then
                                        countE = 0
                                        countH = 0
                                        ' In marginal mode, the ElseIf counts a replicate under BH
                                        ' only when it did not cross BE at the same stage.
                                        If _pointCount = 1 Then
                                            For iSim = 1 To _simulationCount
                                                If zStats(jDel, iStage - look, iSim) > .BE.HiBndZ(iStage) Then
                                                    countE = countE + 1
                                                ElseIf zStats(jDel, iStage - look, iSim) < .BH.LoBndZ(iStage) Then
                                                    countH = countH + 1
                                                End If
                                            Next iSim
                                        Else
                                            ' In sequential mode the BE and BH tests do not
                                            ' exclude each other within a stage. A replicate whose
                                            ' z lies beyond both bounds at one stage is counted
                                            ' under both.
                                            For iSim = 1 To _simulationCount
                                                If stopFlag(iSim) = 0 Then
                                                    If zStats(jDel, iStage - look, iSim) > .BE.HiBndZ(iStage) Then
                                                        countE = countE + 1
                                                        stopFlag(iSim) = 1
                                                    End If
                                                End If
                                                If stopFlagH(iSim) = 0 Then
                                                    If zStats(jDel, iStage - look, iSim) < .BH.LoBndZ(iStage) Then
                                                        countH = countH + 1
                                                        stopFlagH(iSim) = 1
                                                    End If
                                                End If
                                            Next iSim
                                        End If
                                        ' Both probabilities share the full replicate denominator,
                                        ' so probE plus probH for a stage can be read as parts of
                                        ' the same 1000 or however many replicates were run.
                                        probE(iStage) = countE / _simulationCount
                                        probH(iStage) = countH / _simulationCount
                                    End If
                                    _rowValues(5) = FormatOptionalValue(iStage, look, probE(iStage), _propsActFormat)
                                    _rowValues(7) = FormatOptionalValue(iStage, look, probH(iStage), _propsActFormat)
                                Else
                                    ' Mirror of the branch above with the sides reversed: BE is
                                    ' tested with z below LoBndZ and BH with z above HiBndZ. The
                                    ' flag handling is the same.
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(iStage)), _templateName)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(iStage)), _templateName)
                                    If iStage > look Then
                                        countE = 0
                                        countH = 0
                                        If _pointCount = 1 Then
                                            For iSim = 1 To _simulationCount
                                                If zStats(jDel, iStage - look, iSim) < .BE.LoBndZ(iStage) Then
                                                    countE = countE + 1
                                                ElseIf zStats(jDel, iStage - look, iSim) > .BH.HiBndZ(iStage) Then
                                                    countH = countH + 1
                                                End If
                                            Next iSim
                                        Else
                                            For iSim = 1 To _simulationCount
                                                If stopFlag(iSim) = 0 Then
                                                    If zStats(jDel, iStage - look, iSim) < .BE.LoBndZ(iStage) Then
                                                        countE = countE + 1
                                                        stopFlag(iSim) = 1
                                                    End If
                                                End If
                                                If stopFlagH(iSim) = 0 Then
                                                    If zStats(jDel, iStage - look, iSim) > .BH.HiBndZ(iStage) Then
                                                        countH = countH + 1
                                                        stopFlagH(iSim) = 1
                                                    End If
                                                End If
                                            Next iSim
                                        End If
                                        probE(iStage) = countE / _simulationCount
                                        probH(iStage) = countH / _simulationCount
                                    End If
                                    _rowValues(5) = FormatOptionalValue(iStage, look, probE(iStage), _propsActFormat)
                                    _rowValues(7) = FormatOptionalValue(iStage, look, probH(iStage), _propsActFormat)
                                End If
                            End With
                            ' Two-boundary rows write seven columns: stage, N1, Z, then the BE
                            ' bound and probability and the second bound and probability.
                            AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, Header, "", 0)

                        ' Designs 4 and 7 pair BE with a BFE boundary on the opposite side.
                        ' BFE.Binding of Looks(0) decides whether a BFE crossing stops the
                        ' replicate.
                        Case 4
                            With Looks(look)
                                If Looks(0).AlternativeHypo = 2 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(iStage)), _templateName)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(iStage)), _templateName)
                                    If iStage > look Then
                                        countE = 0
                                        countFE = 0
                                        ' Marginal mode ignores Binding. An efficacy crossing
                                        ' takes precedence, and BFE is counted only when BE was
                                        ' not crossed at that stage.
                                        If _pointCount = 1 Then
                                            For iSim = 1 To _simulationCount
                                                If zStats(jDel, iStage - look, iSim) > .BE.HiBndZ(iStage) Then
                                                    countE = countE + 1
                                                ElseIf zStats(jDel, iStage - look, iSim) < .BFE.LoBndZ(iStage) Then
                                                    countFE = countFE + 1
                                                End If
                                            Next iSim
                                        Else
                                            For iSim = 1 To _simulationCount
                                                If stopFlag(iSim) = 0 Then
                                                    If zStats(jDel, iStage - look, iSim) > .BE.HiBndZ(iStage) Then
                                                        countE = countE + 1
                                                        stopFlag(iSim) = 1
                                                    End If
                                                End If
                                                ' With Binding = 0, a BFE crossing is counted only
                                                ' for replicates still running, and it then stops
                                                ' them, so they drop out of later stages. With any
                                                ' other value, BFE crossings are counted for every
                                                ' replicate, stopped or not, and never set stopFlag.
                                                ' For example, a replicate below BFE at stage 3 can
                                                ' still cross BE at stage 4 and be counted there.
                                                If Looks(0).BFE.Binding = 0 Then
                                                    If stopFlag(iSim) = 0 Then
                                                        If zStats(jDel, iStage - look, iSim) < .BFE.LoBndZ(iStage) Then
                                                            countFE = countFE + 1
                                                            stopFlag(iSim) = 1
                                                        End If
                                                    End If
                                                ElseIf zStats(jDel, iStage - look, iSim) < .BFE.LoBndZ(iStage) Then
                                                    countFE = countFE + 1
                                                End If
                                            Next iSim
                                        End If
                                        ' With a non-zero Binding, one replicate can add to probFE
                                        ' at several stages, so the probFE column is not limited
                                        ' to first crossings.
                                        probE(iStage) = countE / _simulationCount
                                        probFE(iStage) = countFE / _simulationCount
                                    End If
                                    _rowValues(5) = FormatOptionalValue(iStage, look, probE(iStage), _propsActFormat)
                                    _rowValues(7) = FormatOptionalValue(iStage, look, probFE(iStage), _propsActFormat)
                                Else
                                    ' Sides reversed as in the other designs: BE is tested below
                                    ' its LoBndZ and BFE above its HiBndZ, with the same Binding
                                    ' handling as the branch above.
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(iStage)), _templateName)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(iStage)), _templateName)
                                    If iStage > look Then
                                        countE = 0
                                        countFE = 0
                                        If _pointCount = 1 Then
                                            For iSim = 1 To _simulationCount
                                                If zStats(jDel, iStage - look, iSim) < .BE.LoBndZ(iStage) Then
                                                    countE = countE + 1
                                                ElseIf zStats(jDel, iStage - look, iSim) > .BFE.HiBndZ(iStage) Then
                                                    countFE = countFE + 1
                                                End If
                                            Next iSim
                                        Else
                                            For iSim = 1 To _simulationCount
                                                If stopFlag(iSim) = 0 Then
                                                    If zStats(jDel, iStage - look, iSim) < .BE.LoBndZ(iStage) Then
                                                        countE = countE + 1
                                                        stopFlag(iSim) = 1
                                                    End If
                                                End If
                                                If Looks(0).BFE.Binding = 0 Then
                                                    If stopFlag(iSim) = 0 Then
                                                        If zStats(jDel, iStage - look, iSim) > .BFE.HiBndZ(iStage) Then
                                                            countFE = countFE + 1
                                                            stopFlag(iSim) = 1
                                                        End If
                                                    End If
                                                ElseIf zStats(jDel, iStage - look, iSim) > .BFE.HiBndZ(iStage) Then
                                                    countFE = countFE + 1
                                                End If
                                            Next iSim
                                        End If
                                        probE(iStage) = countE / _simulationCount
                                        probFE(iStage) = countFE / _simulationCount
                                    End If
                                    _rowValues(5) = FormatOptionalValue(iStage, look, probE(iStage), _propsActFormat)
                                    _rowValues(7) = FormatOptionalValue(iStage, look, probFE(iStage), _propsActFormat)
                                End If
                            End With
                            ' Same seven-column row layout as designs 2 and 3, with BFE in place
                            ' of BH.
                            AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, Header, "", 0)

                        ' Designs 5, 6, 8 and 9 use four boundaries. BE and BH each stop a
                        ' replicate on crossing, and BFE and BFH together form a futility region.
                        ' All four share the single stopFlag array.
                        Case 5, 6
                            With Looks(look)
                                ' Design 5 forces AlternativeHypo to 2, and design 6 keeps the
                                ' value it already has.
                                If Looks(0).GSDesign = 5 Then
                                    Looks(0).AlternativeHypo = 2
                                End If
                                If Looks(0).AlternativeHypo = 2 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(iStage)), _templateName)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(iStage)), _templateName)
                                    _rowValues(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(iStage)), _templateName)
                                    _rowValues(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(iStage)), _templateName)
                                    If iStage > look Then
                                        countE = 0
                                        countFE = 0
                                        countH = 0
                                        countFH = 0
                                        ' In marginal mode the BE/BFE pair and the BH/BFH pair are
                                        ' counted separately, each pair with its own If/ElseIf. So
                                        ' one replicate can add to one count in each pair at the
                                        ' same stage.
                                        If _pointCount = 1 Then
                                            For iSim = 1 To _simulationCount
                                                If zStats(jDel, iStage - look, iSim) > .BE.HiBndZ(iStage) Then
                                                    countE = countE + 1
                                                ElseIf zStats(jDel, iStage - look, iSim) < .BFE.LoBndZ(iStage) Then
                                                    countFE = countFE + 1
                                                End If
                                                If zStats(jDel, iStage - look, iSim) < .BH.LoBndZ(iStage) Then
                                                    countH = countH + 1
                                                ElseIf zStats(jDel, iStage - look, iSim) > .BFH.HiBndZ(iStage) Then
                                                    countFH = countFH + 1
                                                End If
                                            Next iSim
                                        Else
                                            ' Sequential mode tests each replicate in a fixed
                                            ' order: BE, then BH, then the futility region, each
                                            ' only if no earlier test stopped it. Because BE and
                                            ' BH both set the same flag, a replicate counts toward
                                            ' at most one of countE and countH across all stages.
                                            For iSim = 1 To _simulationCount
                                                If stopFlag(iSim) = 0 Then
                                                    If zStats(jDel, iStage - look, iSim) > .BE.HiBndZ(iStage) Then
                                                        countE = countE + 1
                                                        stopFlag(iSim) = 1
                                                    End If
                                                End If
                                                If stopFlag(iSim) = 0 Then
                                                    If zStats(jDel, iStage - look, iSim) < .BH.LoBndZ(iStage) Then
                                                        countH = countH + 1
                                                        stopFlag(iSim) = 1
                                                    End If
                                                End If
                                                ' Only replicates still unflagged after the BE and
                                                ' BH tests reach the futility tests. Which counts
                                                ' rise, and whether the replicate stops, depends on
                                                ' the pair of Binding values.
                                                If stopFlag(iSim) = 0 Then
                                                    ' When both Binding values are 0, z must lie below
                                                    ' BFE.LoBndZ and above BFH.HiBndZ at once. Then both
                                                    ' counts rise and the replicate stops. With
                                                    ' BFE.LoBndZ = 0.5 and BFH.HiBndZ = -0.5, z = 0.1
                                                    ' counts both and stops, while z = 0.7 counts
                                                    ' neither.
                                                    If Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 0 Then
                                                        If zStats(jDel, iStage - look, iSim) < .BFE.LoBndZ(iStage) And zStats(jDel, iStage - look, iSim) > .BFH.HiBndZ(iStage) Then
                                                            countFE = countFE + 1
                                                            countFH = countFH + 1
                                                            stopFlag(iSim) = 1
                                                        End If
                                                    ElseIf Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 1 Then
                                                        If zStats(jDel, iStage - look, iSim) < .BFE.LoBndZ(iStage) And zStats(jDel, iStage - look, iSim) > .BFH.HiBndZ(iStage) Then
                                                            countFE = countFE + 1
                                                            stopFlag(iSim) = 1
                                                        End If
                                                        If zStats(jDel, iStage - look, iSim) > .BFH.HiBndZ(iStage) Then
                                                            countFH = countFH + 1
                                                        End If
                                                    ElseIf Looks(0).BFE.Binding = 1 And Looks(0).BFH.Binding = 0 Then
                                                        If zStats(jDel, iStage - look, iSim) < .BFE.LoBndZ(iStage) Then
                                                            countFE = countFE + 1
                                                        End If
                                                        If zStats(jDel, iStage - look, iSim) < .BFE.LoBndZ(iStage) And zStats(jDel, iStage - look, iSim) > .BFH.HiBndZ(iStage) Then
                                                            countFH = countFH + 1
                                                            stopFlag(iSim) = 1
                                                        End If
                                                    Else
                                                        ' Every other Binding combination reaches this
                                                        ' branch. FE and FH are counted on their own
                                                        ' boundaries, and the replicate keeps running to
                                                        ' later stages.
                                                        If zStats(jDel, iStage - look, iSim) < .BFE.LoBndZ(iStage) Then
                                                            countFE = countFE + 1
                                                        End If
                                                        If zStats(jDel, iStage - look, iSim) > .BFH.HiBndZ(iStage) Then
                                                            countFH = countFH + 1
                                                        End If
                                                    End If
                                                End If
                                            Next iSim
                                        End If
                                        ' All four probabilities use the full replicate count. In
                                        ' the non-stopping Binding cases, FE and FH can count the
                                        ' same replicate at several stages.
                                        probE(iStage) = countE / _simulationCount
                                        probFE(iStage) = countFE / _simulationCount
                                        probH(iStage) = countH / _simulationCount
                                        probFH(iStage) = countFH / _simulationCount
                                    End If
                                    _rowValues(5) = FormatOptionalValue(iStage, look, probE(iStage), _propsActFormat)
                                    _rowValues(7) = FormatOptionalValue(iStage, look, probFE(iStage), _propsActFormat)
                                    _rowValues(9) = FormatOptionalValue(iStage, look, probH(iStage), _propsActFormat)
                                    _rowValues(11) = FormatOptionalValue(iStage, look, probFH(iStage), _propsActFormat)
                                Else
                                    ' Sides reversed as in the other designs. The futility region
                                    ' is now z above BFE.HiBndZ and below BFH.LoBndZ, with the
                                    ' same four Binding cases.
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(iStage)), _templateName)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(iStage)), _templateName)
                                    _rowValues(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(iStage)), _templateName)
                                    _rowValues(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(iStage)), _templateName)
                                    If iStage > look Then
                                        countE = 0
                                        countFE = 0
                                        countH = 0
                                        countFH = 0
                                        If _pointCount = 1 Then
                                            For iSim = 1 To _simulationCount
                                                If zStats(jDel, iStage - look, iSim) < .BE.LoBndZ(iStage) Then
                                                    countE = countE + 1
                                                ElseIf zStats(jDel, iStage - look, iSim) > .BFE.HiBndZ(iStage) Then
                                                    countFE = countFE + 1
                                                End If
                                                If zStats(jDel, iStage - look, iSim) > .BH.HiBndZ(iStage) Then
                                                    countH = countH + 1
                                                ElseIf zStats(jDel, iStage - look, iSim) < .BFH.LoBndZ(iStage) Then
                                                    countFH = countFH + 1
                                                End If
                                            Next iSim
                                        Else
                                            ' Same sequential order as the branch above, BE, then
                                            ' BH, then futility, with each comparison flipped.
                                            For iSim = 1 To _simulationCount
                                                If stopFlag(iSim) = 0 Then
                                                    If zStats(jDel, iStage - look, iSim) < .BE.LoBndZ(iStage) Then
                                                        countE = countE + 1
                                                        stopFlag(iSim) = 1
                                                    End If
                                                End If
                                                If stopFlag(iSim) = 0 Then
                                                    If zStats(jDel, iStage - look, iSim) > .BH.HiBndZ(iStage) Then
                                                        countH = countH + 1
                                                        stopFlag(iSim) = 1
                                                    End If
                                                End If
                                                If stopFlag(iSim) = 0 Then
                                                    If Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 0 Then
                                                        If zStats(jDel, iStage - look, iSim) > .BFE.HiBndZ(iStage) And zStats(jDel, iStage - look, iSim) < .BFH.LoBndZ(iStage) Then
                                                            countFE = countFE + 1
                                                            countFH = countFH + 1
                                                            stopFlag(iSim) = 1
                                                        End If
                                                    ElseIf Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 1 Then
                                                        If zStats(jDel, iStage - look, iSim) > .BFE.HiBndZ(iStage) And zStats(jDel, iStage - look, iSim) < .BFH.LoBndZ(iStage) Then
                                                            countFE = countFE + 1
                                                            stopFlag(iSim) = 1
                                                        End If
                                                        If zStats(jDel, iStage - look, iSim) < .BFH.LoBndZ(iStage) Then
                                                            countFH = countFH + 1
                                                        End If
                                                    ElseIf Looks(0).BFE.Binding = 1 And Looks(0).BFH.Binding = 0 Then
                                                        If zStats(jDel, iStage - look, iSim) > .BFE.HiBndZ(iStage) Then
                                                            countFE = countFE + 1
                                                        End If
                                                        If zStats(jDel, iStage - look, iSim) > .BFE.HiBndZ(iStage) And zStats(jDel, iStage - look, iSim) < .BFH.LoBndZ(iStage) Then
                                                            countFH = countFH + 1
                                                            stopFlag(iSim) = 1
                                                        End If
                                                    Else
                                                        If zStats(jDel, iStage - look, iSim) > .BFE.HiBndZ(iStage) Then
                                                            countFE = countFE + 1
                                                        End If
                                                        If zStats(jDel, iStage - look, iSim) < .BFH.LoBndZ(iStage) Then
                                                            countFH = countFH + 1
                                                        End If
                                                    End If
                                                End If
                                            Next iSim
                                        End If
                                        probE(iStage) = countE / _simulationCount
                                        probFE(iStage) = countFE / _simulationCount
                                        probH(iStage) = countH / _simulationCount
                                        probFH(iStage) = countFH / _simulationCount
                                    End If
                                    _rowValues(5) = FormatOptionalValue(iStage, look, probE(iStage), _propsActFormat)
                                    _rowValues(7) = FormatOptionalValue(iStage, look, probFE(iStage), _propsActFormat)
                                    _rowValues(9) = FormatOptionalValue(iStage, look, probH(iStage), _propsActFormat)
                                    _rowValues(11) = FormatOptionalValue(iStage, look, probFH(iStage), _propsActFormat)
                                End If
                            End With
                            ' Four-boundary rows write eleven columns: stage, N1, Z, then a bound
                            ' and a probability each for BE, BFE, BH and BFH, in that order.
                            AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, _rowValues(9), 0, _rowValues(10), 0, _rowValues(11), 0, Header, "", 0)

                        ' Design 7 builds its headers and rows the same way as design 4, including
                        ' the BFE Binding rule.
                        Case 7
                            With Looks(look)
                                If Looks(0).AlternativeHypo = 2 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(iStage)), _templateName)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(iStage)), _templateName)
                                    If iStage > look Then
                                        countE = 0
                                        countFE = 0
                                        If _pointCount = 1 Then
                                            For iSim = 1 To _simulationCount
                                                If zStats(jDel, iStage - look, iSim) > .BE.HiBndZ(iStage) Then
                                                    countE = countE + 1
                                                ElseIf zStats(jDel, iStage - look, iSim) < .BFE.LoBndZ(iStage) Then
                                                    countFE = countFE + 1
                                                End If
                                            Next iSim
                                        Else
                                            For iSim = 1 To _simulationCount
                                                If stopFlag(iSim) = 0 Then
                                                    If zStats(jDel, iStage - look, iSim) > .BE.HiBndZ(iStage) Then
                                                        countE = countE + 1
                                                        stopFlag(iSim) = 1
                                                    End If
                                                End If
                                                If Looks(0).BFE.Binding = 0 Then
                                                    If stopFlag(iSim) = 0 Then
                                                        If zStats(jDel, iStage - look, iSim) < .BFE.LoBndZ(iStage) Then
                                                            countFE = countFE + 1
                                                            stopFlag(iSim) = 1
                                                        End If
                                                    End If
                                                ElseIf zStats(jDel, iStage - look, iSim) < .BFE.LoBndZ(iStage) Then
                                                    countFE = countFE + 1
                                                End If
                                            Next iSim
                                        End If
                                        probE(iStage) = countE / _simulationCount
                                        probFE(iStage) = countFE / _simulationCount
                                    End If
                                    _rowValues(5) = FormatOptionalValue(iStage, look, probE(iStage), _propsActFormat)
                                    _rowValues(7) = FormatOptionalValue(iStage, look, probFE(iStage), _propsActFormat)
                                Else
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(iStage)), _templateName)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(iStage)), _templateName)
                                    If iStage > look Then
                                        countE = 0
                                        countFE = 0
                                        If _pointCount = 1 Then
                                            For iSim = 1 To _simulationCount
                                                If zStats(jDel, iStage - look, iSim) < .BE.LoBndZ(iStage) Then
                                                    countE = countE + 1
                                                ElseIf zStats(jDel, iStage - look, iSim) > .BFE.HiBndZ(iStage) Then
                                                    countFE = countFE + 1
                                                End If
                                            Next iSim
                                        Else
                                            For iSim = 1 To _simulationCount
                                                If stopFlag(iSim) = 0 Then
                                                    If zStats(jDel, iStage - look, iSim) < .BE.LoBndZ(iStage) Then
                                                        countE = countE + 1
                                                        stopFlag(iSim) = 1
                                                    End If
                                                End If
                                                If Looks(0).BFE.Binding = 0 Then
                                                    If stopFlag(iSim) = 0 Then
                                                        If zStats(jDel, iStage - look, iSim) > .BFE.HiBndZ(iStage) Then
                                                            countFE = countFE + 1
                                                            stopFlag(iSim) = 1
                                                        End If
                                                    End If
                                                ElseIf zStats(jDel, iStage - look, iSim) > .BFE.HiBndZ(iStage) Then
                                                    countFE = countFE + 1
                                                End If
                                            Next iSim
                                        End If
                                        probE(iStage) = countE / _simulationCount
                                        probFE(iStage) = countFE / _simulationCount
                                    End If
                                    _rowValues(5) = FormatOptionalValue(iStage, look, probE(iStage), _propsActFormat)
                                    _rowValues(7) = FormatOptionalValue(iStage, look, probFE(iStage), _propsActFormat)
                                End If
                            End With
                            AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, Header, "", 0)

                        Case 8, 9
                            With Looks(look)
                                ' Design 8 forces AlternativeHypo to 2 like designs 2 and 5, and
                                ' design 9 keeps its value. The counting below follows designs 5
                                ' and 6 step for step.
                                If Looks(0).GSDesign = 8 Then
                                    Looks(0).AlternativeHypo = 2
                                End If
                                If Looks(0).AlternativeHypo = 2 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(iStage)), _templateName)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(iStage)), _templateName)
                                    _rowValues(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(iStage)), _templateName)
                                    _rowValues(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(iStage)), _templateName)
                                    If iStage > look Then
                                        countE = 0
                                        countFE = 0
                                        countH = 0
                                        countFH = 0
                                        If _pointCount = 1 Then
                                            For iSim = 1 To _simulationCount
                                                If zStats(jDel, iStage - look, iSim) > .BE.HiBndZ(iStage) Then
                                                    countE = countE + 1
                                                ElseIf zStats(jDel, iStage - look, iSim) < .BFE.LoBndZ(iStage) Then
                                                    countFE = countFE + 1
                                                End If
                                                If zStats(jDel, iStage - look, iSim) < .BH.LoBndZ(iStage) Then
                                                    countH = countH + 1
                                                ElseIf zStats(jDel, iStage - look, iSim) > .BFH.HiBndZ(iStage) Then
                                                    countFH = countFH + 1
                                                End If
                                            Next iSim
                                        Else
                                            For iSim = 1 To _simulationCount
                                                If stopFlag(iSim) = 0 Then
                                                    If zStats(jDel, iStage - look, iSim) > .BE.HiBndZ(iStage) Then
                                                        countE = countE + 1
                                                        stopFlag(iSim) = 1
                                                    End If
                                                End If
                                                If stopFlag(iSim) = 0 Then
                                                    If zStats(jDel, iStage - look, iSim) < .BH.LoBndZ(iStage) Then
                                                        countH = countH + 1
                                                        stopFlag(iSim) = 1
                                                    End If
                                                End If
                                                ' Futility handling identical to designs 5 and 6:
                                                ' the joint region or the single boundaries, chosen
                                                ' by the two Binding values.
                                                If stopFlag(iSim) = 0 Then
                                                    If Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 0 Then
                                                        If zStats(jDel, iStage - look, iSim) < .BFE.LoBndZ(iStage) And zStats(jDel, iStage - look, iSim) > .BFH.HiBndZ(iStage) Then
                                                            countFE = countFE + 1
                                                            countFH = countFH + 1
                                                            stopFlag(iSim) = 1
                                                        End If
                                                    ElseIf Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 1 Then
                                                        If zStats(jDel, iStage - look, iSim) < .BFE.LoBndZ(iStage) And zStats(jDel, iStage - look, iSim) > .BFH.HiBndZ(iStage) Then
                                                            countFE = countFE + 1
                                                            stopFlag(iSim) = 1
                                                        End If
                                                        If zStats(jDel, iStage - look, iSim) > .BFH.HiBndZ(iStage) Then
                                                            countFH = countFH + 1
                                                        End If
                                                    ElseIf Looks(0).BFE.Binding = 1 And Looks(0).BFH.Binding = 0 Then
                                                        If zStats(jDel, iStage - look, iSim) < .BFE.LoBndZ(iStage) Then
                                                            countFE = countFE + 1
                                                        End If
                                                        If zStats(jDel, iStage - look, iSim) < .BFE.LoBndZ(iStage) And zStats(jDel, iStage - look, iSim) > .BFH.HiBndZ(iStage) Then
                                                            countFH = countFH + 1
                                                            stopFlag(iSim) = 1
                                                        End If
                                                    Else
                                                        If zStats(jDel, iStage - look, iSim) < .BFE.LoBndZ(iStage) Then
                                                            countFE = countFE + 1
                                                        End If
                                                        If zStats(jDel, iStage - look, iSim) > .BFH.HiBndZ(iStage) Then
                                                            countFH = countFH + 1
                                                        End If
                                                    End If
                                                End If
                                            Next iSim
                                        End If
                                        probE(iStage) = countE / _simulationCount
                                        probFE(iStage) = countFE / _simulationCount
                                        probH(iStage) = countH / _simulationCount
                                        probFH(iStage) = countFH / _simulationCount
                                    End If
                                    _rowValues(5) = FormatOptionalValue(iStage, look, probE(iStage), _propsActFormat)
                                    _rowValues(7) = FormatOptionalValue(iStage, look, probFE(iStage), _propsActFormat)
                                    _rowValues(9) = FormatOptionalValue(iStage, look, probH(iStage), _propsActFormat)
                                    _rowValues(11) = FormatOptionalValue(iStage, look, probFH(iStage), _propsActFormat)
                                Else
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(iStage)), _templateName)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(iStage)), _templateName)
                                    _rowValues(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(iStage)), _templateName)
                                    _rowValues(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(iStage)), _templateName)
                                    If iStage > look Then
                                        countE = 0
                                        countFE = 0
                                        countH = 0
                                        countFH = 0
                                        If _pointCount = 1 Then
                                            For iSim = 1 To _simulationCount
                                                If zStats(jDel, iStage - look, iSim) < .BE.LoBndZ(iStage) Then
                                                    countE = countE + 1
                                                ElseIf zStats(jDel, iStage - look, iSim) > .BFE.HiBndZ(iStage) Then
                                                    countFE = countFE + 1
                                                End If
                                                If zStats(jDel, iStage - look, iSim) > .BH.HiBndZ(iStage) Then
                                                    countH = countH + 1
                                                ElseIf zStats(jDel, iStage - look, iSim) < .BFH.LoBndZ(iStage) Then
                                                    countFH = countFH + 1
                                                End If
                                            Next iSim
                                        Else
                                            For iSim = 1 To _simulationCount
                                                If stopFlag(iSim) = 0 Then
                                                    If zStats(jDel, iStage - look, iSim) < .BE.LoBndZ(iStage) Then
                                                        countE = countE + 1
                                                        stopFlag(iSim) = 1
                                                    End If
                                                End If
                                                If stopFlag(iSim) = 0 Then
                                                    If zStats(jDel, iStage - look, iSim) > .BH.HiBndZ(iStage) Then
                                                        countH = countH + 1
                                                        stopFlag(iSim) = 1
                                                    End If
                                                End If
                                                If stopFlag(iSim) = 0 Then
                                                    If Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 0 Then
                                                        If zStats(jDel, iStage - look, iSim) > .BFE.HiBndZ(iStage) And zStats(jDel, iStage - look, iSim) < .BFH.LoBndZ(iStage) Then
                                                            countFE = countFE + 1
                                                            countFH = countFH + 1
                                                            stopFlag(iSim) = 1
                                                        End If
                                                    ElseIf Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 1 Then
                                                        If zStats(jDel, iStage - look, iSim) > .BFE.HiBndZ(iStage) And zStats(jDel, iStage - look, iSim) < .BFH.LoBndZ(iStage) Then
                                                            countFE = countFE + 1
                                                            stopFlag(iSim) = 1
                                                        End If
                                                        If zStats(jDel, iStage - look, iSim) < .BFH.LoBndZ(iStage) Then
                                                            countFH = countFH + 1
                                                        End If
                                                    ElseIf Looks(0).BFE.Binding = 1 And Looks(0).BFH.Binding = 0 Then
                                                        If zStats(jDel, iStage - look, iSim) > .BFE.HiBndZ(iStage) Then
                                                            countFE = countFE + 1
                                                        End If
                                                        If zStats(jDel, iStage - look, iSim) > .BFE.HiBndZ(iStage) And zStats(jDel, iStage - look, iSim) < .BFH.LoBndZ(iStage) Then
                                                            countFH = countFH + 1
                                                            stopFlag(iSim) = 1
                                                        End If
                                                    Else
                                                        If zStats(jDel, iStage - look, iSim) > .BFE.HiBndZ(iStage) Then
                                                            countFE = countFE + 1
                                                        End If
                                                        If zStats(jDel, iStage - look, iSim) < .BFH.LoBndZ(iStage) Then
                                                            countFH = countFH + 1
                                                        End If
                                                    End If
                                                End If
                                            Next iSim
                                        End If
                                        probE(iStage) = countE / _simulationCount
                                        probFE(iStage) = countFE / _simulationCount
                                        probH(iStage) = countH / _simulationCount
                                        probFH(iStage) = countFH / _simulationCount
                                    End If
                                    _rowValues(5) = FormatOptionalValue(iStage, look, probE(iStage), _propsActFormat)
                                    _rowValues(7) = FormatOptionalValue(iStage, look, probFE(iStage), _propsActFormat)
                                    _rowValues(9) = FormatOptionalValue(iStage, look, probH(iStage), _propsActFormat)
                                    _rowValues(11) = FormatOptionalValue(iStage, look, probFH(iStage), _propsActFormat)
                                End If
                            End With
                            AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, _rowValues(9), 0, _rowValues(10), 0, _rowValues(11), 0, Header, "", 0)
                    End Select
                Next iStage

                ' Footer note placed under the projected stopping table.
                If look < MaxStage Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1125073), 0, Header, 0)
                ElseIf look = MaxStage And MaxStage = FinalStageNumber Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1125261), 0, Header, 0)
                End If
                ' Closes the stopping table as one layout block with the keep-together settings.
                ' The sample-size table and the final-look block pass the same argument list.
                AutoReportModule.ApplyKeepTogetherLayout(Header, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

                '------------------------------------
                ' **** SAMPLE SIZE, EVENTS AND TIME BY LOOK ****
                '------------------------------------
                headerDone = 0
                ' The second table restarts its own header flag and row count for the same
                ' scenario, so printCount ends at MaxStage after it.
                printCount = 0
                For mStage = 1 To MaxStage
                    ' Written once per scenario. It repeats the replicate, seed and mean lines of
                    ' the stopping table but leaves out failure counts and design notes.
                    If printCount = 0 Or headerDone = 0 Then
                        headerDone = 1
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1132646) & ListSamples.FormatNumberValue(Looks(look).Del(jDel).Delta, StringTable.ReadString(181898)), 0, Header)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, ListSamples.FormatNumberValue(_simulationCount, 0), 0, Header, 3)
                        AutoReportModule.AppendFormattedNumber(TextBuilder.FormatSeed(_randomSeed, _seedWasGenerated, StringTable.ReadString(532631)), 0, Header, 3)
                        If jDel = 2 Then
                            If look > 0 Then
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815770), 0, ListSamples.FormatNumberValue(Looks(look).M1.Mean, StringTable.ReadString(181898)), 0, Header, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815775), 0, ListSamples.FormatNumberValue(Looks(look).M2.Mean, StringTable.ReadString(181898)), 0, Header, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, ListSamples.FormatNumberValue(Looks(look).Del(jDel).Delta, StringTable.ReadString(181898)), 0, Header, 3)
                            Else
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815770), 0, Looks(0).Del(jDel).M1, 0, Header, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815775), 0, Looks(0).Del(jDel).M2, 0, Header, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, Looks(0).Del(jDel).Delta, 0, Header, 3)
                            End If
                        Else
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815770), 0, Looks(0).Del(jDel).M1, 0, Header, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815775), 0, Looks(0).Del(jDel).M2, 0, Header, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, Looks(0).Del(jDel).Delta, 0, Header, 3)
                        End If
                        ' Three heading rows for the five columns: stage, N1, Z, events or
                        ' information, and time.
                        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1132691), 0, "", 0, Header)
                        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(568670), 0, "", 0, Header)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(435369), 0, StringTable.ReadString(193483), 0, Header)
                    End If
                    printCount = printCount + 1

                    If look = MaxStage And mStage = MaxStage And MaxStage = FinalStageNumber Then
                        finalMark = StringTable.ReadString(195739)
                    Else
                        finalMark = ""
                    End If

                    _rowValues = New Object(20) {}
                    With Looks(look)
                        ' Future stages get the marker on N1 and time, plus a separate prefix on
                        ' the events column, because that column then holds a simulated mean
                        ' instead of an observed count.
                        If mStage > look Then
                            stagePrefix2 = StringTable.ReadString(195739)
                            countPrefix = StringTable.ReadString(976413)
                        Else
                            stagePrefix2 = ""
                            countPrefix = ""
                        End If
                        _rowValues(0) = mStage.ToString()
                        ' Past stages show observed values: N1 in a fixed format, Looks(mStage).Z
                        ' when the current look's Z is not -1.7E+308, and that stage's
                        ' EventCount1.
                        If mStage <= look Then
                            _rowValues(1) = stagePrefix2 & ListSamples.FormatNumberValue(.N1(mStage), StringTable.ReadString(560651))
                            If .Z <> -1.7E+308 Then
                                _rowValues(3) = ListSamples.FormatNumberValue(Looks(mStage).Z, _xAxisLabel)
                            End If
                            _rowValues(4) = countPrefix & ListSamples.FormatNumberValue(.EventCount1(mStage), StringTable.ReadString(560651))
                        Else
                            _rowValues(1) = stagePrefix2 & ListSamples.FormatNumberValue(.N1(mStage), _n1Format)
                            _rowValues(3) = ""
                            ' Future stages show the replicate mean from avgInfo, indexed by
                            ' relative look mStage - look. For example, look = 2 and mStage = 4
                            ' read avgInfo(jDel, 2).
                            _rowValues(4) = countPrefix & ListSamples.FormatNumberValue(avgInfo(jDel, mStage - look), StringTable.ReadString(1132728))
                        End If
                        ' The time column comes from the current look's TimeVal for every stage,
                        ' observed or future.
                        _rowValues(6) = stagePrefix2 & ListSamples.FormatNumberValue(.TimeVal(mStage), _n1Format)
                    End With
                    ' Five columns, matching the three heading rows written with the header.
                    AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(6), 0, Header, "", 0)
                Next mStage

                ' Two footer lines placed under the projected sample-size table.
                If look < MaxStage Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1132755), 0, Header, 0)
                    AutoReportModule.AddFooterText(StringTable.ReadString(1132945), 0, Header, 0)
                ElseIf look = MaxStage And MaxStage = FinalStageNumber Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1132988), 0, Header, 0)
                End If
                ' Closes the second table for this scenario before the next jDel starts its
                ' stopping table.
                AutoReportModule.ApplyKeepTogetherLayout(Header, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            Next jDel
        Else
            'Final look: nothing left to simulate
            nWritten = 0
            ' At or after the last look, each enabled scenario gets one short block with no
            ' simulation and no probabilities. The same skip rules choose the scenarios.
            For kDel = 1 To Looks(0).NumDels
                If kDel = 1 And Looks(0).DelDesignFlag = 0 Then
                    Continue For
                End If
                If kDel = 2 And Looks(0).DelDataFlag = 0 Then
                    Continue For
                End If
                headerDone2 = 0
                printCount = 0
                ' Always true, since both flags were just set to 0, so every scenario writes its
                ' own header.
                If printCount = 0 Or headerDone2 = 0 Then
                    headerDone2 = 1
                    ' Scenario 2 takes its difference from the observed means at Looks(MaxStage),
                    ' M1 minus M2. Means of 4.2 and 3.5 give 0.7, shown without the number
                    ' formatting used elsewhere. Other scenarios show the current look's Delta.
                    If kDel = 2 Then
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & (Looks(MaxStage).M1.Mean - Looks(MaxStage).M2.Mean), 0, Header)
                    Else
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & Looks(look).Del(kDel).Delta, 0, Header)
                    End If
                    ' The replicate-count line carries a fixed string-table text instead of a
                    ' number, since nothing was simulated at this point.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, StringTable.ReadString(167297), 0, Header, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, Looks(0).AltHypoStr, 0, Header, 3)
                    ' The mean lines follow the title's choice: scenario 2 uses Looks(MaxStage),
                    ' and every other scenario uses the design values in Looks(0).Del(kDel).
                    If kDel = 2 Then
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815770), 0, Looks(MaxStage).M1.Mean, 0, Header, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815775), 0, Looks(MaxStage).M2.Mean, 0, Header, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, Looks(MaxStage).M1.Mean - Looks(MaxStage).M2.Mean, 0, Header, 3)
                    Else
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815770), 0, Looks(0).Del(kDel).M1, 0, Header, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815775), 0, Looks(0).Del(kDel).M2, 0, Header, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, Looks(0).Del(kDel).Delta, 0, Header, 3)
                    End If
                End If
                ' printCount ends at 1 for the caller after this block.
                printCount = printCount + 1
                ' A blank line, then the closing note. After that comes the same layout call that
                ' closes the projected tables.
                AutoReportModule.AppendFormattedNumber("", 0, Header, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125261), 0, Header, 3)
                AutoReportModule.ApplyKeepTogetherLayout(Header, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            Next kDel
        End If
    End Sub
End Class
End Namespace
