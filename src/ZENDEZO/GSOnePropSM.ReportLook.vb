' Builds one report table per delta: the group-sequential boundaries at every look and, for the
' looks after StartIter, the share of simulated paths that cross each boundary. ReportLook first
' fills SimStat. Each path keeps the observed outcomes of the StartIter record and extends them
' with drawn outcomes up to the final size, and a statistic is stored for each remaining look. A
' second pass walks all looks, writes a header once per delta, then compares SimStat with the BE,
' BH, BFE and BFH bounds of the StartIter record, either per look (Precision 1) or per path until
' it first stops. When no looks remain, only a short closing block per delta is written. Designs
' 2, 5 and 8 overwrite the shared _looks(0).AlternativeHypo.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePropSM

#Region " Critical Values "

    ''' <summary>
    ''' All output is appended to _outputBuffer. StartIter picks the look record that supplies the
    ''' bounds, the planned sizes and the observed data. OutputLine comes back as the row count of
    ''' the last delta handled: _lookCount in the simulation branch, 1 in the closing branch. If
    ''' every delta is skipped, it keeps the value passed in.
    ''' </summary>
    Private Sub ReportLook(ByVal StartIter As Integer, ByRef OutputLine As Integer)

        '=====================================================================================
        '  Purpose: Report the boundaries at each look and, for the looks still to come,
        '           the simulated probabilities of stopping there
        '
        '  Input variables:
        '     StartIter	current look
        '=====================================================================================

        Dim RejFlag() As Integer      ' simulation already stopped (1) or not (0)
        Dim AccFlag() As Integer      ' simulation already stopped at the H boundary (1) or not (0)
        Dim AuxN1 As Integer
        Dim AuxN2 As Integer
        ' Sized by the number of deltas, then the remaining looks, then the SimulationCount
        ' simulations. Unused slots stay zero.
        Dim SimStat(,,) As Double     ' simulated test statistics by delta, look and simulation
        Dim SpareFlag1() As Integer
        Dim SpareFlag2() As Integer
        Dim RejCount As Integer
        Dim AccCount As Integer
        Dim FutCount As Integer
        Dim FutCount2 As Integer
        Dim TotalPower As Double
        Dim iObs As Integer
        Dim SimDel As Integer
        Dim SimIdx As Integer
        Dim k As Integer
        Dim iLook As Integer
        Dim SimNo As Integer
        Dim FinalNote As String
        Dim nObs As Integer           ' observations already collected
        Dim nTotal As Integer         ' observations at the last look
        Dim nAtLook As Integer
        Dim RejProb() As Double
        Dim AccProb() As Double
        Dim FutProb() As Double
        Dim FutProb2() As Double
        Dim ObsData() As Double
        Dim SimData() As Double
        Dim AuxArr1() As Double
        Dim AuxArr2() As Double
        Dim Stat As Double
        Dim TestNo As Integer
        Dim Combos As Object
        Dim DelNo As Integer
        Dim TitleDone As Integer
        Dim LookNo As Integer
        Dim LookMark As String
        Dim FinalLine As Integer
        Dim FinalDel As Integer
        Dim FinalTitleDone As Integer

        ' Simulation runs only when at least one look follows StartIter. The same test opens the
        ' report branch below, and its Else writes the closing block with no simulated figures.
        If StartIter < _lookCount Then
            ' Every path is built to the final look's planned N1 as stored in the StartIter
            ' record, so all remaining looks can be evaluated on one path.
            nTotal = SpecialFunctions.RoundToInt(_looks(StartIter).N1(_lookCount))
            ' CInt rounds to the nearest integer, with ties going to the even value. The result is
            ' the length of the fixed prefix shared by every simulated path.
            nObs = CInt(_looks(StartIter).M1.N)
            ' Slot 0 stays unused. The observed values fill slots 1 to nObs, matching the 1-based
            ' reads of X1 and the 1-based SimData below.
            ReDim ObsData(nObs)
            ReDim AuxArr1(AuxN1)

            ' The observed values are copied once, outside both simulation loops, and then reused
            ' as the prefix of each of the SimulationCount paths for every delta.
            For iObs = 1 To nObs
                ObsData(iObs) = _looks(StartIter).X1(iObs)
            Next iObs

            ' SimStat must be complete before any row is written, because the report loop reads
            ' the statistics of every remaining look. The middle index is the offset from
            ' StartIter: with StartIter 1 and _lookCount 3, looks 2 and 3 are stored in slots 1
            ' and 2.
            ReDim SimStat(_looks(0).NumDels, _lookCount - StartIter, SimulationCount)

            ' The same skip rules are repeated in the report loop and in the closing branch, and
            ' all three must stay in step. Otherwise the report would read slots of a delta that
            ' was never simulated.
            For SimDel = 1 To _looks(0).NumDels
                ' Delta 1 is simulated only when DelDesignFlag is nonzero, and delta 2 only when
                ' DelDataFlag is nonzero. Delta numbers above 2 are always simulated.
                If SimDel = 1 And _looks(0).DelDesignFlag = 0 Then
                    Continue For
                End If
                If SimDel = 2 And _looks(0).DelDataFlag = 0 Then
                    Continue For
                End If

                ' Each delta writes only SimStat(SimDel, *, *), so the figures for different
                ' deltas never mix, and the report loop selects them by DelNo.
                For SimNo = 1 To SimulationCount
                    ' A progress line goes to the notes box every 1000 simulations of each delta.
                    ' For example, SimulationCount 5000 gives five lines per delta. Fewer than 1000
                    ' simulations give none.
                    If SimNo Mod 1000 = 0 Then
                        StyleMapper.AppendLine(_hostPanel.RichTextBox_Notes, StringTable.ReadString(1124510) & SimNo.ToString() & StringTable.ReadString(49839) & SimulationCount.ToString() & StringTable.ReadString(37224))
                    End If

                    ' SimData is reallocated for every path, so each simulation starts from a
                    ' fresh array of nTotal + 1 slots, with slot 0 unused.
                    ReDim SimData(nTotal)
                    ReDim AuxArr2(AuxN2)
                    ' Paths differ only in their tail. With nObs 40 and nTotal 100, slots 1 to 40
                    ' are the observed copies and slots 41 to 100 are drawn.
                    For k = 1 To nObs
                        SimData(k) = ObsData(k)
                    Next k
                    ' When nObs already equals or exceeds nTotal, this loop does not run. Every
                    ' path is then the observed data alone, and all simulated statistics at a
                    ' given look are equal.
                    For k = nObs + 1 To nTotal
                        ' Delta 2 after the first look draws its tail with the observed M1.Mean of
                        ' the StartIter record. Delta 2 at StartIter 0, and every other delta,
                        ' draws with the Del(SimDel).M1 value kept in look 0.
                        If SimDel = 2 Then
                            If StartIter > 0 Then
                                SimData(k) = PlotFrameLayout.SampleBinaryOutcome(_looks(StartIter).M1.Mean)
                            Else
                                SimData(k) = PlotFrameLayout.SampleBinaryOutcome(_looks(0).Del(SimDel).M1)
                            End If
                        Else
                            SimData(k) = PlotFrameLayout.SampleBinaryOutcome(_looks(0).Del(SimDel).M1)
                        End If
                    Next k

                    ' The same SimData array is passed for every remaining look, and only nAtLook
                    ' changes. A later look therefore sees the same outcomes as an earlier one
                    ' rather than a fresh draw.
                    For iLook = 1 To _lookCount - StartIter
                        ' The size at each look is the StartIter record's planned N1 for look
                        ' StartIter + iLook. With StartIter 1 and iLook 2, the value is N1(3).
                        nAtLook = SpecialFunctions.RoundToInt(_looks(StartIter).N1(StartIter + iLook))
                        ' Sig2K(0), AlternativeHypo and NIM are all read from look 0.
                        ' AlternativeHypo is read before the report loop of this call can
                        ' overwrite it for designs 2, 5 and 8, but an earlier call may already
                        ' have done so.
                        Stat = PlotFrameLayout.ReversedProportionEquivalenceStatistic(nAtLook, SimData, _looks(0).Sig2K(0), _looks(0).AlternativeHypo, _looks(0).NIM)
                        SimStat(SimDel, iLook, SimNo) = Stat
                    Next iLook
                Next SimNo
            Next SimDel
        End If

        If StartIter < _lookCount Then
            ' Writes into the shared StartIter look record before any report output. The value set
            ' here is not read again anywhere in this method.
            _looks(StartIter).BE.LoSpentCum(0) = 0
            Combos = SpecialFunctions.CountCombinations(StartIter, _lookCount - 1)
            TestNo = 0

            ' The report loop applies the same delta skip rules as the simulation, so it reads
            ' SimStat only for deltas that were filled.
            For DelNo = 1 To _looks(0).NumDels
                If DelNo = 1 And _looks(0).DelDesignFlag = 0 Then
                    Continue For
                End If
                If DelNo = 2 And _looks(0).DelDataFlag = 0 Then
                    Continue For
                End If

                ' Both markers are reset per delta so that each delta's table starts with its own
                ' header and counts its own rows.
                TitleDone = 0
                OutputLine = 0

                ' Per-path flags exist only for the first-crossing mode, Precision 0. They are
                ' reallocated for each delta, so paths stopped under one delta start open again
                ' under the next. Precision 1 never reads them.
                If Precision = 0 Then
                    ReDim RejFlag(SimulationCount)
                    ReDim AccFlag(SimulationCount)
                    ReDim SpareFlag1(SimulationCount)
                    ReDim SpareFlag2(SimulationCount)
                End If

                ' The probability arrays are zeroed per delta. Entries for looks up to StartIter
                ' are never assigned, so they stay zero when they are passed for formatting.
                ReDim RejProb(_lookCount)
                ReDim AccProb(_lookCount)
                ReDim FutProb(_lookCount)
                ReDim FutProb2(_lookCount)
                TotalPower = 0

                'Loop for all looks
                For LookNo = 1 To _lookCount
                    ' This holds only on the first look of each delta, because both values were
                    ' just reset and become nonzero right after. The header and column titles are
                    ' therefore written once per table.
                    If OutputLine = 0 Or TitleDone = 0 Then
                        TitleDone = 1

                        ' The header gives the delta from the StartIter record, the simulation
                        ' count, the seed text from TextBuilder.FormatSeed, the binding rules and
                        ' design notes from PlotFrameLayout, then the AlternativeHypo text and
                        ' NIM.
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(StartIter).Del(DelNo).Delta, StringTable.ReadString(181898)), 0, _outputBuffer)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, ListSamples.FormatNumberValue(SimulationCount, 0), 0, _outputBuffer, 3)
                        AutoReportModule.AppendFormattedNumber(TextBuilder.FormatSeed(RandomSeed, SeedWasGenerated, StringTable.ReadString(532631)), 0, _outputBuffer, 3)
                        PlotFrameLayout.AddBindingRules(_looks(0), _outputBuffer)
                        PlotFrameLayout.WriteDesignNotes(Precision, _looks(0), _outputBuffer)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _outputBuffer, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, _looks(0).NIM, 0, _outputBuffer, 3)

                        ' For delta 2 after the first look, the header shows the observed M1 and
                        ' M2 means of the StartIter record, which matches the mean used to draw
                        ' that delta's tails. In all other cases it shows the design values stored
                        ' in look 0.
                        If DelNo = 2 Then
                            If StartIter > 0 Then
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(680872), 0, ListSamples.FormatNumberValue(_looks(StartIter).M1.Mean, StringTable.ReadString(181898)), 0, _outputBuffer, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814703), 0, ListSamples.FormatNumberValue(_looks(StartIter).M2.Mean, StringTable.ReadString(181898)), 0, _outputBuffer, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, ListSamples.FormatNumberValue(_looks(StartIter).Del(DelNo).Delta, StringTable.ReadString(181898)), 0, _outputBuffer, 3)
                            Else
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(680872), 0, _looks(0).Del(DelNo).M1, 0, _outputBuffer, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814703), 0, _looks(0).Del(DelNo).M2, 0, _outputBuffer, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(DelNo).Delta, 0, _outputBuffer, 3)
                            End If
                        Else
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(680872), 0, _looks(0).Del(DelNo).M1, 0, _outputBuffer, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814703), 0, _looks(0).Del(DelNo).M2, 0, _outputBuffer, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(DelNo).Delta, 0, _outputBuffer, 3)
                        End If

                        'Column titles
                        Select Case _looks(0).GSDesign
                            ' The titles come in two rows, and their count matches the cells
                            ' written later by AppendValues for the same GSDesign: 5 for design 1,
                            ' 7 for designs 2, 3, 4 and 7, and 11 for designs 5, 6, 8 and 9.
                            Case 1
                                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(905604), 0, _outputBuffer)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _outputBuffer)

                            Case 2, 3
                                ' Design 2 forces AlternativeHypo to 2 in the shared look 0
                                ' record. The change outlasts this call, so later simulations and
                                ' later reports read 2 as well.
                                If _looks(0).GSDesign = 2 Then
                                    _looks(0).AlternativeHypo = 2
                                End If
                                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124648), 0, "", 0, StringTable.ReadString(1124685), 0, _outputBuffer)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _outputBuffer)

                            Case 4
                                ' Designs 4 and 7 write identical column titles, and their rows
                                ' below follow the same steps.
                                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, _outputBuffer)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _outputBuffer)

                            Case 5, 6
                                If _looks(0).GSDesign = 5 Then
                                    _looks(0).AlternativeHypo = 2
                                End If
                                ' The first title row for designs 5 and 6 swaps the order of its
                                ' two group labels according to AlternativeHypo. The two rows
                                ' after it do not depend on AlternativeHypo.
                                If _looks(0).AlternativeHypo = 2 Then
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, _outputBuffer)
                                Else
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, _outputBuffer)
                                End If
                                AutoReportModule.InvokeWithArguments("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, _outputBuffer)
                                AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, _outputBuffer)

                            Case 7
                                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, _outputBuffer)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _outputBuffer)

                            Case 8, 9
                                ' Designs 8 and 9 repeat the titles of designs 5 and 6, with
                                ' design 8 forcing AlternativeHypo to 2 just as design 5 does.
                                If _looks(0).GSDesign = 8 Then
                                    _looks(0).AlternativeHypo = 2
                                End If
                                If _looks(0).AlternativeHypo = 2 Then
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, _outputBuffer)
                                Else
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, _outputBuffer)
                                End If
                                AutoReportModule.InvokeWithArguments("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, _outputBuffer)
                                AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, _outputBuffer)
                        End Select
                    End If

                    ' One row is counted per look, so after the last look this equals _lookCount,
                    ' and that value reaches the caller through the ByRef parameter.
                    OutputLine = OutputLine + 1

                    If StartIter = _lookCount And LookNo = _lookCount And _lookCount = InterimLook Then
                        FinalNote = StringTable.ReadString(195739)
                    Else
                        FinalNote = ""
                    End If

                    ' _rowValues is a class-level array that is reallocated for every row, so no
                    ' cell from the previous look carries over. Slot 2 is never filled or written.
                    ReDim _rowValues(20)
                    With _looks(StartIter)
                        ' Looks after StartIter get the marker string in front of their N1 value,
                        ' which sets the simulated looks apart from the ones already taken.
                        If LookNo > StartIter Then
                            LookMark = StringTable.ReadString(195739)
                        Else
                            LookMark = ""
                        End If
                        _rowValues(0) = LookNo.ToString()
                        ' Every look's N1 is read from the StartIter record, not from that look's
                        ' own record, and is formatted with _n1Format.
                        _rowValues(1) = LookMark & ListSamples.FormatNumberValue(.N1(LookNo), _n1Format)
                        ' The Z column is filled only for looks up to StartIter, using each look's
                        ' own Z. The -1.7E+308 comparison is made on the StartIter record's Z, so
                        ' if it matches, every earlier look stays blank as well.
                        If LookNo <= StartIter Then
                            If .Z <> -1.7E+308 Then
                                _rowValues(3) = ListSamples.FormatNumberValue(_looks(LookNo).Z, NoteText)
                            End If
                        Else
                            _rowValues(3) = ""
                        End If
                    End With

                    Select Case _looks(0).GSDesign
                        ' Design 1 reports the BE bound alone. With AlternativeHypo 2 a path
                        ' counts when it is strictly above BE.HiBndZ, and otherwise when it is
                        ' strictly below BE.LoBndZ. A statistic equal to the bound never counts.
                        Case 1
                            With _looks(StartIter)
                                If _looks(0).AlternativeHypo = 2 Then
                                    ' Only the displayed bound passes through TenToMissing before
                                    ' formatting. The comparisons below use the raw bound from the
                                    ' StartIter record.
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(LookNo)), LegendText)
                                    If LookNo > StartIter Then
                                        RejCount = 0
                                        ' Precision 1 counts every path beyond the bound at this
                                        ' look, whatever it did at earlier looks, so the figures
                                        ' for separate looks can overlap and may sum above 1. The
                                        ' flag branch counts a path only at its first crossing: a
                                        ' path above the bound at looks 2 and 3 is counted at look
                                        ' 2 only.
                                        If Precision = 1 Then
                                            For SimIdx = 1 To SimulationCount
                                                If SimStat(DelNo, LookNo - StartIter, SimIdx) > .BE.HiBndZ(LookNo) Then
                                                    RejCount = RejCount + 1
                                                End If
                                            Next SimIdx
                                        Else
                                            For SimIdx = 1 To SimulationCount
                                                ' RejFlag persists across all looks of the current
                                                ' delta. Each path therefore adds to at most one
                                                ' look, and the RejProb values over looks sum to at
                                                ' most 1.
                                                If RejFlag(SimIdx) = 0 Then
                                                    If SimStat(DelNo, LookNo - StartIter, SimIdx) > .BE.HiBndZ(LookNo) Then
                                                        RejCount = RejCount + 1
                                                        RejFlag(SimIdx) = 1
                                                    End If
                                                End If
                                            Next SimIdx
                                        End If
                                        ' The count is divided by all simulations, not by paths
                                        ' still running, so the figure is unconditional. For
                                        ' example, 250 new crossings out of SimulationCount 10000 gives
                                        ' 0.025.
                                        RejProb(LookNo) = RejCount / SimulationCount
                                    End If
                                Else
                                    ' This is the lower-sided version of the same count: the bound
                                    ' shown and compared is BE.LoBndZ, and a path counts when it
                                    ' is strictly below it.
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(LookNo)), LegendText)
                                    If LookNo > StartIter Then
                                        RejCount = 0
                                        If Precision = 1 Then
                                            For SimIdx = 1 To SimulationCount
                                                If SimStat(DelNo, LookNo - StartIter, SimIdx) < .BE.LoBndZ(LookNo) Then
                                                    RejCount = RejCount + 1
                                                End If
                                            Next SimIdx
                                        Else
                                            For SimIdx = 1 To SimulationCount
                                                If RejFlag(SimIdx) = 0 Then
                                                    If SimStat(DelNo, LookNo - StartIter, SimIdx) < .BE.LoBndZ(LookNo) Then
                                                        RejCount = RejCount + 1
                                                        RejFlag(SimIdx) = 1
                                                    End If
                                                End If
                                            Next SimIdx
                                        End If
                                        RejProb(LookNo) = RejCount / SimulationCount
                                    End If
                                End If
                                ' FormatBoundedValue receives LookNo and StartIter along with the
                                ' probability. For looks already taken, the probability passed is
                                ' the zero left by ReDim.
                                _rowValues(5) = FormatBoundedValue(LookNo, StartIter, RejProb(LookNo), _propsActFormat)
                                ' Five cells are written: look number, marked N1, observed Z, BE
                                ' bound and its probability, in the order of the design 1 titles.
                                AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _outputBuffer, "", 0)
                            End With

                        ' Designs 2 and 3 report BE in cells 4 and 5 and BH in cells 6 and 7. With
                        ' AlternativeHypo 2, a path counts for BE when above BE.HiBndZ and for BH
                        ' when below BH.LoBndZ. The other direction uses BE.LoBndZ and BH.HiBndZ.
                        Case 2, 3
                            With _looks(StartIter)
                                ' This repeats the override made while the header was written, so
                                ' the row branch always sees AlternativeHypo 2 for design 2, even
                                ' on a row that wrote no header.
                                If _looks(0).GSDesign = 2 Then
                                    _looks(0).AlternativeHypo = 2
                                End If
                                If _looks(0).AlternativeHypo = 2 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(LookNo)), LegendText)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(LookNo)), LegendText)
                                    If LookNo > StartIter Then
                                        RejCount = 0
                                        AccCount = 0
                                        ' In the per-look mode, the ElseIf means a path beyond
                                        ' BE.HiBndZ is never also counted for BH at the same look.
                                        If Precision = 1 Then
                                            For SimIdx = 1 To SimulationCount
                                                If SimStat(DelNo, LookNo - StartIter, SimIdx) > .BE.HiBndZ(LookNo) Then
                                                    RejCount = RejCount + 1
                                                ElseIf SimStat(DelNo, LookNo - StartIter, SimIdx) < .BH.LoBndZ(LookNo) Then
                                                    AccCount = AccCount + 1
                                                End If
                                            Next SimIdx
                                        Else
                                            For SimIdx = 1 To SimulationCount
                                                ' The flag mode keeps two separate flags: RejFlag
                                                ' ends BE counting and AccFlag ends BH counting. A
                                                ' path can count for BE at look 2 and for BH at look
                                                ' 3, or for both at one look. Each probability
                                                ' column sums to at most 1 on its own.
                                                If RejFlag(SimIdx) = 0 Then
                                                    If SimStat(DelNo, LookNo - StartIter, SimIdx) > .BE.HiBndZ(LookNo) Then
                                                        RejCount = RejCount + 1
                                                        RejFlag(SimIdx) = 1
                                                    End If
                                                End If
                                                If AccFlag(SimIdx) = 0 Then
                                                    If SimStat(DelNo, LookNo - StartIter, SimIdx) < .BH.LoBndZ(LookNo) Then
                                                        AccCount = AccCount + 1
                                                        AccFlag(SimIdx) = 1
                                                    End If
                                                End If
                                            Next SimIdx
                                        End If
                                        ' Counts become unconditional shares of all paths. With
                                        ' SimulationCount 2000, 40 new BE crossings and 10 new BH
                                        ' crossings give 0.02 and 0.005.
                                        RejProb(LookNo) = RejCount / SimulationCount
                                        AccProb(LookNo) = AccCount / SimulationCount
                                    End If
                                    _rowValues(5) = FormatBoundedValue(LookNo, StartIter, RejProb(LookNo), _propsActFormat)
                                    _rowValues(7) = FormatBoundedValue(LookNo, StartIter, AccProb(LookNo), _propsActFormat)
                                Else
                                    ' This mirrors the branch above: BE is checked strictly below
                                    ' its LoBndZ and BH strictly above its HiBndZ, with the same
                                    ' two flags.
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(LookNo)), LegendText)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(LookNo)), LegendText)
                                    If LookNo > StartIter Then
                                        RejCount = 0
                                        AccCount = 0
                                        If Precision = 1 Then
                                            For SimIdx = 1 To SimulationCount
                                                If SimStat(DelNo, LookNo - StartIter, SimIdx) < .BE.LoBndZ(LookNo) Then
                                                    RejCount = RejCount + 1
                                                ElseIf SimStat(DelNo, LookNo - StartIter, SimIdx) > .BH.HiBndZ(LookNo) Then
                                                    AccCount = AccCount + 1
                                                End If
                                            Next SimIdx
                                        Else
                                            For SimIdx = 1 To SimulationCount
                                                If RejFlag(SimIdx) = 0 Then
                                                    If SimStat(DelNo, LookNo - StartIter, SimIdx) < .BE.LoBndZ(LookNo) Then
                                                        RejCount = RejCount + 1
                                                        RejFlag(SimIdx) = 1
                                                    End If
                                                End If
                                                If AccFlag(SimIdx) = 0 Then
                                                    If SimStat(DelNo, LookNo - StartIter, SimIdx) > .BH.HiBndZ(LookNo) Then
                                                        AccCount = AccCount + 1
                                                        AccFlag(SimIdx) = 1
                                                    End If
                                                End If
                                            Next SimIdx
                                        End If
                                        RejProb(LookNo) = RejCount / SimulationCount
                                        AccProb(LookNo) = AccCount / SimulationCount
                                    End If
                                    _rowValues(5) = FormatBoundedValue(LookNo, StartIter, RejProb(LookNo), _propsActFormat)
                                    _rowValues(7) = FormatBoundedValue(LookNo, StartIter, AccProb(LookNo), _propsActFormat)
                                End If
                                AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _outputBuffer, "", 0)
                            End With

                        ' Design 4 reports BE in cells 4 and 5 and BFE in cells 6 and 7. BFE is
                        ' checked on the side opposite to BE: below BFE.LoBndZ when
                        ' AlternativeHypo is 2, and above BFE.HiBndZ otherwise.
                        Case 4
                            With _looks(StartIter)
                                If _looks(0).AlternativeHypo = 2 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(LookNo)), LegendText)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(LookNo)), LegendText)
                                    If LookNo > StartIter Then
                                        RejCount = 0
                                        FutCount = 0
                                        If Precision = 1 Then
                                            For SimIdx = 1 To SimulationCount
                                                If SimStat(DelNo, LookNo - StartIter, SimIdx) > .BE.HiBndZ(LookNo) Then
                                                    RejCount = RejCount + 1
                                                ElseIf SimStat(DelNo, LookNo - StartIter, SimIdx) < .BFE.LoBndZ(LookNo) Then
                                                    FutCount = FutCount + 1
                                                End If
                                            Next SimIdx
                                        Else
                                            For SimIdx = 1 To SimulationCount
                                                If RejFlag(SimIdx) = 0 Then
                                                    If SimStat(DelNo, LookNo - StartIter, SimIdx) > .BE.HiBndZ(LookNo) Then
                                                        RejCount = RejCount + 1
                                                        RejFlag(SimIdx) = 1
                                                    End If
                                                End If
                                                ' With BFE.Binding 0 on look 0, the BFE test runs
                                                ' only for paths still open, and a crossing stops
                                                ' the path through the shared RejFlag, so a path
                                                ' that crosses BE at this look is not counted for
                                                ' BFE. Any other Binding value counts every path
                                                ' beyond BFE at every look, stopped or not, and
                                                ' never sets the flag.
                                                If _looks(0).BFE.Binding = 0 Then
                                                    If RejFlag(SimIdx) = 0 Then
                                                        If SimStat(DelNo, LookNo - StartIter, SimIdx) < .BFE.LoBndZ(LookNo) Then
                                                            FutCount = FutCount + 1
                                                            RejFlag(SimIdx) = 1
                                                        End If
                                                    End If
                                                ElseIf SimStat(DelNo, LookNo - StartIter, SimIdx) < .BFE.LoBndZ(LookNo) Then
                                                    FutCount = FutCount + 1
                                                End If
                                            Next SimIdx
                                        End If
                                        ' Example with SimulationCount 1000 and Binding 0: 30
                                        ' paths cross BE and 50 more cross BFE at this look,
                                        ' giving 0.03 and 0.05. Those 80 paths are skipped at
                                        ' every later look.
                                        RejProb(LookNo) = RejCount / SimulationCount
                                        FutProb(LookNo) = FutCount / SimulationCount
                                    End If
                                    _rowValues(5) = FormatBoundedValue(LookNo, StartIter, RejProb(LookNo), _propsActFormat)
                                    _rowValues(7) = FormatBoundedValue(LookNo, StartIter, FutProb(LookNo), _propsActFormat)
                                Else
                                    ' This mirrors the branch above: BE is checked strictly below
                                    ' BE.LoBndZ and BFE strictly above BFE.HiBndZ.
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(LookNo)), LegendText)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(LookNo)), LegendText)
                                    If LookNo > StartIter Then
                                        RejCount = 0
                                        FutCount = 0
                                        If Precision = 1 Then
                                            For SimIdx = 1 To SimulationCount
                                                If SimStat(DelNo, LookNo - StartIter, SimIdx) < .BE.LoBndZ(LookNo) Then
                                                    RejCount = RejCount + 1
                                                ElseIf SimStat(DelNo, LookNo - StartIter, SimIdx) > .BFE.HiBndZ(LookNo) Then
                                                    FutCount = FutCount + 1
                                                End If
                                            Next SimIdx
                                        Else
                                            For SimIdx = 1 To SimulationCount
                                                If RejFlag(SimIdx) = 0 Then
                                                    If SimStat(DelNo, LookNo - StartIter, SimIdx) < .BE.LoBndZ(LookNo) Then
                                                        RejCount = RejCount + 1
                                                        RejFlag(SimIdx) = 1
                                                    End If
                                                End If
                                                ' The Binding rule is the same as in the upper-sided
                                                ' branch: 0 makes a BFE crossing stop the path, and
                                                ' any other value counts it at every look.
                                                If _looks(0).BFE.Binding = 0 Then
                                                    If RejFlag(SimIdx) = 0 Then
                                                        If SimStat(DelNo, LookNo - StartIter, SimIdx) > .BFE.HiBndZ(LookNo) Then
                                                            FutCount = FutCount + 1
                                                            RejFlag(SimIdx) = 1
                                                        End If
                                                    End If
                                                ElseIf SimStat(DelNo, LookNo - StartIter, SimIdx) > .BFE.HiBndZ(LookNo) Then
                                                    FutCount = FutCount + 1
                                                End If
                                            Next SimIdx
                                        End If
                                        RejProb(LookNo) = RejCount / SimulationCount
                                        FutProb(LookNo) = FutCount / SimulationCount
                                    End If
                                    _rowValues(5) = FormatBoundedValue(LookNo, StartIter, RejProb(LookNo), _propsActFormat)
                                    _rowValues(7) = FormatBoundedValue(LookNo, StartIter, FutProb(LookNo), _propsActFormat)
                                End If
                                AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _outputBuffer, "", 0)
                            End With

                        ' Designs 5 and 6 report four bounds: BE in cells 4 and 5, BFE in 6 and 7,
                        ' BH in 8 and 9, and BFH in 10 and 11. With AlternativeHypo 2, BE and BFH
                        ' are checked strictly above their HiBndZ, while BFE and BH are checked
                        ' strictly below their LoBndZ.
                        Case 5, 6
                            With _looks(StartIter)
                                If _looks(0).GSDesign = 5 Then
                                    _looks(0).AlternativeHypo = 2
                                End If
                                If _looks(0).AlternativeHypo = 2 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(LookNo)), LegendText)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(LookNo)), LegendText)
                                    _rowValues(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(LookNo)), LegendText)
                                    _rowValues(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(LookNo)), LegendText)
                                    If LookNo > StartIter Then
                                        RejCount = 0
                                        FutCount = 0
                                        AccCount = 0
                                        FutCount2 = 0
                                        ' The per-look mode runs two independent pairs, BE with
                                        ' BFE and BH with BFH. Within a pair, the ElseIf lets a
                                        ' path count at most once per look, but one path can count
                                        ' in both pairs at the same look.
                                        If Precision = 1 Then
                                            For SimIdx = 1 To SimulationCount
                                                If SimStat(DelNo, LookNo - StartIter, SimIdx) > .BE.HiBndZ(LookNo) Then
                                                    RejCount = RejCount + 1
                                                ElseIf SimStat(DelNo, LookNo - StartIter, SimIdx) < .BFE.LoBndZ(LookNo) Then
                                                    FutCount = FutCount + 1
                                                End If
                                                If SimStat(DelNo, LookNo - StartIter, SimIdx) < .BH.LoBndZ(LookNo) Then
                                                    AccCount = AccCount + 1
                                                ElseIf SimStat(DelNo, LookNo - StartIter, SimIdx) > .BFH.HiBndZ(LookNo) Then
                                                    FutCount2 = FutCount2 + 1
                                                End If
                                            Next SimIdx
                                        Else
                                            For SimIdx = 1 To SimulationCount
                                                ' The flag mode uses RejFlag alone for all four
                                                ' counts. BE is tested before BH, so a path beyond
                                                ' both at one look counts for BE only, and either
                                                ' crossing stops the path.
                                                If RejFlag(SimIdx) = 0 Then
                                                    If SimStat(DelNo, LookNo - StartIter, SimIdx) > .BE.HiBndZ(LookNo) Then
                                                        RejCount = RejCount + 1
                                                        RejFlag(SimIdx) = 1
                                                    End If
                                                End If
                                                If RejFlag(SimIdx) = 0 Then
                                                    If SimStat(DelNo, LookNo - StartIter, SimIdx) < .BH.LoBndZ(LookNo) Then
                                                        AccCount = AccCount + 1
                                                        RejFlag(SimIdx) = 1
                                                    End If
                                                End If
                                                ' The BFE and BFH tests run only on paths still open
                                                ' after the BE and BH tests. The two Binding values
                                                ' on look 0 decide which count needs the path beyond
                                                ' both bounds and stops it, and which counts any
                                                ' open path beyond one bound without stopping it.
                                                If RejFlag(SimIdx) = 0 Then
                                                    ' With both Binding values 0, a path adds to both
                                                    ' FutCount and FutCount2, and stops, only when it is
                                                    ' beyond BFE and beyond BFH at once. A path beyond
                                                    ' only one of them adds to neither.
                                                    If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                        If SimStat(DelNo, LookNo - StartIter, SimIdx) < .BFE.LoBndZ(LookNo) And SimStat(DelNo, LookNo - StartIter, SimIdx) > .BFH.HiBndZ(LookNo) Then
                                                            FutCount = FutCount + 1
                                                            FutCount2 = FutCount2 + 1
                                                            RejFlag(SimIdx) = 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                        If SimStat(DelNo, LookNo - StartIter, SimIdx) < .BFE.LoBndZ(LookNo) And SimStat(DelNo, LookNo - StartIter, SimIdx) > .BFH.HiBndZ(LookNo) Then
                                                            FutCount = FutCount + 1
                                                            RejFlag(SimIdx) = 1
                                                        End If
                                                        If SimStat(DelNo, LookNo - StartIter, SimIdx) > .BFH.HiBndZ(LookNo) Then
                                                            FutCount2 = FutCount2 + 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                        If SimStat(DelNo, LookNo - StartIter, SimIdx) < .BFE.LoBndZ(LookNo) Then
                                                            FutCount = FutCount + 1
                                                        End If
                                                        If SimStat(DelNo, LookNo - StartIter, SimIdx) < .BFE.LoBndZ(LookNo) And SimStat(DelNo, LookNo - StartIter, SimIdx) > .BFH.HiBndZ(LookNo) Then
                                                            FutCount2 = FutCount2 + 1
                                                            RejFlag(SimIdx) = 1
                                                        End If
                                                    Else
                                                        If SimStat(DelNo, LookNo - StartIter, SimIdx) < .BFE.LoBndZ(LookNo) Then
                                                            FutCount = FutCount + 1
                                                        End If
                                                        If SimStat(DelNo, LookNo - StartIter, SimIdx) > .BFH.HiBndZ(LookNo) Then
                                                            FutCount2 = FutCount2 + 1
                                                        End If
                                                    End If
                                                End If
                                            Next SimIdx
                                        End If
                                        ' With SimulationCount 5000, counts of 100, 40, 60 and 25
                                        ' give RejProb 0.02, FutProb 0.008, AccProb 0.012 and
                                        ' FutProb2 0.005.
                                        RejProb(LookNo) = RejCount / SimulationCount
                                        FutProb(LookNo) = FutCount / SimulationCount
                                        AccProb(LookNo) = AccCount / SimulationCount
                                        FutProb2(LookNo) = FutCount2 / SimulationCount
                                    End If
                                    _rowValues(5) = FormatBoundedValue(LookNo, StartIter, RejProb(LookNo), _propsActFormat)
                                    _rowValues(7) = FormatBoundedValue(LookNo, StartIter, FutProb(LookNo), _propsActFormat)
                                    _rowValues(9) = FormatBoundedValue(LookNo, StartIter, AccProb(LookNo), _propsActFormat)
                                    _rowValues(11) = FormatBoundedValue(LookNo, StartIter, FutProb2(LookNo), _propsActFormat)
                                Else
                                    ' In the mirrored direction, BE and BFH are checked strictly
                                    ' below their LoBndZ, and BFE and BH strictly above their
                                    ' HiBndZ. The flag and Binding logic does not change.
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(LookNo)), LegendText)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(LookNo)), LegendText)
                                    _rowValues(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(LookNo)), LegendText)
                                    _rowValues(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(LookNo)), LegendText)
                                    If LookNo > StartIter Then
                                        RejCount = 0
                                        FutCount = 0
                                        AccCount = 0
                                        FutCount2 = 0
                                        If Precision = 1 Then
                                            For SimIdx = 1 To SimulationCount
                                                If SimStat(DelNo, LookNo - StartIter, SimIdx) < .BE.LoBndZ(LookNo) Then
                                                    RejCount = RejCount + 1
                                                ElseIf SimStat(DelNo, LookNo - StartIter, SimIdx) > .BFE.HiBndZ(LookNo) Then
                                                    FutCount = FutCount + 1
                                                End If
                                                If SimStat(DelNo, LookNo - StartIter, SimIdx) > .BH.HiBndZ(LookNo) Then
                                                    AccCount = AccCount + 1
                                                ElseIf SimStat(DelNo, LookNo - StartIter, SimIdx) < .BFH.LoBndZ(LookNo) Then
                                                    FutCount2 = FutCount2 + 1
                                                End If
                                            Next SimIdx
                                        Else
                                            For SimIdx = 1 To SimulationCount
                                                If RejFlag(SimIdx) = 0 Then
                                                    If SimStat(DelNo, LookNo - StartIter, SimIdx) < .BE.LoBndZ(LookNo) Then
                                                        RejCount = RejCount + 1
                                                        RejFlag(SimIdx) = 1
                                                    End If
                                                End If
                                                If RejFlag(SimIdx) = 0 Then
                                                    If SimStat(DelNo, LookNo - StartIter, SimIdx) > .BH.HiBndZ(LookNo) Then
                                                        AccCount = AccCount + 1
                                                        RejFlag(SimIdx) = 1
                                                    End If
                                                End If
                                                If RejFlag(SimIdx) = 0 Then
                                                    If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                        If SimStat(DelNo, LookNo - StartIter, SimIdx) > .BFE.HiBndZ(LookNo) And SimStat(DelNo, LookNo - StartIter, SimIdx) < .BFH.LoBndZ(LookNo) Then
                                                            FutCount = FutCount + 1
                                                            FutCount2 = FutCount2 + 1
                                                            RejFlag(SimIdx) = 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                        If SimStat(DelNo, LookNo - StartIter, SimIdx) > .BFE.HiBndZ(LookNo) And SimStat(DelNo, LookNo - StartIter, SimIdx) < .BFH.LoBndZ(LookNo) Then
                                                            FutCount = FutCount + 1
                                                            RejFlag(SimIdx) = 1
                                                        End If
                                                        If SimStat(DelNo, LookNo - StartIter, SimIdx) < .BFH.LoBndZ(LookNo) Then
                                                            FutCount2 = FutCount2 + 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                        If SimStat(DelNo, LookNo - StartIter, SimIdx) > .BFE.HiBndZ(LookNo) Then
                                                            FutCount = FutCount + 1
                                                        End If
                                                        If SimStat(DelNo, LookNo - StartIter, SimIdx) > .BFE.HiBndZ(LookNo) And SimStat(DelNo, LookNo - StartIter, SimIdx) < .BFH.LoBndZ(LookNo) Then
                                                            FutCount2 = FutCount2 + 1
                                                            RejFlag(SimIdx) = 1
                                                        End If
                                                    Else
                                                        If SimStat(DelNo, LookNo - StartIter, SimIdx) > .BFE.HiBndZ(LookNo) Then
                                                            FutCount = FutCount + 1
                                                        End If
                                                        If SimStat(DelNo, LookNo - StartIter, SimIdx) < .BFH.LoBndZ(LookNo) Then
                                                            FutCount2 = FutCount2 + 1
                                                        End If
                                                    End If
                                                End If
                                            Next SimIdx
                                        End If
                                        RejProb(LookNo) = RejCount / SimulationCount
                                        FutProb(LookNo) = FutCount / SimulationCount
                                        AccProb(LookNo) = AccCount / SimulationCount
                                        FutProb2(LookNo) = FutCount2 / SimulationCount
                                    End If
                                    _rowValues(5) = FormatBoundedValue(LookNo, StartIter, RejProb(LookNo), _propsActFormat)
                                    _rowValues(7) = FormatBoundedValue(LookNo, StartIter, FutProb(LookNo), _propsActFormat)
                                    _rowValues(9) = FormatBoundedValue(LookNo, StartIter, AccProb(LookNo), _propsActFormat)
                                    _rowValues(11) = FormatBoundedValue(LookNo, StartIter, FutProb2(LookNo), _propsActFormat)
                                End If
                                ' Eleven cells are written, in the order of the two title rows
                                ' used for designs 5 and 6: look, N1, Z, then a bound and its
                                ' probability for BE, BFE, BH and BFH.
                                AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, _rowValues(9), 0, _rowValues(10), 0, _rowValues(11), 0, _outputBuffer, "", 0)
                            End With

                        ' Design 7 follows design 4 step for step, including the BFE Binding rule,
                        ' and like design 4 it uses AlternativeHypo as stored.
                        Case 7
                            With _looks(StartIter)
                                If _looks(0).AlternativeHypo = 2 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(LookNo)), LegendText)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(LookNo)), LegendText)
                                    If LookNo > StartIter Then
                                        RejCount = 0
                                        FutCount = 0
                                        If Precision = 1 Then
                                            For SimIdx = 1 To SimulationCount
                                                If SimStat(DelNo, LookNo - StartIter, SimIdx) > .BE.HiBndZ(LookNo) Then
                                                    RejCount = RejCount + 1
                                                ElseIf SimStat(DelNo, LookNo - StartIter, SimIdx) < .BFE.LoBndZ(LookNo) Then
                                                    FutCount = FutCount + 1
                                                End If
                                            Next SimIdx
                                        Else
                                            For SimIdx = 1 To SimulationCount
                                                If RejFlag(SimIdx) = 0 Then
                                                    If SimStat(DelNo, LookNo - StartIter, SimIdx) > .BE.HiBndZ(LookNo) Then
                                                        RejCount = RejCount + 1
                                                        RejFlag(SimIdx) = 1
                                                    End If
                                                End If
                                                ' As in design 4, BFE Binding 0 lets only open paths
                                                ' count for BFE and stops them, while any other
                                                ' value counts all paths below the bound at every
                                                ' look.
                                                If _looks(0).BFE.Binding = 0 Then
                                                    If RejFlag(SimIdx) = 0 Then
                                                        If SimStat(DelNo, LookNo - StartIter, SimIdx) < .BFE.LoBndZ(LookNo) Then
                                                            FutCount = FutCount + 1
                                                            RejFlag(SimIdx) = 1
                                                        End If
                                                    End If
                                                ElseIf SimStat(DelNo, LookNo - StartIter, SimIdx) < .BFE.LoBndZ(LookNo) Then
                                                    FutCount = FutCount + 1
                                                End If
                                            Next SimIdx
                                        End If
                                        RejProb(LookNo) = RejCount / SimulationCount
                                        FutProb(LookNo) = FutCount / SimulationCount
                                    End If
                                    _rowValues(5) = FormatBoundedValue(LookNo, StartIter, RejProb(LookNo), _propsActFormat)
                                    _rowValues(7) = FormatBoundedValue(LookNo, StartIter, FutProb(LookNo), _propsActFormat)
                                Else
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(LookNo)), LegendText)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(LookNo)), LegendText)
                                    If LookNo > StartIter Then
                                        RejCount = 0
                                        FutCount = 0
                                        If Precision = 1 Then
                                            For SimIdx = 1 To SimulationCount
                                                If SimStat(DelNo, LookNo - StartIter, SimIdx) < .BE.LoBndZ(LookNo) Then
                                                    RejCount = RejCount + 1
                                                ElseIf SimStat(DelNo, LookNo - StartIter, SimIdx) > .BFE.HiBndZ(LookNo) Then
                                                    FutCount = FutCount + 1
                                                End If
                                            Next SimIdx
                                        Else
                                            For SimIdx = 1 To SimulationCount
                                                If RejFlag(SimIdx) = 0 Then
                                                    If SimStat(DelNo, LookNo - StartIter, SimIdx) < .BE.LoBndZ(LookNo) Then
                                                        RejCount = RejCount + 1
                                                        RejFlag(SimIdx) = 1
                                                    End If
                                                End If
                                                If _looks(0).BFE.Binding = 0 Then
                                                    If RejFlag(SimIdx) = 0 Then
                                                        If SimStat(DelNo, LookNo - StartIter, SimIdx) > .BFE.HiBndZ(LookNo) Then
                                                            FutCount = FutCount + 1
                                                            RejFlag(SimIdx) = 1
                                                        End If
                                                    End If
                                                ElseIf SimStat(DelNo, LookNo - StartIter, SimIdx) > .BFE.HiBndZ(LookNo) Then
                                                    FutCount = FutCount + 1
                                                End If
                                            Next SimIdx
                                        End If
                                        RejProb(LookNo) = RejCount / SimulationCount
                                        FutProb(LookNo) = FutCount / SimulationCount
                                    End If
                                    _rowValues(5) = FormatBoundedValue(LookNo, StartIter, RejProb(LookNo), _propsActFormat)
                                    _rowValues(7) = FormatBoundedValue(LookNo, StartIter, FutProb(LookNo), _propsActFormat)
                                End If
                                AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _outputBuffer, "", 0)
                            End With

                        ' Designs 8 and 9 repeat designs 5 and 6 step for step, and design 8
                        ' forces AlternativeHypo to 2 just as design 5 does.
                        Case 8, 9
                            With _looks(StartIter)
                                If _looks(0).GSDesign = 8 Then
                                    _looks(0).AlternativeHypo = 2
                                End If
                                If _looks(0).AlternativeHypo = 2 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(LookNo)), LegendText)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(LookNo)), LegendText)
                                    _rowValues(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(LookNo)), LegendText)
                                    _rowValues(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(LookNo)), LegendText)
                                    If LookNo > StartIter Then
                                        RejCount = 0
                                        FutCount = 0
                                        AccCount = 0
                                        FutCount2 = 0
                                        If Precision = 1 Then
                                            For SimIdx = 1 To SimulationCount
                                                If SimStat(DelNo, LookNo - StartIter, SimIdx) > .BE.HiBndZ(LookNo) Then
                                                    RejCount = RejCount + 1
                                                ElseIf SimStat(DelNo, LookNo - StartIter, SimIdx) < .BFE.LoBndZ(LookNo) Then
                                                    FutCount = FutCount + 1
                                                End If
                                                If SimStat(DelNo, LookNo - StartIter, SimIdx) < .BH.LoBndZ(LookNo) Then
                                                    AccCount = AccCount + 1
                                                ElseIf SimStat(DelNo, LookNo - StartIter, SimIdx) > .BFH.HiBndZ(LookNo) Then
                                                    FutCount2 = FutCount2 + 1
                                                End If
                                            Next SimIdx
                                        Else
                                            For SimIdx = 1 To SimulationCount
                                                If RejFlag(SimIdx) = 0 Then
                                                    If SimStat(DelNo, LookNo - StartIter, SimIdx) > .BE.HiBndZ(LookNo) Then
                                                        RejCount = RejCount + 1
                                                        RejFlag(SimIdx) = 1
                                                    End If
                                                End If
                                                If RejFlag(SimIdx) = 0 Then
                                                    If SimStat(DelNo, LookNo - StartIter, SimIdx) < .BH.LoBndZ(LookNo) Then
                                                        AccCount = AccCount + 1
                                                        RejFlag(SimIdx) = 1
                                                    End If
                                                End If
                                                If RejFlag(SimIdx) = 0 Then
                                                    ' The four Binding combinations here are handled
                                                    ' exactly as for designs 5 and 6, so any change to
                                                    ' that logic must be made in both places.
                                                    If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                        If SimStat(DelNo, LookNo - StartIter, SimIdx) < .BFE.LoBndZ(LookNo) And SimStat(DelNo, LookNo - StartIter, SimIdx) > .BFH.HiBndZ(LookNo) Then
                                                            FutCount = FutCount + 1
                                                            FutCount2 = FutCount2 + 1
                                                            RejFlag(SimIdx) = 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                        If SimStat(DelNo, LookNo - StartIter, SimIdx) < .BFE.LoBndZ(LookNo) And SimStat(DelNo, LookNo - StartIter, SimIdx) > .BFH.HiBndZ(LookNo) Then
                                                            FutCount = FutCount + 1
                                                            RejFlag(SimIdx) = 1
                                                        End If
                                                        If SimStat(DelNo, LookNo - StartIter, SimIdx) > .BFH.HiBndZ(LookNo) Then
                                                            FutCount2 = FutCount2 + 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                        If SimStat(DelNo, LookNo - StartIter, SimIdx) < .BFE.LoBndZ(LookNo) Then
                                                            FutCount = FutCount + 1
                                                        End If
                                                        If SimStat(DelNo, LookNo - StartIter, SimIdx) < .BFE.LoBndZ(LookNo) And SimStat(DelNo, LookNo - StartIter, SimIdx) > .BFH.HiBndZ(LookNo) Then
                                                            FutCount2 = FutCount2 + 1
                                                            RejFlag(SimIdx) = 1
                                                        End If
                                                    Else
                                                        If SimStat(DelNo, LookNo - StartIter, SimIdx) < .BFE.LoBndZ(LookNo) Then
                                                            FutCount = FutCount + 1
                                                        End If
                                                        If SimStat(DelNo, LookNo - StartIter, SimIdx) > .BFH.HiBndZ(LookNo) Then
                                                            FutCount2 = FutCount2 + 1
                                                        End If
                                                    End If
                                                End If
                                            Next SimIdx
                                        End If
                                        ' Dividing two Integers with / yields a Double in Visual
                                        ' Basic, so 7 crossings out of SimulationCount 2000 give
                                        ' 0.0035 rather than 0.
                                        RejProb(LookNo) = RejCount / SimulationCount
                                        FutProb(LookNo) = FutCount / SimulationCount
                                        AccProb(LookNo) = AccCount / SimulationCount
                                        FutProb2(LookNo) = FutCount2 / SimulationCount
                                    End If
                                    _rowValues(5) = FormatBoundedValue(LookNo, StartIter, RejProb(LookNo), _propsActFormat)
                                    _rowValues(7) = FormatBoundedValue(LookNo, StartIter, FutProb(LookNo), _propsActFormat)
                                    _rowValues(9) = FormatBoundedValue(LookNo, StartIter, AccProb(LookNo), _propsActFormat)
                                    _rowValues(11) = FormatBoundedValue(LookNo, StartIter, FutProb2(LookNo), _propsActFormat)
                                Else
                                    _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(LookNo)), LegendText)
                                    _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(LookNo)), LegendText)
                                    _rowValues(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(LookNo)), LegendText)
                                    _rowValues(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(LookNo)), LegendText)
                                    If LookNo > StartIter Then
                                        RejCount = 0
                                        FutCount = 0
                                        AccCount = 0
                                        FutCount2 = 0
                                        If Precision = 1 Then
                                            For SimIdx = 1 To SimulationCount
                                                If SimStat(DelNo, LookNo - StartIter, SimIdx) < .BE.LoBndZ(LookNo) Then
                                                    RejCount = RejCount + 1
                                                ElseIf SimStat(DelNo, LookNo - StartIter, SimIdx) > .BFE.HiBndZ(LookNo) Then
                                                    FutCount = FutCount + 1
                                                End If
                                                If SimStat(DelNo, LookNo - StartIter, SimIdx) > .BH.HiBndZ(LookNo) Then
                                                    AccCount = AccCount + 1
                                                ElseIf SimStat(DelNo, LookNo - StartIter, SimIdx) < .BFH.LoBndZ(LookNo) Then
                                                    FutCount2 = FutCount2 + 1
                                                End If
                                            Next SimIdx
                                        Else
                                            For SimIdx = 1 To SimulationCount
                                                If RejFlag(SimIdx) = 0 Then
                                                    If SimStat(DelNo, LookNo - StartIter, SimIdx) < .BE.LoBndZ(LookNo) Then
                                                        RejCount = RejCount + 1
                                                        RejFlag(SimIdx) = 1
                                                    End If
                                                End If
                                                If RejFlag(SimIdx) = 0 Then
                                                    If SimStat(DelNo, LookNo - StartIter, SimIdx) > .BH.HiBndZ(LookNo) Then
                                                        AccCount = AccCount + 1
                                                        RejFlag(SimIdx) = 1
                                                    End If
                                                End If
                                                If RejFlag(SimIdx) = 0 Then
                                                    If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                        If SimStat(DelNo, LookNo - StartIter, SimIdx) > .BFE.HiBndZ(LookNo) And SimStat(DelNo, LookNo - StartIter, SimIdx) < .BFH.LoBndZ(LookNo) Then
                                                            FutCount = FutCount + 1
                                                            FutCount2 = FutCount2 + 1
                                                            RejFlag(SimIdx) = 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                        If SimStat(DelNo, LookNo - StartIter, SimIdx) > .BFE.HiBndZ(LookNo) And SimStat(DelNo, LookNo - StartIter, SimIdx) < .BFH.LoBndZ(LookNo) Then
                                                            FutCount = FutCount + 1
                                                            RejFlag(SimIdx) = 1
                                                        End If
                                                        If SimStat(DelNo, LookNo - StartIter, SimIdx) < .BFH.LoBndZ(LookNo) Then
                                                            FutCount2 = FutCount2 + 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                        If SimStat(DelNo, LookNo - StartIter, SimIdx) > .BFE.HiBndZ(LookNo) Then
                                                            FutCount = FutCount + 1
                                                        End If
                                                        If SimStat(DelNo, LookNo - StartIter, SimIdx) > .BFE.HiBndZ(LookNo) And SimStat(DelNo, LookNo - StartIter, SimIdx) < .BFH.LoBndZ(LookNo) Then
                                                            FutCount2 = FutCount2 + 1
                                                            RejFlag(SimIdx) = 1
                                                        End If
                                                    Else
                                                        If SimStat(DelNo, LookNo - StartIter, SimIdx) > .BFE.HiBndZ(LookNo) Then
                                                            FutCount = FutCount + 1
                                                        End If
                                                        If SimStat(DelNo, LookNo - StartIter, SimIdx) < .BFH.LoBndZ(LookNo) Then
                                                            FutCount2 = FutCount2 + 1
                                                        End If
                                                    End If
                                                End If
                                            Next SimIdx
                                        End If
                                        RejProb(LookNo) = RejCount / SimulationCount
                                        ' The lower-sided branch divides its counts the same way,
                                        ' so the four columns stay comparable across directions.
                                        FutProb(LookNo) = FutCount / SimulationCount
                                        AccProb(LookNo) = AccCount / SimulationCount
                                        FutProb2(LookNo) = FutCount2 / SimulationCount
                                    End If
                                    _rowValues(5) = FormatBoundedValue(LookNo, StartIter, RejProb(LookNo), _propsActFormat)
                                    _rowValues(7) = FormatBoundedValue(LookNo, StartIter, FutProb(LookNo), _propsActFormat)
                                    _rowValues(9) = FormatBoundedValue(LookNo, StartIter, AccProb(LookNo), _propsActFormat)
                                    _rowValues(11) = FormatBoundedValue(LookNo, StartIter, FutProb2(LookNo), _propsActFormat)
                                End If
                                AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, _rowValues(9), 0, _rowValues(10), 0, _rowValues(11), 0, _outputBuffer, "", 0)
                            End With
                    End Select
                Next LookNo

                If StartIter < _lookCount Then
                    ' Footer text follows the last look row of each delta, before that delta's
                    ' block is laid out.
                    AutoReportModule.AddFooterText(StringTable.ReadString(1125073), 0, _outputBuffer, 0)
                ElseIf StartIter = _lookCount And _lookCount = InterimLook Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1125261), 0, _outputBuffer, 0)
                End If

                ' Layout is applied once per delta, after its title, parameter lines, column
                ' titles, rows and footer have been appended, so each delta's table is handled as
                ' one block.
                AutoReportModule.ApplyKeepTogetherLayout(_outputBuffer, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            Next DelNo

        Else
            ' This closing branch runs when StartIter is at or past _lookCount. With no looks
            ' left, no simulation runs, and each reported delta gets a title, its parameters and a
            ' closing note.
            FinalLine = 0

            ' The delta skip rules match those of the simulation and report loops.
            For FinalDel = 1 To _looks(0).NumDels
                If FinalDel = 1 And _looks(0).DelDesignFlag = 0 Then
                    Continue For
                End If
                If FinalDel = 2 And _looks(0).DelDataFlag = 0 Then
                    Continue For
                End If

                ' Both values are set to 0 immediately before the test below, so the header is
                ' always written here, and OutputLine ends at 1 for each delta.
                FinalTitleDone = 0
                OutputLine = 0

                If OutputLine = 0 Or FinalTitleDone = 0 Then
                    FinalTitleDone = 1

                    ' For delta 2, the title and the delta line use M1.Mean minus M2.Mean from the
                    ' last look record. Other deltas take the title from Del(FinalDel) in the
                    ' StartIter record and the parameter lines from look 0.
                    If FinalDel = 2 Then
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(_lookCount).M1.Mean - _looks(_lookCount).M2.Mean, StringTable.ReadString(181898)), 0, _outputBuffer)
                    Else
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(StartIter).Del(FinalDel).Delta, StringTable.ReadString(181898)), 0, _outputBuffer)
                    End If

                    ' The simulation count line shows a fixed string from StringTable instead of
                    ' SimulationCount, because this branch simulates nothing.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, StringTable.ReadString(167297), 0, _outputBuffer, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _outputBuffer, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, _looks(0).NIM, 0, _outputBuffer, 3)

                    If FinalDel = 2 Then
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(680872), 0, ListSamples.FormatNumberValue(_looks(_lookCount).M1.Mean, StringTable.ReadString(181898)), 0, _outputBuffer, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814703), 0, ListSamples.FormatNumberValue(_looks(_lookCount).M2.Mean, StringTable.ReadString(181898)), 0, _outputBuffer, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, ListSamples.FormatNumberValue(_looks(_lookCount).M1.Mean - _looks(_lookCount).M2.Mean, StringTable.ReadString(181898)), 0, _outputBuffer, 3)
                    Else
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(680872), 0, _looks(0).Del(FinalDel).M1, 0, _outputBuffer, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814703), 0, _looks(0).Del(FinalDel).M2, 0, _outputBuffer, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, _looks(0).Del(FinalDel).Delta, 0, _outputBuffer, 3)
                    End If
                End If

                OutputLine = OutputLine + 1
                ' A blank line separates the parameter lines from the closing note.
                AutoReportModule.AppendFormattedNumber("", 0, _outputBuffer, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125261), 0, _outputBuffer, 3)
                ' This is the same layout call, with the same arguments, as in the simulation
                ' branch, applied once per delta so each closing block is laid out on its own.
                AutoReportModule.ApplyKeepTogetherLayout(_outputBuffer, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            Next FinalDel
        End If

    End Sub

#End Region

End Class
End Namespace
