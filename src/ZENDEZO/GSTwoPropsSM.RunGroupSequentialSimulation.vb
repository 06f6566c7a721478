' Estimates, from interim look d of a two-group design, how often the rest of the trial would
' cross each stopping bound, and writes the result as a report table. A first pass covers every
' enabled delta scenario and simulation. It builds full samples by keeping the observed values of
' look d and drawing the rest, then stores one test statistic per remaining look in p1Hat. A
' second pass reads p1Hat look by look, counts crossings of the BE, BH, BFE and BFH bounds held in
' _looks(d), and appends headers, rows and a footer to the shared Report. The first pass must fill
' p1Hat before the second reads it, and both passes skip the same scenarios.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPropsSM
    ''' <summary>
    ''' Writes the report for look d. When looks remain (d &lt; StageCount), it first simulates
    ''' SimulationCount trials per reported delta, keeping the observed values and drawing the rest. It
    ''' then writes one row per look with the bounds and the share of simulations crossing each one.
    ''' When d &gt;= StageCount nothing is simulated and only the settings and a closing line are
    ''' written. rowCount ends at the number of rows written for the last reported delta; if every
    ''' delta is skipped, the caller's value is kept.
    ''' </summary>
    Private Sub RunGroupSequentialSimulation(d As Integer, ByRef rowCount As Integer)
        ' Per-simulation markers, set to 1 once a simulation has been counted at a bound that
        ' stops it. flg serves most bounds, and UsedFlg serves only the BH bound of designs 2 and
        ' 3. Both are allocated only when LabelOffset is 0, the setting whose counting branches
        ' read them.
        Dim flg(), UsedFlg() As Integer
        ' Filled completely by the simulation pass and only read by the reporting pass. The second
        ' index is a look offset past d, not a look number.
        Dim p1Hat(,,) As Double
        ' Per-look shares of simulations crossing BE, BH, BFE and BFH, indexed by look k. Only
        ' looks after d are ever assigned, so earlier entries keep the 0 they get from ReDim.
        Dim sig(), sigH(), LoFE(), HiFE() As Double
        ' n1 and n2 are the final planned totals, NN1 and NN2 the observed counts at look d, and
        ' n1Sub and n2Sub the planned sizes at each remaining look.
        Dim n1, n2, NN1, NN2, n1Sub, n2Sub As Integer
        Dim m3, m5, m7, m8, N3, N4, i1, k, isim As Integer
        ' Crossing counters for the current look. Each is reset before the simulations are
        ' scanned, so every share covers one look only.
        Dim cntE, cntH, cntFE, cntFH As Integer
        ' Together with rowCount, makes the header block appear once per delta scenario, before
        ' that scenario's first row.
        Dim closedel1 As Integer
        Dim prefix As String
        Dim q As Double
        ' Simulation runs only when at least one look remains after d. At or past StageCount there
        ' is nothing left to draw, and the Else branch further down writes a short summary
        ' instead.
        If d < StageCount Then
            ' Sample sizes of both groups at the last look
            n1 = SpecialFunctions.RoundCount(_looks(d).N1(StageCount))
            ' The simulated arrays are sized to these final totals, so each simulation covers the
            ' whole planned trial, not just the next look.
            n2 = SpecialFunctions.RoundCount(_looks(d).N2(StageCount))
            ' Number of observed values in each group
            NN1 = CInt(_looks(d).M1.N)
            ' Observed counts at look d. The draws below start right after these, so a simulation
            ' keeps exactly NN1 and NN2 real values.
            NN2 = CInt(_looks(d).M2.N)
            ' Copies taken once, outside all loops, so each simulation reads local arrays. Both
            ' arrays are 1-based and slot 0 stays unused.
            Dim M00(NN1), M01(NN2) As Double
            For m3 = 1 To NN1
                M00(m3) = _looks(d).X1(m3)
            Next m3
            For m5 = 1 To NN2
                M01(m5) = _looks(d).X2(m5)
            Next m5
            ' The indexes are delta scenario, look offset past d (1 to StageCount - d) and
            ' simulation (1 to SimulationCount). Index 0 of each dimension stays unused.
            ReDim p1Hat(_looks(0).NumDels, StageCount - d, SimulationCount)
            ' Scenario 1 is skipped when DelDesignFlag is 0, and scenario 2 when DelDataFlag is 0.
            ' Any scenario from 3 up always runs. The reporting pass applies the same two tests,
            ' so it reads only p1Hat rows filled here.
            For N3 = 1 To _looks(0).NumDels
                If N3 = 1 And _looks(0).DelDesignFlag = 0 Then
                    Continue For
                End If
                If N3 = 2 And _looks(0).DelDataFlag = 0 Then
                    Continue For
                End If
                For N4 = 1 To SimulationCount
                    ' Progress is posted to the notes box every 1000th simulation. Example:
                    ' SimulationCount 2500 gives lines at 1000 and 2000 only, and a count below
                    ' 1000 posts nothing.
                    If N4 Mod 1000 = 0 Then
                        StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(1124510) & N4.ToString() & StringTable.ReadString(49839) & SimulationCount.ToString() & StringTable.ReadString(37224))
                    End If
                    ' Simulate Data
                    Dim X0(n1), Y0(n2) As Double
                    ' X0 and Y0 are allocated fresh for every simulation. The first NN1 slots
                    ' always hold the observed data, so the observed count must not exceed n1, or
                    ' this copy runs past X0's upper bound.
                    For m7 = 1 To NN1
                        X0(m7) = M00(m7)    ' Keep the observed values
                    Next m7
                    ' Simulate group 1
                    For m7 = NN1 + 1 To n1
                        ' The draw rate depends on the scenario. Scenario 2 after the first look
                        ' uses look d's observed group mean. At d = 0, where no mean has been
                        ' observed, it falls back to Del(2).M1. Every other scenario uses the
                        ' design value Del(N3).M1. Example: d = 2, N3 = 2, observed mean 0.35, so
                        ' every drawn value uses 0.35.
                        If N3 = 2 Then
                            If d > 0 Then
                                ' When NN1 already equals n1, the enclosing loop runs zero times
                                ' and the sample is purely observed.
                                X0(m7) = CDbl(PlotFrameLayout.SampleBinaryOutcome(_looks(d).M1.Mean))
                            Else
                                X0(m7) = CDbl(PlotFrameLayout.SampleBinaryOutcome(_looks(0).Del(N3).M1))
                            End If
                        Else
                            X0(m7) = CDbl(PlotFrameLayout.SampleBinaryOutcome(_looks(0).Del(N3).M1))
                        End If
                    Next m7
                    For m8 = 1 To NN2
                        Y0(m8) = M01(m8)    ' Keep the observed values
                    Next m8
                    ' Simulate group 2
                    For m8 = NN2 + 1 To n2
                        ' Group 2 follows the same rule as group 1, using M2.Mean or Del(N3).M2.
                        If N3 = 2 Then
                            If d > 0 Then
                                Y0(m8) = CDbl(PlotFrameLayout.SampleBinaryOutcome(_looks(d).M2.Mean))
                            Else
                                Y0(m8) = CDbl(PlotFrameLayout.SampleBinaryOutcome(_looks(0).Del(N3).M2))
                            End If
                        Else
                            Y0(m8) = CDbl(PlotFrameLayout.SampleBinaryOutcome(_looks(0).Del(N3).M2))
                        End If
                    Next m8
                    ' Loop through remaining sample sizes for resimulated data
                    For i1 = 1 To StageCount - d
                        ' Sizes come from look d's plan at look d + i1 and are rounded the same
                        ' way as n1 and n2.
                        n1Sub = SpecialFunctions.RoundCount(_looks(d).N1(d + i1))
                        n2Sub = SpecialFunctions.RoundCount(_looks(d).N2(d + i1))
                        ' Test resimulated data
                        q = CDbl(PlotFrameLayout.ComputeAdjustedZReversed(_meanType.VarEstType, _meanType.CCType, _meanType.ZeroMethod, _meanType.ZeroValue, n1Sub, n2Sub, X0, Y0, _meanType.AltHypoBasic, _looks(0).AlternativeHypo, _looks(0).SM))
                        ' All looks of one simulation use the same X0 and Y0, so the statistics at
                        ' successive looks come from a single simulated path rather than
                        ' independent draws.
                        p1Hat(N3, i1, N4) = q
                    Next i1
                Next N4
            Next N3
        End If
        ' The reporting pass sits in its own block after the simulation pass, so every p1Hat entry
        ' it reads has already been written.
        If d < StageCount Then
            _looks(d).BE.LoSpentCum(0) = 0
            SpecialFunctions.CountCombinations(d, StageCount - 1)
            ' One table is written per delta scenario, each with its own header, rows, footer and
            ' layout.
            For N3 = 1 To _looks(0).NumDels
                If N3 = 1 And _looks(0).DelDesignFlag = 0 Then
                    Continue For
                End If
                If N3 = 2 And _looks(0).DelDataFlag = 0 Then
                    Continue For
                End If
                ' Resetting both values forces the header for this scenario. rowCount restarts at
                ' 0 here, which is why the caller ends up with the row count of the last scenario
                ' written.
                closedel1 = 0
                rowCount = 0
                ' The flags are reallocated per scenario, so simulations stopped under one delta
                ' start unstopped under the next. With LabelOffset 1 the old arrays are kept, but
                ' those branches never read them.
                If LabelOffset = 0 Then
                    ReDim flg(SimulationCount), UsedFlg(SimulationCount)
                End If
                ' Zeroed per scenario, so shares from the previous delta never show up in this
                ' table.
                ReDim sig(StageCount), sigH(StageCount), LoFE(StageCount), HiFE(StageCount)
                ' Rows cover every look from 1 to StageCount, including looks already passed. Only
                ' looks after d get simulated shares.
                For k = 1 To StageCount
                    ' Both values are set during the first pass through this loop, so the header
                    ' is written only for k = 1.
                    If rowCount = 0 Or closedel1 = 0 Then
                        closedel1 = 1
                        ' The title carries the scenario's delta from look d, formatted with the
                        ' shared number format.
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(d).Del(N3).Delta, StringTable.ReadString(181898)), 0, Report)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, ListSamples.FormatNumberValue(SimulationCount, CStr(0)), 0, Report, 3)
                        ' The seed line shows the seed and whether it was generated. It goes right
                        ' after the simulation count.
                        AutoReportModule.AppendFormattedNumber(TextBuilder.FormatSeed(RandomSeed, SeedWasGenerated, StringTable.ReadString(532631)), 0, Report, 3)
                        ' Binding rules and design notes come from look 0, which holds the design
                        ' settings used throughout.
                        PlotFrameLayout.AddBindingRules(_looks(0), Report)
                        PlotFrameLayout.WriteDesignNotes(LabelOffset, _looks(0), Report)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Report, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, _looks(0).SM, 0, Report, 3)
                        ' These branches mirror the draw rates of the simulation pass. Scenario 2
                        ' after the first look reports look d's observed means, which are the
                        ' rates its draws used. At d = 0 and for other scenarios, the design
                        ' values are shown.
                        If N3 = 2 Then
                            If d > 0 Then
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(250784), 0, ListSamples.FormatNumberValue(_looks(d).M1.Mean, StringTable.ReadString(181898)), 0, Report, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(250791), 0, ListSamples.FormatNumberValue(_looks(d).M2.Mean, StringTable.ReadString(181898)), 0, Report, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, ListSamples.FormatNumberValue(_looks(d).Del(N3).Delta, StringTable.ReadString(181898)), 0, Report, 3)
                            Else
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(250784), 0, _looks(0).Del(N3).M1, 0, Report, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(250791), 0, _looks(0).Del(N3).M2, 0, Report, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(N3).Delta, 0, Report, 3)
                            End If
                        Else
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(250784), 0, _looks(0).Del(N3).M1, 0, Report, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(250791), 0, _looks(0).Del(N3).M2, 0, Report, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(N3).Delta, 0, Report, 3)
                        End If
                        ' The header columns chosen here must line up with the cells each design's
                        ' row writes below. Design 1 has six cells, designs 2, 3, 4 and 7 have
                        ' eight, and designs 5, 6, 8 and 9 have twelve.
                        Select Case _looks(0).GSDesign
                            Case 1
                                ' Design 1 has one bound, so the header has one pair of bound and
                                ' share columns after look, sizes and statistic.
                                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(905604), 0, Report)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Report)
                            Case 2, 3
                                ' Design 2 forces AlternativeHypo to 2 in _looks(0) itself. The
                                ' change outlives this method and affects every later reader,
                                ' including later calls that pass it to the statistic.
                                If _looks(0).GSDesign = 2 Then
                                    _looks(0).AlternativeHypo = 2 ' TWO SIDED DESIGN
                                End If
                                ' Designs 2 and 3 add a second bound, so each header row gets two
                                ' more cells.
                                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124648), 0, "", 0, StringTable.ReadString(1124685), 0, Report)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Report)
                            Case 4
                                ' Designs 4 and 7 share this header. Their second bound is BFE,
                                ' not BH.
                                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, Report)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Report)
                            Case 5, 6
                                ' Design 5 forces the two-sided setting before the label order is
                                ' chosen, so for design 5 the Else branch below never runs.
                                If _looks(0).GSDesign = 5 Then
                                    _looks(0).AlternativeHypo = 2 ' TWO SIDED DESIGN
                                End If
                                ' With four bounds the header gains a group row above the usual
                                ' two. Its two group labels trade places between the two-sided and
                                ' one-sided layouts, matching the bound order the rows use.
                                If _looks(0).AlternativeHypo = 2 Then ' TWO SIDED DESIGN
                                    AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, Report)
                                Else
                                    AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, Report)
                                End If
                                ' Second header row: one label per bound over its bound and share
                                ' columns, with empty cells where no label is needed.
                                AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, Report)
                                ' Third header row: four identical bound and share label pairs,
                                ' one for each of the four bounds.
                                AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, Report)
                            Case 7
                                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, Report)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Report)
                            Case 8, 9
                                ' Designs 8 and 9 repeat the headers of 5 and 6, and design 8
                                ' forces the two-sided setting in the same way.
                                If _looks(0).GSDesign = 8 Then
                                    _looks(0).AlternativeHypo = 2 ' TWO SIDED DESIGN
                                End If
                                If _looks(0).AlternativeHypo = 2 Then ' TWO SIDED DESIGN
                                    AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, Report)
                                Else
                                    AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, Report)
                                End If
                                AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, Report)
                                AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, Report)
                        End Select
                    End If
                    ' rowCount counts the rows of the current scenario. It equals k once the row
                    ' is written.
                    rowCount += 1
                    ' A fresh 21-slot array per row means no cell value from the previous look
                    ' carries over. Cells a design does not fill stay Nothing.
                    RowValues = New Object(20) {}
                    With _looks(d)
                        ' Sizes of looks after d get a prefix that sets planned sizes apart from
                        ' those of looks already reached.
                        If k > d Then
                            prefix = StringTable.ReadString(195739)
                        Else
                            prefix = ""
                        End If
                        RowValues(0) = k.ToString()
                        RowValues(1) = prefix & ListSamples.FormatNumberValue(.N1(k), _meanFormat)
                        RowValues(2) = prefix & ListSamples.FormatNumberValue(.N2(k), _meanFormat)
                        ' For looks up to d, the observed statistic is shown. The test reads look
                        ' d's Z, through the With block, against the -1.7E+308 sentinel, while the
                        ' number shown is look k's own Z. If the test fails, the cell stays
                        ' Nothing.
                        If k <= d Then
                            If .Z <> -1.7E+308 Then
                                RowValues(3) = ListSamples.FormatNumberValue(_looks(k).Z, LegendText)
                            End If
                        Else
                            ' Looks after d have no observed statistic, so the cell is an explicit
                            ' empty string.
                            RowValues(3) = ""
                        End If
                    End With
                    ' Fills the bound and share cells and writes the row. Every design counts a
                    ' simulation crossing at look k only for k after d, and divides by
                    ' SimulationCount.
                    Select Case _looks(0).GSDesign
                        Case 1
                            With _looks(d)
                                ' For design 1, the two-sided setting uses BE's upper bound and
                                ' counts statistics above it. Otherwise the lower bound is used
                                ' and statistics below it are counted.
                                If _looks(0).AlternativeHypo = 2 Then
                                    RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(k)), ConclusionText)
                                    ' Only looks after d have simulated statistics, stored at
                                    ' offset k - d. Rows for earlier looks keep sig(k) at 0.
                                    If k > d Then
                                        cntE = 0
                                        ' With LabelOffset 1, each look is counted on its own. A
                                        ' simulation above the bound at looks 3 and 4 adds to both
                                        ' sig(3) and sig(4).
                                        If LabelOffset = 1 Then
                                            For isim = 1 To SimulationCount
                                                If p1Hat(N3, k - d, isim) > .BE.HiBndZ(k) Then
                                                    cntE += 1
                                                End If
                                            Next isim
                                        Else
                                            ' Otherwise only the first crossing counts. Once flg
                                            ' is set, the simulation is treated as stopped and is
                                            ' skipped at later looks. Example: a simulation
                                            ' crossing at looks 3 and 4 adds to sig(3) only.
                                            For isim = 1 To SimulationCount
                                                If flg(isim) = 0 Then
                                                    If p1Hat(N3, k - d, isim) > .BE.HiBndZ(k) Then
                                                        cntE += 1
                                                        flg(isim) = 1
                                                    End If
                                                End If
                                            Next isim
                                        End If
                                        ' The denominator is always SimulationCount, not the number of
                                        ' simulations still running. Example: with 10000
                                        ' simulations, 400 stopped earlier and 250 first crossing
                                        ' at look 3, sig(3) = 250 / 10000 = 0.025.
                                        sig(k) = cntE / SimulationCount
                                    End If
                                Else
                                    ' One-sided mirror of the branch above: the lower bound, with
                                    ' crossings counted when the statistic falls below it.
                                    RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(k)), ConclusionText)
                                    If k > d Then
                                        cntE = 0
                                        If LabelOffset = 1 Then
                                            For isim = 1 To SimulationCount
                                                If p1Hat(N3, k - d, isim) < .BE.LoBndZ(k) Then
                                                    cntE += 1
                                                End If
                                            Next isim
                                        Else
                                            For isim = 1 To SimulationCount
                                                If flg(isim) = 0 Then
                                                    If p1Hat(N3, k - d, isim) < .BE.LoBndZ(k) Then
                                                        cntE += 1
                                                        flg(isim) = 1
                                                    End If
                                                End If
                                            Next isim
                                        End If
                                        ' Same denominator rule as the two-sided branch, so
                                        ' stopped simulations still count in the divisor.
                                        sig(k) = cntE / SimulationCount
                                    End If
                                End If
                            End With
                            ' FormatCell also receives k and d, along with the share and the
                            ' proportion format.
                            RowValues(5) = FormatCell(k, d, sig(k), _propsFormat)
                            ' Six cells: look, two sizes, statistic, bound and share.
                            AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, Report, "", 0)
                        Case 2, 3
                            With _looks(d)
                                ' Repeated here because this switch runs once per look, after the
                                ' header switch has already made the same assignment.
                                If _looks(0).GSDesign = 2 Then
                                    _looks(0).AlternativeHypo = 2 ' TWO SIDED DESIGN
                                End If
                                ' Two-sided designs 2 and 3 pair BE's upper bound with BH's lower
                                ' bound. BE crossings are statistics above, BH crossings
                                ' statistics below.
                                If _looks(0).AlternativeHypo = 2 Then
                                    RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(k)), ConclusionText)
                                    RowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(k)), ConclusionText)
                                    If k > d Then
                                        cntE = 0
                                        cntH = 0
                                        ' With LabelOffset 1, the ElseIf means a statistic counted
                                        ' for BE is not checked against BH at the same look. Each
                                        ' look is still counted independently of the others.
                                        If LabelOffset = 1 Then
                                            For isim = 1 To SimulationCount
                                                If p1Hat(N3, k - d, isim) > .BE.HiBndZ(k) Then
                                                    cntE += 1
                                                ElseIf p1Hat(N3, k - d, isim) < .BH.LoBndZ(k) Then
                                                    cntH += 1
                                                End If
                                            Next isim
                                        Else
                                            ' Each bound has its own flag. A simulation can
                                            ' therefore count once for BE and once for BH over the
                                            ' looks. Example: above BE at look 3 and below BH at
                                            ' look 4 adds to sig(3) and sigH(4). A second BE
                                            ' crossing at look 5 adds nothing.
                                            For isim = 1 To SimulationCount
                                                If flg(isim) = 0 Then
                                                    If p1Hat(N3, k - d, isim) > .BE.HiBndZ(k) Then
                                                        cntE += 1
                                                        flg(isim) = 1
                                                    End If
                                                End If
                                                If UsedFlg(isim) = 0 Then
                                                    If p1Hat(N3, k - d, isim) < .BH.LoBndZ(k) Then
                                                        cntH += 1
                                                        UsedFlg(isim) = 1
                                                    End If
                                                End If
                                            Next isim
                                        End If
                                        ' Both shares use SimulationCount as the denominator, so
                                        ' the BE and BH shares of one look need not sum to the
                                        ' share of simulations stopped there.
                                        sig(k) = cntE / SimulationCount
                                        sigH(k) = cntH / SimulationCount
                                    End If
                                    RowValues(5) = FormatCell(k, d, sig(k), _propsFormat)
                                    RowValues(7) = FormatCell(k, d, sigH(k), _propsFormat)
                                Else
                                    ' One-sided mirror: BE's lower bound and BH's upper bound,
                                    ' with the comparison directions swapped.
                                    RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(k)), ConclusionText)
                                    RowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(k)), ConclusionText)
                                    If k > d Then
                                        cntE = 0
                                        cntH = 0
                                        If LabelOffset = 1 Then
                                            For isim = 1 To SimulationCount
                                                If p1Hat(N3, k - d, isim) < .BE.LoBndZ(k) Then
                                                    cntE += 1
                                                ElseIf p1Hat(N3, k - d, isim) > .BH.HiBndZ(k) Then
                                                    cntH += 1
                                                End If
                                            Next isim
                                        Else
                                            For isim = 1 To SimulationCount
                                                If flg(isim) = 0 Then
                                                    If p1Hat(N3, k - d, isim) < .BE.LoBndZ(k) Then
                                                        cntE += 1
                                                        flg(isim) = 1
                                                    End If
                                                End If
                                                If UsedFlg(isim) = 0 Then
                                                    If p1Hat(N3, k - d, isim) > .BH.HiBndZ(k) Then
                                                        cntH += 1
                                                        UsedFlg(isim) = 1
                                                    End If
                                                End If
                                            Next isim
                                        End If
                                        sig(k) = cntE / SimulationCount
                                        sigH(k) = cntH / SimulationCount
                                    End If
                                    RowValues(5) = FormatCell(k, d, sig(k), _propsFormat)
                                    RowValues(7) = FormatCell(k, d, sigH(k), _propsFormat)
                                End If
                            End With
                            ' Eight cells: look, sizes, statistic, then bound and share for BE and
                            ' for BH.
                            AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, Report, "", 0)
                        Case 4
                            With _looks(d)
                                ' Designs 4 and 7 pair BE with BFE. In the two-sided layout, BE
                                ' counts statistics above its upper bound and BFE counts
                                ' statistics below its lower bound.
                                If _looks(0).AlternativeHypo = 2 Then
                                    RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(k)), ConclusionText)
                                    RowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(k)), ConclusionText)
                                    If k > d Then
                                        cntE = 0
                                        cntFE = 0
                                        ' With LabelOffset 1, a statistic above BE is not also
                                        ' counted for BFE at that look.
                                        If LabelOffset = 1 Then
                                            For isim = 1 To SimulationCount
                                                If p1Hat(N3, k - d, isim) > .BE.HiBndZ(k) Then
                                                    cntE += 1
                                                ElseIf p1Hat(N3, k - d, isim) < .BFE.LoBndZ(k) Then
                                                    cntFE += 1
                                                End If
                                            Next isim
                                        Else
                                            ' BE is always checked first and stops the simulation.
                                            ' The BFE rule depends on _looks(0).BFE.Binding, while
                                            ' the bounds themselves come from _looks(d).
                                            For isim = 1 To SimulationCount
                                                If flg(isim) = 0 Then
                                                    If p1Hat(N3, k - d, isim) > .BE.HiBndZ(k) Then
                                                        cntE += 1
                                                        flg(isim) = 1
                                                    End If
                                                End If
                                                ' Binding 0: a BFE crossing also stops the
                                                ' simulation through the shared flg, so it is only
                                                ' counted while the simulation is still running.
                                                If _looks(0).BFE.Binding = 0 Then
                                                    If flg(isim) = 0 Then
                                                        If p1Hat(N3, k - d, isim) < .BFE.LoBndZ(k) Then
                                                            cntFE += 1
                                                            flg(isim) = 1
                                                        End If
                                                    End If
                                                ElseIf p1Hat(N3, k - d, isim) < .BFE.LoBndZ(k) Then
                                                    cntFE += 1
                                                End If
                                            Next isim
                                        End If
                                        sig(k) = cntE / SimulationCount
                                        ' The BFE share is kept in LoFE, which the row shows next
                                        ' to the BFE bound.
                                        LoFE(k) = cntFE / SimulationCount
                                    End If
                                    RowValues(5) = FormatCell(k, d, sig(k), _propsFormat)
                                    RowValues(7) = FormatCell(k, d, LoFE(k), _propsFormat)
                                Else
                                    ' One-sided mirror: BE's lower bound and BFE's upper bound,
                                    ' with every comparison reversed.
                                    RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(k)), ConclusionText)
                                    RowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(k)), ConclusionText)
                                    If k > d Then
                                        cntE = 0
                                        cntFE = 0
                                        If LabelOffset = 1 Then
                                            For isim = 1 To SimulationCount
                                                If p1Hat(N3, k - d, isim) < .BE.LoBndZ(k) Then
                                                    cntE += 1
                                                ElseIf p1Hat(N3, k - d, isim) > .BFE.HiBndZ(k) Then
                                                    cntFE += 1
                                                End If
                                            Next isim
                                        Else
                                            For isim = 1 To SimulationCount
                                                If flg(isim) = 0 Then
                                                    If p1Hat(N3, k - d, isim) < .BE.LoBndZ(k) Then
                                                        cntE += 1
                                                        flg(isim) = 1
                                                    End If
                                                End If
                                                ' Same Binding rule as the two-sided branch, with
                                                ' the BFE crossing now meaning a statistic above its
                                                ' upper bound.
                                                If _looks(0).BFE.Binding = 0 Then
                                                    If flg(isim) = 0 Then
                                                        If p1Hat(N3, k - d, isim) > .BFE.HiBndZ(k) Then
                                                            cntFE += 1
                                                            flg(isim) = 1
                                                        End If
                                                    End If
                                                ElseIf p1Hat(N3, k - d, isim) > .BFE.HiBndZ(k) Then
                                                    cntFE += 1
                                                End If
                                            Next isim
                                        End If
                                        sig(k) = cntE / SimulationCount
                                        LoFE(k) = cntFE / SimulationCount
                                    End If
                                    RowValues(5) = FormatCell(k, d, sig(k), _propsFormat)
                                    RowValues(7) = FormatCell(k, d, LoFE(k), _propsFormat)
                                End If
                            End With
                            ' Eight cells again, with BFE in the second pair of bound and share
                            ' columns.
                            AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, Report, "", 0)
                        Case 5, 6
                            With _looks(d)
                                ' Design 5 forces the two-sided setting, so only design 6 can
                                ' reach the one-sided branch.
                                If _looks(0).GSDesign = 5 Then
                                    _looks(0).AlternativeHypo = 2 ' TWO SIDED DESIGN
                                End If
                                ' The four bounds fill cells 4, 6, 8 and 10, and their shares fill
                                ' 5, 7, 9 and 11. Two-sided uses BE upper, BFE lower, BH lower and
                                ' BFH upper.
                                If _looks(0).AlternativeHypo = 2 Then
                                    RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(k)), ConclusionText)
                                    RowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(k)), ConclusionText)
                                    RowValues(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(k)), ConclusionText)
                                    RowValues(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(k)), ConclusionText)
                                    If k > d Then
                                        cntE = 0
                                        cntFE = 0
                                        cntH = 0
                                        cntFH = 0
                                        ' With LabelOffset 1, the BE/BFE pair and the BH/BFH pair
                                        ' are checked independently. One statistic can add to one
                                        ' count in each pair at the same look.
                                        If LabelOffset = 1 Then
                                            For isim = 1 To SimulationCount
                                                If p1Hat(N3, k - d, isim) > .BE.HiBndZ(k) Then
                                                    cntE += 1
                                                ElseIf p1Hat(N3, k - d, isim) < .BFE.LoBndZ(k) Then
                                                    cntFE += 1
                                                End If
                                                If p1Hat(N3, k - d, isim) < .BH.LoBndZ(k) Then
                                                    cntH += 1
                                                ElseIf p1Hat(N3, k - d, isim) > .BFH.HiBndZ(k) Then
                                                    cntFH += 1
                                                End If
                                            Next isim
                                        Else
                                            ' Order matters. BE is checked first, BH only if BE
                                            ' did not stop the simulation, and the futility bounds
                                            ' only if neither did. Moving a check changes which
                                            ' count a simulation crossing several bounds ends up
                                            ' in.
                                            For isim = 1 To SimulationCount
                                                If flg(isim) = 0 Then
                                                    If p1Hat(N3, k - d, isim) > .BE.HiBndZ(k) Then
                                                        cntE += 1
                                                        flg(isim) = 1
                                                    End If
                                                End If
                                                If flg(isim) = 0 Then
                                                    If p1Hat(N3, k - d, isim) < .BH.LoBndZ(k) Then
                                                        cntH += 1
                                                        flg(isim) = 1
                                                    End If
                                                End If
                                                ' Futility is checked only for simulations still
                                                ' running. How BFE and BFH crossings are counted,
                                                ' and whether they stop the simulation, depends on
                                                ' the two Binding values.
                                                If flg(isim) = 0 Then
                                                    ' Both Binding 0: futility needs the statistic
                                                    ' inside both bounds at once, and it then counts for
                                                    ' both and stops. Example: BFE lower 0.5 and BFH
                                                    ' upper -0.5, so 0.1 counts for both and 0.8 for
                                                    ' neither.
                                                    If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                        If p1Hat(N3, k - d, isim) < .BFE.LoBndZ(k) And p1Hat(N3, k - d, isim) > .BFH.HiBndZ(k) Then
                                                            cntFE += 1
                                                            cntFH += 1
                                                            flg(isim) = 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                        ' BFE 0 and BFH 1: the joint region counts for BFE
                                                        ' and stops the simulation. Any statistic above
                                                        ' BFH's upper bound counts for BFH without stopping.
                                                        If p1Hat(N3, k - d, isim) < .BFE.LoBndZ(k) And p1Hat(N3, k - d, isim) > .BFH.HiBndZ(k) Then
                                                            cntFE += 1
                                                            flg(isim) = 1
                                                        End If
                                                        If p1Hat(N3, k - d, isim) > .BFH.HiBndZ(k) Then
                                                            cntFH += 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                        ' BFE 1 and BFH 0: any statistic below BFE's lower
                                                        ' bound counts for BFE without stopping. The joint
                                                        ' region counts for BFH and stops.
                                                        If p1Hat(N3, k - d, isim) < .BFE.LoBndZ(k) Then
                                                            cntFE += 1
                                                        End If
                                                        If p1Hat(N3, k - d, isim) < .BFE.LoBndZ(k) And p1Hat(N3, k - d, isim) > .BFH.HiBndZ(k) Then
                                                            cntFH += 1
                                                            flg(isim) = 1
                                                        End If
                                                    Else
                                                        ' Any other Binding pair: each futility bound is
                                                        ' counted on its own, and neither stops the
                                                        ' simulation.
                                                        If p1Hat(N3, k - d, isim) < .BFE.LoBndZ(k) Then
                                                            cntFE += 1
                                                        End If
                                                        If p1Hat(N3, k - d, isim) > .BFH.HiBndZ(k) Then
                                                            cntFH += 1
                                                        End If
                                                    End If
                                                End If
                                            Next isim
                                        End If
                                        ' Each share is over SimulationCount. With flags and both
                                        ' Binding 0, one joint futility stop adds to both LoFE and
                                        ' HiFE.
                                        sig(k) = cntE / SimulationCount
                                        ' Example: 10000 simulations with 120 joint futility stops
                                        ' at this look and both Binding 0 give LoFE(k) = HiFE(k) =
                                        ' 0.012.
                                        LoFE(k) = cntFE / SimulationCount
                                        sigH(k) = cntH / SimulationCount
                                        HiFE(k) = cntFH / SimulationCount
                                    End If
                                    ' Shares sit in the odd cells, directly after the bound they
                                    ' belong to.
                                    RowValues(5) = FormatCell(k, d, sig(k), _propsFormat)
                                    RowValues(7) = FormatCell(k, d, LoFE(k), _propsFormat)
                                    RowValues(9) = FormatCell(k, d, sigH(k), _propsFormat)
                                    RowValues(11) = FormatCell(k, d, HiFE(k), _propsFormat)
                                Else
                                    ' One-sided mirror: BE lower, BFE upper, BH upper and BFH
                                    ' lower. The joint futility region lies above BFE's upper
                                    ' bound and below BFH's lower bound.
                                    RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(k)), ConclusionText)
                                    RowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(k)), ConclusionText)
                                    RowValues(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(k)), ConclusionText)
                                    RowValues(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(k)), ConclusionText)
                                    If k > d Then
                                        cntE = 0
                                        cntFE = 0
                                        cntH = 0
                                        cntFH = 0
                                        ' Same independent pairing as the two-sided branch, with
                                        ' directions reversed.
                                        If LabelOffset = 1 Then
                                            For isim = 1 To SimulationCount
                                                If p1Hat(N3, k - d, isim) < .BE.LoBndZ(k) Then
                                                    cntE += 1
                                                ElseIf p1Hat(N3, k - d, isim) > .BFE.HiBndZ(k) Then
                                                    cntFE += 1
                                                End If
                                                If p1Hat(N3, k - d, isim) > .BH.HiBndZ(k) Then
                                                    cntH += 1
                                                ElseIf p1Hat(N3, k - d, isim) < .BFH.LoBndZ(k) Then
                                                    cntFH += 1
                                                End If
                                            Next isim
                                        Else
                                            ' Same stopping order: BE, then BH, then the futility
                                            ' bounds, each only for simulations not yet flagged.
                                            For isim = 1 To SimulationCount
                                                If flg(isim) = 0 Then
                                                    If p1Hat(N3, k - d, isim) < .BE.LoBndZ(k) Then
                                                        cntE += 1
                                                        flg(isim) = 1
                                                    End If
                                                End If
                                                If flg(isim) = 0 Then
                                                    If p1Hat(N3, k - d, isim) > .BH.HiBndZ(k) Then
                                                        cntH += 1
                                                        flg(isim) = 1
                                                    End If
                                                End If
                                                If flg(isim) = 0 Then
                                                    ' Both Binding 0: the joint region counts for both
                                                    ' futility bounds and stops. Example: BFE upper -0.5
                                                    ' and BFH lower 0.5, so 0.2 qualifies and -0.7 does
                                                    ' not.
                                                    If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                        If p1Hat(N3, k - d, isim) > .BFE.HiBndZ(k) And p1Hat(N3, k - d, isim) < .BFH.LoBndZ(k) Then
                                                            cntFE += 1
                                                            cntFH += 1
                                                            flg(isim) = 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                        ' BFE 0 and BFH 1: the joint region counts for BFE
                                                        ' and stops. Any statistic below BFH's lower bound
                                                        ' counts for BFH without stopping.
                                                        If p1Hat(N3, k - d, isim) > .BFE.HiBndZ(k) And p1Hat(N3, k - d, isim) < .BFH.LoBndZ(k) Then
                                                            cntFE += 1
                                                            flg(isim) = 1
                                                        End If
                                                        If p1Hat(N3, k - d, isim) < .BFH.LoBndZ(k) Then
                                                            cntFH += 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                        ' BFE 1 and BFH 0: any statistic above BFE's upper
                                                        ' bound counts for BFE without stopping. The joint
                                                        ' region counts for BFH and stops.
                                                        If p1Hat(N3, k - d, isim) > .BFE.HiBndZ(k) Then
                                                            cntFE += 1
                                                        End If
                                                        If p1Hat(N3, k - d, isim) > .BFE.HiBndZ(k) And p1Hat(N3, k - d, isim) < .BFH.LoBndZ(k) Then
                                                            cntFH += 1
                                                            flg(isim) = 1
                                                        End If
                                                    Else
                                                        ' Any other Binding pair counts each bound on its
                                                        ' own, and neither stops the simulation.
                                                        If p1Hat(N3, k - d, isim) > .BFE.HiBndZ(k) Then
                                                            cntFE += 1
                                                        End If
                                                        If p1Hat(N3, k - d, isim) < .BFH.LoBndZ(k) Then
                                                            cntFH += 1
                                                        End If
                                                    End If
                                                End If
                                            Next isim
                                        End If
                                        ' Same SimulationCount denominator for all four shares.
                                        sig(k) = cntE / SimulationCount
                                        LoFE(k) = cntFE / SimulationCount
                                        sigH(k) = cntH / SimulationCount
                                        HiFE(k) = cntFH / SimulationCount
                                    End If
                                    RowValues(5) = FormatCell(k, d, sig(k), _propsFormat)
                                    RowValues(7) = FormatCell(k, d, LoFE(k), _propsFormat)
                                    RowValues(9) = FormatCell(k, d, sigH(k), _propsFormat)
                                    RowValues(11) = FormatCell(k, d, HiFE(k), _propsFormat)
                                End If
                            End With
                            ' Twelve cells, written through the wider row writer that four-bound
                            ' designs use.
                            AutoReportModule.WriteFormattedValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, RowValues(8), 0, RowValues(9), 0, RowValues(10), 0, RowValues(11), 0, Report, "", 0)
                        Case 7
                            With _looks(d)
                                ' Design 7 repeats design 4's layout and counting exactly: BE with
                                ' BFE.
                                If _looks(0).AlternativeHypo = 2 Then
                                    RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(k)), ConclusionText)
                                    RowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(k)), ConclusionText)
                                    If k > d Then
                                        cntE = 0
                                        cntFE = 0
                                        ' With LabelOffset 1, a BE crossing excludes a BFE count
                                        ' at the same look.
                                        If LabelOffset = 1 Then
                                            For isim = 1 To SimulationCount
                                                If p1Hat(N3, k - d, isim) > .BE.HiBndZ(k) Then
                                                    cntE += 1
                                                ElseIf p1Hat(N3, k - d, isim) < .BFE.LoBndZ(k) Then
                                                    cntFE += 1
                                                End If
                                            Next isim
                                        Else
                                            ' BE stops first. BFE then follows the same Binding
                                            ' rule as design 4: it stops when Binding is 0, and is
                                            ' counted at every look otherwise.
                                            For isim = 1 To SimulationCount
                                                If flg(isim) = 0 Then
                                                    If p1Hat(N3, k - d, isim) > .BE.HiBndZ(k) Then
                                                        cntE += 1
                                                        flg(isim) = 1
                                                    End If
                                                End If
                                                If _looks(0).BFE.Binding = 0 Then
                                                    If flg(isim) = 0 Then
                                                        If p1Hat(N3, k - d, isim) < .BFE.LoBndZ(k) Then
                                                            cntFE += 1
                                                            flg(isim) = 1
                                                        End If
                                                    End If
                                                ElseIf p1Hat(N3, k - d, isim) < .BFE.LoBndZ(k) Then
                                                    cntFE += 1
                                                End If
                                            Next isim
                                        End If
                                        sig(k) = cntE / SimulationCount
                                        LoFE(k) = cntFE / SimulationCount
                                    End If
                                    RowValues(5) = FormatCell(k, d, sig(k), _propsFormat)
                                    RowValues(7) = FormatCell(k, d, LoFE(k), _propsFormat)
                                Else
                                    ' One-sided mirror: BE lower, BFE upper.
                                    RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(k)), ConclusionText)
                                    RowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(k)), ConclusionText)
                                    If k > d Then
                                        cntE = 0
                                        cntFE = 0
                                        If LabelOffset = 1 Then
                                            For isim = 1 To SimulationCount
                                                If p1Hat(N3, k - d, isim) < .BE.LoBndZ(k) Then
                                                    cntE += 1
                                                ElseIf p1Hat(N3, k - d, isim) > .BFE.HiBndZ(k) Then
                                                    cntFE += 1
                                                End If
                                            Next isim
                                        Else
                                            ' Same flag rules with reversed directions. Binding
                                            ' nonzero still counts simulations that BE has already
                                            ' stopped.
                                            For isim = 1 To SimulationCount
                                                If flg(isim) = 0 Then
                                                    If p1Hat(N3, k - d, isim) < .BE.LoBndZ(k) Then
                                                        cntE += 1
                                                        flg(isim) = 1
                                                    End If
                                                End If
                                                If _looks(0).BFE.Binding = 0 Then
                                                    If flg(isim) = 0 Then
                                                        If p1Hat(N3, k - d, isim) > .BFE.HiBndZ(k) Then
                                                            cntFE += 1
                                                            flg(isim) = 1
                                                        End If
                                                    End If
                                                ElseIf p1Hat(N3, k - d, isim) > .BFE.HiBndZ(k) Then
                                                    cntFE += 1
                                                End If
                                            Next isim
                                        End If
                                        sig(k) = cntE / SimulationCount
                                        LoFE(k) = cntFE / SimulationCount
                                    End If
                                    RowValues(5) = FormatCell(k, d, sig(k), _propsFormat)
                                    RowValues(7) = FormatCell(k, d, LoFE(k), _propsFormat)
                                End If
                            End With
                            ' Eight cells, matching the header written for design 7.
                            AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, Report, "", 0)
                        Case 8, 9
                            With _looks(d)
                                ' Designs 8 and 9 repeat the counting of 5 and 6. Design 8 forces
                                ' the two-sided setting.
                                If _looks(0).GSDesign = 8 Then
                                    _looks(0).AlternativeHypo = 2 ' TWO SIDED DESIGN
                                End If
                                If _looks(0).AlternativeHypo = 2 Then
                                    RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(k)), ConclusionText)
                                    RowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(k)), ConclusionText)
                                    RowValues(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(k)), ConclusionText)
                                    RowValues(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(k)), ConclusionText)
                                    If k > d Then
                                        cntE = 0
                                        cntFE = 0
                                        cntH = 0
                                        cntFH = 0
                                        ' With LabelOffset 1, the two bound pairs are counted
                                        ' independently at each look.
                                        If LabelOffset = 1 Then
                                            For isim = 1 To SimulationCount
                                                If p1Hat(N3, k - d, isim) > .BE.HiBndZ(k) Then
                                                    cntE += 1
                                                ElseIf p1Hat(N3, k - d, isim) < .BFE.LoBndZ(k) Then
                                                    cntFE += 1
                                                End If
                                                If p1Hat(N3, k - d, isim) < .BH.LoBndZ(k) Then
                                                    cntH += 1
                                                ElseIf p1Hat(N3, k - d, isim) > .BFH.HiBndZ(k) Then
                                                    cntFH += 1
                                                End If
                                            Next isim
                                        Else
                                            ' Same order as designs 5 and 6: BE, then BH, then the
                                            ' futility pair, each only for simulations not yet
                                            ' stopped.
                                            For isim = 1 To SimulationCount
                                                If flg(isim) = 0 Then
                                                    If p1Hat(N3, k - d, isim) > .BE.HiBndZ(k) Then
                                                        cntE += 1
                                                        flg(isim) = 1
                                                    End If
                                                End If
                                                If flg(isim) = 0 Then
                                                    If p1Hat(N3, k - d, isim) < .BH.LoBndZ(k) Then
                                                        cntH += 1
                                                        flg(isim) = 1
                                                    End If
                                                End If
                                                If flg(isim) = 0 Then
                                                    ' Joint futility and the per-Binding rules match
                                                    ' designs 5 and 6 exactly. Both Binding 0 counts a
                                                    ' joint crossing for both bounds and stops the
                                                    ' simulation.
                                                    If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                        If p1Hat(N3, k - d, isim) < .BFE.LoBndZ(k) And p1Hat(N3, k - d, isim) > .BFH.HiBndZ(k) Then
                                                            cntFE += 1
                                                            cntFH += 1
                                                            flg(isim) = 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                        If p1Hat(N3, k - d, isim) < .BFE.LoBndZ(k) And p1Hat(N3, k - d, isim) > .BFH.HiBndZ(k) Then
                                                            cntFE += 1
                                                            flg(isim) = 1
                                                        End If
                                                        If p1Hat(N3, k - d, isim) > .BFH.HiBndZ(k) Then
                                                            cntFH += 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                        If p1Hat(N3, k - d, isim) < .BFE.LoBndZ(k) Then
                                                            cntFE += 1
                                                        End If
                                                        If p1Hat(N3, k - d, isim) < .BFE.LoBndZ(k) And p1Hat(N3, k - d, isim) > .BFH.HiBndZ(k) Then
                                                            cntFH += 1
                                                            flg(isim) = 1
                                                        End If
                                                    Else
                                                        If p1Hat(N3, k - d, isim) < .BFE.LoBndZ(k) Then
                                                            cntFE += 1
                                                        End If
                                                        If p1Hat(N3, k - d, isim) > .BFH.HiBndZ(k) Then
                                                            cntFH += 1
                                                        End If
                                                    End If
                                                End If
                                            Next isim
                                        End If
                                        ' All four shares use SimulationCount as the denominator.
                                        sig(k) = cntE / SimulationCount
                                        LoFE(k) = cntFE / SimulationCount
                                        sigH(k) = cntH / SimulationCount
                                        HiFE(k) = cntFH / SimulationCount
                                    End If
                                    RowValues(5) = FormatCell(k, d, sig(k), _propsFormat)
                                    RowValues(7) = FormatCell(k, d, LoFE(k), _propsFormat)
                                    RowValues(9) = FormatCell(k, d, sigH(k), _propsFormat)
                                    RowValues(11) = FormatCell(k, d, HiFE(k), _propsFormat)
                                Else
                                    ' One-sided mirror, identical to the one-sided branch of
                                    ' designs 5 and 6.
                                    RowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(k)), ConclusionText)
                                    RowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(k)), ConclusionText)
                                    RowValues(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(k)), ConclusionText)
                                    RowValues(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(k)), ConclusionText)
                                    If k > d Then
                                        cntE = 0
                                        cntFE = 0
                                        cntH = 0
                                        cntFH = 0
                                        If LabelOffset = 1 Then
                                            For isim = 1 To SimulationCount
                                                If p1Hat(N3, k - d, isim) < .BE.LoBndZ(k) Then
                                                    cntE += 1
                                                ElseIf p1Hat(N3, k - d, isim) > .BFE.HiBndZ(k) Then
                                                    cntFE += 1
                                                End If
                                                If p1Hat(N3, k - d, isim) > .BH.HiBndZ(k) Then
                                                    cntH += 1
                                                ElseIf p1Hat(N3, k - d, isim) < .BFH.LoBndZ(k) Then
                                                    cntFH += 1
                                                End If
                                            Next isim
                                        Else
                                            ' Same stopping order and flag use as the two-sided
                                            ' branch, with reversed comparisons.
                                            For isim = 1 To SimulationCount
                                                If flg(isim) = 0 Then
                                                    If p1Hat(N3, k - d, isim) < .BE.LoBndZ(k) Then
                                                        cntE += 1
                                                        flg(isim) = 1
                                                    End If
                                                End If
                                                If flg(isim) = 0 Then
                                                    If p1Hat(N3, k - d, isim) > .BH.HiBndZ(k) Then
                                                        cntH += 1
                                                        flg(isim) = 1
                                                    End If
                                                End If
                                                If flg(isim) = 0 Then
                                                    ' Joint futility here means above BFE's upper bound
                                                    ' and below BFH's lower bound. The Binding pair
                                                    ' decides which counts also stop the simulation.
                                                    If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                        If p1Hat(N3, k - d, isim) > .BFE.HiBndZ(k) And p1Hat(N3, k - d, isim) < .BFH.LoBndZ(k) Then
                                                            cntFE += 1
                                                            cntFH += 1
                                                            flg(isim) = 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                        If p1Hat(N3, k - d, isim) > .BFE.HiBndZ(k) And p1Hat(N3, k - d, isim) < .BFH.LoBndZ(k) Then
                                                            cntFE += 1
                                                            flg(isim) = 1
                                                        End If
                                                        If p1Hat(N3, k - d, isim) < .BFH.LoBndZ(k) Then
                                                            cntFH += 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                        If p1Hat(N3, k - d, isim) > .BFE.HiBndZ(k) Then
                                                            cntFE += 1
                                                        End If
                                                        If p1Hat(N3, k - d, isim) > .BFE.HiBndZ(k) And p1Hat(N3, k - d, isim) < .BFH.LoBndZ(k) Then
                                                            cntFH += 1
                                                            flg(isim) = 1
                                                        End If
                                                    Else
                                                        If p1Hat(N3, k - d, isim) > .BFE.HiBndZ(k) Then
                                                            cntFE += 1
                                                        End If
                                                        If p1Hat(N3, k - d, isim) < .BFH.LoBndZ(k) Then
                                                            cntFH += 1
                                                        End If
                                                    End If
                                                End If
                                            Next isim
                                        End If
                                        sig(k) = cntE / SimulationCount
                                        LoFE(k) = cntFE / SimulationCount
                                        sigH(k) = cntH / SimulationCount
                                        HiFE(k) = cntFH / SimulationCount
                                    End If
                                    RowValues(5) = FormatCell(k, d, sig(k), _propsFormat)
                                    RowValues(7) = FormatCell(k, d, LoFE(k), _propsFormat)
                                    RowValues(9) = FormatCell(k, d, sigH(k), _propsFormat)
                                    RowValues(11) = FormatCell(k, d, HiFE(k), _propsFormat)
                                End If
                            End With
                            ' Twelve cells, matching the three-row header written for designs 8
                            ' and 9.
                            AutoReportModule.WriteFormattedValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, RowValues(8), 0, RowValues(9), 0, RowValues(10), 0, RowValues(11), 0, Report, "", 0)
                    End Select
                Next k
                ' A footer closes each scenario's table after its last look.
                If d < StageCount Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1125073), 0, Report, 0)
                ElseIf d = StageCount And StageCount = _finalStage Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1125261), 0, Report, 0)
                End If
                ' The layout is applied per scenario, so each delta's header and rows form their
                ' own keep-together block in Report.
                AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            Next N3
        Else
            ' Reached when d is at or past StageCount: no simulation runs, and each enabled
            ' scenario gets only a settings block and a closing line.
            For N3 = 1 To _looks(0).NumDels
                If N3 = 1 And _looks(0).DelDesignFlag = 0 Then
                    Continue For
                End If
                If N3 = 2 And _looks(0).DelDataFlag = 0 Then
                    Continue For
                End If
                ' Both values were just reset, so the header test below always passes.
                closedel1 = 0
                rowCount = 0
                If rowCount = 0 Or closedel1 = 0 Then
                    closedel1 = 1
                    ' Scenario 2 titles with the observed difference at the final look. Example:
                    ' means 0.42 and 0.30 give 0.12. Other scenarios use their design delta.
                    If N3 = 2 Then
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(StageCount).M1.Mean - _looks(StageCount).M2.Mean, StringTable.ReadString(181898)), 0, Report)
                    Else
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(d).Del(N3).Delta, StringTable.ReadString(181898)), 0, Report)
                    End If
                    ' No simulations ran here, so a fixed text takes the place of SimulationCount.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, StringTable.ReadString(167297), 0, Report, 3)
                    ' Alternative and SM come from look 0, as in the simulated report.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Report, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, _looks(0).SM, 0, Report, 3)
                    ' Scenario 2 reports the means observed at look StageCount, not look d. Other
                    ' scenarios report the design values of look 0.
                    If N3 = 2 Then
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(250784), 0, ListSamples.FormatNumberValue(_looks(StageCount).M1.Mean, StringTable.ReadString(181898)), 0, Report, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(250791), 0, ListSamples.FormatNumberValue(_looks(StageCount).M2.Mean, StringTable.ReadString(181898)), 0, Report, 3)
                        ' For scenario 2 the delta line repeats the difference used in the title.
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, ListSamples.FormatNumberValue(_looks(StageCount).M1.Mean - _looks(StageCount).M2.Mean, StringTable.ReadString(181898)), 0, Report, 3)
                    Else
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(250784), 0, _looks(0).Del(N3).M1, 0, Report, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(250791), 0, _looks(0).Del(N3).M2, 0, Report, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, _looks(0).Del(N3).Delta, 0, Report, 3)
                    End If
                End If
                ' One counted row per scenario, so rowCount ends at 1 on this path.
                rowCount += 1
                ' A blank line, then the same closing text id used by the footer for the final
                ' stage.
                AutoReportModule.AppendFormattedNumber("", 0, Report, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125261), 0, Report, 3)
                ' Same layout settings as the simulated tables, applied once per scenario.
                AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            Next N3
        End If
    End Sub

End Class
End Namespace
