' Writes one report block for each enabled delta index, and simulates test statistics for the
' looks that follow lookNo. When lookNo is below Count, it first fills simZ, indexed by delta,
' look offset and replicate. Each replicate keeps the data observed so far and adds sampled
' outcomes, and that one sample is scored at every later look. A second pass then writes, for each
' enabled delta, a header, one row per look with bounds and crossing proportions, a footer and a
' layout call into Buffer. When lookNo has reached Count, nothing is simulated and each delta gets
' only a short closing block.
Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class GSOneProp

        ''' <summary>
        ''' lookNo indexes _looks. lineNo is ByRef and is reset to 0 for each enabled delta, then
        ''' raised once per written row. The caller therefore receives Count on the simulation path
        ''' or 1 on the final path, both from the last enabled delta. If every delta is skipped,
        ''' lineNo keeps the value passed in.
        ''' </summary>
        Private Sub WriteDesignReport(lookNo As Integer, ByRef lineNo As Integer)
            ' One flag per replicate, used from index 1. A value of 1 marks a replicate that was
            ' already counted at an earlier look, so later looks of the same delta skip it when
            ' counting is cumulative.
            Dim stoppedE() As Integer, stoppedH() As Integer
            ' Dimensions are delta index, look offset after lookNo, and replicate. Each runs from
            ' 1, and index 0 in every dimension is never written.
            Dim simZ(,,) As Double
            Dim nE As Integer, nH As Integer, nFE As Integer, nFH As Integer
            Dim iDel As Integer, iSim As Integer, iLook As Integer, j As Integer, k As Integer
            Dim nObs As Integer, nTotal As Integer, nLook As Integer
            ' Each array covers looks 1 to Count. Only looks after lookNo get values, so entries
            ' for looks already reached keep the 0 that ReDim gives them.
            Dim propE() As Double, propH() As Double, propFE() As Double, propFH() As Double
            Dim obsData() As Double, simData() As Double
            Dim zStat As Double
            ' Used as a 0/1 flag together with lineNo to decide when the header block is written.
            Dim headerDone As Integer
            ' Set per row to a table string for looks after lookNo, or to an empty string for
            ' looks already reached.
            Dim prefix As String

            ' The whole simulation for every delta must finish before the report loop below runs.
            ' Each row for a future look reads simZ at that look's offset for all replicates.
            If lookNo < Count Then
                'Simulate the test statistic at the remaining looks
                nTotal = SpecialFunctions.RoundToInt(_looks(lookNo).N1(Count))
                nObs = CInt(_looks(lookNo).M1.N)
                ' obsData is sized 0..nObs and X1 is copied from index 1, so index 0 stays unused
                ' in both obsData and simData.
                ReDim obsData(nObs)
                For k = 1 To nObs
                    obsData(k) = _looks(lookNo).X1(k)
                Next
                ' Example: Count 4 and lookNo 1 give a second dimension of 0..3. Offsets 1, 2 and
                ' 3 stand for looks 2, 3 and 4, since the look is lookNo plus the offset.
                ReDim simZ(_looks(0).NumDels, Count - lookNo, SimulationCount)
                ' Every delta index from 1 to NumDels is visited. Only indexes 1 and 2 can be
                ' switched off by their flags; any index above 2 is always simulated.
                For iDel = 1 To _looks(0).NumDels
                    ' This gating is repeated in the report loop, so simZ is filled exactly for
                    ' the deltas that later get a table.
                    If iDel = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
                    If iDel = 2 And _looks(0).DelDataFlag = 0 Then Continue For
                    For iSim = 1 To SimulationCount
                        ' A progress note is written every 1000 replicates and repeated for each
                        ' delta. With SimulationCount 2500 the notes come at 1000 and 2000.
                        If iSim Mod 1000 = 0 Then
                            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(1124510) & iSim.ToString() & StringTable.ReadString(49839) & SimulationCount.ToString() & StringTable.ReadString(37224))
                        End If
                        ' A fresh array for each replicate keeps sampled values from one replicate
                        ' out of the next. The copy below writes up to index nObs, so nObs must
                        ' not exceed nTotal.
                        ReDim simData(nTotal)
                        For k = 1 To nObs
                            simData(k) = obsData(k)
                        Next
                        ' Positions after the observed data are filled with SampleBinaryOutcome
                        ' draws. When nObs equals nTotal this loop does not run, and every
                        ' replicate holds exactly the observed data.
                        For k = nObs + 1 To nTotal
                            ' Delta 2 after the first look samples with the M1 Mean of the current
                            ' look. Delta 2 at look 0, and every other delta, uses Del(iDel).M1 of
                            ' _looks(0). Example: lookNo 2 with iDel 2 uses _looks(2).M1.Mean.
                            If iDel = 2 Then
                                If lookNo > 0 Then
                                    simData(k) = CDbl(PlotFrameLayout.SampleBinaryOutcome(_looks(lookNo).M1.Mean))
                                Else
                                    simData(k) = CDbl(PlotFrameLayout.SampleBinaryOutcome(_looks(0).Del(iDel).M1))
                                End If
                            Else
                                simData(k) = CDbl(PlotFrameLayout.SampleBinaryOutcome(_looks(0).Del(iDel).M1))
                            End If
                        Next
                        ' The same simData array is passed for every future look, and only nLook
                        ' changes. All statistics of one replicate across looks therefore come
                        ' from a single sample.
                        For j = 1 To Count - lookNo
                            ' j = 1 reads N1 of the look right after lookNo. The value is rounded
                            ' before it is passed to ProportionStatistic.
                            nLook = SpecialFunctions.RoundToInt(_looks(lookNo).N1(lookNo + j))
                            ' Sig2K(0) always comes from _looks(0), whichever look is current. The
                            ' result is stored at offset j, so the report loop recovers it with
                            ' iLook - lookNo.
                            zStat = CDbl(PlotFrameLayout.ProportionStatistic(nLook, simData, _looks(0).Sig2K(0)))
                            simZ(iDel, j, iSim) = zStat
                        Next
                    Next
                Next
            End If

            ' Runs only after simZ has been filled by the block above. It reads simZ(iDel, iLook -
            ' lookNo, iSim) for every look after lookNo.
            If lookNo < Count Then
                ' Sets LoSpentCum(0) of the current look's BE to 0 before any rows are written.
                ' This method does not read the value back.
                _looks(lookNo).BE.LoSpentCum(0) = 0.0
                ' Called with the current look and Count - 1. Nothing it returns is used in this
                ' method.
                SpecialFunctions.CountCombinations(lookNo, Count - 1)
                ' Uses the same delta loop and flag gating as the simulation, so each table
                ' matches a filled slice of simZ.
                For iDel = 1 To _looks(0).NumDels
                    If iDel = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
                    If iDel = 2 And _looks(0).DelDataFlag = 0 Then Continue For
                    ' Both are reset per delta, so every enabled delta gets its own header and its
                    ' own row count.
                    headerDone = 0
                    lineNo = 0
                    ' When ColumnIndex is 0, the stopped flags are created anew for each delta, so
                    ' cumulative counting restarts at zero. ColumnIndex 1 counts crossings without
                    ' these arrays.
                    If ColumnIndex = 0 Then
                        ReDim stoppedE(SimulationCount)
                        ReDim stoppedH(SimulationCount)
                    End If
                    ' Re-created for each delta so that proportions from the previous delta never
                    ' carry into this table.
                    ReDim propE(Count)
                    ReDim propH(Count)
                    ReDim propFE(Count)
                    ReDim propFH(Count)
                    For iLook = 1 To Count
                        ' On the first look lineNo is 0, so the header is written. After that,
                        ' lineNo is at least 1 and headerDone is 1, so each delta gets exactly one
                        ' header.
                        If lineNo = 0 Or headerDone = 0 Then
                            headerDone = 1
                            ' The title adds the formatted Delta of Del(iDel) on the current look.
                            ' The format string comes from the string table.
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(lookNo).Del(iDel).Delta, StringTable.ReadString(181898)), 0, Buffer)
                            ' Prints SimulationCount as a number, which is the denominator of
                            ' every proportion in the rows below.
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, ListSamples.FormatNumberValue(SimulationCount, 0), 0, Buffer, 3)
                            ' The seed line is built by TextBuilder.FormatSeed from RandomSeed and
                            ' SeedWasGenerated.
                            AutoReportModule.AppendFormattedNumber(TextBuilder.FormatSeed(RandomSeed, SeedWasGenerated, StringTable.ReadString(532631)), 0, Buffer, 3)
                            ' Binding rules and design notes are written from _looks(0), with
                            ' ColumnIndex passed to the design notes.
                            PlotFrameLayout.AddBindingRules(_looks(0), Buffer)
                            PlotFrameLayout.WriteDesignNotes(ColumnIndex, _looks(0), Buffer)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Buffer, 3)
                            ' Chooses the source of the printed values the same way the simulation
                            ' chose its parameter. Delta 2 after the first look prints the M1 and
                            ' M2 Means and the Delta of the current look; otherwise the Del(iDel)
                            ' values of _looks(0) are printed.
                            If iDel = 2 Then
                                If lookNo > 0 Then
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(680872), 0, ListSamples.FormatNumberValue(_looks(lookNo).M1.Mean, StringTable.ReadString(181898)), 0, Buffer, 3)
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814703), 0, ListSamples.FormatNumberValue(_looks(lookNo).M2.Mean, StringTable.ReadString(181898)), 0, Buffer, 3)
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, ListSamples.FormatNumberValue(_looks(lookNo).Del(iDel).Delta, StringTable.ReadString(181898)), 0, Buffer, 3)
                                Else
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(680872), 0, _looks(0).Del(iDel).M1, 0, Buffer, 3)
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814703), 0, _looks(0).Del(iDel).M2, 0, Buffer, 3)
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(iDel).Delta, 0, Buffer, 3)
                                End If
                            Else
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(680872), 0, _looks(0).Del(iDel).M1, 0, Buffer, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814703), 0, _looks(0).Del(iDel).M2, 0, Buffer, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(iDel).Delta, 0, Buffer, 3)
                            End If

                            ' Writes the column header rows for the design. Designs 2, 5 and 8 set
                            ' AlternativeHypo to 2 here, before the header order and the row
                            ' comparisons read it, and the change stays on _looks(0) after the
                            ' method returns. A GSDesign outside 1 to 9 gets no header rows and no
                            ' table rows.
                            Select Case _looks(0).GSDesign
                                Case 1
                                    ' Design 1 has one boundary column pair, so its two header
                                    ' rows carry five cells each.
                                    AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(905604), 0, Buffer)
                                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Buffer)
                                Case 2, 3
                                    If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                                    ' Designs 2 and 3 have two boundary column pairs, giving seven
                                    ' header cells per row.
                                    AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124648), 0, "", 0, StringTable.ReadString(1124685), 0, Buffer)
                                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Buffer)
                                Case 4
                                    ' Designs 4 and 7 write identical header rows and share the
                                    ' same row logic below.
                                    AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, Buffer)
                                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Buffer)
                                Case 5, 6
                                    If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                                    ' Two labels in this header row swap positions between
                                    ' AlternativeHypo 2 and any other value.
                                    If _looks(0).AlternativeHypo = 2 Then
                                        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, Buffer)
                                    Else
                                        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, Buffer)
                                    End If
                                    ' Designs 5, 6, 8 and 9 use InvokeWithArguments, because their
                                    ' rows carry eleven cells: four boundary columns, each with a
                                    ' proportion.
                                    AutoReportModule.InvokeWithArguments("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, Buffer)
                                    AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, Buffer)
                                Case 7
                                    AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, Buffer)
                                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, Buffer)
                                Case 8, 9
                                    If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                                    If _looks(0).AlternativeHypo = 2 Then
                                        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, Buffer)
                                    Else
                                        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, Buffer)
                                    End If
                                    AutoReportModule.InvokeWithArguments("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, Buffer)
                                    AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, Buffer)
                            End Select
                        End If
                        ' Counts the rows written for this delta, so lineNo equals Count after the
                        ' look loop.
                        lineNo += 1

                        ' Cells is re-created for every row so that values from the previous row
                        ' cannot linger. Cells(2) is never set and never passed to AppendValues.
                        ReDim Cells(20)
                        With _looks(lookNo)
                            ' Looks after lookNo are simulated rather than observed, and their N1
                            ' cell starts with a prefix string from the table.
                            If iLook > lookNo Then
                                prefix = StringTable.ReadString(195739)
                            Else
                                prefix = ""
                            End If
                            Cells(0) = iLook.ToString()
                            Cells(1) = prefix & ListSamples.FormatNumberValue(.N1(iLook), N1Format)
                            ' Z is printed only for looks already reached. If the Z of the current
                            ' look equals -1.7E+308, Cells(3) stays Nothing from the ReDim.
                            If iLook <= lookNo Then
                                If .Z <> -1.7E+308 Then
                                    Cells(3) = ListSamples.FormatNumberValue(_looks(iLook).Z, SponsorName)
                                End If
                            Else
                                Cells(3) = ""
                            End If
                        End With

                        ' Chooses the row layout and crossing rule by design. Inside With, the
                        ' bounds are read from _looks(lookNo), while the Binding flags and
                        ' AlternativeHypo are read from _looks(0).
                        Select Case _looks(0).GSDesign
                            Case 1
                                With _looks(lookNo)
                                    ' With AlternativeHypo 2, a crossing is a value strictly above
                                    ' BE.HiBndZ; with any other value, it is a value strictly
                                    ' below BE.LoBndZ. A value equal to the bound is never
                                    ' counted.
                                    If _looks(0).AlternativeHypo = 2 Then
                                        Cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(iLook)), NullHypothesisText)
                                        ' Only looks after lookNo are counted, because simZ holds
                                        ' nothing for looks already reached.
                                        If iLook > lookNo Then
                                            nE = 0
                                            ' ColumnIndex 1 counts every replicate beyond the
                                            ' bound at this look, even if it crossed earlier, so
                                            ' each look's proportion stands alone.
                                            If ColumnIndex = 1 Then
                                                For iSim = 1 To SimulationCount
                                                    If simZ(iDel, iLook - lookNo, iSim) > .BE.HiBndZ(iLook) Then
                                                        nE += 1
                                                    End If
                                                Next
                                            Else
                                                ' Otherwise only first crossings count. stoppedE
                                                ' persists across the looks of this delta, so the
                                                ' proportions add up to the overall crossing
                                                ' fraction. Example: with 2500 replicates, 100 cross
                                                ' at look 2 and 150 at look 3, 60 of them already
                                                ' stopped; this gives 0.04 and 90/2500 = 0.036, for
                                                ' a total of 0.076.
                                                For iSim = 1 To SimulationCount
                                                    If stoppedE(iSim) = 0 Then
                                                        If simZ(iDel, iLook - lookNo, iSim) > .BE.HiBndZ(iLook) Then
                                                            nE += 1
                                                            stoppedE(iSim) = 1
                                                        End If
                                                    End If
                                                Next
                                            End If
                                            ' In VB, "/" on two Integers gives a Double, so 125
                                            ' crossings out of 2500 replicates give 0.05. The
                                            ' integer operator "\" would give 0. If SimulationCount is
                                            ' 0, the result is NaN.
                                            propE(iLook) = nE / SimulationCount
                                        End If
                                    Else
                                        Cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(iLook)), NullHypothesisText)
                                        If iLook > lookNo Then
                                            nE = 0
                                            If ColumnIndex = 1 Then
                                                For iSim = 1 To SimulationCount
                                                    If simZ(iDel, iLook - lookNo, iSim) < .BE.LoBndZ(iLook) Then
                                                        nE += 1
                                                    End If
                                                Next
                                            Else
                                                For iSim = 1 To SimulationCount
                                                    If stoppedE(iSim) = 0 Then
                                                        If simZ(iDel, iLook - lookNo, iSim) < .BE.LoBndZ(iLook) Then
                                                            nE += 1
                                                            stoppedE(iSim) = 1
                                                        End If
                                                    End If
                                                Next
                                            End If
                                            propE(iLook) = nE / SimulationCount
                                        End If
                                    End If
                                End With
                                ' FormatCell receives iLook and lookNo along with the proportion.
                                ' For looks up to lookNo, the proportion passed is the 0 left by
                                ' ReDim.
                                Cells(5) = FormatCell(iLook, lookNo, propE(iLook), PropsFormat)
                                ' A design 1 row has five cells: look, N1, Z, bound and
                                ' proportion.
                                AutoReportModule.AppendValues(Cells(0), 0, Cells(1), 0, Cells(3), 0, Cells(4), 0, Cells(5), 0, Buffer, "", 0)

                            ' Designs 2 and 3 track BE and BH. Each has its own stopped array, so
                            ' the two counts do not remove replicates from each other.
                            Case 2, 3
                                With _looks(lookNo)
                                    If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                                    If _looks(0).AlternativeHypo = 2 Then
                                        Cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(iLook)), NullHypothesisText)
                                        Cells(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(iLook)), NullHypothesisText)
                                        If iLook > lookNo Then
                                            nE = 0
                                            nH = 0
                                            ' In per-look mode, ElseIf counts a replicate at most
                                            ' once per look, and BE takes priority over BH.
                                            If ColumnIndex = 1 Then
                                                For iSim = 1 To SimulationCount
                                                    If simZ(iDel, iLook - lookNo, iSim) > .BE.HiBndZ(iLook) Then
                                                        nE += 1
                                                    ElseIf simZ(iDel, iLook - lookNo, iSim) < .BH.LoBndZ(iLook) Then
                                                        nH += 1
                                                    End If
                                                Next
                                            Else
                                                ' Because stoppedE and stoppedH are separate, a
                                                ' replicate that crossed BE at an earlier look can
                                                ' still be counted for BH later, and the reverse
                                                ' also holds.
                                                For iSim = 1 To SimulationCount
                                                    If stoppedE(iSim) = 0 Then
                                                        If simZ(iDel, iLook - lookNo, iSim) > .BE.HiBndZ(iLook) Then
                                                            nE += 1
                                                            stoppedE(iSim) = 1
                                                        End If
                                                    End If
                                                    If stoppedH(iSim) = 0 Then
                                                        If simZ(iDel, iLook - lookNo, iSim) < .BH.LoBndZ(iLook) Then
                                                            nH += 1
                                                            stoppedH(iSim) = 1
                                                        End If
                                                    End If
                                                Next
                                            End If
                                            propE(iLook) = nE / SimulationCount
                                            propH(iLook) = nH / SimulationCount
                                        End If
                                        Cells(5) = FormatCell(iLook, lookNo, propE(iLook), PropsFormat)
                                        Cells(7) = FormatCell(iLook, lookNo, propH(iLook), PropsFormat)
                                    Else
                                        ' This branch mirrors the one above with the directions
                                        ' reversed: BE is crossed below its LoBndZ and BH above
                                        ' its HiBndZ.
                                        Cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(iLook)), NullHypothesisText)
                                        Cells(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(iLook)), NullHypothesisText)
                                        If iLook > lookNo Then
                                            nE = 0
                                            nH = 0
                                            If ColumnIndex = 1 Then
                                                For iSim = 1 To SimulationCount
                                                    If simZ(iDel, iLook - lookNo, iSim) < .BE.LoBndZ(iLook) Then
                                                        nE += 1
                                                    ElseIf simZ(iDel, iLook - lookNo, iSim) > .BH.HiBndZ(iLook) Then
                                                        nH += 1
                                                    End If
                                                Next
                                            Else
                                                For iSim = 1 To SimulationCount
                                                    If stoppedE(iSim) = 0 Then
                                                        If simZ(iDel, iLook - lookNo, iSim) < .BE.LoBndZ(iLook) Then
                                                            nE += 1
                                                            stoppedE(iSim) = 1
                                                        End If
                                                    End If
                                                    If stoppedH(iSim) = 0 Then
                                                        If simZ(iDel, iLook - lookNo, iSim) > .BH.HiBndZ(iLook) Then
                                                            nH += 1
                                                            stoppedH(iSim) = 1
                                                        End If
                                                    End If
                                                Next
                                            End If
                                            propE(iLook) = nE / SimulationCount
                                            propH(iLook) = nH / SimulationCount
                                        End If
                                        Cells(5) = FormatCell(iLook, lookNo, propE(iLook), PropsFormat)
                                        Cells(7) = FormatCell(iLook, lookNo, propH(iLook), PropsFormat)
                                    End If
                                End With
                                ' Seven cells per row: the bound and proportion for BE in cells 4
                                ' and 5, and for BH in cells 6 and 7.
                                AutoReportModule.AppendValues(Cells(0), 0, Cells(1), 0, Cells(3), 0, Cells(4), 0, Cells(5), 0, Cells(6), 0, Cells(7), 0, Buffer, "", 0)

                            ' Designs 4 and 7 track BE and BFE. Both share stoppedE, and the BFE
                            ' Binding flag of _looks(0) decides whether a BFE crossing stops a
                            ' replicate.
                            Case 4, 7
                                With _looks(lookNo)
                                    If _looks(0).AlternativeHypo = 2 Then
                                        Cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(iLook)), NullHypothesisText)
                                        Cells(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(iLook)), NullHypothesisText)
                                        If iLook > lookNo Then
                                            nE = 0
                                            nFE = 0
                                            ' In per-look mode, a replicate above BE.HiBndZ is not
                                            ' also counted for BFE at the same look.
                                            If ColumnIndex = 1 Then
                                                For iSim = 1 To SimulationCount
                                                    If simZ(iDel, iLook - lookNo, iSim) > .BE.HiBndZ(iLook) Then
                                                        nE += 1
                                                    ElseIf simZ(iDel, iLook - lookNo, iSim) < .BFE.LoBndZ(iLook) Then
                                                        nFE += 1
                                                    End If
                                                Next
                                            Else
                                                ' BE is tested first, so a replicate that crosses BE
                                                ' at this look is already stopped when the BFE test
                                                ' runs.
                                                For iSim = 1 To SimulationCount
                                                    If stoppedE(iSim) = 0 Then
                                                        If simZ(iDel, iLook - lookNo, iSim) > .BE.HiBndZ(iLook) Then
                                                            nE += 1
                                                            stoppedE(iSim) = 1
                                                        End If
                                                    End If
                                                    ' With Binding 0, a BFE crossing counts only for
                                                    ' unstopped replicates and then stops them, which
                                                    ' keeps them out of BE counts at later looks. With
                                                    ' any other value, BFE crossings are counted without
                                                    ' reading or setting stoppedE. Example: a replicate
                                                    ' below BFE.LoBndZ at looks 2 and 3 that never
                                                    ' crosses BE adds to nFE at both looks.
                                                    If _looks(0).BFE.Binding = 0 Then
                                                        If stoppedE(iSim) = 0 Then
                                                            If simZ(iDel, iLook - lookNo, iSim) < .BFE.LoBndZ(iLook) Then
                                                                nFE += 1
                                                                stoppedE(iSim) = 1
                                                            End If
                                                        End If
                                                    ElseIf simZ(iDel, iLook - lookNo, iSim) < .BFE.LoBndZ(iLook) Then
                                                        nFE += 1
                                                    End If
                                                Next
                                            End If
                                            propE(iLook) = nE / SimulationCount
                                            propFE(iLook) = nFE / SimulationCount
                                        End If
                                        Cells(5) = FormatCell(iLook, lookNo, propE(iLook), PropsFormat)
                                        Cells(7) = FormatCell(iLook, lookNo, propFE(iLook), PropsFormat)
                                    Else
                                        ' This branch mirrors the one above: BE is crossed below
                                        ' LoBndZ and BFE above HiBndZ, with the same Binding rule.
                                        Cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(iLook)), NullHypothesisText)
                                        Cells(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(iLook)), NullHypothesisText)
                                        If iLook > lookNo Then
                                            nE = 0
                                            nFE = 0
                                            If ColumnIndex = 1 Then
                                                For iSim = 1 To SimulationCount
                                                    If simZ(iDel, iLook - lookNo, iSim) < .BE.LoBndZ(iLook) Then
                                                        nE += 1
                                                    ElseIf simZ(iDel, iLook - lookNo, iSim) > .BFE.HiBndZ(iLook) Then
                                                        nFE += 1
                                                    End If
                                                Next
                                            Else
                                                For iSim = 1 To SimulationCount
                                                    If stoppedE(iSim) = 0 Then
                                                        If simZ(iDel, iLook - lookNo, iSim) < .BE.LoBndZ(iLook) Then
                                                            nE += 1
                                                            stoppedE(iSim) = 1
                                                        End If
                                                    End If
                                                    If _looks(0).BFE.Binding = 0 Then
                                                        If stoppedE(iSim) = 0 Then
                                                            If simZ(iDel, iLook - lookNo, iSim) > .BFE.HiBndZ(iLook) Then
                                                                nFE += 1
                                                                stoppedE(iSim) = 1
                                                            End If
                                                        End If
                                                    ElseIf simZ(iDel, iLook - lookNo, iSim) > .BFE.HiBndZ(iLook) Then
                                                        nFE += 1
                                                    End If
                                                Next
                                            End If
                                            propE(iLook) = nE / SimulationCount
                                            propFE(iLook) = nFE / SimulationCount
                                        End If
                                        Cells(5) = FormatCell(iLook, lookNo, propE(iLook), PropsFormat)
                                        Cells(7) = FormatCell(iLook, lookNo, propFE(iLook), PropsFormat)
                                    End If
                                End With
                                ' Cells 4 to 7 hold the BE bound and proportion, then the BFE
                                ' bound and proportion.
                                AutoReportModule.AppendValues(Cells(0), 0, Cells(1), 0, Cells(3), 0, Cells(4), 0, Cells(5), 0, Cells(6), 0, Cells(7), 0, Buffer, "", 0)

                            ' Designs 5, 6, 8 and 9 track four boundaries. In cumulative mode all
                            ' four share the single stoppedE array, and stoppedH is not used.
                            Case 5, 6, 8, 9
                                With _looks(lookNo)
                                    If _looks(0).GSDesign = 5 Or _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                                    If _looks(0).AlternativeHypo = 2 Then
                                        Cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(iLook)), NullHypothesisText)
                                        Cells(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(iLook)), NullHypothesisText)
                                        Cells(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(iLook)), NullHypothesisText)
                                        Cells(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(iLook)), NullHypothesisText)
                                        If iLook > lookNo Then
                                            nE = 0
                                            nFE = 0
                                            nH = 0
                                            nFH = 0
                                            ' In per-look mode there are two independent pairs.
                                            ' Each pair counts a replicate at most once per look,
                                            ' with BE over BFE and BH over BFH, but one replicate
                                            ' can count in both pairs.
                                            If ColumnIndex = 1 Then
                                                For iSim = 1 To SimulationCount
                                                    If simZ(iDel, iLook - lookNo, iSim) > .BE.HiBndZ(iLook) Then
                                                        nE += 1
                                                    ElseIf simZ(iDel, iLook - lookNo, iSim) < .BFE.LoBndZ(iLook) Then
                                                        nFE += 1
                                                    End If
                                                    If simZ(iDel, iLook - lookNo, iSim) < .BH.LoBndZ(iLook) Then
                                                        nH += 1
                                                    ElseIf simZ(iDel, iLook - lookNo, iSim) > .BFH.HiBndZ(iLook) Then
                                                        nFH += 1
                                                    End If
                                                Next
                                            Else
                                                ' The cumulative order is BE, then BH, then the BFE
                                                ' and BFH pair for replicates still unstopped. A
                                                ' stop at any step excludes the replicate from the
                                                ' later steps at this look and from every later
                                                ' look.
                                                For iSim = 1 To SimulationCount
                                                    If stoppedE(iSim) = 0 Then
                                                        If simZ(iDel, iLook - lookNo, iSim) > .BE.HiBndZ(iLook) Then
                                                            nE += 1
                                                            stoppedE(iSim) = 1
                                                        End If
                                                    End If
                                                    If stoppedE(iSim) = 0 Then
                                                        If simZ(iDel, iLook - lookNo, iSim) < .BH.LoBndZ(iLook) Then
                                                            nH += 1
                                                            stoppedE(iSim) = 1
                                                        End If
                                                    End If
                                                    If stoppedE(iSim) = 0 Then
                                                        ' With both Binding flags 0, nFE and nFH rise
                                                        ' together and the replicate stops, but only when
                                                        ' its value is below BFE.LoBndZ and also above
                                                        ' BFH.HiBndZ. Example: bounds 0.5 and -0.5, a value
                                                        ' of 0.1 counts for both and stops; a value of 0.8
                                                        ' counts for neither.
                                                        If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                            If simZ(iDel, iLook - lookNo, iSim) < .BFE.LoBndZ(iLook) And simZ(iDel, iLook - lookNo, iSim) > .BFH.HiBndZ(iLook) Then
                                                                nFE += 1
                                                                nFH += 1
                                                                stoppedE(iSim) = 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                            If simZ(iDel, iLook - lookNo, iSim) < .BFE.LoBndZ(iLook) And simZ(iDel, iLook - lookNo, iSim) > .BFH.HiBndZ(iLook) Then
                                                                nFE += 1
                                                                stoppedE(iSim) = 1
                                                            End If
                                                            If simZ(iDel, iLook - lookNo, iSim) > .BFH.HiBndZ(iLook) Then
                                                                nFH += 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                            If simZ(iDel, iLook - lookNo, iSim) < .BFE.LoBndZ(iLook) Then
                                                                nFE += 1
                                                            End If
                                                            If simZ(iDel, iLook - lookNo, iSim) < .BFE.LoBndZ(iLook) And simZ(iDel, iLook - lookNo, iSim) > .BFH.HiBndZ(iLook) Then
                                                                nFH += 1
                                                                stoppedE(iSim) = 1
                                                            End If
                                                        Else
                                                            If simZ(iDel, iLook - lookNo, iSim) < .BFE.LoBndZ(iLook) Then
                                                                nFE += 1
                                                            End If
                                                            If simZ(iDel, iLook - lookNo, iSim) > .BFH.HiBndZ(iLook) Then
                                                                nFH += 1
                                                            End If
                                                        End If
                                                    End If
                                                Next
                                            End If
                                            propE(iLook) = nE / SimulationCount
                                            propFE(iLook) = nFE / SimulationCount
                                            propH(iLook) = nH / SimulationCount
                                            propFH(iLook) = nFH / SimulationCount
                                        End If
                                        ' The odd cells 5, 7, 9 and 11 hold the proportions for
                                        ' BE, BFE, BH and BFH; the even cells 4 to 10 hold their
                                        ' bounds.
                                        Cells(5) = FormatCell(iLook, lookNo, propE(iLook), PropsFormat)
                                        Cells(7) = FormatCell(iLook, lookNo, propFE(iLook), PropsFormat)
                                        Cells(9) = FormatCell(iLook, lookNo, propH(iLook), PropsFormat)
                                        Cells(11) = FormatCell(iLook, lookNo, propFH(iLook), PropsFormat)
                                    Else
                                        ' This mirror reverses every direction: BE is crossed
                                        ' below LoBndZ, BFE above HiBndZ, BH above HiBndZ and BFH
                                        ' below LoBndZ.
                                        Cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(iLook)), NullHypothesisText)
                                        Cells(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(iLook)), NullHypothesisText)
                                        Cells(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(iLook)), NullHypothesisText)
                                        Cells(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(iLook)), NullHypothesisText)
                                        If iLook > lookNo Then
                                            nE = 0
                                            nFE = 0
                                            nH = 0
                                            nFH = 0
                                            If ColumnIndex = 1 Then
                                                For iSim = 1 To SimulationCount
                                                    If simZ(iDel, iLook - lookNo, iSim) < .BE.LoBndZ(iLook) Then
                                                        nE += 1
                                                    ElseIf simZ(iDel, iLook - lookNo, iSim) > .BFE.HiBndZ(iLook) Then
                                                        nFE += 1
                                                    End If
                                                    If simZ(iDel, iLook - lookNo, iSim) > .BH.HiBndZ(iLook) Then
                                                        nH += 1
                                                    ElseIf simZ(iDel, iLook - lookNo, iSim) < .BFH.LoBndZ(iLook) Then
                                                        nFH += 1
                                                    End If
                                                Next
                                            Else
                                                For iSim = 1 To SimulationCount
                                                    If stoppedE(iSim) = 0 Then
                                                        If simZ(iDel, iLook - lookNo, iSim) < .BE.LoBndZ(iLook) Then
                                                            nE += 1
                                                            stoppedE(iSim) = 1
                                                        End If
                                                    End If
                                                    If stoppedE(iSim) = 0 Then
                                                        If simZ(iDel, iLook - lookNo, iSim) > .BH.HiBndZ(iLook) Then
                                                            nH += 1
                                                            stoppedE(iSim) = 1
                                                        End If
                                                    End If
                                                    If stoppedE(iSim) = 0 Then
                                                        ' The joint region here is above BFE.HiBndZ and
                                                        ' below BFH.LoBndZ. Example: bounds -0.5 and 0.5, a
                                                        ' value of 0 counts for both and stops when both
                                                        ' Binding flags are 0.
                                                        If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                            If simZ(iDel, iLook - lookNo, iSim) > .BFE.HiBndZ(iLook) And simZ(iDel, iLook - lookNo, iSim) < .BFH.LoBndZ(iLook) Then
                                                                nFE += 1
                                                                nFH += 1
                                                                stoppedE(iSim) = 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                            If simZ(iDel, iLook - lookNo, iSim) > .BFE.HiBndZ(iLook) And simZ(iDel, iLook - lookNo, iSim) < .BFH.LoBndZ(iLook) Then
                                                                nFE += 1
                                                                stoppedE(iSim) = 1
                                                            End If
                                                            If simZ(iDel, iLook - lookNo, iSim) < .BFH.LoBndZ(iLook) Then
                                                                nFH += 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                            If simZ(iDel, iLook - lookNo, iSim) > .BFE.HiBndZ(iLook) Then
                                                                nFE += 1
                                                            End If
                                                            If simZ(iDel, iLook - lookNo, iSim) > .BFE.HiBndZ(iLook) And simZ(iDel, iLook - lookNo, iSim) < .BFH.LoBndZ(iLook) Then
                                                                nFH += 1
                                                                stoppedE(iSim) = 1
                                                            End If
                                                        Else
                                                            If simZ(iDel, iLook - lookNo, iSim) > .BFE.HiBndZ(iLook) Then
                                                                nFE += 1
                                                            End If
                                                            If simZ(iDel, iLook - lookNo, iSim) < .BFH.LoBndZ(iLook) Then
                                                                nFH += 1
                                                            End If
                                                        End If
                                                    End If
                                                Next
                                            End If
                                            propE(iLook) = nE / SimulationCount
                                            propFE(iLook) = nFE / SimulationCount
                                            propH(iLook) = nH / SimulationCount
                                            propFH(iLook) = nFH / SimulationCount
                                        End If
                                        Cells(5) = FormatCell(iLook, lookNo, propE(iLook), PropsFormat)
                                        Cells(7) = FormatCell(iLook, lookNo, propFE(iLook), PropsFormat)
                                        Cells(9) = FormatCell(iLook, lookNo, propH(iLook), PropsFormat)
                                        Cells(11) = FormatCell(iLook, lookNo, propFH(iLook), PropsFormat)
                                    End If
                                End With
                                ' Eleven cells per row are written; cell 2 is again left out.
                                AutoReportModule.AppendValues(Cells(0), 0, Cells(1), 0, Cells(3), 0, Cells(4), 0, Cells(5), 0, Cells(6), 0, Cells(7), 0, Cells(8), 0, Cells(9), 0, Cells(10), 0, Cells(11), 0, Buffer, "", 0)
                        End Select
                    Next

                    If lookNo < Count Then
                        ' A footer text from the table follows each delta's table.
                        AutoReportModule.AddFooterText(StringTable.ReadString(1125073), 0, Buffer, 0)
                    ElseIf lookNo = Count And Count = Threshold Then
                        AutoReportModule.AddFooterText(StringTable.ReadString(1125261), 0, Buffer, 0)
                    End If
                    ' Closes each delta's output with the same layout call and arguments that the
                    ' final-look path uses.
                    AutoReportModule.ApplyKeepTogetherLayout(Buffer, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
                Next
            Else
                'Final look: the design is complete
                For iDel = 1 To _looks(0).NumDels
                    ' This is the same gating as the simulation path, so the enabled deltas match.
                    If iDel = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
                    If iDel = 2 And _looks(0).DelDataFlag = 0 Then Continue For
                    headerDone = 0
                    lineNo = 0
                    ' Both flags were reset just above, so this block runs once for every enabled
                    ' delta.
                    If lineNo = 0 Or headerDone = 0 Then
                        headerDone = 1
                        ' For delta 2 the title shows the M1 Mean minus the M2 Mean of look Count,
                        ' for example 0.42 - 0.30 = 0.12. Other deltas show the Delta of Del(iDel)
                        ' on lookNo.
                        If iDel = 2 Then
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(Count).M1.Mean - _looks(Count).M2.Mean, StringTable.ReadString(181898)), 0, Buffer)
                        Else
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(lookNo).Del(iDel).Delta, StringTable.ReadString(181898)), 0, Buffer)
                        End If
                        ' In place of a replicate count, a fixed table string is shown. No seed,
                        ' binding rules or design notes are written on this path.
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, StringTable.ReadString(167297), 0, Buffer, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Buffer, 3)
                        ' Delta 2 prints the two Means of look Count and their difference. Other
                        ' deltas print the values stored in _looks(0).Del(iDel).
                        If iDel = 2 Then
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(680872), 0, ListSamples.FormatNumberValue(_looks(Count).M1.Mean, StringTable.ReadString(181898)), 0, Buffer, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814703), 0, ListSamples.FormatNumberValue(_looks(Count).M2.Mean, StringTable.ReadString(181898)), 0, Buffer, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, ListSamples.FormatNumberValue(_looks(Count).M1.Mean - _looks(Count).M2.Mean, StringTable.ReadString(181898)), 0, Buffer, 3)
                        Else
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(680872), 0, _looks(0).Del(iDel).M1, 0, Buffer, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814703), 0, _looks(0).Del(iDel).M2, 0, Buffer, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, _looks(0).Del(iDel).Delta, 0, Buffer, 3)
                        End If
                    End If
                    ' Only this single increment happens per delta here, so lineNo ends at 1.
                    lineNo += 1
                    ' A blank line comes before the closing text from the table, and then the
                    ' block is laid out like the tables on the simulation path.
                    AutoReportModule.AppendFormattedNumber("", 0, Buffer, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125261), 0, Buffer, 3)
                    AutoReportModule.ApplyKeepTogetherLayout(Buffer, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
                Next
            End If
        End Sub

    End Class
End Namespace
