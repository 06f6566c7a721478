' Estimates, by Monte Carlo simulation, how often the statistic at each remaining look crosses its
' boundaries, and writes one report table per Del scenario to ReportSheet. When looks remain after
' StudyGroup, a first pass fills a scenario × look × simulation table of statistics. Each
' simulated pair of samples starts with the observed X1 and X2 values and is padded with
' truncated-exponential draws. A second pass counts boundary crossings per look and appends the
' header, rows and footer. Design-wide settings come from _looks(0), and data and bounds come from
' _looks(StudyGroup). At or past the last look, the method writes only a short summary block per
' scenario.
Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class GSTwoPoissons

        ''' <summary>
        ''' StudyGroup is the index of the current look in _looks, and the simulation covers looks
        ''' StudyGroup + 1 through _lastIndex. errorCode is reset to 0 at the start of each
        ''' processed scenario and then raised by one per row written. On return it holds _lastIndex
        ''' after a simulated table, or 1 after a summary block. If every scenario is skipped by its
        ''' flag, the caller's value comes back unchanged. The method also has side effects: it
        ''' writes to ReportSheet and PanelForm notes, and it may overwrite
        ''' _looks(0).AlternativeHypo.
        ''' </summary>
        Private Sub ComputeGroupSequentialPower(ByVal StudyGroup As Integer, ByRef errorCode As Integer)

            ' Per-simulation stop flags for the counting pass: 0 means the simulation has not yet
            ' been counted as stopped, and 1 means it has. They are only allocated when Rows is 0,
            ' and they span 0 to SimulationCount so that simulations can be indexed from 1.
            Dim BadEm() As Integer, BadEmU() As Integer
            ' Filled in the first pass and read in the second. A cell left untouched stays 0, so
            ' the two passes must skip the same scenarios.
            Dim Data3(,,) As Double
            Dim BadEmL() As Integer, BadEm2L() As Integer
            Dim Kount1 As Integer, Kount3 As Integer, Kount2 As Integer, Kount4 As Integer
            Dim Delta As Double
            Dim i1 As Integer, i2 As Integer, t As Integer, t1 As Integer
            Dim k1 As Integer, k2 As Integer, look As Integer, sim As Integer
            Dim lastMark As String
            Dim a1 As Integer, np1 As Integer, n1 As Integer
            Dim a2 As Integer, np2 As Integer, n2 As Integer
            ' Per-look proportions for up to four boundary columns, indexed by look number 1 to
            ' _lastIndex. Looks at or before StudyGroup are never assigned, so they stay 0.
            Dim PwrSumz() As Double, PwrSumzU() As Double, PwrSumzL() As Double, PwrSumzU2() As Double
            ' Delta1 and Delta2 hold the observed values copied once. Data1 and Data2 are rebuilt
            ' for every simulation from those values plus fresh draws.
            Dim Delta1() As Double, Data1() As Double, Delta2() As Double, Data2() As Double
            Dim ProbZ As Double
            Dim n As Integer
            Dim nCombinations As Object
            Dim del As Integer, titleShown As Integer, i As Integer
            Dim mark As String
            Dim delTextCount As Integer, delNo As Integer, titleShown2 As Integer

            ' Simulation only makes sense when at least one look follows StudyGroup. The later
            ' counting block repeats this same test, so Data3 is never read unless it was filled
            ' here.
            If StudyGroup < _lastIndex Then

                ' The N1 and N2 entries for the last look, rounded to integers, give the length of
                ' each simulated array. This lets one simulated sample cover every future look,
                ' since each look is evaluated on the same arrays.
                np1 = SpecialFunctions.RoundToInteger(_looks(StudyGroup).N1(_lastIndex))
                np2 = SpecialFunctions.RoundToInteger(_looks(StudyGroup).N2(_lastIndex))
                ' The counts of already observed values, converted with CInt. These observed
                ' values occupy the first slots of every simulated sample.
                a1 = CInt(_looks(StudyGroup).M1.N)
                a2 = CInt(_looks(StudyGroup).M2.N)
                ' Allocated with an upper bound of a1 (a2), so the values sit at indices 1 to a1
                ' and slot 0 is left unused. This matches the 1-based X1 and X2 reads.
                Delta1 = New Double(a1) {}
                Delta2 = New Double(a2) {}
                For i1 = 1 To a1
                    Delta1(i1) = _looks(StudyGroup).X1(i1)
                Next
                For i2 = 1 To a2
                    Delta2(i2) = _looks(StudyGroup).X2(i2)
                Next

                ' The dimensions are scenario, look offset after StudyGroup, and simulation, each
                ' used from index 1. Example: NumDels 2, _lastIndex 4, StudyGroup 1 and SimulationCount
                ' 10000 give 3 x 4 x 10001 doubles, about 960 KB.
                Data3 = New Double(_looks(0).NumDels, _lastIndex - StudyGroup, SimulationCount) {}

                ' Scenario 1 runs only when DelDesignFlag is non-zero, and scenario 2 only when
                ' DelDataFlag is non-zero. Any scenario numbered 3 or above is always simulated.
                ' The counting loop below applies the same two rules, which is what keeps it from
                ' reading Data3 rows that were never filled.
                For t = 1 To _looks(0).NumDels

                    If t = 1 And _looks(0).DelDesignFlag = 0 Then
                        Continue For
                    End If
                    If t = 2 And _looks(0).DelDataFlag = 0 Then
                        Continue For
                    End If

                    ' Each simulation builds one complete pair of samples. That pair is then
                    ' scored at every future look, so the statistics for one simulation's looks
                    ' come from shared data rather than from independent draws.
                    For sim = 1 To SimulationCount

                        ' A progress line is written to the notes panel every 1000 simulations.
                        ' With SimulationCount 2500, lines appear at 1000 and 2000 only; below
                        ' 1000, nothing is written.
                        If (sim Mod 1000) = 0 Then
                            StyleMapper.AppendLine(PanelForm.RichTextBox_Notes, StringTable.ReadString(1124510) & sim.ToString & StringTable.ReadString(49839) & SimulationCount.ToString & StringTable.ReadString(37224))
                        End If

                        ' The arrays are freshly allocated each simulation, so no draws carry
                        ' over. They have np1 + 1 and np2 + 1 slots, so the observed-value copy
                        ' that follows needs a1 not to exceed np1 (and a2 not to exceed np2).
                        Data1 = New Double(np1) {}
                        Data2 = New Double(np2) {}
                        For k1 = 1 To a1
                            Data1(k1) = Delta1(k1)
                        Next
                        ' Only the slots after the observed values are simulated. In scenario 2,
                        ' when StudyGroup > 0, the draw uses the observed M1.Mean of the current
                        ' look. In every other case it uses the scenario's design value
                        ' _looks(0).Del(t).M1. Example: np1 100 and a1 40 give 60 draws, filling
                        ' indices 41 to 100.
                        For k1 = a1 + 1 To np1
                            If t = 2 Then
                                If StudyGroup > 0 Then
                                    Data1(k1) = DistributionModule.SampleTruncatedExponential(_looks(StudyGroup).M1.Mean)
                                Else
                                    Data1(k1) = DistributionModule.SampleTruncatedExponential(_looks(0).Del(t).M1)
                                End If
                            Else
                                Data1(k1) = DistributionModule.SampleTruncatedExponential(_looks(0).Del(t).M1)
                            End If
                        Next

                        For k2 = 1 To a2
                            Data2(k2) = Delta2(k2)
                        Next
                        ' Mirrors the first sample's padding: the M2 values are chosen by the same
                        ' scenario and StudyGroup rules. The header written later reports these
                        ' same means.
                        For k2 = a2 + 1 To np2
                            If t = 2 Then
                                If StudyGroup > 0 Then
                                    Data2(k2) = DistributionModule.SampleTruncatedExponential(_looks(StudyGroup).M2.Mean)
                                Else
                                    Data2(k2) = DistributionModule.SampleTruncatedExponential(_looks(0).Del(t).M2)
                                End If
                            Else
                                Data2(k2) = DistributionModule.SampleTruncatedExponential(_looks(0).Del(t).M2)
                            End If
                        Next

                        ' Look offsets run from 1 to _lastIndex - StudyGroup. Offset look maps to
                        ' actual look StudyGroup + look, so with StudyGroup 2 and _lastIndex 5,
                        ' offsets 1 to 3 hold looks 3 to 5. At each of them the rounded N1 and N2
                        ' for that look are passed along with the full simulated arrays.
                        For look = 1 To _lastIndex - StudyGroup
                            n1 = SpecialFunctions.RoundToInteger(_looks(StudyGroup).N1(StudyGroup + look))
                            n2 = SpecialFunctions.RoundToInteger(_looks(StudyGroup).N2(StudyGroup + look))

                            ' The returned value is stored per scenario, look offset and
                            ' simulation. The counting pass compares it against that look's
                            ' bounds.
                            ProbZ = CDbl(PlotFrameLayout.ComputeMeanDifferenceZ(n1, n2, Data1, Data2))
                            Data3(t, look, sim) = ProbZ
                        Next
                    Next 'sim loop
                Next 'deletion loop
            End If

            ' The second pass turns the stored statistics into proportions and writes one table
            ' per scenario. Every look from 1 to _lastIndex gets a row, but only looks after
            ' StudyGroup get simulated counts.
            If StudyGroup < _lastIndex Then
                ' Cumulative entry 0 of the BE bounds is pinned to 0 before any look is reported.
                _looks(StudyGroup).BE.LoSpentCum(0) = 0 'there is no lowersum for zero spending
                nCombinations = SpecialFunctions.CountCombinations(StudyGroup, _lastIndex - 1)
                n = 0
                ' These skip rules must stay identical to those in the simulation loop. A scenario
                ' counted here but not simulated there would be read as all-zero statistics.
                For del = 1 To _looks(0).NumDels

                    If del = 1 And _looks(0).DelDesignFlag = 0 Then
                        Continue For
                    End If
                    If del = 2 And _looks(0).DelDataFlag = 0 Then
                        Continue For
                    End If

                    ' Both counters are reset per scenario, so each table starts with its own
                    ' header. errorCode rises after the first row, which turns the header
                    ' condition below false for every later look.
                    titleShown = 0
                    errorCode = 0

                    ' Rows is expected to be 0 or 1. The flag arrays are only created when it is
                    ' 0, and only the value 1 makes the counting loops bypass them. The flags are
                    ' re-created for each scenario but persist across looks within it, which is
                    ' what makes counts first-crossing only.
                    If Rows = 0 Then
                        BadEm = New Integer(SimulationCount) {}
                        BadEmU = New Integer(SimulationCount) {}
                        BadEmL = New Integer(SimulationCount) {}
                        BadEm2L = New Integer(SimulationCount) {}
                    End If
                    ' Fresh per scenario, so proportions from an earlier scenario cannot leak into
                    ' this table's rows.
                    PwrSumz = New Double(_lastIndex) {}
                    PwrSumzU = New Double(_lastIndex) {}
                    PwrSumzL = New Double(_lastIndex) {}
                    PwrSumzU2 = New Double(_lastIndex) {}

                    Delta = 0
                    ' Past looks are listed too, so the table shows the full schedule. For them
                    ' only sizes, the observed statistic and the bounds are written.
                    For i = 1 To _lastIndex

                        ' The condition is true only on the first iteration of each scenario,
                        ' because titleShown becomes 1 here and errorCode becomes 1 just after.
                        ' The block therefore writes the header exactly once per table.
                        If errorCode = 0 Or titleShown = 0 Then

                            titleShown = 1
                            ' The title uses the current look's Del(del).Delta. The lines after it
                            ' add the simulation count, the seed text, binding rules, design notes
                            ' and the AltHypoStr of _looks(0).
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(StudyGroup).Del(del).Delta, StringTable.ReadString(181898)), 0, ReportSheet)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, ListSamples.FormatNumberValue(SimulationCount, 0), 0, ReportSheet, 3)
                            AutoReportModule.AppendFormattedNumber(TextBuilder.FormatSeed(RandomSeed, SeedWasGenerated, StringTable.ReadString(532631)), 0, ReportSheet, 3)
                            PlotFrameLayout.AddBindingRules(_looks(0), ReportSheet)
                            PlotFrameLayout.WriteDesignNotes(Rows, _looks(0), ReportSheet)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, ReportSheet, 3)

                            ' The means shown match the ones used for sampling. Scenario 2 with
                            ' StudyGroup > 0 reports the observed M1.Mean and M2.Mean and the
                            ' current look's Delta; every other case reports the design values
                            ' from _looks(0).Del(del).
                            If del = 2 Then
                                If StudyGroup > 0 Then
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815005), 0, ListSamples.FormatNumberValue(_looks(StudyGroup).M1.Mean, StringTable.ReadString(181898)), 0, ReportSheet, 3)
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815012), 0, ListSamples.FormatNumberValue(_looks(StudyGroup).M2.Mean, StringTable.ReadString(181898)), 0, ReportSheet, 3)
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, ListSamples.FormatNumberValue(_looks(StudyGroup).Del(del).Delta, StringTable.ReadString(181898)), 0, ReportSheet, 3)
                                Else
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815005), 0, _looks(0).Del(del).M1, 0, ReportSheet, 3)
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815012), 0, _looks(0).Del(del).M2, 0, ReportSheet, 3)
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(del).Delta, 0, ReportSheet, 3)
                                End If
                            Else
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815005), 0, _looks(0).Del(del).M1, 0, ReportSheet, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815012), 0, _looks(0).Del(del).M2, 0, ReportSheet, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(del).Delta, 0, ReportSheet, 3)
                            End If

                            ' Writes the column headings. Design 1 has six columns; designs 2, 3,
                            ' 4 and 7 have eight; designs 5, 6, 8 and 9 have twelve. These counts
                            ' match the number of cells each row case below appends.
                            Select Case _looks(0).GSDesign

                                Case 1

                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(905604), 0, ReportSheet)
                                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, ReportSheet)

                                Case 2, 3

                                    ' Design 2 forces AlternativeHypo to 2 in _looks(0), so the
                                    ' change persists after this call. The row case below repeats
                                    ' the same assignment, keeping headings and rows on the same
                                    ' side.
                                    If _looks(0).GSDesign = 2 Then
                                        _looks(0).AlternativeHypo = 2
                                    End If
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124648), 0, "", 0, StringTable.ReadString(1124685), 0, ReportSheet)
                                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, ReportSheet)

                                Case 4

                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, ReportSheet)
                                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, ReportSheet)

                                Case 5, 6

                                    If _looks(0).GSDesign = 5 Then
                                        _looks(0).AlternativeHypo = 2
                                    End If
                                    ' The first heading row swaps its two labels according to
                                    ' AlternativeHypo. This keeps the labels aligned with which
                                    ' side each boundary pair is tested on.
                                    If _looks(0).AlternativeHypo = 2 Then
                                        AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, ReportSheet)
                                    Else
                                        AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, ReportSheet)
                                    End If
                                    AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, ReportSheet)
                                    AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, ReportSheet)

                                Case 7

                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, ReportSheet)
                                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, ReportSheet)

                                Case 8, 9

                                    If _looks(0).GSDesign = 8 Then
                                        _looks(0).AlternativeHypo = 2
                                    End If
                                    If _looks(0).AlternativeHypo = 2 Then
                                        AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, ReportSheet)
                                    Else
                                        AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, ReportSheet)
                                    End If
                                    AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, ReportSheet)
                                    AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, ReportSheet)

                            End Select

                        End If

                        ' Marks that a row has been started for this scenario. This suppresses the
                        ' header on later looks and is the value returned in errorCode.
                        errorCode += 1

                        If StudyGroup = _lastIndex And i = _lastIndex And _lastIndex = _firstIndex Then
                            lastMark = StringTable.ReadString(195739)
                        Else
                            lastMark = ""
                        End If

                        ' RowBuffer is a class member replaced for every look. Each row starts
                        ' with 21 empty cells, and any cell a design does not fill stays Nothing
                        ' when passed on.
                        RowBuffer = New Object(20) {}
                        With _looks(StudyGroup)
                            ' Sizes for looks after StudyGroup are prefixed with the marker
                            ' string, which separates planned entries from those of looks already
                            ' reached.
                            If i > StudyGroup Then
                                mark = StringTable.ReadString(195739)
                            Else
                                mark = ""
                            End If
                            RowBuffer(0) = i.ToString
                            RowBuffer(1) = mark & ListSamples.FormatNumberValue(.N1(i), _nFormat)
                            RowBuffer(2) = mark & ListSamples.FormatNumberValue(.N2(i), _nFormat)
                            ' For reached looks the cell shows _looks(i).Z. If the current look's
                            ' Z holds the sentinel -1.7E+308, the cell is left as Nothing. Future
                            ' looks get an empty string because no observed statistic exists yet.
                            If i <= StudyGroup Then
                                If .Z <> -1.7E+308 Then
                                    RowBuffer(3) = ListSamples.FormatNumberValue(_looks(i).Z, Notes)
                                End If
                            Else
                                RowBuffer(3) = ""
                            End If
                        End With

                        ' Each design case fills the bound cells and, for future looks, counts
                        ' simulations beyond those bounds. The cells are passed through
                        ' TenToMissing and formatted with DateText. Data3 is read at offset i -
                        ' StudyGroup, the inverse of the mapping used when it was filled.
                        Select Case _looks(0).GSDesign

                            Case 1

                                With _looks(StudyGroup)
                                    ' With AlternativeHypo 2, a crossing is a statistic strictly
                                    ' above HiBndZ; otherwise it is strictly below LoBndZ. A value
                                    ' exactly on the bound is never counted.
                                    If _looks(0).AlternativeHypo = 2 Then
                                        RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(i)), DateText)
                                        ' Only future looks are counted. For reached looks
                                        ' PwrSumz(i) keeps its initial 0, and FormatValue receives
                                        ' both i and StudyGroup along with it.
                                        If i > StudyGroup Then
                                            Kount1 = 0
                                            ' With Rows 1, every simulation beyond the bound at
                                            ' this look counts, even if it crossed before.
                                            ' Example: 10000 simulations, with 300 crossing at
                                            ' look 3 and 1200 at look 4, gives 0.03 and 0.12.
                                            If Rows = 1 Then
                                                For t1 = 1 To SimulationCount
                                                    If Data3(del, i - StudyGroup, t1) > .BE.HiBndZ(i) Then
                                                        Kount1 += 1
                                                    End If
                                                Next
                                            Else
                                                ' With Rows 0, a simulation is counted only at its
                                                ' first crossing and then flagged. In the example
                                                ' above, if 250 of look 3's 300 cross again at look
                                                ' 4, look 4 counts 1200 − 250 = 950, giving 0.095.
                                                ' The per-look values then add up to the share
                                                ' crossing at any future look.
                                                For t1 = 1 To SimulationCount
                                                    If BadEm(t1) = 0 Then
                                                        If Data3(del, i - StudyGroup, t1) > .BE.HiBndZ(i) Then
                                                            Kount1 += 1
                                                            BadEm(t1) = 1
                                                        End If
                                                    End If
                                                Next
                                            End If
                                            ' Integer operands with / produce a Double, so the
                                            ' result is a proportion between 0 and 1. With
                                            ' SimulationCount 0 it would be NaN rather than an
                                            ' exception.
                                            PwrSumz(i) = Kount1 / SimulationCount
                                        End If
                                    Else
                                        RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(i)), DateText)
                                        If i > StudyGroup Then
                                            Kount1 = 0
                                            If Rows = 1 Then
                                                For t1 = 1 To SimulationCount
                                                    If Data3(del, i - StudyGroup, t1) < .BE.LoBndZ(i) Then
                                                        Kount1 += 1
                                                    End If
                                                Next
                                            Else
                                                For t1 = 1 To SimulationCount
                                                    If BadEm(t1) = 0 Then
                                                        If Data3(del, i - StudyGroup, t1) < .BE.LoBndZ(i) Then
                                                            Kount1 += 1
                                                            BadEm(t1) = 1
                                                        End If
                                                    End If
                                                Next
                                            End If
                                            PwrSumz(i) = Kount1 / SimulationCount
                                        End If
                                    End If
                                End With

                                ' The six cells match the six headings written for design 1. The
                                ' final empty string and 0 are passed unchanged on every row.
                                RowBuffer(5) = FormatValue(i, StudyGroup, PwrSumz(i), _propsActFormat)
                                AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, ReportSheet, "", 0)

                            ' Two bounds are tested on opposite sides: BE in the direction chosen
                            ' by AlternativeHypo, and BH on the other side. Design 2 forces
                            ' AlternativeHypo to 2 again here. Their proportions land in cells 5
                            ' and 7, beside the bound cells 4 and 6.
                            Case 2, 3

                                With _looks(StudyGroup)
                                    If _looks(0).GSDesign = 2 Then
                                        _looks(0).AlternativeHypo = 2
                                    End If
                                    If _looks(0).AlternativeHypo = 2 Then
                                        RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(i)), DateText)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(i)), DateText)

                                        If i > StudyGroup Then
                                            Kount1 = 0
                                            Kount3 = 0
                                            ' The ElseIf gives each simulation at most one of the
                                            ' two counts at a given look. The BE test wins when a
                                            ' value lies beyond both bounds.
                                            If Rows = 1 Then
                                                For t1 = 1 To SimulationCount
                                                    If Data3(del, i - StudyGroup, t1) > .BE.HiBndZ(i) Then
                                                        Kount1 += 1
                                                    ElseIf Data3(del, i - StudyGroup, t1) < .BH.LoBndZ(i) Then
                                                        Kount3 += 1
                                                    End If
                                                Next
                                            Else
                                                ' Two separate flag arrays track the pair. A
                                                ' simulation already counted for BE can still be
                                                ' counted later for BH, and the reverse, each at
                                                ' most once. Example: a simulation crossing HiBndZ
                                                ' at look 3 and LoBndZ at look 5 adds once to
                                                ' PwrSumz(3) and once to PwrSumzU(5).
                                                For t1 = 1 To SimulationCount
                                                    If BadEm(t1) = 0 Then
                                                        If Data3(del, i - StudyGroup, t1) > .BE.HiBndZ(i) Then
                                                            Kount1 += 1
                                                            BadEm(t1) = 1
                                                        End If
                                                    End If
                                                    If BadEmU(t1) = 0 Then
                                                        If Data3(del, i - StudyGroup, t1) < .BH.LoBndZ(i) Then
                                                            Kount3 += 1
                                                            BadEmU(t1) = 1
                                                        End If
                                                    End If
                                                Next
                                            End If
                                            PwrSumz(i) = Kount1 / SimulationCount
                                            PwrSumzU(i) = Kount3 / SimulationCount
                                        End If

                                        RowBuffer(5) = FormatValue(i, StudyGroup, PwrSumz(i), _propsActFormat)
                                        RowBuffer(7) = FormatValue(i, StudyGroup, PwrSumzU(i), _propsActFormat)
                                    Else
                                        ' Mirror of the AlternativeHypo 2 branch: BE is tested
                                        ' below LoBndZ and BH above HiBndZ, with the same Rows
                                        ' handling and flags.
                                        RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(i)), DateText)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(i)), DateText)

                                        If i > StudyGroup Then
                                            Kount1 = 0
                                            Kount3 = 0
                                            If Rows = 1 Then
                                                For t1 = 1 To SimulationCount
                                                    If Data3(del, i - StudyGroup, t1) < .BE.LoBndZ(i) Then
                                                        Kount1 += 1
                                                    ElseIf Data3(del, i - StudyGroup, t1) > .BH.HiBndZ(i) Then
                                                        Kount3 += 1
                                                    End If
                                                Next
                                            Else
                                                For t1 = 1 To SimulationCount
                                                    If BadEm(t1) = 0 Then
                                                        If Data3(del, i - StudyGroup, t1) < .BE.LoBndZ(i) Then
                                                            Kount1 += 1
                                                            BadEm(t1) = 1
                                                        End If
                                                    End If
                                                    If BadEmU(t1) = 0 Then
                                                        If Data3(del, i - StudyGroup, t1) > .BH.HiBndZ(i) Then
                                                            Kount3 += 1
                                                            BadEmU(t1) = 1
                                                        End If
                                                    End If
                                                Next
                                            End If
                                            PwrSumz(i) = Kount1 / SimulationCount
                                            PwrSumzU(i) = Kount3 / SimulationCount
                                        End If

                                        RowBuffer(5) = FormatValue(i, StudyGroup, PwrSumz(i), _propsActFormat)
                                        RowBuffer(7) = FormatValue(i, StudyGroup, PwrSumzU(i), _propsActFormat)
                                    End If
                                End With

                                AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, ReportSheet, "", 0)

                            ' Tests a BE bound and a BFE bound on the opposite side. BFE counts go
                            ' to PwrSumzL and are shown in cell 7. Unlike designs 2 and 3,
                            ' AlternativeHypo is used as set and never forced.
                            Case 4

                                With _looks(StudyGroup)
                                    If _looks(0).AlternativeHypo = 2 Then
                                        RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(i)), DateText)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(i)), DateText)

                                        If i > StudyGroup Then
                                            Kount1 = 0
                                            Kount2 = 0
                                            ' As in the other designs, the ElseIf makes the two
                                            ' counts exclusive at a given look, and a value beyond
                                            ' both bounds counts for BE only.
                                            If Rows = 1 Then
                                                For t1 = 1 To SimulationCount
                                                    If Data3(del, i - StudyGroup, t1) > .BE.HiBndZ(i) Then
                                                        Kount1 += 1
                                                    ElseIf Data3(del, i - StudyGroup, t1) < .BFE.LoBndZ(i) Then
                                                        Kount2 += 1
                                                    End If
                                                Next
                                            Else
                                                For t1 = 1 To SimulationCount
                                                    ' Both bounds share the single BadEm flag, so the BE
                                                    ' test runs first and a simulation stopped there is
                                                    ' not looked at for BFE at the same or later looks.
                                                    If BadEm(t1) = 0 Then
                                                        If Data3(del, i - StudyGroup, t1) > .BE.HiBndZ(i) Then
                                                            Kount1 += 1
                                                            BadEm(t1) = 1
                                                        End If
                                                    End If
                                                    ' The effect of BFE.Binding depends on its value.
                                                    ' When it is 0, a BFE crossing also flags the
                                                    ' simulation as stopped, so it drops out of every
                                                    ' later test. Otherwise the BFE crossing is counted
                                                    ' for every simulation below the bound, including
                                                    ' ones already flagged by BE, and can be counted
                                                    ' again at later looks because no flag is set.
                                                    If _looks(0).BFE.Binding = 0 Then
                                                        If BadEm(t1) = 0 Then
                                                            If Data3(del, i - StudyGroup, t1) < .BFE.LoBndZ(i) Then
                                                                Kount2 += 1
                                                                BadEm(t1) = 1
                                                            End If
                                                        End If
                                                    ElseIf Data3(del, i - StudyGroup, t1) < .BFE.LoBndZ(i) Then
                                                        Kount2 += 1
                                                    End If
                                                Next
                                            End If
                                            PwrSumz(i) = Kount1 / SimulationCount
                                            PwrSumzL(i) = Kount2 / SimulationCount
                                        End If

                                        RowBuffer(5) = FormatValue(i, StudyGroup, PwrSumz(i), _propsActFormat)
                                        RowBuffer(7) = FormatValue(i, StudyGroup, PwrSumzL(i), _propsActFormat)
                                    Else
                                        ' Mirror for the other direction: BE is tested below
                                        ' LoBndZ and BFE above HiBndZ. The BFE.Binding rule is
                                        ' unchanged.
                                        RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(i)), DateText)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(i)), DateText)

                                        If i > StudyGroup Then
                                            Kount1 = 0
                                            Kount2 = 0
                                            If Rows = 1 Then
                                                For t1 = 1 To SimulationCount
                                                    If Data3(del, i - StudyGroup, t1) < .BE.LoBndZ(i) Then
                                                        Kount1 += 1
                                                    ElseIf Data3(del, i - StudyGroup, t1) > .BFE.HiBndZ(i) Then
                                                        Kount2 += 1
                                                    End If
                                                Next
                                            Else
                                                For t1 = 1 To SimulationCount
                                                    If BadEm(t1) = 0 Then
                                                        If Data3(del, i - StudyGroup, t1) < .BE.LoBndZ(i) Then
                                                            Kount1 += 1
                                                            BadEm(t1) = 1
                                                        End If
                                                    End If
                                                    If _looks(0).BFE.Binding = 0 Then
                                                        If BadEm(t1) = 0 Then
                                                            If Data3(del, i - StudyGroup, t1) > .BFE.HiBndZ(i) Then
                                                                Kount2 += 1
                                                                BadEm(t1) = 1
                                                            End If
                                                        End If
                                                    ElseIf Data3(del, i - StudyGroup, t1) > .BFE.HiBndZ(i) Then
                                                        Kount2 += 1
                                                    End If
                                                Next
                                            End If
                                            PwrSumz(i) = Kount1 / SimulationCount
                                            PwrSumzL(i) = Kount2 / SimulationCount
                                        End If

                                        RowBuffer(5) = FormatValue(i, StudyGroup, PwrSumz(i), _propsActFormat)
                                        RowBuffer(7) = FormatValue(i, StudyGroup, PwrSumzL(i), _propsActFormat)
                                    End If
                                End With

                                AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, ReportSheet, "", 0)

                            ' Four bounds are tested: BE with BFE on one side, and BH with BFH on
                            ' the other. Design 5 forces AlternativeHypo to 2. Proportions land in
                            ' cells 5, 7, 9 and 11 (PwrSumz, PwrSumzL, PwrSumzU, PwrSumzU2), next
                            ' to bound cells 4, 6, 8 and 10.
                            Case 5, 6

                                With _looks(StudyGroup)
                                    If _looks(0).GSDesign = 5 Then
                                        _looks(0).AlternativeHypo = 2
                                    End If
                                    If _looks(0).AlternativeHypo = 2 Then
                                        RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(i)), DateText)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(i)), DateText)
                                        RowBuffer(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(i)), DateText)
                                        RowBuffer(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(i)), DateText)

                                        If i > StudyGroup Then
                                            Kount1 = 0
                                            Kount2 = 0
                                            Kount3 = 0
                                            Kount4 = 0
                                            ' With Rows 1 the two pairs are scored independently.
                                            ' Within each pair the ElseIf keeps the counts
                                            ' exclusive, but one value can add to one count of
                                            ' each pair.
                                            If Rows = 1 Then
                                                For t1 = 1 To SimulationCount
                                                    If Data3(del, i - StudyGroup, t1) > .BE.HiBndZ(i) Then
                                                        Kount1 += 1
                                                    ElseIf Data3(del, i - StudyGroup, t1) < .BFE.LoBndZ(i) Then
                                                        Kount2 += 1
                                                    End If
                                                    If Data3(del, i - StudyGroup, t1) < .BH.LoBndZ(i) Then
                                                        Kount3 += 1
                                                    ElseIf Data3(del, i - StudyGroup, t1) > .BFH.HiBndZ(i) Then
                                                        Kount4 += 1
                                                    End If
                                                Next
                                            Else
                                                For t1 = 1 To SimulationCount
                                                    ' BE, BH and the futility-style tests all share
                                                    ' BadEm here. BE is tested first, then BH only for
                                                    ' simulations still unflagged, so a simulation is
                                                    ' counted for at most one of Kount1 and Kount3 over
                                                    ' all looks.
                                                    If BadEm(t1) = 0 Then
                                                        If Data3(del, i - StudyGroup, t1) > .BE.HiBndZ(i) Then
                                                            Kount1 += 1
                                                            BadEm(t1) = 1
                                                        End If
                                                    End If
                                                    If BadEm(t1) = 0 Then
                                                        If Data3(del, i - StudyGroup, t1) < .BH.LoBndZ(i) Then
                                                            Kount3 += 1
                                                            BadEm(t1) = 1
                                                        End If
                                                    End If

                                                    ' For a simulation still unflagged, BFE.Binding and
                                                    ' BFH.Binding decide which counts also stop it.
                                                    ' Example bounds: BE above 2.5, BFE below 0.5, BH
                                                    ' below −2.5, BFH above −0.5. A value of 0.0 lies in
                                                    ' both BFE and BFH regions; −1.0 lies only in the
                                                    ' BFE region.
                                                    If BadEm(t1) = 0 Then
                                                        ' When both are 0, a count happens only inside both
                                                        ' regions at once, and it adds to Kount2 and Kount4
                                                        ' and stops the simulation. With the example bounds,
                                                        ' 0.0 is counted and stopped, while −1.0 is not
                                                        ' counted at all.
                                                        If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                            If Data3(del, i - StudyGroup, t1) < .BFE.LoBndZ(i) And Data3(del, i - StudyGroup, t1) > .BFH.HiBndZ(i) Then
                                                                Kount2 += 1
                                                                Kount4 += 1
                                                                BadEm(t1) = 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                            If Data3(del, i - StudyGroup, t1) < .BFE.LoBndZ(i) And Data3(del, i - StudyGroup, t1) > .BFH.HiBndZ(i) Then
                                                                Kount2 += 1
                                                                BadEm(t1) = 1
                                                            End If
                                                            If Data3(del, i - StudyGroup, t1) > .BFH.HiBndZ(i) Then
                                                                Kount4 += 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                            If Data3(del, i - StudyGroup, t1) < .BFE.LoBndZ(i) Then
                                                                Kount2 += 1
                                                            End If
                                                            If Data3(del, i - StudyGroup, t1) < .BFE.LoBndZ(i) And Data3(del, i - StudyGroup, t1) > .BFH.HiBndZ(i) Then
                                                                Kount4 += 1
                                                                BadEm(t1) = 1
                                                            End If
                                                        Else
                                                            ' Every other combination of binding values,
                                                            ' including both 1, counts each region on its own
                                                            ' and never stops the simulation. The same unflagged
                                                            ' simulation can therefore be counted again at later
                                                            ' looks.
                                                            If Data3(del, i - StudyGroup, t1) < .BFE.LoBndZ(i) Then
                                                                Kount2 += 1
                                                            End If
                                                            If Data3(del, i - StudyGroup, t1) > .BFH.HiBndZ(i) Then
                                                                Kount4 += 1
                                                            End If
                                                        End If
                                                    End If
                                                Next
                                            End If
                                            ' Each proportion uses all SimulationCount simulations
                                            ' as its denominator, not only those still unflagged
                                            ' at this look.
                                            PwrSumz(i) = Kount1 / SimulationCount
                                            PwrSumzL(i) = Kount2 / SimulationCount
                                            PwrSumzU(i) = Kount3 / SimulationCount
                                            PwrSumzU2(i) = Kount4 / SimulationCount
                                        End If

                                        RowBuffer(5) = FormatValue(i, StudyGroup, PwrSumz(i), _propsActFormat)
                                        RowBuffer(7) = FormatValue(i, StudyGroup, PwrSumzL(i), _propsActFormat)
                                        RowBuffer(9) = FormatValue(i, StudyGroup, PwrSumzU(i), _propsActFormat)
                                        RowBuffer(11) = FormatValue(i, StudyGroup, PwrSumzU2(i), _propsActFormat)
                                    Else
                                        ' Mirror branch: BE is tested below LoBndZ, BFE above
                                        ' HiBndZ, BH above HiBndZ and BFH below LoBndZ. Both the
                                        ' Rows handling and the binding cases keep the same
                                        ' structure with these sides swapped.
                                        RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(i)), DateText)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(i)), DateText)
                                        RowBuffer(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(i)), DateText)
                                        RowBuffer(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(i)), DateText)

                                        If i > StudyGroup Then
                                            Kount1 = 0
                                            Kount2 = 0
                                            Kount3 = 0
                                            Kount4 = 0
                                            If Rows = 1 Then
                                                For t1 = 1 To SimulationCount
                                                    If Data3(del, i - StudyGroup, t1) < .BE.LoBndZ(i) Then
                                                        Kount1 += 1
                                                    ElseIf Data3(del, i - StudyGroup, t1) > .BFE.HiBndZ(i) Then
                                                        Kount2 += 1
                                                    End If
                                                    If Data3(del, i - StudyGroup, t1) > .BH.HiBndZ(i) Then
                                                        Kount3 += 1
                                                    ElseIf Data3(del, i - StudyGroup, t1) < .BFH.LoBndZ(i) Then
                                                        Kount4 += 1
                                                    End If
                                                Next
                                            Else
                                                For t1 = 1 To SimulationCount
                                                    If BadEm(t1) = 0 Then
                                                        If Data3(del, i - StudyGroup, t1) < .BE.LoBndZ(i) Then
                                                            Kount1 += 1
                                                            BadEm(t1) = 1
                                                        End If
                                                    End If
                                                    If BadEm(t1) = 0 Then
                                                        If Data3(del, i - StudyGroup, t1) > .BH.HiBndZ(i) Then
                                                            Kount3 += 1
                                                            BadEm(t1) = 1
                                                        End If
                                                    End If

                                                    ' Same four binding cases as the other branch, with
                                                    ' the shared region now above the BFE bound and
                                                    ' below the BFH bound. Only the values that satisfy
                                                    ' both comparisons can count for both columns at
                                                    ' once.
                                                    If BadEm(t1) = 0 Then
                                                        If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                            If Data3(del, i - StudyGroup, t1) > .BFE.HiBndZ(i) And Data3(del, i - StudyGroup, t1) < .BFH.LoBndZ(i) Then
                                                                Kount2 += 1
                                                                Kount4 += 1
                                                                BadEm(t1) = 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                            If Data3(del, i - StudyGroup, t1) > .BFE.HiBndZ(i) And Data3(del, i - StudyGroup, t1) < .BFH.LoBndZ(i) Then
                                                                Kount2 += 1
                                                                BadEm(t1) = 1
                                                            End If
                                                            If Data3(del, i - StudyGroup, t1) < .BFH.LoBndZ(i) Then
                                                                Kount4 += 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                            If Data3(del, i - StudyGroup, t1) > .BFE.HiBndZ(i) Then
                                                                Kount2 += 1
                                                            End If
                                                            If Data3(del, i - StudyGroup, t1) > .BFE.HiBndZ(i) And Data3(del, i - StudyGroup, t1) < .BFH.LoBndZ(i) Then
                                                                Kount4 += 1
                                                                BadEm(t1) = 1
                                                            End If
                                                        Else
                                                            If Data3(del, i - StudyGroup, t1) > .BFE.HiBndZ(i) Then
                                                                Kount2 += 1
                                                            End If
                                                            If Data3(del, i - StudyGroup, t1) < .BFH.LoBndZ(i) Then
                                                                Kount4 += 1
                                                            End If
                                                        End If
                                                    End If
                                                Next
                                            End If
                                            PwrSumz(i) = Kount1 / SimulationCount
                                            PwrSumzL(i) = Kount2 / SimulationCount
                                            PwrSumzU(i) = Kount3 / SimulationCount
                                            PwrSumzU2(i) = Kount4 / SimulationCount
                                        End If

                                        RowBuffer(5) = FormatValue(i, StudyGroup, PwrSumz(i), _propsActFormat)
                                        RowBuffer(7) = FormatValue(i, StudyGroup, PwrSumzL(i), _propsActFormat)
                                        RowBuffer(9) = FormatValue(i, StudyGroup, PwrSumzU(i), _propsActFormat)
                                        RowBuffer(11) = FormatValue(i, StudyGroup, PwrSumzU2(i), _propsActFormat)
                                    End If
                                End With

                                ' Twelve cells, matching the twelve headings written for designs 5
                                ' and 6. This design group uses WriteFormattedValues instead of
                                ' AppendValues.
                                AutoReportModule.WriteFormattedValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, RowBuffer(8), 0, RowBuffer(9), 0, RowBuffer(10), 0, RowBuffer(11), 0, ReportSheet, "", 0)

                            ' Design 7 follows the same logic as design 4, including the
                            ' BFE.Binding rule and the cells used. A change to one of them would
                            ' normally need the same change in the other.
                            Case 7

                                With _looks(StudyGroup)
                                    If _looks(0).AlternativeHypo = 2 Then
                                        RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(i)), DateText)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(i)), DateText)

                                        If i > StudyGroup Then
                                            Kount1 = 0
                                            Kount2 = 0
                                            If Rows = 1 Then
                                                For t1 = 1 To SimulationCount
                                                    If Data3(del, i - StudyGroup, t1) > .BE.HiBndZ(i) Then
                                                        Kount1 += 1
                                                    ElseIf Data3(del, i - StudyGroup, t1) < .BFE.LoBndZ(i) Then
                                                        Kount2 += 1
                                                    End If
                                                Next
                                            Else
                                                For t1 = 1 To SimulationCount
                                                    If BadEm(t1) = 0 Then
                                                        If Data3(del, i - StudyGroup, t1) > .BE.HiBndZ(i) Then
                                                            Kount1 += 1
                                                            BadEm(t1) = 1
                                                        End If
                                                    End If
                                                    If _looks(0).BFE.Binding = 0 Then
                                                        If BadEm(t1) = 0 Then
                                                            If Data3(del, i - StudyGroup, t1) < .BFE.LoBndZ(i) Then
                                                                Kount2 += 1
                                                                BadEm(t1) = 1
                                                            End If
                                                        End If
                                                    ElseIf Data3(del, i - StudyGroup, t1) < .BFE.LoBndZ(i) Then
                                                        Kount2 += 1
                                                    End If
                                                Next
                                            End If
                                            PwrSumz(i) = Kount1 / SimulationCount
                                            PwrSumzL(i) = Kount2 / SimulationCount
                                        End If

                                        RowBuffer(5) = FormatValue(i, StudyGroup, PwrSumz(i), _propsActFormat)
                                        RowBuffer(7) = FormatValue(i, StudyGroup, PwrSumzL(i), _propsActFormat)
                                    Else
                                        RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(i)), DateText)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(i)), DateText)

                                        If i > StudyGroup Then
                                            Kount1 = 0
                                            Kount2 = 0
                                            If Rows = 1 Then
                                                For t1 = 1 To SimulationCount
                                                    If Data3(del, i - StudyGroup, t1) < .BE.LoBndZ(i) Then
                                                        Kount1 += 1
                                                    ElseIf Data3(del, i - StudyGroup, t1) > .BFE.HiBndZ(i) Then
                                                        Kount2 += 1
                                                    End If
                                                Next
                                            Else
                                                For t1 = 1 To SimulationCount
                                                    If BadEm(t1) = 0 Then
                                                        If Data3(del, i - StudyGroup, t1) < .BE.LoBndZ(i) Then
                                                            Kount1 += 1
                                                            BadEm(t1) = 1
                                                        End If
                                                    End If
                                                    If _looks(0).BFE.Binding = 0 Then
                                                        If BadEm(t1) = 0 Then
                                                            If Data3(del, i - StudyGroup, t1) > .BFE.HiBndZ(i) Then
                                                                Kount2 += 1
                                                                BadEm(t1) = 1
                                                            End If
                                                        End If
                                                    ElseIf Data3(del, i - StudyGroup, t1) > .BFE.HiBndZ(i) Then
                                                        Kount2 += 1
                                                    End If
                                                Next
                                            End If
                                            PwrSumz(i) = Kount1 / SimulationCount
                                            PwrSumzL(i) = Kount2 / SimulationCount
                                        End If

                                        RowBuffer(5) = FormatValue(i, StudyGroup, PwrSumz(i), _propsActFormat)
                                        RowBuffer(7) = FormatValue(i, StudyGroup, PwrSumzL(i), _propsActFormat)
                                    End If
                                End With

                                AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, ReportSheet, "", 0)

                            ' Designs 8 and 9 repeat the logic of designs 5 and 6, with design 8
                            ' forcing AlternativeHypo to 2. The headings above mirror this
                            ' grouping, so the two copies must be kept in step.
                            Case 8, 9

                                With _looks(StudyGroup)
                                    If _looks(0).GSDesign = 8 Then
                                        _looks(0).AlternativeHypo = 2
                                    End If
                                    If _looks(0).AlternativeHypo = 2 Then
                                        RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(i)), DateText)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(i)), DateText)
                                        RowBuffer(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(i)), DateText)
                                        RowBuffer(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(i)), DateText)

                                        If i > StudyGroup Then
                                            Kount1 = 0
                                            Kount2 = 0
                                            Kount3 = 0
                                            Kount4 = 0
                                            If Rows = 1 Then
                                                For t1 = 1 To SimulationCount
                                                    If Data3(del, i - StudyGroup, t1) > .BE.HiBndZ(i) Then
                                                        Kount1 += 1
                                                    ElseIf Data3(del, i - StudyGroup, t1) < .BFE.LoBndZ(i) Then
                                                        Kount2 += 1
                                                    End If
                                                    If Data3(del, i - StudyGroup, t1) < .BH.LoBndZ(i) Then
                                                        Kount3 += 1
                                                    ElseIf Data3(del, i - StudyGroup, t1) > .BFH.HiBndZ(i) Then
                                                        Kount4 += 1
                                                    End If
                                                Next
                                            Else
                                                For t1 = 1 To SimulationCount
                                                    If BadEm(t1) = 0 Then
                                                        If Data3(del, i - StudyGroup, t1) > .BE.HiBndZ(i) Then
                                                            Kount1 += 1
                                                            BadEm(t1) = 1
                                                        End If
                                                    End If
                                                    If BadEm(t1) = 0 Then
                                                        If Data3(del, i - StudyGroup, t1) < .BH.LoBndZ(i) Then
                                                            Kount3 += 1
                                                            BadEm(t1) = 1
                                                        End If
                                                    End If

                                                    If BadEm(t1) = 0 Then
                                                        If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                            If Data3(del, i - StudyGroup, t1) < .BFE.LoBndZ(i) And Data3(del, i - StudyGroup, t1) > .BFH.HiBndZ(i) Then
                                                                Kount2 += 1
                                                                Kount4 += 1
                                                                BadEm(t1) = 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                            If Data3(del, i - StudyGroup, t1) < .BFE.LoBndZ(i) And Data3(del, i - StudyGroup, t1) > .BFH.HiBndZ(i) Then
                                                                Kount2 += 1
                                                                BadEm(t1) = 1
                                                            End If
                                                            If Data3(del, i - StudyGroup, t1) > .BFH.HiBndZ(i) Then
                                                                Kount4 += 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                            If Data3(del, i - StudyGroup, t1) < .BFE.LoBndZ(i) Then
                                                                Kount2 += 1
                                                            End If
                                                            If Data3(del, i - StudyGroup, t1) < .BFE.LoBndZ(i) And Data3(del, i - StudyGroup, t1) > .BFH.HiBndZ(i) Then
                                                                Kount4 += 1
                                                                BadEm(t1) = 1
                                                            End If
                                                        Else
                                                            If Data3(del, i - StudyGroup, t1) < .BFE.LoBndZ(i) Then
                                                                Kount2 += 1
                                                            End If
                                                            If Data3(del, i - StudyGroup, t1) > .BFH.HiBndZ(i) Then
                                                                Kount4 += 1
                                                            End If
                                                        End If
                                                    End If
                                                Next
                                            End If
                                            PwrSumz(i) = Kount1 / SimulationCount
                                            PwrSumzL(i) = Kount2 / SimulationCount
                                            PwrSumzU(i) = Kount3 / SimulationCount
                                            PwrSumzU2(i) = Kount4 / SimulationCount
                                        End If

                                        RowBuffer(5) = FormatValue(i, StudyGroup, PwrSumz(i), _propsActFormat)
                                        RowBuffer(7) = FormatValue(i, StudyGroup, PwrSumzL(i), _propsActFormat)
                                        RowBuffer(9) = FormatValue(i, StudyGroup, PwrSumzU(i), _propsActFormat)
                                        RowBuffer(11) = FormatValue(i, StudyGroup, PwrSumzU2(i), _propsActFormat)
                                    Else
                                        RowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(i)), DateText)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(i)), DateText)
                                        RowBuffer(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(i)), DateText)
                                        RowBuffer(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(i)), DateText)

                                        If i > StudyGroup Then
                                            Kount1 = 0
                                            Kount2 = 0
                                            Kount3 = 0
                                            Kount4 = 0
                                            If Rows = 1 Then
                                                For t1 = 1 To SimulationCount
                                                    If Data3(del, i - StudyGroup, t1) < .BE.LoBndZ(i) Then
                                                        Kount1 += 1
                                                    ElseIf Data3(del, i - StudyGroup, t1) > .BFE.HiBndZ(i) Then
                                                        Kount2 += 1
                                                    End If
                                                    If Data3(del, i - StudyGroup, t1) > .BH.HiBndZ(i) Then
                                                        Kount3 += 1
                                                    ElseIf Data3(del, i - StudyGroup, t1) < .BFH.LoBndZ(i) Then
                                                        Kount4 += 1
                                                    End If
                                                Next
                                            Else
                                                For t1 = 1 To SimulationCount
                                                    If BadEm(t1) = 0 Then
                                                        If Data3(del, i - StudyGroup, t1) < .BE.LoBndZ(i) Then
                                                            Kount1 += 1
                                                            BadEm(t1) = 1
                                                        End If
                                                    End If
                                                    If BadEm(t1) = 0 Then
                                                        If Data3(del, i - StudyGroup, t1) > .BH.HiBndZ(i) Then
                                                            Kount3 += 1
                                                            BadEm(t1) = 1
                                                        End If
                                                    End If

                                                    If BadEm(t1) = 0 Then
                                                        If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                            If Data3(del, i - StudyGroup, t1) > .BFE.HiBndZ(i) And Data3(del, i - StudyGroup, t1) < .BFH.LoBndZ(i) Then
                                                                Kount2 += 1
                                                                Kount4 += 1
                                                                BadEm(t1) = 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                            If Data3(del, i - StudyGroup, t1) > .BFE.HiBndZ(i) And Data3(del, i - StudyGroup, t1) < .BFH.LoBndZ(i) Then
                                                                Kount2 += 1
                                                                BadEm(t1) = 1
                                                            End If
                                                            If Data3(del, i - StudyGroup, t1) < .BFH.LoBndZ(i) Then
                                                                Kount4 += 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                            If Data3(del, i - StudyGroup, t1) > .BFE.HiBndZ(i) Then
                                                                Kount2 += 1
                                                            End If
                                                            If Data3(del, i - StudyGroup, t1) > .BFE.HiBndZ(i) And Data3(del, i - StudyGroup, t1) < .BFH.LoBndZ(i) Then
                                                                Kount4 += 1
                                                                BadEm(t1) = 1
                                                            End If
                                                        Else
                                                            If Data3(del, i - StudyGroup, t1) > .BFE.HiBndZ(i) Then
                                                                Kount2 += 1
                                                            End If
                                                            If Data3(del, i - StudyGroup, t1) < .BFH.LoBndZ(i) Then
                                                                Kount4 += 1
                                                            End If
                                                        End If
                                                    End If
                                                Next
                                            End If
                                            PwrSumz(i) = Kount1 / SimulationCount
                                            PwrSumzL(i) = Kount2 / SimulationCount
                                            PwrSumzU(i) = Kount3 / SimulationCount
                                            PwrSumzU2(i) = Kount4 / SimulationCount
                                        End If

                                        RowBuffer(5) = FormatValue(i, StudyGroup, PwrSumz(i), _propsActFormat)
                                        RowBuffer(7) = FormatValue(i, StudyGroup, PwrSumzL(i), _propsActFormat)
                                        RowBuffer(9) = FormatValue(i, StudyGroup, PwrSumzU(i), _propsActFormat)
                                        RowBuffer(11) = FormatValue(i, StudyGroup, PwrSumzU2(i), _propsActFormat)
                                    End If
                                End With

                                AutoReportModule.WriteFormattedValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, RowBuffer(8), 0, RowBuffer(9), 0, RowBuffer(10), 0, RowBuffer(11), 0, ReportSheet, "", 0)

                        End Select

                    Next

                    ' After the last row of a scenario, a footer line from the string table is
                    ' appended. The sheet layout is then applied so the block is laid out
                    ' together.
                    If StudyGroup < _lastIndex Then
                        AutoReportModule.AddFooterText(StringTable.ReadString(1125073), 0, ReportSheet, 0)
                    ElseIf StudyGroup = _lastIndex And _lastIndex = _firstIndex Then
                        AutoReportModule.AddFooterText(StringTable.ReadString(1125261), 0, ReportSheet, 0)
                    End If
                    ' Applied once per scenario table, so every scenario gets the same page layout
                    ' settings.
                    AutoReportModule.ApplyKeepTogetherLayout(ReportSheet, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

                Next
            Else

                ' When no look remains after StudyGroup, nothing is simulated. Each selected
                ' scenario only gets a title, a few descriptive lines and a closing line.
                delTextCount = 0

                For delNo = 1 To _looks(0).NumDels

                    If delNo = 1 And _looks(0).DelDesignFlag = 0 Then
                        Continue For
                    End If
                    If delNo = 2 And _looks(0).DelDataFlag = 0 Then
                        Continue For
                    End If

                    ' Since titleShown2 is 0 here, the following test always passes. Each scenario
                    ' therefore writes its heading block, and errorCode ends the scenario at 1.
                    titleShown2 = 0
                    errorCode = 0

                    If errorCode = 0 Or titleShown2 = 0 Then

                        titleShown2 = 1
                        If delNo = 2 Then
                            ' For scenario 2 the title reports the difference between the last
                            ' look's observed M1.Mean and M2.Mean. Other scenarios use the current
                            ' look's Del(delNo).Delta.
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(_lastIndex).M1.Mean - _looks(_lastIndex).M2.Mean, StringTable.ReadString(181898)), 0, ReportSheet)
                        Else
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(StudyGroup).Del(delNo).Delta, StringTable.ReadString(181898)), 0, ReportSheet)
                        End If

                        ' A fixed string from the table takes the place that holds the simulation
                        ' count in the simulated report.
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, StringTable.ReadString(167297), 0, ReportSheet, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, ReportSheet, 3)

                        ' The means follow the title's rule: scenario 2 uses the last look's
                        ' observed means and their difference, while other scenarios use the
                        ' design values from _looks(0).Del(delNo).
                        If delNo = 2 Then
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815005), 0, ListSamples.FormatNumberValue(_looks(_lastIndex).M1.Mean, StringTable.ReadString(181898)), 0, ReportSheet, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815012), 0, ListSamples.FormatNumberValue(_looks(_lastIndex).M2.Mean, StringTable.ReadString(181898)), 0, ReportSheet, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, ListSamples.FormatNumberValue(_looks(_lastIndex).M1.Mean - _looks(_lastIndex).M2.Mean, StringTable.ReadString(181898)), 0, ReportSheet, 3)
                        Else
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815005), 0, _looks(0).Del(delNo).M1, 0, ReportSheet, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815012), 0, _looks(0).Del(delNo).M2, 0, ReportSheet, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, _looks(0).Del(delNo).Delta, 0, ReportSheet, 3)
                        End If
                    End If

                    ' Raised once per scenario in this branch. The value returned through
                    ' errorCode is therefore 1 after any summary block.
                    errorCode += 1

                    ' An empty line separates the heading block from the closing text. The closing
                    ' text uses the same string as the simulated report's single-look footer.
                    AutoReportModule.AppendFormattedNumber("", 0, ReportSheet, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125261), 0, ReportSheet, 3)
                    ' Same layout call as for the simulated tables, so summary blocks match them
                    ' on the page.
                    AutoReportModule.ApplyKeepTogetherLayout(ReportSheet, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

                Next

            End If

        End Sub

    End Class
End Namespace
