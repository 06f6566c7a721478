' Writes a report block for each active Del entry: design settings, then a per-look table of
' bounds. When looks remain after StartAnalPoint, it also fills the table's proportion columns
' from a simulation. The first pass builds replicate outcome sequences. Each one keeps the
' observed values and fills the remaining positions with draws from
' PlotFrameLayout.SampleBinaryOutcome. It stores one statistic per Del entry, later look and
' replicate in ValueOfLooks. The second pass writes the header on the first look, then one row per
' look, counting replicates beyond each bound of the GSDesign case and dividing by
' SimulationCount. Both passes read and change shared data in _looks, fill _rowCells and append to
' Output, so the simulation must finish before any row is read.
Imports System.Math
Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class GSOnePropNI

        '*********************GroupSeq Stuff***************************************************
        Private Sub WriteDesignResults(StartAnalPoint As Integer, ByRef Lo6 As Integer)
            ' Writes one report block per active Del entry. When StartAnalPoint is before the last
            ' stage, it first simulates SimulationCount replicates of the remaining looks. It then reports,
            ' per look, the bounds and the proportion of replicates crossing each one. At or past
            ' the last stage it writes only a header and a closing note per entry. Lo6 is returned
            ' through ByRef: it ends at _stageCount after a simulated table and at 1 in the
            ' header-only branch.
            Dim YForRejOrNonBnd() As Integer
            ' Each flag array has one slot per replicate, 1 to SimulationCount. YForRejOrNonBnd
            ' records first crossings for every bound except BH in cases 2 and 3, which uses
            ' YForNonBnd so that bound keeps its own record.
            Dim YForNonBnd() As Integer
            Dim ZForRejOrNonBnd() As Integer
            Dim ZForNonBnd() As Integer
            Dim PSize As Integer
            Dim MinSize As Integer
            Dim ValueOfLooks(,,) As Double
            ' Each counter goes back to 0 at the start of every counted look, so it holds only
            ' that look's tally. Any carry-over between looks comes from the flag arrays, not from
            ' these counters.
            Dim CumulativeRejectCount, CumulativeIncTBCount, CumulativeResFilCount, CumulativeIncFilCount As Integer
            Dim TimesCrossedBnd As Double
            Dim I, J, LoopI, LoopK, LoopJ, SimBase As Integer
            Dim FinalMark As String
            Dim NumObs, ThisStageNIM, ThisStageSS As Integer
            ' After the ReDim for each Del entry these arrays are indexed by look number, 0 to
            ' _stageCount. Slots for looks at or before StartAnalPoint are never assigned and keep
            ' 0. J holds BE proportions, K BH, L BFE and M BFH.
            Dim ValueOfJ(), ValueOfK(), ValueOfL(), ValueOfM() As Double
            ' Stage_SampleSize holds the outcomes already observed. CumFixedDesignSS holds one
            ' replicate's full sequence, rebuilt for every replicate.
            Dim Stage_SampleSize(), CumFixedDesignSS(), P(), MinCumFixedDesignSS() As Double
            Dim LoopValueK As Double
            Dim K As Integer
            Dim StageCombos As Object
            Dim DelIdx, Count, Look As Integer
            Dim LookMark As String
            Dim Cnt, DelNum, FirstFlag As Integer

            ' Only when at least one look follows StartAnalPoint is there anything to simulate. At
            ' or past _stageCount the second If below takes the header-only branch, and
            ' ValueOfLooks is never allocated or read.
            If StartAnalPoint < _stageCount Then
                ' ThisStageNIM comes from the StartAnalPoint look's N1 entry for the last stage
                ' and sets how long each replicate sequence is. NumObs is the observed count from
                ' M1.N, converted with CInt, which rounds halves to even.
                ThisStageNIM = SpecialFunctions.Nint(_looks(StartAnalPoint).N1(_stageCount))
                NumObs = CInt(_looks(StartAnalPoint).M1.N)
                ReDim Stage_SampleSize(NumObs)
                ReDim P(PSize)
                For I = 1 To NumObs
                    ' These observed values become the fixed prefix of every replicate. Only
                    ' positions after NumObs differ from one replicate to the next.
                    Stage_SampleSize(I) = _looks(StartAnalPoint).X1(I)
                Next I
                ' The dimensions are Del entry, look offset from StartAnalPoint (1 is the first
                ' look after it), and replicate 1 to SimulationCount. Example: with 5 stages and
                ' StartAnalPoint 2, offsets 1 to 3 hold looks 3 to 5.
                ReDim ValueOfLooks(_looks(0).NumDels, _stageCount - StartAnalPoint, SimulationCount)
                ' Entry 1 is simulated only when DelDesignFlag is nonzero, and entry 2 only when
                ' DelDataFlag is nonzero. Entries above 2 are never skipped. The reporting loop
                ' below applies the same two tests. If one set of tests changed without the other,
                ' an entry would be reported from a ValueOfLooks slice that still holds only the
                ' zeros from the ReDim.
                For J = 1 To _looks(0).NumDels
                    If J = 1 And _looks(0).DelDesignFlag = 0 Then
                        Continue For
                    End If
                    If J = 2 And _looks(0).DelDataFlag = 0 Then
                        Continue For
                    End If
                    ' With SimulationCount at 0 or below this loop does not run, and every
                    ' ValueOfLooks entry keeps its zero.
                    For SimBase = 1 To SimulationCount
                        ' A progress note is written every 1000 replicates. With SimulationCount 4500, notes
                        ' appear at 1000, 2000, 3000 and 4000, and none for the last partial
                        ' block.
                        If SimBase Mod 1000 = 0 Then
                            With _panelForm
                                StyleMapper.AppendLine(.RichTextBox_Notes,
                                                       StringTable.ReadString(1124510) & SimBase.ToString & StringTable.ReadString(49839) &
                                                       SimulationCount.ToString & StringTable.ReadString(37224))
                            End With
                        End If
                        ' ReDim without Preserve gives a fresh zeroed array for each replicate, so
                        ' no draw from the previous replicate survives into this one. The array
                        ' has ThisStageNIM + 1 slots, so NumObs must not exceed ThisStageNIM.
                        ' Otherwise the copy below indexes past the end and throws
                        ' IndexOutOfRangeException.
                        ReDim CumFixedDesignSS(ThisStageNIM)
                        ReDim MinCumFixedDesignSS(MinSize)
                        For LoopK = 1 To NumObs
                            CumFixedDesignSS(LoopK) = Stage_SampleSize(LoopK)
                        Next LoopK
                        ' Example: with NumObs 40 and ThisStageNIM 100, positions 41 to 100 get 60
                        ' fresh draws. When NumObs is equal to or above ThisStageNIM, the loop
                        ' body never runs and the replicate is just the observed data.
                        For LoopK = NumObs + 1 To ThisStageNIM
                            ' Once data exist (StartAnalPoint above 0), entry 2 draws from the
                            ' observed mean M1.Mean. This matches the observed values its header
                            ' shows below. At StartAnalPoint 0, and for every other entry, the
                            ' value passed is the design M1 of that Del entry on look 0.
                            If J = 2 Then
                                If StartAnalPoint > 0 Then
                                    CumFixedDesignSS(LoopK) = PlotFrameLayout.SampleBinaryOutcome(_looks(StartAnalPoint).M1.Mean)
                                Else
                                    CumFixedDesignSS(LoopK) = PlotFrameLayout.SampleBinaryOutcome(_looks(0).Del(J).M1)
                                End If
                            Else
                                CumFixedDesignSS(LoopK) = PlotFrameLayout.SampleBinaryOutcome(_looks(0).Del(J).M1)
                            End If
                        Next LoopK
                        ' All later looks of one replicate are computed from the same
                        ' CumFixedDesignSS array. Only ThisStageSS, taken from the StartAnalPoint
                        ' look's N1 at look StartAnalPoint + LoopJ, changes between them.
                        For LoopJ = 1 To _stageCount - StartAnalPoint
                            ThisStageSS = SpecialFunctions.Nint(_looks(StartAnalPoint).N1(StartAnalPoint + LoopJ))
                            ' Sig2K(0), AlternativeHypo and NIM are read from look 0 for every
                            ' look and replicate. AlternativeHypo is read here before the header
                            ' code below may set it to 2 for designs 2, 5 and 8, so the value
                            ' passed is whatever look 0 holds at this point of the call.
                            LoopValueK = PlotFrameLayout.ProportionEquivalenceStatistic(ThisStageSS, CumFixedDesignSS, _looks(0).Sig2K(0), _looks(0).AlternativeHypo, _looks(0).NIM)

                            ' The reporting code reads this back as ValueOfLooks(DelIdx, Look -
                            ' StartAnalPoint, replicate). For Look = StartAnalPoint + LoopJ that
                            ' offset equals LoopJ, so the two loops must keep the same offset
                            ' convention.
                            ValueOfLooks(J, LoopJ, SimBase) = LoopValueK
                        Next LoopJ
                    Next SimBase
                Next J

            End If

            ' This test repeats the one above. The first branch writes a full table per active Del
            ' entry from the simulated values. The Else branch writes only a header and a closing
            ' note per entry.
            If StartAnalPoint < _stageCount Then
                ' Slot 0 of LoSpentCum on the StartAnalPoint look's BE is set to 0 before any row
                ' is written. This writes to shared look data, so the change outlasts the call.
                _looks(StartAnalPoint).BE.LoSpentCum(0) = 0
                StageCombos = SpecialFunctions.CountCombinations(StartAnalPoint, _stageCount - 1)
                K = 0
                ' The gating matches the simulation loop, so DelIdx here names the same first
                ' index of ValueOfLooks that J filled above.
                For DelIdx = 1 To _looks(0).NumDels
                    If DelIdx = 1 And _looks(0).DelDesignFlag = 0 Then
                        Continue For
                    End If
                    If DelIdx = 2 And _looks(0).DelDataFlag = 0 Then
                        Continue For
                    End If
                    ' Count and Lo6 both start at 0 for each entry, so the header block below runs
                    ' on Look 1 only. After that, Count is 1 and Lo6 grows by one per look.
                    Count = 0
                    Lo6 = 0

                    ' The flag arrays are reallocated zeroed for each Del entry, so a replicate
                    ' flagged under one entry starts unflagged under the next. They are allocated
                    ' only when TickCount is 0. The TickCount 1 branches never touch them, but the
                    ' flagged branches below run for any TickCount other than 1 and index them.
                    If TickCount = 0 Then
                        ReDim YForRejOrNonBnd(SimulationCount)
                        ReDim YForNonBnd(SimulationCount)
                        ReDim ZForRejOrNonBnd(SimulationCount)
                        ReDim ZForNonBnd(SimulationCount)
                    End If
                    ' These are reallocated per Del entry with bounds 0 to _stageCount, so
                    ' ValueOfJ(Look) is valid for every look in the loop. Values from the previous
                    ' entry do not carry over.
                    ReDim ValueOfJ(_stageCount)
                    ReDim ValueOfK(_stageCount)
                    ReDim ValueOfL(_stageCount)
                    ReDim ValueOfM(_stageCount)
                    TimesCrossedBnd = 0
                    ' Looks run in ascending order, and the flagged counting depends on that. A
                    ' replicate flagged at an earlier look is skipped at every later one, so that
                    ' path's proportions are first crossings in look order.
                    For Look = 1 To _stageCount

                        ' Lo6 and Count are each 0 only before the first look of an entry, so
                        ' either test alone would trigger once. The Or keeps the header at the top
                        ' of each entry's table.
                        If Lo6 = 0 Or Count = 0 Then
                            Count = 1
                            ' The title shows the Delta stored for this Del entry on the
                            ' StartAnalPoint look, formatted with the same format string as the
                            ' other proportion values in the header.
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) &
                                                                ListSamples.FormatNumberValue(_looks(StartAnalPoint).Del(DelIdx).Delta, StringTable.ReadString(181898)),
                                                                0, Output)
                            ' SimulationCount is the number of replicates behind every proportion in the
                            ' table.
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, ListSamples.FormatNumberValue(SimulationCount, 0), 0, Output, 3)
                            ' The seed line is written only in this simulated branch. The
                            ' header-only branch below writes no seed and shows a fixed string in
                            ' place of the replicate count.
                            AutoReportModule.AppendFormattedNumber(TextBuilder.FormatSeed(RandomSeed, SeedWasGenerated, StringTable.ReadString(532631)), 0, Output, 3)
                            ' Binding rules and design notes are both taken from look 0. TickCount
                            ' is passed to WriteDesignNotes as well, so the notes can differ by
                            ' counting mode.
                            PlotFrameLayout.AddBindingRules(_looks(0), Output)
                            PlotFrameLayout.WriteDesignNotes(TickCount, _looks(0), Output)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Output, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, Output, 3)
                            ' For entry 2 once data exist, the header shows the observed M1 and M2
                            ' means and the Delta of the StartAnalPoint look. This is the same
                            ' basis the simulation used to draw entry 2's outcomes. In every other
                            ' case, the design values of that Del entry on look 0 are shown.
                            If DelIdx = 2 Then
                                If StartAnalPoint > 0 Then
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(680872), 0,
                                                                           ListSamples.FormatNumberValue(_looks(StartAnalPoint).M1.Mean, StringTable.ReadString(181898)), 0, Output, 3)
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814703), 0,
                                                                           ListSamples.FormatNumberValue(_looks(StartAnalPoint).M2.Mean, StringTable.ReadString(181898)), 0, Output, 3)
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0,
                                                                           ListSamples.FormatNumberValue(_looks(StartAnalPoint).Del(DelIdx).Delta, StringTable.ReadString(181898)), 0, Output, 3)
                                Else
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(680872), 0, _looks(0).Del(DelIdx).M1, 0, Output, 3)
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814703), 0, _looks(0).Del(DelIdx).M2, 0, Output, 3)
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(DelIdx).Delta, 0, Output, 3)
                                End If
                            Else
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(680872), 0, _looks(0).Del(DelIdx).M1, 0, Output, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814703), 0, _looks(0).Del(DelIdx).M2, 0, Output, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(DelIdx).Delta, 0, Output, 3)
                            End If
                            ' The column-header rows are chosen by GSDesign and must match the
                            ' cell count of the data row each case appends later. That is 5 cells
                            ' for case 1, 7 for cases 2, 3, 4 and 7, and 11 for cases 5, 6, 8 and
                            ' 9. A GSDesign outside 1 to 9 matches no case, so neither header rows
                            ' nor data rows are written, although Lo6 still counts the looks.
                            Select Case _looks(0).GSDesign
                                Case 1
                                    AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0,
                                                            StringTable.ReadString(905604), 0, Output)
                                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0,
                                                            StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0,
                                                            StringTable.ReadString(305858), 0, Output)
                                Case 2, 3
                                    ' Setting AlternativeHypo on look 0 is a lasting change to
                                    ' shared state. The row code below, and any later call, see 2
                                    ' for design 2 whatever value it held before.
                                    If _looks(0).GSDesign = 2 Then
                                        _looks(0).AlternativeHypo = 2
                                    End If
                                    ' These two rows head the seven data cells: look, N1, Z, then
                                    ' a bound and its proportion for BE and for BH.
                                    AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124648), 0,
                                                            "", 0, StringTable.ReadString(1124685), 0, Output)
                                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0,
                                                            StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0,
                                                            StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0,
                                                            StringTable.ReadString(305858), 0, Output)
                                Case 4
                                    ' Same seven-cell layout as cases 2 and 3, with BFE in place
                                    ' of BH as the second bound pair.
                                    AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0,
                                                            "", 0, StringTable.ReadString(1124755), 0, Output)
                                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0,
                                                            StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0,
                                                            StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0,
                                                            StringTable.ReadString(305858), 0, Output)
                                Case 5, 6
                                    ' Design 5 forces AlternativeHypo to 2 on look 0, like designs
                                    ' 2 and 8. Design 6 keeps the value it has.
                                    If _looks(0).GSDesign = 5 Then
                                        _looks(0).AlternativeHypo = 2
                                    End If
                                    ' The extra top row has eight cells. Its two labels swap
                                    ' places with AlternativeHypo, following how the bound columns
                                    ' below switch between HiBndZ and LoBndZ for each bound.
                                    If _looks(0).AlternativeHypo = 2 Then
                                        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0,
                                                                StringTable.ReadString(1124825), 0, Output)
                                    Else
                                        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0,
                                                                StringTable.ReadString(1124788), 0, Output)
                                    End If
                                    ' With the eleven-cell row that follows, these rows head the
                                    ' data row: look, N1, Z, then four pairs of bound and
                                    ' proportion in the order BE, BFE, BH, BFH.
                                    AutoReportModule.InvokeWithArguments("", 0, "", 0, StringTable.ReadString(585205), 0,
                                                                         StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0,
                                                                         "", 0, StringTable.ReadString(1124964), 0, "", 0,
                                                                         StringTable.ReadString(1125015), 0, Output)
                                    AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0,
                                                                         StringTable.ReadString(294819), 0,
                                                                         StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0,
                                                                         StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0,
                                                                         StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0,
                                                                         StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, Output)
                                Case 7
                                    ' Case 7 writes the same header rows as case 4, and its data
                                    ' rows below use the same bounds and counting.
                                    AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0,
                                                            "", 0, StringTable.ReadString(1124755), 0, Output)
                                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0,
                                                            StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0,
                                                            StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0,
                                                            StringTable.ReadString(305858), 0, Output)
                                Case 8, 9
                                    ' Cases 8 and 9 repeat the header layout of cases 5 and 6,
                                    ' including forcing AlternativeHypo to 2 for design 8.
                                    If _looks(0).GSDesign = 8 Then
                                        _looks(0).AlternativeHypo = 2
                                    End If
                                    If _looks(0).AlternativeHypo = 2 Then
                                        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0,
                                                                StringTable.ReadString(1124825), 0, Output)
                                    Else
                                        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0,
                                                                StringTable.ReadString(1124788), 0, Output)
                                    End If
                                    AutoReportModule.InvokeWithArguments("", 0, "", 0, StringTable.ReadString(585205), 0,
                                                                         StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0,
                                                                         "", 0, StringTable.ReadString(1124964), 0, "", 0,
                                                                         StringTable.ReadString(1125015), 0, Output)
                                    AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0,
                                                                         StringTable.ReadString(294819), 0,
                                                                         StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0,
                                                                         StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0,
                                                                         StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0,
                                                                         StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, Output)
                            End Select
                        End If
                        ' Incrementing here makes the header test fail on every later look of this
                        ' entry, since both Lo6 and Count are then nonzero.
                        Lo6 = Lo6 + 1

                        If StartAnalPoint = _stageCount And Look = _stageCount And _stageCount = SectionCount Then
                            FinalMark = StringTable.ReadString(195739)
                        Else
                            FinalMark = ""
                        End If
                        ' ReDim clears all 21 cells for each row. A cell not set for this look,
                        ' such as cell 3 when Z is skipped, therefore goes out as Nothing rather
                        ' than a value left from the previous row.
                        ReDim _rowCells(20)
                        With _looks(StartAnalPoint)
                            ' LookMark prefixes the N1 cell of every look after StartAnalPoint.
                            ' These are exactly the rows whose proportions come from the
                            ' simulation.
                            If Look > StartAnalPoint Then
                                LookMark = StringTable.ReadString(195739)
                            Else
                                LookMark = ""
                            End If
                            _rowCells(0) = Look.ToString()
                            ' N1 for each look is read from the StartAnalPoint look's N1 array,
                            ' the same array the simulation used to size each look, and formatted
                            ' with _n1Format.
                            _rowCells(1) = LookMark & ListSamples.FormatNumberValue(.N1(Look), _n1Format)
                            ' Z is filled only for looks already analysed. The sentinel test reads
                            ' Z of the StartAnalPoint look through the With block, while the
                            ' printed value is _looks(Look).Z. When that test value equals
                            ' -1.7E+308, cell 3 stays unset.
                            If Look <= StartAnalPoint Then
                                If .Z <> -1.7E+308 Then
                                    _rowCells(3) = ListSamples.FormatNumberValue(_looks(Look).Z, SummaryText)
                                End If
                            Else
                                _rowCells(3) = ""
                            End If
                        End With

                        ' Each case fills the bound cells for every look but counts crossings only
                        ' for looks after StartAnalPoint. The bound values come from the
                        ' StartAnalPoint look, while AlternativeHypo and the Binding settings come
                        ' from look 0.
                        Select Case _looks(0).GSDesign
                            Case 1
                                With _looks(StartAnalPoint)
                                    ' With AlternativeHypo 2, the single BE bound is the upper one
                                    ' and a replicate counts when its value is above HiBndZ.
                                    ' Otherwise it is the lower one and counts when below LoBndZ.
                                    If _looks(0).AlternativeHypo = 2 Then
                                        _rowCells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(Look)), LegendText)
                                        ' Only looks after StartAnalPoint have simulated values.
                                        ' The offset Look - StartAnalPoint is then 1 or more,
                                        ' matching LoopJ in the simulation.
                                        If Look > StartAnalPoint Then
                                            CumulativeRejectCount = 0
                                            ' With TickCount 1 every replicate beyond the bound at
                                            ' this look is counted, even if it already crossed at
                                            ' an earlier look, so each value is that look's
                                            ' marginal crossing proportion. Otherwise a replicate
                                            ' is counted only at the first look where it crosses,
                                            ' and is then flagged in YForRejOrNonBnd so later
                                            ' looks skip it. The per-look proportions are then
                                            ' exclusive and add up to the share of replicates that
                                            ' ever crossed. Example with SimulationCount 10000: 300
                                            ' replicates are above the bound at look 2 and 450 at
                                            ' look 3, 250 of which were already above at look 2.
                                            ' TickCount 1 gives 0.03 and 0.045; the flagged path
                                            ' gives 0.03 and 0.02.
                                            If TickCount = 1 Then
                                                For LoopI = 1 To SimulationCount
                                                    If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BE.HiBndZ(Look) Then
                                                        CumulativeRejectCount = CumulativeRejectCount + 1
                                                    End If
                                                Next
                                            Else
                                                For LoopI = 1 To SimulationCount
                                                    If YForRejOrNonBnd(LoopI) = 0 Then
                                                        If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BE.HiBndZ(Look) Then
                                                            CumulativeRejectCount = CumulativeRejectCount + 1
                                                            YForRejOrNonBnd(LoopI) = 1
                                                        End If
                                                    End If
                                                Next
                                            End If
                                            ' "/" on two Integers yields a Double, so 237 of 10000
                                            ' gives 0.0237, not 0. If SimulationCount were 0 the loops would
                                            ' not run, and 0 / 0 would give NaN.
                                            ValueOfJ(Look) = CumulativeRejectCount / SimulationCount
                                        End If
                                    Else
                                        ' Mirror of the upper-bound branch: same counting and
                                        ' flagging, with LoBndZ and a less-than test.
                                        _rowCells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(Look)), LegendText)
                                        If Look > StartAnalPoint Then
                                            CumulativeRejectCount = 0
                                            If TickCount = 1 Then
                                                For LoopI = 1 To SimulationCount
                                                    If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BE.LoBndZ(Look) Then
                                                        CumulativeRejectCount = CumulativeRejectCount + 1
                                                    End If
                                                Next
                                            Else
                                                For LoopI = 1 To SimulationCount
                                                    If YForRejOrNonBnd(LoopI) = 0 Then
                                                        If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BE.LoBndZ(Look) Then
                                                            CumulativeRejectCount = CumulativeRejectCount + 1
                                                            YForRejOrNonBnd(LoopI) = 1
                                                        End If
                                                    End If
                                                Next
                                            End If
                                            ValueOfJ(Look) = CumulativeRejectCount / SimulationCount
                                        End If
                                    End If
                                    ' For looks at or before StartAnalPoint, ValueOfJ(Look) is
                                    ' still 0 from the ReDim. FormatValue receives Look and
                                    ' StartAnalPoint with it and decides how those rows show.
                                    _rowCells(5) = FormatValue(Look, StartAnalPoint, ValueOfJ(Look), _propsActFormat)
                                End With
                                ' Cell 2 is never set and is not passed. The five cells line up
                                ' with case 1's header rows.
                                AutoReportModule.AppendValues(_rowCells(0), 0, _rowCells(1), 0, _rowCells(3), 0, _rowCells(4), 0,
                                                              _rowCells(5), 0, Output, "", 0)
                            Case 2, 3
                                ' Case 2 forces AlternativeHypo to 2 again here, so the row
                                ' direction matches the header even if look 0 was changed
                                ' elsewhere in between.
                                With _looks(StartAnalPoint)
                                    If _looks(0).GSDesign = 2 Then
                                        _looks(0).AlternativeHypo = 2
                                    End If
                                    ' With AlternativeHypo 2, BE is the upper bound and BH the
                                    ' lower one, so the two count in opposite directions from each
                                    ' other.
                                    If _looks(0).AlternativeHypo = 2 Then
                                        _rowCells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(Look)), LegendText)
                                        _rowCells(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(Look)), LegendText)
                                        If Look > StartAnalPoint Then
                                            CumulativeRejectCount = 0
                                            CumulativeIncTBCount = 0
                                            ' With TickCount 1, the ElseIf means a replicate above
                                            ' BE at this look is not also tested against BH. At
                                            ' one look it adds to at most one of the two counts.
                                            If TickCount = 1 Then
                                                For LoopI = 1 To SimulationCount
                                                    If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BE.HiBndZ(Look) Then
                                                        CumulativeRejectCount = CumulativeRejectCount + 1
                                                    ElseIf ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BH.LoBndZ(Look) Then
                                                        CumulativeIncTBCount = CumulativeIncTBCount + 1
                                                    End If
                                                Next
                                            Else
                                                ' Separate flag arrays let each bound keep its own
                                                ' first crossing. A replicate below BH at look 2 and
                                                ' above BE at look 4 adds to K at look 2 and to J at
                                                ' look 4. A replicate flagged for BE is still tested
                                                ' against BH, and the reverse.
                                                For LoopI = 1 To SimulationCount
                                                    If YForRejOrNonBnd(LoopI) = 0 Then
                                                        If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BE.HiBndZ(Look) Then
                                                            CumulativeRejectCount = CumulativeRejectCount + 1
                                                            YForRejOrNonBnd(LoopI) = 1
                                                        End If
                                                    End If
                                                    If YForNonBnd(LoopI) = 0 Then
                                                        If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BH.LoBndZ(Look) Then
                                                            CumulativeIncTBCount = CumulativeIncTBCount + 1
                                                            YForNonBnd(LoopI) = 1
                                                        End If
                                                    End If
                                                Next
                                            End If
                                            ValueOfJ(Look) = CumulativeRejectCount / SimulationCount
                                            ValueOfK(Look) = CumulativeIncTBCount / SimulationCount
                                        End If
                                        _rowCells(5) = FormatValue(Look, StartAnalPoint, ValueOfJ(Look), _propsActFormat)
                                        _rowCells(7) = FormatValue(Look, StartAnalPoint, ValueOfK(Look), _propsActFormat)
                                    Else
                                        ' Mirror of the branch above: BE becomes the lower bound
                                        ' and BH the upper one, with every comparison reversed.
                                        _rowCells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(Look)), LegendText)
                                        _rowCells(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(Look)), LegendText)
                                        If Look > StartAnalPoint Then
                                            CumulativeRejectCount = 0
                                            CumulativeIncTBCount = 0
                                            If TickCount = 1 Then
                                                For LoopI = 1 To SimulationCount
                                                    If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BE.LoBndZ(Look) Then
                                                        CumulativeRejectCount = CumulativeRejectCount + 1
                                                    ElseIf ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BH.HiBndZ(Look) Then
                                                        CumulativeIncTBCount = CumulativeIncTBCount + 1
                                                    End If
                                                Next
                                            Else
                                                For LoopI = 1 To SimulationCount
                                                    ' As in the upper branch, BE and BH keep separate
                                                    ' first-crossing flags, so a later look can still
                                                    ' count a replicate for the bound it has not yet
                                                    ' crossed.
                                                    If YForRejOrNonBnd(LoopI) = 0 Then
                                                        If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BE.LoBndZ(Look) Then
                                                            CumulativeRejectCount = CumulativeRejectCount + 1
                                                            YForRejOrNonBnd(LoopI) = 1
                                                        End If
                                                    End If
                                                    If YForNonBnd(LoopI) = 0 Then
                                                        If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BH.HiBndZ(Look) Then
                                                            CumulativeIncTBCount = CumulativeIncTBCount + 1
                                                            YForNonBnd(LoopI) = 1
                                                        End If
                                                    End If
                                                Next
                                            End If
                                            ValueOfJ(Look) = CumulativeRejectCount / SimulationCount
                                            ValueOfK(Look) = CumulativeIncTBCount / SimulationCount
                                        End If
                                        _rowCells(5) = FormatValue(Look, StartAnalPoint, ValueOfJ(Look), _propsActFormat)
                                        _rowCells(7) = FormatValue(Look, StartAnalPoint, ValueOfK(Look), _propsActFormat)
                                    End If
                                End With
                                AutoReportModule.AppendValues(_rowCells(0), 0, _rowCells(1), 0, _rowCells(3), 0, _rowCells(4), 0,
                                                              _rowCells(5), 0, _rowCells(6), 0, _rowCells(7), 0, Output, "", 0)
                            Case 4
                                With _looks(StartAnalPoint)
                                    ' BE and BFE both count here. With AlternativeHypo 2, BE is
                                    ' upper and BFE lower.
                                    If _looks(0).AlternativeHypo = 2 Then
                                        _rowCells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(Look)), LegendText)
                                        _rowCells(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(Look)), LegendText)
                                        If Look > StartAnalPoint Then
                                            CumulativeRejectCount = 0
                                            CumulativeResFilCount = 0
                                            ' With TickCount 1, a value above BE is not also
                                            ' tested against BFE, so each replicate adds to at
                                            ' most one count per look.
                                            If TickCount = 1 Then
                                                For LoopI = 1 To SimulationCount
                                                    If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BE.HiBndZ(Look) Then
                                                        CumulativeRejectCount = CumulativeRejectCount + 1
                                                    ElseIf ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BFE.LoBndZ(Look) Then
                                                        CumulativeResFilCount = CumulativeResFilCount + 1
                                                    End If
                                                Next
                                            Else
                                                ' BE is tested first, so a replicate beyond BE at
                                                ' this look is flagged before BFE is checked. With
                                                ' BFE.Binding 0 it then counts only toward J.
                                                For LoopI = 1 To SimulationCount
                                                    If YForRejOrNonBnd(LoopI) = 0 Then
                                                        If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BE.HiBndZ(Look) Then
                                                            CumulativeRejectCount = CumulativeRejectCount + 1
                                                            YForRejOrNonBnd(LoopI) = 1
                                                        End If
                                                    End If
                                                    ' With BFE.Binding 0, a BFE crossing counts only for
                                                    ' unflagged replicates and flags them, so BE and BFE
                                                    ' share one first-crossing record. With any other
                                                    ' Binding value, every replicate below BFE at this
                                                    ' look counts, flagged or not, and no flag is set. A
                                                    ' replicate flagged by BE at look 2 and below BFE at
                                                    ' look 3 still adds to L at look 3.
                                                    If _looks(0).BFE.Binding = 0 Then
                                                        If YForRejOrNonBnd(LoopI) = 0 Then
                                                            If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BFE.LoBndZ(Look) Then
                                                                CumulativeResFilCount = CumulativeResFilCount + 1
                                                                YForRejOrNonBnd(LoopI) = 1
                                                            End If
                                                        End If
                                                    ElseIf ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BFE.LoBndZ(Look) Then
                                                        CumulativeResFilCount = CumulativeResFilCount + 1
                                                    End If
                                                Next
                                            End If
                                            ValueOfJ(Look) = CumulativeRejectCount / SimulationCount
                                            ValueOfL(Look) = CumulativeResFilCount / SimulationCount
                                        End If
                                        _rowCells(5) = FormatValue(Look, StartAnalPoint, ValueOfJ(Look), _propsActFormat)
                                        _rowCells(7) = FormatValue(Look, StartAnalPoint, ValueOfL(Look), _propsActFormat)
                                    Else
                                        ' Mirror for the other hypothesis direction: BE is the
                                        ' lower bound and BFE the upper one.
                                        _rowCells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(Look)), LegendText)
                                        _rowCells(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(Look)), LegendText)
                                        If Look > StartAnalPoint Then
                                            CumulativeRejectCount = 0
                                            CumulativeResFilCount = 0
                                            If TickCount = 1 Then
                                                For LoopI = 1 To SimulationCount
                                                    If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BE.LoBndZ(Look) Then
                                                        CumulativeRejectCount = CumulativeRejectCount + 1
                                                    ElseIf ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BFE.HiBndZ(Look) Then
                                                        CumulativeResFilCount = CumulativeResFilCount + 1
                                                    End If
                                                Next
                                            Else
                                                For LoopI = 1 To SimulationCount
                                                    If YForRejOrNonBnd(LoopI) = 0 Then
                                                        If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BE.LoBndZ(Look) Then
                                                            CumulativeRejectCount = CumulativeRejectCount + 1
                                                            YForRejOrNonBnd(LoopI) = 1
                                                        End If
                                                    End If
                                                    ' Same Binding rule as in the upper branch, with
                                                    ' comparisons reversed. Binding 0 shares the flag
                                                    ' with BE. Any other value counts every replicate
                                                    ' above BFE.HiBndZ at this look without flagging.
                                                    If _looks(0).BFE.Binding = 0 Then
                                                        If YForRejOrNonBnd(LoopI) = 0 Then
                                                            If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BFE.HiBndZ(Look) Then
                                                                CumulativeResFilCount = CumulativeResFilCount + 1
                                                                YForRejOrNonBnd(LoopI) = 1
                                                            End If
                                                        End If
                                                    ElseIf ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BFE.HiBndZ(Look) Then
                                                        CumulativeResFilCount = CumulativeResFilCount + 1
                                                    End If
                                                Next
                                            End If
                                            ValueOfJ(Look) = CumulativeRejectCount / SimulationCount
                                            ValueOfL(Look) = CumulativeResFilCount / SimulationCount
                                        End If
                                        _rowCells(5) = FormatValue(Look, StartAnalPoint, ValueOfJ(Look), _propsActFormat)
                                        _rowCells(7) = FormatValue(Look, StartAnalPoint, ValueOfL(Look), _propsActFormat)
                                    End If
                                End With
                                AutoReportModule.AppendValues(_rowCells(0), 0, _rowCells(1), 0, _rowCells(3), 0, _rowCells(4), 0,
                                                              _rowCells(5), 0, _rowCells(6), 0, _rowCells(7), 0, Output, "", 0)
                            Case 5, 6
                                With _looks(StartAnalPoint)
                                    If _looks(0).GSDesign = 5 Then
                                        _looks(0).AlternativeHypo = 2
                                    End If
                                    ' With AlternativeHypo 2, BE and BFH are upper bounds and BFE
                                    ' and BH are lower ones. The Else branch swaps every
                                    ' direction.
                                    If _looks(0).AlternativeHypo = 2 Then
                                        _rowCells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(Look)), LegendText)
                                        _rowCells(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(Look)), LegendText)
                                        _rowCells(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(Look)), LegendText)
                                        _rowCells(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(Look)), LegendText)
                                        If Look > StartAnalPoint Then
                                            CumulativeRejectCount = 0
                                            CumulativeResFilCount = 0
                                            CumulativeIncTBCount = 0
                                            CumulativeIncFilCount = 0
                                            ' With TickCount 1, the bounds are checked as two
                                            ' independent pairs: BE before BFE, and BH before BFH.
                                            ' Within a pair the ElseIf allows only one count per
                                            ' replicate, but the two pairs are counted separately
                                            ' at the same look.
                                            If TickCount = 1 Then
                                                For LoopI = 1 To SimulationCount
                                                    If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BE.HiBndZ(Look) Then
                                                        CumulativeRejectCount = CumulativeRejectCount + 1
                                                    ElseIf ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BFE.LoBndZ(Look) Then
                                                        CumulativeResFilCount = CumulativeResFilCount + 1
                                                    End If
                                                    If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BH.LoBndZ(Look) Then
                                                        CumulativeIncTBCount = CumulativeIncTBCount + 1
                                                    ElseIf ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BFH.HiBndZ(Look) Then
                                                        CumulativeIncFilCount = CumulativeIncFilCount + 1
                                                    End If
                                                Next
                                            Else
                                                ' All four bounds share YForRejOrNonBnd and are
                                                ' tested in the order BE, BH, then the futility
                                                ' pair. A replicate beyond both BE and BH at one
                                                ' look counts only for J. One flagged at an earlier
                                                ' look is skipped at every later look.
                                                For LoopI = 1 To SimulationCount
                                                    If YForRejOrNonBnd(LoopI) = 0 Then
                                                        If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BE.HiBndZ(Look) Then
                                                            CumulativeRejectCount = CumulativeRejectCount + 1
                                                            YForRejOrNonBnd(LoopI) = 1
                                                        End If
                                                    End If
                                                    If YForRejOrNonBnd(LoopI) = 0 Then
                                                        If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BH.LoBndZ(Look) Then
                                                            CumulativeIncTBCount = CumulativeIncTBCount + 1
                                                            YForRejOrNonBnd(LoopI) = 1
                                                        End If
                                                    End If
                                                    If YForRejOrNonBnd(LoopI) = 0 Then
                                                        ' The futility pair is counted according to Binding.
                                                        ' With both Binding values 0, L and M rise together
                                                        ' only when the value lies below BFE.LoBndZ and
                                                        ' above BFH.HiBndZ, and the replicate is flagged.
                                                        ' Example: with BFE.LoBndZ 0.5 and BFH.HiBndZ -0.5,
                                                        ' a value of 0.1 adds to both L and M and is
                                                        ' flagged, while 0.8 adds to neither.
                                                        If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                            If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BFE.LoBndZ(Look) _
                                                                And ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BFH.HiBndZ(Look) Then
                                                                CumulativeResFilCount = CumulativeResFilCount + 1
                                                                CumulativeIncFilCount = CumulativeIncFilCount + 1
                                                                YForRejOrNonBnd(LoopI) = 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                            If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BFE.LoBndZ(Look) _
                                                                And ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BFH.HiBndZ(Look) Then
                                                                CumulativeResFilCount = CumulativeResFilCount + 1
                                                                YForRejOrNonBnd(LoopI) = 1
                                                            End If
                                                            If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BFH.HiBndZ(Look) Then
                                                                CumulativeIncFilCount = CumulativeIncFilCount + 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                            If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BFE.LoBndZ(Look) Then
                                                                CumulativeResFilCount = CumulativeResFilCount + 1
                                                            End If
                                                            If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BFE.LoBndZ(Look) _
                                                                And ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BFH.HiBndZ(Look) Then
                                                                CumulativeIncFilCount = CumulativeIncFilCount + 1
                                                                YForRejOrNonBnd(LoopI) = 1
                                                            End If
                                                        Else
                                                            If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BFE.LoBndZ(Look) Then
                                                                CumulativeResFilCount = CumulativeResFilCount + 1
                                                            End If
                                                            If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BFH.HiBndZ(Look) Then
                                                                CumulativeIncFilCount = CumulativeIncFilCount + 1
                                                            End If
                                                        End If
                                                    End If
                                                Next
                                            End If
                                            ' The four proportions of SimulationCount are J for BE, L for
                                            ' BFE, K for BH and M for BFH; they go to cells 5, 7,
                                            ' 9 and 11 in that order.
                                            ValueOfJ(Look) = CumulativeRejectCount / SimulationCount
                                            ' L and M can exceed the share of replicates that
                                            ' stopped at this look, because the Binding branches
                                            ' above may count a replicate without flagging it.
                                            ValueOfL(Look) = CumulativeResFilCount / SimulationCount
                                            ValueOfK(Look) = CumulativeIncTBCount / SimulationCount
                                            ValueOfM(Look) = CumulativeIncFilCount / SimulationCount
                                        End If
                                        _rowCells(5) = FormatValue(Look, StartAnalPoint, ValueOfJ(Look), _propsActFormat)
                                        _rowCells(7) = FormatValue(Look, StartAnalPoint, ValueOfL(Look), _propsActFormat)
                                        _rowCells(9) = FormatValue(Look, StartAnalPoint, ValueOfK(Look), _propsActFormat)
                                        _rowCells(11) = FormatValue(Look, StartAnalPoint, ValueOfM(Look), _propsActFormat)
                                    Else
                                        ' Mirror of the branch above: BE and BFH are lower bounds
                                        ' and BFE and BH are upper ones, with every comparison
                                        ' reversed.
                                        _rowCells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(Look)), LegendText)
                                        _rowCells(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(Look)), LegendText)
                                        _rowCells(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(Look)), LegendText)
                                        _rowCells(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(Look)), LegendText)
                                        If Look > StartAnalPoint Then
                                            CumulativeRejectCount = 0
                                            CumulativeResFilCount = 0
                                            CumulativeIncTBCount = 0
                                            CumulativeIncFilCount = 0
                                            If TickCount = 1 Then
                                                For LoopI = 1 To SimulationCount
                                                    If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BE.LoBndZ(Look) Then
                                                        CumulativeRejectCount = CumulativeRejectCount + 1
                                                    ElseIf ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BFE.HiBndZ(Look) Then
                                                        CumulativeResFilCount = CumulativeResFilCount + 1
                                                    End If
                                                    If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BH.HiBndZ(Look) Then
                                                        CumulativeIncTBCount = CumulativeIncTBCount + 1
                                                    ElseIf ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BFH.LoBndZ(Look) Then
                                                        CumulativeIncFilCount = CumulativeIncFilCount + 1
                                                    End If
                                                Next
                                            Else
                                                For LoopI = 1 To SimulationCount
                                                    If YForRejOrNonBnd(LoopI) = 0 Then
                                                        If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BE.LoBndZ(Look) Then
                                                            CumulativeRejectCount = CumulativeRejectCount + 1
                                                            YForRejOrNonBnd(LoopI) = 1
                                                        End If
                                                    End If
                                                    If YForRejOrNonBnd(LoopI) = 0 Then
                                                        If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BH.HiBndZ(Look) Then
                                                            CumulativeIncTBCount = CumulativeIncTBCount + 1
                                                            YForRejOrNonBnd(LoopI) = 1
                                                        End If
                                                    End If
                                                    If YForRejOrNonBnd(LoopI) = 0 Then
                                                        ' In this direction the shared futility region lies
                                                        ' above BFE.HiBndZ and below BFH.LoBndZ. Example:
                                                        ' with BFE.HiBndZ -0.5 and BFH.LoBndZ 0.5, a value
                                                        ' of 0.1 adds to L and M and is flagged when both
                                                        ' Binding values are 0.
                                                        If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                            If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BFE.HiBndZ(Look) _
                                                                And ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BFH.LoBndZ(Look) Then
                                                                CumulativeResFilCount = CumulativeResFilCount + 1
                                                                CumulativeIncFilCount = CumulativeIncFilCount + 1
                                                                YForRejOrNonBnd(LoopI) = 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                            If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BFE.HiBndZ(Look) _
                                                                And ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BFH.LoBndZ(Look) Then
                                                                CumulativeResFilCount = CumulativeResFilCount + 1
                                                                YForRejOrNonBnd(LoopI) = 1
                                                            End If
                                                            If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BFH.LoBndZ(Look) Then
                                                                CumulativeIncFilCount = CumulativeIncFilCount + 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                            If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BFE.HiBndZ(Look) Then
                                                                CumulativeResFilCount = CumulativeResFilCount + 1
                                                            End If
                                                            If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BFE.HiBndZ(Look) _
                                                                And ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BFH.LoBndZ(Look) Then
                                                                CumulativeIncFilCount = CumulativeIncFilCount + 1
                                                                YForRejOrNonBnd(LoopI) = 1
                                                            End If
                                                        Else
                                                            If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BFE.HiBndZ(Look) Then
                                                                CumulativeResFilCount = CumulativeResFilCount + 1
                                                            End If
                                                            If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BFH.LoBndZ(Look) Then
                                                                CumulativeIncFilCount = CumulativeIncFilCount + 1
                                                            End If
                                                        End If
                                                    End If
                                                Next
                                            End If
                                            ValueOfJ(Look) = CumulativeRejectCount / SimulationCount
                                            ValueOfL(Look) = CumulativeResFilCount / SimulationCount
                                            ValueOfK(Look) = CumulativeIncTBCount / SimulationCount
                                            ValueOfM(Look) = CumulativeIncFilCount / SimulationCount
                                        End If
                                        _rowCells(5) = FormatValue(Look, StartAnalPoint, ValueOfJ(Look), _propsActFormat)
                                        _rowCells(7) = FormatValue(Look, StartAnalPoint, ValueOfL(Look), _propsActFormat)
                                        _rowCells(9) = FormatValue(Look, StartAnalPoint, ValueOfK(Look), _propsActFormat)
                                        _rowCells(11) = FormatValue(Look, StartAnalPoint, ValueOfM(Look), _propsActFormat)
                                    End If
                                End With
                                ' Eleven cells are passed in header order: look, N1, Z, then BE,
                                ' BFE, BH and BFH, each as a bound followed by its proportion.
                                AutoReportModule.AppendValues(_rowCells(0), 0, _rowCells(1), 0, _rowCells(3), 0, _rowCells(4), 0,
                                                              _rowCells(5), 0, _rowCells(6), 0, _rowCells(7), 0, _rowCells(8), 0,
                                                              _rowCells(9), 0, _rowCells(10), 0, _rowCells(11), 0, Output, "", 0)
                            Case 7
                                With _looks(StartAnalPoint)
                                    ' Case 7 uses the same bounds, column cells and counting rules
                                    ' as case 4, with BE upper and BFE lower under AlternativeHypo
                                    ' 2.
                                    If _looks(0).AlternativeHypo = 2 Then
                                        _rowCells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(Look)), LegendText)
                                        _rowCells(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(Look)), LegendText)
                                        If Look > StartAnalPoint Then
                                            CumulativeRejectCount = 0
                                            CumulativeResFilCount = 0
                                            If TickCount = 1 Then
                                                For LoopI = 1 To SimulationCount
                                                    If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BE.HiBndZ(Look) Then
                                                        CumulativeRejectCount = CumulativeRejectCount + 1
                                                    ElseIf ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BFE.LoBndZ(Look) Then
                                                        CumulativeResFilCount = CumulativeResFilCount + 1
                                                    End If
                                                Next
                                            Else
                                                For LoopI = 1 To SimulationCount
                                                    If YForRejOrNonBnd(LoopI) = 0 Then
                                                        If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BE.HiBndZ(Look) Then
                                                            CumulativeRejectCount = CumulativeRejectCount + 1
                                                            YForRejOrNonBnd(LoopI) = 1
                                                        End If
                                                    End If
                                                    ' As in case 4, BFE.Binding 0 makes BFE share the
                                                    ' first-crossing flag with BE. Any other value
                                                    ' counts every replicate below BFE at this look,
                                                    ' whether or not it was flagged earlier.
                                                    If _looks(0).BFE.Binding = 0 Then
                                                        If YForRejOrNonBnd(LoopI) = 0 Then
                                                            If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BFE.LoBndZ(Look) Then
                                                                CumulativeResFilCount = CumulativeResFilCount + 1
                                                                YForRejOrNonBnd(LoopI) = 1
                                                            End If
                                                        End If
                                                    ElseIf ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BFE.LoBndZ(Look) Then
                                                        CumulativeResFilCount = CumulativeResFilCount + 1
                                                    End If
                                                Next
                                            End If
                                            ValueOfJ(Look) = CumulativeRejectCount / SimulationCount
                                            ValueOfL(Look) = CumulativeResFilCount / SimulationCount
                                        End If
                                        _rowCells(5) = FormatValue(Look, StartAnalPoint, ValueOfJ(Look), _propsActFormat)
                                        _rowCells(7) = FormatValue(Look, StartAnalPoint, ValueOfL(Look), _propsActFormat)
                                    Else
                                        ' Mirror for the other direction: BE is lower and BFE
                                        ' upper, with the same Binding rule.
                                        _rowCells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(Look)), LegendText)
                                        _rowCells(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(Look)), LegendText)
                                        If Look > StartAnalPoint Then
                                            CumulativeRejectCount = 0
                                            CumulativeResFilCount = 0
                                            If TickCount = 1 Then
                                                For LoopI = 1 To SimulationCount
                                                    If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BE.LoBndZ(Look) Then
                                                        CumulativeRejectCount = CumulativeRejectCount + 1
                                                    ElseIf ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BFE.HiBndZ(Look) Then
                                                        CumulativeResFilCount = CumulativeResFilCount + 1
                                                    End If
                                                Next
                                            Else
                                                For LoopI = 1 To SimulationCount
                                                    If YForRejOrNonBnd(LoopI) = 0 Then
                                                        If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BE.LoBndZ(Look) Then
                                                            CumulativeRejectCount = CumulativeRejectCount + 1
                                                            YForRejOrNonBnd(LoopI) = 1
                                                        End If
                                                    End If
                                                    ' Same rule as above with the comparison reversed.
                                                    ' Binding 0 counts and flags only unflagged
                                                    ' replicates above BFE.HiBndZ. Other values count
                                                    ' all of them.
                                                    If _looks(0).BFE.Binding = 0 Then
                                                        If YForRejOrNonBnd(LoopI) = 0 Then
                                                            If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BFE.HiBndZ(Look) Then
                                                                CumulativeResFilCount = CumulativeResFilCount + 1
                                                                YForRejOrNonBnd(LoopI) = 1
                                                            End If
                                                        End If
                                                    ElseIf ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BFE.HiBndZ(Look) Then
                                                        CumulativeResFilCount = CumulativeResFilCount + 1
                                                    End If
                                                Next
                                            End If
                                            ValueOfJ(Look) = CumulativeRejectCount / SimulationCount
                                            ValueOfL(Look) = CumulativeResFilCount / SimulationCount
                                        End If
                                        _rowCells(5) = FormatValue(Look, StartAnalPoint, ValueOfJ(Look), _propsActFormat)
                                        _rowCells(7) = FormatValue(Look, StartAnalPoint, ValueOfL(Look), _propsActFormat)
                                    End If
                                End With
                                AutoReportModule.AppendValues(_rowCells(0), 0, _rowCells(1), 0, _rowCells(3), 0, _rowCells(4), 0,
                                                              _rowCells(5), 0, _rowCells(6), 0, _rowCells(7), 0, Output, "", 0)
                            Case 8, 9
                                With _looks(StartAnalPoint)
                                    ' Cases 8 and 9 repeat the four-bound counting of cases 5 and
                                    ' 6 exactly, including forcing AlternativeHypo to 2 for design
                                    ' 8.
                                    If _looks(0).GSDesign = 8 Then
                                        _looks(0).AlternativeHypo = 2
                                    End If
                                    If _looks(0).AlternativeHypo = 2 Then
                                        _rowCells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(Look)), LegendText)
                                        _rowCells(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(Look)), LegendText)
                                        _rowCells(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(Look)), LegendText)
                                        _rowCells(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(Look)), LegendText)
                                        If Look > StartAnalPoint Then
                                            CumulativeRejectCount = 0
                                            CumulativeResFilCount = 0
                                            CumulativeIncTBCount = 0
                                            CumulativeIncFilCount = 0
                                            If TickCount = 1 Then
                                                For LoopI = 1 To SimulationCount
                                                    If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BE.HiBndZ(Look) Then
                                                        CumulativeRejectCount = CumulativeRejectCount + 1
                                                    ElseIf ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BFE.LoBndZ(Look) Then
                                                        CumulativeResFilCount = CumulativeResFilCount + 1
                                                    End If
                                                    If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BH.LoBndZ(Look) Then
                                                        CumulativeIncTBCount = CumulativeIncTBCount + 1
                                                    ElseIf ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BFH.HiBndZ(Look) Then
                                                        CumulativeIncFilCount = CumulativeIncFilCount + 1
                                                    End If
                                                Next
                                            Else
                                                ' BE, then BH, then the futility pair share one flag
                                                ' array here too, so the test order decides which
                                                ' count a replicate beyond several bounds at one
                                                ' look joins.
                                                For LoopI = 1 To SimulationCount
                                                    If YForRejOrNonBnd(LoopI) = 0 Then
                                                        If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BE.HiBndZ(Look) Then
                                                            CumulativeRejectCount = CumulativeRejectCount + 1
                                                            YForRejOrNonBnd(LoopI) = 1
                                                        End If
                                                    End If
                                                    If YForRejOrNonBnd(LoopI) = 0 Then
                                                        If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BH.LoBndZ(Look) Then
                                                            CumulativeIncTBCount = CumulativeIncTBCount + 1
                                                            YForRejOrNonBnd(LoopI) = 1
                                                        End If
                                                    End If
                                                    If YForRejOrNonBnd(LoopI) = 0 Then
                                                        ' The four Binding combinations follow cases 5 and
                                                        ' 6. Both 0 counts the joint region and flags. One
                                                        ' binding side counts its own bound freely and flags
                                                        ' only through the joint test. Any other combination
                                                        ' counts both freely without flagging.
                                                        If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                            If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BFE.LoBndZ(Look) _
                                                                And ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BFH.HiBndZ(Look) Then
                                                                CumulativeResFilCount = CumulativeResFilCount + 1
                                                                CumulativeIncFilCount = CumulativeIncFilCount + 1
                                                                YForRejOrNonBnd(LoopI) = 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                            If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BFE.LoBndZ(Look) _
                                                                And ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BFH.HiBndZ(Look) Then
                                                                CumulativeResFilCount = CumulativeResFilCount + 1
                                                                YForRejOrNonBnd(LoopI) = 1
                                                            End If
                                                            If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BFH.HiBndZ(Look) Then
                                                                CumulativeIncFilCount = CumulativeIncFilCount + 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                            If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BFE.LoBndZ(Look) Then
                                                                CumulativeResFilCount = CumulativeResFilCount + 1
                                                            End If
                                                            If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BFE.LoBndZ(Look) _
                                                                And ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BFH.HiBndZ(Look) Then
                                                                CumulativeIncFilCount = CumulativeIncFilCount + 1
                                                                YForRejOrNonBnd(LoopI) = 1
                                                            End If
                                                        Else
                                                            If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BFE.LoBndZ(Look) Then
                                                                CumulativeResFilCount = CumulativeResFilCount + 1
                                                            End If
                                                            If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BFH.HiBndZ(Look) Then
                                                                CumulativeIncFilCount = CumulativeIncFilCount + 1
                                                            End If
                                                        End If
                                                    End If
                                                Next
                                            End If
                                            ValueOfJ(Look) = CumulativeRejectCount / SimulationCount
                                            ValueOfL(Look) = CumulativeResFilCount / SimulationCount
                                            ValueOfK(Look) = CumulativeIncTBCount / SimulationCount
                                            ValueOfM(Look) = CumulativeIncFilCount / SimulationCount
                                        End If
                                        _rowCells(5) = FormatValue(Look, StartAnalPoint, ValueOfJ(Look), _propsActFormat)
                                        _rowCells(7) = FormatValue(Look, StartAnalPoint, ValueOfL(Look), _propsActFormat)
                                        _rowCells(9) = FormatValue(Look, StartAnalPoint, ValueOfK(Look), _propsActFormat)
                                        _rowCells(11) = FormatValue(Look, StartAnalPoint, ValueOfM(Look), _propsActFormat)
                                    Else
                                        ' Mirror for the other direction, with BE and BFH as lower
                                        ' bounds and BFE and BH as upper bounds.
                                        _rowCells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(Look)), LegendText)
                                        _rowCells(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(Look)), LegendText)
                                        _rowCells(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(Look)), LegendText)
                                        _rowCells(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(Look)), LegendText)
                                        If Look > StartAnalPoint Then
                                            CumulativeRejectCount = 0
                                            CumulativeResFilCount = 0
                                            CumulativeIncTBCount = 0
                                            CumulativeIncFilCount = 0
                                            If TickCount = 1 Then
                                                For LoopI = 1 To SimulationCount
                                                    If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BE.LoBndZ(Look) Then
                                                        CumulativeRejectCount = CumulativeRejectCount + 1
                                                    ElseIf ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BFE.HiBndZ(Look) Then
                                                        CumulativeResFilCount = CumulativeResFilCount + 1
                                                    End If
                                                    If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BH.HiBndZ(Look) Then
                                                        CumulativeIncTBCount = CumulativeIncTBCount + 1
                                                    ElseIf ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BFH.LoBndZ(Look) Then
                                                        CumulativeIncFilCount = CumulativeIncFilCount + 1
                                                    End If
                                                Next
                                            Else
                                                For LoopI = 1 To SimulationCount
                                                    If YForRejOrNonBnd(LoopI) = 0 Then
                                                        If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BE.LoBndZ(Look) Then
                                                            CumulativeRejectCount = CumulativeRejectCount + 1
                                                            YForRejOrNonBnd(LoopI) = 1
                                                        End If
                                                    End If
                                                    If YForRejOrNonBnd(LoopI) = 0 Then
                                                        If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BH.HiBndZ(Look) Then
                                                            CumulativeIncTBCount = CumulativeIncTBCount + 1
                                                            YForRejOrNonBnd(LoopI) = 1
                                                        End If
                                                    End If
                                                    If YForRejOrNonBnd(LoopI) = 0 Then
                                                        ' With both Binding values 0, only values above
                                                        ' BFE.HiBndZ and below BFH.LoBndZ count for L and M
                                                        ' together, and those replicates are flagged.
                                                        If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                            If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BFE.HiBndZ(Look) _
                                                                And ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BFH.LoBndZ(Look) Then
                                                                CumulativeResFilCount = CumulativeResFilCount + 1
                                                                CumulativeIncFilCount = CumulativeIncFilCount + 1
                                                                YForRejOrNonBnd(LoopI) = 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                            If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BFE.HiBndZ(Look) _
                                                                And ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BFH.LoBndZ(Look) Then
                                                                CumulativeResFilCount = CumulativeResFilCount + 1
                                                                YForRejOrNonBnd(LoopI) = 1
                                                            End If
                                                            If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BFH.LoBndZ(Look) Then
                                                                CumulativeIncFilCount = CumulativeIncFilCount + 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                            If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BFE.HiBndZ(Look) Then
                                                                CumulativeResFilCount = CumulativeResFilCount + 1
                                                            End If
                                                            If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BFE.HiBndZ(Look) _
                                                                And ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BFH.LoBndZ(Look) Then
                                                                CumulativeIncFilCount = CumulativeIncFilCount + 1
                                                                YForRejOrNonBnd(LoopI) = 1
                                                            End If
                                                        Else
                                                            If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) > .BFE.HiBndZ(Look) Then
                                                                CumulativeResFilCount = CumulativeResFilCount + 1
                                                            End If
                                                            If ValueOfLooks(DelIdx, Look - StartAnalPoint, LoopI) < .BFH.LoBndZ(Look) Then
                                                                CumulativeIncFilCount = CumulativeIncFilCount + 1
                                                            End If
                                                        End If
                                                    End If
                                                Next
                                            End If
                                            ValueOfJ(Look) = CumulativeRejectCount / SimulationCount
                                            ValueOfL(Look) = CumulativeResFilCount / SimulationCount
                                            ValueOfK(Look) = CumulativeIncTBCount / SimulationCount
                                            ValueOfM(Look) = CumulativeIncFilCount / SimulationCount
                                        End If
                                        _rowCells(5) = FormatValue(Look, StartAnalPoint, ValueOfJ(Look), _propsActFormat)
                                        _rowCells(7) = FormatValue(Look, StartAnalPoint, ValueOfL(Look), _propsActFormat)
                                        _rowCells(9) = FormatValue(Look, StartAnalPoint, ValueOfK(Look), _propsActFormat)
                                        _rowCells(11) = FormatValue(Look, StartAnalPoint, ValueOfM(Look), _propsActFormat)
                                    End If
                                End With
                                ' Same eleven-cell row as cases 5 and 6, so the header rows
                                ' written for cases 8 and 9 line up with it.
                                AutoReportModule.AppendValues(_rowCells(0), 0, _rowCells(1), 0, _rowCells(3), 0, _rowCells(4), 0,
                                                              _rowCells(5), 0, _rowCells(6), 0, _rowCells(7), 0, _rowCells(8), 0,
                                                              _rowCells(9), 0, _rowCells(10), 0, _rowCells(11), 0, Output, "", 0)
                        End Select
                    Next Look
                    ' Inside this branch StartAnalPoint is always below _stageCount, so the first
                    ' footer string is the one written after each table.
                    If StartAnalPoint < _stageCount Then
                        AutoReportModule.AddFooterText(StringTable.ReadString(1125073), 0, Output, 0)
                    ElseIf StartAnalPoint = _stageCount And _stageCount = SectionCount Then
                        AutoReportModule.AddFooterText(StringTable.ReadString(1125261), 0, Output, 0)
                    End If
                    ' Called once per Del entry after its footer, with the same layout arguments
                    ' the header-only branch uses for its blocks.
                    AutoReportModule.ApplyKeepTogetherLayout(Output, MatrixPrintHelpers.Defaults.Center, True, "", "",
                                                             AutoReportModule.BlockKind.Default2, Enums._Precision.[Double],
                                                             1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
                Next DelIdx
            Else
                Cnt = 0
                ' Header-only branch: the same Del-entry gating as above applies. Each active
                ' entry gets a title, its settings lines and a closing note, with no rows and no
                ' simulation.
                For DelNum = 1 To _looks(0).NumDels
                    If DelNum = 1 And _looks(0).DelDesignFlag = 0 Then
                        Continue For
                    End If
                    If DelNum = 2 And _looks(0).DelDataFlag = 0 Then
                        Continue For
                    End If
                    ' FirstFlag and Lo6 are reset for every entry, so the If below always holds
                    ' and every active entry gets its header. Lo6 is 1 when the entry ends.
                    FirstFlag = 0
                    Lo6 = 0
                    If Lo6 = 0 Or FirstFlag = 0 Then
                        FirstFlag = 1
                        ' For entry 2, the title and the Delta line use the observed difference
                        ' M1.Mean minus M2.Mean at the last stage, for example 0.62 - 0.55 gives
                        ' 0.07. Other entries use the Delta stored on the StartAnalPoint look for
                        ' the title and look 0's Del values for the lines below.
                        If DelNum = 2 Then
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) &
                                                                ListSamples.FormatNumberValue(_looks(_stageCount).M1.Mean - _looks(_stageCount).M2.Mean, StringTable.ReadString(181898)),
                                                                0, Output)
                        Else
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) &
                                                                ListSamples.FormatNumberValue(_looks(StartAnalPoint).Del(DelNum).Delta, StringTable.ReadString(181898)),
                                                                0, Output)
                        End If
                        ' In this branch the replicate-count line carries a fixed string instead
                        ' of SimulationCount, and no seed, binding rules or design notes follow.
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, StringTable.ReadString(167297), 0, Output, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Output, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, Output, 3)
                        ' Entry 2 reads the last stage's look even when StartAnalPoint is above
                        ' _stageCount, so those lines always reflect the final observed means.
                        If DelNum = 2 Then
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(680872), 0,
                                                                   ListSamples.FormatNumberValue(_looks(_stageCount).M1.Mean, StringTable.ReadString(181898)), 0, Output, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814703), 0,
                                                                   ListSamples.FormatNumberValue(_looks(_stageCount).M2.Mean, StringTable.ReadString(181898)), 0, Output, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0,
                                                                   ListSamples.FormatNumberValue(_looks(_stageCount).M1.Mean - _looks(_stageCount).M2.Mean, StringTable.ReadString(181898)), 0, Output, 3)
                        Else
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(680872), 0, _looks(0).Del(DelNum).M1, 0, Output, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814703), 0, _looks(0).Del(DelNum).M2, 0, Output, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, _looks(0).Del(DelNum).Delta, 0, Output, 3)
                        End If
                    End If
                    Lo6 = Lo6 + 1
                    ' A blank line separates the settings from the closing note. The note uses the
                    ' same string id as the second footer choice in the table branch.
                    AutoReportModule.AppendFormattedNumber("", 0, Output, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125261), 0, Output, 3)
                    ' Each entry's header block is closed with the same layout arguments as the
                    ' table blocks above, so both branches produce blocks laid out alike.
                    AutoReportModule.ApplyKeepTogetherLayout(Output, MatrixPrintHelpers.Defaults.Center, True, "", "",
                                                             AutoReportModule.BlockKind.Default2, Enums._Precision.[Double],
                                                             1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
                Next DelNum
            End If

        End Sub

    End Class

End Namespace
