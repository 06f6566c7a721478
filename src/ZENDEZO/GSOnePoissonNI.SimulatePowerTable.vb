' Runs a Monte Carlo pass over the looks that come after look GS of a group-sequential one-sample
' design and writes the outcome as report tables. When GS is below _lookCount, the first pass
' builds one data vector for each replicate of each enabled Del entry. Each vector keeps the
' stored values of look GS and fills the rest with draws from
' DistributionModule.SampleTruncatedExponential, and PE1tySave stores one statistic per remaining
' look. The second pass reads PE1tySave against the bound arrays of _looks(GS), chosen by
' _looks(0).GSDesign, and turns crossing counts into shares of SimulationCount, one table row per
' look. The first pass has to finish before the second, which only reads what the first stored.
' When GS is not below _lookCount, nothing is simulated and each enabled Del entry gets a short
' header and a closing message.
Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class GSOnePoissonNI

        ''' <summary>
        ''' GS picks the entry of _looks whose stored values, bounds and estimates drive the run,
        ''' and looks numbered above GS are the ones simulated. RowMax is set to 0 at the start of
        ''' every enabled Del entry and counts the rows written for it. On return it holds the count
        ''' for the last enabled entry: _lookCount in the simulating branch (for example 4 when
        ''' _lookCount is 4) and 1 in the other branch. If no Del entry is enabled, RowMax keeps
        ''' whatever value the caller passed in.
        ''' </summary>
        Private Sub SimulatePowerTable(ByVal GS As Integer, ByRef RowMax As Integer)

            ' UnEx holds a per-replicate flag, indexed 1 to SimulationCount, that marks a
            ' replicate as already counted as stopping, so later looks skip it. UnSt does the same
            ' job separately for the .BH bound in designs 2 and 3. Both arrays are allocated
            ' further down only when Index is 0.
            Dim UnEx() As Integer
            Dim UnSt() As Integer
            Dim UnExcum() As Integer
            Dim UnStcum() As Integer
            Dim NumCols As Integer
            Dim ColCntrHC As Integer
            ' PE1tySave is indexed by Del entry, then look offset after GS, then replicate, and
            ' all three indices are used from 1, so slot 0 of every dimension stays at zero. The
            ' counting pass finds the statistic for look j at offset j - GS.
            Dim PE1tySave(,,) As Double
            Dim NumReps As Integer
            Dim NumberHCs As Integer
            Dim NumberFRSs As Integer
            Dim NumberFHRs As Integer
            Dim sum1ty As Double
            Dim ObsIdx As Integer
            Dim DelIdx As Integer
            Dim SampleSize As Integer
            Dim m As Integer
            Dim LookIdx As Integer
            Dim k As Integer
            Dim hs As String
            Dim N1tyInt As Integer
            Dim NTotal As Integer
            Dim NLook As Integer
            ' The four PCount arrays hold, for each look j, the share of all replicates counted
            ' against one bound column. They are reallocated for each Del entry, so looks up to
            ' GS, which are never counted, keep the value zero.
            Dim PCount1ty() As Double
            Dim PCounth1ty() As Double
            Dim PCountS1ty() As Double
            Dim PCountE1ty() As Double
            Dim Sig2K1ty() As Double
            Dim PEa1ty() As Double
            Dim PH1ty() As Double
            Dim PHa1ty() As Double
            Dim Sum1 As Double
            Dim NumRepsty As Integer
            Dim Combinations As Object
            Dim i As Integer
            Dim RowOut As Integer
            Dim j As Integer
            Dim LookStr As String
            Dim RowCntr As Integer
            Dim DelNum As Integer
            Dim HeaderRow As Integer

            ' Simulation pass. It only runs when at least one look remains after GS, because the
            ' look offsets below run from 1 to _lookCount - GS and would make an empty range
            ' otherwise.
            If GS < _lookCount Then

                ' NTotal is the N1 value of the last look rounded to a whole number and sets the
                ' length of every replicate vector. N1tyInt, the integer form of _looks(GS).M1.N,
                ' is how many leading entries of each vector come from stored values rather than
                ' draws.
                NTotal = SpecialFunctions.RoundToInteger(_looks(GS).N1(_lookCount))
                N1tyInt = CInt(_looks(GS).M1.N)
                ' Sig2K1ty copies _looks(GS).X1 at positions 1 to N1tyInt once, so every replicate
                ' can start from the same fixed prefix without reading X1 again. Position 0 is
                ' left at zero.
                Sig2K1ty = New Double(N1tyInt) {}
                PH1ty = New Double(NumCols) {}

                For ObsIdx = 1 To N1tyInt
                    Sig2K1ty(ObsIdx) = _looks(GS).X1(ObsIdx)
                Next ObsIdx

                ' Array bounds in Visual Basic are upper bounds, so the array has (NumDels+1) x
                ' (_lookCount-GS+1) x (SimulationCount+1) slots. Example: NumDels 2, _lookCount 4,
                ' GS 1 and SimulationCount 10000 give 3 x 4 x 10001 doubles, and only offsets 1 to
                ' 3 of the middle dimension are filled.
                PE1tySave = New Double(_looks(0).NumDels, _lookCount - GS, SimulationCount) {}

                For DelIdx = 1 To _looks(0).NumDels
                    'if this deletion isn't turned on, then go to next one
                    If DelIdx = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
                    ' Index 1 is gated by DelDesignFlag and index 2 by DelDataFlag, so a flag
                    ' value of 0 skips that entry. Any index above 2 is never skipped. The
                    ' counting pass below uses the same gates, so the slices it reads are exactly
                    ' the ones filled here.
                    If DelIdx = 2 And _looks(0).DelDataFlag = 0 Then Continue For
                    ' One iteration per replicate. The work for every replicate starts from a
                    ' newly allocated vector, so draws from one replicate never carry into the
                    ' next.
                    For k = 1 To SimulationCount

                        ' Progress goes to the notes box every 1000 replicates. For example,
                        ' SimulationCount = 5000 posts five lines per enabled scenario.
                        If k Mod 1000 = 0 Then
                            With _panelForm
                                ' The progress line is three string-table pieces placed around the
                                ' current replicate number and the total, appended through
                                ' StyleMapper to the notes box of _panelForm.
                                StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1124510) & k.ToString() & StringTable.ReadString(49839) & SimulationCount.ToString() & StringTable.ReadString(37224))
                            End With
                        End If

                        ' The vector is sized NTotal+1 and used from index 1, so it holds values
                        ' up to the last look's rounded N1. PHa1ty is allocated here on every
                        ' replicate but not read by this method.
                        PEa1ty = New Double(NTotal) {}
                        PHa1ty = New Double(ColCntrHC) {}

                        ' The first N1tyInt entries are the same in every replicate, and only the
                        ' tail differs. If N1tyInt already equals NTotal, the tail loop below does
                        ' not run and every replicate produces identical statistics, so every
                        ' crossing share comes out as either 0 or 1.
                        For m = 1 To N1tyInt
                            PEa1ty(m) = Sig2K1ty(m)
                        Next m

                        ' The tail is filled with draws. For Del entry 2 at a GS above 0, the draw
                        ' parameter is _looks(GS).M1.Mean. For entry 2 at GS 0, and for every
                        ' other entry, it is the planned _looks(0).Del(DelIdx).M1. Example: with
                        ' NTotal 200 and N1tyInt 48, entries 49 to 200 are drawn, which is 152
                        ' draws per replicate.
                        For m = N1tyInt + 1 To NTotal
                            If DelIdx = 2 Then
                                If GS > 0 Then
                                    PEa1ty(m) = DistributionModule.SampleTruncatedExponential(_looks(GS).M1.Mean)
                                Else
                                    PEa1ty(m) = DistributionModule.SampleTruncatedExponential(_looks(0).Del(DelIdx).M1)
                                End If
                            Else
                                PEa1ty(m) = DistributionModule.SampleTruncatedExponential(_looks(0).Del(DelIdx).M1)
                            End If
                        Next m

                        ' For each remaining look, the statistic is computed from the same
                        ' replicate vector, with only NLook, that look's rounded N1, changing
                        ' between looks. Example: GS 1 and _lookCount 4 give offsets 1, 2 and 3
                        ' for looks 2, 3 and 4.
                        For LookIdx = 1 To _lookCount - GS
                            NLook = SpecialFunctions.RoundToInteger(_looks(GS).N1(GS + LookIdx))
                            ' Apart from NLook and the vector, the statistic also takes
                            ' _looks(0).Sig2K(0), the current AlternativeHypo and NIM from
                            ' _looks(0). The returned value goes through CDbl, so it has to be
                            ' convertible to Double.
                            Sum1 = CDbl(PlotFrameLayout.OneSampleEquivalenceStatistic(NLook, PEa1ty, _looks(0).Sig2K(0), _looks(0).AlternativeHypo, _looks(0).NIM))
                            ' The value is stored under the offset LookIdx, not the absolute look
                            ' number. Any change to this indexing must be matched by the j - GS
                            ' reads in the counting pass.
                            PE1tySave(DelIdx, LookIdx, k) = Sum1
                        Next LookIdx
                    Next k
                Next DelIdx
            End If

            ' Counting and reporting pass. It reads PE1tySave, which only the pass above
            ' allocates, so the two GS conditions have to stay the same; otherwise this block
            ' would index an array that was never created.
            If GS < _lookCount Then

                ' Sets slot 0 of _looks(GS).BE.LoSpentCum to zero before any table is written. The
                ' change is made on the shared look object, so it stays after this method returns.
                _looks(GS).BE.LoSpentCum(0) = 0
                Combinations = SpecialFunctions.CountCombinations(GS, _lookCount - 1)
                NumRepsty = 0

                ' One table for each enabled Del entry, gated exactly like the simulation pass so
                ' the PE1tySave slice read here has been filled.
                For i = 1 To _looks(0).NumDels
                    'if this deletion isn't turned on, then go to next one
                    If i = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
                    If i = 2 And _looks(0).DelDataFlag = 0 Then Continue For
                    ' Setting RowOut and RowMax to zero here is what makes the header block below
                    ' print again at the top of each Del entry's table.
                    RowOut = 0
                    RowMax = 0

                    ' The stop-flag arrays are allocated only when Index is 0 and are new for
                    ' every Del entry, so a replicate stopped under entry 1 starts unflagged under
                    ' entry 2. When Index is 1 the rows count each look on its own and never read
                    ' these flags.
                    If Index = 0 Then
                        UnEx = New Integer(SimulationCount) {}
                        UnSt = New Integer(SimulationCount) {}
                        UnExcum = New Integer(SimulationCount) {}
                        UnStcum = New Integer(SimulationCount) {}
                    End If

                    ' New proportion arrays for each Del entry, so no share from an earlier entry
                    ' can appear in this table, and looks up to GS print from slots that were
                    ' never written.
                    PCount1ty = New Double(_lookCount) {}
                    PCounth1ty = New Double(_lookCount) {}
                    PCountS1ty = New Double(_lookCount) {}
                    PCountE1ty = New Double(_lookCount) {}

                    sum1ty = 0

                    ' One row per look from 1 to _lookCount, which includes looks already reached.
                    ' Only looks after GS get simulated counts, because only they have stored
                    ' statistics.
                    For j = 1 To _lookCount
                        ' This is true only on the first look of each Del entry. After it, RowOut
                        ' is 1 and RowMax is at least 1, so the header is written once per table.
                        If RowMax = 0 Or RowOut = 0 Then
                            RowOut = 1
                            ' The settings block opens with a title carrying
                            ' _looks(GS).Del(i).Delta, then writes the replicate count, the seed
                            ' as formatted by TextBuilder.FormatSeed, the binding rules, the
                            ' design notes, the hypothesis text and NIM.
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(GS).Del(i).Delta, StringTable.ReadString(181898)), 0, _report)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, ListSamples.FormatNumberValue(SimulationCount, 0), 0, _report, 3)
                            AutoReportModule.AppendFormattedNumber(TextBuilder.FormatSeed(RandomSeed, SeedWasGenerated, StringTable.ReadString(532631)), 0, _report, 3)
                            PlotFrameLayout.AddBindingRules(_looks(0), _report)
                            PlotFrameLayout.WriteDesignNotes(Index, _looks(0), _report)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _report, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, _report, 3)

                            ' For Del entry 2 at a GS above 0, the header shows the M1 and M2
                            ' means held in _looks(GS) and that look's Delta for entry i. In every
                            ' other case it shows the planned M1, M2 and Delta of
                            ' _looks(0).Del(i).
                            If i = 2 Then
                                If GS > 0 Then
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815455), 0, ListSamples.FormatNumberValue(_looks(GS).M1.Mean, StringTable.ReadString(181898)), 0, _report, 3)
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815460), 0, ListSamples.FormatNumberValue(_looks(GS).M2.Mean, StringTable.ReadString(181898)), 0, _report, 3)
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, ListSamples.FormatNumberValue(_looks(GS).Del(i).Delta, StringTable.ReadString(181898)), 0, _report, 3)
                                Else
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815455), 0, _looks(0).Del(i).M1, 0, _report, 3)
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815460), 0, _looks(0).Del(i).M2, 0, _report, 3)
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(i).Delta, 0, _report, 3)
                                End If
                            Else
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815455), 0, _looks(0).Del(i).M1, 0, _report, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815460), 0, _looks(0).Del(i).M2, 0, _report, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(i).Delta, 0, _report, 3)
                            End If

                            ' The column headers depend on GSDesign and must match, in count and
                            ' order, the cells that the same design case passes to AppendValues
                            ' below. Design 1 has five columns; designs 2, 3, 4 and 7 have seven;
                            ' designs 5, 6, 8 and 9 have eleven, plus an extra top header row.
                            Select Case _looks(0).GSDesign

                                Case 1
                                    AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(905604), 0, _report)
                                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _report)

                                Case 2, 3
                                    ' Design 2 writes 2 into _looks(0).AlternativeHypo in place.
                                    ' The write persists on the shared look object, so the row
                                    ' code below, later Del entries and later callers all see
                                    ' direction 2.
                                    If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                                    AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124648), 0, "", 0, StringTable.ReadString(1124685), 0, _report)
                                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _report)

                                Case 4
                                    AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, _report)
                                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _report)

                                Case 5, 6
                                    ' Designs 5 and 8 likewise fix AlternativeHypo at 2. The extra
                                    ' top header row then orders its two group labels by
                                    ' direction, so designs 6 and 9 with any other direction get
                                    ' the same labels in swapped order.
                                    If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                                    If _looks(0).AlternativeHypo = 2 Then
                                        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, _report)
                                    Else
                                        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, _report)
                                    End If
                                    AutoReportModule.InvokeWithArguments("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, _report)
                                    AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0,
                                                     StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0,
                                                     StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, _report)

                                Case 7
                                    AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, _report)
                                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _report)

                                Case 8, 9
                                    If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                                    If _looks(0).AlternativeHypo = 2 Then
                                        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, _report)
                                    Else
                                        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, _report)
                                    End If
                                    AutoReportModule.InvokeWithArguments("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, _report)
                                    AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0,
                                                     StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0,
                                                     StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, _report)
                            End Select
                        End If

                        ' RowMax goes up once per look, so after this loop it equals _lookCount
                        ' for the current Del entry. Example: with 4 looks the caller gets 4 back.
                        RowMax = RowMax + 1
                        If GS = _lookCount And j = _lookCount And _lookCount = _lastIndex Then
                            hs = StringTable.ReadString(195739)
                        Else
                            hs = ""
                        End If

                        ' Each row gets a new 21-slot buffer. Slots 0, 1 and 3 are shared by all
                        ' designs, and slots 4 and up are filled per design. Each design case
                        ' passes only its own slots to AppendValues.
                        _rowBuffer = New Object(20) {}
                        With _looks(GS)
                            ' Looks after GS put a prefix from the string table in front of their
                            ' formatted N1 value, and looks up to GS get no prefix. The N1 value
                            ' comes from _looks(GS) and is formatted with _n1Format.
                            If j > GS Then
                                LookStr = StringTable.ReadString(195739)
                            Else
                                LookStr = ""
                            End If
                            _rowBuffer(0) = j.ToString()
                            _rowBuffer(1) = LookStr & ListSamples.FormatNumberValue(.N1(j), _n1Format)
                            ' The statistic cell is filled only for looks up to GS, and only when
                            ' the Z of _looks(GS) is not -1.7E+308; in that case the slot stays
                            ' Nothing. For looks after GS the cell is an empty string.
                            If j <= GS Then
                                If .Z <> -1.7E+308 Then
                                    _rowBuffer(3) = ListSamples.FormatNumberValue(_looks(j).Z, YAxisLabel)
                                End If
                            Else
                                _rowBuffer(3) = ""
                            End If
                        End With

                        ' Row bodies for each design. In every case j > GS selects the looks that
                        ' have stored statistics, found at offset j - GS; with GS 1, look 3 reads
                        ' offset 2. Index 1 counts each look independently of the others. Any
                        ' other Index counts a replicate only at the first look where it crosses,
                        ' then flags it in UnEx.
                        Select Case _looks(0).GSDesign

                            Case 1
                                With _looks(GS)
                                    ' Direction 2 uses the upper .BE bound and counts values above
                                    ' it. Any other direction uses the lower .BE bound and counts
                                    ' values below it. The bound passes through TenToMissing
                                    ' before it is formatted for display, but the comparisons use
                                    ' the raw value.
                                    If _looks(0).AlternativeHypo = 2 Then
                                        _rowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(j)), UnitLabel)
                                        If j > GS Then
                                            NumReps = 0
                                            ' Index 1: every replicate beyond the bound at this
                                            ' look is counted, even if it already crossed earlier,
                                            ' so each row is a stand-alone crossing rate. Example:
                                            ' out of 10000 replicates, 120 above the bound at look
                                            ' 2 and 130 at look 3 give 0.012 and 0.013, and the
                                            ' same replicates may appear in both.
                                            If Index = 1 Then
                                                For SampleSize = 1 To SimulationCount
                                                    If PE1tySave(i, j - GS, SampleSize) > .BE.HiBndZ(j) Then NumReps = NumReps + 1
                                                Next SampleSize
                                            Else
                                                ' A replicate is counted only while its UnEx flag is
                                                ' 0 and is flagged once counted, so the shares over
                                                ' looks add up to the share that ever crossed.
                                                ' Example: 120 first crossings at look 2 and 80 new
                                                ' ones at look 3 give 0.012 and 0.008, which sum to
                                                ' 0.02.
                                                For SampleSize = 1 To SimulationCount
                                                    If UnEx(SampleSize) = 0 Then
                                                        If PE1tySave(i, j - GS, SampleSize) > .BE.HiBndZ(j) Then
                                                            NumReps = NumReps + 1
                                                            UnEx(SampleSize) = 1
                                                        End If
                                                    End If
                                                Next SampleSize
                                            End If
                                            ' The count is divided by the full SimulationCount, not by
                                            ' the replicates still running, so every proportion is
                                            ' a share of all replicates. Example: 150 crossings
                                            ' out of 10000 gives 0.015.
                                            PCount1ty(j) = CDbl(NumReps) / CDbl(SimulationCount)
                                        End If
                                    Else
                                        ' Mirror of the branch above for the other direction,
                                        ' using the lower .BE bound with a less-than test under
                                        ' the same Index rules.
                                        _rowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(j)), UnitLabel)
                                        If j > GS Then
                                            NumReps = 0
                                            If Index = 1 Then
                                                For SampleSize = 1 To SimulationCount
                                                    If PE1tySave(i, j - GS, SampleSize) < .BE.LoBndZ(j) Then NumReps = NumReps + 1
                                                Next SampleSize
                                            Else
                                                For SampleSize = 1 To SimulationCount
                                                    If UnEx(SampleSize) = 0 Then
                                                        If PE1tySave(i, j - GS, SampleSize) < .BE.LoBndZ(j) Then
                                                            NumReps = NumReps + 1
                                                            UnEx(SampleSize) = 1
                                                        End If
                                                    End If
                                                Next SampleSize
                                            End If
                                            PCount1ty(j) = CDbl(NumReps) / CDbl(SimulationCount)
                                        End If
                                    End If
                                    ' Looks up to GS pass their unfilled zero share, and
                                    ' FormatStageValue gets j and GS along with it, together with
                                    ' _propsActFormat.
                                    _rowBuffer(5) = FormatStageValue(j, GS, PCount1ty(j), _propsActFormat)
                                    ' Design 1 writes five cells in this order: look number, N1,
                                    ' statistic, bound and share.
                                    AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _report, "", 0)
                                End With

                            Case 2, 3
                                With _looks(GS)
                                    If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                                    ' Direction 2 pairs the upper .BE bound with the lower .BH
                                    ' bound in slots 4 and 6, and the shares go to slots 5 and 7.
                                    ' A replicate inside both bounds adds to neither count.
                                    If _looks(0).AlternativeHypo = 2 Then
                                        _rowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(j)), UnitLabel)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(j)), UnitLabel)
                                        If j > GS Then
                                            NumReps = 0
                                            NumberHCs = 0
                                            ' With Index 1, the ElseIf makes the two counts
                                            ' exclusive within one look: a value counted above the
                                            ' .BE bound is not tested against the .BH bound at
                                            ' that look.
                                            If Index = 1 Then
                                                For SampleSize = 1 To SimulationCount
                                                    If PE1tySave(i, j - GS, SampleSize) > .BE.HiBndZ(j) Then
                                                        NumReps = NumReps + 1
                                                    ElseIf PE1tySave(i, j - GS, SampleSize) < .BH.LoBndZ(j) Then
                                                        NumberHCs = NumberHCs + 1
                                                    End If
                                                Next SampleSize
                                            Else
                                                ' Here each bound has its own flag, UnEx for .BE and
                                                ' UnSt for .BH, so a replicate stopped by one bound
                                                ' can still be counted once for the other at a later
                                                ' look. Example: above .BE at look 2 and below .BH
                                                ' at look 4 adds to NumReps at look 2 and to
                                                ' NumberHCs at look 4.
                                                For SampleSize = 1 To SimulationCount
                                                    If UnEx(SampleSize) = 0 Then
                                                        If PE1tySave(i, j - GS, SampleSize) > .BE.HiBndZ(j) Then
                                                            NumReps = NumReps + 1
                                                            UnEx(SampleSize) = 1
                                                        End If
                                                    End If
                                                    If UnSt(SampleSize) = 0 Then
                                                        If PE1tySave(i, j - GS, SampleSize) < .BH.LoBndZ(j) Then
                                                            NumberHCs = NumberHCs + 1
                                                            UnSt(SampleSize) = 1
                                                        End If
                                                    End If
                                                Next SampleSize
                                            End If
                                            PCount1ty(j) = CDbl(NumReps) / CDbl(SimulationCount)
                                            PCounth1ty(j) = CDbl(NumberHCs) / CDbl(SimulationCount)
                                        End If
                                        _rowBuffer(5) = FormatStageValue(j, GS, PCount1ty(j), _propsActFormat)
                                        _rowBuffer(7) = FormatStageValue(j, GS, PCounth1ty(j), _propsActFormat)
                                    Else
                                        ' Other direction: the lower .BE bound is tested with
                                        ' less-than and the upper .BH bound with greater-than. The
                                        ' Index and flag rules are unchanged.
                                        _rowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(j)), UnitLabel)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(j)), UnitLabel)
                                        If j > GS Then
                                            NumReps = 0
                                            NumberHCs = 0
                                            If Index = 1 Then
                                                For SampleSize = 1 To SimulationCount
                                                    If PE1tySave(i, j - GS, SampleSize) < .BE.LoBndZ(j) Then
                                                        NumReps = NumReps + 1
                                                    ElseIf PE1tySave(i, j - GS, SampleSize) > .BH.HiBndZ(j) Then
                                                        NumberHCs = NumberHCs + 1
                                                    End If
                                                Next SampleSize
                                            Else
                                                For SampleSize = 1 To SimulationCount
                                                    If UnEx(SampleSize) = 0 Then
                                                        If PE1tySave(i, j - GS, SampleSize) < .BE.LoBndZ(j) Then
                                                            NumReps = NumReps + 1
                                                            UnEx(SampleSize) = 1
                                                        End If
                                                    End If
                                                    If UnSt(SampleSize) = 0 Then
                                                        If PE1tySave(i, j - GS, SampleSize) > .BH.HiBndZ(j) Then
                                                            NumberHCs = NumberHCs + 1
                                                            UnSt(SampleSize) = 1
                                                        End If
                                                    End If
                                                Next SampleSize
                                            End If
                                            PCount1ty(j) = CDbl(NumReps) / CDbl(SimulationCount)
                                            PCounth1ty(j) = CDbl(NumberHCs) / CDbl(SimulationCount)
                                        End If
                                        _rowBuffer(5) = FormatStageValue(j, GS, PCount1ty(j), _propsActFormat)
                                        _rowBuffer(7) = FormatStageValue(j, GS, PCounth1ty(j), _propsActFormat)
                                    End If
                                    ' Seven cells: look number, N1, statistic, then the .BE bound
                                    ' and its share, then the .BH bound and its share.
                                    AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6), 0, _rowBuffer(7), 0, _report, "", 0)
                                End With

                            Case 4
                                With _looks(GS)
                                    ' Design 4 pairs .BE with .BFE. For direction 2 these are the
                                    ' upper .BE bound and the lower .BFE bound, written to slots 4
                                    ' and 6.
                                    If _looks(0).AlternativeHypo = 2 Then
                                        _rowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(j)), UnitLabel)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(j)), UnitLabel)
                                        If j > GS Then
                                            NumReps = 0
                                            NumberFRSs = 0
                                            ' With Index 1, the ElseIf again keeps the two counts
                                            ' exclusive within a look, and .BE is tested first.
                                            If Index = 1 Then
                                                For SampleSize = 1 To SimulationCount
                                                    If PE1tySave(i, j - GS, SampleSize) > .BE.HiBndZ(j) Then
                                                        NumReps = NumReps + 1
                                                    ElseIf PE1tySave(i, j - GS, SampleSize) < .BFE.LoBndZ(j) Then
                                                        NumberFRSs = NumberFRSs + 1
                                                    End If
                                                Next SampleSize
                                            Else
                                                For SampleSize = 1 To SimulationCount
                                                    If UnEx(SampleSize) = 0 Then
                                                        If PE1tySave(i, j - GS, SampleSize) > .BE.HiBndZ(j) Then
                                                            NumReps = NumReps + 1
                                                            UnEx(SampleSize) = 1
                                                        End If
                                                    End If
                                                    ' Both bounds share UnEx here, and .BE is tested
                                                    ' first, so a replicate counted against .BE at this
                                                    ' look is not counted against .BFE when BFE.Binding
                                                    ' is 0. With Binding 0, a .BFE crossing counts and
                                                    ' stops the replicate. With any other Binding value,
                                                    ' every replicate beyond .BFE is counted without
                                                    ' setting a flag, even one already stopped. Example:
                                                    ' below .BFE at look 2 and above .BE at look 3 adds
                                                    ' to NumReps at look 3 only when Binding is not 0.
                                                    If _looks(0).BFE.Binding = 0 Then
                                                        If UnEx(SampleSize) = 0 Then
                                                            If PE1tySave(i, j - GS, SampleSize) < .BFE.LoBndZ(j) Then
                                                                NumberFRSs = NumberFRSs + 1
                                                                UnEx(SampleSize) = 1
                                                            End If
                                                        End If
                                                    ElseIf PE1tySave(i, j - GS, SampleSize) < .BFE.LoBndZ(j) Then
                                                        NumberFRSs = NumberFRSs + 1
                                                    End If
                                                Next SampleSize
                                            End If
                                            PCount1ty(j) = CDbl(NumReps) / CDbl(SimulationCount)
                                            PCountS1ty(j) = CDbl(NumberFRSs) / CDbl(SimulationCount)
                                        End If
                                        _rowBuffer(5) = FormatStageValue(j, GS, PCount1ty(j), _propsActFormat)
                                        _rowBuffer(7) = FormatStageValue(j, GS, PCountS1ty(j), _propsActFormat)
                                    Else
                                        ' Other direction: the lower .BE bound and the upper .BFE
                                        ' bound, with the comparisons reversed. The Binding rule
                                        ' works the same way.
                                        _rowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(j)), UnitLabel)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(j)), UnitLabel)
                                        If j > GS Then
                                            NumReps = 0
                                            NumberFRSs = 0
                                            If Index = 1 Then
                                                For SampleSize = 1 To SimulationCount
                                                    If PE1tySave(i, j - GS, SampleSize) < .BE.LoBndZ(j) Then
                                                        NumReps = NumReps + 1
                                                    ElseIf PE1tySave(i, j - GS, SampleSize) > .BFE.HiBndZ(j) Then
                                                        NumberFRSs = NumberFRSs + 1
                                                    End If
                                                Next SampleSize
                                            Else
                                                For SampleSize = 1 To SimulationCount
                                                    If UnEx(SampleSize) = 0 Then
                                                        If PE1tySave(i, j - GS, SampleSize) < .BE.LoBndZ(j) Then
                                                            NumReps = NumReps + 1
                                                            UnEx(SampleSize) = 1
                                                        End If
                                                    End If
                                                    If _looks(0).BFE.Binding = 0 Then
                                                        If UnEx(SampleSize) = 0 Then
                                                            If PE1tySave(i, j - GS, SampleSize) > .BFE.HiBndZ(j) Then
                                                                NumberFRSs = NumberFRSs + 1
                                                                UnEx(SampleSize) = 1
                                                            End If
                                                        End If
                                                    ElseIf PE1tySave(i, j - GS, SampleSize) > .BFE.HiBndZ(j) Then
                                                        NumberFRSs = NumberFRSs + 1
                                                    End If
                                                Next SampleSize
                                            End If
                                            PCount1ty(j) = CDbl(NumReps) / CDbl(SimulationCount)
                                            PCountS1ty(j) = CDbl(NumberFRSs) / CDbl(SimulationCount)
                                        End If
                                        _rowBuffer(5) = FormatStageValue(j, GS, PCount1ty(j), _propsActFormat)
                                        _rowBuffer(7) = FormatStageValue(j, GS, PCountS1ty(j), _propsActFormat)
                                    End If
                                    ' Seven cells again, with the .BFE bound and its share in
                                    ' slots 6 and 7.
                                    AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6), 0, _rowBuffer(7), 0, _report, "", 0)
                                End With

                            Case 5, 6
                                With _looks(GS)
                                    If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                                    ' Four bounds per look in this design: .BE and .BFE in slots 4
                                    ' and 6, and .BH and .BFH in slots 8 and 10. Each share sits
                                    ' in the next odd slot.
                                    If _looks(0).AlternativeHypo = 2 Then
                                        _rowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(j)), UnitLabel)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(j)), UnitLabel)
                                        _rowBuffer(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(j)), UnitLabel)
                                        _rowBuffer(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(j)), UnitLabel)
                                        If j > GS Then
                                            NumReps = 0
                                            NumberFRSs = 0
                                            NumberHCs = 0
                                            NumberFHRs = 0
                                            ' With Index 1, the four counts form two independent
                                            ' exclusive pairs, NumReps with NumberFRSs and
                                            ' NumberHCs with NumberFHRs. One replicate can add to
                                            ' one count of each pair at the same look.
                                            If Index = 1 Then
                                                For SampleSize = 1 To SimulationCount
                                                    If PE1tySave(i, j - GS, SampleSize) > .BE.HiBndZ(j) Then
                                                        NumReps = NumReps + 1
                                                    ElseIf PE1tySave(i, j - GS, SampleSize) < .BFE.LoBndZ(j) Then
                                                        NumberFRSs = NumberFRSs + 1
                                                    End If
                                                    If PE1tySave(i, j - GS, SampleSize) < .BH.LoBndZ(j) Then
                                                        NumberHCs = NumberHCs + 1
                                                    ElseIf PE1tySave(i, j - GS, SampleSize) > .BFH.HiBndZ(j) Then
                                                        NumberFHRs = NumberFHRs + 1
                                                    End If
                                                Next SampleSize
                                            Else
                                                ' The checks run in a fixed order on the one UnEx
                                                ' flag: .BE first, then .BH, then the .BFE/.BFH
                                                ' pair. A replicate flagged by an earlier check at
                                                ' this look is skipped by the later ones. Reordering
                                                ' the blocks would change which count a replicate
                                                ' lands in when it is beyond several bounds.
                                                For SampleSize = 1 To SimulationCount
                                                    If UnEx(SampleSize) = 0 Then
                                                        If PE1tySave(i, j - GS, SampleSize) > .BE.HiBndZ(j) Then
                                                            NumReps = NumReps + 1
                                                            UnEx(SampleSize) = 1
                                                        End If
                                                    End If
                                                    If UnEx(SampleSize) = 0 Then
                                                        If PE1tySave(i, j - GS, SampleSize) < .BH.LoBndZ(j) Then
                                                            NumberHCs = NumberHCs + 1
                                                            UnEx(SampleSize) = 1
                                                        End If
                                                    End If
                                                    If UnEx(SampleSize) = 0 Then
                                                        ' Both Binding values 0: only a replicate beyond
                                                        ' .BFE and .BFH at the same time is counted. It adds
                                                        ' one to NumberFRSs and one to NumberFHRs and then
                                                        ' stops. Example: a value below the .BFE bound but
                                                        ' not above the .BFH bound adds to neither count.
                                                        If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                            If PE1tySave(i, j - GS, SampleSize) < .BFE.LoBndZ(j) And PE1tySave(i, j - GS, SampleSize) > .BFH.HiBndZ(j) Then
                                                                NumberFRSs = NumberFRSs + 1
                                                                NumberFHRs = NumberFHRs + 1
                                                                UnEx(SampleSize) = 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                            If PE1tySave(i, j - GS, SampleSize) < .BFE.LoBndZ(j) And PE1tySave(i, j - GS, SampleSize) > .BFH.HiBndZ(j) Then
                                                                NumberFRSs = NumberFRSs + 1
                                                                UnEx(SampleSize) = 1
                                                            End If
                                                            If PE1tySave(i, j - GS, SampleSize) > .BFH.HiBndZ(j) Then NumberFHRs = NumberFHRs + 1
                                                        ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                            If PE1tySave(i, j - GS, SampleSize) < .BFE.LoBndZ(j) Then NumberFRSs = NumberFRSs + 1
                                                            If PE1tySave(i, j - GS, SampleSize) < .BFE.LoBndZ(j) And PE1tySave(i, j - GS, SampleSize) > .BFH.HiBndZ(j) Then
                                                                NumberFHRs = NumberFHRs + 1
                                                                UnEx(SampleSize) = 1
                                                            End If
                                                        Else
                                                            If PE1tySave(i, j - GS, SampleSize) < .BFE.LoBndZ(j) Then NumberFRSs = NumberFRSs + 1
                                                            If PE1tySave(i, j - GS, SampleSize) > .BFH.HiBndZ(j) Then NumberFHRs = NumberFHRs + 1
                                                        End If
                                                    End If
                                                Next SampleSize
                                            End If
                                            ' All four shares divide by SimulationCount. Example:
                                            ' 10000 replicates with 40 joint crossings under both
                                            ' Binding values 0 give 0.004 in both the .BFE and
                                            ' .BFH share columns.
                                            PCount1ty(j) = CDbl(NumReps) / CDbl(SimulationCount)
                                            PCountS1ty(j) = CDbl(NumberFRSs) / CDbl(SimulationCount)
                                            PCounth1ty(j) = CDbl(NumberHCs) / CDbl(SimulationCount)
                                            PCountE1ty(j) = CDbl(NumberFHRs) / CDbl(SimulationCount)
                                        End If
                                        _rowBuffer(5) = FormatStageValue(j, GS, PCount1ty(j), _propsActFormat)
                                        _rowBuffer(7) = FormatStageValue(j, GS, PCountS1ty(j), _propsActFormat)
                                        _rowBuffer(9) = FormatStageValue(j, GS, PCounth1ty(j), _propsActFormat)
                                        _rowBuffer(11) = FormatStageValue(j, GS, PCountE1ty(j), _propsActFormat)
                                    Else
                                        ' Other direction: the .BE and .BFH bounds use their lower
                                        ' values with less-than, and the .BFE and .BH bounds use
                                        ' their upper values with greater-than. The Index, order
                                        ' and Binding rules are the same as in the branch above.
                                        _rowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(j)), UnitLabel)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(j)), UnitLabel)
                                        _rowBuffer(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(j)), UnitLabel)
                                        _rowBuffer(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(j)), UnitLabel)
                                        If j > GS Then
                                            NumReps = 0
                                            NumberFRSs = 0
                                            NumberHCs = 0
                                            NumberFHRs = 0
                                            If Index = 1 Then
                                                For SampleSize = 1 To SimulationCount
                                                    ' The Index 1 pairs mirror the upper-direction
                                                    ' branch, with only the comparison directions
                                                    ' swapped.
                                                    If PE1tySave(i, j - GS, SampleSize) < .BE.LoBndZ(j) Then
                                                        NumReps = NumReps + 1
                                                    ElseIf PE1tySave(i, j - GS, SampleSize) > .BFE.HiBndZ(j) Then
                                                        NumberFRSs = NumberFRSs + 1
                                                    End If
                                                    If PE1tySave(i, j - GS, SampleSize) > .BH.HiBndZ(j) Then
                                                        NumberHCs = NumberHCs + 1
                                                    ElseIf PE1tySave(i, j - GS, SampleSize) < .BFH.LoBndZ(j) Then
                                                        NumberFHRs = NumberFHRs + 1
                                                    End If
                                                Next SampleSize
                                            Else
                                                For SampleSize = 1 To SimulationCount
                                                    If UnEx(SampleSize) = 0 Then
                                                        If PE1tySave(i, j - GS, SampleSize) < .BE.LoBndZ(j) Then
                                                            NumReps = NumReps + 1
                                                            UnEx(SampleSize) = 1
                                                        End If
                                                    End If
                                                    If UnEx(SampleSize) = 0 Then
                                                        If PE1tySave(i, j - GS, SampleSize) > .BH.HiBndZ(j) Then
                                                            NumberHCs = NumberHCs + 1
                                                            UnEx(SampleSize) = 1
                                                        End If
                                                    End If
                                                    If UnEx(SampleSize) = 0 Then
                                                        ' Same four Binding cases as above, where a joint
                                                        ' crossing now means above the .BFE bound and below
                                                        ' the .BFH bound.
                                                        If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                            If PE1tySave(i, j - GS, SampleSize) > .BFE.HiBndZ(j) And PE1tySave(i, j - GS, SampleSize) < .BFH.LoBndZ(j) Then
                                                                NumberFRSs = NumberFRSs + 1
                                                                NumberFHRs = NumberFHRs + 1
                                                                UnEx(SampleSize) = 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                            If PE1tySave(i, j - GS, SampleSize) > .BFE.HiBndZ(j) And PE1tySave(i, j - GS, SampleSize) < .BFH.LoBndZ(j) Then
                                                                NumberFRSs = NumberFRSs + 1
                                                                UnEx(SampleSize) = 1
                                                            End If
                                                            If PE1tySave(i, j - GS, SampleSize) < .BFH.LoBndZ(j) Then NumberFHRs = NumberFHRs + 1
                                                        ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                            If PE1tySave(i, j - GS, SampleSize) > .BFE.HiBndZ(j) Then NumberFRSs = NumberFRSs + 1
                                                            If PE1tySave(i, j - GS, SampleSize) > .BFE.HiBndZ(j) And PE1tySave(i, j - GS, SampleSize) < .BFH.LoBndZ(j) Then
                                                                NumberFHRs = NumberFHRs + 1
                                                                UnEx(SampleSize) = 1
                                                            End If
                                                        Else
                                                            If PE1tySave(i, j - GS, SampleSize) > .BFE.HiBndZ(j) Then NumberFRSs = NumberFRSs + 1
                                                            If PE1tySave(i, j - GS, SampleSize) < .BFH.LoBndZ(j) Then NumberFHRs = NumberFHRs + 1
                                                        End If
                                                    End If
                                                Next SampleSize
                                            End If
                                            PCount1ty(j) = CDbl(NumReps) / CDbl(SimulationCount)
                                            PCountS1ty(j) = CDbl(NumberFRSs) / CDbl(SimulationCount)
                                            PCounth1ty(j) = CDbl(NumberHCs) / CDbl(SimulationCount)
                                            PCountE1ty(j) = CDbl(NumberFHRs) / CDbl(SimulationCount)
                                        End If
                                        _rowBuffer(5) = FormatStageValue(j, GS, PCount1ty(j), _propsActFormat)
                                        _rowBuffer(7) = FormatStageValue(j, GS, PCountS1ty(j), _propsActFormat)
                                        _rowBuffer(9) = FormatStageValue(j, GS, PCounth1ty(j), _propsActFormat)
                                        _rowBuffer(11) = FormatStageValue(j, GS, PCountE1ty(j), _propsActFormat)
                                    End If
                                    ' Eleven cells: look number, N1, statistic, then four
                                    ' bound-and-share pairs in slot order 4 to 11, matching the
                                    ' eleven column headers.
                                    AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6), 0, _rowBuffer(7), 0,
                                                                  _rowBuffer(8), 0, _rowBuffer(9), 0, _rowBuffer(10), 0, _rowBuffer(11), 0, _report, "", 0)
                                End With

                            ' Design 7 counts and writes its rows the same way as design 4, with
                            ' the same header layout. Unlike designs 2, 5 and 8, it does not
                            ' overwrite AlternativeHypo.
                            Case 7
                                With _looks(GS)
                                    If _looks(0).AlternativeHypo = 2 Then
                                        _rowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(j)), UnitLabel)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(j)), UnitLabel)
                                        If j > GS Then
                                            NumReps = 0
                                            NumberFRSs = 0
                                            If Index = 1 Then
                                                For SampleSize = 1 To SimulationCount
                                                    If PE1tySave(i, j - GS, SampleSize) > .BE.HiBndZ(j) Then
                                                        NumReps = NumReps + 1
                                                    ElseIf PE1tySave(i, j - GS, SampleSize) < .BFE.LoBndZ(j) Then
                                                        NumberFRSs = NumberFRSs + 1
                                                    End If
                                                Next SampleSize
                                            Else
                                                For SampleSize = 1 To SimulationCount
                                                    If UnEx(SampleSize) = 0 Then
                                                        If PE1tySave(i, j - GS, SampleSize) > .BE.HiBndZ(j) Then
                                                            NumReps = NumReps + 1
                                                            UnEx(SampleSize) = 1
                                                        End If
                                                    End If
                                                    ' Same Binding rule as design 4: with Binding 0 a
                                                    ' .BFE crossing stops the replicate, and with any
                                                    ' other value it is counted at every look without a
                                                    ' flag.
                                                    If _looks(0).BFE.Binding = 0 Then
                                                        If UnEx(SampleSize) = 0 Then
                                                            If PE1tySave(i, j - GS, SampleSize) < .BFE.LoBndZ(j) Then
                                                                NumberFRSs = NumberFRSs + 1
                                                                UnEx(SampleSize) = 1
                                                            End If
                                                        End If
                                                    ElseIf PE1tySave(i, j - GS, SampleSize) < .BFE.LoBndZ(j) Then
                                                        NumberFRSs = NumberFRSs + 1
                                                    End If
                                                Next SampleSize
                                            End If
                                            PCount1ty(j) = CDbl(NumReps) / CDbl(SimulationCount)
                                            PCountS1ty(j) = CDbl(NumberFRSs) / CDbl(SimulationCount)
                                        End If
                                        _rowBuffer(5) = FormatStageValue(j, GS, PCount1ty(j), _propsActFormat)
                                        _rowBuffer(7) = FormatStageValue(j, GS, PCountS1ty(j), _propsActFormat)
                                    Else
                                        _rowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(j)), UnitLabel)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(j)), UnitLabel)
                                        If j > GS Then
                                            NumReps = 0
                                            NumberFRSs = 0
                                            If Index = 1 Then
                                                For SampleSize = 1 To SimulationCount
                                                    If PE1tySave(i, j - GS, SampleSize) < .BE.LoBndZ(j) Then
                                                        NumReps = NumReps + 1
                                                    ElseIf PE1tySave(i, j - GS, SampleSize) > .BFE.HiBndZ(j) Then
                                                        NumberFRSs = NumberFRSs + 1
                                                    End If
                                                Next SampleSize
                                            Else
                                                For SampleSize = 1 To SimulationCount
                                                    If UnEx(SampleSize) = 0 Then
                                                        If PE1tySave(i, j - GS, SampleSize) < .BE.LoBndZ(j) Then
                                                            NumReps = NumReps + 1
                                                            UnEx(SampleSize) = 1
                                                        End If
                                                    End If
                                                    If _looks(0).BFE.Binding = 0 Then
                                                        If UnEx(SampleSize) = 0 Then
                                                            If PE1tySave(i, j - GS, SampleSize) > .BFE.HiBndZ(j) Then
                                                                NumberFRSs = NumberFRSs + 1
                                                                UnEx(SampleSize) = 1
                                                            End If
                                                        End If
                                                    ElseIf PE1tySave(i, j - GS, SampleSize) > .BFE.HiBndZ(j) Then
                                                        NumberFRSs = NumberFRSs + 1
                                                    End If
                                                Next SampleSize
                                            End If
                                            PCount1ty(j) = CDbl(NumReps) / CDbl(SimulationCount)
                                            PCountS1ty(j) = CDbl(NumberFRSs) / CDbl(SimulationCount)
                                        End If
                                        _rowBuffer(5) = FormatStageValue(j, GS, PCount1ty(j), _propsActFormat)
                                        _rowBuffer(7) = FormatStageValue(j, GS, PCountS1ty(j), _propsActFormat)
                                    End If
                                    AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6), 0, _rowBuffer(7), 0, _report, "", 0)
                                End With

                            ' Designs 8 and 9 count and write exactly as designs 5 and 6, and
                            ' design 8 fixes the direction at 2 in the same way design 5 does.
                            Case 8, 9
                                With _looks(GS)
                                    If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                                    If _looks(0).AlternativeHypo = 2 Then
                                        _rowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(j)), UnitLabel)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(j)), UnitLabel)
                                        _rowBuffer(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(j)), UnitLabel)
                                        _rowBuffer(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(j)), UnitLabel)
                                        If j > GS Then
                                            NumReps = 0
                                            NumberFRSs = 0
                                            NumberHCs = 0
                                            NumberFHRs = 0
                                            If Index = 1 Then
                                                For SampleSize = 1 To SimulationCount
                                                    If PE1tySave(i, j - GS, SampleSize) > .BE.HiBndZ(j) Then
                                                        NumReps = NumReps + 1
                                                    ElseIf PE1tySave(i, j - GS, SampleSize) < .BFE.LoBndZ(j) Then
                                                        NumberFRSs = NumberFRSs + 1
                                                    End If
                                                    If PE1tySave(i, j - GS, SampleSize) < .BH.LoBndZ(j) Then
                                                        NumberHCs = NumberHCs + 1
                                                    ElseIf PE1tySave(i, j - GS, SampleSize) > .BFH.HiBndZ(j) Then
                                                        NumberFHRs = NumberFHRs + 1
                                                    End If
                                                Next SampleSize
                                            Else
                                                ' Ordered checks on the shared UnEx flag, as in
                                                ' designs 5 and 6. Example: a replicate above the
                                                ' .BE bound at look 2 is never tested against .BH,
                                                ' .BFE or .BFH at looks 2, 3 or 4.
                                                For SampleSize = 1 To SimulationCount
                                                    If UnEx(SampleSize) = 0 Then
                                                        If PE1tySave(i, j - GS, SampleSize) > .BE.HiBndZ(j) Then
                                                            NumReps = NumReps + 1
                                                            UnEx(SampleSize) = 1
                                                        End If
                                                    End If
                                                    If UnEx(SampleSize) = 0 Then
                                                        If PE1tySave(i, j - GS, SampleSize) < .BH.LoBndZ(j) Then
                                                            NumberHCs = NumberHCs + 1
                                                            UnEx(SampleSize) = 1
                                                        End If
                                                    End If
                                                    If UnEx(SampleSize) = 0 Then
                                                        ' Binding handling is the same four-way split as in
                                                        ' designs 5 and 6, so any change to one copy has to
                                                        ' be made to the other to keep the two design
                                                        ' families in step.
                                                        If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                            If PE1tySave(i, j - GS, SampleSize) < .BFE.LoBndZ(j) And PE1tySave(i, j - GS, SampleSize) > .BFH.HiBndZ(j) Then
                                                                NumberFRSs = NumberFRSs + 1
                                                                NumberFHRs = NumberFHRs + 1
                                                                UnEx(SampleSize) = 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                            If PE1tySave(i, j - GS, SampleSize) < .BFE.LoBndZ(j) And PE1tySave(i, j - GS, SampleSize) > .BFH.HiBndZ(j) Then
                                                                NumberFRSs = NumberFRSs + 1
                                                                UnEx(SampleSize) = 1
                                                            End If
                                                            If PE1tySave(i, j - GS, SampleSize) > .BFH.HiBndZ(j) Then NumberFHRs = NumberFHRs + 1
                                                        ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                            If PE1tySave(i, j - GS, SampleSize) < .BFE.LoBndZ(j) Then NumberFRSs = NumberFRSs + 1
                                                            If PE1tySave(i, j - GS, SampleSize) < .BFE.LoBndZ(j) And PE1tySave(i, j - GS, SampleSize) > .BFH.HiBndZ(j) Then
                                                                NumberFHRs = NumberFHRs + 1
                                                                UnEx(SampleSize) = 1
                                                            End If
                                                        Else
                                                            If PE1tySave(i, j - GS, SampleSize) < .BFE.LoBndZ(j) Then NumberFRSs = NumberFRSs + 1
                                                            If PE1tySave(i, j - GS, SampleSize) > .BFH.HiBndZ(j) Then NumberFHRs = NumberFHRs + 1
                                                        End If
                                                    End If
                                                Next SampleSize
                                            End If
                                            PCount1ty(j) = CDbl(NumReps) / CDbl(SimulationCount)
                                            PCountS1ty(j) = CDbl(NumberFRSs) / CDbl(SimulationCount)
                                            PCounth1ty(j) = CDbl(NumberHCs) / CDbl(SimulationCount)
                                            PCountE1ty(j) = CDbl(NumberFHRs) / CDbl(SimulationCount)
                                        End If
                                        _rowBuffer(5) = FormatStageValue(j, GS, PCount1ty(j), _propsActFormat)
                                        _rowBuffer(7) = FormatStageValue(j, GS, PCountS1ty(j), _propsActFormat)
                                        _rowBuffer(9) = FormatStageValue(j, GS, PCounth1ty(j), _propsActFormat)
                                        _rowBuffer(11) = FormatStageValue(j, GS, PCountE1ty(j), _propsActFormat)
                                    Else
                                        _rowBuffer(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(j)), UnitLabel)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(j)), UnitLabel)
                                        _rowBuffer(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(j)), UnitLabel)
                                        _rowBuffer(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(j)), UnitLabel)
                                        If j > GS Then
                                            NumReps = 0
                                            NumberFRSs = 0
                                            NumberHCs = 0
                                            NumberFHRs = 0
                                            If Index = 1 Then
                                                For SampleSize = 1 To SimulationCount
                                                    If PE1tySave(i, j - GS, SampleSize) < .BE.LoBndZ(j) Then
                                                        NumReps = NumReps + 1
                                                    ElseIf PE1tySave(i, j - GS, SampleSize) > .BFE.HiBndZ(j) Then
                                                        NumberFRSs = NumberFRSs + 1
                                                    End If
                                                    If PE1tySave(i, j - GS, SampleSize) > .BH.HiBndZ(j) Then
                                                        NumberHCs = NumberHCs + 1
                                                    ElseIf PE1tySave(i, j - GS, SampleSize) < .BFH.LoBndZ(j) Then
                                                        NumberFHRs = NumberFHRs + 1
                                                    End If
                                                Next SampleSize
                                            Else
                                                ' Other direction, with the same order: the lower
                                                ' .BE bound first, then the upper .BH bound, then
                                                ' the .BFE/.BFH pair under the Binding rules.
                                                For SampleSize = 1 To SimulationCount
                                                    If UnEx(SampleSize) = 0 Then
                                                        If PE1tySave(i, j - GS, SampleSize) < .BE.LoBndZ(j) Then
                                                            NumReps = NumReps + 1
                                                            UnEx(SampleSize) = 1
                                                        End If
                                                    End If
                                                    If UnEx(SampleSize) = 0 Then
                                                        If PE1tySave(i, j - GS, SampleSize) > .BH.HiBndZ(j) Then
                                                            NumberHCs = NumberHCs + 1
                                                            UnEx(SampleSize) = 1
                                                        End If
                                                    End If
                                                    If UnEx(SampleSize) = 0 Then
                                                        If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                            If PE1tySave(i, j - GS, SampleSize) > .BFE.HiBndZ(j) And PE1tySave(i, j - GS, SampleSize) < .BFH.LoBndZ(j) Then
                                                                NumberFRSs = NumberFRSs + 1
                                                                NumberFHRs = NumberFHRs + 1
                                                                UnEx(SampleSize) = 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                            If PE1tySave(i, j - GS, SampleSize) > .BFE.HiBndZ(j) And PE1tySave(i, j - GS, SampleSize) < .BFH.LoBndZ(j) Then
                                                                NumberFRSs = NumberFRSs + 1
                                                                UnEx(SampleSize) = 1
                                                            End If
                                                            If PE1tySave(i, j - GS, SampleSize) < .BFH.LoBndZ(j) Then NumberFHRs = NumberFHRs + 1
                                                        ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                            If PE1tySave(i, j - GS, SampleSize) > .BFE.HiBndZ(j) Then NumberFRSs = NumberFRSs + 1
                                                            If PE1tySave(i, j - GS, SampleSize) > .BFE.HiBndZ(j) And PE1tySave(i, j - GS, SampleSize) < .BFH.LoBndZ(j) Then
                                                                NumberFHRs = NumberFHRs + 1
                                                                UnEx(SampleSize) = 1
                                                            End If
                                                        Else
                                                            If PE1tySave(i, j - GS, SampleSize) > .BFE.HiBndZ(j) Then NumberFRSs = NumberFRSs + 1
                                                            If PE1tySave(i, j - GS, SampleSize) < .BFH.LoBndZ(j) Then NumberFHRs = NumberFHRs + 1
                                                        End If
                                                    End If
                                                Next SampleSize
                                            End If
                                            PCount1ty(j) = CDbl(NumReps) / CDbl(SimulationCount)
                                            PCountS1ty(j) = CDbl(NumberFRSs) / CDbl(SimulationCount)
                                            PCounth1ty(j) = CDbl(NumberHCs) / CDbl(SimulationCount)
                                            PCountE1ty(j) = CDbl(NumberFHRs) / CDbl(SimulationCount)
                                        End If
                                        _rowBuffer(5) = FormatStageValue(j, GS, PCount1ty(j), _propsActFormat)
                                        _rowBuffer(7) = FormatStageValue(j, GS, PCountS1ty(j), _propsActFormat)
                                        _rowBuffer(9) = FormatStageValue(j, GS, PCounth1ty(j), _propsActFormat)
                                        _rowBuffer(11) = FormatStageValue(j, GS, PCountE1ty(j), _propsActFormat)
                                    End If
                                    ' Eleven cells, the same layout as designs 5 and 6.
                                    AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6), 0, _rowBuffer(7), 0,
                                                                  _rowBuffer(8), 0, _rowBuffer(9), 0, _rowBuffer(10), 0, _rowBuffer(11), 0, _report, "", 0)
                                End With

                        End Select
                    Next j

                    ' The footer string is chosen by comparing GS with _lookCount and _lastIndex,
                    ' and it is written after all rows of the current Del entry.
                    If GS < _lookCount Then
                        AutoReportModule.AddFooterText(StringTable.ReadString(1125073), 0, _report, 0)
                    ElseIf GS = _lookCount And _lookCount = _lastIndex Then
                        AutoReportModule.AddFooterText(StringTable.ReadString(1125261), 0, _report, 0)
                    End If
                    ' Called once per Del entry, after its rows and footer, with the same fixed
                    ' layout settings used at the end of the other branch.
                    AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double,
                                                             1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
                Next i

            Else

                ' Branch for GS at or beyond _lookCount: no look is left to simulate, so PE1tySave
                ' is never built. Each enabled Del entry gets only a settings header and a closing
                ' message.
                RowCntr = 0
                For DelNum = 1 To _looks(0).NumDels
                    'if this deletion isn't turned on, then go to next one
                    If DelNum = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
                    If DelNum = 2 And _looks(0).DelDataFlag = 0 Then Continue For
                    ' HeaderRow and RowMax are reset for each enabled Del entry, so the header
                    ' block below runs for every one of them and RowMax ends at 1.
                    HeaderRow = 0
                    RowMax = 0
                    If RowMax = 0 Or HeaderRow = 0 Then
                        HeaderRow = 1

                        ' Del entry 2 puts the difference of the last look's M1.Mean and M2.Mean
                        ' in its title, and the other entries use _looks(GS).Del(DelNum).Delta.
                        ' Example: means 3.5 and 2.0 put 1.5 in the title.
                        If DelNum = 2 Then
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(_lookCount).M1.Mean - _looks(_lookCount).M2.Mean, StringTable.ReadString(181898)), 0, _report)
                        Else
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(GS).Del(DelNum).Delta, StringTable.ReadString(181898)), 0, _report)
                        End If

                        ' The replicate-count line shows a fixed string-table entry in place of a
                        ' number, because no replicates are generated in this branch.
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, StringTable.ReadString(167297), 0, _report, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _report, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, _report, 3)

                        ' Entry 2 reports the last look's M1 and M2 means and their difference.
                        ' The other entries report the planned M1, M2 and Delta from _looks(0).
                        If DelNum = 2 Then
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815455), 0, ListSamples.FormatNumberValue(_looks(_lookCount).M1.Mean, StringTable.ReadString(181898)), 0, _report, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815460), 0, ListSamples.FormatNumberValue(_looks(_lookCount).M2.Mean, StringTable.ReadString(181898)), 0, _report, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, ListSamples.FormatNumberValue(_looks(_lookCount).M1.Mean - _looks(_lookCount).M2.Mean, StringTable.ReadString(181898)), 0, _report, 3)
                        Else
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815455), 0, _looks(0).Del(DelNum).M1, 0, _report, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(815460), 0, _looks(0).Del(DelNum).M2, 0, _report, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, _looks(0).Del(DelNum).Delta, 0, _report, 3)
                        End If
                    End If

                    ' RowMax counts the single message line, so this branch returns 1 for the last
                    ' enabled Del entry.
                    RowMax = RowMax + 1
                    ' A blank line separates the settings from the closing message, and both go
                    ' through AppendFormattedNumber with the same trailing argument 3 used for the
                    ' header lines.
                    AutoReportModule.AppendFormattedNumber("", 0, _report, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125261), 0, _report, 3)
                    AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double,
                                                             1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
                Next DelNum

            End If

        End Sub
    End Class
End Namespace
