' Continues a trial from look k0 by repeated simulation and reports the results as tables in
' ReportBuffer. For every replicate, the entries already recorded in _looks(k0) are copied, open
' or not-yet-present entries get simulated times from PlotFrameLayout samplers, and one of two
' PlotFrameLayout statistic calls is made for every later look. Results land in BetaHi, NumHiP,
' PH2Hi and PH1Lo, which the report block then reads, so the simulation block has to run first.
' The report compares BetaHi with the boundary arrays of _looks(k0) chosen by _looks(0).GSDesign
' and AlternativeHypo, and Offset decides whether each look is counted on its own or whether Done
' arrays stop a replicate from counting after its first stop. GSDesign 2, 5 and 8 write 2 into
' _looks(0).AlternativeHypo before it is read.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class GSTwoSurv

#Region " Power and Sample Size "

        ''' <summary>
        ''' Writes the simulated boundary-crossing table and the expected-event table for each
        ''' active DelSp, taking look k0 as the current look. When looks remain (k0 &lt; LastIndex)
        ''' it first runs SimulationCount replicates of the rest of the trial and stores the statistic for
        ''' every remaining look. When k0 = LastIndex it writes only a short summary per DelSp.
        ''' Status is reset to 0 for each table and raised by one per row, so on return it holds the
        ''' row count of the last table written. That is LastIndex in the simulation path and 1 in
        ''' the summary path. It is left unchanged when both DelSp are skipped.
        ''' </summary>
        Private Sub ReportStageBoundaries(ByVal k0 As Integer, ByRef Status As Integer)

            ' Per-replicate flags indexed 1..SimulationCount, allocated only when Offset = 0 and
            ' reallocated for each DelSp. A 1 in Done1 marks a replicate already counted at an
            ' earlier look, so later looks skip it; Done2 plays the same part for the second count
            ' in GSDesign 2 and 3.
            Dim Done1() As Integer
            Dim Done2() As Integer
            Dim Done3() As Integer
            Dim Done4() As Integer

            ' Nothing else in this method assigns these two values; they are read straight after
            ' each statistic call and added into PH2Hi and PH1Lo.
            Dim Bp1 As Double
            Dim Bp2 As Double
            ' Indexed by DelSp and remaining look (Look - k0), these hold first the sums and then,
            ' after the replicate loop, the averages of Bp1 and Bp2; the second table prints them
            ' for looks after k0.
            Dim PH2Hi(,) As Double
            Dim PH1Lo(,) As Double
            Dim CrashText As String
            ' Per DelSp and remaining look, the number of replicates whose statistic call returned
            ' -1.7E+308; those replicates are stored as 0 in BetaHi, and the counts are listed in
            ' the first table's header when any is above 0.
            Dim NumHiP(,) As Integer
            ' Statistic of every replicate at every remaining look, indexed (DelSp, Look - k0,
            ' replicate). Index 0 of each dimension is allocated but not written, since all the
            ' loops that fill it start at 1.
            Dim BetaHi(,,) As Double
            Dim TotalCrash As Integer

            Dim TimeLeft As Double
            Dim CountE As Integer
            Dim CountH As Integer
            Dim CountFE As Integer
            Dim CountFH As Integer
            Dim PwrTemp As Double
            Dim M1 As Double
            Dim M2 As Double

            Dim i As Integer
            Dim j As Integer
            Dim DelSp As Integer
            Dim i9 As Integer
            Dim j1 As Integer
            Dim j2 As Integer
            Dim Time As Integer
            Dim j9 As Integer
            Dim LastMark As String
            Dim TmpPower As Double
            Dim PTemp2 As Double
            Dim N1 As Integer
            Dim NMax1 As Integer
            Dim N2 As Integer
            Dim NMax2 As Integer

            ' Crossing shares per look for the boundary columns of the design, reallocated for
            ' each DelSp so every entry starts at 0. Only entries for looks after k0 are computed;
            ' rows up to k0 pass that 0 on to FormatValue.
            Dim ProbE() As Double
            Dim ProbH() As Double
            Dim ProbFE() As Double
            Dim ProbFH() As Double
            Dim TmpM1E1 As Double
            Dim LabelText As String

            ' Copies of the per-entry arrays of _looks(k0), sized N1+1 or N2+1 with index 0
            ' unused; each replicate starts from these copies, so the replicate loops write only
            ' to working arrays.
            Dim tmpX1() As Double
            Dim tmpX2() As Double
            Dim tmplooktimeStartHi() As Double
            Dim tmplooktimeStartLo() As Double
            Dim tmplooktimeEndHi() As Double
            Dim tmplooktimeEndLo() As Double

            ' Working arrays for one replicate, sized NMax1+1 for the Hi set (group 1 data) and
            ' NMax2+1 for the Lo set (group 2 data): BE holds start times, BH end times, and BFE
            ' the copied X value or a 0/1 choice flag. All six go to the statistic call.
            Dim BFEHi() As Double
            Dim BFELo() As Double
            Dim BEHi() As Double
            Dim BELo() As Double
            Dim BHHi() As Double
            Dim BHLo() As Double

            Dim PwrVal As Double
            Dim ETemp1 As Integer
            Dim tmpstr As Object
            Dim HeaderDone As Integer
            Dim Look As Integer
            Dim w As Integer
            Dim w2 As Integer
            Dim Prefix As String
            Dim Prefix2 As String
            Dim NumPrinted As Integer

            ' Simulation runs only when looks remain after k0; otherwise BetaHi and the other
            ' simulation arrays stay unallocated and the report takes its summary branch.
            If k0 < LastIndex Then

                ' NMax1 and NMax2 are the entry counts planned for the last look, and N1 and N2
                ' the counts recorded at look k0. Entries N+1..NMax are the ones that get a fresh
                ' start time in every replicate; when N1 equals NMax1 that loop has nothing to do.
                NMax1 = SpecialFunctions.ToWholeCount(_looks(k0).N1(LastIndex))
                NMax2 = SpecialFunctions.ToWholeCount(_looks(k0).N2(LastIndex))
                ' CInt rounds any fractional part to the nearest integer, with halves going to the
                ' even integer, so 12.5 becomes 12 and 13.5 becomes 14.
                N1 = CInt(_looks(k0).M1.N)
                N2 = CInt(_looks(k0).M2.N)

                ReDim tmpX1(N1)
                ReDim tmpX2(N2)
                ReDim tmplooktimeStartHi(N1)
                ReDim tmplooktimeStartLo(N2)
                ReDim tmplooktimeEndHi(N1)
                ReDim tmplooktimeEndLo(N2)

                ' The copy runs once, outside the replicate loop, because the data recorded at
                ' look k0 is the same for every replicate.
                For i = 1 To N1
                    tmpX1(i) = _looks(k0).X1(i)
                    tmplooktimeStartHi(i) = _looks(k0).X1Start(i)
                    tmplooktimeEndHi(i) = _looks(k0).X1End(i)
                Next

                For j = 1 To N2
                    tmpX2(j) = _looks(k0).X2(j)
                    tmplooktimeStartLo(j) = _looks(k0).X2Start(j)
                    tmplooktimeEndLo(j) = _looks(k0).X2End(j)
                Next

                ' The second dimension is LastIndex - k0, the number of looks still to come; with
                ' LastIndex = 5 and k0 = 2 it holds looks 3, 4 and 5 at indexes 1, 2 and 3. ReDim
                ' also zeroes NumHiP and the two sums before they accumulate.
                ReDim BetaHi(_looks(0).NumDels, LastIndex - k0, SimulationCount)
                ReDim NumHiP(_looks(0).NumDels, LastIndex - k0)
                ReDim PH2Hi(_looks(0).NumDels, LastIndex - k0)
                ReDim PH1Lo(_looks(0).NumDels, LastIndex - k0)

                ' Time still left before Increment, measured from the observed time of look k0.
                ' When it is zero or negative, new entries start exactly at that observed time and
                ' ComputeExpectedDuration is not called.
                TimeLeft = Increment - _observedTimes(k0)

                ' DelSp 1 is skipped when DelDesignFlag is 0 and DelSp 2 when DelDataFlag is 0;
                ' the same two tests guard both report loops, so a DelSp with no simulated data
                ' never reaches a table. DelSp values above 2, if NumDels allows them, have no
                ' such test.
                For DelSp = 1 To _looks(0).NumDels
                    If ((DelSp = 1) And (_looks(0).DelDesignFlag = 0)) Then Continue For
                    If ((DelSp = 2) And (_looks(0).DelDataFlag = 0)) Then Continue For

                    ' Only DelSp 2 after the first look takes the means observed at look k0; DelSp
                    ' 1, and DelSp 2 at k0 = 0, use the values stored in _looks(0).Del(DelSp). The
                    ' headers of both tables repeat this same choice, so the printed means match
                    ' the simulated ones.
                    If DelSp = 2 Then
                        If k0 > 0 Then
                            M1 = _looks(k0).M1.Mean
                            M2 = _looks(k0).M2.Mean
                        Else
                            M1 = _looks(0).Del(DelSp).M1
                            M2 = _looks(0).Del(DelSp).M2
                        End If
                    Else
                        M1 = _looks(0).Del(DelSp).M1
                        M2 = _looks(0).Del(DelSp).M2
                    End If

                    ' Each j9 is one independent replicate. A progress line goes to the notes box
                    ' every 1000 replicates; SimulationCount = 2500, for example, writes notes at 1000 and
                    ' 2000.
                    For j9 = 1 To SimulationCount
                        If (j9 Mod 1000 = 0) Then
                            With PanelForm
                                StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1124510) & j9.ToString & StringTable.ReadString(49839) & SimulationCount.ToString & StringTable.ReadString(37224))
                            End With
                        End If

                        ' Fresh arrays for each replicate so nothing carries over from the
                        ' previous one: ReDim without Preserve zeroes them, and every index
                        ' 1..NMax is rewritten below.
                        ReDim BFEHi(NMax1)
                        ReDim BFELo(NMax2)
                        ReDim BEHi(NMax1)
                        ReDim BELo(NMax2)
                        ReDim BHHi(NMax1)
                        ReDim BHLo(NMax2)

                        ' Entries recorded by look k0 keep their X value, start and end; only
                        ' those whose end equals -1.7E+308 get new values.
                        For j1 = 1 To N1
                            BFEHi(j1) = tmpX1(j1)
                            BEHi(j1) = tmplooktimeStartHi(j1)
                            BHHi(j1) = tmplooktimeEndHi(j1)
                            If BHHi(j1) = -1.7E+308 Then
                                ' Two values are sampled from the observed time of look k0, one
                                ' with M1 and one with Boundary1, and the earlier wins: the end
                                ' takes it and the flag is 1 for the M1 value, 0 for the Boundary1
                                ' value. Example: observed time 10, M1 sample 3 and Boundary1
                                ' sample 5 give 13 against 15, so the end is 13 with flag 1. A
                                ' Boundary1 sample of -1.7E+308 always selects the M1 value.
                                TmpM1E1 = _observedTimes(k0) + PlotFrameLayout.SampleExponentialTime(M1)
                                PTemp2 = PlotFrameLayout.SampleExponentialTime(Boundary1)
                                TmpPower = _observedTimes(k0) + PTemp2
                                If PTemp2 = -1.7E+308 Or TmpM1E1 < TmpPower Then
                                    BHHi(j1) = TmpM1E1
                                    BFEHi(j1) = 1
                                Else
                                    BHHi(j1) = TmpPower
                                    BFEHi(j1) = 0
                                End If
                            End If
                        Next

                        ' Entries not yet present at look k0 get a start time first, then the same
                        ' two-way choice as above, measured from that start instead of from the
                        ' observed time.
                        For j1 = N1 + 1 To NMax1
                            If TimeLeft <= 0 Then
                                BEHi(j1) = _observedTimes(k0)
                            Else
                                ' ComputeExpectedDuration receives TimeLeft together with
                                ' Precision, Epsilon and Tolerance; its result is added to the
                                ' observed time of look k0, and it is called afresh for every
                                ' entry in every replicate.
                                BEHi(j1) = _observedTimes(k0) + PlotFrameLayout.ComputeExpectedDuration(Precision, Epsilon, Tolerance, TimeLeft)
                            End If
                            ' TmpM1E1, PTemp2 and TmpPower are reused scratch values; here both
                            ' candidates are measured from the entry's own start BEHi(j1).
                            TmpM1E1 = BEHi(j1) + PlotFrameLayout.SampleExponentialTime(M1)
                            PTemp2 = PlotFrameLayout.SampleExponentialTime(Boundary1)
                            TmpPower = BEHi(j1) + PTemp2
                            If PTemp2 = -1.7E+308 Or TmpM1E1 < TmpPower Then
                                BHHi(j1) = TmpM1E1
                                BFEHi(j1) = 1
                            Else
                                BHHi(j1) = TmpPower
                                BFEHi(j1) = 0
                            End If
                        Next

                        ' Group 2 mirrors the group 1 loops with tmpX2, the Lo arrays, M2 and
                        ' Boundary2; a change to one pair of loops has to be made in the other
                        ' pair as well.
                        For j2 = 1 To N2
                            BFELo(j2) = tmpX2(j2)
                            BELo(j2) = tmplooktimeStartLo(j2)
                            BHLo(j2) = tmplooktimeEndLo(j2)
                            If BHLo(j2) = -1.7E+308 Then
                                TmpM1E1 = _observedTimes(k0) + PlotFrameLayout.SampleExponentialTime(M2)
                                PTemp2 = PlotFrameLayout.SampleExponentialTime(Boundary2)
                                TmpPower = _observedTimes(k0) + PTemp2
                                If PTemp2 = -1.7E+308 Or TmpM1E1 < TmpPower Then
                                    BHLo(j2) = TmpM1E1
                                    BFELo(j2) = 1
                                Else
                                    BHLo(j2) = TmpPower
                                    BFELo(j2) = 0
                                End If
                            End If
                        Next

                        ' Group 2 entries beyond N2 up to NMax2 get a start time and an end
                        ' exactly as group 1 entries beyond N1 do.
                        For j2 = N2 + 1 To NMax2
                            If TimeLeft <= 0 Then
                                BELo(j2) = _observedTimes(k0)
                            Else
                                BELo(j2) = _observedTimes(k0) + PlotFrameLayout.ComputeExpectedDuration(Precision, Epsilon, Tolerance, TimeLeft)
                            End If
                            TmpM1E1 = BELo(j2) + PlotFrameLayout.SampleExponentialTime(M2)
                            PTemp2 = PlotFrameLayout.SampleExponentialTime(Boundary2)
                            TmpPower = BELo(j2) + PTemp2
                            If PTemp2 = -1.7E+308 Or TmpM1E1 < TmpPower Then
                                BHLo(j2) = TmpM1E1
                                BFELo(j2) = 1
                            Else
                                BHLo(j2) = TmpPower
                                BFELo(j2) = 0
                            End If
                        Next

                        ' Each later look gets its own statistic from the same replicate data: the
                        ' call receives look number k0 + Time and the result is stored at index
                        ' Time. Example: with k0 = 2, Time = 1 computes look 3.
                        For Time = 1 To LastIndex - k0

                            ' _stageIndex = 0 selects ComputeWeightedRiskStatistic; any other
                            ' value selects ComputeWeightedLogRank, which also receives
                            ' _observedTimes, _stageIndex, _alpha and _power. Both calls get
                            ' InfoPropsActTime of _looks(k0) and MaxTime.
                            If _stageIndex = 0 Then
                                PwrVal = CDbl(PlotFrameLayout.ComputeWeightedRiskStatistic(NMax1, NMax2, BEHi, BELo, BHHi, BHLo, BFEHi, BFELo, k0 + Time, _looks(k0).InfoPropsActTime, MaxTime, Bp1, Bp2))
                            Else
                                PwrVal = CDbl(PlotFrameLayout.ComputeWeightedLogRank(2, NMax1, NMax2, BEHi, BELo, BHHi, BHLo, BFEHi, BFELo, k0 + Time, _observedTimes, _looks(k0).InfoPropsActTime, MaxTime, _stageIndex, _alpha, _power, Bp1, Bp2))
                            End If

                            ' A result of -1.7E+308 is counted in NumHiP and then stored as 0, so
                            ' the crossing counts below compare 0 against the boundaries for that
                            ' replicate.
                            If PwrVal = -1.7E+308 Then
                                ' Store the number that crash
                                NumHiP(DelSp, Time) += 1
                                PwrVal = 0
                            End If

                            BetaHi(DelSp, Time, j9) = PwrVal

                            ' Bp1 and Bp2 are summed even when the statistic came back as
                            ' -1.7E+308, so those replicates still enter the averages.
                            PH2Hi(DelSp, Time) += Bp1
                            PH1Lo(DelSp, Time) += Bp2

                        Next

                    Next
                    ' Averaging over SimulationCount replicates. SimulationCount must be positive: with SimulationCount = 0 these
                    ' divisions, and the probabilities below, give NaN. Example: Bp1 summing to
                    ' 4200 over SimulationCount = 1000 shows as 4.2.
                    For Time = 1 To LastIndex - k0
                        PH2Hi(DelSp, Time) = PH2Hi(DelSp, Time) / SimulationCount
                        PH1Lo(DelSp, Time) = PH1Lo(DelSp, Time) / SimulationCount
                    Next

                Next
            End If

            ' The report reads what the simulation block filled, and it runs under the same
            ' condition, so BetaHi, NumHiP, PH2Hi and PH1Lo are allocated whenever they are read
            ' here.
            If k0 < LastIndex Then

                _looks(k0).BE.LoSpentCum(0) = 0

                tmpstr = SpecialFunctions.CountCombinations(k0, LastIndex - 1)

                ETemp1 = 0

                ' Each active DelSp gets two tables in order, boundary crossings and then expected
                ' counts; the Prob arrays, and under Offset = 0 the Done arrays, are reset per
                ' DelSp so counts of one DelSp do not reach the next.
                For DelSp = 1 To _looks(0).NumDels
                    If ((DelSp = 1) And (_looks(0).DelDesignFlag = 0)) Then Continue For
                    If ((DelSp = 2) And (_looks(0).DelDataFlag = 0)) Then Continue For

                    HeaderDone = 0
                    Status = 0

                    ' Done arrays are allocated only when Offset = 0. The counting branches that
                    ' read them are the ones taken when Offset is not 1; with Offset = 1 each look
                    ' is counted on its own and no Done array is touched.
                    If Offset = 0 Then
                        ReDim Done1(SimulationCount)
                        ReDim Done2(SimulationCount)
                        ReDim Done3(SimulationCount)
                        ReDim Done4(SimulationCount)
                    End If

                    ReDim ProbE(LastIndex)
                    ReDim ProbH(LastIndex)
                    ReDim ProbFE(LastIndex)
                    ReDim ProbFH(LastIndex)

                    PwrTemp = 0

                    ' One row per look from 1 to LastIndex, past looks included: rows up to k0
                    ' show recorded values, and only rows after k0 get simulated crossing shares.
                    For Look = 1 To LastIndex
                        ' HeaderDone and Status are both 0 only on the first pass, so the header
                        ' and column headings are written once per table, before the Look = 1 row.
                        If Status = 0 Or HeaderDone = 0 Then
                            HeaderDone = 1
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(k0).Del(DelSp).Delta, StringTable.ReadString(181898)), 0, ReportBuffer)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, ListSamples.FormatNumberValue(SimulationCount, "0"), 0, ReportBuffer, 3)
                            AutoReportModule.AppendFormattedNumber(TextBuilder.FormatSeed(RandomSeed, SeedWasGenerated, StringTable.ReadString(532631)), 0, ReportBuffer, 3)

                            ' Sums the failed statistic calls over all remaining looks for this
                            ' DelSp; the block listing them per look is written only when the
                            ' total is above 0.
                            TotalCrash = 0
                            For w = 1 To LastIndex - k0
                                TotalCrash = TotalCrash + NumHiP(DelSp, w)
                            Next
                            If TotalCrash > 0 Then
                                AutoReportModule.AppendFormattedNumber("", 0, ReportBuffer, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1132402), 0, ReportBuffer, 3)
                                CrashText = ""
                                For w2 = 1 To LastIndex - k0
                                    ' Builds one piece per remaining look, numbered k0 + w2, with
                                    ' the separator string added only between pieces. Example: k0
                                    ' = 1, LastIndex = 3 and counts 2 and 0 give a piece for look
                                    ' 2 with 2, the separator, then a piece for look 3 with 0.
                                    CrashText = CrashText & StringTable.ReadString(1132600) & (k0 + w2).ToString & StringTable.ReadString(437982) & NumHiP(DelSp, w2)
                                    If w2 < LastIndex - k0 Then
                                        CrashText &= StringTable.ReadString(193492)
                                    End If
                                Next
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1132613), 0, CrashText, 0, ReportBuffer, 3)
                                AutoReportModule.AppendFormattedNumber("", 0, ReportBuffer, 3)
                            End If

                            ' Binding rules and design notes are taken from _looks(0) whatever the
                            ' DelSp; WriteDesignNotes also receives Offset.
                            PlotFrameLayout.AddBindingRules(_looks(0), ReportBuffer)
                            PlotFrameLayout.WriteDesignNotes(Offset, _looks(0), ReportBuffer)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, ReportBuffer, 3)
                            ' BuildLabel receives the same _stageIndex, _alpha and _power that
                            ' chose and fed the statistic call in the simulation.
                            LabelText = BuildLabel(_stageIndex, _alpha, _power)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1132144), 0, LabelText, 0, ReportBuffer, 3)

                            ' DelSp 2 after look 0 formats the observed means and delta through
                            ' FormatNumberValue; the design values are passed to
                            ' AppendFormattedNumber unformatted.
                            If DelSp = 2 Then
                                If k0 > 0 Then
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798416), 0, ListSamples.FormatNumberValue(_looks(k0).M1.Mean, StringTable.ReadString(181898)), 0, ReportBuffer, 3)
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798423), 0, ListSamples.FormatNumberValue(_looks(k0).M2.Mean, StringTable.ReadString(181898)), 0, ReportBuffer, 3)
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, ListSamples.FormatNumberValue(_looks(k0).Del(DelSp).Delta, StringTable.ReadString(181898)), 0, ReportBuffer, 3)
                                Else
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798416), 0, _looks(0).Del(DelSp).M1, 0, ReportBuffer, 3)
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798423), 0, _looks(0).Del(DelSp).M2, 0, ReportBuffer, 3)
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(DelSp).Delta, 0, ReportBuffer, 3)
                                End If
                            Else
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798416), 0, _looks(0).Del(DelSp).M1, 0, ReportBuffer, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798423), 0, _looks(0).Del(DelSp).M2, 0, ReportBuffer, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(DelSp).Delta, 0, ReportBuffer, 3)
                            End If

                            ' Heading rows depend on GSDesign and must match the cells each row
                            ' writes below: six for design 1, eight for designs 2, 3, 4 and 7, and
                            ' twelve for 5, 6, 8 and 9. Any other GSDesign writes no headings and
                            ' no rows, though Status still counts each look.
                            Select Case _looks(0).GSDesign
                                Case 1
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(905604), 0, ReportBuffer)
                                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, ReportBuffer)
                                Case 2, 3
                                    ' GSDesign 2, 5 and 8 write 2 into _looks(0).AlternativeHypo,
                                    ' here and again in the row code, and that value decides which
                                    ' boundary side each row uses. Designs 3, 6 and 9 keep
                                    ' whatever value was already set.
                                    If _looks(0).GSDesign = 2 Then
                                        _looks(0).AlternativeHypo = 2
                                    End If
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124648), 0, "", 0, StringTable.ReadString(1124685), 0, ReportBuffer)
                                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, ReportBuffer)
                                Case 4
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, ReportBuffer)
                                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, ReportBuffer)
                                Case 5, 6
                                    If _looks(0).GSDesign = 5 Then
                                        _looks(0).AlternativeHypo = 2
                                    End If
                                    ' When AlternativeHypo is not 2, the two label strings of the
                                    ' first heading row trade places, as the boundary sides do in
                                    ' the rows.
                                    If _looks(0).AlternativeHypo = 2 Then
                                        AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, ReportBuffer)
                                    Else
                                        AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, ReportBuffer)
                                    End If
                                    AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, ReportBuffer)
                                    AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, ReportBuffer)
                                ' Design 7 writes the same headings as design 4.
                                Case 7
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, ReportBuffer)
                                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, ReportBuffer)
                                ' Designs 8 and 9 repeat the headings of designs 5 and 6,
                                ' including setting AlternativeHypo to 2 for design 8.
                                Case 8, 9
                                    If _looks(0).GSDesign = 8 Then
                                        _looks(0).AlternativeHypo = 2
                                    End If
                                    If _looks(0).AlternativeHypo = 2 Then
                                        AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, ReportBuffer)
                                    Else
                                        AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, ReportBuffer)
                                    End If
                                    AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, ReportBuffer)
                                    AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, ReportBuffer)
                            End Select
                        End If
                        Status += 1

                        If k0 = LastIndex And Look = LastIndex And LastIndex = CurrentLook Then
                            LastMark = StringTable.ReadString(195739)
                        Else
                            LastMark = ""
                        End If

                        ' RowValues, which is not a local of this method, is reallocated with 21
                        ' empty slots for every row, so no cell carries over from the previous
                        ' row; cells a design does not set stay Nothing.
                        ReDim RowValues(20)
                        With _looks(k0)
                            ' Counts for looks after k0 get a prefix string that rows up to k0 do
                            ' not.
                            If Look > k0 Then
                                Prefix = StringTable.ReadString(195739)
                            Else
                                Prefix = ""
                            End If
                            RowValues(0) = Look.ToString
                            RowValues(1) = Prefix & ListSamples.FormatNumberValue(.N1(Look), CountFormat)
                            RowValues(2) = Prefix & ListSamples.FormatNumberValue(.N2(Look), CountFormat)
                            ' Recorded looks show the Z of _looks(Look), formatted with NoteText,
                            ' but only when _looks(k0).Z is not -1.7E+308; later looks leave the
                            ' cell empty.
                            If Look <= k0 Then
                                If .Z <> -1.7E+308 Then
                                    RowValues(3) = ListSamples.FormatNumberValue(_looks(Look).Z, NoteText)
                                End If
                            Else
                                RowValues(3) = ""
                            End If
                        End With

                        Select Case _looks(0).GSDesign
                            Case 1
                                With _looks(k0)
                                    ' Design 1 checks a single boundary: with AlternativeHypo = 2
                                    ' the statistic must exceed BE.HiBndZ, otherwise it must fall
                                    ' below BE.LoBndZ. The comparisons are strict, so a value
                                    ' equal to the boundary is not counted.
                                    If _looks(0).AlternativeHypo = 2 Then
                                        RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(Look)), ColorName)
                                        If Look > k0 Then
                                            CountE = 0
                                            ' With Offset = 1, every replicate beyond the boundary
                                            ' at this look counts, even if it crossed at an
                                            ' earlier look, so the shares over all looks can sum
                                            ' to more than 1.
                                            If Offset = 1 Then
                                                For i9 = 1 To SimulationCount
                                                    If BetaHi(DelSp, Look - k0, i9) > .BE.HiBndZ(Look) Then
                                                        CountE += 1
                                                    End If
                                                Next
                                            Else
                                                ' Otherwise a replicate counts only at the first
                                                ' look where it crosses, and Done1 then excludes it
                                                ' from later looks. Example: a replicate beyond the
                                                ' boundary at looks 3 and 4 adds to look 3 only
                                                ' here, but to both looks when Offset = 1.
                                                For i9 = 1 To SimulationCount
                                                    If Done1(i9) = 0 Then
                                                        If BetaHi(DelSp, Look - k0, i9) > .BE.HiBndZ(Look) Then
                                                            CountE += 1
                                                            Done1(i9) = 1
                                                        End If
                                                    End If
                                                Next
                                            End If
                                            ' Share of replicates crossing at this look. Example:
                                            ' 230 of SimulationCount = 1000 gives 0.23.
                                            ProbE(Look) = CountE / SimulationCount
                                        End If
                                    Else
                                        ' Mirror of the branch above for the other side: the lower
                                        ' BE boundary and a less-than test, with the same Offset
                                        ' and Done1 handling.
                                        RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(Look)), ColorName)
                                        If Look > k0 Then
                                            CountE = 0
                                            If Offset = 1 Then
                                                For i9 = 1 To SimulationCount
                                                    If BetaHi(DelSp, Look - k0, i9) < .BE.LoBndZ(Look) Then
                                                        CountE += 1
                                                    End If
                                                Next
                                            Else
                                                For i9 = 1 To SimulationCount
                                                    If Done1(i9) = 0 Then
                                                        If BetaHi(DelSp, Look - k0, i9) < .BE.LoBndZ(Look) Then
                                                            CountE += 1
                                                            Done1(i9) = 1
                                                        End If
                                                    End If
                                                Next
                                            End If
                                            ProbE(Look) = CountE / SimulationCount
                                        End If
                                    End If
                                End With
                                ' FormatValue receives Look and k0 along with the share; for rows
                                ' up to k0 the share passed is the 0 left by ReDim.
                                RowValues(5) = FormatValue(Look, k0, ProbE(Look), PropsFormat)
                                AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, ReportBuffer, "", 0)

                            ' Designs 2 and 3 check two boundaries on opposite sides: with
                            ' AlternativeHypo = 2, above BE.HiBndZ and below BH.LoBndZ; otherwise
                            ' below BE.LoBndZ and above BH.HiBndZ.
                            Case 2, 3
                                With _looks(k0)
                                    If _looks(0).GSDesign = 2 Then
                                        _looks(0).AlternativeHypo = 2
                                    End If
                                    If _looks(0).AlternativeHypo = 2 Then
                                        RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(Look)), ColorName)
                                        RowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(Look)), ColorName)
                                        If Look > k0 Then
                                            CountE = 0
                                            CountH = 0
                                            ' Under Offset = 1 the ElseIf makes the two counts
                                            ' exclusive at one look: a replicate beyond both
                                            ' boundaries counts for BE only.
                                            If Offset = 1 Then
                                                For i9 = 1 To SimulationCount
                                                    If BetaHi(DelSp, Look - k0, i9) > .BE.HiBndZ(Look) Then
                                                        CountE += 1
                                                    ElseIf BetaHi(DelSp, Look - k0, i9) < .BH.LoBndZ(Look) Then
                                                        CountH += 1
                                                    End If
                                                Next
                                            Else
                                                ' Here the two counts have separate flags, Done1 and
                                                ' Done2, so a replicate can add once to CountE and
                                                ' once to CountH, possibly at different looks, while
                                                ' each count takes it at most once.
                                                For i9 = 1 To SimulationCount
                                                    If Done1(i9) = 0 Then
                                                        If BetaHi(DelSp, Look - k0, i9) > .BE.HiBndZ(Look) Then
                                                            CountE += 1
                                                            Done1(i9) = 1
                                                        End If
                                                    End If
                                                    If Done2(i9) = 0 Then
                                                        If BetaHi(DelSp, Look - k0, i9) < .BH.LoBndZ(Look) Then
                                                            CountH += 1
                                                            Done2(i9) = 1
                                                        End If
                                                    End If
                                                Next
                                            End If
                                            ProbE(Look) = CountE / SimulationCount
                                            ProbH(Look) = CountH / SimulationCount
                                        End If
                                        RowValues(5) = FormatValue(Look, k0, ProbE(Look), PropsFormat)
                                        RowValues(7) = FormatValue(Look, k0, ProbH(Look), PropsFormat)
                                    Else
                                        ' Same two-count logic with both sides flipped: below
                                        ' BE.LoBndZ for CountE and above BH.HiBndZ for CountH.
                                        RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(Look)), ColorName)
                                        RowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(Look)), ColorName)
                                        If Look > k0 Then
                                            CountE = 0
                                            CountH = 0
                                            If Offset = 1 Then
                                                For i9 = 1 To SimulationCount
                                                    If BetaHi(DelSp, Look - k0, i9) < .BE.LoBndZ(Look) Then
                                                        CountE += 1
                                                    ElseIf BetaHi(DelSp, Look - k0, i9) > .BH.HiBndZ(Look) Then
                                                        CountH += 1
                                                    End If
                                                Next
                                            Else
                                                For i9 = 1 To SimulationCount
                                                    If Done1(i9) = 0 Then
                                                        If BetaHi(DelSp, Look - k0, i9) < .BE.LoBndZ(Look) Then
                                                            CountE += 1
                                                            Done1(i9) = 1
                                                        End If
                                                    End If
                                                    If Done2(i9) = 0 Then
                                                        If BetaHi(DelSp, Look - k0, i9) > .BH.HiBndZ(Look) Then
                                                            CountH += 1
                                                            Done2(i9) = 1
                                                        End If
                                                    End If
                                                Next
                                            End If
                                            ProbE(Look) = CountE / SimulationCount
                                            ProbH(Look) = CountH / SimulationCount
                                        End If
                                        RowValues(5) = FormatValue(Look, k0, ProbE(Look), PropsFormat)
                                        RowValues(7) = FormatValue(Look, k0, ProbH(Look), PropsFormat)
                                    End If
                                End With
                                AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, ReportBuffer, "", 0)

                            ' Design 4 checks BE and BFE on opposite sides; how BFE is counted
                            ' depends on _looks(0).BFE.Binding.
                            Case 4
                                With _looks(k0)
                                    If _looks(0).AlternativeHypo = 2 Then
                                        RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(Look)), ColorName)
                                        RowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(Look)), ColorName)
                                        If Look > k0 Then
                                            CountE = 0
                                            CountFE = 0
                                            If Offset = 1 Then
                                                For i9 = 1 To SimulationCount
                                                    If BetaHi(DelSp, Look - k0, i9) > .BE.HiBndZ(Look) Then
                                                        CountE += 1
                                                    ElseIf BetaHi(DelSp, Look - k0, i9) < .BFE.LoBndZ(Look) Then
                                                        CountFE += 1
                                                    End If
                                                Next
                                            Else
                                                For i9 = 1 To SimulationCount
                                                    If Done1(i9) = 0 Then
                                                        If BetaHi(DelSp, Look - k0, i9) > .BE.HiBndZ(Look) Then
                                                            CountE += 1
                                                            Done1(i9) = 1
                                                        End If
                                                    End If
                                                    ' With Binding = 0 a BFE crossing also sets Done1,
                                                    ' so the replicate stops counting for both
                                                    ' boundaries at later looks, and it is tested only
                                                    ' if it did not just cross BE. With any other
                                                    ' Binding value BFE is tested at every look without
                                                    ' regard to Done1 and leaves it unset, so a
                                                    ' replicate can add to CountFE at several looks,
                                                    ' even after crossing BE, and stays open for BE.
                                                    If _looks(0).BFE.Binding = 0 Then
                                                        If Done1(i9) = 0 Then
                                                            If BetaHi(DelSp, Look - k0, i9) < .BFE.LoBndZ(Look) Then
                                                                CountFE += 1
                                                                Done1(i9) = 1
                                                            End If
                                                        End If
                                                    ElseIf BetaHi(DelSp, Look - k0, i9) < .BFE.LoBndZ(Look) Then
                                                        CountFE += 1
                                                    End If
                                                Next
                                            End If
                                            ProbE(Look) = CountE / SimulationCount
                                            ProbFE(Look) = CountFE / SimulationCount
                                        End If
                                        RowValues(5) = FormatValue(Look, k0, ProbE(Look), PropsFormat)
                                        RowValues(7) = FormatValue(Look, k0, ProbFE(Look), PropsFormat)
                                    Else
                                        ' Mirror of the branch above: below BE.LoBndZ for CountE
                                        ' and above BFE.HiBndZ for CountFE, with the same Binding
                                        ' handling.
                                        RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(Look)), ColorName)
                                        RowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(Look)), ColorName)
                                        If Look > k0 Then
                                            CountE = 0
                                            CountFE = 0
                                            If Offset = 1 Then
                                                For i9 = 1 To SimulationCount
                                                    If BetaHi(DelSp, Look - k0, i9) < .BE.LoBndZ(Look) Then
                                                        CountE += 1
                                                    ElseIf BetaHi(DelSp, Look - k0, i9) > .BFE.HiBndZ(Look) Then
                                                        CountFE += 1
                                                    End If
                                                Next
                                            Else
                                                For i9 = 1 To SimulationCount
                                                    If Done1(i9) = 0 Then
                                                        If BetaHi(DelSp, Look - k0, i9) < .BE.LoBndZ(Look) Then
                                                            CountE += 1
                                                            Done1(i9) = 1
                                                        End If
                                                    End If
                                                    If _looks(0).BFE.Binding = 0 Then
                                                        If Done1(i9) = 0 Then
                                                            If BetaHi(DelSp, Look - k0, i9) > .BFE.HiBndZ(Look) Then
                                                                CountFE += 1
                                                                Done1(i9) = 1
                                                            End If
                                                        End If
                                                    ElseIf BetaHi(DelSp, Look - k0, i9) > .BFE.HiBndZ(Look) Then
                                                        CountFE += 1
                                                    End If
                                                Next
                                            End If
                                            ProbE(Look) = CountE / SimulationCount
                                            ProbFE(Look) = CountFE / SimulationCount
                                        End If
                                        RowValues(5) = FormatValue(Look, k0, ProbE(Look), PropsFormat)
                                        RowValues(7) = FormatValue(Look, k0, ProbFE(Look), PropsFormat)
                                    End If
                                End With
                                AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, ReportBuffer, "", 0)

                            ' Designs 5 and 6 check four boundaries; with AlternativeHypo = 2 the
                            ' stops are above BE.HiBndZ or below BH.LoBndZ and the futility tests
                            ' below BFE.LoBndZ or above BFH.HiBndZ, and the other setting flips
                            ' every side.
                            Case 5, 6
                                With _looks(k0)
                                    If _looks(0).GSDesign = 5 Then
                                        _looks(0).AlternativeHypo = 2
                                    End If
                                    If _looks(0).AlternativeHypo = 2 Then
                                        RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(Look)), ColorName)
                                        RowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(Look)), ColorName)
                                        RowValues(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(Look)), ColorName)
                                        RowValues(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(Look)), ColorName)
                                        If Look > k0 Then
                                            CountE = 0
                                            CountFE = 0
                                            CountH = 0
                                            CountFH = 0
                                            ' With Offset = 1 there are two independent pairs, BE
                                            ' before BFE and BH before BFH, each an If/ElseIf, so
                                            ' one replicate can add to one count of each pair at
                                            ' the same look.
                                            If Offset = 1 Then
                                                For i9 = 1 To SimulationCount
                                                    If BetaHi(DelSp, Look - k0, i9) > .BE.HiBndZ(Look) Then
                                                        CountE += 1
                                                    ElseIf BetaHi(DelSp, Look - k0, i9) < .BFE.LoBndZ(Look) Then
                                                        CountFE += 1
                                                    End If
                                                    If BetaHi(DelSp, Look - k0, i9) < .BH.LoBndZ(Look) Then
                                                        CountH += 1
                                                    ElseIf BetaHi(DelSp, Look - k0, i9) > .BFH.HiBndZ(Look) Then
                                                        CountFH += 1
                                                    End If
                                                Next
                                            Else
                                                ' Otherwise all four counts share Done1 and are
                                                ' tried in a fixed order: BE, then BH, then the
                                                ' futility tests; a replicate taken by an earlier
                                                ' test is skipped by the later ones at this and
                                                ' every following look.
                                                For i9 = 1 To SimulationCount
                                                    If Done1(i9) = 0 Then
                                                        If BetaHi(DelSp, Look - k0, i9) > .BE.HiBndZ(Look) Then
                                                            CountE += 1
                                                            Done1(i9) = 1
                                                        End If
                                                    End If
                                                    If Done1(i9) = 0 Then
                                                        If BetaHi(DelSp, Look - k0, i9) < .BH.LoBndZ(Look) Then
                                                            CountH += 1
                                                            Done1(i9) = 1
                                                        End If
                                                    End If
                                                    If Done1(i9) = 0 Then
                                                        ' Both Binding values 0: a replicate counts for
                                                        ' futility only when it is below BFE.LoBndZ and
                                                        ' above BFH.HiBndZ at once, and then adds to both
                                                        ' counts and is marked done. Example: BFE.LoBndZ =
                                                        ' 0, BFH.HiBndZ = -1 and a statistic of -0.5 satisfy
                                                        ' both tests, so CountFE and CountFH each gain 1.
                                                        If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                            If BetaHi(DelSp, Look - k0, i9) < .BFE.LoBndZ(Look) And BetaHi(DelSp, Look - k0, i9) > .BFH.HiBndZ(Look) Then
                                                                CountFE += 1
                                                                CountFH += 1
                                                                Done1(i9) = 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                            ' BFE 0 and BFH 1: CountFE and the Done1 mark need
                                                            ' both tests, while CountFH rises whenever the
                                                            ' statistic is above BFH.HiBndZ, without marking, so
                                                            ' it can rise again at later looks while the
                                                            ' replicate stays unmarked.
                                                            If BetaHi(DelSp, Look - k0, i9) < .BFE.LoBndZ(Look) And BetaHi(DelSp, Look - k0, i9) > .BFH.HiBndZ(Look) Then
                                                                CountFE += 1
                                                                Done1(i9) = 1
                                                            End If
                                                            If BetaHi(DelSp, Look - k0, i9) > .BFH.HiBndZ(Look) Then
                                                                CountFH += 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                            ' BFE 1 and BFH 0: the mirror image, with CountFE
                                                            ' rising on the BFE test alone and CountFH plus the
                                                            ' Done1 mark needing both tests.
                                                            If BetaHi(DelSp, Look - k0, i9) < .BFE.LoBndZ(Look) Then
                                                                CountFE += 1
                                                            End If
                                                            If BetaHi(DelSp, Look - k0, i9) < .BFE.LoBndZ(Look) And BetaHi(DelSp, Look - k0, i9) > .BFH.HiBndZ(Look) Then
                                                                CountFH += 1
                                                                Done1(i9) = 1
                                                            End If
                                                        Else
                                                            ' Every other Binding pair, including both 1, counts
                                                            ' each futility test on its own and never sets
                                                            ' Done1, so the replicate stays open for BE and BH
                                                            ' at later looks.
                                                            If BetaHi(DelSp, Look - k0, i9) < .BFE.LoBndZ(Look) Then
                                                                CountFE += 1
                                                            End If
                                                            If BetaHi(DelSp, Look - k0, i9) > .BFH.HiBndZ(Look) Then
                                                                CountFH += 1
                                                            End If
                                                        End If
                                                    End If
                                                Next
                                            End If
                                            ' All four values are shares of SimulationCount. A replicate can
                                            ' add to both futility counts at one look, so these
                                            ' four values need not sum to the share of replicates
                                            ' that stopped.
                                            ProbE(Look) = CountE / SimulationCount
                                            ProbFE(Look) = CountFE / SimulationCount
                                            ProbH(Look) = CountH / SimulationCount
                                            ProbFH(Look) = CountFH / SimulationCount
                                        End If
                                        RowValues(5) = FormatValue(Look, k0, ProbE(Look), PropsFormat)
                                        RowValues(7) = FormatValue(Look, k0, ProbFE(Look), PropsFormat)
                                        RowValues(9) = FormatValue(Look, k0, ProbH(Look), PropsFormat)
                                        RowValues(11) = FormatValue(Look, k0, ProbFH(Look), PropsFormat)
                                    Else
                                        ' The other AlternativeHypo setting swaps each boundary
                                        ' side: below BE.LoBndZ, above BH.HiBndZ, above BFE.HiBndZ
                                        ' and below BFH.LoBndZ, with the same Offset and Binding
                                        ' logic as above.
                                        RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(Look)), ColorName)
                                        RowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(Look)), ColorName)
                                        RowValues(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(Look)), ColorName)
                                        RowValues(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(Look)), ColorName)
                                        If Look > k0 Then
                                            CountE = 0
                                            CountFE = 0
                                            CountH = 0
                                            CountFH = 0
                                            If Offset = 1 Then
                                                For i9 = 1 To SimulationCount
                                                    If BetaHi(DelSp, Look - k0, i9) < .BE.LoBndZ(Look) Then
                                                        CountE += 1
                                                    ElseIf BetaHi(DelSp, Look - k0, i9) > .BFE.HiBndZ(Look) Then
                                                        CountFE += 1
                                                    End If
                                                    If BetaHi(DelSp, Look - k0, i9) > .BH.HiBndZ(Look) Then
                                                        CountH += 1
                                                    ElseIf BetaHi(DelSp, Look - k0, i9) < .BFH.LoBndZ(Look) Then
                                                        CountFH += 1
                                                    End If
                                                Next
                                            Else
                                                For i9 = 1 To SimulationCount
                                                    If Done1(i9) = 0 Then
                                                        If BetaHi(DelSp, Look - k0, i9) < .BE.LoBndZ(Look) Then
                                                            CountE += 1
                                                            Done1(i9) = 1
                                                        End If
                                                    End If
                                                    If Done1(i9) = 0 Then
                                                        If BetaHi(DelSp, Look - k0, i9) > .BH.HiBndZ(Look) Then
                                                            CountH += 1
                                                            Done1(i9) = 1
                                                        End If
                                                    End If
                                                    If Done1(i9) = 0 Then
                                                        ' Same four Binding cases as the branch above with
                                                        ' every comparison reversed; the joint test now
                                                        ' needs a value above BFE.HiBndZ and below
                                                        ' BFH.LoBndZ.
                                                        If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                            If BetaHi(DelSp, Look - k0, i9) > .BFE.HiBndZ(Look) And BetaHi(DelSp, Look - k0, i9) < .BFH.LoBndZ(Look) Then
                                                                CountFE += 1
                                                                CountFH += 1
                                                                Done1(i9) = 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                            If BetaHi(DelSp, Look - k0, i9) > .BFE.HiBndZ(Look) And BetaHi(DelSp, Look - k0, i9) < .BFH.LoBndZ(Look) Then
                                                                CountFE += 1
                                                                Done1(i9) = 1
                                                            End If
                                                            If BetaHi(DelSp, Look - k0, i9) < .BFH.LoBndZ(Look) Then
                                                                CountFH += 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                            If BetaHi(DelSp, Look - k0, i9) > .BFE.HiBndZ(Look) Then
                                                                CountFE += 1
                                                            End If
                                                            If BetaHi(DelSp, Look - k0, i9) > .BFE.HiBndZ(Look) And BetaHi(DelSp, Look - k0, i9) < .BFH.LoBndZ(Look) Then
                                                                CountFH += 1
                                                                Done1(i9) = 1
                                                            End If
                                                        Else
                                                            If BetaHi(DelSp, Look - k0, i9) > .BFE.HiBndZ(Look) Then
                                                                CountFE += 1
                                                            End If
                                                            If BetaHi(DelSp, Look - k0, i9) < .BFH.LoBndZ(Look) Then
                                                                CountFH += 1
                                                            End If
                                                        End If
                                                    End If
                                                Next
                                            End If
                                            ProbE(Look) = CountE / SimulationCount
                                            ProbFE(Look) = CountFE / SimulationCount
                                            ProbH(Look) = CountH / SimulationCount
                                            ProbFH(Look) = CountFH / SimulationCount
                                        End If
                                        RowValues(5) = FormatValue(Look, k0, ProbE(Look), PropsFormat)
                                        RowValues(7) = FormatValue(Look, k0, ProbFE(Look), PropsFormat)
                                        RowValues(9) = FormatValue(Look, k0, ProbH(Look), PropsFormat)
                                        RowValues(11) = FormatValue(Look, k0, ProbFH(Look), PropsFormat)
                                    End If
                                End With
                                ' Twelve cells go through WriteFormattedValues; the six- and
                                ' eight-cell rows of the other designs use AppendValues.
                                AutoReportModule.WriteFormattedValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, RowValues(8), 0, RowValues(9), 0, RowValues(10), 0, RowValues(11), 0, ReportBuffer, "", 0)

                            ' Design 7 repeats design 4 line for line, for the rows as for the
                            ' headings.
                            Case 7
                                With _looks(k0)
                                    If _looks(0).AlternativeHypo = 2 Then
                                        RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(Look)), ColorName)
                                        RowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(Look)), ColorName)
                                        If Look > k0 Then
                                            CountE = 0
                                            CountFE = 0
                                            If Offset = 1 Then
                                                For i9 = 1 To SimulationCount
                                                    If BetaHi(DelSp, Look - k0, i9) > .BE.HiBndZ(Look) Then
                                                        CountE += 1
                                                    ElseIf BetaHi(DelSp, Look - k0, i9) < .BFE.LoBndZ(Look) Then
                                                        CountFE += 1
                                                    End If
                                                Next
                                            Else
                                                For i9 = 1 To SimulationCount
                                                    If Done1(i9) = 0 Then
                                                        If BetaHi(DelSp, Look - k0, i9) > .BE.HiBndZ(Look) Then
                                                            CountE += 1
                                                            Done1(i9) = 1
                                                        End If
                                                    End If
                                                    If _looks(0).BFE.Binding = 0 Then
                                                        If Done1(i9) = 0 Then
                                                            If BetaHi(DelSp, Look - k0, i9) < .BFE.LoBndZ(Look) Then
                                                                CountFE += 1
                                                                Done1(i9) = 1
                                                            End If
                                                        End If
                                                    ElseIf BetaHi(DelSp, Look - k0, i9) < .BFE.LoBndZ(Look) Then
                                                        CountFE += 1
                                                    End If
                                                Next
                                            End If
                                            ProbE(Look) = CountE / SimulationCount
                                            ProbFE(Look) = CountFE / SimulationCount
                                        End If
                                        RowValues(5) = FormatValue(Look, k0, ProbE(Look), PropsFormat)
                                        RowValues(7) = FormatValue(Look, k0, ProbFE(Look), PropsFormat)
                                    Else
                                        RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(Look)), ColorName)
                                        RowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(Look)), ColorName)
                                        If Look > k0 Then
                                            CountE = 0
                                            CountFE = 0
                                            If Offset = 1 Then
                                                For i9 = 1 To SimulationCount
                                                    If BetaHi(DelSp, Look - k0, i9) < .BE.LoBndZ(Look) Then
                                                        CountE += 1
                                                    ElseIf BetaHi(DelSp, Look - k0, i9) > .BFE.HiBndZ(Look) Then
                                                        CountFE += 1
                                                    End If
                                                Next
                                            Else
                                                For i9 = 1 To SimulationCount
                                                    If Done1(i9) = 0 Then
                                                        If BetaHi(DelSp, Look - k0, i9) < .BE.LoBndZ(Look) Then
                                                            CountE += 1
                                                            Done1(i9) = 1
                                                        End If
                                                    End If
                                                    If _looks(0).BFE.Binding = 0 Then
                                                        If Done1(i9) = 0 Then
                                                            If BetaHi(DelSp, Look - k0, i9) > .BFE.HiBndZ(Look) Then
                                                                CountFE += 1
                                                                Done1(i9) = 1
                                                            End If
                                                        End If
                                                    ElseIf BetaHi(DelSp, Look - k0, i9) > .BFE.HiBndZ(Look) Then
                                                        CountFE += 1
                                                    End If
                                                Next
                                            End If
                                            ProbE(Look) = CountE / SimulationCount
                                            ProbFE(Look) = CountFE / SimulationCount
                                        End If
                                        RowValues(5) = FormatValue(Look, k0, ProbE(Look), PropsFormat)
                                        RowValues(7) = FormatValue(Look, k0, ProbFE(Look), PropsFormat)
                                    End If
                                End With
                                AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, ReportBuffer, "", 0)

                            ' Designs 8 and 9 repeat designs 5 and 6 line for line, including
                            ' setting AlternativeHypo to 2 for design 8.
                            Case 8, 9
                                With _looks(k0)
                                    If _looks(0).GSDesign = 8 Then
                                        _looks(0).AlternativeHypo = 2
                                    End If
                                    If _looks(0).AlternativeHypo = 2 Then
                                        RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(Look)), ColorName)
                                        RowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(Look)), ColorName)
                                        RowValues(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(Look)), ColorName)
                                        RowValues(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(Look)), ColorName)
                                        If Look > k0 Then
                                            CountE = 0
                                            CountFE = 0
                                            CountH = 0
                                            CountFH = 0
                                            If Offset = 1 Then
                                                For i9 = 1 To SimulationCount
                                                    If BetaHi(DelSp, Look - k0, i9) > .BE.HiBndZ(Look) Then
                                                        CountE += 1
                                                    ElseIf BetaHi(DelSp, Look - k0, i9) < .BFE.LoBndZ(Look) Then
                                                        CountFE += 1
                                                    End If
                                                    If BetaHi(DelSp, Look - k0, i9) < .BH.LoBndZ(Look) Then
                                                        CountH += 1
                                                    ElseIf BetaHi(DelSp, Look - k0, i9) > .BFH.HiBndZ(Look) Then
                                                        CountFH += 1
                                                    End If
                                                Next
                                            Else
                                                For i9 = 1 To SimulationCount
                                                    If Done1(i9) = 0 Then
                                                        If BetaHi(DelSp, Look - k0, i9) > .BE.HiBndZ(Look) Then
                                                            CountE += 1
                                                            Done1(i9) = 1
                                                        End If
                                                    End If
                                                    If Done1(i9) = 0 Then
                                                        If BetaHi(DelSp, Look - k0, i9) < .BH.LoBndZ(Look) Then
                                                            CountH += 1
                                                            Done1(i9) = 1
                                                        End If
                                                    End If
                                                    If Done1(i9) = 0 Then
                                                        If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                            If BetaHi(DelSp, Look - k0, i9) < .BFE.LoBndZ(Look) And BetaHi(DelSp, Look - k0, i9) > .BFH.HiBndZ(Look) Then
                                                                CountFE += 1
                                                                CountFH += 1
                                                                Done1(i9) = 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                            If BetaHi(DelSp, Look - k0, i9) < .BFE.LoBndZ(Look) And BetaHi(DelSp, Look - k0, i9) > .BFH.HiBndZ(Look) Then
                                                                CountFE += 1
                                                                Done1(i9) = 1
                                                            End If
                                                            If BetaHi(DelSp, Look - k0, i9) > .BFH.HiBndZ(Look) Then
                                                                CountFH += 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                            If BetaHi(DelSp, Look - k0, i9) < .BFE.LoBndZ(Look) Then
                                                                CountFE += 1
                                                            End If
                                                            If BetaHi(DelSp, Look - k0, i9) < .BFE.LoBndZ(Look) And BetaHi(DelSp, Look - k0, i9) > .BFH.HiBndZ(Look) Then
                                                                CountFH += 1
                                                                Done1(i9) = 1
                                                            End If
                                                        Else
                                                            If BetaHi(DelSp, Look - k0, i9) < .BFE.LoBndZ(Look) Then
                                                                CountFE += 1
                                                            End If
                                                            If BetaHi(DelSp, Look - k0, i9) > .BFH.HiBndZ(Look) Then
                                                                CountFH += 1
                                                            End If
                                                        End If
                                                    End If
                                                Next
                                            End If
                                            ProbE(Look) = CountE / SimulationCount
                                            ProbFE(Look) = CountFE / SimulationCount
                                            ProbH(Look) = CountH / SimulationCount
                                            ProbFH(Look) = CountFH / SimulationCount
                                        End If
                                        RowValues(5) = FormatValue(Look, k0, ProbE(Look), PropsFormat)
                                        RowValues(7) = FormatValue(Look, k0, ProbFE(Look), PropsFormat)
                                        RowValues(9) = FormatValue(Look, k0, ProbH(Look), PropsFormat)
                                        RowValues(11) = FormatValue(Look, k0, ProbFH(Look), PropsFormat)
                                    Else
                                        RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(Look)), ColorName)
                                        RowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(Look)), ColorName)
                                        RowValues(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(Look)), ColorName)
                                        RowValues(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(Look)), ColorName)
                                        If Look > k0 Then
                                            CountE = 0
                                            CountFE = 0
                                            CountH = 0
                                            CountFH = 0
                                            If Offset = 1 Then
                                                For i9 = 1 To SimulationCount
                                                    If BetaHi(DelSp, Look - k0, i9) < .BE.LoBndZ(Look) Then
                                                        CountE += 1
                                                    ElseIf BetaHi(DelSp, Look - k0, i9) > .BFE.HiBndZ(Look) Then
                                                        CountFE += 1
                                                    End If
                                                    If BetaHi(DelSp, Look - k0, i9) > .BH.HiBndZ(Look) Then
                                                        CountH += 1
                                                    ElseIf BetaHi(DelSp, Look - k0, i9) < .BFH.LoBndZ(Look) Then
                                                        CountFH += 1
                                                    End If
                                                Next
                                            Else
                                                For i9 = 1 To SimulationCount
                                                    If Done1(i9) = 0 Then
                                                        If BetaHi(DelSp, Look - k0, i9) < .BE.LoBndZ(Look) Then
                                                            CountE += 1
                                                            Done1(i9) = 1
                                                        End If
                                                    End If
                                                    If Done1(i9) = 0 Then
                                                        If BetaHi(DelSp, Look - k0, i9) > .BH.HiBndZ(Look) Then
                                                            CountH += 1
                                                            Done1(i9) = 1
                                                        End If
                                                    End If
                                                    If Done1(i9) = 0 Then
                                                        If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                            If BetaHi(DelSp, Look - k0, i9) > .BFE.HiBndZ(Look) And BetaHi(DelSp, Look - k0, i9) < .BFH.LoBndZ(Look) Then
                                                                CountFE += 1
                                                                CountFH += 1
                                                                Done1(i9) = 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                            If BetaHi(DelSp, Look - k0, i9) > .BFE.HiBndZ(Look) And BetaHi(DelSp, Look - k0, i9) < .BFH.LoBndZ(Look) Then
                                                                CountFE += 1
                                                                Done1(i9) = 1
                                                            End If
                                                            If BetaHi(DelSp, Look - k0, i9) < .BFH.LoBndZ(Look) Then
                                                                CountFH += 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                            If BetaHi(DelSp, Look - k0, i9) > .BFE.HiBndZ(Look) Then
                                                                CountFE += 1
                                                            End If
                                                            If BetaHi(DelSp, Look - k0, i9) > .BFE.HiBndZ(Look) And BetaHi(DelSp, Look - k0, i9) < .BFH.LoBndZ(Look) Then
                                                                CountFH += 1
                                                                Done1(i9) = 1
                                                            End If
                                                        Else
                                                            If BetaHi(DelSp, Look - k0, i9) > .BFE.HiBndZ(Look) Then
                                                                CountFE += 1
                                                            End If
                                                            If BetaHi(DelSp, Look - k0, i9) < .BFH.LoBndZ(Look) Then
                                                                CountFH += 1
                                                            End If
                                                        End If
                                                    End If
                                                Next
                                            End If
                                            ProbE(Look) = CountE / SimulationCount
                                            ProbFE(Look) = CountFE / SimulationCount
                                            ProbH(Look) = CountH / SimulationCount
                                            ProbFH(Look) = CountFH / SimulationCount
                                        End If
                                        RowValues(5) = FormatValue(Look, k0, ProbE(Look), PropsFormat)
                                        RowValues(7) = FormatValue(Look, k0, ProbFE(Look), PropsFormat)
                                        RowValues(9) = FormatValue(Look, k0, ProbH(Look), PropsFormat)
                                        RowValues(11) = FormatValue(Look, k0, ProbFH(Look), PropsFormat)
                                    End If
                                End With
                                AutoReportModule.WriteFormattedValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, RowValues(8), 0, RowValues(9), 0, RowValues(10), 0, RowValues(11), 0, ReportBuffer, "", 0)
                        End Select
                    Next

                    If k0 < LastIndex Then
                        AutoReportModule.AddFooterText(StringTable.ReadString(1125073), 0, ReportBuffer, 0)
                    ElseIf k0 = LastIndex And LastIndex = CurrentLook Then
                        AutoReportModule.AddFooterText(StringTable.ReadString(1125261), 0, ReportBuffer, 0)
                    End If
                    ' Each table is closed with the same fixed layout arguments; the call after
                    ' the second table and the one in the summary branch use identical values.
                    AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

                    ' Both flags are reset so the second table writes its own header before its
                    ' Look = 1 row and counts its own rows.
                    HeaderDone = 0
                    Status = 0

                    For Look = 1 To LastIndex
                        If Status = 0 Or HeaderDone = 0 Then
                            HeaderDone = 1
                            ' This header repeats the first table's title, replicate count, seed
                            ' and mean lines, but leaves out the crash list, binding rules, design
                            ' notes, hypothesis and label.
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1132646) & ListSamples.FormatNumberValue(_looks(k0).Del(DelSp).Delta, StringTable.ReadString(181898)), 0, ReportBuffer)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, ListSamples.FormatNumberValue(SimulationCount, "0"), 0, ReportBuffer, 3)
                            AutoReportModule.AppendFormattedNumber(TextBuilder.FormatSeed(RandomSeed, SeedWasGenerated, StringTable.ReadString(532631)), 0, ReportBuffer, 3)
                            If DelSp = 2 Then
                                If k0 > 0 Then
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798416), 0, ListSamples.FormatNumberValue(_looks(k0).M1.Mean, StringTable.ReadString(181898)), 0, ReportBuffer, 3)
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798423), 0, ListSamples.FormatNumberValue(_looks(k0).M2.Mean, StringTable.ReadString(181898)), 0, ReportBuffer, 3)
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, ListSamples.FormatNumberValue(_looks(k0).Del(DelSp).Delta, StringTable.ReadString(181898)), 0, ReportBuffer, 3)
                                Else
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798416), 0, _looks(0).Del(DelSp).M1, 0, ReportBuffer, 3)
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798423), 0, _looks(0).Del(DelSp).M2, 0, ReportBuffer, 3)
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(DelSp).Delta, 0, ReportBuffer, 3)
                                End If
                            Else
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798416), 0, _looks(0).Del(DelSp).M1, 0, ReportBuffer, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798423), 0, _looks(0).Del(DelSp).M2, 0, ReportBuffer, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(DelSp).Delta, 0, ReportBuffer, 3)
                            End If
                            ' These headings are fixed: the second table has the same seven
                            ' columns for every GSDesign.
                            AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1139222), 0, ReportBuffer)
                            AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1139289), 0, ReportBuffer)
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1139212), 0, StringTable.ReadString(1139217), 0, StringTable.ReadString(193483), 0, ReportBuffer)
                        End If
                        Status += 1

                        If k0 = LastIndex And Look = LastIndex And LastIndex = CurrentLook Then
                            LastMark = StringTable.ReadString(195739)
                        Else
                            LastMark = ""
                        End If

                        ReDim RowValues(20)
                        With _looks(k0)
                            ' Rows after k0 get Prefix on the counts and time and Prefix2 on the
                            ' two expected values; rows up to k0 get neither.
                            If Look > k0 Then
                                Prefix = StringTable.ReadString(195739)
                                Prefix2 = StringTable.ReadString(976413)
                            Else
                                Prefix = ""
                                Prefix2 = ""
                            End If
                            RowValues(0) = Look.ToString
                            ' Recorded looks format N1 and N2 with a format string from
                            ' StringTable and show EventCount1 and EventCount2 stored in
                            ' _looks(k0).
                            If Look <= k0 Then
                                RowValues(1) = Prefix & ListSamples.FormatNumberValue(.N1(Look), StringTable.ReadString(560651))
                                RowValues(2) = Prefix & ListSamples.FormatNumberValue(.N2(Look), StringTable.ReadString(560651))
                                If .Z <> -1.7E+308 Then
                                    RowValues(3) = ListSamples.FormatNumberValue(_looks(Look).Z, NoteText)
                                End If
                                RowValues(4) = Prefix2 & ListSamples.FormatNumberValue(.EventCount1(Look), StringTable.ReadString(560651))
                                RowValues(5) = Prefix2 & ListSamples.FormatNumberValue(.EventCount2(Look), StringTable.ReadString(560651))
                            Else
                                ' Later looks use CountFormat for N1 and N2 and print the averaged
                                ' Bp1 and Bp2 from PH2Hi and PH1Lo at index Look - k0; the Z cell
                                ' is left empty.
                                RowValues(1) = Prefix & ListSamples.FormatNumberValue(.N1(Look), CountFormat)
                                RowValues(2) = Prefix & ListSamples.FormatNumberValue(.N2(Look), CountFormat)
                                RowValues(3) = ""
                                RowValues(4) = Prefix2 & ListSamples.FormatNumberValue(PH2Hi(DelSp, Look - k0), StringTable.ReadString(1132728))
                                RowValues(5) = Prefix2 & ListSamples.FormatNumberValue(PH1Lo(DelSp, Look - k0), StringTable.ReadString(1132728))
                            End If
                            ' TimeVal of _looks(k0) is shown for every look, past or future, with
                            ' CountFormat.
                            RowValues(6) = Prefix & ListSamples.FormatNumberValue(.TimeVal(Look), CountFormat)
                        End With
                        AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, ReportBuffer, "", 0)
                    Next

                    ' Two footer lines follow the second table, against one after the first.
                    If k0 < LastIndex Then
                        AutoReportModule.AddFooterText(StringTable.ReadString(1132755), 0, ReportBuffer, 0)
                        AutoReportModule.AddFooterText(StringTable.ReadString(1132945), 0, ReportBuffer, 0)
                    ElseIf k0 = LastIndex And LastIndex = CurrentLook Then
                        AutoReportModule.AddFooterText(StringTable.ReadString(1132988), 0, ReportBuffer, 0)
                    End If
                    AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
                Next
            Else
                ' Runs whenever k0 is not below LastIndex; nothing was simulated, so each active
                ' DelSp gets header lines and a closing message but no crash list and no table
                ' rows.
                NumPrinted = 0
                For DelSp = 1 To _looks(0).NumDels
                    If ((DelSp = 1) And (_looks(0).DelDesignFlag = 0)) Then Continue For
                    If ((DelSp = 2) And (_looks(0).DelDataFlag = 0)) Then Continue For

                    HeaderDone = 0
                    Status = 0
                    ' Status and HeaderDone are set to 0 right before this test, so it always
                    ' passes and the header is written for every active DelSp.
                    If Status = 0 Or HeaderDone = 0 Then
                        HeaderDone = 1
                        If DelSp = 2 Then
                            ' For DelSp 2 the title and the lines below use the difference of the
                            ' M1 and M2 means stored at look LastIndex; for other DelSp values the
                            ' title uses the delta of _looks(k0) and the delta line the one of
                            ' _looks(0).
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & (_looks(LastIndex).M1.Mean - _looks(LastIndex).M2.Mean), 0, ReportBuffer)
                        Else
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & _looks(k0).Del(DelSp).Delta, 0, ReportBuffer)
                        End If
                        ' The replicate-count line shows fixed text in place of SimulationCount, because no
                        ' replicates run in this path.
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, StringTable.ReadString(167297), 0, ReportBuffer, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, ReportBuffer, 3)
                        If DelSp = 2 Then
                            ' The means go in unformatted here, unlike the ListSamples formatting
                            ' of observed means in the simulation branch.
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798416), 0, _looks(LastIndex).M1.Mean, 0, ReportBuffer, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798423), 0, _looks(LastIndex).M2.Mean, 0, ReportBuffer, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, _looks(LastIndex).M1.Mean - _looks(LastIndex).M2.Mean, 0, ReportBuffer, 3)
                        Else
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798416), 0, _looks(0).Del(DelSp).M1, 0, ReportBuffer, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(798423), 0, _looks(0).Del(DelSp).M2, 0, ReportBuffer, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, _looks(0).Del(DelSp).Delta, 0, ReportBuffer, 3)
                        End If
                    End If
                    ' Incremented once per DelSp, so each summary counts as a single row.
                    Status += 1
                    AutoReportModule.AppendFormattedNumber("", 0, ReportBuffer, 3)
                    ' Each summary ends with a blank line and one fixed message in place of a
                    ' table, followed by the same layout call the tables use.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125261), 0, ReportBuffer, 3)
                    AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
                Next
            End If

        End Sub

#End Region

    End Class
End Namespace
