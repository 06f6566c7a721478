' Runs a Monte Carlo power simulation for the looks still ahead of look D and writes one report
' table per scenario K, comparing a single sample's mean with the fixed value Mean2Design shifted
' by the margin NIM. A first pass builds each replicate from the observed values of look D plus
' normal draws, and stores in ZMat a z statistic for every remaining look. A second pass walks the
' looks in increasing order and, for the bound layout picked by GSDesign, counts the replicates
' past each bound. PowerJumpInd and Indicator1 carry which replicates have already stopped from
' one look to the next, so the row order matters. Designs 2, 5 and 8 overwrite the shared
' Looks(0).AlternativeHypo with 2. When D is not below LookCount, nothing is simulated and each
' scenario gets only a summary block.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class GSOneMeanZNI


        '	Subroutine Name: RunSimulation
        '		This is the main routine for power calculations.
        '
        Private Sub RunSimulation(ByVal D As Integer, ByRef RunCount As Integer)

            ' Per-replicate stop flag: 0 while the replicate is still running and 1 once it has
            ' been counted as stopping. It is read and written across all rows of one scenario, so
            ' a replicate counted at look 2 is skipped at look 3 and after. It is allocated only
            ' when Version is 0, and the Version 1 branches never read it.
            Dim PowerJumpInd() As Integer
            ' Second per-replicate flag, used only by GSDesign 2 and 3 outside Version 1. It lets
            ' a crossing of the BH bound be counted once per replicate, independently of
            ' PowerJumpInd.
            Dim Indicator1() As Integer
            ' Z statistics indexed as (scenario K, remaining-look slot, replicate). Slot J1 stands
            ' for look D + J1. Index 0 of every dimension stays zero because all the loops start
            ' at 1.
            Dim ZMat(,,) As Double
            ' Observed values of look D, copied from Looks(D).X1 into positions 1 to M1; element 0
            ' is allocated but not used.
            Dim XVal() As Double
            ' Data of one replicate: positions 1 to M1 repeat the observed values and positions M1
            ' + 1 to N2 hold simulated values. Every remaining look reads a prefix of this same
            ' array.
            Dim XVal2() As Double
            ' Per-look proportions, indexed by look number Row and rebuilt for each scenario.
            ' PwrLoY holds the proportion for the BE bound and PwrLoZ for the BH bound. Entries
            ' for looks up to D are never assigned and stay 0.
            Dim PwrLoY() As Double
            Dim PwrLoZ() As Double
            ' PwrLoYB holds the proportion for the BFE bound and PwrLoZB for the BFH bound; only
            ' the designs that print those columns fill them.
            Dim PwrLoYB() As Double
            Dim PwrLoZB() As Double

            ' M1 is the number of observed values at look D, N2 the rounded cumulative size
            ' planned for the final look, and J2 the rounded cumulative size of the look being
            ' evaluated.
            Dim M1 As Integer
            Dim M2 As Integer
            Dim N2 As Integer
            Dim J1 As Integer
            Dim J2 As Integer
            Dim Row As Integer

            ' Sd2 first accumulates the sum of the first J2 replicate values and then holds their
            ' mean.
            Dim Sd2 As Double
            Dim SigmaJump As Double
            Dim EffectSizeJump As Double
            ' EffectSizeJump is the replicate mean minus Looks(0).Mean2Design. EffectSizeHyphen is
            ' that difference moved by NIM, and SigmaHyphen is the standard error
            ' Sigma1(0)/sqrt(J2) that it is divided by.
            Dim EffectSizeHyphen As Double
            Dim VarEffSizeJump As Double
            Dim SigmaHyphen As Double
            Dim ExpLoZN As Double

            ' StrSample is the prefix put before the sample size of looks not yet reached; it is
            ' empty for looks already done.
            Dim StrSample As String
            Dim StartInd As Object

            Dim I As Integer
            Dim J As Integer
            Dim K As Integer
            Dim L As Integer
            Dim INP As Integer
            Dim Count2 As Integer
            Dim Count4 As Integer
            ' HeaderShown and DataHeaderShown keep a scenario's heading from being written more
            ' than once; both are reset at the start of each K.
            Dim HeaderShown As Integer
            Dim DataHeaderShown As Integer

            ' D is the number of looks already completed. The simulation runs only while at least
            ' one look remains, and the same test guards the reporting pass, whose Else branch
            ' handles the case with no look left.
            If D < LookCount Then

                ' N2 sizes the replicate arrays; for example, if Looks(D).N1(LookCount) rounds to
                ' 120, every replicate holds 120 values and the last look uses all of them.
                N2 = SpecialFunctions.RoundCount(Looks(D).N1(LookCount))

                ' M1.N is converted with CInt, which rounds a fractional value to the nearest
                ' integer with ties to even, so the count is whole before it bounds the copy
                ' loops.
                M1 = CInt(Looks(D).M1.N)

                ReDim XVal(M1)

                ' Copies the observed values once, so the replicate loop does not read Looks(D).X1
                ' again for every replicate.
                For J = 1 To M1
                    XVal(J) = Looks(D).X1(J)
                Next

                '  Initialize Z
                ReDim ZMat(Looks(0).NumDels, LookCount - D, SimulationCount)

                ' Each K is a separate scenario with its own ZMat plane and, later, its own report
                ' table. K is not limited to 2, so scenarios with K of 3 or more run without any
                ' flag check.
                For K = 1 To Looks(0).NumDels

                    ' These two skip tests are repeated in the reporting pass and in the Else
                    ' branch below, and all copies must stay identical. A scenario that is
                    ' reported but not simulated would read only the zeros that ReDim left in its
                    ' ZMat plane.
                    If K = 1 And Looks(0).DelDesignFlag = 0 Then Continue For
                    If K = 2 And Looks(0).DelDataFlag = 0 Then Continue For

                    ' SimulationCount is the replicate count. Each replicate recomputes the mean from
                    ' scratch at every remaining look, so the work grows with SimulationCount times the sum
                    ' of the remaining look sizes.
                    For INP = 1 To SimulationCount
                        ' A progress note is written every 1000 replicates, so runs with SimulationCount
                        ' below 1000 show none.
                        If INP Mod 1000 = 0 Then
                            StyleMapper.AppendLine(_panelFrm.RichTextBox_Notes, StringTable.ReadString(1124510) & INP.ToString() & StringTable.ReadString(49839) & SimulationCount.ToString() & StringTable.ReadString(37224))
                        End If

                        ' ReDim without Preserve zeroes the array on every replicate, which is why
                        ' the next loop copies the observed prefix in again.
                        ReDim XVal2(N2)

                        For J = 1 To M1
                            XVal2(J) = XVal(J)
                        Next
                        ' Only the positions not yet observed are simulated. If N2 is not above
                        ' M1, this loop runs zero times and the replicate is just the observed
                        ' data.
                        For J = M1 + 1 To N2
                            ' The mean used for simulation depends on the scenario. K = 2 after at
                            ' least one look uses the observed mean of look D. K = 2 at D = 0,
                            ' with no data yet, and every other K use the scenario mean
                            ' Looks(0).Del(K).M1.
                            If K = 2 Then
                                If D > 0 Then
                                    ' Each value is DistributionModule.SampleNormal(1) multiplied
                                    ' by Sigma1(0) and shifted by the chosen mean; the same
                                    ' Sigma1(0) later serves as the known standard deviation of
                                    ' the test.
                                    XVal2(J) = DistributionModule.SampleNormal(1) * _meanType.Sigma1(0) + Looks(D).M1.Mean
                                Else
                                    XVal2(J) = DistributionModule.SampleNormal(1) * _meanType.Sigma1(0) + Looks(0).Del(K).M1
                                End If
                            Else
                                XVal2(J) = DistributionModule.SampleNormal(1) * _meanType.Sigma1(0) + Looks(0).Del(K).M1
                            End If
                        Next

                        'Compute the test statistic at each remaining look
                        For J1 = 1 To LookCount - D
                            ' J2 is the cumulative size planned for look D + J1 in the plan stored
                            ' on Looks(D). For example, with D = 1 and LookCount = 3 the loop
                            ' visits looks 2 and 3 and stores them in slots 1 and 2.
                            J2 = SpecialFunctions.RoundCount(Looks(D).N1(D + J1))
                            M2 = SpecialFunctions.RoundCount(Looks(D).N2(D + J1))

                            Sd2 = 0

                            ' Each look averages a prefix of the same replicate array, so the z
                            ' values of one replicate at successive looks share data, as one study
                            ' observed repeatedly would.
                            For L = 1 To J2
                                Sd2 = Sd2 + XVal2(L)
                            Next L
                            Sd2 = Sd2 / J2
                            ' SigmaJump is set from the same Sigma1(0) at every look, so the
                            ' standard error changes only through J2.
                            SigmaJump = _meanType.Sigma1(0)

                            ' Worked example: a mean of 10.5, Mean2Design 10 and NIM 0.2 give
                            ' EffectSizeJump 0.5. EffectSizeHyphen is then 0.3 when
                            ' AlternativeHypo is 1 and 0.7 for any other value.
                            EffectSizeJump = Sd2 - Looks(0).Mean2Design
                            If Looks(0).AlternativeHypo = 1 Then
                                EffectSizeHyphen = EffectSizeJump - Looks(0).NIM
                            Else
                                EffectSizeHyphen = EffectSizeJump + Looks(0).NIM
                            End If

                            If J2 > 0 Then
                                ' Continuing the example with Sigma1(0) = 2 and J2 = 16, the
                                ' variance is 4 / 16 = 0.25 and SigmaHyphen is 0.5. A square
                                ' divided by a positive count is not negative, so Abs leaves it
                                ' unchanged.
                                VarEffSizeJump = SigmaJump * SigmaJump / J2
                                SigmaHyphen = System.Math.Sqrt(System.Math.Abs(VarEffSizeJump))
                            End If

                            ' With those numbers the z value is 0.3 / 0.5 = 0.6 under
                            ' AlternativeHypo 1, or 0.7 / 0.5 = 1.4 otherwise.
                            ExpLoZN = EffectSizeHyphen / SigmaHyphen

                            ' The value lands in slot J1, and the reporting pass reads look D + J1
                            ' back as ZMat(K, Row - D, INP).
                            ZMat(K, J1, INP) = ExpLoZN

                        Next J1
                    Next INP
                Next K
            End If

            ' Reporting pass: each scenario gets a heading, then one row per look with its bounds
            ' and, for looks after D, the simulated proportions.
            If D < LookCount Then

                Looks(D).BE.LoSpentCum(0) = 0.0#
                StartInd = SpecialFunctions.CountCombinations(D, LookCount - 1)

                ' Same scenario loop and skip tests as the simulation pass, so each reported K
                ' reads the ZMat plane that pass filled.
                For K = 1 To Looks(0).NumDels
                    If K = 1 And Looks(0).DelDesignFlag = 0 Then Continue For
                    If K = 2 And Looks(0).DelDataFlag = 0 Then Continue For

                    HeaderShown = 0
                    ' RunCount is ByRef. After the loop the caller sees the rows written for the
                    ' last scenario processed, which is LookCount here; if every K is skipped, it
                    ' keeps the value passed in.
                    RunCount = 0

                    ' The stop flags are reallocated, and so cleared, for each scenario, so
                    ' replicates that stopped under one K are not treated as stopped under the
                    ' next.
                    If Version = 0 Then
                        ReDim PowerJumpInd(SimulationCount)
                        ReDim Indicator1(SimulationCount)
                    End If

                    ' Rebuilt per scenario; rows at or before D are never assigned, so they reach
                    ' FormatCellValue as 0.
                    ReDim PwrLoY(LookCount)
                    ReDim PwrLoZ(LookCount)
                    ReDim PwrLoYB(LookCount)
                    ReDim PwrLoZB(LookCount)

                    ' Looks must be visited in increasing order, because the stop flags set at one
                    ' look decide which replicates the following looks may still count.
                    For Row = 1 To LookCount

                        ' Both counters are 0 only on the first row of each scenario, so the
                        ' heading is written once per K, before that scenario's first data row.
                        If RunCount = 0 Or HeaderShown = 0 Then

                            HeaderShown = 1
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(Looks(D).Del(K).Delta, StringTable.ReadString(181898)), 0, ReportSink)
                            ' The heading lists the replicate count and the seed (with
                            ' SeedWasGenerated), then the binding rules and design notes from
                            ' Looks(0), the hypothesis text and NIM, and finally the means and
                            ' standard deviation used.
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, ListSamples.FormatNumberValue(SimulationCount, 0), 0, ReportSink, 3)
                            AutoReportModule.AppendFormattedNumber(TextBuilder.FormatSeed(RandomSeed, SeedWasGenerated, StringTable.ReadString(532631)), 0, ReportSink, 3)
                            PlotFrameLayout.AddBindingRules(Looks(0), ReportSink)
                            PlotFrameLayout.WriteDesignNotes(Version, Looks(0), ReportSink)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, Looks(0).AltHypoStr, 0, ReportSink, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, Looks(0).NIM, 0, ReportSink, 3)
                            ' For K = 2 after a look, the means shown are the observed ones from
                            ' Looks(D), matching the mean used for simulation at that point;
                            ' otherwise the scenario values from Looks(0).Del(K) are shown.
                            If K = 2 Then
                                If D > 0 Then
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814453), 0, ListSamples.FormatNumberValue(Looks(D).M1.Mean, StringTable.ReadString(181898)), 0, ReportSink, 3)
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, ListSamples.FormatNumberValue(Looks(D).M2.Mean, StringTable.ReadString(181898)), 0, ReportSink, 3)
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, ListSamples.FormatNumberValue(Looks(D).Del(K).Delta, StringTable.ReadString(181898)), 0, ReportSink, 3)
                                Else
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814453), 0, Looks(0).Del(K).M1, 0, ReportSink, 3)
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, Looks(0).Del(K).M2, 0, ReportSink, 3)
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, Looks(0).Del(K).Delta, 0, ReportSink, 3)
                                End If
                            Else
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814453), 0, Looks(0).Del(K).M1, 0, ReportSink, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, Looks(0).Del(K).M2, 0, ReportSink, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, Looks(0).Del(K).Delta, 0, ReportSink, 3)
                            End If
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814512), 0, _meanType.Sigma1(0), 0, ReportSink, 3)
                            ' Column headings depend on GSDesign. The last heading row of each
                            ' layout has as many columns as the data rows below: five for design
                            ' 1, seven for designs 2, 3, 4 and 7, and eleven for designs 5, 6, 8
                            ' and 9. A value outside 1 to 9 writes no headings, and the row loop
                            ' then writes no data rows either.
                            Select Case Looks(0).GSDesign

                                Case 1
                                    AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(905604), 0, ReportSink)
                                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, ReportSink)

                                Case 2, 3
                                    ' Design 2 always uses AlternativeHypo 2. The assignment
                                    ' writes into the shared Looks(0), so the value stays after
                                    ' this routine returns and holds for every later scenario.
                                    ' ZMat was filled before this point, with whatever value
                                    ' AlternativeHypo held then.
                                    If Looks(0).GSDesign = 2 Then
                                        Looks(0).AlternativeHypo = 2
                                    End If
                                    AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124648), 0, "", 0, StringTable.ReadString(1124685), 0, ReportSink)
                                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, ReportSink)

                                Case 4
                                    AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, ReportSink)
                                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, ReportSink)

                                Case 5, 6
                                    If Looks(0).GSDesign = 5 Then
                                        Looks(0).AlternativeHypo = 2
                                    End If
                                    ' In the four-bound layouts, the top heading row puts its two
                                    ' captions in an order that depends on the direction of the
                                    ' alternative.
                                    If Looks(0).AlternativeHypo = 2 Then
                                        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, ReportSink)
                                    Else
                                        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, ReportSink)
                                    End If
                                    AutoReportModule.InvokeWithArguments("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, ReportSink)
                                    AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, _
                                        StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, _
                                        StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, _
                                        StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, _
                                        StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, ReportSink)

                                Case 7
                                    ' Design 7 writes the same headings as design 4.
                                    AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, ReportSink)
                                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, ReportSink)

                                Case 8, 9
                                    If Looks(0).GSDesign = 8 Then
                                        Looks(0).AlternativeHypo = 2
                                    End If
                                    If Looks(0).AlternativeHypo = 2 Then
                                        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, ReportSink)
                                    Else
                                        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, ReportSink)
                                    End If
                                    AutoReportModule.InvokeWithArguments("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, ReportSink)
                                    AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, _
                                        StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, _
                                        StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, _
                                        StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, _
                                        StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, ReportSink)

                            End Select

                        End If

                        ' RunCount counts the data rows of the current scenario, and incrementing
                        ' it also stops the heading condition above from passing again.
                        RunCount = RunCount + 1

                        ' A fresh 21-element array per row keeps cells from the previous row out
                        ' of this one; cells a design does not set keep their default value.
                        ReDim _rowValues(20)
                        With Looks(D)
                            ' Looks after D are planned rather than observed, so their size cell
                            ' gets a prefix string from StringTable.
                            If Row > D Then
                                StrSample = StringTable.ReadString(195739)
                            Else
                                StrSample = ""
                            End If
                            _rowValues(0) = Row.ToString()
                            _rowValues(1) = StrSample & ListSamples.FormatNumberValue(.N1(Row), _n1Format)
                            ' The observed z column is filled only for looks already done, from
                            ' Looks(Row); later looks have no data yet and get an empty cell.
                            If Row <= D Then
                                If .Z <> -1.7E+308 Then
                                    _rowValues(3) = ListSamples.FormatNumberValue(Looks(Row).Z, Caption)
                                End If
                            Else
                                _rowValues(3) = ""
                            End If
                        End With

                        ' Each case formats the bounds of look Row and, for looks after D, counts
                        ' the replicates that cross them. The direction follows AlternativeHypo:
                        ' with 2, the BE bound is an upper bound (Z above HiBndZ); otherwise it is
                        ' a lower bound (Z below LoBndZ). Every other bound flips with it.
                        Select Case Looks(0).GSDesign

                            Case 1
                                With Looks(D)
                                    ' Design 1 has a single bound per look, the BE bound, written
                                    ' to cell 4 with its proportion in cell 5.
                                    If Looks(0).AlternativeHypo = 2 Then
                                        _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(Row)), Legend)
                                        If Row > D Then
                                            I = 0
                                            ' Version 1 counts every replicate beyond the bound at
                                            ' this look and ignores earlier looks, so the per-look
                                            ' proportions can add up to more than 1. Other Version
                                            ' values count a replicate only at its first crossing
                                            ' and flag it, so the values are stopping proportions
                                            ' that add up to at most 1. Example with SimulationCount 1000:
                                            ' 120 cross at look 2, and 300 are beyond the bound at
                                            ' look 3, of which 80 were already flagged. That gives
                                            ' 0.12 and 0.22 here, against 0.12 and 0.30 under
                                            ' Version 1.
                                            If Version = 1 Then
                                                For INP = 1 To SimulationCount
                                                    ' Row - D maps the look to its ZMat slot; with D =
                                                    ' 1, look 3 reads slot 2.
                                                    If ZMat(K, Row - D, INP) > .BE.HiBndZ(Row) Then
                                                        I = I + 1
                                                    End If
                                                Next INP
                                            Else
                                                For INP = 1 To SimulationCount
                                                    If PowerJumpInd(INP) = 0 Then
                                                        If ZMat(K, Row - D, INP) > .BE.HiBndZ(Row) Then
                                                            I = I + 1
                                                            PowerJumpInd(INP) = 1
                                                        End If
                                                    End If
                                                Next INP
                                            End If
                                            ' The proportion is taken over all replicates, not
                                            ' over those still running; for example, 250 crossings
                                            ' out of 1000 replicates give 0.25.
                                            PwrLoY(Row) = I / SimulationCount
                                        End If
                                    Else
                                        _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(Row)), Legend)
                                        If Row > D Then
                                            I = 0
                                            If Version = 1 Then
                                                For INP = 1 To SimulationCount
                                                    If ZMat(K, Row - D, INP) < .BE.LoBndZ(Row) Then
                                                        I = I + 1
                                                    End If
                                                Next INP
                                            Else
                                                For INP = 1 To SimulationCount
                                                    If PowerJumpInd(INP) = 0 Then
                                                        If ZMat(K, Row - D, INP) < .BE.LoBndZ(Row) Then
                                                            I = I + 1
                                                            PowerJumpInd(INP) = 1
                                                        End If
                                                    End If
                                                Next INP
                                            End If
                                            PwrLoY(Row) = I / SimulationCount
                                        End If
                                    End If
                                End With
                                ' FormatCellValue receives Row and D along with the proportion;
                                ' for looks at or before D the proportion passed is the 0 left by
                                ' the ReDim.
                                _rowValues(5) = FormatCellValue(Row, D, PwrLoY(Row), _propsFormat)
                                AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, ReportSink, "", 0)

                            ' Designs 2 and 3 report two bounds per look, BE and BH, in opposite
                            ' directions: under AlternativeHypo 2, Z above the BE bound and Z
                            ' below the BH bound.
                            Case 2, 3
                                With Looks(D)
                                    If Looks(0).GSDesign = 2 Then
                                        Looks(0).AlternativeHypo = 2
                                    End If

                                    If Looks(0).AlternativeHypo = 2 Then
                                        _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(Row)), Legend)
                                        _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(Row)), Legend)

                                        If Row > D Then
                                            I = 0
                                            J = 0

                                            ' Under Version 1 the ElseIf means a replicate above
                                            ' the BE bound is not also counted under BH at the
                                            ' same look, and nothing carries over between looks.
                                            If Version = 1 Then
                                                For INP = 1 To SimulationCount
                                                    If ZMat(K, Row - D, INP) > .BE.HiBndZ(Row) Then
                                                        I = I + 1
                                                    ElseIf ZMat(K, Row - D, INP) < .BH.LoBndZ(Row) Then
                                                        J = J + 1
                                                    End If
                                                Next INP
                                            Else
                                                ' Outside Version 1 each side has its own flag,
                                                ' PowerJumpInd for BE and Indicator1 for BH, so a
                                                ' crossing on one side never blocks a later count on
                                                ' the other. For example, a replicate above the BE
                                                ' bound at look 2 and below the BH bound at look 3
                                                ' is counted once in each column.
                                                For INP = 1 To SimulationCount
                                                    If PowerJumpInd(INP) = 0 Then
                                                        If ZMat(K, Row - D, INP) > .BE.HiBndZ(Row) Then
                                                            I = I + 1
                                                            PowerJumpInd(INP) = 1
                                                        End If
                                                    End If
                                                    If Indicator1(INP) = 0 Then
                                                        If ZMat(K, Row - D, INP) < .BH.LoBndZ(Row) Then
                                                            J = J + 1
                                                            Indicator1(INP) = 1
                                                        End If
                                                    End If
                                                Next INP
                                            End If
                                            ' Both columns divide by SimulationCount. Because the
                                            ' two sides are flagged separately, their totals
                                            ' across looks are each at most 1 but together may
                                            ' exceed 1.
                                            PwrLoY(Row) = I / SimulationCount
                                            PwrLoZ(Row) = J / SimulationCount
                                        End If
                                        _rowValues(5) = FormatCellValue(Row, D, PwrLoY(Row), _propsFormat)
                                        _rowValues(7) = FormatCellValue(Row, D, PwrLoZ(Row), _propsFormat)
                                    Else
                                        ' Mirror of the branch above for any other
                                        ' AlternativeHypo: the BE bound becomes a lower bound and
                                        ' the BH bound an upper bound, with the same counting
                                        ' rules.
                                        _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(Row)), Legend)
                                        _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(Row)), Legend)

                                        If Row > D Then
                                            I = 0
                                            J = 0

                                            If Version = 1 Then
                                                For INP = 1 To SimulationCount
                                                    If ZMat(K, Row - D, INP) < .BE.LoBndZ(Row) Then
                                                        I = I + 1
                                                    ElseIf ZMat(K, Row - D, INP) > .BH.HiBndZ(Row) Then
                                                        J = J + 1
                                                    End If
                                                Next INP
                                            Else
                                                For INP = 1 To SimulationCount
                                                    If PowerJumpInd(INP) = 0 Then
                                                        If ZMat(K, Row - D, INP) < .BE.LoBndZ(Row) Then
                                                            I = I + 1
                                                            PowerJumpInd(INP) = 1
                                                        End If
                                                    End If
                                                    If Indicator1(INP) = 0 Then
                                                        If ZMat(K, Row - D, INP) > .BH.HiBndZ(Row) Then
                                                            J = J + 1
                                                            Indicator1(INP) = 1
                                                        End If
                                                    End If
                                                Next INP
                                            End If
                                            PwrLoY(Row) = I / SimulationCount
                                            PwrLoZ(Row) = J / SimulationCount
                                        End If
                                        _rowValues(5) = FormatCellValue(Row, D, PwrLoY(Row), _propsFormat)
                                        _rowValues(7) = FormatCellValue(Row, D, PwrLoZ(Row), _propsFormat)
                                    End If
                                End With
                                AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, ReportSink, "", 0)

                            ' Designs 4 and 7 pair the BE bound, in cells 4 and 5, with a BFE
                            ' bound on the opposite side, in cells 6 and 7.
                            Case 4
                                With Looks(D)
                                    If Looks(0).AlternativeHypo = 2 Then
                                        _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(Row)), Legend)
                                        _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(Row)), Legend)
                                        If Row > D Then
                                            I = 0
                                            Count2 = 0
                                            If Version = 1 Then
                                                For INP = 1 To SimulationCount
                                                    If ZMat(K, Row - D, INP) > .BE.HiBndZ(Row) Then
                                                        I = I + 1
                                                    ElseIf ZMat(K, Row - D, INP) < .BFE.LoBndZ(Row) Then
                                                        Count2 = Count2 + 1
                                                    End If
                                                Next INP
                                            Else
                                                For INP = 1 To SimulationCount
                                                    If PowerJumpInd(INP) = 0 Then
                                                        If ZMat(K, Row - D, INP) > .BE.HiBndZ(Row) Then
                                                            I = I + 1
                                                            PowerJumpInd(INP) = 1
                                                        End If
                                                    End If
                                                    ' How a BFE crossing is counted depends on
                                                    ' Looks(0).BFE.Binding. At 0 it counts only
                                                    ' replicates not yet stopped and stops them, so each
                                                    ' replicate is counted at most once in total. At any
                                                    ' other value it counts every replicate below the
                                                    ' bound at this look, stopped or not, and stops
                                                    ' none. Example: a replicate below the BFE bound at
                                                    ' looks 2 and 3, never above BE, adds to Count2 once
                                                    ' when Binding is 0 and twice otherwise.
                                                    If Looks(0).BFE.Binding = 0 Then
                                                        If PowerJumpInd(INP) = 0 Then
                                                            If ZMat(K, Row - D, INP) < .BFE.LoBndZ(Row) Then
                                                                Count2 = Count2 + 1
                                                                PowerJumpInd(INP) = 1
                                                            End If
                                                        End If
                                                    ElseIf ZMat(K, Row - D, INP) < .BFE.LoBndZ(Row) Then
                                                        ' With a nonzero Binding the flag is left unchanged,
                                                        ' so this replicate can still be counted in a later
                                                        ' look's BE column if it rises above that bound.
                                                        Count2 = Count2 + 1
                                                    End If
                                                Next INP
                                            End If
                                            PwrLoY(Row) = I / SimulationCount
                                            ' Under a nonzero Binding, the per-look BFE
                                            ' proportions can add up to more than 1, because one
                                            ' replicate may be counted at several looks.
                                            PwrLoYB(Row) = Count2 / SimulationCount
                                        End If
                                        _rowValues(5) = FormatCellValue(Row, D, PwrLoY(Row), _propsFormat)
                                        _rowValues(7) = FormatCellValue(Row, D, PwrLoYB(Row), _propsFormat)
                                    Else
                                        _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(Row)), Legend)
                                        _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(Row)), Legend)
                                        If Row > D Then
                                            I = 0
                                            Count2 = 0
                                            If Version = 1 Then
                                                For INP = 1 To SimulationCount
                                                    If ZMat(K, Row - D, INP) < .BE.LoBndZ(Row) Then
                                                        I = I + 1
                                                    ElseIf ZMat(K, Row - D, INP) > .BFE.HiBndZ(Row) Then
                                                        Count2 = Count2 + 1
                                                    End If
                                                Next INP
                                            Else
                                                For INP = 1 To SimulationCount
                                                    If PowerJumpInd(INP) = 0 Then
                                                        If ZMat(K, Row - D, INP) < .BE.LoBndZ(Row) Then
                                                            I = I + 1
                                                            PowerJumpInd(INP) = 1
                                                        End If
                                                    End If
                                                    ' Same Binding rule as above, with the BFE bound now
                                                    ' an upper bound and the BE bound a lower one.
                                                    If Looks(0).BFE.Binding = 0 Then
                                                        If PowerJumpInd(INP) = 0 Then
                                                            If ZMat(K, Row - D, INP) > .BFE.HiBndZ(Row) Then
                                                                Count2 = Count2 + 1
                                                                PowerJumpInd(INP) = 1
                                                            End If
                                                        End If
                                                    ElseIf ZMat(K, Row - D, INP) > .BFE.HiBndZ(Row) Then
                                                        Count2 = Count2 + 1
                                                    End If
                                                Next INP
                                            End If
                                            PwrLoY(Row) = I / SimulationCount
                                            PwrLoYB(Row) = Count2 / SimulationCount
                                        End If
                                        _rowValues(5) = FormatCellValue(Row, D, PwrLoY(Row), _propsFormat)
                                        _rowValues(7) = FormatCellValue(Row, D, PwrLoYB(Row), _propsFormat)
                                    End If
                                End With
                                AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, ReportSink, "", 0)

                            ' Designs 5 and 6 show four bounds per look: BE in cells 4 and 5, BFE
                            ' in 6 and 7, BH in 8 and 9, and BFH in 10 and 11. Design 5 is first
                            ' forced to AlternativeHypo 2.
                            Case 5, 6
                                With Looks(D)
                                    If Looks(0).GSDesign = 5 Then
                                        Looks(0).AlternativeHypo = 2
                                    End If
                                    If Looks(0).AlternativeHypo = 2 Then
                                        _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(Row)), Legend)
                                        _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(Row)), Legend)
                                        _rowValues(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(Row)), Legend)
                                        _rowValues(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(Row)), Legend)
                                        If Row > D Then
                                            I = 0
                                            Count2 = 0
                                            J = 0
                                            Count4 = 0
                                            ' Under Version 1 the BE/BFE pair and the BH/BFH pair
                                            ' are counted independently, each with its own ElseIf,
                                            ' so one replicate can add to one counter of each pair
                                            ' at the same look.
                                            If Version = 1 Then
                                                For INP = 1 To SimulationCount
                                                    If ZMat(K, Row - D, INP) > .BE.HiBndZ(Row) Then
                                                        I = I + 1
                                                    ElseIf ZMat(K, Row - D, INP) < .BFE.LoBndZ(Row) Then
                                                        Count2 = Count2 + 1
                                                    End If
                                                    If ZMat(K, Row - D, INP) < .BH.LoBndZ(Row) Then
                                                        J = J + 1
                                                    ElseIf ZMat(K, Row - D, INP) > .BFH.HiBndZ(Row) Then
                                                        Count4 = Count4 + 1
                                                    End If
                                                Next INP
                                            Else
                                                For INP = 1 To SimulationCount
                                                    ' Outside Version 1 the checks run in a fixed order
                                                    ' and share PowerJumpInd. A BE crossing is tested
                                                    ' first, then a BH crossing only if the replicate is
                                                    ' still running, then the BFE/BFH region only for
                                                    ' replicates that neither check stopped. Reordering
                                                    ' these blocks would change which counter a
                                                    ' replicate lands in.
                                                    If PowerJumpInd(INP) = 0 Then
                                                        If ZMat(K, Row - D, INP) > .BE.HiBndZ(Row) Then
                                                            I = I + 1
                                                            PowerJumpInd(INP) = 1
                                                        End If
                                                    End If
                                                    If PowerJumpInd(INP) = 0 Then
                                                        If ZMat(K, Row - D, INP) < .BH.LoBndZ(Row) Then
                                                            J = J + 1
                                                            PowerJumpInd(INP) = 1
                                                        End If
                                                    End If
                                                    If PowerJumpInd(INP) = 0 Then
                                                        ' With both Binding values 0, a replicate stops only
                                                        ' when it is inside both regions at once, and it
                                                        ' then adds to both counters. Example under
                                                        ' AlternativeHypo 2 with BFE.LoBndZ = -0.5 and
                                                        ' BFH.HiBndZ = -1.0: Z = -0.7 satisfies both and is
                                                        ' counted and stopped, while Z = -1.2 is not above
                                                        ' -1.0 and nothing happens.
                                                        If Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 0 Then
                                                            If ZMat(K, Row - D, INP) < .BFE.LoBndZ(Row) And ZMat(K, Row - D, INP) > .BFH.HiBndZ(Row) Then
                                                                Count2 = Count2 + 1
                                                                Count4 = Count4 + 1
                                                                PowerJumpInd(INP) = 1
                                                            End If
                                                        ElseIf Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 1 Then
                                                            If ZMat(K, Row - D, INP) < .BFE.LoBndZ(Row) And ZMat(K, Row - D, INP) > .BFH.HiBndZ(Row) Then
                                                                Count2 = Count2 + 1
                                                                PowerJumpInd(INP) = 1
                                                            End If
                                                            If ZMat(K, Row - D, INP) > .BFH.HiBndZ(Row) Then
                                                                Count4 = Count4 + 1
                                                            End If
                                                        ElseIf Looks(0).BFE.Binding = 1 And Looks(0).BFH.Binding = 0 Then
                                                            If ZMat(K, Row - D, INP) < .BFE.LoBndZ(Row) Then
                                                                Count2 = Count2 + 1
                                                            End If
                                                            If ZMat(K, Row - D, INP) < .BFE.LoBndZ(Row) And ZMat(K, Row - D, INP) > .BFH.HiBndZ(Row) Then
                                                                Count4 = Count4 + 1
                                                                PowerJumpInd(INP) = 1
                                                            End If
                                                        Else
                                                            If ZMat(K, Row - D, INP) < .BFE.LoBndZ(Row) Then
                                                                Count2 = Count2 + 1
                                                            End If
                                                            If ZMat(K, Row - D, INP) > .BFH.HiBndZ(Row) Then
                                                                Count4 = Count4 + 1
                                                            End If
                                                        End If
                                                    End If
                                                Next INP
                                            End If
                                            ' All four proportions divide by SimulationCount. The
                                            ' region checks can count one replicate in both Count2
                                            ' and Count4, so those two columns may overlap.
                                            PwrLoY(Row) = I / SimulationCount
                                            PwrLoYB(Row) = Count2 / SimulationCount
                                            PwrLoZ(Row) = J / SimulationCount
                                            PwrLoZB(Row) = Count4 / SimulationCount
                                        End If
                                        _rowValues(5) = FormatCellValue(Row, D, PwrLoY(Row), _propsFormat)
                                        _rowValues(7) = FormatCellValue(Row, D, PwrLoYB(Row), _propsFormat)
                                        _rowValues(9) = FormatCellValue(Row, D, PwrLoZ(Row), _propsFormat)
                                        _rowValues(11) = FormatCellValue(Row, D, PwrLoZB(Row), _propsFormat)
                                    Else
                                        ' Mirror for any other AlternativeHypo: BE and BFH become
                                        ' lower bounds and BFE and BH upper bounds, and the region
                                        ' test becomes Z above the BFE bound and below the BFH
                                        ' bound.
                                        _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(Row)), Legend)
                                        _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(Row)), Legend)
                                        _rowValues(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(Row)), Legend)
                                        _rowValues(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(Row)), Legend)
                                        If Row > D Then
                                            I = 0
                                            Count2 = 0
                                            J = 0
                                            Count4 = 0
                                            If Version = 1 Then
                                                For INP = 1 To SimulationCount
                                                    If ZMat(K, Row - D, INP) < .BE.LoBndZ(Row) Then
                                                        I = I + 1
                                                    ElseIf ZMat(K, Row - D, INP) > .BFE.HiBndZ(Row) Then
                                                        Count2 = Count2 + 1
                                                    End If
                                                    If ZMat(K, Row - D, INP) > .BH.HiBndZ(Row) Then
                                                        J = J + 1
                                                    ElseIf ZMat(K, Row - D, INP) < .BFH.LoBndZ(Row) Then
                                                        Count4 = Count4 + 1
                                                    End If
                                                Next INP
                                            Else
                                                For INP = 1 To SimulationCount
                                                    If PowerJumpInd(INP) = 0 Then
                                                        If ZMat(K, Row - D, INP) < .BE.LoBndZ(Row) Then
                                                            I = I + 1
                                                            PowerJumpInd(INP) = 1
                                                        End If
                                                    End If
                                                    If PowerJumpInd(INP) = 0 Then
                                                        If ZMat(K, Row - D, INP) > .BH.HiBndZ(Row) Then
                                                            J = J + 1
                                                            PowerJumpInd(INP) = 1
                                                        End If
                                                    End If
                                                    ' Same four Binding combinations as in the branch
                                                    ' above, applied to the mirrored region.
                                                    If PowerJumpInd(INP) = 0 Then
                                                        If Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 0 Then
                                                            If ZMat(K, Row - D, INP) > .BFE.HiBndZ(Row) And ZMat(K, Row - D, INP) < .BFH.LoBndZ(Row) Then
                                                                Count2 = Count2 + 1
                                                                Count4 = Count4 + 1
                                                                PowerJumpInd(INP) = 1
                                                            End If
                                                        ElseIf Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 1 Then
                                                            If ZMat(K, Row - D, INP) > .BFE.HiBndZ(Row) And ZMat(K, Row - D, INP) < .BFH.LoBndZ(Row) Then
                                                                Count2 = Count2 + 1
                                                                PowerJumpInd(INP) = 1
                                                            End If
                                                            If ZMat(K, Row - D, INP) < .BFH.LoBndZ(Row) Then
                                                                Count4 = Count4 + 1
                                                            End If
                                                        ElseIf Looks(0).BFE.Binding = 1 And Looks(0).BFH.Binding = 0 Then
                                                            If ZMat(K, Row - D, INP) > .BFE.HiBndZ(Row) Then
                                                                Count2 = Count2 + 1
                                                            End If
                                                            If ZMat(K, Row - D, INP) > .BFE.HiBndZ(Row) And ZMat(K, Row - D, INP) < .BFH.LoBndZ(Row) Then
                                                                Count4 = Count4 + 1
                                                                PowerJumpInd(INP) = 1
                                                            End If
                                                        Else
                                                            If ZMat(K, Row - D, INP) > .BFE.HiBndZ(Row) Then
                                                                Count2 = Count2 + 1
                                                            End If
                                                            If ZMat(K, Row - D, INP) < .BFH.LoBndZ(Row) Then
                                                                Count4 = Count4 + 1
                                                            End If
                                                        End If
                                                    End If
                                                Next INP
                                            End If
                                            PwrLoY(Row) = I / SimulationCount
                                            PwrLoYB(Row) = Count2 / SimulationCount
                                            PwrLoZ(Row) = J / SimulationCount
                                            PwrLoZB(Row) = Count4 / SimulationCount
                                        End If
                                        _rowValues(5) = FormatCellValue(Row, D, PwrLoY(Row), _propsFormat)
                                        _rowValues(7) = FormatCellValue(Row, D, PwrLoYB(Row), _propsFormat)
                                        _rowValues(9) = FormatCellValue(Row, D, PwrLoZ(Row), _propsFormat)
                                        _rowValues(11) = FormatCellValue(Row, D, PwrLoZB(Row), _propsFormat)
                                    End If
                                End With
                                AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _
                                    _rowValues(8), 0, _rowValues(9), 0, _rowValues(10), 0, _rowValues(11), 0, ReportSink, "", 0)

                            ' Design 7 repeats the counting and layout of design 4 without forcing
                            ' AlternativeHypo.
                            Case 7
                                With Looks(D)
                                    If Looks(0).AlternativeHypo = 2 Then
                                        _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(Row)), Legend)
                                        _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(Row)), Legend)
                                        If Row > D Then
                                            I = 0
                                            Count2 = 0
                                            If Version = 1 Then
                                                For INP = 1 To SimulationCount
                                                    If ZMat(K, Row - D, INP) > .BE.HiBndZ(Row) Then
                                                        I = I + 1
                                                    ElseIf ZMat(K, Row - D, INP) < .BFE.LoBndZ(Row) Then
                                                        Count2 = Count2 + 1
                                                    End If
                                                Next INP
                                            Else
                                                For INP = 1 To SimulationCount
                                                    If PowerJumpInd(INP) = 0 Then
                                                        If ZMat(K, Row - D, INP) > .BE.HiBndZ(Row) Then
                                                            I = I + 1
                                                            PowerJumpInd(INP) = 1
                                                        End If
                                                    End If
                                                    If Looks(0).BFE.Binding = 0 Then
                                                        If PowerJumpInd(INP) = 0 Then
                                                            If ZMat(K, Row - D, INP) < .BFE.LoBndZ(Row) Then
                                                                Count2 = Count2 + 1
                                                                PowerJumpInd(INP) = 1
                                                            End If
                                                        End If
                                                    ElseIf ZMat(K, Row - D, INP) < .BFE.LoBndZ(Row) Then
                                                        Count2 = Count2 + 1
                                                    End If
                                                Next INP
                                            End If
                                            PwrLoY(Row) = I / SimulationCount
                                            PwrLoYB(Row) = Count2 / SimulationCount
                                        End If
                                        _rowValues(5) = FormatCellValue(Row, D, PwrLoY(Row), _propsFormat)
                                        _rowValues(7) = FormatCellValue(Row, D, PwrLoYB(Row), _propsFormat)
                                    Else
                                        _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(Row)), Legend)
                                        _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(Row)), Legend)
                                        If Row > D Then
                                            I = 0
                                            Count2 = 0
                                            If Version = 1 Then
                                                For INP = 1 To SimulationCount
                                                    If ZMat(K, Row - D, INP) < .BE.LoBndZ(Row) Then
                                                        I = I + 1
                                                    ElseIf ZMat(K, Row - D, INP) > .BFE.HiBndZ(Row) Then
                                                        Count2 = Count2 + 1
                                                    End If
                                                Next INP
                                            Else
                                                For INP = 1 To SimulationCount
                                                    If PowerJumpInd(INP) = 0 Then
                                                        If ZMat(K, Row - D, INP) < .BE.LoBndZ(Row) Then
                                                            I = I + 1
                                                            PowerJumpInd(INP) = 1
                                                        End If
                                                    End If
                                                    If Looks(0).BFE.Binding = 0 Then
                                                        If PowerJumpInd(INP) = 0 Then
                                                            If ZMat(K, Row - D, INP) > .BFE.HiBndZ(Row) Then
                                                                Count2 = Count2 + 1
                                                                PowerJumpInd(INP) = 1
                                                            End If
                                                        End If
                                                    ElseIf ZMat(K, Row - D, INP) > .BFE.HiBndZ(Row) Then
                                                        Count2 = Count2 + 1
                                                    End If
                                                Next INP
                                            End If
                                            PwrLoY(Row) = I / SimulationCount
                                            PwrLoYB(Row) = Count2 / SimulationCount
                                        End If
                                        _rowValues(5) = FormatCellValue(Row, D, PwrLoY(Row), _propsFormat)
                                        _rowValues(7) = FormatCellValue(Row, D, PwrLoYB(Row), _propsFormat)
                                    End If
                                End With
                                AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, ReportSink, "", 0)

                            ' Designs 8 and 9 repeat the four-bound logic of designs 5 and 6, with
                            ' design 8 forced to AlternativeHypo 2 in the same way as design 5.
                            Case 8, 9
                                With Looks(D)
                                    If Looks(0).GSDesign = 8 Then
                                        Looks(0).AlternativeHypo = 2
                                    End If
                                    If Looks(0).AlternativeHypo = 2 Then
                                        _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(Row)), Legend)
                                        _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(Row)), Legend)
                                        _rowValues(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(Row)), Legend)
                                        _rowValues(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(Row)), Legend)
                                        If Row > D Then
                                            I = 0
                                            Count2 = 0
                                            J = 0
                                            Count4 = 0
                                            If Version = 1 Then
                                                For INP = 1 To SimulationCount
                                                    If ZMat(K, Row - D, INP) > .BE.HiBndZ(Row) Then
                                                        I = I + 1
                                                    ElseIf ZMat(K, Row - D, INP) < .BFE.LoBndZ(Row) Then
                                                        Count2 = Count2 + 1
                                                    End If
                                                    If ZMat(K, Row - D, INP) < .BH.LoBndZ(Row) Then
                                                        J = J + 1
                                                    ElseIf ZMat(K, Row - D, INP) > .BFH.HiBndZ(Row) Then
                                                        Count4 = Count4 + 1
                                                    End If
                                                Next INP
                                            Else
                                                For INP = 1 To SimulationCount
                                                    If PowerJumpInd(INP) = 0 Then
                                                        If ZMat(K, Row - D, INP) > .BE.HiBndZ(Row) Then
                                                            I = I + 1
                                                            PowerJumpInd(INP) = 1
                                                        End If
                                                    End If
                                                    If PowerJumpInd(INP) = 0 Then
                                                        If ZMat(K, Row - D, INP) < .BH.LoBndZ(Row) Then
                                                            J = J + 1
                                                            PowerJumpInd(INP) = 1
                                                        End If
                                                    End If
                                                    If PowerJumpInd(INP) = 0 Then
                                                        If Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 0 Then
                                                            If ZMat(K, Row - D, INP) < .BFE.LoBndZ(Row) And ZMat(K, Row - D, INP) > .BFH.HiBndZ(Row) Then
                                                                Count2 = Count2 + 1
                                                                Count4 = Count4 + 1
                                                                PowerJumpInd(INP) = 1
                                                            End If
                                                        ElseIf Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 1 Then
                                                            If ZMat(K, Row - D, INP) < .BFE.LoBndZ(Row) And ZMat(K, Row - D, INP) > .BFH.HiBndZ(Row) Then
                                                                Count2 = Count2 + 1
                                                                PowerJumpInd(INP) = 1
                                                            End If
                                                            If ZMat(K, Row - D, INP) > .BFH.HiBndZ(Row) Then
                                                                Count4 = Count4 + 1
                                                            End If
                                                        ElseIf Looks(0).BFE.Binding = 1 And Looks(0).BFH.Binding = 0 Then
                                                            If ZMat(K, Row - D, INP) < .BFE.LoBndZ(Row) Then
                                                                Count2 = Count2 + 1
                                                            End If
                                                            If ZMat(K, Row - D, INP) < .BFE.LoBndZ(Row) And ZMat(K, Row - D, INP) > .BFH.HiBndZ(Row) Then
                                                                Count4 = Count4 + 1
                                                                PowerJumpInd(INP) = 1
                                                            End If
                                                        Else
                                                            If ZMat(K, Row - D, INP) < .BFE.LoBndZ(Row) Then
                                                                Count2 = Count2 + 1
                                                            End If
                                                            If ZMat(K, Row - D, INP) > .BFH.HiBndZ(Row) Then
                                                                Count4 = Count4 + 1
                                                            End If
                                                        End If
                                                    End If
                                                Next INP
                                            End If
                                            PwrLoY(Row) = I / SimulationCount
                                            PwrLoYB(Row) = Count2 / SimulationCount
                                            PwrLoZ(Row) = J / SimulationCount
                                            PwrLoZB(Row) = Count4 / SimulationCount
                                        End If
                                        _rowValues(5) = FormatCellValue(Row, D, PwrLoY(Row), _propsFormat)
                                        _rowValues(7) = FormatCellValue(Row, D, PwrLoYB(Row), _propsFormat)
                                        _rowValues(9) = FormatCellValue(Row, D, PwrLoZ(Row), _propsFormat)
                                        _rowValues(11) = FormatCellValue(Row, D, PwrLoZB(Row), _propsFormat)
                                    Else
                                        _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(Row)), Legend)
                                        _rowValues(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(Row)), Legend)
                                        _rowValues(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(Row)), Legend)
                                        _rowValues(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(Row)), Legend)
                                        If Row > D Then
                                            I = 0
                                            Count2 = 0
                                            J = 0
                                            Count4 = 0
                                            If Version = 1 Then
                                                For INP = 1 To SimulationCount
                                                    If ZMat(K, Row - D, INP) < .BE.LoBndZ(Row) Then
                                                        I = I + 1
                                                    ElseIf ZMat(K, Row - D, INP) > .BFE.HiBndZ(Row) Then
                                                        Count2 = Count2 + 1
                                                    End If
                                                    If ZMat(K, Row - D, INP) > .BH.HiBndZ(Row) Then
                                                        J = J + 1
                                                    ElseIf ZMat(K, Row - D, INP) < .BFH.LoBndZ(Row) Then
                                                        Count4 = Count4 + 1
                                                    End If
                                                Next INP
                                            Else
                                                For INP = 1 To SimulationCount
                                                    If PowerJumpInd(INP) = 0 Then
                                                        If ZMat(K, Row - D, INP) < .BE.LoBndZ(Row) Then
                                                            I = I + 1
                                                            PowerJumpInd(INP) = 1
                                                        End If
                                                    End If
                                                    If PowerJumpInd(INP) = 0 Then
                                                        If ZMat(K, Row - D, INP) > .BH.HiBndZ(Row) Then
                                                            J = J + 1
                                                            PowerJumpInd(INP) = 1
                                                        End If
                                                    End If
                                                    If PowerJumpInd(INP) = 0 Then
                                                        If Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 0 Then
                                                            If ZMat(K, Row - D, INP) > .BFE.HiBndZ(Row) And ZMat(K, Row - D, INP) < .BFH.LoBndZ(Row) Then
                                                                Count2 = Count2 + 1
                                                                Count4 = Count4 + 1
                                                                PowerJumpInd(INP) = 1
                                                            End If
                                                        ElseIf Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 1 Then
                                                            If ZMat(K, Row - D, INP) > .BFE.HiBndZ(Row) And ZMat(K, Row - D, INP) < .BFH.LoBndZ(Row) Then
                                                                Count2 = Count2 + 1
                                                                PowerJumpInd(INP) = 1
                                                            End If
                                                            If ZMat(K, Row - D, INP) < .BFH.LoBndZ(Row) Then
                                                                Count4 = Count4 + 1
                                                            End If
                                                        ElseIf Looks(0).BFE.Binding = 1 And Looks(0).BFH.Binding = 0 Then
                                                            If ZMat(K, Row - D, INP) > .BFE.HiBndZ(Row) Then
                                                                Count2 = Count2 + 1
                                                            End If
                                                            If ZMat(K, Row - D, INP) > .BFE.HiBndZ(Row) And ZMat(K, Row - D, INP) < .BFH.LoBndZ(Row) Then
                                                                Count4 = Count4 + 1
                                                                PowerJumpInd(INP) = 1
                                                            End If
                                                        Else
                                                            If ZMat(K, Row - D, INP) > .BFE.HiBndZ(Row) Then
                                                                Count2 = Count2 + 1
                                                            End If
                                                            If ZMat(K, Row - D, INP) < .BFH.LoBndZ(Row) Then
                                                                Count4 = Count4 + 1
                                                            End If
                                                        End If
                                                    End If
                                                Next INP
                                            End If
                                            PwrLoY(Row) = I / SimulationCount
                                            PwrLoYB(Row) = Count2 / SimulationCount
                                            PwrLoZ(Row) = J / SimulationCount
                                            PwrLoZB(Row) = Count4 / SimulationCount
                                        End If
                                        _rowValues(5) = FormatCellValue(Row, D, PwrLoY(Row), _propsFormat)
                                        _rowValues(7) = FormatCellValue(Row, D, PwrLoYB(Row), _propsFormat)
                                        _rowValues(9) = FormatCellValue(Row, D, PwrLoZ(Row), _propsFormat)
                                        _rowValues(11) = FormatCellValue(Row, D, PwrLoZB(Row), _propsFormat)
                                    End If
                                End With
                                AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _
                                    _rowValues(8), 0, _rowValues(9), 0, _rowValues(10), 0, _rowValues(11), 0, ReportSink, "", 0)

                        End Select
                    Next Row

                    ' Closing text for the scenario's table, appended after its last row.
                    If D < LookCount Then
                        AutoReportModule.AddFooterText(StringTable.ReadString(1125073), 0, ReportSink, 0)
                    ElseIf D = LookCount And LookCount = _completedStages Then
                        AutoReportModule.AddFooterText(StringTable.ReadString(1125261), 0, ReportSink, 0)
                    End If

                    ' Applies the keep-together layout to the block just written, once per
                    ' scenario; the numeric arguments go to AutoReportModule unchanged.
                    AutoReportModule.ApplyKeepTogetherLayout(ReportSink, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, _
                        Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
                Next K
            Else

                ' No look remains. No replicate is simulated, and each scenario that passes the
                ' same skip tests gets only a summary block.
                For K = 1 To Looks(0).NumDels

                    If K = 1 And Looks(0).DelDesignFlag = 0 Then Continue For
                    If K = 2 And Looks(0).DelDataFlag = 0 Then Continue For

                    DataHeaderShown = 0
                    ' RunCount ends at 1 here for the caller, one block per scenario.
                    RunCount = 0
                    If RunCount = 0 Or DataHeaderShown = 0 Then

                        DataHeaderShown = 1
                        If K = 2 Then
                            ' For K = 2 the difference in the title comes from the observed means
                            ' of the final look, Looks(LookCount).M1.Mean minus M2.Mean; other
                            ' scenarios show their stored Delta.
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(Looks(LookCount).M1.Mean - Looks(LookCount).M2.Mean, StringTable.ReadString(181898)), 0, ReportSink)
                        Else
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(Looks(D).Del(K).Delta, StringTable.ReadString(181898)), 0, ReportSink)
                        End If
                        ' A fixed StringTable entry takes the place of the replicate count, since
                        ' no replicates are drawn in this branch.
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, StringTable.ReadString(167297), 0, ReportSink, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, Looks(0).AltHypoStr, 0, ReportSink, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, Looks(0).NIM, 0, ReportSink, 3)
                        If K = 2 Then
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814453), 0, ListSamples.FormatNumberValue(Looks(LookCount).M1.Mean, StringTable.ReadString(181898)), 0, ReportSink, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, ListSamples.FormatNumberValue(Looks(LookCount).M2.Mean, StringTable.ReadString(181898)), 0, ReportSink, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, ListSamples.FormatNumberValue(Looks(LookCount).M1.Mean - Looks(LookCount).M2.Mean, StringTable.ReadString(181898)), 0, ReportSink, 3)
                        Else
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814453), 0, Looks(0).Del(K).M1, 0, ReportSink, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, Looks(0).Del(K).M2, 0, ReportSink, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, Looks(0).Del(K).Delta, 0, ReportSink, 3)
                        End If

                    End If
                    RunCount = RunCount + 1
                    ' An empty line and then a closing message end the block, which is then laid
                    ' out with the same arguments as in the simulation branch.
                    AutoReportModule.AppendFormattedNumber("", 0, ReportSink, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125261), 0, ReportSink, 3)
                    AutoReportModule.ApplyKeepTogetherLayout(ReportSink, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, _
                        Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
                Next K
            End If

        End Sub
    End Class
End Namespace
