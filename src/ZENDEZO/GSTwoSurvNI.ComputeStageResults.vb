' Simulates the unfinished part of a two-group survival study from look StudyNum and writes report
' tables for each enabled delay. The first pass copies the observed subjects of that look, fills
' in end times that are still open, adds the subjects not yet enrolled, and computes one statistic
' per remaining look for every simulated study. It stores these in SimStat, together with no-event
' counts and summed event counts. A second pass over the same delays reads those arrays to count
' boundary crossings per look, then writes a boundary table and an event table into _report. Once
' StudyNum has reached LookCount, only a short final block is written for each delay.
Option Strict Off
Option Explicit On
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurvNI

    ''' <summary>
    ''' Runs _simulationCount simulated studies for each enabled delay, starting from look StudyNum.
    ''' When StudyNum &gt;= LookCount nothing is simulated and only the final results are reported.
    ''' Iterations is ByRef: on return it holds the row count of the last table written, which is
    ''' LookCount after the simulation branch and 1 after the final branch. If no delay is enabled,
    ''' it keeps the caller's value.
    ''' </summary>
    Private Sub ComputeStageResults(ByVal StudyNum As Integer, ByRef Iterations As Integer)

        '-------------------------------------------------------------------------------
        'This procedure simulates the remaining stages of the study from the current look,
        '  computes the fraction of simulated studies that cross each boundary and writes
        '  the boundary and event tables to the report.
        '-------------------------------------------------------------------------------
        Dim DelIdx As Integer
        ' Loop indexes: DelIdx runs over delays, SimIdx over simulated studies, LookIdx over the
        ' remaining looks counted from 1, and Look over absolute look numbers from 1 to LookCount.
        Dim SimIdx As Integer
        Dim LookIdx As Integer
        Dim Look As Integer
        Dim k1 As Integer
        Dim k2 As Integer
        ' NObs1 and NObs2 are the subjects already present at look StudyNum. NTotal1 and NTotal2
        ' are the planned group sizes at the last look. The gap between them is the number of
        ' subjects each simulated study adds.
        Dim NObs1 As Integer
        Dim NObs2 As Integer
        Dim NTotal1 As Integer
        Dim NTotal2 As Integer
        ' Per-delay values passed as the first argument of the event-time draws: Lambda1A1 for
        ' group 1 and Lambda1B1 for group 2. They are set once per delay and reused by every
        ' simulated study of that delay.
        Dim Lambda1A1 As Double
        Dim Lambda1B1 As Double
        ' Delta is local and is not the design value Del(DelIdx).Delta. It is the gap between
        ' _stepSize and the current look time, and it decides how the start times of new subjects
        ' are drawn.
        Dim Delta As Double
        Dim EventTime As Double
        Dim DropDelay As Double
        Dim DropTime As Double
        Dim StatValue As Double
        Dim EvntCnt1 As Double
        Dim EvntCnt2 As Double
        ' The Base arrays hold the observed data of look StudyNum, copied once per call. Every
        ' simulated study starts again from these copies, so values drawn in one simulation never
        ' carry into the next.
        Dim Event1Base() As Double
        Dim Start1Base() As Double
        Dim End1Base() As Double
        Dim Event2Base() As Double
        Dim Start2Base() As Double
        Dim End2Base() As Double
        ' Working arrays for one simulated study, sized to the planned totals. They are rebuilt
        ' for each SimIdx and passed to the statistic routine, which is given the planned totals
        ' as counts.
        Dim Event1() As Double
        Dim Start1() As Double
        Dim End1() As Double
        Dim Event2() As Double
        Dim Start2() As Double
        Dim End2() As Double
        ' SimStat(delay, remaining look, simulation) is filled by the simulation pass and read by
        ' the counting loops of the report pass. Both passes must therefore skip exactly the same
        ' delays.
        Dim SimStat(,,) As Double
        ' NoEventCount counts, per delay and remaining look, the simulations whose statistic came
        ' back as the sentinel. EventSum1 and EventSum2 first hold totals and are then turned into
        ' means over _simulationCount.
        Dim NoEventCount(,) As Integer
        Dim EventSum1(,) As Double
        Dim EventSum2(,) As Double
        Dim NoEventTotal As Integer
        Dim NoEventText As String
        ' Per-simulation flags for sequential counting: once a simulated study has been counted as
        ' crossing at one look, its flag is 1 and later looks skip it. Stopped2 is used only by
        ' the two-column designs 2 and 3.
        Dim Stopped1() As Integer
        Dim Stopped2() As Integer
        ' Proportion of all simulations counted for each boundary, indexed by absolute look.
        ' Entries for looks up to StudyNum are never assigned, so they stay zero after the ReDim.
        Dim PropBE() As Double
        Dim PropBH() As Double
        Dim PropBFE() As Double
        Dim PropBFH() As Double
        Dim CntBE As Integer
        Dim CntBH As Integer
        Dim CntBFE As Integer
        Dim CntBFH As Integer
        ' HeaderDone and Iterations together make each table write its title and column headers
        ' once, before the first row.
        Dim HeaderDone As Integer
        Dim Description As String
        ' Prefix text put in front of values for looks later than StudyNum, so that projected rows
        ' can be told apart from observed ones. EventMark does the same for the event-count
        ' columns.
        Dim MarkText As String
        Dim EventMark As String

        ' Simulation runs only while at least one look remains. With StudyNum at or past LookCount
        ' the arrays stay unallocated, and the Else branch of the second If writes the final block
        ' instead.
        If StudyNum < LookCount Then

            ' Planned totals come from the last look's group sizes as stored on the current look
            ' record, turned into whole numbers. Example: 40 subjects observed and N1(LookCount)
            ' of 100 means 60 new group-1 subjects per simulation.
            NTotal1 = SpecialFunctions.ToWholeNumber(_looks(StudyNum).N1(LookCount))
            NTotal2 = SpecialFunctions.ToWholeNumber(_looks(StudyNum).N2(LookCount))
            ' Observed counts come from the M1 and M2 records of the current look. Precondition:
            ' NObs must not exceed NTotal, because indexes 1 to NObs are later copied into arrays
            ' sized NTotal.
            NObs1 = CInt(_looks(StudyNum).M1.N)
            NObs2 = CInt(_looks(StudyNum).M2.N)

            ' VB ReDim(n) gives indexes 0 to n. Every array here is used from index 1, and index 0
            ' is left at zero.
            ReDim Event1Base(NObs1), Event2Base(NObs2), Start1Base(NObs1), Start2Base(NObs2), End1Base(NObs1), End2Base(NObs2)

            ' Copy each observed group-1 subject's event flag, start time and end time from the
            ' look record into the base arrays.
            For k1 = 1 To NObs1
                Event1Base(k1) = _looks(StudyNum).X1(k1)
                Start1Base(k1) = _looks(StudyNum).X1Start(k1)
                End1Base(k1) = _looks(StudyNum).X1End(k1)
            Next k1

            ' Same copy for group 2, driven by its own observed count NObs2.
            For k2 = 1 To NObs2
                Event2Base(k2) = _looks(StudyNum).X2(k2)
                Start2Base(k2) = _looks(StudyNum).X2Start(k2)
                End2Base(k2) = _looks(StudyNum).X2End(k2)
            Next k2

            ' The middle index of SimStat counts remaining looks, not absolute looks: index
            ' LookIdx stands for look StudyNum + LookIdx. Example: LookCount 5 and StudyNum 2 give
            ' indices 1 to 3 for looks 3 to 5, and readers convert back with Look - StudyNum. The
            ' last index is the simulated study, from 1 to _simulationCount.
            ReDim SimStat(_looks(0).NumDels, LookCount - StudyNum, _simulationCount)
            ' These are reallocated on every call, so counts and sums from an earlier call at
            ' another StudyNum never mix with this one. All entries start at zero.
            ReDim NoEventCount(_looks(0).NumDels, LookCount - StudyNum)
            ReDim EventSum1(_looks(0).NumDels, LookCount - StudyNum)
            ReDim EventSum2(_looks(0).NumDels, LookCount - StudyNum)

            ' Example: _stepSize 24 and a current look time of 18 give Delta 6. New subjects then
            ' start at 18 plus the value from ComputeExpectedDuration for 6. A Delta of zero or
            ' less puts every new start at exactly 18.
            Delta = _stepSize - _timePoints(StudyNum)

            ' Delay index 0 is never used. Index 1 runs only when DelDesignFlag is nonzero, index
            ' 2 only when DelDataFlag is nonzero, and any higher index always runs.
            For DelIdx = 1 To _looks(0).NumDels

                ' A skipped delay leaves its SimStat, NoEventCount and EventSum rows at zero. The
                ' report loop skips the same delays, so those zero rows are never read.
                If DelIdx = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
                If DelIdx = 2 And _looks(0).DelDataFlag = 0 Then Continue For

                'Set hazards for this delay.
                If DelIdx = 2 Then
                    If StudyNum > 0 Then
                        Lambda1A1 = _looks(StudyNum).M1.Mean : Lambda1B1 = _looks(StudyNum).M2.Mean
                    Else
                        Lambda1A1 = _looks(0).Del(DelIdx).M1 : Lambda1B1 = _looks(0).Del(DelIdx).M2
                    End If
                Else
                    Lambda1A1 = _looks(0).Del(DelIdx).M1 : Lambda1B1 = _looks(0).Del(DelIdx).M2
                End If

                ' Each pass builds one complete simulated study, from observed subjects through
                ' new enrolments, and then evaluates it at every remaining look.
                For SimIdx = 1 To _simulationCount

                    ' A progress line is written to the notes box after every 1000 simulations.
                    ' Example: 2500 simulations give lines at 1000 and 2000 only.
                    If SimIdx Mod 1000 = 0 Then
                        StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, "Number of Studies Complete = " & SimIdx.ToString & " of " & _simulationCount.ToString & ".")
                    End If

                    ' The ReDim clears the working arrays. Every index is then set again below,
                    ' observed subjects from the base copies and new subjects from fresh draws.
                    ReDim Event1(NTotal1), Event2(NTotal2), Start1(NTotal1), Start2(NTotal2), End1(NTotal1), End2(NTotal2)

                    ' Observed group-1 subjects keep their recorded values, except that an end
                    ' time still holding the sentinel -1.7E+308 gets simulated times starting from
                    ' the current look time.
                    For k1 = 1 To NObs1

                        Event1(k1) = Event1Base(k1)
                        Start1(k1) = Start1Base(k1)
                        End1(k1) = End1Base(k1)

                        ' Only subjects whose end time still equals the sentinel are redrawn.
                        ' Subjects with a recorded end keep both their end time and their event
                        ' flag unchanged.
                        If End1(k1) = -1.7E+308 Then
                            EventTime = _timePoints(StudyNum) + PlotFrameLayout.SampleExponentialTime(Lambda1A1)
                            ' The dropout draw uses _alpha1 for group 1. A DropDelay equal to the
                            ' sentinel is treated as no dropout, so the event time is always
                            ' taken.
                            DropDelay = PlotFrameLayout.SampleExponentialTime(_alpha1)
                            DropTime = _timePoints(StudyNum) + DropDelay

                            ' The earlier of event time and dropout time wins. On an exact tie the
                            ' strict comparison sends the subject to dropout, with Event1 set to
                            ' 0.
                            If DropDelay = -1.7E+308 Or EventTime < DropTime Then
                                End1(k1) = EventTime
                                Event1(k1) = 1
                            Else
                                End1(k1) = DropTime
                                Event1(k1) = 0
                            End If

                        End If

                    Next k1

                    ' New group-1 subjects fill indexes NObs1 + 1 to NTotal1. When NObs1 already
                    ' equals NTotal1 this loop does not run.
                    For k1 = NObs1 + 1 To NTotal1

                        ' Start times for new subjects depend on the sign of Delta, which is fixed
                        ' for the whole call. A positive gap adds the value from
                        ' ComputeExpectedDuration to the current look time.
                        If Delta <= 0 Then
                            Start1(k1) = _timePoints(StudyNum)
                        Else
                            Start1(k1) = _timePoints(StudyNum) + PlotFrameLayout.ComputeExpectedDuration(_iterationCount, _epsilon, _tolerance, Delta)
                        End If

                        ' Event and dropout times for new subjects are measured from each
                        ' subject's own start time, not from the current look time.
                        EventTime = Start1(k1) + PlotFrameLayout.SampleExponentialTime(Lambda1A1)
                        DropDelay = PlotFrameLayout.SampleExponentialTime(_alpha1)
                        DropTime = Start1(k1) + DropDelay

                        ' Same rule as for observed subjects: the sentinel dropout delay or an
                        ' earlier event gives an event, and otherwise the subject is censored at
                        ' the dropout time.
                        If DropDelay = -1.7E+308 Or EventTime < DropTime Then
                            End1(k1) = EventTime
                            Event1(k1) = 1
                        Else
                            End1(k1) = DropTime
                            Event1(k1) = 0
                        End If

                    Next k1

                    ' Group 2 repeats the group-1 steps with Lambda1B1 and _alpha2, starting from
                    ' its own base copies.
                    For k2 = 1 To NObs2

                        Event2(k2) = Event2Base(k2)
                        Start2(k2) = Start2Base(k2)
                        End2(k2) = End2Base(k2)

                        ' Only group-2 end times equal to the sentinel are redrawn, starting from
                        ' the current look time.
                        If End2(k2) = -1.7E+308 Then
                            EventTime = _timePoints(StudyNum) + PlotFrameLayout.SampleExponentialTime(Lambda1B1)
                            DropDelay = PlotFrameLayout.SampleExponentialTime(_alpha2)
                            DropTime = _timePoints(StudyNum) + DropDelay

                            If DropDelay = -1.7E+308 Or EventTime < DropTime Then
                                End2(k2) = EventTime
                                Event2(k2) = 1
                            Else
                                End2(k2) = DropTime
                                Event2(k2) = 0
                            End If

                        End If

                    Next k2

                    ' New group-2 subjects fill indexes NObs2 + 1 to NTotal2. Each one uses a
                    ' separate draw, so the two groups never share a start time.
                    For k2 = NObs2 + 1 To NTotal2

                        If Delta <= 0 Then
                            Start2(k2) = _timePoints(StudyNum)
                        Else
                            Start2(k2) = _timePoints(StudyNum) + PlotFrameLayout.ComputeExpectedDuration(_iterationCount, _epsilon, _tolerance, Delta)
                        End If

                        EventTime = Start2(k2) + PlotFrameLayout.SampleExponentialTime(Lambda1B1)
                        DropDelay = PlotFrameLayout.SampleExponentialTime(_alpha2)
                        DropTime = Start2(k2) + DropDelay

                        ' A tie between event and dropout censors the subject, matching the
                        ' group-1 rule.
                        If DropDelay = -1.7E+308 Or EventTime < DropTime Then
                            End2(k2) = EventTime
                            Event2(k2) = 1
                        Else
                            End2(k2) = DropTime
                            Event2(k2) = 0
                        End If

                    Next k2

                    ' The same simulated study is evaluated at each remaining look. The absolute
                    ' look StudyNum + LookIdx is passed on, so the statistic routine can limit
                    ' data to that look's time.
                    For LookIdx = 1 To LookCount - StudyNum

                        'Call procedure to compute the statistic of the simulated trial at this look
                        StatValue = CDbl(PlotFrameLayout.ComputeAdjustedStatisticMinus(NTotal1, NTotal2, Start1, Start2, End1, End2, Event1, Event2, StudyNum + LookIdx, _looks(StudyNum).InfoPropsActTime, _timeScale, EvntCnt1, EvntCnt2, _looks(0).AlternativeHypo, _looks(0).NIM))

                        'Simulated study had no events. Store frequency of no events. Assign statistic = zero.
                        If StatValue = -1.7E+308 Then
                            ' The statistic is set to zero after counting, so a no-event
                            ' simulation still takes part in boundary counting. It crosses only a
                            ' boundary that lies on the far side of zero.
                            NoEventCount(DelIdx, LookIdx) = NoEventCount(DelIdx, LookIdx) + 1
                            StatValue = 0
                        End If

                        ' Stored by remaining-look index. The report pass reads it back with Look
                        ' - StudyNum.
                        SimStat(DelIdx, LookIdx, SimIdx) = StatValue
                        ' The values of EvntCnt1 and EvntCnt2 after the statistic call are added
                        ' to running totals per delay and look. Example: three simulations with
                        ' 10, 12 and 14 events sum to 36 here.
                        EventSum1(DelIdx, LookIdx) = EventSum1(DelIdx, LookIdx) + EvntCnt1
                        EventSum2(DelIdx, LookIdx) = EventSum2(DelIdx, LookIdx) + EvntCnt2

                    Next LookIdx

                Next SimIdx

                ' Totals become means over all simulations. Example: 36 over 3 simulations gives
                ' 12, shown later as the expected event count for that look.
                For LookIdx = 1 To LookCount - StudyNum
                    EventSum1(DelIdx, LookIdx) = EventSum1(DelIdx, LookIdx) / _simulationCount
                    EventSum2(DelIdx, LookIdx) = EventSum2(DelIdx, LookIdx) / _simulationCount
                Next LookIdx

            Next DelIdx

        End If

        ' Same test as the simulation block, so the counting code below always has SimStat filled
        ' for every enabled delay.
        If StudyNum < LookCount Then

            ' The cumulative spending value at index 0 of the current look's BE record is reset to
            ' zero before any table is built.
            _looks(StudyNum).BE.LoSpentCum(0) = 0

            Call SpecialFunctions.CountCombinations(StudyNum, LookCount - 1)

            ' Must skip the same delays as the simulation loop. Otherwise SimStat rows that were
            ' never filled would be counted as all zero.
            For DelIdx = 1 To _looks(0).NumDels

                If DelIdx = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
                If DelIdx = 2 And _looks(0).DelDataFlag = 0 Then Continue For

                ' HeaderDone and Iterations are reset for each delay, so every delay gets its own
                ' boundary table with a full header. Iterations ends at LookCount.
                HeaderDone = 0
                Iterations = 0

                ' Flags are allocated only for _sampleSize 0. They are reallocated for every
                ' delay, so no simulation starts the next delay already marked as stopped.
                If _sampleSize = 0 Then
                    ReDim Stopped1(_simulationCount), Stopped2(_simulationCount)
                End If

                ' Fresh per delay. Looks up to StudyNum keep zero, since the counting blocks fill
                ' a look only when Look > StudyNum.
                ReDim PropBE(LookCount), PropBH(LookCount), PropBFE(LookCount), PropBFH(LookCount)

                'Boundary crossing table
                For Look = 1 To LookCount

                    ' True only for the first look, because HeaderDone is set at once. Title,
                    ' notes and column headers are therefore written once per table.
                    If Iterations = 0 Or HeaderDone = 0 Then

                        HeaderDone = 1

                        ' Title combines a string-table text with the delay's Delta from the
                        ' current look record, formatted with a string-table format.
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(StudyNum).Del(DelIdx).Delta, StringTable.ReadString(181898)), 0, _report)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, ListSamples.FormatNumberValue(_simulationCount, 0), 0, _report, 3)
                        AutoReportModule.AppendFormattedNumber(TextBuilder.FormatSeed(_randomSeed, _seedWasGenerated, StringTable.ReadString(532631)), 0, _report, 3)

                        ' The no-event counts of all remaining looks are summed. The notice lines
                        ' are written only when at least one simulation produced the sentinel
                        ' statistic.
                        NoEventTotal = 0
                        For LookIdx = 1 To LookCount - StudyNum
                            NoEventTotal = NoEventTotal + NoEventCount(DelIdx, LookIdx)
                        Next LookIdx

                        If NoEventTotal > 0 Then
                            AutoReportModule.AppendFormattedNumber("", 0, _report, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1132402), 0, _report, 3)
                            NoEventText = ""
                            For LookIdx = 1 To LookCount - StudyNum
                                ' One entry per remaining look, labelled with its absolute look
                                ' number. The separator is added between entries but not after the
                                ' last. Example: StudyNum 2 and LookCount 4 give entries for looks
                                ' 3 and 4 with one separator.
                                NoEventText = NoEventText & StringTable.ReadString(1132600) & (StudyNum + LookIdx).ToString & StringTable.ReadString(437982) & CStr(NoEventCount(DelIdx, LookIdx))
                                If LookIdx < LookCount - StudyNum Then
                                    NoEventText &= StringTable.ReadString(193492)
                                End If
                            Next LookIdx
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1132613), 0, NoEventText, 0, _report, 3)
                            AutoReportModule.AppendFormattedNumber("", 0, _report, 3)
                        End If

                        ' Binding rules and design notes for the whole design come from look
                        ' record 0 and go into the table header.
                        PlotFrameLayout.AddBindingRules(_looks(0), _report)
                        PlotFrameLayout.WriteDesignNotes(_sampleSize, _looks(0), _report)

                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _report, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, _report, 3)

                        ' Description comes from BuildDescription with Decimals, Alpha and Beta.
                        ' It does not depend on DelIdx, so every delay shows the same text.
                        Description = BuildDescription(Decimals, Alpha, Beta)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1132144), 0, Description, 0, _report, 3)

                        ' Shows the same hazards the simulation used for this delay: the observed
                        ' means of the current look for delay 2 after look 0, and the design
                        ' values otherwise.
                        If DelIdx = 2 Then
                            If StudyNum > 0 Then
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798416), 0, ListSamples.FormatNumberValue(_looks(StudyNum).M1.Mean, StringTable.ReadString(181898)), 0, _report, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798423), 0, ListSamples.FormatNumberValue(_looks(StudyNum).M2.Mean, StringTable.ReadString(181898)), 0, _report, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, ListSamples.FormatNumberValue(_looks(StudyNum).Del(DelIdx).Delta, StringTable.ReadString(181898)), 0, _report, 3)
                            Else
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798416), 0, _looks(0).Del(DelIdx).M1, 0, _report, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798423), 0, _looks(0).Del(DelIdx).M2, 0, _report, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(DelIdx).Delta, 0, _report, 3)
                            End If
                        Else
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798416), 0, _looks(0).Del(DelIdx).M1, 0, _report, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798423), 0, _looks(0).Del(DelIdx).M2, 0, _report, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(DelIdx).Delta, 0, _report, 3)
                        End If

                        'Column titles
                        Select Case _looks(0).GSDesign
                            ' GSDesign 1 has a single boundary, with one bound column and one
                            ' proportion column after the look, size and statistic columns.
                            Case 1
                                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(905604), 0, _report)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _report)
                            ' Designs 2 and 3 have two boundaries, BE and BH. Design 2 forces
                            ' AlternativeHypo to 2 on the shared look-0 record, and the change
                            ' stays in place after this call.
                            Case 2, 3
                                If _looks(0).GSDesign = 2 Then
                                    _looks(0).AlternativeHypo = 2
                                End If
                                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124648), 0, "", 0, StringTable.ReadString(1124685), 0, _report)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _report)
                            ' Designs 4 and 7 have two columns each, one for BE and one for BFE.
                            ' Their headers are identical.
                            Case 4
                                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, _report)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _report)
                            ' Designs 5 and 6 have four boundaries. Design 5 forces
                            ' AlternativeHypo to 2 in the same lasting way as design 2.
                            Case 5, 6
                                If _looks(0).GSDesign = 5 Then
                                    _looks(0).AlternativeHypo = 2
                                End If
                                ' The top header row swaps its two group labels when
                                ' AlternativeHypo is 2, so the labels match the order in which the
                                ' bounds are placed in the rows.
                                If _looks(0).AlternativeHypo = 2 Then
                                    AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, _report)
                                Else
                                    AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, _report)
                                End If
                                AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, _report)
                                AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, _report)
                            Case 7
                                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, _report)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _report)
                            ' Designs 8 and 9 use the same four-column layout as 5 and 6, and
                            ' design 8 forces AlternativeHypo to 2.
                            Case 8, 9
                                If _looks(0).GSDesign = 8 Then
                                    _looks(0).AlternativeHypo = 2
                                End If
                                If _looks(0).AlternativeHypo = 2 Then
                                    AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, _report)
                                Else
                                    AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, _report)
                                End If
                                AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, _report)
                                AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, _report)
                        End Select

                    End If

                    ' Counts rows written. After the loop it equals LookCount, which is the value
                    ' the ByRef parameter returns from this branch.
                    Iterations = Iterations + 1

                    ' A new 21-slot array for every row, so values from the previous row cannot
                    ' show up in columns this row leaves unset.
                    _rowValues = New Object(20) {}

                    With _looks(StudyNum)
                        ' Looks after StudyNum are projections and get the marker prefix on their
                        ' sample sizes. Observed looks get no prefix.
                        If Look > StudyNum Then
                            MarkText = StringTable.ReadString(195739)
                        Else
                            MarkText = ""
                        End If
                        _rowValues(0) = Look.ToString
                        _rowValues(1) = MarkText & ListSamples.FormatNumberValue(.N1(Look), _countFormat)
                        _rowValues(2) = MarkText & ListSamples.FormatNumberValue(.N2(Look), _countFormat)
                        ' The observed statistic column is filled only for looks already reached.
                        ' Future looks leave it blank.
                        If Look <= StudyNum Then
                            If .Z <> -1.7E+308 Then
                                _rowValues(3) = ListSamples.FormatNumberValue(_looks(Look).Z, _fileName)
                            End If
                        Else
                            _rowValues(3) = ""
                        End If
                    End With

                    ' Each design has its own counting rules. Every case writes the bound, counts
                    ' crossings at future looks, and turns the counts into proportions of
                    ' _simulationCount.
                    Select Case _looks(0).GSDesign
                        Case 1
                            With _looks(StudyNum)
                                ' AlternativeHypo 2 means the crossing is tested above HiBndZ with
                                ' a strict greater-than. Any other value tests below LoBndZ with a
                                ' strict less-than.
                                If _looks(0).AlternativeHypo = 2 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(Look)), _colorName)
                                    If Look > StudyNum Then
                                        CntBE = 0
                                        ' _sampleSize 1 counts every simulation beyond the bound
                                        ' at this look, independently of other looks. Example: a
                                        ' simulation beyond the bound at looks 3 and 4 is counted
                                        ' in both.
                                        If _sampleSize = 1 Then
                                            For SimIdx = 1 To _simulationCount
                                                If SimStat(DelIdx, Look - StudyNum, SimIdx) > .BE.HiBndZ(Look) Then
                                                    CntBE = CntBE + 1
                                                End If
                                            Next SimIdx
                                        Else
                                            ' The sequential mode counts a simulation only at the
                                            ' first look where it crosses and then sets Stopped1.
                                            ' In the example above it would be counted at look 3
                                            ' only.
                                            For SimIdx = 1 To _simulationCount
                                                If Stopped1(SimIdx) = 0 Then
                                                    If SimStat(DelIdx, Look - StudyNum, SimIdx) > .BE.HiBndZ(Look) Then
                                                        CntBE = CntBE + 1
                                                        Stopped1(SimIdx) = 1
                                                    End If
                                                End If
                                            Next SimIdx
                                        End If
                                        ' Divided by all simulations rather than by those still
                                        ' running, so in the sequential mode the per-look values
                                        ' add up to the share that ever crossed.
                                        PropBE(Look) = CntBE / _simulationCount
                                    End If
                                Else
                                    ' With the other direction the same two modes apply, using the
                                    ' BE LoBndZ and a strict less-than.
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(Look)), _colorName)
                                    If Look > StudyNum Then
                                        CntBE = 0
                                        If _sampleSize = 1 Then
                                            For SimIdx = 1 To _simulationCount
                                                If SimStat(DelIdx, Look - StudyNum, SimIdx) < .BE.LoBndZ(Look) Then
                                                    CntBE = CntBE + 1
                                                End If
                                            Next SimIdx
                                        Else
                                            For SimIdx = 1 To _simulationCount
                                                If Stopped1(SimIdx) = 0 Then
                                                    If SimStat(DelIdx, Look - StudyNum, SimIdx) < .BE.LoBndZ(Look) Then
                                                        CntBE = CntBE + 1
                                                        Stopped1(SimIdx) = 1
                                                    End If
                                                End If
                                            Next SimIdx
                                        End If
                                        PropBE(Look) = CntBE / _simulationCount
                                    End If
                                End If
                                _rowValues(5) = FormatStageValue(Look, StudyNum, PropBE(Look), _propsFormat)
                            End With
                            AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _report, "", 0)

                        Case 2, 3
                            With _looks(StudyNum)
                                ' Repeats the design-2 override from the header block, so the row
                                ' layout follows the same direction as the column titles.
                                If _looks(0).GSDesign = 2 Then
                                    _looks(0).AlternativeHypo = 2
                                End If
                                If _looks(0).AlternativeHypo = 2 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(Look)), _colorName)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(Look)), _colorName)
                                    If Look > StudyNum Then
                                        CntBE = 0
                                        CntBH = 0
                                        If _sampleSize = 1 Then
                                            ' Here the ElseIf means a simulation above the BE
                                            ' bound is not tested against the BH bound at the same
                                            ' look, so it adds to at most one count.
                                            For SimIdx = 1 To _simulationCount
                                                If SimStat(DelIdx, Look - StudyNum, SimIdx) > .BE.HiBndZ(Look) Then
                                                    CntBE = CntBE + 1
                                                ElseIf SimStat(DelIdx, Look - StudyNum, SimIdx) < .BH.LoBndZ(Look) Then
                                                    CntBH = CntBH + 1
                                                End If
                                            Next SimIdx
                                        Else
                                            ' Sequential mode with two separate flags: Stopped1
                                            ' tracks BE and Stopped2 tracks BH. A simulation can
                                            ' be counted once in each column, even at the same
                                            ' look.
                                            For SimIdx = 1 To _simulationCount
                                                If Stopped1(SimIdx) = 0 Then
                                                    If SimStat(DelIdx, Look - StudyNum, SimIdx) > .BE.HiBndZ(Look) Then
                                                        CntBE = CntBE + 1
                                                        Stopped1(SimIdx) = 1
                                                    End If
                                                End If
                                                If Stopped2(SimIdx) = 0 Then
                                                    If SimStat(DelIdx, Look - StudyNum, SimIdx) < .BH.LoBndZ(Look) Then
                                                        CntBH = CntBH + 1
                                                        Stopped2(SimIdx) = 1
                                                    End If
                                                End If
                                            Next SimIdx
                                        End If
                                        ' Both proportions use the full simulation count as
                                        ' denominator, so they can be compared directly across
                                        ' looks.
                                        PropBE(Look) = CntBE / _simulationCount
                                        PropBH(Look) = CntBH / _simulationCount
                                    End If
                                    _rowValues(5) = FormatStageValue(Look, StudyNum, PropBE(Look), _propsFormat)
                                    _rowValues(7) = FormatStageValue(Look, StudyNum, PropBH(Look), _propsFormat)
                                Else
                                    ' Mirror of the branch above: BE is tested below its LoBndZ
                                    ' and BH above its HiBndZ.
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(Look)), _colorName)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(Look)), _colorName)
                                    If Look > StudyNum Then
                                        CntBE = 0
                                        CntBH = 0
                                        ' Independent per look, and the ElseIf keeps a simulation
                                        ' out of the BH count whenever it crossed BE at that look.
                                        If _sampleSize = 1 Then
                                            For SimIdx = 1 To _simulationCount
                                                If SimStat(DelIdx, Look - StudyNum, SimIdx) < .BE.LoBndZ(Look) Then
                                                    CntBE = CntBE + 1
                                                ElseIf SimStat(DelIdx, Look - StudyNum, SimIdx) > .BH.HiBndZ(Look) Then
                                                    CntBH = CntBH + 1
                                                End If
                                            Next SimIdx
                                        Else
                                            ' Sequential counting in the mirrored direction, again
                                            ' with one flag per boundary.
                                            For SimIdx = 1 To _simulationCount
                                                If Stopped1(SimIdx) = 0 Then
                                                    If SimStat(DelIdx, Look - StudyNum, SimIdx) < .BE.LoBndZ(Look) Then
                                                        CntBE = CntBE + 1
                                                        Stopped1(SimIdx) = 1
                                                    End If
                                                End If
                                                If Stopped2(SimIdx) = 0 Then
                                                    If SimStat(DelIdx, Look - StudyNum, SimIdx) > .BH.HiBndZ(Look) Then
                                                        CntBH = CntBH + 1
                                                        Stopped2(SimIdx) = 1
                                                    End If
                                                End If
                                            Next SimIdx
                                        End If
                                        PropBE(Look) = CntBE / _simulationCount
                                        PropBH(Look) = CntBH / _simulationCount
                                    End If
                                    _rowValues(5) = FormatStageValue(Look, StudyNum, PropBE(Look), _propsFormat)
                                    _rowValues(7) = FormatStageValue(Look, StudyNum, PropBH(Look), _propsFormat)
                                End If
                            End With
                            AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _report, "", 0)

                        Case 4
                            With _looks(StudyNum)
                                ' Design 4 pairs BE with BFE. The sign conventions follow
                                ' AlternativeHypo just as in the earlier designs.
                                If _looks(0).AlternativeHypo = 2 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(Look)), _colorName)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(Look)), _colorName)
                                    If Look > StudyNum Then
                                        CntBE = 0
                                        CntBFE = 0
                                        ' Per-look counting. A simulation beyond BE at this look
                                        ' is never also counted for BFE at this look.
                                        If _sampleSize = 1 Then
                                            For SimIdx = 1 To _simulationCount
                                                If SimStat(DelIdx, Look - StudyNum, SimIdx) > .BE.HiBndZ(Look) Then
                                                    CntBE = CntBE + 1
                                                ElseIf SimStat(DelIdx, Look - StudyNum, SimIdx) < .BFE.LoBndZ(Look) Then
                                                    CntBFE = CntBFE + 1
                                                End If
                                            Next SimIdx
                                        Else
                                            ' In the sequential mode a BE crossing always stops
                                            ' the simulation. The BFE rule that follows depends on
                                            ' the BFE Binding flag of look record 0.
                                            For SimIdx = 1 To _simulationCount
                                                If Stopped1(SimIdx) = 0 Then
                                                    If SimStat(DelIdx, Look - StudyNum, SimIdx) > .BE.HiBndZ(Look) Then
                                                        CntBE = CntBE + 1
                                                        Stopped1(SimIdx) = 1
                                                    End If
                                                End If
                                                ' Binding 0: BFE counts only simulations still
                                                ' running and stops those it counts. Any other
                                                ' Binding value counts every simulation below the
                                                ' bound at every look, ignores Stopped1 and never
                                                ' sets it.
                                                If _looks(0).BFE.Binding = 0 Then
                                                    If Stopped1(SimIdx) = 0 Then
                                                        If SimStat(DelIdx, Look - StudyNum, SimIdx) < .BFE.LoBndZ(Look) Then
                                                            CntBFE = CntBFE + 1
                                                            Stopped1(SimIdx) = 1
                                                        End If
                                                    End If
                                                ElseIf SimStat(DelIdx, Look - StudyNum, SimIdx) < .BFE.LoBndZ(Look) Then
                                                    CntBFE = CntBFE + 1
                                                End If
                                            Next SimIdx
                                        End If
                                        ' With a nonzero Binding, a simulation already stopped by
                                        ' BE can still add to the BFE count, so the two
                                        ' proportions can overlap.
                                        PropBE(Look) = CntBE / _simulationCount
                                        PropBFE(Look) = CntBFE / _simulationCount
                                    End If
                                    _rowValues(5) = FormatStageValue(Look, StudyNum, PropBE(Look), _propsFormat)
                                    _rowValues(7) = FormatStageValue(Look, StudyNum, PropBFE(Look), _propsFormat)
                                Else
                                    ' Mirrored direction for design 4: BE below its LoBndZ and BFE
                                    ' above its HiBndZ.
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(Look)), _colorName)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(Look)), _colorName)
                                    If Look > StudyNum Then
                                        CntBE = 0
                                        CntBFE = 0
                                        If _sampleSize = 1 Then
                                            For SimIdx = 1 To _simulationCount
                                                If SimStat(DelIdx, Look - StudyNum, SimIdx) < .BE.LoBndZ(Look) Then
                                                    CntBE = CntBE + 1
                                                ElseIf SimStat(DelIdx, Look - StudyNum, SimIdx) > .BFE.HiBndZ(Look) Then
                                                    CntBFE = CntBFE + 1
                                                End If
                                            Next SimIdx
                                        Else
                                            ' Same sequential rules as above with the comparisons
                                            ' reversed. BE is tested first, and BFE follows its
                                            ' Binding flag.
                                            For SimIdx = 1 To _simulationCount
                                                If Stopped1(SimIdx) = 0 Then
                                                    If SimStat(DelIdx, Look - StudyNum, SimIdx) < .BE.LoBndZ(Look) Then
                                                        CntBE = CntBE + 1
                                                        Stopped1(SimIdx) = 1
                                                    End If
                                                End If
                                                ' Binding 0 counts and stops only simulations still
                                                ' running. A nonzero Binding counts every crossing
                                                ' without stopping.
                                                If _looks(0).BFE.Binding = 0 Then
                                                    If Stopped1(SimIdx) = 0 Then
                                                        If SimStat(DelIdx, Look - StudyNum, SimIdx) > .BFE.HiBndZ(Look) Then
                                                            CntBFE = CntBFE + 1
                                                            Stopped1(SimIdx) = 1
                                                        End If
                                                    End If
                                                ElseIf SimStat(DelIdx, Look - StudyNum, SimIdx) > .BFE.HiBndZ(Look) Then
                                                    CntBFE = CntBFE + 1
                                                End If
                                            Next SimIdx
                                        End If
                                        PropBE(Look) = CntBE / _simulationCount
                                        PropBFE(Look) = CntBFE / _simulationCount
                                    End If
                                    _rowValues(5) = FormatStageValue(Look, StudyNum, PropBE(Look), _propsFormat)
                                    _rowValues(7) = FormatStageValue(Look, StudyNum, PropBFE(Look), _propsFormat)
                                End If
                            End With
                            AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _report, "", 0)

                        Case 5, 6
                            With _looks(StudyNum)
                                If _looks(0).GSDesign = 5 Then
                                    _looks(0).AlternativeHypo = 2
                                End If
                                ' Designs 5 and 6 follow four bounds per look. In this direction
                                ' BE and BFH are tested above their bounds, and BH and BFE below
                                ' theirs.
                                If _looks(0).AlternativeHypo = 2 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(Look)), _colorName)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(Look)), _colorName)
                                    _rowValues(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(Look)), _colorName)
                                    _rowValues(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(Look)), _colorName)
                                    If Look > StudyNum Then
                                        CntBE = 0
                                        CntBFE = 0
                                        CntBH = 0
                                        CntBFH = 0
                                        ' Per-look mode runs two independent pairs: BE or BFE,
                                        ' then BH or BFH. One simulation can add to one count in
                                        ' each pair.
                                        If _sampleSize = 1 Then
                                            For SimIdx = 1 To _simulationCount
                                                If SimStat(DelIdx, Look - StudyNum, SimIdx) > .BE.HiBndZ(Look) Then
                                                    CntBE = CntBE + 1
                                                ElseIf SimStat(DelIdx, Look - StudyNum, SimIdx) < .BFE.LoBndZ(Look) Then
                                                    CntBFE = CntBFE + 1
                                                End If
                                                If SimStat(DelIdx, Look - StudyNum, SimIdx) < .BH.LoBndZ(Look) Then
                                                    CntBH = CntBH + 1
                                                ElseIf SimStat(DelIdx, Look - StudyNum, SimIdx) > .BFH.HiBndZ(Look) Then
                                                    CntBFH = CntBFH + 1
                                                End If
                                            Next SimIdx
                                        Else
                                            ' Sequential mode with a single flag. The order BE,
                                            ' then BH, then the futility pair matters, because a
                                            ' simulation stopped by an earlier test is not tested
                                            ' again at the same look.
                                            For SimIdx = 1 To _simulationCount
                                                If Stopped1(SimIdx) = 0 Then
                                                    If SimStat(DelIdx, Look - StudyNum, SimIdx) > .BE.HiBndZ(Look) Then
                                                        CntBE = CntBE + 1
                                                        Stopped1(SimIdx) = 1
                                                    End If
                                                End If
                                                If Stopped1(SimIdx) = 0 Then
                                                    If SimStat(DelIdx, Look - StudyNum, SimIdx) < .BH.LoBndZ(Look) Then
                                                        CntBH = CntBH + 1
                                                        Stopped1(SimIdx) = 1
                                                    End If
                                                End If
                                                If Stopped1(SimIdx) = 0 Then
                                                    ' Four binding combinations. Every branch acts only
                                                    ' on simulations not yet stopped, and in each one
                                                    ' only a simulation that is both below the BFE bound
                                                    ' and above the BFH bound can be stopped.
                                                    If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                        ' Both bindings 0: a simulation counts for both BFE
                                                        ' and BFH and stops only when it lies between them.
                                                        ' Example: BFE LoBndZ 0.5, BFH HiBndZ -0.5 and a
                                                        ' statistic of 0.1 meet both tests.
                                                        If SimStat(DelIdx, Look - StudyNum, SimIdx) < .BFE.LoBndZ(Look) And SimStat(DelIdx, Look - StudyNum, SimIdx) > .BFH.HiBndZ(Look) Then
                                                            CntBFE = CntBFE + 1
                                                            CntBFH = CntBFH + 1
                                                            Stopped1(SimIdx) = 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                        If SimStat(DelIdx, Look - StudyNum, SimIdx) < .BFE.LoBndZ(Look) And SimStat(DelIdx, Look - StudyNum, SimIdx) > .BFH.HiBndZ(Look) Then
                                                            CntBFE = CntBFE + 1
                                                            Stopped1(SimIdx) = 1
                                                        End If
                                                        If SimStat(DelIdx, Look - StudyNum, SimIdx) > .BFH.HiBndZ(Look) Then
                                                            CntBFH = CntBFH + 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                        If SimStat(DelIdx, Look - StudyNum, SimIdx) < .BFE.LoBndZ(Look) Then
                                                            CntBFE = CntBFE + 1
                                                        End If
                                                        If SimStat(DelIdx, Look - StudyNum, SimIdx) < .BFE.LoBndZ(Look) And SimStat(DelIdx, Look - StudyNum, SimIdx) > .BFH.HiBndZ(Look) Then
                                                            CntBFH = CntBFH + 1
                                                            Stopped1(SimIdx) = 1
                                                        End If
                                                    Else
                                                        If SimStat(DelIdx, Look - StudyNum, SimIdx) < .BFE.LoBndZ(Look) Then
                                                            CntBFE = CntBFE + 1
                                                        End If
                                                        If SimStat(DelIdx, Look - StudyNum, SimIdx) > .BFH.HiBndZ(Look) Then
                                                            CntBFH = CntBFH + 1
                                                        End If
                                                    End If
                                                End If
                                            Next SimIdx
                                        End If
                                        ' All four proportions share the full simulation count as
                                        ' denominator.
                                        PropBE(Look) = CntBE / _simulationCount
                                        PropBFE(Look) = CntBFE / _simulationCount
                                        PropBH(Look) = CntBH / _simulationCount
                                        PropBFH(Look) = CntBFH / _simulationCount
                                    End If
                                    _rowValues(5) = FormatStageValue(Look, StudyNum, PropBE(Look), _propsFormat)
                                    _rowValues(7) = FormatStageValue(Look, StudyNum, PropBFE(Look), _propsFormat)
                                    _rowValues(9) = FormatStageValue(Look, StudyNum, PropBH(Look), _propsFormat)
                                    _rowValues(11) = FormatStageValue(Look, StudyNum, PropBFH(Look), _propsFormat)
                                Else
                                    ' Mirrored direction for designs 5 and 6: BE and BFH are
                                    ' tested below their bounds, and BH and BFE above theirs.
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(Look)), _colorName)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(Look)), _colorName)
                                    _rowValues(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(Look)), _colorName)
                                    _rowValues(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(Look)), _colorName)
                                    If Look > StudyNum Then
                                        CntBE = 0
                                        CntBFE = 0
                                        CntBH = 0
                                        CntBFH = 0
                                        ' Per-look mode in the mirrored direction, again as two
                                        ' independent pairs.
                                        If _sampleSize = 1 Then
                                            For SimIdx = 1 To _simulationCount
                                                If SimStat(DelIdx, Look - StudyNum, SimIdx) < .BE.LoBndZ(Look) Then
                                                    CntBE = CntBE + 1
                                                ElseIf SimStat(DelIdx, Look - StudyNum, SimIdx) > .BFE.HiBndZ(Look) Then
                                                    CntBFE = CntBFE + 1
                                                End If
                                                If SimStat(DelIdx, Look - StudyNum, SimIdx) > .BH.HiBndZ(Look) Then
                                                    CntBH = CntBH + 1
                                                ElseIf SimStat(DelIdx, Look - StudyNum, SimIdx) < .BFH.LoBndZ(Look) Then
                                                    CntBFH = CntBFH + 1
                                                End If
                                            Next SimIdx
                                        Else
                                            ' Sequential mode in the mirrored direction, keeping
                                            ' the same test order BE, BH, then the futility pair.
                                            For SimIdx = 1 To _simulationCount
                                                If Stopped1(SimIdx) = 0 Then
                                                    If SimStat(DelIdx, Look - StudyNum, SimIdx) < .BE.LoBndZ(Look) Then
                                                        CntBE = CntBE + 1
                                                        Stopped1(SimIdx) = 1
                                                    End If
                                                End If
                                                If Stopped1(SimIdx) = 0 Then
                                                    If SimStat(DelIdx, Look - StudyNum, SimIdx) > .BH.HiBndZ(Look) Then
                                                        CntBH = CntBH + 1
                                                        Stopped1(SimIdx) = 1
                                                    End If
                                                End If
                                                If Stopped1(SimIdx) = 0 Then
                                                    ' Same four binding combinations as the other
                                                    ' direction. Here the in-between case means above
                                                    ' the BFE bound and below the BFH bound.
                                                    If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                        If SimStat(DelIdx, Look - StudyNum, SimIdx) > .BFE.HiBndZ(Look) And SimStat(DelIdx, Look - StudyNum, SimIdx) < .BFH.LoBndZ(Look) Then
                                                            CntBFE = CntBFE + 1
                                                            CntBFH = CntBFH + 1
                                                            Stopped1(SimIdx) = 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                        If SimStat(DelIdx, Look - StudyNum, SimIdx) > .BFE.HiBndZ(Look) And SimStat(DelIdx, Look - StudyNum, SimIdx) < .BFH.LoBndZ(Look) Then
                                                            CntBFE = CntBFE + 1
                                                            Stopped1(SimIdx) = 1
                                                        End If
                                                        If SimStat(DelIdx, Look - StudyNum, SimIdx) < .BFH.LoBndZ(Look) Then
                                                            CntBFH = CntBFH + 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                        If SimStat(DelIdx, Look - StudyNum, SimIdx) > .BFE.HiBndZ(Look) Then
                                                            CntBFE = CntBFE + 1
                                                        End If
                                                        If SimStat(DelIdx, Look - StudyNum, SimIdx) > .BFE.HiBndZ(Look) And SimStat(DelIdx, Look - StudyNum, SimIdx) < .BFH.LoBndZ(Look) Then
                                                            CntBFH = CntBFH + 1
                                                            Stopped1(SimIdx) = 1
                                                        End If
                                                    Else
                                                        If SimStat(DelIdx, Look - StudyNum, SimIdx) > .BFE.HiBndZ(Look) Then
                                                            CntBFE = CntBFE + 1
                                                        End If
                                                        If SimStat(DelIdx, Look - StudyNum, SimIdx) < .BFH.LoBndZ(Look) Then
                                                            CntBFH = CntBFH + 1
                                                        End If
                                                    End If
                                                End If
                                            Next SimIdx
                                        End If
                                        PropBE(Look) = CntBE / _simulationCount
                                        PropBFE(Look) = CntBFE / _simulationCount
                                        PropBH(Look) = CntBH / _simulationCount
                                        PropBFH(Look) = CntBFH / _simulationCount
                                    End If
                                    _rowValues(5) = FormatStageValue(Look, StudyNum, PropBE(Look), _propsFormat)
                                    _rowValues(7) = FormatStageValue(Look, StudyNum, PropBFE(Look), _propsFormat)
                                    _rowValues(9) = FormatStageValue(Look, StudyNum, PropBH(Look), _propsFormat)
                                    _rowValues(11) = FormatStageValue(Look, StudyNum, PropBFH(Look), _propsFormat)
                                End If
                            End With
                            ' The four-boundary designs write twelve columns through
                            ' WriteFormattedValues, while the other designs use AppendValues.
                            AutoReportModule.WriteFormattedValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, _rowValues(9), 0, _rowValues(10), 0, _rowValues(11), 0, _report, "", 0)

                        Case 7
                            With _looks(StudyNum)
                                ' Design 7 counts exactly as design 4 does, but it has no override
                                ' of AlternativeHypo.
                                If _looks(0).AlternativeHypo = 2 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(Look)), _colorName)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(Look)), _colorName)
                                    If Look > StudyNum Then
                                        CntBE = 0
                                        CntBFE = 0
                                        If _sampleSize = 1 Then
                                            For SimIdx = 1 To _simulationCount
                                                If SimStat(DelIdx, Look - StudyNum, SimIdx) > .BE.HiBndZ(Look) Then
                                                    CntBE = CntBE + 1
                                                ElseIf SimStat(DelIdx, Look - StudyNum, SimIdx) < .BFE.LoBndZ(Look) Then
                                                    CntBFE = CntBFE + 1
                                                End If
                                            Next SimIdx
                                        Else
                                            ' Sequential counting for design 7: BE always stops
                                            ' the simulation, and BFE stops it only when the BFE
                                            ' Binding is 0.
                                            For SimIdx = 1 To _simulationCount
                                                If Stopped1(SimIdx) = 0 Then
                                                    If SimStat(DelIdx, Look - StudyNum, SimIdx) > .BE.HiBndZ(Look) Then
                                                        CntBE = CntBE + 1
                                                        Stopped1(SimIdx) = 1
                                                    End If
                                                End If
                                                ' A nonzero Binding counts every simulation beyond
                                                ' the BFE bound, including those already stopped.
                                                If _looks(0).BFE.Binding = 0 Then
                                                    If Stopped1(SimIdx) = 0 Then
                                                        If SimStat(DelIdx, Look - StudyNum, SimIdx) < .BFE.LoBndZ(Look) Then
                                                            CntBFE = CntBFE + 1
                                                            Stopped1(SimIdx) = 1
                                                        End If
                                                    End If
                                                ElseIf SimStat(DelIdx, Look - StudyNum, SimIdx) < .BFE.LoBndZ(Look) Then
                                                    CntBFE = CntBFE + 1
                                                End If
                                            Next SimIdx
                                        End If
                                        PropBE(Look) = CntBE / _simulationCount
                                        PropBFE(Look) = CntBFE / _simulationCount
                                    End If
                                    _rowValues(5) = FormatStageValue(Look, StudyNum, PropBE(Look), _propsFormat)
                                    _rowValues(7) = FormatStageValue(Look, StudyNum, PropBFE(Look), _propsFormat)
                                Else
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(Look)), _colorName)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(Look)), _colorName)
                                    If Look > StudyNum Then
                                        CntBE = 0
                                        CntBFE = 0
                                        If _sampleSize = 1 Then
                                            For SimIdx = 1 To _simulationCount
                                                If SimStat(DelIdx, Look - StudyNum, SimIdx) < .BE.LoBndZ(Look) Then
                                                    CntBE = CntBE + 1
                                                ElseIf SimStat(DelIdx, Look - StudyNum, SimIdx) > .BFE.HiBndZ(Look) Then
                                                    CntBFE = CntBFE + 1
                                                End If
                                            Next SimIdx
                                        Else
                                            ' Mirrored sequential counting for design 7, with the
                                            ' same binding rule for BFE.
                                            For SimIdx = 1 To _simulationCount
                                                If Stopped1(SimIdx) = 0 Then
                                                    If SimStat(DelIdx, Look - StudyNum, SimIdx) < .BE.LoBndZ(Look) Then
                                                        CntBE = CntBE + 1
                                                        Stopped1(SimIdx) = 1
                                                    End If
                                                End If
                                                If _looks(0).BFE.Binding = 0 Then
                                                    If Stopped1(SimIdx) = 0 Then
                                                        If SimStat(DelIdx, Look - StudyNum, SimIdx) > .BFE.HiBndZ(Look) Then
                                                            CntBFE = CntBFE + 1
                                                            Stopped1(SimIdx) = 1
                                                        End If
                                                    End If
                                                ElseIf SimStat(DelIdx, Look - StudyNum, SimIdx) > .BFE.HiBndZ(Look) Then
                                                    CntBFE = CntBFE + 1
                                                End If
                                            Next SimIdx
                                        End If
                                        PropBE(Look) = CntBE / _simulationCount
                                        PropBFE(Look) = CntBFE / _simulationCount
                                    End If
                                    _rowValues(5) = FormatStageValue(Look, StudyNum, PropBE(Look), _propsFormat)
                                    _rowValues(7) = FormatStageValue(Look, StudyNum, PropBFE(Look), _propsFormat)
                                End If
                            End With
                            AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _report, "", 0)

                        Case 8, 9
                            With _looks(StudyNum)
                                ' Designs 8 and 9 count exactly as designs 5 and 6 do, and design
                                ' 8 forces AlternativeHypo to 2.
                                If _looks(0).GSDesign = 8 Then
                                    _looks(0).AlternativeHypo = 2
                                End If
                                If _looks(0).AlternativeHypo = 2 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(Look)), _colorName)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(Look)), _colorName)
                                    _rowValues(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(Look)), _colorName)
                                    _rowValues(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(Look)), _colorName)
                                    If Look > StudyNum Then
                                        CntBE = 0
                                        CntBFE = 0
                                        CntBH = 0
                                        CntBFH = 0
                                        If _sampleSize = 1 Then
                                            For SimIdx = 1 To _simulationCount
                                                If SimStat(DelIdx, Look - StudyNum, SimIdx) > .BE.HiBndZ(Look) Then
                                                    CntBE = CntBE + 1
                                                ElseIf SimStat(DelIdx, Look - StudyNum, SimIdx) < .BFE.LoBndZ(Look) Then
                                                    CntBFE = CntBFE + 1
                                                End If
                                                If SimStat(DelIdx, Look - StudyNum, SimIdx) < .BH.LoBndZ(Look) Then
                                                    CntBH = CntBH + 1
                                                ElseIf SimStat(DelIdx, Look - StudyNum, SimIdx) > .BFH.HiBndZ(Look) Then
                                                    CntBFH = CntBFH + 1
                                                End If
                                            Next SimIdx
                                        Else
                                            ' Sequential order BE, BH, then the binding-dependent
                                            ' futility pair, all under the single Stopped1 flag.
                                            For SimIdx = 1 To _simulationCount
                                                If Stopped1(SimIdx) = 0 Then
                                                    If SimStat(DelIdx, Look - StudyNum, SimIdx) > .BE.HiBndZ(Look) Then
                                                        CntBE = CntBE + 1
                                                        Stopped1(SimIdx) = 1
                                                    End If
                                                End If
                                                If Stopped1(SimIdx) = 0 Then
                                                    If SimStat(DelIdx, Look - StudyNum, SimIdx) < .BH.LoBndZ(Look) Then
                                                        CntBH = CntBH + 1
                                                        Stopped1(SimIdx) = 1
                                                    End If
                                                End If
                                                If Stopped1(SimIdx) = 0 Then
                                                    ' Same four binding combinations as in designs 5 and
                                                    ' 6, with stopping possible only for the in-between
                                                    ' case.
                                                    If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                        If SimStat(DelIdx, Look - StudyNum, SimIdx) < .BFE.LoBndZ(Look) And SimStat(DelIdx, Look - StudyNum, SimIdx) > .BFH.HiBndZ(Look) Then
                                                            CntBFE = CntBFE + 1
                                                            CntBFH = CntBFH + 1
                                                            Stopped1(SimIdx) = 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                        If SimStat(DelIdx, Look - StudyNum, SimIdx) < .BFE.LoBndZ(Look) And SimStat(DelIdx, Look - StudyNum, SimIdx) > .BFH.HiBndZ(Look) Then
                                                            CntBFE = CntBFE + 1
                                                            Stopped1(SimIdx) = 1
                                                        End If
                                                        If SimStat(DelIdx, Look - StudyNum, SimIdx) > .BFH.HiBndZ(Look) Then
                                                            CntBFH = CntBFH + 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                        If SimStat(DelIdx, Look - StudyNum, SimIdx) < .BFE.LoBndZ(Look) Then
                                                            CntBFE = CntBFE + 1
                                                        End If
                                                        If SimStat(DelIdx, Look - StudyNum, SimIdx) < .BFE.LoBndZ(Look) And SimStat(DelIdx, Look - StudyNum, SimIdx) > .BFH.HiBndZ(Look) Then
                                                            CntBFH = CntBFH + 1
                                                            Stopped1(SimIdx) = 1
                                                        End If
                                                    Else
                                                        If SimStat(DelIdx, Look - StudyNum, SimIdx) < .BFE.LoBndZ(Look) Then
                                                            CntBFE = CntBFE + 1
                                                        End If
                                                        If SimStat(DelIdx, Look - StudyNum, SimIdx) > .BFH.HiBndZ(Look) Then
                                                            CntBFH = CntBFH + 1
                                                        End If
                                                    End If
                                                End If
                                            Next SimIdx
                                        End If
                                        PropBE(Look) = CntBE / _simulationCount
                                        PropBFE(Look) = CntBFE / _simulationCount
                                        PropBH(Look) = CntBH / _simulationCount
                                        PropBFH(Look) = CntBFH / _simulationCount
                                    End If
                                    _rowValues(5) = FormatStageValue(Look, StudyNum, PropBE(Look), _propsFormat)
                                    _rowValues(7) = FormatStageValue(Look, StudyNum, PropBFE(Look), _propsFormat)
                                    _rowValues(9) = FormatStageValue(Look, StudyNum, PropBH(Look), _propsFormat)
                                    _rowValues(11) = FormatStageValue(Look, StudyNum, PropBFH(Look), _propsFormat)
                                Else
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(Look)), _colorName)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(Look)), _colorName)
                                    _rowValues(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(Look)), _colorName)
                                    _rowValues(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(Look)), _colorName)
                                    If Look > StudyNum Then
                                        CntBE = 0
                                        CntBFE = 0
                                        CntBH = 0
                                        CntBFH = 0
                                        If _sampleSize = 1 Then
                                            For SimIdx = 1 To _simulationCount
                                                If SimStat(DelIdx, Look - StudyNum, SimIdx) < .BE.LoBndZ(Look) Then
                                                    CntBE = CntBE + 1
                                                ElseIf SimStat(DelIdx, Look - StudyNum, SimIdx) > .BFE.HiBndZ(Look) Then
                                                    CntBFE = CntBFE + 1
                                                End If
                                                If SimStat(DelIdx, Look - StudyNum, SimIdx) > .BH.HiBndZ(Look) Then
                                                    CntBH = CntBH + 1
                                                ElseIf SimStat(DelIdx, Look - StudyNum, SimIdx) < .BFH.LoBndZ(Look) Then
                                                    CntBFH = CntBFH + 1
                                                End If
                                            Next SimIdx
                                        Else
                                            ' Mirrored sequential counting for designs 8 and 9.
                                            For SimIdx = 1 To _simulationCount
                                                If Stopped1(SimIdx) = 0 Then
                                                    If SimStat(DelIdx, Look - StudyNum, SimIdx) < .BE.LoBndZ(Look) Then
                                                        CntBE = CntBE + 1
                                                        Stopped1(SimIdx) = 1
                                                    End If
                                                End If
                                                If Stopped1(SimIdx) = 0 Then
                                                    If SimStat(DelIdx, Look - StudyNum, SimIdx) > .BH.HiBndZ(Look) Then
                                                        CntBH = CntBH + 1
                                                        Stopped1(SimIdx) = 1
                                                    End If
                                                End If
                                                If Stopped1(SimIdx) = 0 Then
                                                    ' Mirrored futility rules, where in-between means
                                                    ' above the BFE bound and below the BFH bound.
                                                    If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                        If SimStat(DelIdx, Look - StudyNum, SimIdx) > .BFE.HiBndZ(Look) And SimStat(DelIdx, Look - StudyNum, SimIdx) < .BFH.LoBndZ(Look) Then
                                                            CntBFE = CntBFE + 1
                                                            CntBFH = CntBFH + 1
                                                            Stopped1(SimIdx) = 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                        If SimStat(DelIdx, Look - StudyNum, SimIdx) > .BFE.HiBndZ(Look) And SimStat(DelIdx, Look - StudyNum, SimIdx) < .BFH.LoBndZ(Look) Then
                                                            CntBFE = CntBFE + 1
                                                            Stopped1(SimIdx) = 1
                                                        End If
                                                        If SimStat(DelIdx, Look - StudyNum, SimIdx) < .BFH.LoBndZ(Look) Then
                                                            CntBFH = CntBFH + 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                        If SimStat(DelIdx, Look - StudyNum, SimIdx) > .BFE.HiBndZ(Look) Then
                                                            CntBFE = CntBFE + 1
                                                        End If
                                                        If SimStat(DelIdx, Look - StudyNum, SimIdx) > .BFE.HiBndZ(Look) And SimStat(DelIdx, Look - StudyNum, SimIdx) < .BFH.LoBndZ(Look) Then
                                                            CntBFH = CntBFH + 1
                                                            Stopped1(SimIdx) = 1
                                                        End If
                                                    Else
                                                        If SimStat(DelIdx, Look - StudyNum, SimIdx) > .BFE.HiBndZ(Look) Then
                                                            CntBFE = CntBFE + 1
                                                        End If
                                                        If SimStat(DelIdx, Look - StudyNum, SimIdx) < .BFH.LoBndZ(Look) Then
                                                            CntBFH = CntBFH + 1
                                                        End If
                                                    End If
                                                End If
                                            Next SimIdx
                                        End If
                                        PropBE(Look) = CntBE / _simulationCount
                                        PropBFE(Look) = CntBFE / _simulationCount
                                        PropBH(Look) = CntBH / _simulationCount
                                        PropBFH(Look) = CntBFH / _simulationCount
                                    End If
                                    _rowValues(5) = FormatStageValue(Look, StudyNum, PropBE(Look), _propsFormat)
                                    _rowValues(7) = FormatStageValue(Look, StudyNum, PropBFE(Look), _propsFormat)
                                    _rowValues(9) = FormatStageValue(Look, StudyNum, PropBH(Look), _propsFormat)
                                    _rowValues(11) = FormatStageValue(Look, StudyNum, PropBFH(Look), _propsFormat)
                                End If
                            End With
                            AutoReportModule.WriteFormattedValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, _rowValues(9), 0, _rowValues(10), 0, _rowValues(11), 0, _report, "", 0)
                    End Select

                Next Look

                ' This block runs only when StudyNum < LookCount, so the first footer is the one
                ' written here.
                If StudyNum < LookCount Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1125073), 0, _report, 0)
                ElseIf StudyNum = LookCount And LookCount = _groupIndex Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1125261), 0, _report, 0)
                End If

                ' The same layout call closes every table block in this method. The boundary table
                ' is laid out before the event table starts.
                AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

                'Sample size and event table
                HeaderDone = 0
                ' The event table has its own header and row count, and Iterations again ends at
                ' LookCount for each delay.
                Iterations = 0

                For Look = 1 To LookCount

                    If Iterations = 0 Or HeaderDone = 0 Then

                        HeaderDone = 1

                        ' Title text differs from the boundary table, but the Delta shown is the
                        ' same value.
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1132646) & ListSamples.FormatNumberValue(_looks(StudyNum).Del(DelIdx).Delta, StringTable.ReadString(181898)), 0, _report)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, ListSamples.FormatNumberValue(_simulationCount, 0), 0, _report, 3)
                        AutoReportModule.AppendFormattedNumber(TextBuilder.FormatSeed(_randomSeed, _seedWasGenerated, StringTable.ReadString(532631)), 0, _report, 3)

                        ' Same hazard choice as the boundary-table header, so both tables describe
                        ' the same simulated scenario.
                        If DelIdx = 2 Then
                            If StudyNum > 0 Then
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798416), 0, ListSamples.FormatNumberValue(_looks(StudyNum).M1.Mean, StringTable.ReadString(181898)), 0, _report, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798423), 0, ListSamples.FormatNumberValue(_looks(StudyNum).M2.Mean, StringTable.ReadString(181898)), 0, _report, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, ListSamples.FormatNumberValue(_looks(StudyNum).Del(DelIdx).Delta, StringTable.ReadString(181898)), 0, _report, 3)
                            Else
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798416), 0, _looks(0).Del(DelIdx).M1, 0, _report, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798423), 0, _looks(0).Del(DelIdx).M2, 0, _report, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(DelIdx).Delta, 0, _report, 3)
                            End If
                        Else
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798416), 0, _looks(0).Del(DelIdx).M1, 0, _report, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798423), 0, _looks(0).Del(DelIdx).M2, 0, _report, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(DelIdx).Delta, 0, _report, 3)
                        End If

                        ' Three header rows: a top label, a group label, then the column titles
                        ' for look, group sizes, statistic, the two event columns and the last
                        ' column.
                        AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1139222), 0, _report)
                        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1139289), 0, _report)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1139212), 0, StringTable.ReadString(1139217), 0, StringTable.ReadString(193483), 0, _report)

                    End If

                    Iterations = Iterations + 1

                    _rowValues = New Object(20) {}

                    With _looks(StudyNum)
                        ' Future looks mark both sample sizes and event counts. Observed looks
                        ' leave both unmarked.
                        If Look > StudyNum Then
                            MarkText = StringTable.ReadString(195739)
                            EventMark = StringTable.ReadString(976413)
                        Else
                            MarkText = ""
                            EventMark = ""
                        End If
                        _rowValues(0) = Look.ToString
                        ' Observed looks show recorded sizes, the statistic and recorded event
                        ' counts, all with a string-table format.
                        If Look <= StudyNum Then
                            _rowValues(1) = MarkText & ListSamples.FormatNumberValue(.N1(Look), StringTable.ReadString(560651))
                            _rowValues(2) = MarkText & ListSamples.FormatNumberValue(.N2(Look), StringTable.ReadString(560651))
                            If .Z <> -1.7E+308 Then
                                _rowValues(3) = ListSamples.FormatNumberValue(_looks(Look).Z, _fileName)
                            End If
                            _rowValues(4) = EventMark & ListSamples.FormatNumberValue(.EventCount1(Look), StringTable.ReadString(560651))
                            _rowValues(5) = EventMark & ListSamples.FormatNumberValue(.EventCount2(Look), StringTable.ReadString(560651))
                        Else
                            ' Future looks show planned sizes and mean simulated events, read by
                            ' remaining-look index. Example: StudyNum 2 and Look 4 read EventSum
                            ' index 2.
                            _rowValues(1) = MarkText & ListSamples.FormatNumberValue(.N1(Look), _countFormat)
                            _rowValues(2) = MarkText & ListSamples.FormatNumberValue(.N2(Look), _countFormat)
                            _rowValues(3) = ""
                            _rowValues(4) = EventMark & ListSamples.FormatNumberValue(EventSum1(DelIdx, Look - StudyNum), StringTable.ReadString(1132728))
                            _rowValues(5) = EventMark & ListSamples.FormatNumberValue(EventSum2(DelIdx, Look - StudyNum), StringTable.ReadString(1132728))
                        End If
                        ' The last column comes from the look record's TimeVal for every look,
                        ' observed or projected.
                        _rowValues(6) = MarkText & ListSamples.FormatNumberValue(.TimeVal(Look), _countFormat)
                    End With

                    AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _report, "", 0)

                Next Look

                ' Two footers follow the event table while looks remain. The ElseIf is evaluated
                ' only when StudyNum is not below LookCount.
                If StudyNum < LookCount Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1132755), 0, _report, 0)
                    AutoReportModule.AddFooterText(StringTable.ReadString(1132945), 0, _report, 0)
                ElseIf StudyNum = LookCount And LookCount = _groupIndex Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1132988), 0, _report, 0)
                End If

                AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            Next DelIdx

        Else

            'The study is complete. Report the final results only.
            For DelIdx = 1 To _looks(0).NumDels

                ' The final branch skips the same delays as the simulation branch.
                If DelIdx = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
                If DelIdx = 2 And _looks(0).DelDataFlag = 0 Then Continue For

                HeaderDone = 0
                ' Iterations is reset for each delay and incremented once, so after this branch
                ' the ByRef parameter holds 1 when any delay is enabled.
                Iterations = 0

                If Iterations = 0 Or HeaderDone = 0 Then

                    HeaderDone = 1

                    ' Delay 2 titles show the difference of the observed means at the last look.
                    ' Other delays show the design Delta from the current look record.
                    If DelIdx = 2 Then
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & CStr(_looks(LookCount).M1.Mean - _looks(LookCount).M2.Mean), 0, _report)
                    Else
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & CStr(_looks(StudyNum).Del(DelIdx).Delta), 0, _report)
                    End If

                    ' The simulation-count line shows a string-table text instead of a number,
                    ' since no simulation runs in this branch.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, StringTable.ReadString(167297), 0, _report, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _report, 3)

                    ' Delay 2 reports the observed means at LookCount and their difference. Other
                    ' delays report the design values and Delta from look record 0.
                    If DelIdx = 2 Then
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798416), 0, _looks(LookCount).M1.Mean, 0, _report, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798423), 0, _looks(LookCount).M2.Mean, 0, _report, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, _looks(LookCount).M1.Mean - _looks(LookCount).M2.Mean, 0, _report, 3)
                    Else
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798416), 0, _looks(0).Del(DelIdx).M1, 0, _report, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798423), 0, _looks(0).Del(DelIdx).M2, 0, _report, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, _looks(0).Del(DelIdx).Delta, 0, _report, 3)
                    End If

                End If

                ' Counts the single block written for this delay.
                Iterations = Iterations + 1

                ' A blank line followed by the completion message closes the block.
                AutoReportModule.AppendFormattedNumber("", 0, _report, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125261), 0, _report, 3)

                ' Same layout call as the simulation branch, applied once per enabled delay.
                AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            Next DelIdx

        End If

    End Sub

End Class
End Namespace
