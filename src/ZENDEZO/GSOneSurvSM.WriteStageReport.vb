' Builds the simulation-based report for the stage at index DelNum, writing into _reportState
' through AutoReportModule. When later looks remain, a first pass simulates _simulationCount
' continuations of the data for each enabled scenario and stores one statistic per future look in
' N2, with failure counts in FailCount and averaged values in PB. A second pass reads those arrays
' and writes two tables per scenario: boundary values with crossing fractions, then sample sizes,
' event counts and times. Both passes apply the same scenario-skip rule, so the second pass reads
' only N2 slices that the first pass filled. When no looks remain, it writes only a short header
' block per scenario, and RowCount returns the row count of the last table written.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurvSM

    ''' <summary>
    ''' Looks is indexed by look number, and Looks(0) carries the design settings shared by every
    ''' look (NumDels, flags, GSDesign, AlternativeHypo, binding settings). DelNum is the look whose
    ''' data are already known. RowCount is reset and counted here; after a simulated stage it holds
    ''' NumLooks, and after the other branch it holds 1.
    ''' </summary>
    Private Sub WriteStageReport(ByVal DelNum As Integer, ByRef RowCount As Integer)
        Dim Crossed() As Integer = Nothing
        Dim Crossed2() As Integer = Nothing
        Dim MeanB As Double
        Dim PB(,) As Double = Nothing
        Dim CountStr As String = Nothing
        Dim FailCount(,) As Integer = Nothing
        Dim NumX2 As Integer
        Dim NumX2B As Integer
        Dim N2(,,) As Double = Nothing
        Dim TotalFail As Integer
        Dim NewDelta As Double
        Dim Crossed3(), Crossed4() As Integer
        Dim CountBE, CountBH, CountBFE, CountBFH As Integer
        Dim SB, MeanBB As Double
        Dim I1, Del, Sim, n1, k, SimRun As Integer
        Dim LastMark As String
        Dim AdjVal, AutoAdj As Double
        Dim M1Num, NumX1 As Integer
        Dim PowerE(), PowerH(), PowerFE(), PowerFH() As Double
        Dim AutoVal As Double
        Dim DesignLabel As String
        Dim SimX1(), X1B(), SimX1End(), X1EndB(), SimX1Start(), X1StartB() As Double
        Dim SimX2(), X2B(), SimX2End(), X2EndB(), SimX2Start(), X2StartB() As Double
        Dim Y1 As Double
        Dim VarNum As Integer
        Dim Combos As Object
        Dim Del2, HeaderDone, LookNum, k1, j1 As Integer
        Dim PrefixStr As String
        Dim LookNum2 As Integer
        Dim Prefix1, Prefix2 As String
        Dim VarNum2, Del3, HeaderDone2 As Integer

        ' Simulation pass. It runs only while looks remain after DelNum, so NumLooks - DelNum is
        ' at least 1 and every per-look array below has at least one future slot.
        If DelNum < NumLooks Then

            ' NumX1 is the rounded planned count at the final look and M1Num is the count already
            ' present at look DelNum. Entries 1..M1Num are copied from the observed data, and
            ' entries M1Num+1..NumX1 are generated fresh in each run.
            NumX1 = SpecialFunctions.RoundToInteger(Looks(DelNum).N1(NumLooks))
            M1Num = CInt(Looks(DelNum).M1.N)

            ' Arrays are used from index 1, so index 0 is allocated but never read. The observed
            ' values are copied here once, outside the run loop, because every run starts from the
            ' same observed state.
            ReDim SimX1(M1Num)
            ReDim SimX2(NumX2)
            ReDim SimX1Start(M1Num)
            ReDim SimX2Start(NumX2)
            ReDim SimX1End(M1Num)
            ReDim SimX2End(NumX2)

            For I1 = 1 To M1Num
                SimX1(I1) = Looks(DelNum).X1(I1)
                SimX1Start(I1) = Looks(DelNum).X1Start(I1)
                SimX1End(I1) = Looks(DelNum).X1End(I1)
            Next I1

            ' N2 is indexed (scenario, future-look offset k, run). Offset k stands for look DelNum
            ' + k. For example, DelNum = 2 and NumLooks = 5 give k = 1..3 for looks 3..5.
            ' FailCount and PB share the first two dimensions, so the reporting pass can index all
            ' three with the same (Del2, LookNum - DelNum).
            ReDim N2(Looks(0).NumDels, NumLooks - DelNum, _simulationCount)
            ReDim FailCount(Looks(0).NumDels, NumLooks - DelNum)
            ReDim PB(Looks(0).NumDels, NumLooks - DelNum)

            ' A positive NewDelta makes new entries start after ActualTimes(DelNum) by a duration
            ' from ComputeExpectedDuration. Zero or negative makes them start exactly at
            ' ActualTimes(DelNum).
            NewDelta = MeanDesign - ActualTimes(DelNum)

            ' Scenario 1 is skipped when DelDesignFlag is 0, and scenario 2 when DelDataFlag is 0.
            ' The reporting loops repeat this rule, so their N2, FailCount and PB rows for skipped
            ' scenarios are never read.
            For Del = 1 To Looks(0).NumDels

                If Del = 1 And Looks(0).DelDesignFlag = 0 Then
                    Continue For
                End If

                If Del = 2 And Looks(0).DelDataFlag = 0 Then
                    Continue For
                End If

                ' Scenario 2 after a real look uses the observed mean Looks(DelNum).M1.Mean for
                ' the event draws. Before any look, and for every other scenario, it uses the
                ' stored M1 of that scenario in Looks(0).Del.
                If Del = 2 Then
                    If DelNum > 0 Then
                        MeanBB = Looks(DelNum).M1.Mean
                    Else
                        MeanBB = Looks(0).Del(Del).M1
                    End If
                Else
                    MeanBB = Looks(0).Del(Del).M1
                End If

                ' Each run is one independent trial continuation. Crossing fractions later divide
                ' by _simulationCount, so every run must leave a value in N2 for each look.
                For SimRun = 1 To _simulationCount

                    ' A progress line goes to the notes box every 1000 runs. With _simulationCount
                    ' = 2500, lines appear at runs 1000 and 2000 only.
                    If SimRun Mod 1000 = 0 Then
                        StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(1124510) & SimRun.ToString() & StringTable.ReadString(49839) & _simulationCount.ToString() & StringTable.ReadString(37224))
                    End If

                    ' These arrays are reallocated for every run. Values written by one run's
                    ' draws therefore never carry into the next, and each run rebuilds them from
                    ' the observed copies.
                    ReDim X1B(NumX1)
                    ReDim X2B(NumX2B)
                    ReDim X1StartB(NumX1)
                    ReDim X2StartB(NumX2B)
                    ReDim X1EndB(NumX1)
                    ReDim X2EndB(NumX2B)

                    ' Observed entries keep their start, end and indicator unless their end equals
                    ' -1.7E+308. Only those entries get a simulated end that begins at the current
                    ' look time.
                    For n1 = 1 To M1Num
                        X1B(n1) = SimX1(n1)
                        X1StartB(n1) = SimX1Start(n1)
                        X1EndB(n1) = SimX1End(n1)
                        ' Two draws compete. The first uses MeanBB and the second uses Variance,
                        ' both offset from ActualTimes(DelNum). The indicator records which draw
                        ' ends the entry first.
                        If X1EndB(n1) = -1.7E+308 Then
                            AutoVal = ActualTimes(DelNum) + PlotFrameLayout.SampleExponentialTime(MeanBB)
                            AutoAdj = PlotFrameLayout.SampleExponentialTime(Variance)
                            AdjVal = ActualTimes(DelNum) + AutoAdj
                            ' The sentinel check on AutoAdj is needed because adding -1.7E+308 to
                            ' the look time would give a huge negative AdjVal that always wins the
                            ' comparison. Example: look time 10, first draw 3, second draw 5 give
                            ' AutoVal 13 and AdjVal 15, so the end is 13 with indicator 1. A
                            ' second draw of 2 gives AdjVal 12, so the end is 12 with indicator 0.
                            ' Ties go to indicator 0.
                            If AutoAdj = -1.7E+308 Or AutoVal < AdjVal Then
                                X1EndB(n1) = AutoVal
                                X1B(n1) = 1.0#
                            Else
                                X1EndB(n1) = AdjVal
                                X1B(n1) = 0.0#
                            End If
                        End If
                    Next n1

                    ' New entries beyond the observed count are generated entirely in each run. If
                    ' NumX1 equals M1Num this loop does nothing and only the observed entries feed
                    ' the statistic.
                    For n1 = M1Num + 1 To NumX1
                        ' Every new entry in a run gets its own start time. When NewDelta is
                        ' positive, ComputeExpectedDuration is called once per entry with the same
                        ' SimulationSeed, Precision and Tolerance arguments.
                        If NewDelta <= 0.0# Then
                            X1StartB(n1) = ActualTimes(DelNum)
                        Else
                            X1StartB(n1) = ActualTimes(DelNum) + PlotFrameLayout.ComputeExpectedDuration(SimulationSeed, Precision, Tolerance, NewDelta)
                        End If
                        ' The same competing-draw rule as for observed entries applies here, but
                        ' offset from the entry's own start instead of from the look time.
                        AutoVal = X1StartB(n1) + PlotFrameLayout.SampleExponentialTime(MeanBB)
                        AutoAdj = PlotFrameLayout.SampleExponentialTime(Variance)
                        AdjVal = X1StartB(n1) + AutoAdj
                        If AutoAdj = -1.7E+308 Or AutoVal < AdjVal Then
                            X1EndB(n1) = AutoVal
                            X1B(n1) = 1.0#
                        Else
                            X1EndB(n1) = AdjVal
                            X1B(n1) = 0.0#
                        End If
                    Next n1

                    ' For each remaining look, the statistic is recomputed over all NumX1 entries
                    ' of this run. Later looks see the same simulated data with the analysis point
                    ' moved to look DelNum + k.
                    For k = 1 To NumLooks - DelNum

                        ' The look index passed is DelNum + k, the absolute look. MeanB is passed
                        ' into the call, and whatever it holds afterwards is summed into PB.
                        Y1 = CDbl(PlotFrameLayout.ComputeObjectSignedStatisticPlus(NumX1, X1StartB, X1EndB, X1B, DelNum + k, Looks(DelNum).InfoPropsActTime, TimeScale, MeanB, Looks(0).Sig2K(0), Looks(0).AlternativeHypo, Looks(0).NIM))

                        ' A statistic equal to -1.7E+308 is counted as a failure for this scenario
                        ' and look, then stored as 0. Zero is an ordinary value, so it is still
                        ' compared against every boundary and still counts in the _simulationCount
                        ' denominator.
                        If Y1 = -1.7E+308 Then
                            FailCount(Del, k) += 1
                            Y1 = 0.0#
                        End If

                        N2(Del, k, SimRun) = Y1
                        ' PB collects a running sum of MeanB over runs for each scenario and look.
                        ' The loop below turns it into an average.
                        PB(Del, k) += MeanB

                    Next k

                Next SimRun

                ' Example: with 2000 runs whose MeanB values sum to 50 at offset k, PB(Del, k)
                ' becomes 0.025. The second table prints this value for look DelNum + k.
                For k = 1 To NumLooks - DelNum
                    PB(Del, k) = PB(Del, k) / _simulationCount
                Next k

            Next Del

        End If

        ' Reporting pass. It reads N2, FailCount and PB filled above and writes two tables per
        ' enabled scenario.
        If DelNum < NumLooks Then

            ' The cumulative lower-spending entry at index 0 of this look's BE boundary is set to
            ' 0 before any table uses Looks(DelNum).
            Looks(DelNum).BE.LoSpentCum(0) = 0.0#
            Combos = SpecialFunctions.CountCombinations(DelNum, NumLooks - 1)

            VarNum = 0
            ' The skip rule matches the simulation loop exactly, so every Del2 reaching the tables
            ' has filled N2, FailCount and PB rows.
            For Del2 = 1 To Looks(0).NumDels

                If Del2 = 1 And Looks(0).DelDesignFlag = 0 Then
                    Continue For
                End If

                If Del2 = 2 And Looks(0).DelDataFlag = 0 Then
                    Continue For
                End If

                ' Both resets make the header block below print on the first look of each
                ' scenario's table. RowCount then counts that table's rows.
                HeaderDone = 0
                RowCount = 0

                ' When _columnIndex is 0, the marker arrays are reallocated with all zeros for
                ' each scenario. First-crossing counts in one scenario therefore never see runs
                ' marked in another. The _columnIndex = 1 counting path does not read them.
                If _columnIndex = 0 Then
                    ReDim Crossed(_simulationCount)
                    ReDim Crossed2(_simulationCount)
                    ReDim Crossed3(_simulationCount)
                    ReDim Crossed4(_simulationCount)
                End If

                ' Power arrays are rebuilt per scenario. Only slots for looks after DelNum receive
                ' fractions, and earlier looks keep the 0 left by ReDim when passed to
                ' FormatValue.
                ReDim PowerE(NumLooks)
                ReDim PowerH(NumLooks)
                ReDim PowerFE(NumLooks)
                ReDim PowerFH(NumLooks)

                SB = 0.0#

                ' First table: one row per look, from look 1 to NumLooks, with boundary values and
                ' simulated crossing fractions.
                For LookNum = 1 To NumLooks

                    ' Header block written once per table. It covers title, run count, seed, any
                    ' failure summary, design notes, hypothesis settings, means, and column
                    ' headings chosen by GSDesign.
                    If RowCount = 0 Or HeaderDone = 0 Then
                        HeaderDone = 1

                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(Looks(DelNum).Del(Del2).Delta, StringTable.ReadString(181898)), 0, _reportState)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, ListSamples.FormatNumberValue(_simulationCount, "0"), 0, _reportState, 3)
                        AutoReportModule.AppendFormattedNumber(TextBuilder.FormatSeed(_randomSeed, _seedWasGenerated, StringTable.ReadString(532631)), 0, _reportState, 3)

                        ' Failures are summed over the future looks of this scenario. The failure
                        ' lines appear only when the total is above zero.
                        TotalFail = 0
                        For k1 = 1 To NumLooks - DelNum
                            TotalFail += FailCount(Del2, k1)
                        Next k1

                        If TotalFail > 0 Then
                            AutoReportModule.AppendFormattedNumber("", 0, _reportState, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1132402), 0, _reportState, 3)
                            CountStr = ""
                            ' One entry per future look, with separators between entries but not
                            ' after the last. Example: DelNum = 1 and NumLooks = 3 give entries
                            ' for looks 2 and 3 with one separator between them.
                            For j1 = 1 To NumLooks - DelNum
                                CountStr = CountStr & StringTable.ReadString(1132600) & (DelNum + j1).ToString() & StringTable.ReadString(437982) & CStr(FailCount(Del2, j1))
                                If j1 < NumLooks - DelNum Then
                                    CountStr &= StringTable.ReadString(193492)
                                End If
                            Next j1
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1132613), 0, CountStr, 0, _reportState, 3)
                            AutoReportModule.AppendFormattedNumber("", 0, _reportState, 3)
                        End If

                        ' Binding rules and design notes come from Looks(0), so every scenario
                        ' header shows the same design settings.
                        PlotFrameLayout.AddBindingRules(Looks(0), _reportState)
                        PlotFrameLayout.WriteDesignNotes(_columnIndex, Looks(0), _reportState)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, Looks(0).AltHypoStr, 0, _reportState, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, Looks(0).NIM, 0, _reportState, 3)
                        DesignLabel = GetDesignLabel(_currentStage, _alphaLevel, _betaLevel)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1132144), 0, DesignLabel, 0, _reportState, 3)

                        ' Scenario 2 after a real look reports observed means and the delta of
                        ' look DelNum, matching the MeanBB choice in the simulation. Otherwise the
                        ' stored scenario values in Looks(0).Del are reported.
                        If Del2 = 2 Then
                            If DelNum > 0 Then
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815770), 0, ListSamples.FormatNumberValue(Looks(DelNum).M1.Mean, StringTable.ReadString(181898)), 0, _reportState, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815775), 0, ListSamples.FormatNumberValue(Looks(DelNum).M2.Mean, StringTable.ReadString(181898)), 0, _reportState, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, ListSamples.FormatNumberValue(Looks(DelNum).Del(Del2).Delta, StringTable.ReadString(181898)), 0, _reportState, 3)
                            Else
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815770), 0, Looks(0).Del(Del2).M1, 0, _reportState, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815775), 0, Looks(0).Del(Del2).M2, 0, _reportState, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, Looks(0).Del(Del2).Delta, 0, _reportState, 3)
                            End If
                        Else
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815770), 0, Looks(0).Del(Del2).M1, 0, _reportState, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815775), 0, Looks(0).Del(Del2).M2, 0, _reportState, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, Looks(0).Del(Del2).Delta, 0, _reportState, 3)
                        End If

                        ' The heading rows must match the row widths written below. Design 1 rows
                        ' have five columns, designs 2, 3, 4 and 7 have seven, and designs 5, 6, 8
                        ' and 9 have eleven. Changing one without the other misaligns the table.
                        Select Case Looks(0).GSDesign
                            Case 1
                                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(905604), 0, _reportState)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _reportState)
                            Case 2, 3
                                ' GSDesign 2 forces AlternativeHypo to 2 on the shared Looks(0).
                                ' The change persists after this method returns and also fixes the
                                ' boundary sides chosen in the rows below.
                                If Looks(0).GSDesign = 2 Then
                                    Looks(0).AlternativeHypo = 2
                                End If
                                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124648), 0, "", 0, StringTable.ReadString(1124685), 0, _reportState)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _reportState)
                            Case 4
                                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, _reportState)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _reportState)
                            Case 5, 6
                                If Looks(0).GSDesign = 5 Then
                                    Looks(0).AlternativeHypo = 2
                                End If
                                ' With AlternativeHypo 2 the two group headings are placed in one
                                ' order, otherwise swapped. This mirrors the swap of upper and
                                ' lower boundary sides in the row code.
                                If Looks(0).AlternativeHypo = 2 Then
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, _reportState)
                                Else
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, _reportState)
                                End If
                                AutoReportModule.InvokeWithArguments("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, _reportState)
                                AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, _reportState)
                            Case 7
                                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, _reportState)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _reportState)
                            Case 8, 9
                                ' GSDesign 8 forces AlternativeHypo to 2 on the shared Looks(0),
                                ' as GSDesign 2 and 5 do. The assignment runs before the heading
                                ' order is chosen.
                                If Looks(0).GSDesign = 8 Then
                                    Looks(0).AlternativeHypo = 2
                                End If
                                If Looks(0).AlternativeHypo = 2 Then
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, _reportState)
                                Else
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, _reportState)
                                End If
                                AutoReportModule.InvokeWithArguments("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, _reportState)
                                AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, _reportState)
                        End Select
                    End If

                    ' RowCount increments once per look. Since it started at 0, the header
                    ' condition above is false from the second look on.
                    RowCount += 1

                    ' LastMark receives the marked string only when DelNum equals NumLooks, the
                    ' row is the last look, and NumLooks equals InterimStageCount.
                    If DelNum = NumLooks And LookNum = NumLooks And NumLooks = InterimStageCount Then
                        LastMark = StringTable.ReadString(195739)
                    Else
                        LastMark = ""
                    End If

                    ' A fresh 21-slot row buffer is used per row, so values from the previous look
                    ' never leak into empty cells. Slot 2 is neither filled nor passed on.
                    _rowValues = New Object(20) {}

                    With Looks(DelNum)
                        ' Looks after DelNum are prefixed with the marker string, separating
                        ' projected rows from already-observed ones.
                        If LookNum > DelNum Then
                            PrefixStr = StringTable.ReadString(195739)
                        Else
                            PrefixStr = ""
                        End If
                        _rowValues(0) = LookNum.ToString()
                        _rowValues(1) = PrefixStr & ListSamples.FormatNumberValue(.N1(LookNum), _n1Suffix)
                        ' Z is shown only for looks up to DelNum. The value shown is
                        ' Looks(LookNum).Z, but the sentinel check reads .Z of Looks(DelNum).
                        ' Future looks get an empty Z cell.
                        If LookNum <= DelNum Then
                            If .Z <> -1.7E+308 Then
                                _rowValues(3) = ListSamples.FormatNumberValue(Looks(LookNum).Z, _errorMessage)
                            End If
                        Else
                            _rowValues(3) = ""
                        End If
                    End With

                    ' Each design case writes its boundary columns and, for future looks, counts
                    ' runs whose stored statistic lies beyond each boundary at that look.
                    Select Case Looks(0).GSDesign
                        Case 1
                            With Looks(DelNum)
                                ' AlternativeHypo 2 reports and tests the upper BE bound, counting
                                ' statistics strictly above it. Any other value uses the lower
                                ' bound and counts statistics strictly below it. A value exactly
                                ' on the bound is never counted.
                                If Looks(0).AlternativeHypo = 2 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(LookNum)), _dateText)
                                    ' Counting happens only for future looks, because N2 holds
                                    ' statistics only for offsets 1..NumLooks - DelNum. LookNum -
                                    ' DelNum converts the look number into that offset.
                                    If LookNum > DelNum Then
                                        CountBE = 0
                                        ' With _columnIndex 1, each look is counted on its own:
                                        ' every run beyond the bound at that look counts, even if
                                        ' it also crossed at an earlier look.
                                        If _columnIndex = 1 Then
                                            For Sim = 1 To _simulationCount
                                                If N2(Del2, LookNum - DelNum, Sim) > .BE.HiBndZ(LookNum) Then
                                                    CountBE += 1
                                                End If
                                            Next Sim
                                        Else
                                            ' Any other _columnIndex counts first crossings only.
                                            ' A run is counted at the first future look where it
                                            ' passes the bound, then marked in Crossed so later
                                            ' looks skip it. Summed over looks, the fractions then
                                            ' never exceed 1.
                                            For Sim = 1 To _simulationCount
                                                If Crossed(Sim) = 0 Then
                                                    If N2(Del2, LookNum - DelNum, Sim) > .BE.HiBndZ(LookNum) Then
                                                        CountBE += 1
                                                        Crossed(Sim) = 1
                                                    End If
                                                End If
                                            Next Sim
                                        End If
                                        ' Example: 1000 runs; 300 lie beyond the bound at the
                                        ' first future look, and 400 at the next, of which 250
                                        ' were already marked. Sequential counting gives 0.3 then
                                        ' 0.15; with _columnIndex 1 the second value is 0.4.
                                        PowerE(LookNum) = CountBE / _simulationCount
                                    End If
                                Else
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(LookNum)), _dateText)
                                    If LookNum > DelNum Then
                                        CountBE = 0
                                        If _columnIndex = 1 Then
                                            For Sim = 1 To _simulationCount
                                                If N2(Del2, LookNum - DelNum, Sim) < .BE.LoBndZ(LookNum) Then
                                                    CountBE += 1
                                                End If
                                            Next Sim
                                        Else
                                            For Sim = 1 To _simulationCount
                                                If Crossed(Sim) = 0 Then
                                                    If N2(Del2, LookNum - DelNum, Sim) < .BE.LoBndZ(LookNum) Then
                                                        CountBE += 1
                                                        Crossed(Sim) = 1
                                                    End If
                                                End If
                                            Next Sim
                                        End If
                                        PowerE(LookNum) = CountBE / _simulationCount
                                    End If
                                End If
                            End With
                            ' FormatValue gets LookNum and DelNum along with the fraction, so it
                            ' can tell past looks, whose fraction slot is still 0, from projected
                            ' ones.
                            _rowValues(5) = FormatValue(LookNum, DelNum, PowerE(LookNum), _propsActSuffix)
                            AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _reportState, "", 0)

                        ' Designs 2 and 3 have two boundaries, BE and BH, on opposite sides, and
                        ' the counts are reported in columns 5 and 7.
                        Case 2, 3
                            With Looks(DelNum)
                                ' Design 2 forces AlternativeHypo to 2 before the side choice.
                                ' Design 3 keeps whatever value Looks(0) holds.
                                If Looks(0).GSDesign = 2 Then
                                    Looks(0).AlternativeHypo = 2
                                End If
                                If Looks(0).AlternativeHypo = 2 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(LookNum)), _dateText)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(LookNum)), _dateText)
                                    If LookNum > DelNum Then
                                        CountBE = 0
                                        CountBH = 0
                                        ' Per-look counting uses ElseIf, so a run beyond the BE
                                        ' bound is not also tested against BH at the same look.
                                        If _columnIndex = 1 Then
                                            For Sim = 1 To _simulationCount
                                                If N2(Del2, LookNum - DelNum, Sim) > .BE.HiBndZ(LookNum) Then
                                                    CountBE += 1
                                                ElseIf N2(Del2, LookNum - DelNum, Sim) < .BH.LoBndZ(LookNum) Then
                                                    CountBH += 1
                                                End If
                                            Next Sim
                                        Else
                                            ' Sequential counting keeps BE and BH first crossings
                                            ' separate: BE marks Crossed and BH marks Crossed2. A
                                            ' run can therefore be counted once for each boundary
                                            ' across the looks.
                                            For Sim = 1 To _simulationCount
                                                If Crossed(Sim) = 0 Then
                                                    If N2(Del2, LookNum - DelNum, Sim) > .BE.HiBndZ(LookNum) Then
                                                        CountBE += 1
                                                        Crossed(Sim) = 1
                                                    End If
                                                End If
                                                If Crossed2(Sim) = 0 Then
                                                    If N2(Del2, LookNum - DelNum, Sim) < .BH.LoBndZ(LookNum) Then
                                                        CountBH += 1
                                                        Crossed2(Sim) = 1
                                                    End If
                                                End If
                                            Next Sim
                                        End If
                                        PowerE(LookNum) = CountBE / _simulationCount
                                        PowerH(LookNum) = CountBH / _simulationCount
                                    End If
                                    _rowValues(5) = FormatValue(LookNum, DelNum, PowerE(LookNum), _propsActSuffix)
                                    _rowValues(7) = FormatValue(LookNum, DelNum, PowerH(LookNum), _propsActSuffix)
                                Else
                                    ' Mirror of the branch above: BE is tested on its lower bound
                                    ' (below) and BH on its upper bound (above).
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(LookNum)), _dateText)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(LookNum)), _dateText)
                                    If LookNum > DelNum Then
                                        CountBE = 0
                                        CountBH = 0
                                        If _columnIndex = 1 Then
                                            For Sim = 1 To _simulationCount
                                                If N2(Del2, LookNum - DelNum, Sim) < .BE.LoBndZ(LookNum) Then
                                                    CountBE += 1
                                                ElseIf N2(Del2, LookNum - DelNum, Sim) > .BH.HiBndZ(LookNum) Then
                                                    CountBH += 1
                                                End If
                                            Next Sim
                                        Else
                                            For Sim = 1 To _simulationCount
                                                If Crossed(Sim) = 0 Then
                                                    If N2(Del2, LookNum - DelNum, Sim) < .BE.LoBndZ(LookNum) Then
                                                        CountBE += 1
                                                        Crossed(Sim) = 1
                                                    End If
                                                End If
                                                If Crossed2(Sim) = 0 Then
                                                    If N2(Del2, LookNum - DelNum, Sim) > .BH.HiBndZ(LookNum) Then
                                                        CountBH += 1
                                                        Crossed2(Sim) = 1
                                                    End If
                                                End If
                                            Next Sim
                                        End If
                                        PowerE(LookNum) = CountBE / _simulationCount
                                        PowerH(LookNum) = CountBH / _simulationCount
                                    End If
                                    _rowValues(5) = FormatValue(LookNum, DelNum, PowerE(LookNum), _propsActSuffix)
                                    _rowValues(7) = FormatValue(LookNum, DelNum, PowerH(LookNum), _propsActSuffix)
                                End If
                            End With
                            AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _reportState, "", 0)

                        ' Design 4 pairs BE with BFE. Unlike designs 2, 5 and 8, it uses
                        ' AlternativeHypo as stored, without forcing it.
                        Case 4
                            With Looks(DelNum)
                                If Looks(0).AlternativeHypo = 2 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(LookNum)), _dateText)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(LookNum)), _dateText)
                                    If LookNum > DelNum Then
                                        CountBE = 0
                                        CountBFE = 0
                                        ' Per-look counting: a run beyond the BE bound is not
                                        ' checked against BFE at the same look, so one run adds to
                                        ' at most one of the two counts per look.
                                        If _columnIndex = 1 Then
                                            For Sim = 1 To _simulationCount
                                                If N2(Del2, LookNum - DelNum, Sim) > .BE.HiBndZ(LookNum) Then
                                                    CountBE += 1
                                                ElseIf N2(Del2, LookNum - DelNum, Sim) < .BFE.LoBndZ(LookNum) Then
                                                    CountBFE += 1
                                                End If
                                            Next Sim
                                        Else
                                            For Sim = 1 To _simulationCount
                                                If Crossed(Sim) = 0 Then
                                                    If N2(Del2, LookNum - DelNum, Sim) > .BE.HiBndZ(LookNum) Then
                                                        CountBE += 1
                                                        Crossed(Sim) = 1
                                                    End If
                                                End If
                                                ' With BFE.Binding 0, a BFE crossing counts only for
                                                ' unmarked runs and then marks them, so BE and BFE
                                                ' share one first-crossing record. Any other Binding
                                                ' value counts every run beyond the BFE bound at
                                                ' each look, marked or not, and sets no mark.
                                                If Looks(0).BFE.Binding = 0 Then
                                                    If Crossed(Sim) = 0 Then
                                                        If N2(Del2, LookNum - DelNum, Sim) < .BFE.LoBndZ(LookNum) Then
                                                            CountBFE += 1
                                                            Crossed(Sim) = 1
                                                        End If
                                                    End If
                                                ElseIf N2(Del2, LookNum - DelNum, Sim) < .BFE.LoBndZ(LookNum) Then
                                                    CountBFE += 1
                                                End If
                                            Next Sim
                                        End If
                                        PowerE(LookNum) = CountBE / _simulationCount
                                        PowerFE(LookNum) = CountBFE / _simulationCount
                                    End If
                                    _rowValues(5) = FormatValue(LookNum, DelNum, PowerE(LookNum), _propsActSuffix)
                                    _rowValues(7) = FormatValue(LookNum, DelNum, PowerFE(LookNum), _propsActSuffix)
                                Else
                                    ' Mirror for the other hypothesis side: BE is tested below its
                                    ' lower bound and BFE above its upper bound, with the same
                                    ' binding rules.
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(LookNum)), _dateText)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(LookNum)), _dateText)
                                    If LookNum > DelNum Then
                                        CountBE = 0
                                        CountBFE = 0
                                        If _columnIndex = 1 Then
                                            For Sim = 1 To _simulationCount
                                                If N2(Del2, LookNum - DelNum, Sim) < .BE.LoBndZ(LookNum) Then
                                                    CountBE += 1
                                                ElseIf N2(Del2, LookNum - DelNum, Sim) > .BFE.HiBndZ(LookNum) Then
                                                    CountBFE += 1
                                                End If
                                            Next Sim
                                        Else
                                            For Sim = 1 To _simulationCount
                                                If Crossed(Sim) = 0 Then
                                                    If N2(Del2, LookNum - DelNum, Sim) < .BE.LoBndZ(LookNum) Then
                                                        CountBE += 1
                                                        Crossed(Sim) = 1
                                                    End If
                                                End If
                                                ' Same binding rule as the branch above. Only the
                                                ' comparison direction against the BFE bound is
                                                ' reversed.
                                                If Looks(0).BFE.Binding = 0 Then
                                                    If Crossed(Sim) = 0 Then
                                                        If N2(Del2, LookNum - DelNum, Sim) > .BFE.HiBndZ(LookNum) Then
                                                            CountBFE += 1
                                                            Crossed(Sim) = 1
                                                        End If
                                                    End If
                                                ElseIf N2(Del2, LookNum - DelNum, Sim) > .BFE.HiBndZ(LookNum) Then
                                                    CountBFE += 1
                                                End If
                                            Next Sim
                                        End If
                                        PowerE(LookNum) = CountBE / _simulationCount
                                        PowerFE(LookNum) = CountBFE / _simulationCount
                                    End If
                                    _rowValues(5) = FormatValue(LookNum, DelNum, PowerE(LookNum), _propsActSuffix)
                                    _rowValues(7) = FormatValue(LookNum, DelNum, PowerFE(LookNum), _propsActSuffix)
                                End If
                            End With
                            AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _reportState, "", 0)

                        ' Designs 5 and 6 report four boundaries (BE, BFE, BH, BFH) in columns 4
                        ' to 11. Design 5 forces AlternativeHypo to 2 first.
                        Case 5, 6
                            With Looks(DelNum)
                                If Looks(0).GSDesign = 5 Then
                                    Looks(0).AlternativeHypo = 2
                                End If
                                If Looks(0).AlternativeHypo = 2 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(LookNum)), _dateText)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(LookNum)), _dateText)
                                    _rowValues(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(LookNum)), _dateText)
                                    _rowValues(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(LookNum)), _dateText)
                                    If LookNum > DelNum Then
                                        CountBE = 0
                                        CountBFE = 0
                                        CountBH = 0
                                        CountBFH = 0
                                        ' Per-look counting treats BE/BFE and BH/BFH as two
                                        ' independent pairs. Within a pair ElseIf keeps the counts
                                        ' exclusive, but one run can add to one count in each pair
                                        ' at the same look.
                                        If _columnIndex = 1 Then
                                            For Sim = 1 To _simulationCount
                                                If N2(Del2, LookNum - DelNum, Sim) > .BE.HiBndZ(LookNum) Then
                                                    CountBE += 1
                                                ElseIf N2(Del2, LookNum - DelNum, Sim) < .BFE.LoBndZ(LookNum) Then
                                                    CountBFE += 1
                                                End If
                                                If N2(Del2, LookNum - DelNum, Sim) < .BH.LoBndZ(LookNum) Then
                                                    CountBH += 1
                                                ElseIf N2(Del2, LookNum - DelNum, Sim) > .BFH.HiBndZ(LookNum) Then
                                                    CountBFH += 1
                                                End If
                                            Next Sim
                                        Else
                                            ' Sequential order matters: BE is checked first, then
                                            ' BH, then the BFE/BFH pair, all sharing the single
                                            ' Crossed array. A run caught by an earlier check is
                                            ' not offered to the later ones.
                                            For Sim = 1 To _simulationCount
                                                If Crossed(Sim) = 0 Then
                                                    If N2(Del2, LookNum - DelNum, Sim) > .BE.HiBndZ(LookNum) Then
                                                        CountBE += 1
                                                        Crossed(Sim) = 1
                                                    End If
                                                End If
                                                If Crossed(Sim) = 0 Then
                                                    If N2(Del2, LookNum - DelNum, Sim) < .BH.LoBndZ(LookNum) Then
                                                        CountBH += 1
                                                        Crossed(Sim) = 1
                                                    End If
                                                End If
                                                ' The BFE/BFH handling depends on both binding
                                                ' values. Both 0: a run counts for both, and is
                                                ' marked, only when it is beyond both bounds at
                                                ' once. Example: BFE lower bound 0.5, BFH upper
                                                ' bound -0.5 and a statistic of 0.1 satisfy both, so
                                                ' both counts rise and the run stops.
                                                If Crossed(Sim) = 0 Then
                                                    If Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 0 Then
                                                        If N2(Del2, LookNum - DelNum, Sim) < .BFE.LoBndZ(LookNum) And N2(Del2, LookNum - DelNum, Sim) > .BFH.HiBndZ(LookNum) Then
                                                            CountBFE += 1
                                                            CountBFH += 1
                                                            Crossed(Sim) = 1
                                                        End If
                                                    ElseIf Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 1 Then
                                                        ' With BFE.Binding 0 and BFH.Binding 1, BFE counts
                                                        ' and marks only runs beyond both bounds. BFH counts
                                                        ' any unmarked run beyond its own bound without
                                                        ' marking.
                                                        If N2(Del2, LookNum - DelNum, Sim) < .BFE.LoBndZ(LookNum) And N2(Del2, LookNum - DelNum, Sim) > .BFH.HiBndZ(LookNum) Then
                                                            CountBFE += 1
                                                            Crossed(Sim) = 1
                                                        End If
                                                        If N2(Del2, LookNum - DelNum, Sim) > .BFH.HiBndZ(LookNum) Then
                                                            CountBFH += 1
                                                        End If
                                                    ElseIf Looks(0).BFE.Binding = 1 And Looks(0).BFH.Binding = 0 Then
                                                        ' With BFE.Binding 1 and BFH.Binding 0, roles swap:
                                                        ' BFE counts any unmarked run beyond its own bound,
                                                        ' while BFH counts and marks only runs beyond both
                                                        ' bounds.
                                                        If N2(Del2, LookNum - DelNum, Sim) < .BFE.LoBndZ(LookNum) Then
                                                            CountBFE += 1
                                                        End If
                                                        If N2(Del2, LookNum - DelNum, Sim) < .BFE.LoBndZ(LookNum) And N2(Del2, LookNum - DelNum, Sim) > .BFH.HiBndZ(LookNum) Then
                                                            CountBFH += 1
                                                            Crossed(Sim) = 1
                                                        End If
                                                    Else
                                                        ' Any other pair of binding values, including values
                                                        ' other than 0 or 1, counts each bound independently
                                                        ' and marks nothing. The same unmarked run can then
                                                        ' add to both counts at several looks.
                                                        If N2(Del2, LookNum - DelNum, Sim) < .BFE.LoBndZ(LookNum) Then
                                                            CountBFE += 1
                                                        End If
                                                        If N2(Del2, LookNum - DelNum, Sim) > .BFH.HiBndZ(LookNum) Then
                                                            CountBFH += 1
                                                        End If
                                                    End If
                                                End If
                                            Next Sim
                                        End If
                                        ' All four fractions share the denominator _simulationCount,
                                        ' including runs that stopped at earlier looks.
                                        PowerE(LookNum) = CountBE / _simulationCount
                                        PowerFE(LookNum) = CountBFE / _simulationCount
                                        PowerH(LookNum) = CountBH / _simulationCount
                                        PowerFH(LookNum) = CountBFH / _simulationCount
                                    End If
                                    ' Columns alternate bound and fraction: 4/5 for BE, 6/7 for
                                    ' BFE, 8/9 for BH and 10/11 for BFH. The heading rows written
                                    ' for these designs carry matching pairs.
                                    _rowValues(5) = FormatValue(LookNum, DelNum, PowerE(LookNum), _propsActSuffix)
                                    _rowValues(7) = FormatValue(LookNum, DelNum, PowerFE(LookNum), _propsActSuffix)
                                    _rowValues(9) = FormatValue(LookNum, DelNum, PowerH(LookNum), _propsActSuffix)
                                    _rowValues(11) = FormatValue(LookNum, DelNum, PowerFH(LookNum), _propsActSuffix)
                                Else
                                    ' Mirror for the other hypothesis side. BE and BFH use lower
                                    ' bounds (below) and BFE and BH use upper bounds (above), with
                                    ' the same ordering and binding rules.
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(LookNum)), _dateText)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(LookNum)), _dateText)
                                    _rowValues(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(LookNum)), _dateText)
                                    _rowValues(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(LookNum)), _dateText)
                                    If LookNum > DelNum Then
                                        CountBE = 0
                                        CountBFE = 0
                                        CountBH = 0
                                        CountBFH = 0
                                        If _columnIndex = 1 Then
                                            For Sim = 1 To _simulationCount
                                                If N2(Del2, LookNum - DelNum, Sim) < .BE.LoBndZ(LookNum) Then
                                                    CountBE += 1
                                                ElseIf N2(Del2, LookNum - DelNum, Sim) > .BFE.HiBndZ(LookNum) Then
                                                    CountBFE += 1
                                                End If
                                                If N2(Del2, LookNum - DelNum, Sim) > .BH.HiBndZ(LookNum) Then
                                                    CountBH += 1
                                                ElseIf N2(Del2, LookNum - DelNum, Sim) < .BFH.LoBndZ(LookNum) Then
                                                    CountBFH += 1
                                                End If
                                            Next Sim
                                        Else
                                            For Sim = 1 To _simulationCount
                                                If Crossed(Sim) = 0 Then
                                                    If N2(Del2, LookNum - DelNum, Sim) < .BE.LoBndZ(LookNum) Then
                                                        CountBE += 1
                                                        Crossed(Sim) = 1
                                                    End If
                                                End If
                                                If Crossed(Sim) = 0 Then
                                                    If N2(Del2, LookNum - DelNum, Sim) > .BH.HiBndZ(LookNum) Then
                                                        CountBH += 1
                                                        Crossed(Sim) = 1
                                                    End If
                                                End If
                                                ' Same four binding combinations as above, with
                                                ' comparison directions reversed. Both-0 still
                                                ' requires the statistic to be above the BFE bound
                                                ' and below the BFH bound at the same time.
                                                If Crossed(Sim) = 0 Then
                                                    If Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 0 Then
                                                        If N2(Del2, LookNum - DelNum, Sim) > .BFE.HiBndZ(LookNum) And N2(Del2, LookNum - DelNum, Sim) < .BFH.LoBndZ(LookNum) Then
                                                            CountBFE += 1
                                                            CountBFH += 1
                                                            Crossed(Sim) = 1
                                                        End If
                                                    ElseIf Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 1 Then
                                                        If N2(Del2, LookNum - DelNum, Sim) > .BFE.HiBndZ(LookNum) And N2(Del2, LookNum - DelNum, Sim) < .BFH.LoBndZ(LookNum) Then
                                                            CountBFE += 1
                                                            Crossed(Sim) = 1
                                                        End If
                                                        If N2(Del2, LookNum - DelNum, Sim) < .BFH.LoBndZ(LookNum) Then
                                                            CountBFH += 1
                                                        End If
                                                    ElseIf Looks(0).BFE.Binding = 1 And Looks(0).BFH.Binding = 0 Then
                                                        If N2(Del2, LookNum - DelNum, Sim) > .BFE.HiBndZ(LookNum) Then
                                                            CountBFE += 1
                                                        End If
                                                        If N2(Del2, LookNum - DelNum, Sim) > .BFE.HiBndZ(LookNum) And N2(Del2, LookNum - DelNum, Sim) < .BFH.LoBndZ(LookNum) Then
                                                            CountBFH += 1
                                                            Crossed(Sim) = 1
                                                        End If
                                                    Else
                                                        If N2(Del2, LookNum - DelNum, Sim) > .BFE.HiBndZ(LookNum) Then
                                                            CountBFE += 1
                                                        End If
                                                        If N2(Del2, LookNum - DelNum, Sim) < .BFH.LoBndZ(LookNum) Then
                                                            CountBFH += 1
                                                        End If
                                                    End If
                                                End If
                                            Next Sim
                                        End If
                                        PowerE(LookNum) = CountBE / _simulationCount
                                        PowerFE(LookNum) = CountBFE / _simulationCount
                                        PowerH(LookNum) = CountBH / _simulationCount
                                        PowerFH(LookNum) = CountBFH / _simulationCount
                                    End If
                                    _rowValues(5) = FormatValue(LookNum, DelNum, PowerE(LookNum), _propsActSuffix)
                                    _rowValues(7) = FormatValue(LookNum, DelNum, PowerFE(LookNum), _propsActSuffix)
                                    _rowValues(9) = FormatValue(LookNum, DelNum, PowerH(LookNum), _propsActSuffix)
                                    _rowValues(11) = FormatValue(LookNum, DelNum, PowerFH(LookNum), _propsActSuffix)
                                End If
                            End With
                            ' One AppendValues call writes the eleven-column row. The order of
                            ' arguments must match the heading rows written for designs 5 and 6.
                            AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, _rowValues(9), 0, _rowValues(10), 0, _rowValues(11), 0, _reportState, "", 0)

                        ' Design 7 repeats the design 4 logic line for line: BE with BFE, no
                        ' forced hypothesis, and the same binding rule for BFE.
                        Case 7
                            With Looks(DelNum)
                                If Looks(0).AlternativeHypo = 2 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(LookNum)), _dateText)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(LookNum)), _dateText)
                                    If LookNum > DelNum Then
                                        CountBE = 0
                                        CountBFE = 0
                                        If _columnIndex = 1 Then
                                            For Sim = 1 To _simulationCount
                                                If N2(Del2, LookNum - DelNum, Sim) > .BE.HiBndZ(LookNum) Then
                                                    CountBE += 1
                                                ElseIf N2(Del2, LookNum - DelNum, Sim) < .BFE.LoBndZ(LookNum) Then
                                                    CountBFE += 1
                                                End If
                                            Next Sim
                                        Else
                                            For Sim = 1 To _simulationCount
                                                If Crossed(Sim) = 0 Then
                                                    If N2(Del2, LookNum - DelNum, Sim) > .BE.HiBndZ(LookNum) Then
                                                        CountBE += 1
                                                        Crossed(Sim) = 1
                                                    End If
                                                End If
                                                ' Same BFE binding rule as design 4. Binding 0 folds
                                                ' BFE into the Crossed first-crossing record, and
                                                ' any other value counts all runs beyond the bound
                                                ' with no marking.
                                                If Looks(0).BFE.Binding = 0 Then
                                                    If Crossed(Sim) = 0 Then
                                                        If N2(Del2, LookNum - DelNum, Sim) < .BFE.LoBndZ(LookNum) Then
                                                            CountBFE += 1
                                                            Crossed(Sim) = 1
                                                        End If
                                                    End If
                                                ElseIf N2(Del2, LookNum - DelNum, Sim) < .BFE.LoBndZ(LookNum) Then
                                                    CountBFE += 1
                                                End If
                                            Next Sim
                                        End If
                                        PowerE(LookNum) = CountBE / _simulationCount
                                        PowerFE(LookNum) = CountBFE / _simulationCount
                                    End If
                                    _rowValues(5) = FormatValue(LookNum, DelNum, PowerE(LookNum), _propsActSuffix)
                                    _rowValues(7) = FormatValue(LookNum, DelNum, PowerFE(LookNum), _propsActSuffix)
                                Else
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(LookNum)), _dateText)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(LookNum)), _dateText)
                                    If LookNum > DelNum Then
                                        CountBE = 0
                                        CountBFE = 0
                                        If _columnIndex = 1 Then
                                            For Sim = 1 To _simulationCount
                                                If N2(Del2, LookNum - DelNum, Sim) < .BE.LoBndZ(LookNum) Then
                                                    CountBE += 1
                                                ElseIf N2(Del2, LookNum - DelNum, Sim) > .BFE.HiBndZ(LookNum) Then
                                                    CountBFE += 1
                                                End If
                                            Next Sim
                                        Else
                                            For Sim = 1 To _simulationCount
                                                If Crossed(Sim) = 0 Then
                                                    If N2(Del2, LookNum - DelNum, Sim) < .BE.LoBndZ(LookNum) Then
                                                        CountBE += 1
                                                        Crossed(Sim) = 1
                                                    End If
                                                End If
                                                If Looks(0).BFE.Binding = 0 Then
                                                    If Crossed(Sim) = 0 Then
                                                        If N2(Del2, LookNum - DelNum, Sim) > .BFE.HiBndZ(LookNum) Then
                                                            CountBFE += 1
                                                            Crossed(Sim) = 1
                                                        End If
                                                    End If
                                                ElseIf N2(Del2, LookNum - DelNum, Sim) > .BFE.HiBndZ(LookNum) Then
                                                    CountBFE += 1
                                                End If
                                            Next Sim
                                        End If
                                        PowerE(LookNum) = CountBE / _simulationCount
                                        PowerFE(LookNum) = CountBFE / _simulationCount
                                    End If
                                    _rowValues(5) = FormatValue(LookNum, DelNum, PowerE(LookNum), _propsActSuffix)
                                    _rowValues(7) = FormatValue(LookNum, DelNum, PowerFE(LookNum), _propsActSuffix)
                                End If
                            End With
                            AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _reportState, "", 0)

                        ' Designs 8 and 9 repeat the design 5 and 6 logic line for line. Design 8
                        ' forces AlternativeHypo to 2, as design 5 does.
                        Case 8, 9
                            With Looks(DelNum)
                                If Looks(0).GSDesign = 8 Then
                                    Looks(0).AlternativeHypo = 2
                                End If
                                If Looks(0).AlternativeHypo = 2 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(LookNum)), _dateText)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(LookNum)), _dateText)
                                    _rowValues(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(LookNum)), _dateText)
                                    _rowValues(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(LookNum)), _dateText)
                                    If LookNum > DelNum Then
                                        CountBE = 0
                                        CountBFE = 0
                                        CountBH = 0
                                        CountBFH = 0
                                        If _columnIndex = 1 Then
                                            For Sim = 1 To _simulationCount
                                                If N2(Del2, LookNum - DelNum, Sim) > .BE.HiBndZ(LookNum) Then
                                                    CountBE += 1
                                                ElseIf N2(Del2, LookNum - DelNum, Sim) < .BFE.LoBndZ(LookNum) Then
                                                    CountBFE += 1
                                                End If
                                                If N2(Del2, LookNum - DelNum, Sim) < .BH.LoBndZ(LookNum) Then
                                                    CountBH += 1
                                                ElseIf N2(Del2, LookNum - DelNum, Sim) > .BFH.HiBndZ(LookNum) Then
                                                    CountBFH += 1
                                                End If
                                            Next Sim
                                        Else
                                            ' Sequential checks again run BE, then BH, then the
                                            ' BFE/BFH binding combinations, all on the one Crossed
                                            ' array. Moving a check changes which count a run can
                                            ' reach.
                                            For Sim = 1 To _simulationCount
                                                If Crossed(Sim) = 0 Then
                                                    If N2(Del2, LookNum - DelNum, Sim) > .BE.HiBndZ(LookNum) Then
                                                        CountBE += 1
                                                        Crossed(Sim) = 1
                                                    End If
                                                End If
                                                If Crossed(Sim) = 0 Then
                                                    If N2(Del2, LookNum - DelNum, Sim) < .BH.LoBndZ(LookNum) Then
                                                        CountBH += 1
                                                        Crossed(Sim) = 1
                                                    End If
                                                End If
                                                If Crossed(Sim) = 0 Then
                                                    ' Both bindings 0 need the statistic beyond both
                                                    ' futility bounds at once before either count rises
                                                    ' and the run is marked.
                                                    If Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 0 Then
                                                        If N2(Del2, LookNum - DelNum, Sim) < .BFE.LoBndZ(LookNum) And N2(Del2, LookNum - DelNum, Sim) > .BFH.HiBndZ(LookNum) Then
                                                            CountBFE += 1
                                                            CountBFH += 1
                                                            Crossed(Sim) = 1
                                                        End If
                                                    ElseIf Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 1 Then
                                                        If N2(Del2, LookNum - DelNum, Sim) < .BFE.LoBndZ(LookNum) And N2(Del2, LookNum - DelNum, Sim) > .BFH.HiBndZ(LookNum) Then
                                                            CountBFE += 1
                                                            Crossed(Sim) = 1
                                                        End If
                                                        If N2(Del2, LookNum - DelNum, Sim) > .BFH.HiBndZ(LookNum) Then
                                                            CountBFH += 1
                                                        End If
                                                    ElseIf Looks(0).BFE.Binding = 1 And Looks(0).BFH.Binding = 0 Then
                                                        If N2(Del2, LookNum - DelNum, Sim) < .BFE.LoBndZ(LookNum) Then
                                                            CountBFE += 1
                                                        End If
                                                        If N2(Del2, LookNum - DelNum, Sim) < .BFE.LoBndZ(LookNum) And N2(Del2, LookNum - DelNum, Sim) > .BFH.HiBndZ(LookNum) Then
                                                            CountBFH += 1
                                                            Crossed(Sim) = 1
                                                        End If
                                                    Else
                                                        If N2(Del2, LookNum - DelNum, Sim) < .BFE.LoBndZ(LookNum) Then
                                                            CountBFE += 1
                                                        End If
                                                        If N2(Del2, LookNum - DelNum, Sim) > .BFH.HiBndZ(LookNum) Then
                                                            CountBFH += 1
                                                        End If
                                                    End If
                                                End If
                                            Next Sim
                                        End If
                                        PowerE(LookNum) = CountBE / _simulationCount
                                        PowerFE(LookNum) = CountBFE / _simulationCount
                                        PowerH(LookNum) = CountBH / _simulationCount
                                        PowerFH(LookNum) = CountBFH / _simulationCount
                                    End If
                                    _rowValues(5) = FormatValue(LookNum, DelNum, PowerE(LookNum), _propsActSuffix)
                                    _rowValues(7) = FormatValue(LookNum, DelNum, PowerFE(LookNum), _propsActSuffix)
                                    _rowValues(9) = FormatValue(LookNum, DelNum, PowerH(LookNum), _propsActSuffix)
                                    _rowValues(11) = FormatValue(LookNum, DelNum, PowerFH(LookNum), _propsActSuffix)
                                Else
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(LookNum)), _dateText)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(LookNum)), _dateText)
                                    _rowValues(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(LookNum)), _dateText)
                                    _rowValues(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(LookNum)), _dateText)
                                    If LookNum > DelNum Then
                                        CountBE = 0
                                        CountBFE = 0
                                        CountBH = 0
                                        CountBFH = 0
                                        If _columnIndex = 1 Then
                                            For Sim = 1 To _simulationCount
                                                If N2(Del2, LookNum - DelNum, Sim) < .BE.LoBndZ(LookNum) Then
                                                    CountBE += 1
                                                ElseIf N2(Del2, LookNum - DelNum, Sim) > .BFE.HiBndZ(LookNum) Then
                                                    CountBFE += 1
                                                End If
                                                If N2(Del2, LookNum - DelNum, Sim) > .BH.HiBndZ(LookNum) Then
                                                    CountBH += 1
                                                ElseIf N2(Del2, LookNum - DelNum, Sim) < .BFH.LoBndZ(LookNum) Then
                                                    CountBFH += 1
                                                End If
                                            Next Sim
                                        Else
                                            ' Mirror of the sequential block above for the other
                                            ' hypothesis side, with all comparison directions
                                            ' reversed.
                                            For Sim = 1 To _simulationCount
                                                If Crossed(Sim) = 0 Then
                                                    If N2(Del2, LookNum - DelNum, Sim) < .BE.LoBndZ(LookNum) Then
                                                        CountBE += 1
                                                        Crossed(Sim) = 1
                                                    End If
                                                End If
                                                If Crossed(Sim) = 0 Then
                                                    If N2(Del2, LookNum - DelNum, Sim) > .BH.HiBndZ(LookNum) Then
                                                        CountBH += 1
                                                        Crossed(Sim) = 1
                                                    End If
                                                End If
                                                If Crossed(Sim) = 0 Then
                                                    If Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 0 Then
                                                        If N2(Del2, LookNum - DelNum, Sim) > .BFE.HiBndZ(LookNum) And N2(Del2, LookNum - DelNum, Sim) < .BFH.LoBndZ(LookNum) Then
                                                            CountBFE += 1
                                                            CountBFH += 1
                                                            Crossed(Sim) = 1
                                                        End If
                                                    ElseIf Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 1 Then
                                                        If N2(Del2, LookNum - DelNum, Sim) > .BFE.HiBndZ(LookNum) And N2(Del2, LookNum - DelNum, Sim) < .BFH.LoBndZ(LookNum) Then
                                                            CountBFE += 1
                                                            Crossed(Sim) = 1
                                                        End If
                                                        If N2(Del2, LookNum - DelNum, Sim) < .BFH.LoBndZ(LookNum) Then
                                                            CountBFH += 1
                                                        End If
                                                    ElseIf Looks(0).BFE.Binding = 1 And Looks(0).BFH.Binding = 0 Then
                                                        If N2(Del2, LookNum - DelNum, Sim) > .BFE.HiBndZ(LookNum) Then
                                                            CountBFE += 1
                                                        End If
                                                        If N2(Del2, LookNum - DelNum, Sim) > .BFE.HiBndZ(LookNum) And N2(Del2, LookNum - DelNum, Sim) < .BFH.LoBndZ(LookNum) Then
                                                            CountBFH += 1
                                                            Crossed(Sim) = 1
                                                        End If
                                                    Else
                                                        If N2(Del2, LookNum - DelNum, Sim) > .BFE.HiBndZ(LookNum) Then
                                                            CountBFE += 1
                                                        End If
                                                        If N2(Del2, LookNum - DelNum, Sim) < .BFH.LoBndZ(LookNum) Then
                                                            CountBFH += 1
                                                        End If
                                                    End If
                                                End If
                                            Next Sim
                                        End If
                                        PowerE(LookNum) = CountBE / _simulationCount
                                        PowerFE(LookNum) = CountBFE / _simulationCount
                                        PowerH(LookNum) = CountBH / _simulationCount
                                        PowerFH(LookNum) = CountBFH / _simulationCount
                                    End If
                                    _rowValues(5) = FormatValue(LookNum, DelNum, PowerE(LookNum), _propsActSuffix)
                                    _rowValues(7) = FormatValue(LookNum, DelNum, PowerFE(LookNum), _propsActSuffix)
                                    _rowValues(9) = FormatValue(LookNum, DelNum, PowerH(LookNum), _propsActSuffix)
                                    _rowValues(11) = FormatValue(LookNum, DelNum, PowerFH(LookNum), _propsActSuffix)
                                End If
                            End With
                            ' The eleven-column row for designs 8 and 9, laid out like the one for
                            ' designs 5 and 6.
                            AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, _rowValues(9), 0, _rowValues(10), 0, _rowValues(11), 0, _reportState, "", 0)
                    End Select

                Next LookNum

                ' Within this branch DelNum is below NumLooks, so the first footer is the one
                ' written after this table.
                If DelNum < NumLooks Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1125073), 0, _reportState, 0)
                ElseIf DelNum = NumLooks And NumLooks = InterimStageCount Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1125261), 0, _reportState, 0)
                End If

                ' Lays out the finished first table as one block. The same argument set is used
                ' for every table in this method, so all tables share one layout.
                AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0!, _
                    0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, _
                    0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

                ' Resetting both values makes the second table print its own header on its first
                ' look and count its own rows. After the loop, RowCount holds NumLooks, the value
                ' the caller receives.
                HeaderDone = 0
                RowCount = 0

                ' Second table: one row per look with counts, Z for past looks, event counts or
                ' averaged PB values, and look times.
                For LookNum2 = 1 To NumLooks

                    If RowCount = 0 Or HeaderDone = 0 Then
                        HeaderDone = 1

                        ' The header repeats run count, seed and the scenario means, chosen by the
                        ' same Del2 = 2 rule as the first table. The failure summary and design
                        ' notes are not repeated.
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1132646) & ListSamples.FormatNumberValue(Looks(DelNum).Del(Del2).Delta, StringTable.ReadString(181898)), 0, _reportState)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, ListSamples.FormatNumberValue(_simulationCount, "0"), 0, _reportState, 3)
                        AutoReportModule.AppendFormattedNumber(TextBuilder.FormatSeed(_randomSeed, _seedWasGenerated, StringTable.ReadString(532631)), 0, _reportState, 3)

                        If Del2 = 2 Then
                            If DelNum > 0 Then
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815770), 0, ListSamples.FormatNumberValue(Looks(DelNum).M1.Mean, StringTable.ReadString(181898)), 0, _reportState, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815775), 0, ListSamples.FormatNumberValue(Looks(DelNum).M2.Mean, StringTable.ReadString(181898)), 0, _reportState, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, ListSamples.FormatNumberValue(Looks(DelNum).Del(Del2).Delta, StringTable.ReadString(181898)), 0, _reportState, 3)
                            Else
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815770), 0, Looks(0).Del(Del2).M1, 0, _reportState, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815775), 0, Looks(0).Del(Del2).M2, 0, _reportState, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, Looks(0).Del(Del2).Delta, 0, _reportState, 3)
                            End If
                        Else
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815770), 0, Looks(0).Del(Del2).M1, 0, _reportState, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815775), 0, Looks(0).Del(Del2).M2, 0, _reportState, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, Looks(0).Del(Del2).Delta, 0, _reportState, 3)
                        End If

                        ' Three heading rows match the five cells written per row below: look,
                        ' count, Z, events, time.
                        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1132691), 0, "", 0, _reportState)
                        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(568670), 0, "", 0, _reportState)
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(435369), 0, StringTable.ReadString(193483), 0, _reportState)
                    End If

                    RowCount += 1

                    If DelNum = NumLooks And LookNum2 = NumLooks And NumLooks = InterimStageCount Then
                        LastMark = StringTable.ReadString(195739)
                    Else
                        LastMark = ""
                    End If

                    _rowValues = New Object(20) {}

                    With Looks(DelNum)
                        ' Future looks get two different marker strings: Prefix1 on the count and
                        ' time columns, Prefix2 on the event column.
                        If LookNum2 > DelNum Then
                            Prefix1 = StringTable.ReadString(195739)
                            Prefix2 = StringTable.ReadString(976413)
                        Else
                            Prefix1 = ""
                            Prefix2 = ""
                        End If
                        _rowValues(0) = LookNum2.ToString()
                        ' Past looks show observed counts and event counts with a fixed format
                        ' string. Future looks show the planned count with _n1Suffix and, in the
                        ' event column, PB's averaged value.
                        If LookNum2 <= DelNum Then
                            _rowValues(1) = Prefix1 & ListSamples.FormatNumberValue(.N1(LookNum2), StringTable.ReadString(560651))
                            If .Z <> -1.7E+308 Then
                                _rowValues(3) = ListSamples.FormatNumberValue(Looks(LookNum2).Z, _errorMessage)
                            End If
                            _rowValues(4) = Prefix2 & ListSamples.FormatNumberValue(.EventCount1(LookNum2), StringTable.ReadString(560651))
                        Else
                            _rowValues(1) = Prefix1 & ListSamples.FormatNumberValue(.N1(LookNum2), _n1Suffix)
                            _rowValues(3) = ""
                            ' PB(Del2, LookNum2 - DelNum) is the average for offset LookNum2 -
                            ' DelNum. Example: DelNum 1 and LookNum2 3 read offset 2, the value
                            ' built from the statistic calls at look 3.
                            _rowValues(4) = Prefix2 & ListSamples.FormatNumberValue(PB(Del2, LookNum2 - DelNum), StringTable.ReadString(1132728))
                        End If
                        ' Look times are shown for every look, with the future-look prefix applied
                        ' when LookNum2 is after DelNum.
                        _rowValues(6) = Prefix1 & ListSamples.FormatNumberValue(.TimeVal(LookNum2), _n1Suffix)
                    End With

                    ' Only slots 0, 1, 3, 4 and 6 are passed, matching the five heading columns.
                    ' Slots 2 and 5 stay unused.
                    AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(6), 0, _reportState, "", 0)

                Next LookNum2

                ' Two footer lines follow the second table when looks remain after DelNum, which
                ' always holds inside this branch.
                If DelNum < NumLooks Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1132755), 0, _reportState, 0)
                    AutoReportModule.AddFooterText(StringTable.ReadString(1132945), 0, _reportState, 0)
                ElseIf DelNum = NumLooks And NumLooks = InterimStageCount Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1132988), 0, _reportState, 0)
                End If

                ' Same block layout as the first table, so the pair of tables per scenario is
                ' formatted identically.
                AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0!, _
                    0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, _
                    0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

            Next Del2

        Else

            ' Branch for DelNum at or beyond NumLooks. Nothing is simulated, and only a header
            ' block and note per enabled scenario are written.
            VarNum2 = 0
            ' The same scenario-skip rule as the simulated branch, so both branches report the
            ' same set of scenarios.
            For Del3 = 1 To Looks(0).NumDels

                If Del3 = 1 And Looks(0).DelDesignFlag = 0 Then
                    Continue For
                End If

                If Del3 = 2 And Looks(0).DelDataFlag = 0 Then
                    Continue For
                End If

                ' Both values are reset just before the test, so the header is always written,
                ' once per scenario. RowCount then becomes 1.
                HeaderDone2 = 0
                RowCount = 0

                If RowCount = 0 Or HeaderDone2 = 0 Then
                    HeaderDone2 = 1

                    ' Scenario 2 takes its delta from the final look's observed means, M1.Mean -
                    ' M2.Mean. Other scenarios use Looks(DelNum).Del(Del3).Delta.
                    If Del3 = 2 Then
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & CStr(Looks(NumLooks).M1.Mean - Looks(NumLooks).M2.Mean), 0, _reportState)
                    Else
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & CStr(Looks(DelNum).Del(Del3).Delta), 0, _reportState)
                    End If

                    ' The run-count line carries a fixed table string here in place of
                    ' _simulationCount, since no runs were made in this branch.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, StringTable.ReadString(167297), 0, _reportState, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, Looks(0).AltHypoStr, 0, _reportState, 3)

                    ' Scenario 2 reports the final look's observed means and their difference,
                    ' matching the title. Other scenarios report the stored scenario values from
                    ' Looks(0).
                    If Del3 = 2 Then
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815770), 0, Looks(NumLooks).M1.Mean, 0, _reportState, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815775), 0, Looks(NumLooks).M2.Mean, 0, _reportState, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, Looks(NumLooks).M1.Mean - Looks(NumLooks).M2.Mean, 0, _reportState, 3)
                    Else
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815770), 0, Looks(0).Del(Del3).M1, 0, _reportState, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815775), 0, Looks(0).Del(Del3).M2, 0, _reportState, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, Looks(0).Del(Del3).Delta, 0, _reportState, 3)
                    End If
                End If

                RowCount += 1

                ' A blank line then a closing note end the block. The note uses the same string as
                ' the first-table footer for a final stage.
                AutoReportModule.AppendFormattedNumber("", 0, _reportState, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125261), 0, _reportState, 3)

                ' Same block layout as the simulated tables, applied once per scenario header
                ' block.
                AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0!, _
                    0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, _
                    0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

            Next Del3

        End If

    End Sub

End Class
End Namespace
