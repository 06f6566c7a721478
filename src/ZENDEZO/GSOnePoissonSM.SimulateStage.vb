' Estimates by simulation how often a group sequential test, starting from a given look, would
' cross each remaining boundary, and writes the results as report tables. For each enabled
' scenario it builds many complete data sets. Each keeps the current look's observed values and
' draws the rest, and one statistic per remaining look and path is stored. A second pass walks
' every look, writes a header once per scenario, and writes one row per look comparing the stored
' statistics with the BE, BH, BFE and BFH bounds the design uses. At the last look nothing is
' simulated and only a short block per scenario is written.
Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoissonSM

    ''' <summary>
    ''' curLook picks the _lookTypes entry whose data, plan and bounds are used. Entry 0 holds the
    ''' design-wide settings: scenario count, enable flags, GSDesign, binding flags, NIM and
    ''' AlternativeHypo. lineCount is ByRef. It is reset per enabled scenario and counts rows, so
    ''' the caller gets LookCount when curLook &lt; LookCount and 1 otherwise. It keeps its entry
    ''' value when no scenario is enabled. The method writes into the shared _heReport and
    ''' _rowBuffer and can change _lookTypes(0).AlternativeHypo.
    ''' </summary>
    Private Sub SimulateStage(ByVal curLook As Integer, ByRef lineCount As Integer)

        ' Per-path flag, set to 1 once a path has been counted at some look, read only when
        ' _seedValue is not 1. It is shared by the BE check, the BFE check and, in the four-bound
        ' designs, the BH and BFH checks. A path counted for one of them is therefore skipped by
        ' the later ones.
        Dim stopped() As Integer = Nothing
        ' Separate per-path flag for BH crossings, used only by designs 2 and 3, so a path can be
        ' counted once for BE and once for BH over the looks.
        Dim stoppedHarm() As Integer = Nothing
        ' Holds every simulated statistic so the report pass can compare the same values with each
        ' bound. It is only allocated when curLook < LookCount.
        Dim simZ(,,) As Double = Nothing

        ' Per-look crossing counts. Each is set to 0 before its look is tallied and then divided
        ' by _simulationCount.
        Dim countEff As Integer
        Dim countHarm As Integer
        Dim countFutE As Integer
        Dim countFutH As Integer

        Dim item As Integer
        Dim delIdx As Integer
        Dim sim As Integer
        Dim ahead As Integer
        Dim look As Integer
        ' nObserved is the count already observed at the current look, nTotal the planned final
        ' count, and nAtLook the planned count at one future look.
        Dim nObserved As Integer
        Dim nTotal As Integer
        Dim nAtLook As Integer
        ' 0 until the scenario header is written, then 1. Together with lineCount it makes the
        ' header print once per scenario.
        Dim headerDone As Integer

        Dim observed() As Double
        Dim sample() As Double
        Dim probEff() As Double
        Dim probHarm() As Double
        Dim probFutE() As Double
        Dim probFutH() As Double
        Dim zValue As Double

        Dim combos As Object
        Dim prefix As String

        ' Simulation is needed only when looks remain after curLook. Otherwise the last branch of
        ' the method writes a summary block per scenario, and simZ stays Nothing.
        If curLook < LookCount Then
            ' The last look's planned count, taken from the current look's plan, sets the length
            ' of every simulated data set.
            nTotal = SpecialFunctions.ToCount(_lookTypes(curLook).N1(LookCount))
            ' Only the M1 group's values X1 are copied, 1-based, so slot 0 of observed is never
            ' filled.
            nObserved = CInt(_lookTypes(curLook).M1.N)
            ReDim observed(nObserved)
            For item = 1 To nObserved
                observed(item) = _lookTypes(curLook).X1(item)
            Next item
            ' Indexed as (scenario, looks ahead, path), all counted from 1; slot 0 on each axis
            ' stays 0. The size is (NumDels+1)(LookCount-curLook+1)(_simulationCount+1). For example, 2
            ' scenarios, 4 remaining looks and 10000 paths take 3*5*10001 = 150015 doubles, about
            ' 1.2 MB.
            ReDim simZ(_lookTypes(0).NumDels, LookCount - curLook, _simulationCount)
            ' Scenario 1 is skipped when DelDesignFlag is 0, and scenario 2 when DelDataFlag is 0;
            ' a scenario index above 2 always runs. The same filter is repeated in both report
            ' loops, so simZ slots of skipped scenarios stay 0 and are never read.
            For delIdx = 1 To _lookTypes(0).NumDels
                If delIdx = 1 And _lookTypes(0).DelDesignFlag = 0 Then
                    Continue For
                End If
                If delIdx = 2 And _lookTypes(0).DelDataFlag = 0 Then
                    Continue For
                End If
                ' Paths are numbered from 1 to match the third axis of simZ and the stopped flags.
                For sim = 1 To _simulationCount
                    ' A progress note goes to the panel's notes box every 1000 paths. For example,
                    ' 10000 paths give 10 notes, and fewer than 1000 paths give none.
                    If sim Mod 1000 = 0 Then
                        With _panelForm
                            StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1124510) & sim.ToString & StringTable.ReadString(49839) & _simulationCount.ToString & StringTable.ReadString(37224))
                        End With
                    End If
                    ' Reallocated per path so no draw from the previous path remains. The first
                    ' nObserved slots repeat the observed data on every path, and only the tail is
                    ' random. For example, 40 observed and 100 planned give 60 draws per path, or
                    ' 600000 draws for 10000 paths. The copy needs nObserved no larger than nTotal
                    ' to stay inside the array.
                    ReDim sample(nTotal)
                    For item = 1 To nObserved
                        sample(item) = observed(item)
                    Next item
                    For item = nObserved + 1 To nTotal
                        ' Scenario 2 after look 0 draws with the current look's observed M1 mean.
                        ' At look 0, scenario 2 uses its design value M1, as every other scenario
                        ' does. The header further down reports the same choice of values, so the
                        ' two places describe the same case.
                        If delIdx = 2 Then
                            If curLook > 0 Then
                                sample(item) = DistributionModule.SampleTruncatedExponential(_lookTypes(curLook).M1.Mean)
                            Else
                                sample(item) = DistributionModule.SampleTruncatedExponential(_lookTypes(0).Del(delIdx).M1)
                            End If
                        Else
                            sample(item) = DistributionModule.SampleTruncatedExponential(_lookTypes(0).Del(delIdx).M1)
                        End If
                    Next item
                    ' ahead counts looks after curLook, so look curLook+ahead lands in simZ slot
                    ' ahead, and the report pass reads it back as look - curLook. For example,
                    ' curLook 1 and look 3 use slot 2, and the loop runs LookCount - curLook
                    ' times.
                    For ahead = 1 To LookCount - curLook
                        ' Planned count at look curLook+ahead from the current look's plan,
                        ' converted with SpecialFunctions.ToCount like nTotal.
                        nAtLook = SpecialFunctions.ToCount(_lookTypes(curLook).N1(curLook + ahead))
                        ' The whole sample array is passed together with the planned count for
                        ' this look. AlternativeHypo is read here as it stood on entry. The report
                        ' pass below writes 2 into it for designs 2, 5 and 8, which this call's
                        ' statistics do not reflect but later calls read.
                        zValue = CDbl(PlotFrameLayout.ReversedEquivalenceStatistic(nAtLook, sample, _lookTypes(0).Sig2K(0), _lookTypes(0).AlternativeHypo, _lookTypes(0).NIM))
                        simZ(delIdx, ahead, sim) = zValue
                    Next ahead
                Next sim
            Next delIdx
        End If


        If curLook < LookCount Then
            ' Sets the zero slot of the current look's BE cumulative spending to 0 before the
            ' tables are built.
            _lookTypes(curLook).BE.LoSpentCum(0) = 0
            combos = SpecialFunctions.CountCombinations(curLook, LookCount - 1)
            For delIdx = 1 To _lookTypes(0).NumDels
                If delIdx = 1 And _lookTypes(0).DelDesignFlag = 0 Then
                    Continue For
                End If
                If delIdx = 2 And _lookTypes(0).DelDataFlag = 0 Then
                    Continue For
                End If
                ' Reset for each scenario so the header condition holds on that scenario's first
                ' look, and so lineCount counts only this table's rows.
                headerDone = 0
                lineCount = 0
                ' When _seedValue is 0, each scenario starts with every path active again. The
                ' _seedValue = 1 loops never read these flags.
                If _seedValue = 0 Then
                    ReDim stopped(_simulationCount)
                    ReDim stoppedHarm(_simulationCount)
                End If
                ' Fresh zero-filled arrays per scenario, indexed by look from 1. Entries for looks
                ' up to curLook are never set, so 0 is what FormatProbability receives for them.
                ReDim probEff(LookCount)
                ReDim probHarm(LookCount)
                ReDim probFutE(LookCount)
                ReDim probFutH(LookCount)
                For look = 1 To LookCount
                    ' True only on the first look, since headerDone becomes 1 here and lineCount
                    ' rises after every row.
                    If lineCount = 0 Or headerDone = 0 Then
                        headerDone = 1
                        ' The title carries the current look's delta for this scenario. The calls
                        ' after it add the simulation count, the seed text, the binding rules, the
                        ' design notes, the hypothesis and NIM.
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_lookTypes(curLook).Del(delIdx).Delta, StringTable.ReadString(181898)), 0, _heReport)

                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, ListSamples.FormatNumberValue(_simulationCount, 0), 0, _heReport, 3)
                        AutoReportModule.AppendFormattedNumber(TextBuilder.FormatSeed(_randomSeed, _seedWasGenerated, StringTable.ReadString(532631)), 0, _heReport, 3)
                        PlotFrameLayout.AddBindingRules(_lookTypes(0), _heReport)
                        PlotFrameLayout.WriteDesignNotes(_seedValue, _lookTypes(0), _heReport)
                        'Alternative Hypothesis
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _lookTypes(0).AltHypoStr, 0, _heReport, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, _lookTypes(0).NIM, 0, _heReport, 3)
                        ' Scenario 2 after look 0 reports the current look's observed M1 and M2
                        ' means and delta, the same mean used to draw its paths. All other cases
                        ' report the scenario's design values.
                        If delIdx = 2 Then
                            If curLook > 0 Then
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815455), 0, ListSamples.FormatNumberValue(_lookTypes(curLook).M1.Mean, StringTable.ReadString(181898)), 0, _heReport, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815460), 0, ListSamples.FormatNumberValue(_lookTypes(curLook).M2.Mean, StringTable.ReadString(181898)), 0, _heReport, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, ListSamples.FormatNumberValue(_lookTypes(curLook).Del(delIdx).Delta, StringTable.ReadString(181898)), 0, _heReport, 3)
                            Else
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815455), 0, _lookTypes(0).Del(delIdx).M1, 0, _heReport, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815460), 0, _lookTypes(0).Del(delIdx).M2, 0, _heReport, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _lookTypes(0).Del(delIdx).Delta, 0, _heReport, 3)
                            End If
                        Else
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815455), 0, _lookTypes(0).Del(delIdx).M1, 0, _heReport, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815460), 0, _lookTypes(0).Del(delIdx).M2, 0, _heReport, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _lookTypes(0).Del(delIdx).Delta, 0, _heReport, 3)
                        End If
                        ' Column headers per design. Design 1 has one bound column pair; designs
                        ' 2, 3, 4 and 7 have two; designs 5, 6, 8 and 9 have four, plus an extra
                        ' top line. The widths match the AppendValues calls in the row Select
                        ' below: 5, 7 or 11 values.
                        Select Case _lookTypes(0).GSDesign
                            Case 1
                                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(905604), 0, _heReport)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _heReport)

                            Case 2, 3
                                ' Design 2 forces the upper-tail form by writing AlternativeHypo =
                                ' 2 into the shared design entry. The change outlives this call,
                                ' and the row section repeats it.
                                If _lookTypes(0).GSDesign = 2 Then _lookTypes(0).AlternativeHypo = 2
                                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124648), 0, "", 0, StringTable.ReadString(1124685), 0, _heReport)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _heReport)

                            Case 4
                                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, _heReport)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _heReport)

                            Case 5, 6
                                If _lookTypes(0).GSDesign = 5 Then _lookTypes(0).AlternativeHypo = 2
                                ' The two spanning labels swap position with the tail, following
                                ' which side each pair of bounds falls on.
                                If _lookTypes(0).AlternativeHypo = 2 Then
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, _heReport)
                                Else
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, _heReport)
                                End If
                                AutoReportModule.InvokeWithArguments("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, _heReport)
                                AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, _heReport)

                            Case 7
                                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, _heReport)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _heReport)

                            Case 8, 9
                                If _lookTypes(0).GSDesign = 8 Then _lookTypes(0).AlternativeHypo = 2
                                If _lookTypes(0).AlternativeHypo = 2 Then
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, _heReport)
                                Else
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, _heReport)
                                End If
                                AutoReportModule.InvokeWithArguments("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, _heReport)
                                AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, _heReport)
                        End Select
                    End If
                    ' Counts rows written in this scenario's table. The final value reaches the
                    ' caller through the ByRef parameter.
                    lineCount = lineCount + 1

                    ' A fresh 21-slot buffer per row, so any slot not set for this row holds
                    ' Nothing rather than the previous row's text. Slot 2 is never filled and
                    ' never written.
                    ReDim _rowBuffer(20)
                    With _lookTypes(curLook)
                        ' Looks after curLook are planned, not yet observed. Their count gets a
                        ' prefix string and their statistic column stays empty.
                        If look > curLook Then
                            prefix = StringTable.ReadString(195739)
                        Else
                            prefix = ""
                        End If
                        _rowBuffer(0) = look.ToString
                        _rowBuffer(1) = prefix & ListSamples.FormatNumberValue(.N1(look), _n1Text)
                        ' -1.7E+308 marks a missing statistic. When the current look's Z holds it,
                        ' slot 3 is left Nothing; otherwise each past or current look shows its
                        ' own stored Z.
                        If look <= curLook Then
                            If .Z <> -1.7E+308 Then
                                _rowBuffer(3) = ListSamples.FormatNumberValue(_lookTypes(look).Z, _colorScheme)
                            End If
                        Else
                            _rowBuffer(3) = ""
                        End If
                    End With

                    ' Each design fills its bound and share columns. Bounds are shown for every
                    ' look, but shares are computed only for looks after curLook.
                    Select Case _lookTypes(0).GSDesign
                        Case 1
                            With _lookTypes(curLook)
                                ' AlternativeHypo = 2 tests the upper tail, counting paths
                                ' strictly above BE.HiBndZ. Any other value tests the lower tail
                                ' against BE.LoBndZ with the comparisons reversed.
                                If _lookTypes(0).AlternativeHypo = 2 Then
                                    _rowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(look)), _warningMessage)
                                    If look > curLook Then
                                        countEff = 0
                                        ' _seedValue = 1 counts each look on its own, so a path
                                        ' above the bound at looks 2 and 3 counts at both.
                                        ' Otherwise stopped keeps only the first crossing. For
                                        ' example, with 10000 paths, 300 paths cross first at look
                                        ' 2 and 500 more at look 3, and 200 of the first group are
                                        ' still above the bound at look 3. The first mode then
                                        ' gives 0.07 at look 3, and the second gives 0.05.
                                        If _seedValue = 1 Then
                                            For sim = 1 To _simulationCount
                                                If simZ(delIdx, look - curLook, sim) > .BE.HiBndZ(look) Then
                                                    countEff = countEff + 1
                                                End If
                                            Next sim
                                        Else
                                            For sim = 1 To _simulationCount
                                                ' Skipping stopped paths makes this counter's shares
                                                ' add up to at most 1 over all looks.
                                                If stopped(sim) = 0 Then
                                                    If simZ(delIdx, look - curLook, sim) > .BE.HiBndZ(look) Then
                                                        countEff = countEff + 1
                                                        stopped(sim) = 1
                                                    End If
                                                End If
                                            Next sim
                                        End If
                                        ' This is a share of all paths, not of the paths still
                                        ' active. For example, 250 crossings among 10000 paths
                                        ' give 0.025. With _simulationCount = 0 the loops do nothing,
                                        ' and 0/0 gives NaN.
                                        probEff(look) = countEff / _simulationCount
                                    End If
                                Else
                                    ' Lower-tail form of the block above: strict less-than against
                                    ' BE.LoBndZ, with the same two counting modes.
                                    _rowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(look)), _warningMessage)
                                    If look > curLook Then
                                        countEff = 0
                                        If _seedValue = 1 Then
                                            For sim = 1 To _simulationCount
                                                If simZ(delIdx, look - curLook, sim) < .BE.LoBndZ(look) Then
                                                    countEff = countEff + 1
                                                End If
                                            Next sim
                                        Else
                                            For sim = 1 To _simulationCount
                                                If stopped(sim) = 0 Then
                                                    If simZ(delIdx, look - curLook, sim) < .BE.LoBndZ(look) Then
                                                        countEff = countEff + 1
                                                        stopped(sim) = 1
                                                    End If
                                                End If
                                            Next sim
                                        End If
                                        probEff(look) = countEff / _simulationCount
                                    End If
                                End If
                                ' FormatProbability also gets look and curLook. For looks up to
                                ' curLook, the share it receives is the 0 left by ReDim.
                                _rowBuffer(5) = FormatProbability(look, curLook, probEff(look), _propsActText)
                            End With
                            ' Writes columns 0, 1, 3, 4 and 5, in the order of the design-1 header
                            ' line.
                            AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _heReport, "", 0)

                        Case 2, 3
                            With _lookTypes(curLook)
                                ' Repeats the header's override on every row, so design 2 always
                                ' takes the upper-tail branch here.
                                If _lookTypes(0).GSDesign = 2 Then _lookTypes(0).AlternativeHypo = 2
                                If _lookTypes(0).AlternativeHypo = 2 Then
                                    _rowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(look)), _warningMessage)
                                    _rowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(look)), _warningMessage)
                                    If look > curLook Then
                                        countEff = 0
                                        countHarm = 0
                                        ' In this mode the ElseIf means a path above the BE bound
                                        ' at a look is not also tested against BH at that look.
                                        ' Each look is still counted independently of the others.
                                        If _seedValue = 1 Then
                                            For sim = 1 To _simulationCount
                                                If simZ(delIdx, look - curLook, sim) > .BE.HiBndZ(look) Then
                                                    countEff = countEff + 1
                                                ElseIf simZ(delIdx, look - curLook, sim) < .BH.LoBndZ(look) Then
                                                    countHarm = countHarm + 1
                                                End If
                                            Next sim
                                        Else
                                            ' BE and BH keep separate flags. A path that stopped
                                            ' for BE at one look can still be counted for BH at a
                                            ' later look, and the other way round. Each share sums
                                            ' to at most 1 over the looks, but the two do not
                                            ' exclude each other.
                                            For sim = 1 To _simulationCount
                                                If stopped(sim) = 0 Then
                                                    If simZ(delIdx, look - curLook, sim) > .BE.HiBndZ(look) Then
                                                        countEff = countEff + 1
                                                        stopped(sim) = 1
                                                    End If
                                                End If
                                                If stoppedHarm(sim) = 0 Then
                                                    If simZ(delIdx, look - curLook, sim) < .BH.LoBndZ(look) Then
                                                        countHarm = countHarm + 1
                                                        stoppedHarm(sim) = 1
                                                    End If
                                                End If
                                            Next sim
                                        End If
                                        ' Shares of all paths, not of active ones. For example,
                                        ' 120 BE and 30 BH crossings among 10000 paths give 0.012
                                        ' and 0.003.
                                        probEff(look) = countEff / _simulationCount
                                        probHarm(look) = countHarm / _simulationCount
                                    End If
                                    _rowBuffer(5) = FormatProbability(look, curLook, probEff(look), _propsActText)
                                    _rowBuffer(7) = FormatProbability(look, curLook, probHarm(look), _propsActText)
                                Else
                                    ' Lower-tail form: BE counts below BE.LoBndZ and BH counts
                                    ' above BH.HiBndZ, with the same two flag arrays.
                                    _rowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(look)), _warningMessage)
                                    _rowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(look)), _warningMessage)
                                    If look > curLook Then
                                        countEff = 0
                                        countHarm = 0
                                        If _seedValue = 1 Then
                                            For sim = 1 To _simulationCount
                                                If simZ(delIdx, look - curLook, sim) < .BE.LoBndZ(look) Then
                                                    countEff = countEff + 1
                                                ElseIf simZ(delIdx, look - curLook, sim) > .BH.HiBndZ(look) Then
                                                    countHarm = countHarm + 1
                                                End If
                                            Next sim
                                        Else
                                            For sim = 1 To _simulationCount
                                                If stopped(sim) = 0 Then
                                                    If simZ(delIdx, look - curLook, sim) < .BE.LoBndZ(look) Then
                                                        countEff = countEff + 1
                                                        stopped(sim) = 1
                                                    End If
                                                End If
                                                If stoppedHarm(sim) = 0 Then
                                                    If simZ(delIdx, look - curLook, sim) > .BH.HiBndZ(look) Then
                                                        countHarm = countHarm + 1
                                                        stoppedHarm(sim) = 1
                                                    End If
                                                End If
                                            Next sim
                                        End If
                                        probEff(look) = countEff / _simulationCount
                                        probHarm(look) = countHarm / _simulationCount
                                    End If
                                    _rowBuffer(5) = FormatProbability(look, curLook, probEff(look), _propsActText)
                                    _rowBuffer(7) = FormatProbability(look, curLook, probHarm(look), _propsActText)
                                End If
                            End With
                            AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6), 0, _rowBuffer(7), 0, _heReport, "", 0)

                        Case 4
                            With _lookTypes(curLook)
                                ' Design 4 pairs BE with a BFE bound on the opposite side. In the
                                ' upper tail it counts above BE.HiBndZ and below BFE.LoBndZ.
                                If _lookTypes(0).AlternativeHypo = 2 Then
                                    _rowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(look)), _warningMessage)
                                    _rowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(look)), _warningMessage)
                                    If look > curLook Then
                                        countEff = 0
                                        countFutE = 0
                                        If _seedValue = 1 Then
                                            For sim = 1 To _simulationCount
                                                If simZ(delIdx, look - curLook, sim) > .BE.HiBndZ(look) Then
                                                    countEff = countEff + 1
                                                ElseIf simZ(delIdx, look - curLook, sim) < .BFE.LoBndZ(look) Then
                                                    countFutE = countFutE + 1
                                                End If
                                            Next sim
                                        Else
                                            ' BE is tested first, so a path crossing BE at this
                                            ' look is already stopped when the BFE test runs.
                                            For sim = 1 To _simulationCount
                                                If stopped(sim) = 0 Then
                                                    If simZ(delIdx, look - curLook, sim) > .BE.HiBndZ(look) Then
                                                        countEff = countEff + 1
                                                        stopped(sim) = 1
                                                    End If
                                                End If
                                                ' With BFE.Binding = 0, a BFE crossing counts only
                                                ' for active paths and stops them. With any other
                                                ' value, it counts every path below the bound,
                                                ' stopped or not, and stops nothing. The same path
                                                ' can then add to countFutE at several looks, or
                                                ' after a BE stop. For example, a path stopped by BE
                                                ' at look 2 and below BFE at look 3 adds to
                                                ' countFutE only in the second case.
                                                If _lookTypes(0).BFE.Binding = 0 Then
                                                    If stopped(sim) = 0 Then
                                                        If simZ(delIdx, look - curLook, sim) < .BFE.LoBndZ(look) Then
                                                            countFutE = countFutE + 1
                                                            stopped(sim) = 1
                                                        End If
                                                    End If
                                                ElseIf simZ(delIdx, look - curLook, sim) < .BFE.LoBndZ(look) Then
                                                    countFutE = countFutE + 1
                                                End If
                                            Next sim
                                        End If
                                        ' When BFE.Binding = 0, countEff and countFutE share the
                                        ' stopped flags, so their combined shares over the looks
                                        ' stay at or below 1.
                                        probEff(look) = countEff / _simulationCount
                                        probFutE(look) = countFutE / _simulationCount
                                    End If
                                    _rowBuffer(5) = FormatProbability(look, curLook, probEff(look), _propsActText)
                                    _rowBuffer(7) = FormatProbability(look, curLook, probFutE(look), _propsActText)
                                Else
                                    _rowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(look)), _warningMessage)
                                    _rowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(look)), _warningMessage)
                                    If look > curLook Then
                                        countEff = 0
                                        countFutE = 0
                                        If _seedValue = 1 Then
                                            For sim = 1 To _simulationCount
                                                If simZ(delIdx, look - curLook, sim) < .BE.LoBndZ(look) Then
                                                    countEff = countEff + 1
                                                ElseIf simZ(delIdx, look - curLook, sim) > .BFE.HiBndZ(look) Then
                                                    countFutE = countFutE + 1
                                                End If
                                            Next sim
                                        Else
                                            For sim = 1 To _simulationCount
                                                If stopped(sim) = 0 Then
                                                    If simZ(delIdx, look - curLook, sim) < .BE.LoBndZ(look) Then
                                                        countEff = countEff + 1
                                                        stopped(sim) = 1
                                                    End If
                                                End If
                                                ' Same binding rule as the upper-tail block, with
                                                ' BFE crossings now strictly above BFE.HiBndZ.
                                                If _lookTypes(0).BFE.Binding = 0 Then
                                                    If stopped(sim) = 0 Then
                                                        If simZ(delIdx, look - curLook, sim) > .BFE.HiBndZ(look) Then
                                                            countFutE = countFutE + 1
                                                            stopped(sim) = 1
                                                        End If
                                                    End If
                                                ElseIf simZ(delIdx, look - curLook, sim) > .BFE.HiBndZ(look) Then
                                                    countFutE = countFutE + 1
                                                End If
                                            Next sim
                                        End If
                                        probEff(look) = countEff / _simulationCount
                                        probFutE(look) = countFutE / _simulationCount
                                    End If
                                    _rowBuffer(5) = FormatProbability(look, curLook, probEff(look), _propsActText)
                                    _rowBuffer(7) = FormatProbability(look, curLook, probFutE(look), _propsActText)
                                End If
                            End With
                            AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6), 0, _rowBuffer(7), 0, _heReport, "", 0)

                        Case 5, 6
                            With _lookTypes(curLook)
                                If _lookTypes(0).GSDesign = 5 Then _lookTypes(0).AlternativeHypo = 2
                                ' The upper tail uses BE above HiBndZ, BFE below LoBndZ, BH below
                                ' LoBndZ and BFH above HiBndZ. Columns 4 to 11 alternate bound and
                                ' share in that order.
                                If _lookTypes(0).AlternativeHypo = 2 Then
                                    _rowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(look)), _warningMessage)
                                    _rowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(look)), _warningMessage)
                                    _rowBuffer(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(look)), _warningMessage)
                                    _rowBuffer(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(look)), _warningMessage)
                                    If look > curLook Then
                                        countEff = 0
                                        countFutE = 0
                                        countHarm = 0
                                        countFutH = 0
                                        ' Mode 1 runs two independent tests per path: BE, else
                                        ' BFE; and BH, else BFH. One path can add to one counter
                                        ' of each pair at the same look.
                                        If _seedValue = 1 Then
                                            For sim = 1 To _simulationCount
                                                If simZ(delIdx, look - curLook, sim) > .BE.HiBndZ(look) Then
                                                    countEff = countEff + 1
                                                ElseIf simZ(delIdx, look - curLook, sim) < .BFE.LoBndZ(look) Then
                                                    countFutE = countFutE + 1
                                                End If
                                                If simZ(delIdx, look - curLook, sim) < .BH.LoBndZ(look) Then
                                                    countHarm = countHarm + 1
                                                ElseIf simZ(delIdx, look - curLook, sim) > .BFH.HiBndZ(look) Then
                                                    countFutH = countFutH + 1
                                                End If
                                            Next sim
                                        Else
                                            For sim = 1 To _simulationCount
                                                ' Order matters: BE first, then BH, then the
                                                ' futility bounds, each only on paths still active.
                                                ' A path adds to at most one of BE and BH in a run,
                                                ' and a stopped path reaches no futility test at
                                                ' all.
                                                If stopped(sim) = 0 Then
                                                    If simZ(delIdx, look - curLook, sim) > .BE.HiBndZ(look) Then
                                                        countEff = countEff + 1
                                                        stopped(sim) = 1
                                                    End If
                                                End If
                                                If stopped(sim) = 0 Then
                                                    If simZ(delIdx, look - curLook, sim) < .BH.LoBndZ(look) Then
                                                        countHarm = countHarm + 1
                                                        stopped(sim) = 1
                                                    End If
                                                End If
                                                If stopped(sim) = 0 Then
                                                    ' The binding pair selects the futility rule. When
                                                    ' both are 0, a path counts for both BFE and BFH,
                                                    ' and stops, only when it lies between them: below
                                                    ' BFE.LoBndZ and above BFH.HiBndZ. For example, with
                                                    ' bounds 0.5 and -0.5, z = 0.1 counts both and
                                                    ' stops, and z = 0.8 counts neither.
                                                    If _lookTypes(0).BFE.Binding = 0 And _lookTypes(0).BFH.Binding = 0 Then
                                                        If simZ(delIdx, look - curLook, sim) < .BFE.LoBndZ(look) And simZ(delIdx, look - curLook, sim) > .BFH.HiBndZ(look) Then
                                                            countFutE = countFutE + 1
                                                            countFutH = countFutH + 1
                                                            stopped(sim) = 1
                                                        End If
                                                    ElseIf _lookTypes(0).BFE.Binding = 0 And _lookTypes(0).BFH.Binding = 1 Then
                                                        If simZ(delIdx, look - curLook, sim) < .BFE.LoBndZ(look) And simZ(delIdx, look - curLook, sim) > .BFH.HiBndZ(look) Then
                                                            countFutE = countFutE + 1
                                                            stopped(sim) = 1
                                                        End If
                                                        If simZ(delIdx, look - curLook, sim) > .BFH.HiBndZ(look) Then
                                                            countFutH = countFutH + 1
                                                        End If
                                                    ElseIf _lookTypes(0).BFE.Binding = 1 And _lookTypes(0).BFH.Binding = 0 Then
                                                        If simZ(delIdx, look - curLook, sim) < .BFE.LoBndZ(look) Then
                                                            countFutE = countFutE + 1
                                                        End If
                                                        If simZ(delIdx, look - curLook, sim) < .BFE.LoBndZ(look) And simZ(delIdx, look - curLook, sim) > .BFH.HiBndZ(look) Then
                                                            countFutH = countFutH + 1
                                                            stopped(sim) = 1
                                                        End If
                                                    Else
                                                        If simZ(delIdx, look - curLook, sim) < .BFE.LoBndZ(look) Then
                                                            countFutE = countFutE + 1
                                                        End If
                                                        If simZ(delIdx, look - curLook, sim) > .BFH.HiBndZ(look) Then
                                                            countFutH = countFutH + 1
                                                        End If
                                                    End If
                                                End If
                                            Next sim
                                        End If
                                        ' Because stopped is shared, BE and BH crossings together
                                        ' count each path at most once over the looks. One stop in
                                        ' the both-0 case still adds to two futility counters.
                                        probEff(look) = countEff / _simulationCount
                                        probFutE(look) = countFutE / _simulationCount
                                        probHarm(look) = countHarm / _simulationCount
                                        probFutH(look) = countFutH / _simulationCount
                                    End If
                                    _rowBuffer(5) = FormatProbability(look, curLook, probEff(look), _propsActText)
                                    _rowBuffer(7) = FormatProbability(look, curLook, probFutE(look), _propsActText)
                                    _rowBuffer(9) = FormatProbability(look, curLook, probHarm(look), _propsActText)
                                    _rowBuffer(11) = FormatProbability(look, curLook, probFutH(look), _propsActText)
                                Else
                                    ' Lower-tail form: every comparison flips. BE counts below
                                    ' LoBndZ, BFE above HiBndZ, BH above HiBndZ and BFH below
                                    ' LoBndZ.
                                    _rowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(look)), _warningMessage)
                                    _rowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(look)), _warningMessage)
                                    _rowBuffer(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(look)), _warningMessage)
                                    _rowBuffer(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(look)), _warningMessage)
                                    If look > curLook Then
                                        countEff = 0
                                        countFutE = 0
                                        countHarm = 0
                                        countFutH = 0
                                        If _seedValue = 1 Then
                                            For sim = 1 To _simulationCount
                                                If simZ(delIdx, look - curLook, sim) < .BE.LoBndZ(look) Then
                                                    countEff = countEff + 1
                                                ElseIf simZ(delIdx, look - curLook, sim) > .BFE.HiBndZ(look) Then
                                                    countFutE = countFutE + 1
                                                End If
                                                If simZ(delIdx, look - curLook, sim) > .BH.HiBndZ(look) Then
                                                    countHarm = countHarm + 1
                                                ElseIf simZ(delIdx, look - curLook, sim) < .BFH.LoBndZ(look) Then
                                                    countFutH = countFutH + 1
                                                End If
                                            Next sim
                                        Else
                                            For sim = 1 To _simulationCount
                                                If stopped(sim) = 0 Then
                                                    If simZ(delIdx, look - curLook, sim) < .BE.LoBndZ(look) Then
                                                        countEff = countEff + 1
                                                        stopped(sim) = 1
                                                    End If
                                                End If
                                                If stopped(sim) = 0 Then
                                                    If simZ(delIdx, look - curLook, sim) > .BH.HiBndZ(look) Then
                                                        countHarm = countHarm + 1
                                                        stopped(sim) = 1
                                                    End If
                                                End If
                                                If stopped(sim) = 0 Then
                                                    ' Between bounds now means above BFE.HiBndZ and
                                                    ' below BFH.LoBndZ. The four binding cases otherwise
                                                    ' follow the upper-tail block.
                                                    If _lookTypes(0).BFE.Binding = 0 And _lookTypes(0).BFH.Binding = 0 Then
                                                        If simZ(delIdx, look - curLook, sim) > .BFE.HiBndZ(look) And simZ(delIdx, look - curLook, sim) < .BFH.LoBndZ(look) Then
                                                            countFutE = countFutE + 1
                                                            countFutH = countFutH + 1
                                                            stopped(sim) = 1
                                                        End If
                                                    ElseIf _lookTypes(0).BFE.Binding = 0 And _lookTypes(0).BFH.Binding = 1 Then
                                                        If simZ(delIdx, look - curLook, sim) > .BFE.HiBndZ(look) And simZ(delIdx, look - curLook, sim) < .BFH.LoBndZ(look) Then
                                                            countFutE = countFutE + 1
                                                            stopped(sim) = 1
                                                        End If
                                                        If simZ(delIdx, look - curLook, sim) < .BFH.LoBndZ(look) Then
                                                            countFutH = countFutH + 1
                                                        End If
                                                    ElseIf _lookTypes(0).BFE.Binding = 1 And _lookTypes(0).BFH.Binding = 0 Then
                                                        If simZ(delIdx, look - curLook, sim) > .BFE.HiBndZ(look) Then
                                                            countFutE = countFutE + 1
                                                        End If
                                                        If simZ(delIdx, look - curLook, sim) > .BFE.HiBndZ(look) And simZ(delIdx, look - curLook, sim) < .BFH.LoBndZ(look) Then
                                                            countFutH = countFutH + 1
                                                            stopped(sim) = 1
                                                        End If
                                                    Else
                                                        If simZ(delIdx, look - curLook, sim) > .BFE.HiBndZ(look) Then
                                                            countFutE = countFutE + 1
                                                        End If
                                                        If simZ(delIdx, look - curLook, sim) < .BFH.LoBndZ(look) Then
                                                            countFutH = countFutH + 1
                                                        End If
                                                    End If
                                                End If
                                            Next sim
                                        End If
                                        probEff(look) = countEff / _simulationCount
                                        probFutE(look) = countFutE / _simulationCount
                                        probHarm(look) = countHarm / _simulationCount
                                        probFutH(look) = countFutH / _simulationCount
                                    End If
                                    _rowBuffer(5) = FormatProbability(look, curLook, probEff(look), _propsActText)
                                    _rowBuffer(7) = FormatProbability(look, curLook, probFutE(look), _propsActText)
                                    _rowBuffer(9) = FormatProbability(look, curLook, probHarm(look), _propsActText)
                                    _rowBuffer(11) = FormatProbability(look, curLook, probFutH(look), _propsActText)
                                End If
                            End With
                            AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6), 0, _rowBuffer(7), 0, _rowBuffer(8), 0, _rowBuffer(9), 0, _rowBuffer(10), 0, _rowBuffer(11), 0, _heReport, "", 0)

                        Case 7
                            With _lookTypes(curLook)
                                ' Design 7 uses the same bounds, counting modes and BFE binding
                                ' rule as design 4, written out separately, so a change to one
                                ' does not reach the other.
                                If _lookTypes(0).AlternativeHypo = 2 Then
                                    _rowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(look)), _warningMessage)
                                    _rowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(look)), _warningMessage)
                                    If look > curLook Then
                                        countEff = 0
                                        countFutE = 0
                                        If _seedValue = 1 Then
                                            For sim = 1 To _simulationCount
                                                If simZ(delIdx, look - curLook, sim) > .BE.HiBndZ(look) Then
                                                    countEff = countEff + 1
                                                ElseIf simZ(delIdx, look - curLook, sim) < .BFE.LoBndZ(look) Then
                                                    countFutE = countFutE + 1
                                                End If
                                            Next sim
                                        Else
                                            For sim = 1 To _simulationCount
                                                If stopped(sim) = 0 Then
                                                    If simZ(delIdx, look - curLook, sim) > .BE.HiBndZ(look) Then
                                                        countEff = countEff + 1
                                                        stopped(sim) = 1
                                                    End If
                                                End If
                                                If _lookTypes(0).BFE.Binding = 0 Then
                                                    If stopped(sim) = 0 Then
                                                        If simZ(delIdx, look - curLook, sim) < .BFE.LoBndZ(look) Then
                                                            countFutE = countFutE + 1
                                                            stopped(sim) = 1
                                                        End If
                                                    End If
                                                ElseIf simZ(delIdx, look - curLook, sim) < .BFE.LoBndZ(look) Then
                                                    countFutE = countFutE + 1
                                                End If
                                            Next sim
                                        End If
                                        probEff(look) = countEff / _simulationCount
                                        probFutE(look) = countFutE / _simulationCount
                                    End If
                                    _rowBuffer(5) = FormatProbability(look, curLook, probEff(look), _propsActText)
                                    _rowBuffer(7) = FormatProbability(look, curLook, probFutE(look), _propsActText)
                                Else
                                    _rowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(look)), _warningMessage)
                                    _rowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(look)), _warningMessage)
                                    If look > curLook Then
                                        countEff = 0
                                        countFutE = 0
                                        If _seedValue = 1 Then
                                            For sim = 1 To _simulationCount
                                                If simZ(delIdx, look - curLook, sim) < .BE.LoBndZ(look) Then
                                                    countEff = countEff + 1
                                                ElseIf simZ(delIdx, look - curLook, sim) > .BFE.HiBndZ(look) Then
                                                    countFutE = countFutE + 1
                                                End If
                                            Next sim
                                        Else
                                            For sim = 1 To _simulationCount
                                                If stopped(sim) = 0 Then
                                                    If simZ(delIdx, look - curLook, sim) < .BE.LoBndZ(look) Then
                                                        countEff = countEff + 1
                                                        stopped(sim) = 1
                                                    End If
                                                End If
                                                If _lookTypes(0).BFE.Binding = 0 Then
                                                    If stopped(sim) = 0 Then
                                                        If simZ(delIdx, look - curLook, sim) > .BFE.HiBndZ(look) Then
                                                            countFutE = countFutE + 1
                                                            stopped(sim) = 1
                                                        End If
                                                    End If
                                                ElseIf simZ(delIdx, look - curLook, sim) > .BFE.HiBndZ(look) Then
                                                    countFutE = countFutE + 1
                                                End If
                                            Next sim
                                        End If
                                        probEff(look) = countEff / _simulationCount
                                        probFutE(look) = countFutE / _simulationCount
                                    End If
                                    _rowBuffer(5) = FormatProbability(look, curLook, probEff(look), _propsActText)
                                    _rowBuffer(7) = FormatProbability(look, curLook, probFutE(look), _propsActText)
                                End If
                            End With
                            AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6), 0, _rowBuffer(7), 0, _heReport, "", 0)

                        Case 8, 9
                            With _lookTypes(curLook)
                                ' Design 8 forces the upper tail as designs 2 and 5 do. Designs 8
                                ' and 9 repeat the four-bound rules of 5 and 6 in their own copy.
                                If _lookTypes(0).GSDesign = 8 Then _lookTypes(0).AlternativeHypo = 2
                                If _lookTypes(0).AlternativeHypo = 2 Then
                                    _rowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(look)), _warningMessage)
                                    _rowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(look)), _warningMessage)
                                    _rowBuffer(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(look)), _warningMessage)
                                    _rowBuffer(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(look)), _warningMessage)
                                    If look > curLook Then
                                        countEff = 0
                                        countFutE = 0
                                        countHarm = 0
                                        countFutH = 0
                                        If _seedValue = 1 Then
                                            For sim = 1 To _simulationCount
                                                If simZ(delIdx, look - curLook, sim) > .BE.HiBndZ(look) Then
                                                    countEff = countEff + 1
                                                ElseIf simZ(delIdx, look - curLook, sim) < .BFE.LoBndZ(look) Then
                                                    countFutE = countFutE + 1
                                                End If
                                                If simZ(delIdx, look - curLook, sim) < .BH.LoBndZ(look) Then
                                                    countHarm = countHarm + 1
                                                ElseIf simZ(delIdx, look - curLook, sim) > .BFH.HiBndZ(look) Then
                                                    countFutH = countFutH + 1
                                                End If
                                            Next sim
                                        Else
                                            For sim = 1 To _simulationCount
                                                If stopped(sim) = 0 Then
                                                    If simZ(delIdx, look - curLook, sim) > .BE.HiBndZ(look) Then
                                                        countEff = countEff + 1
                                                        stopped(sim) = 1
                                                    End If
                                                End If
                                                If stopped(sim) = 0 Then
                                                    If simZ(delIdx, look - curLook, sim) < .BH.LoBndZ(look) Then
                                                        countHarm = countHarm + 1
                                                        stopped(sim) = 1
                                                    End If
                                                End If
                                                If stopped(sim) = 0 Then
                                                    If _lookTypes(0).BFE.Binding = 0 And _lookTypes(0).BFH.Binding = 0 Then
                                                        If simZ(delIdx, look - curLook, sim) < .BFE.LoBndZ(look) And simZ(delIdx, look - curLook, sim) > .BFH.HiBndZ(look) Then
                                                            countFutE = countFutE + 1
                                                            countFutH = countFutH + 1
                                                            stopped(sim) = 1
                                                        End If
                                                    ElseIf _lookTypes(0).BFE.Binding = 0 And _lookTypes(0).BFH.Binding = 1 Then
                                                        If simZ(delIdx, look - curLook, sim) < .BFE.LoBndZ(look) And simZ(delIdx, look - curLook, sim) > .BFH.HiBndZ(look) Then
                                                            countFutE = countFutE + 1
                                                            stopped(sim) = 1
                                                        End If
                                                        If simZ(delIdx, look - curLook, sim) > .BFH.HiBndZ(look) Then
                                                            countFutH = countFutH + 1
                                                        End If
                                                    ElseIf _lookTypes(0).BFE.Binding = 1 And _lookTypes(0).BFH.Binding = 0 Then
                                                        If simZ(delIdx, look - curLook, sim) < .BFE.LoBndZ(look) Then
                                                            countFutE = countFutE + 1
                                                        End If
                                                        If simZ(delIdx, look - curLook, sim) < .BFE.LoBndZ(look) And simZ(delIdx, look - curLook, sim) > .BFH.HiBndZ(look) Then
                                                            countFutH = countFutH + 1
                                                            stopped(sim) = 1
                                                        End If
                                                    Else
                                                        If simZ(delIdx, look - curLook, sim) < .BFE.LoBndZ(look) Then
                                                            countFutE = countFutE + 1
                                                        End If
                                                        If simZ(delIdx, look - curLook, sim) > .BFH.HiBndZ(look) Then
                                                            countFutH = countFutH + 1
                                                        End If
                                                    End If
                                                End If
                                            Next sim
                                        End If
                                        probEff(look) = countEff / _simulationCount
                                        probFutE(look) = countFutE / _simulationCount
                                        probHarm(look) = countHarm / _simulationCount
                                        probFutH(look) = countFutH / _simulationCount
                                    End If
                                    _rowBuffer(5) = FormatProbability(look, curLook, probEff(look), _propsActText)
                                    _rowBuffer(7) = FormatProbability(look, curLook, probFutE(look), _propsActText)
                                    _rowBuffer(9) = FormatProbability(look, curLook, probHarm(look), _propsActText)
                                    _rowBuffer(11) = FormatProbability(look, curLook, probFutH(look), _propsActText)
                                Else
                                    _rowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(look)), _warningMessage)
                                    _rowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(look)), _warningMessage)
                                    _rowBuffer(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(look)), _warningMessage)
                                    _rowBuffer(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(look)), _warningMessage)
                                    If look > curLook Then
                                        countEff = 0
                                        countFutE = 0
                                        countHarm = 0
                                        countFutH = 0
                                        If _seedValue = 1 Then
                                            For sim = 1 To _simulationCount
                                                If simZ(delIdx, look - curLook, sim) < .BE.LoBndZ(look) Then
                                                    countEff = countEff + 1
                                                ElseIf simZ(delIdx, look - curLook, sim) > .BFE.HiBndZ(look) Then
                                                    countFutE = countFutE + 1
                                                End If
                                                If simZ(delIdx, look - curLook, sim) > .BH.HiBndZ(look) Then
                                                    countHarm = countHarm + 1
                                                ElseIf simZ(delIdx, look - curLook, sim) < .BFH.LoBndZ(look) Then
                                                    countFutH = countFutH + 1
                                                End If
                                            Next sim
                                        Else
                                            For sim = 1 To _simulationCount
                                                If stopped(sim) = 0 Then
                                                    If simZ(delIdx, look - curLook, sim) < .BE.LoBndZ(look) Then
                                                        countEff = countEff + 1
                                                        stopped(sim) = 1
                                                    End If
                                                End If
                                                If stopped(sim) = 0 Then
                                                    If simZ(delIdx, look - curLook, sim) > .BH.HiBndZ(look) Then
                                                        countHarm = countHarm + 1
                                                        stopped(sim) = 1
                                                    End If
                                                End If
                                                If stopped(sim) = 0 Then
                                                    If _lookTypes(0).BFE.Binding = 0 And _lookTypes(0).BFH.Binding = 0 Then
                                                        If simZ(delIdx, look - curLook, sim) > .BFE.HiBndZ(look) And simZ(delIdx, look - curLook, sim) < .BFH.LoBndZ(look) Then
                                                            countFutE = countFutE + 1
                                                            countFutH = countFutH + 1
                                                            stopped(sim) = 1
                                                        End If
                                                    ElseIf _lookTypes(0).BFE.Binding = 0 And _lookTypes(0).BFH.Binding = 1 Then
                                                        If simZ(delIdx, look - curLook, sim) > .BFE.HiBndZ(look) And simZ(delIdx, look - curLook, sim) < .BFH.LoBndZ(look) Then
                                                            countFutE = countFutE + 1
                                                            stopped(sim) = 1
                                                        End If
                                                        If simZ(delIdx, look - curLook, sim) < .BFH.LoBndZ(look) Then
                                                            countFutH = countFutH + 1
                                                        End If
                                                    ElseIf _lookTypes(0).BFE.Binding = 1 And _lookTypes(0).BFH.Binding = 0 Then
                                                        If simZ(delIdx, look - curLook, sim) > .BFE.HiBndZ(look) Then
                                                            countFutE = countFutE + 1
                                                        End If
                                                        If simZ(delIdx, look - curLook, sim) > .BFE.HiBndZ(look) And simZ(delIdx, look - curLook, sim) < .BFH.LoBndZ(look) Then
                                                            countFutH = countFutH + 1
                                                            stopped(sim) = 1
                                                        End If
                                                    Else
                                                        If simZ(delIdx, look - curLook, sim) > .BFE.HiBndZ(look) Then
                                                            countFutE = countFutE + 1
                                                        End If
                                                        If simZ(delIdx, look - curLook, sim) < .BFH.LoBndZ(look) Then
                                                            countFutH = countFutH + 1
                                                        End If
                                                    End If
                                                End If
                                            Next sim
                                        End If
                                        probEff(look) = countEff / _simulationCount
                                        probFutE(look) = countFutE / _simulationCount
                                        probHarm(look) = countHarm / _simulationCount
                                        probFutH(look) = countFutH / _simulationCount
                                    End If
                                    _rowBuffer(5) = FormatProbability(look, curLook, probEff(look), _propsActText)
                                    _rowBuffer(7) = FormatProbability(look, curLook, probFutE(look), _propsActText)
                                    _rowBuffer(9) = FormatProbability(look, curLook, probHarm(look), _propsActText)
                                    _rowBuffer(11) = FormatProbability(look, curLook, probFutH(look), _propsActText)
                                End If
                            End With
                            ' Eleven values in the order of the four-bound header line.
                            AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6), 0, _rowBuffer(7), 0, _rowBuffer(8), 0, _rowBuffer(9), 0, _rowBuffer(10), 0, _rowBuffer(11), 0, _heReport, "", 0)
                    End Select
                Next look
                If curLook < LookCount Then
                    ' Each scenario table ends with a footer string.
                    AutoReportModule.AddFooterText(StringTable.ReadString(1125073), 0, _heReport, 0)
                ElseIf curLook = LookCount And LookCount = _currentStage Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1125261), 0, _heReport, 0)
                End If
                ' Lays out the scenario's header and table as one block in _heReport before the
                ' next scenario begins.
                AutoReportModule.ApplyKeepTogetherLayout(_heReport, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            Next delIdx
        Else
            ' At or after the last look no paths are simulated. Each enabled scenario gets a
            ' title, the hypothesis, NIM and means, then a closing note.
            For delIdx = 1 To _lookTypes(0).NumDels
                If delIdx = 1 And _lookTypes(0).DelDesignFlag = 0 Then
                    Continue For
                End If
                If delIdx = 2 And _lookTypes(0).DelDataFlag = 0 Then
                    Continue For
                End If
                headerDone = 0
                lineCount = 0
                ' Both flags were set to 0 just above, so this block runs once per scenario.
                If lineCount = 0 Or headerDone = 0 Then
                    headerDone = 1
                    If delIdx = 2 Then
                        ' Scenario 2 shows the last look's observed difference M1.Mean - M2.Mean;
                        ' for example, 4.2 and 3.0 give 1.2. Other scenarios show the design
                        ' delta.
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_lookTypes(LookCount).M1.Mean - _lookTypes(LookCount).M2.Mean, StringTable.ReadString(181898)), 0, _heReport)
                    Else
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_lookTypes(curLook).Del(delIdx).Delta, StringTable.ReadString(181898)), 0, _heReport)
                    End If
                    ' A fixed string is written where the simulation branch writes the simulation
                    ' count.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, StringTable.ReadString(167297), 0, _heReport, 3)
                    'Alternative Hypothesis
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _lookTypes(0).AltHypoStr, 0, _heReport, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, _lookTypes(0).NIM, 0, _heReport, 3)
                    If delIdx = 2 Then
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815455), 0, ListSamples.FormatNumberValue(_lookTypes(LookCount).M1.Mean, StringTable.ReadString(181898)), 0, _heReport, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815460), 0, ListSamples.FormatNumberValue(_lookTypes(LookCount).M2.Mean, StringTable.ReadString(181898)), 0, _heReport, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, ListSamples.FormatNumberValue(_lookTypes(LookCount).M1.Mean - _lookTypes(LookCount).M2.Mean, StringTable.ReadString(181898)), 0, _heReport, 3)
                    Else
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815455), 0, _lookTypes(0).Del(delIdx).M1, 0, _heReport, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815460), 0, _lookTypes(0).Del(delIdx).M2, 0, _heReport, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, _lookTypes(0).Del(delIdx).Delta, 0, _heReport, 3)
                    End If
                End If
                lineCount = lineCount + 1
                ' An empty line, then a closing note string.
                AutoReportModule.AppendFormattedNumber("", 0, _heReport, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125261), 0, _heReport, 3)
                ' Same block layout as the simulation branch, applied once per scenario.
                AutoReportModule.ApplyKeepTogetherLayout(_heReport, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            Next delIdx
        End If

    End Sub

End Class
End Namespace
