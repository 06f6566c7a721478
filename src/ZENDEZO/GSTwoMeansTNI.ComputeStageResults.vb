' Simulates the rest of a two-group sequential trial from a given look, then reports how often the
' simulated t-statistics pass each boundary, as one report block per enabled effect size. The
' first block fills TStatBE. For each effect size and replicate it keeps the observed values of
' the current look and adds normal draws up to the last look's sample size. It then computes a
' margin-shifted t-statistic at every later look. The second block walks all looks, converts the z
' boundaries stored on _looks to t with each look's df, counts replicates past them and turns the
' counts into probabilities. At the final look nothing is simulated and only a summary block is
' written.
Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class GSTwoMeansTNI
        ''' <summary>
        ''' For an interim look LookNum, simulates SimulationCount continuations of the trial for each enabled
        ''' effect size. It records the t-statistic at every remaining look, counts boundary
        ''' crossings, and writes one report table per effect size. curr is reset to 0 for each
        ''' effect size and counts the rows written.
        ''' </summary>
        Private Sub ComputeStageResults(ByVal LookNum As Integer, ByRef curr As Integer)

            ' Per-replicate stop marks, indexed 1..SimulationCount: 0 while the replicate is still running,
            ' 1 once it has crossed a stopping boundary at an earlier look. They are allocated
            ' only when Count = 0 and are read only when Count is not 1.
            Dim SmplLabel() As Integer, SmplLabel2() As Integer
            Dim StDev As Double
            ' TStatBE(j, k, Rep) holds the simulated t-statistic for effect size j, at look
            ' LookNum + k, in replicate Rep; index 0 of each dimension is unused. With StageCount
            ' = 5 and LookNum = 2, k runs 1..3 for looks 3, 4 and 5. The report code reads the
            ' array back with k = LookPnt - LookNum, so both blocks must keep this offset.
            Dim TStatBE(,,) As Double
            Dim Ones() As Integer, Twos() As Integer
            ' Crossing counts for the BE, BH, BFE and BFH boundaries at one look. Each is set to
            ' zero just before that look's replicate scan, so a count never spans two looks.
            Dim nBE, nBH, nBFE, nBFH As Integer
            Dim Sum As Double, d11 As Double, d22 As Double
            Dim k As Integer, j As Integer, Rep As Integer, c As Integer, NRep As Integer
            Dim FinalMark As String
            Dim Cnt1 As Integer, Cnt2 As Integer
            Dim MeanDiff As Double, DelLevel As Double
            Dim NumGSLooks1 As Integer, NewSampSize1 As Integer, SmplCnt1 As Integer
            Dim NumGSLooks2 As Integer, NewSampSize2 As Integer, SmplCnt2 As Integer
            ' Probabilities per look, indexed 1..StageCount. They are re-created for each effect
            ' size, so entries for looks at or before LookNum stay 0 and nothing leaks from the
            ' previous table.
            Dim ProbBE(), ProbBH(), ProbBFE(), ProbBFH() As Double
            Dim SD1 As Double, SD2 As Double, SS1 As Double, SS2 As Double
            Dim SumSq As Double, Var1 As Double, Var2 As Double, VarDiff As Double
            Dim Mean1 As Double, Mean2 As Double
            ' RowMean1 holds the values already present for group 1 at the current look and is
            ' copied once. Ones1 is rebuilt for every replicate from those values plus fresh
            ' draws. Its first N1(look) entries are therefore the cumulative group-1 sample of any
            ' later look; RowMean2 and Twos1 do the same for group 2.
            Dim RowMean1(), Ones1() As Double
            Dim RowMean2(), Twos1() As Double
            Dim TStat As Double
            Dim StrtPnt As Integer
            Dim Combos As Object
            Dim DelFlag As Integer, LookPnt As Integer
            Dim NPrefix As String
            Dim Ct As Integer

            ' Simulation is only needed while looks remain. At LookNum = StageCount the report
            ' block below takes its else branch and writes a summary without reading TStatBE.
            If LookNum < StageCount Then

                ' Per-group sample sizes at the last look, rounded with RoundToInt. They set the
                ' length of each replicate's data, and every later look reads a prefix of that
                ' length.
                NewSampSize1 = SpecialFunctions.RoundToInt(_looks(LookNum).N1(StageCount))
                NewSampSize2 = SpecialFunctions.RoundToInt(_looks(LookNum).N2(StageCount))

                ' Number of values already observed per group at the current look; these start
                ' every replicate unchanged. With 20 observed and a last-look size of 60, each
                ' replicate draws 40 new values for that group.
                NumGSLooks1 = CInt(_looks(LookNum).M1.N)
                NumGSLooks2 = CInt(_looks(LookNum).M2.N)

                ' Arrays here are 1-based to match the observation and look numbering of _looks;
                ' slot 0 is left unused.
                ReDim RowMean1(NumGSLooks1)
                ReDim RowMean2(NumGSLooks2)

                For k = 1 To NumGSLooks1
                    RowMean1(k) = _looks(LookNum).X1(k)
                Next k
                For k = 1 To NumGSLooks2
                    RowMean2(k) = _looks(LookNum).X2(k)
                Next k

                ' Allocated once for all effect sizes. Slots for a skipped j are never filled and
                ' never read, because the report loop skips the same j values with the same two
                ' tests.
                ReDim TStatBE(_looks(0).NumDels, StageCount - LookNum, SimulationCount)
                For j = 1 To _looks(0).NumDels

                    ' The two skip flags apply only to j = 1 and j = 2. Any higher j is always
                    ' simulated and takes the design branch for its centres. The report loop
                    ' repeats these exact tests, so both loops see the same set of effect sizes.
                    If j = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
                    If j = 2 And _looks(0).DelDataFlag = 0 Then Continue For

                    For NRep = 1 To SimulationCount

                        ' Progress note every 1000 replicates; SimulationCount = 5000 writes five notes.
                        If NRep Mod 1000 = 0 Then
                            With _outputPanel
                                ' The progress text goes to the notes box of _outputPanel and is
                                ' built from three string-table pieces around NRep and
                                ' SimulationCount.
                                StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1124510) & NRep.ToString() & StringTable.ReadString(49839) & SimulationCount.ToString() & StringTable.ReadString(37224))
                            End With
                        End If

                        ' Re-created for each replicate so that no draw from an earlier replicate
                        ' survives. The upper bound is the last-look size, and the loops below
                        ' fill slots 1 to NewSampSize1 completely.
                        ReDim Ones1(NewSampSize1)
                        ReDim Twos1(NewSampSize2)

                        ' The observed prefix is identical in every replicate, so only the drawn
                        ' tail varies between replicates.
                        For c = 1 To NumGSLooks1
                            Ones1(c) = RowMean1(c)
                        Next c

                        ' Each missing value is SampleNormal(1) multiplied by a spread and shifted
                        ' by a centre. For j = 2 after an interim look, both spread and centre
                        ' come from the observed group summary M1. For other j after an interim
                        ' look, the spread is observed but the centre is the design mean
                        ' Del(j).M1. At look 0 every j uses Del(j).M1 and Sigma1(0). If
                        ' NumGSLooks1 already equals NewSampSize1, the loop draws nothing.
                        For c = NumGSLooks1 + 1 To NewSampSize1
                            If j = 2 Then
                                If LookNum > 0 Then
                                    Ones1(c) = DistributionModule.SampleNormal(1) * _looks(LookNum).M1.StdDev + _looks(LookNum).M1.Mean
                                Else
                                    Ones1(c) = DistributionModule.SampleNormal(1) * _groupMeanType.Sigma1(0) + _looks(0).Del(j).M1
                                End If
                            ElseIf LookNum > 0 Then
                                Ones1(c) = DistributionModule.SampleNormal(1) * _looks(LookNum).M1.StdDev + _looks(0).Del(j).M1
                            Else
                                Ones1(c) = DistributionModule.SampleNormal(1) * _groupMeanType.Sigma1(0) + _looks(0).Del(j).M1
                            End If
                        Next c

                        ' Group 2 is filled by the same rules, using M2, Sigma2(0) and Del(j).M2
                        ' in place of the group-1 fields.
                        For c = 1 To NumGSLooks2
                            Twos1(c) = RowMean2(c)
                        Next c

                        For c = NumGSLooks2 + 1 To NewSampSize2
                            If j = 2 Then
                                If LookNum > 0 Then
                                    Twos1(c) = DistributionModule.SampleNormal(1) * _looks(LookNum).M2.StdDev + _looks(LookNum).M2.Mean
                                Else
                                    Twos1(c) = DistributionModule.SampleNormal(1) * _groupMeanType.Sigma2(0) + _looks(0).Del(j).M2
                                End If
                            ElseIf LookNum > 0 Then
                                Twos1(c) = DistributionModule.SampleNormal(1) * _looks(LookNum).M2.StdDev + _looks(0).Del(j).M2
                            Else
                                Twos1(c) = DistributionModule.SampleNormal(1) * _groupMeanType.Sigma2(0) + _looks(0).Del(j).M2
                            End If
                        Next c

                        ' One pass per remaining look. Look LookNum + k reads the cumulative sizes
                        ' planned on the current look's N1 and N2. Every later look of a replicate
                        ' is therefore analysed on a longer prefix of the same simulated data, not
                        ' on fresh data.
                        For k = 1 To StageCount - LookNum

                            ' With N1 = 20, 40, 60 for looks 1..3 and LookNum = 1, k = 1 reads the
                            ' first 40 values of Ones1 and k = 2 reads all 60.
                            SmplCnt1 = SpecialFunctions.RoundToInt(_looks(LookNum).N1(LookNum + k))
                            SmplCnt2 = SpecialFunctions.RoundToInt(_looks(LookNum).N2(LookNum + k))

                            ' Plain arithmetic mean of the first SmplCnt1 values. The / operator
                            ' divides in Double, so SmplCnt1 = 0 gives 0/0 = NaN here rather than
                            ' an exception.
                            Mean1 = 0.0
                            For Cnt1 = 1 To SmplCnt1
                                Mean1 += Ones1(Cnt1)
                            Next Cnt1
                            Mean1 /= SmplCnt1

                            ' Sum of squared deviations from the mean. The subtraction goes
                            ' through SafeAdd, and d22 copies d11 so that the product is the
                            ' square. Example: values 4, 6, 8 have mean 6 and SumSq = 4 + 0 + 4 =
                            ' 8.
                            SumSq = 0.0
                            For Cnt1 = 1 To SmplCnt1
                                d11 = SpecialFunctions.SafeAdd(Ones1(Cnt1), -Mean1)
                                d22 = d11
                                SumSq += d11 * d22
                            Next Cnt1

                            ' SS1 keeps the raw sum of squares for the separate-variance formula.
                            ' Var1 divides it by n - 1, so 4, 6, 8 give Var1 = 8 / 2 = 4 and SD1 =
                            ' 2. With a single value the division is 0 / 0, but Var1 is only read
                            ' below when both counts are at least 2.
                            SS1 = SumSq
                            Var1 = SumSq / (SmplCnt1 - 1.0)
                            SD1 = Math.Sqrt(Var1)

                            Mean2 = 0.0
                            For Cnt2 = 1 To SmplCnt2
                                Mean2 += Twos1(Cnt2)
                            Next Cnt2
                            Mean2 /= SmplCnt2

                            SumSq = 0.0
                            For Cnt2 = 1 To SmplCnt2
                                d11 = SpecialFunctions.SafeAdd(Twos1(Cnt2), -Mean2)
                                d22 = d11
                                SumSq += d11 * d22
                            Next Cnt2

                            ' Same computation for group 2, giving SS2 and Var2 for the two
                            ' standard-error formulas below.
                            SS2 = SumSq
                            Var2 = SumSq / (SmplCnt2 - 1.0)
                            SD2 = Math.Sqrt(Var2)

                            MeanDiff = Mean1 - Mean2
                            ' The margin shifts the mean difference by direction: AlternativeHypo
                            ' = 1 subtracts NIM, any other value adds it. Example: Mean1 = 10,
                            ' Mean2 = 9, NIM = 2 gives DelLevel = -1 for AlternativeHypo 1 and 3
                            ' otherwise. The report block sets AlternativeHypo on _looks(0) itself
                            ' for designs 2, 5 and 8, so a later call of this method reads the
                            ' changed value here.
                            If _looks(0).AlternativeHypo = 1 Then
                                DelLevel = Mean1 - Mean2 - _looks(0).NIM
                            Else
                                DelLevel = Mean1 - Mean2 + _looks(0).NIM
                            End If

                            ' The standard error is only recomputed when both groups have at least
                            ' one value. Inside, each variance term further needs at least two
                            ' values to contribute.
                            If SmplCnt1 > 0 And SmplCnt2 > 0 Then

                                VarDiff = 0.0
                                ' tType = 0 adds the two variances separately: VarDiff = s1²/n1 +
                                ' s2²/n2. Example: n1 = 10 with SS1 = 90 gives 90/9/10 = 1, and n2
                                ' = 10 with SS2 = 360 gives 4, so VarDiff = 5 and StDev ≈ 2.236. A
                                ' group with fewer than two values adds nothing.
                                If _groupMeanType.tType = 0 Then
                                    If SmplCnt1 >= 2 Then
                                        VarDiff = SS1 / (SmplCnt1 - 1.0) / SmplCnt1
                                    End If
                                    If SmplCnt2 >= 2 Then
                                        VarDiff += SS2 / (SmplCnt2 - 1.0) / SmplCnt2
                                    End If
                                    ' The square root is skipped only when StDev holds exactly
                                    ' -1.7E+308. This method never assigns that value to StDev.
                                    If StDev <> -1.7E+308 Then
                                        StDev = Math.Sqrt(VarDiff)
                                    End If
                                Else
                                    ' Otherwise the variances are pooled, ((n1-1)s1² +
                                    ' (n2-1)s2²)/(n1+n2-2), and scaled by 1/n1 + 1/n2. In VB, / is
                                    ' Double division, so 1/10 is 0.1 and not 0. Example: n1 = n2
                                    ' = 10 with s1² = 4 and s2² = 6 pools to 5, which scales by
                                    ' 0.2 to VarDiff = 1 and StDev = 1. If either group has fewer
                                    ' than two values, VarDiff stays 0.
                                    If SmplCnt1 >= 2 And SmplCnt2 >= 2 Then
                                        VarDiff = ((SmplCnt1 - 1.0) * Var1 + (SmplCnt2 - 1.0) * Var2) _
                                          / (SmplCnt1 + SmplCnt2 - 2)
                                        VarDiff *= 1 / SmplCnt1 + 1 / SmplCnt2
                                    End If

                                    If StDev <> -1.7E+308 Then
                                        StDev = Math.Sqrt(VarDiff)
                                    End If
                                End If
                            End If

                            ' The stored statistic is the margin-shifted difference over the
                            ' standard error; DelLevel = 3 with StDev = 1.5 gives 2. The report
                            ' block compares this value with boundaries converted from z to t for
                            ' the same look.
                            TStat = DelLevel / StDev
                            TStatBE(j, k, NRep) = TStat
                        Next k
                    Next NRep
                Next j
            End If

            ' The report block uses the same LookNum test, so TStatBE is only read on the path
            ' that filled it.
            If LookNum < StageCount Then

                ' The write goes to the shared _looks entry, so element 0 of BE.LoSpentCum stays 0
                ' after this method returns.
                _looks(LookNum).BE.LoSpentCum(0) = 0.0
                Combos = SpecialFunctions.CountCombinations(LookNum, StageCount - 1)
                StrtPnt = 0

                ' One table per enabled effect size, in the same j order as the simulation. curr
                ' is reset for each table and ends at StageCount, one count per row.
                For j = 1 To _looks(0).NumDels

                    If j = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
                    If j = 2 And _looks(0).DelDataFlag = 0 Then Continue For

                    DelFlag = 0
                    curr = 0

                    ' When Count = 0 both mark arrays are re-created for each effect size. All
                    ' replicates then start unmarked, and stops from one table never carry into
                    ' the next.
                    If Count = 0 Then
                        ReDim SmplLabel(SimulationCount), SmplLabel2(SimulationCount), Ones(SimulationCount), Twos(SimulationCount)
                    End If
                    ' Fresh probability arrays per table. Rows for looks at or before LookNum keep
                    ' 0 and show whatever FormatBoundary makes of that.
                    ReDim ProbBE(StageCount), ProbBH(StageCount), ProbBFE(StageCount), ProbBFH(StageCount)
                    Sum = 0.0

                    ' One row per look from 1 to StageCount. Rows up to LookNum describe looks
                    ' already reached and carry observed values; later rows carry simulated
                    ' probabilities.
                    For LookPnt = 1 To StageCount

                        ' True only on the first row. Both curr and DelFlag are 0 before it and
                        ' both change during it, so the title and header lines are written once
                        ' per table, ahead of every row.
                        If curr = 0 Or DelFlag = 0 Then
                            DelFlag = 1
                            ' The title carries the Delta stored for effect size j on the current
                            ' look, formatted with the same string-table pattern used for the
                            ' means.
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(LookNum).Del(j).Delta, StringTable.ReadString(181898)), 0, _heType)
                            ' The replicate count is formatted with the plain "0" pattern, so it
                            ' shows without decimals.
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, ListSamples.FormatNumberValue(SimulationCount, "0"), 0, _heType, 3)
                            ' Records RandomSeed in the header, together with SeedWasGenerated,
                            ' via TextBuilder.FormatSeed.
                            AutoReportModule.AppendFormattedNumber(TextBuilder.FormatSeed(RandomSeed, SeedWasGenerated, StringTable.ReadString(532631)), 0, _heType, 3)
                            ' Binding rules and design notes are both taken from the design entry
                            ' _looks(0); Count is passed through to the notes.
                            PlotFrameLayout.AddBindingRules(_looks(0), _heType)
                            PlotFrameLayout.WriteDesignNotes(Count, _looks(0), _heType)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _heType, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, _heType, 3)
                            ' The means shown match those used to centre the draws. For j = 2
                            ' after an interim look they are the observed group means and the
                            ' current look's Delta. For j = 2 at look 0, and for every other j,
                            ' they are the design values from _looks(0).Del(j).
                            If j = 2 Then
                                If LookNum > 0 Then
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785673), 0, ListSamples.FormatNumberValue(_looks(LookNum).M1.Mean, StringTable.ReadString(181898)), 0, _heType, 3)
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785680), 0, ListSamples.FormatNumberValue(_looks(LookNum).M2.Mean, StringTable.ReadString(181898)), 0, _heType, 3)
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, ListSamples.FormatNumberValue(_looks(LookNum).Del(j).Delta, StringTable.ReadString(181898)), 0, _heType, 3)
                                Else
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785673), 0, _looks(0).Del(j).M1, 0, _heType, 3)
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785680), 0, _looks(0).Del(j).M2, 0, _heType, 3)
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(j).Delta, 0, _heType, 3)
                                End If
                            Else
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785673), 0, _looks(0).Del(j).M1, 0, _heType, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785680), 0, _looks(0).Del(j).M2, 0, _heType, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(j).Delta, 0, _heType, 3)
                            End If
                            ' Shown from _looks(LookNum) for every j. At look 0 the draws used
                            ' Sigma1(0) and Sigma2(0) instead.
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1134820), 0, _looks(LookNum).M1.StdDev, 0, _heType, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1134827), 0, _looks(LookNum).M2.StdDev, 0, _heType, 3)
                            ' The design code picks the header layout, and it must match the row
                            ' layout chosen by the second Select Case on GSDesign. Design 1 has
                            ' one boundary/probability pair; 2, 3, 4 and 7 have two; 5, 6, 8 and 9
                            ' have four. Any other code writes neither header nor rows.
                            Select Case _looks(0).GSDesign
                                Case 1
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(905604), 0, _heType)
                                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _heType)
                                Case 2, 3
                                    ' Design 2 is always reported with AlternativeHypo = 2. The
                                    ' assignment changes _looks(0) itself, so the row code and
                                    ' later calls see the same direction.
                                    If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1124648), 0, "", 0, StringTable.ReadString(1124685), 0, _heType)
                                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _heType)
                                Case 4
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, _heType)
                                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _heType)
                                Case 5, 6
                                    If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                                    ' The first header line of the four-pair layout puts its two
                                    ' group labels in an order that depends on direction, swapped
                                    ' when AlternativeHypo is not 2.
                                    If _looks(0).AlternativeHypo = 2 Then
                                        AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, _heType)
                                    Else
                                        AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, _heType)
                                    End If
                                    AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, _heType)
                                    AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, _heType)
                                Case 7
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, _heType)
                                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _heType)
                                Case 8, 9
                                    ' Design 8 forces AlternativeHypo = 2 on _looks(0), just as
                                    ' design 5 does above.
                                    If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                                    If _looks(0).AlternativeHypo = 2 Then
                                        AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, _heType)
                                    Else
                                        AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, _heType)
                                    End If
                                    AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, _heType)
                                    AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, _heType)
                            End Select
                        End If

                        ' Counts the rows written to the current table; the first-row header test
                        ' above depends on it.
                        curr += 1

                        If LookNum = StageCount And LookPnt = StageCount And StageCount = _baselineIndex Then
                            FinalMark = StringTable.ReadString(195739)
                        Else
                            FinalMark = ""
                        End If

                        ' A fresh 21-slot row per look. At most slots 0 to 11 are filled,
                        ' depending on the design, and the rest stay Nothing.
                        _rowValues = New Object(20) {}
                        ' Sizes of looks after LookNum get the prefix string; sizes of looks
                        ' already reached are shown bare.
                        If LookPnt > LookNum Then
                            NPrefix = StringTable.ReadString(195739)
                        Else
                            NPrefix = ""
                        End If
                        ' Slot 0 is the look number and slots 1 and 2 are the per-group sizes the
                        ' current look holds for that look, formatted with _countFormat.
                        _rowValues(0) = LookPnt.ToString()
                        _rowValues(1) = NPrefix & ListSamples.FormatNumberValue(_looks(LookNum).N1(LookPnt), _countFormat)
                        _rowValues(2) = NPrefix & ListSamples.FormatNumberValue(_looks(LookNum).N2(LookPnt), _countFormat)
                        ' Reached looks show the stored Z of that look, formatted with Header. If
                        ' the current look's Z is -1.7E+308, slot 3 is left Nothing. Later looks
                        ' get an empty string.
                        If LookPnt <= LookNum Then
                            If _looks(LookNum).Z <> -1.7E+308 Then
                                _rowValues(3) = ListSamples.FormatNumberValue(_looks(LookPnt).Z, Header)
                            End If
                        Else
                            _rowValues(3) = ""
                        End If

                        Select Case _looks(0).GSDesign
                            Case 1
                                With _looks(LookNum)
                                    ' AlternativeHypo = 2 uses the upper boundary HiBndZ with >;
                                    ' any other value uses the lower LoBndZ with <. The displayed
                                    ' value passes through TenToMissing before ConvertZtoT, while
                                    ' the comparisons convert the raw boundary. Both use the df of
                                    ' that look.
                                    If _looks(0).AlternativeHypo = 2 Then
                                        _rowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(LookPnt)), .df(LookPnt)), ErrorMessage)
                                        ' Crossings are only counted for looks after LookNum. For
                                        ' earlier rows ProbBE keeps its zero and FormatBoundary
                                        ' receives both look numbers.
                                        If LookPnt > LookNum Then
                                            nBE = 0
                                            ' With Count = 1 each look counts every replicate
                                            ' whose t-statistic lies past the boundary, with no
                                            ' memory of earlier looks, so a replicate can add to
                                            ' several looks. With any other Count, a replicate is
                                            ' counted only at the first look where it crosses;
                                            ' SmplLabel then marks it as stopped and it is skipped
                                            ' at every later look. Example with SimulationCount = 1000: 200
                                            ' replicates cross at look 2 and 150 of them are still
                                            ' past the boundary at look 3. With Count = 1, look 3
                                            ' counts those 150 again; otherwise it counts none of
                                            ' them.
                                            If Count = 1 Then
                                                For Rep = 1 To SimulationCount
                                                    If TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BE.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                        nBE += 1
                                                    End If
                                                Next Rep
                                            Else
                                                For Rep = 1 To SimulationCount
                                                    If SmplLabel(Rep) = 0 Then
                                                        If TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BE.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                            nBE += 1
                                                            SmplLabel(Rep) = 1
                                                        End If
                                                    End If
                                                Next Rep
                                            End If
                                            ' The count is divided by SimulationCount, which includes
                                            ' replicates that stopped earlier. The result is
                                            ' therefore an unconditional probability of crossing
                                            ' at this look, not one conditional on reaching it.
                                            ProbBE(LookPnt) = nBE / SimulationCount
                                        End If
                                    Else
                                        ' Mirror of the upper-boundary branch: the lower BE
                                        ' boundary is shown, and the simulated t must fall below
                                        ' it to count.
                                        _rowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(LookPnt)), .df(LookPnt)), ErrorMessage)
                                        If LookPnt > LookNum Then
                                            nBE = 0
                                            If Count = 1 Then
                                                For Rep = 1 To SimulationCount
                                                    If TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BE.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                        nBE += 1
                                                    End If
                                                Next Rep
                                            Else
                                                For Rep = 1 To SimulationCount
                                                    If SmplLabel(Rep) = 0 Then
                                                        If TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BE.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                            nBE += 1
                                                            SmplLabel(Rep) = 1
                                                        End If
                                                    End If
                                                Next Rep
                                            End If
                                            ProbBE(LookPnt) = nBE / SimulationCount
                                        End If
                                    End If
                                End With
                                ' Design 1 rows carry six cells, matching the two six-column
                                ' header lines written on the first row.
                                _rowValues(5) = FormatBoundary(LookPnt, LookNum, ProbBE(LookPnt), _propsFormat)
                                AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _heType, "", 0)

                            Case 2, 3
                                With _looks(LookNum)
                                    ' Repeated here because the header code set AlternativeHypo
                                    ' only on the first row; both places set the same value.
                                    If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                                    ' With AlternativeHypo = 2, BE is tested as an upper boundary
                                    ' and BH as a lower one; otherwise the directions swap. Slots
                                    ' 4/5 hold BE and 6/7 hold BH.
                                    If _looks(0).AlternativeHypo = 2 Then
                                        _rowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(LookPnt)), .df(LookPnt)), ErrorMessage)
                                        _rowValues(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.LoBndZ(LookPnt)), .df(LookPnt)), ErrorMessage)
                                        If LookPnt > LookNum Then
                                            nBE = 0
                                            nBH = 0
                                            ' With Count = 1 the ElseIf lets a replicate add to at
                                            ' most one of the two counts at a look. BE is tested
                                            ' first, so it wins if both tests hold.
                                            If Count = 1 Then
                                                For Rep = 1 To SimulationCount
                                                    If TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BE.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                        nBE += 1
                                                    ElseIf TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BH.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                        nBH += 1
                                                    End If
                                                Next Rep
                                            Else
                                                ' Otherwise BE and BH keep separate stop marks, so
                                                ' within a table each boundary counts a replicate at
                                                ' most once. A replicate marked for BE at look 3 can
                                                ' still be counted for BH at look 4, and the
                                                ' reverse.
                                                For Rep = 1 To SimulationCount
                                                    If SmplLabel(Rep) = 0 Then
                                                        If TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BE.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                            nBE += 1
                                                            SmplLabel(Rep) = 1
                                                        End If
                                                    End If
                                                    If SmplLabel2(Rep) = 0 Then
                                                        If TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BH.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                            nBH += 1
                                                            SmplLabel2(Rep) = 1
                                                        End If
                                                    End If
                                                Next Rep
                                            End If
                                            ' Probabilities across looks add up to the share of
                                            ' replicates ever counted for that boundary when Count
                                            ' is not 1. Example with SimulationCount = 1000: 200
                                            ' counted at look 2 and 100 at look 3 give 0.2 and
                                            ' 0.1, which is 0.3 overall.
                                            ProbBE(LookPnt) = nBE / SimulationCount
                                            ProbBH(LookPnt) = nBH / SimulationCount
                                        End If
                                        _rowValues(5) = FormatBoundary(LookPnt, LookNum, ProbBE(LookPnt), _propsFormat)
                                        _rowValues(7) = FormatBoundary(LookPnt, LookNum, ProbBH(LookPnt), _propsFormat)
                                    Else
                                        ' Mirror branch: BE is a lower boundary and BH an upper
                                        ' one, with the same counting rules as above.
                                        _rowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(LookPnt)), .df(LookPnt)), ErrorMessage)
                                        _rowValues(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.HiBndZ(LookPnt)), .df(LookPnt)), ErrorMessage)
                                        If LookPnt > LookNum Then
                                            nBE = 0
                                            nBH = 0
                                            If Count = 1 Then
                                                For Rep = 1 To SimulationCount
                                                    If TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BE.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                        nBE += 1
                                                    ElseIf TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BH.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                        nBH += 1
                                                    End If
                                                Next Rep
                                            Else
                                                For Rep = 1 To SimulationCount
                                                    If SmplLabel(Rep) = 0 Then
                                                        If TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BE.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                            nBE += 1
                                                            SmplLabel(Rep) = 1
                                                        End If
                                                    End If
                                                    If SmplLabel2(Rep) = 0 Then
                                                        If TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BH.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                            nBH += 1
                                                            SmplLabel2(Rep) = 1
                                                        End If
                                                    End If
                                                Next Rep
                                            End If
                                            ProbBE(LookPnt) = nBE / SimulationCount
                                            ProbBH(LookPnt) = nBH / SimulationCount
                                        End If
                                        _rowValues(5) = FormatBoundary(LookPnt, LookNum, ProbBE(LookPnt), _propsFormat)
                                        _rowValues(7) = FormatBoundary(LookPnt, LookNum, ProbBH(LookPnt), _propsFormat)
                                    End If
                                End With
                                ' Two-pair rows carry eight cells, matching the eight-column
                                ' header written for designs 2 and 3.
                                AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _heType, "", 0)

                            Case 4
                                With _looks(LookNum)
                                    ' Design 4 has BE in slots 4/5 and BFE in 6/7. Unlike designs
                                    ' 2, 5 and 8, it does not override AlternativeHypo.
                                    If _looks(0).AlternativeHypo = 2 Then
                                        _rowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(LookPnt)), .df(LookPnt)), ErrorMessage)
                                        _rowValues(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.LoBndZ(LookPnt)), .df(LookPnt)), ErrorMessage)
                                        If LookPnt > LookNum Then
                                            nBE = 0
                                            nBFE = 0
                                            ' With Count = 1 a replicate adds to at most one of
                                            ' nBE and nBFE per look, and BE is tested first.
                                            If Count = 1 Then
                                                For Rep = 1 To SimulationCount
                                                    If TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BE.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                        nBE += 1
                                                    ElseIf TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BFE.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                        nBFE += 1
                                                    End If
                                                Next Rep
                                            Else
                                                ' BE is tested first and marks the replicate. When
                                                ' BFE.Binding is 0, BFE counts only replicates still
                                                ' unmarked after that test and marks them too, so a
                                                ' replicate adds to at most one of the two counts
                                                ' across all looks. For any other Binding value,
                                                ' every replicate past BFE is counted at each look,
                                                ' stopped or not, and none is marked.
                                                For Rep = 1 To SimulationCount
                                                    If SmplLabel(Rep) = 0 Then
                                                        If TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BE.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                            nBE += 1
                                                            SmplLabel(Rep) = 1
                                                        End If
                                                    End If
                                                    ' Example with a replicate past BFE at look 2 and
                                                    ' past BE at look 3: with Binding 0 it counts once
                                                    ' for BFE at look 2. With any other Binding value it
                                                    ' counts for BFE at look 2 and for BE at look 3.
                                                    If _looks(0).BFE.Binding = 0 Then
                                                        If SmplLabel(Rep) = 0 Then
                                                            If TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BFE.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                                nBFE += 1
                                                                SmplLabel(Rep) = 1
                                                            End If
                                                        End If
                                                    ElseIf TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BFE.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                        nBFE += 1
                                                    End If
                                                Next Rep
                                            End If
                                            ' Both probabilities use SimulationCount as their
                                            ' denominator, so they are shares of all replicates
                                            ' and not of those still running.
                                            ProbBE(LookPnt) = nBE / SimulationCount
                                            ProbBFE(LookPnt) = nBFE / SimulationCount
                                        End If
                                        _rowValues(5) = FormatBoundary(LookPnt, LookNum, ProbBE(LookPnt), _propsFormat)
                                        _rowValues(7) = FormatBoundary(LookPnt, LookNum, ProbBFE(LookPnt), _propsFormat)
                                    Else
                                        ' Mirror branch: BE is a lower boundary, and the futility
                                        ' region lies above the BFE upper boundary.
                                        _rowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(LookPnt)), .df(LookPnt)), ErrorMessage)
                                        _rowValues(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.HiBndZ(LookPnt)), .df(LookPnt)), ErrorMessage)
                                        If LookPnt > LookNum Then
                                            nBE = 0
                                            nBFE = 0
                                            If Count = 1 Then
                                                For Rep = 1 To SimulationCount
                                                    If TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BE.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                        nBE += 1
                                                    ElseIf TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BFE.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                        nBFE += 1
                                                    End If
                                                Next Rep
                                            Else
                                                For Rep = 1 To SimulationCount
                                                    If SmplLabel(Rep) = 0 Then
                                                        If TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BE.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                            nBE += 1
                                                            SmplLabel(Rep) = 1
                                                        End If
                                                    End If
                                                    If _looks(0).BFE.Binding = 0 Then
                                                        If SmplLabel(Rep) = 0 Then
                                                            If TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BFE.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                                nBFE += 1
                                                                SmplLabel(Rep) = 1
                                                            End If
                                                        End If
                                                    ElseIf TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BFE.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                        nBFE += 1
                                                    End If
                                                Next Rep
                                            End If
                                            ProbBE(LookPnt) = nBE / SimulationCount
                                            ProbBFE(LookPnt) = nBFE / SimulationCount
                                        End If
                                        _rowValues(5) = FormatBoundary(LookPnt, LookNum, ProbBE(LookPnt), _propsFormat)
                                        _rowValues(7) = FormatBoundary(LookPnt, LookNum, ProbBFE(LookPnt), _propsFormat)
                                    End If
                                End With
                                ' Eight cells per row, matching the design-4 header.
                                AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _heType, "", 0)

                            Case 5, 6
                                With _looks(LookNum)
                                    If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                                    ' Four boundaries: BE in slots 4/5, BFE in 6/7, BH in 8/9 and
                                    ' BFH in 10/11. With AlternativeHypo = 2, BE is upper, BH
                                    ' lower, and the futility region is below BFE and above BFH;
                                    ' the mirror branch swaps all of these.
                                    If _looks(0).AlternativeHypo = 2 Then
                                        _rowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(LookPnt)), .df(LookPnt)), ErrorMessage)
                                        _rowValues(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.LoBndZ(LookPnt)), .df(LookPnt)), ErrorMessage)
                                        _rowValues(8) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.LoBndZ(LookPnt)), .df(LookPnt)), ErrorMessage)
                                        _rowValues(10) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFH.HiBndZ(LookPnt)), .df(LookPnt)), ErrorMessage)
                                        If LookPnt > LookNum Then
                                            nBE = 0
                                            nBFE = 0
                                            nBH = 0
                                            nBFH = 0
                                            ' With Count = 1 the BE/BFE pair and the BH/BFH pair
                                            ' are each made exclusive by their ElseIf. The pairs
                                            ' are tested independently, so one replicate can add
                                            ' to one count from each pair at the same look.
                                            If Count = 1 Then
                                                For Rep = 1 To SimulationCount
                                                    If TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BE.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                        nBE += 1
                                                    ElseIf TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BFE.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                        nBFE += 1
                                                    End If
                                                    If TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BH.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                        nBH += 1
                                                    ElseIf TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BFH.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                        nBFH += 1
                                                    End If
                                                Next Rep
                                            Else
                                                ' All four boundaries share the single mark array
                                                ' SmplLabel, tested in the order BE, BH, then
                                                ' futility. A replicate stopped by BE at this look
                                                ' is not tested further, and one stopped by BH skips
                                                ' the futility tests.
                                                For Rep = 1 To SimulationCount
                                                    If SmplLabel(Rep) = 0 Then
                                                        If TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BE.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                            nBE += 1
                                                            SmplLabel(Rep) = 1
                                                        End If
                                                    End If
                                                    If SmplLabel(Rep) = 0 Then
                                                        If TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BH.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                            nBH += 1
                                                            SmplLabel(Rep) = 1
                                                        End If
                                                    End If
                                                    If SmplLabel(Rep) = 0 Then
                                                        ' With both Binding values 0, futility needs the
                                                        ' simulated t to lie past both futility boundaries
                                                        ' at once, and then counts for both and stops the
                                                        ' replicate. Example with BFE at t = 0.5 and BFH at
                                                        ' t = -0.5: t = 0 counts for both and stops; t = 1
                                                        ' counts for neither.
                                                        If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                            If TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BFE.LoBndZ(LookPnt), .df(LookPnt)) And TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BFH.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                                nBFE += 1
                                                                nBFH += 1
                                                                SmplLabel(Rep) = 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                            If TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BFE.LoBndZ(LookPnt), .df(LookPnt)) And TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BFH.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                                nBFE += 1
                                                                SmplLabel(Rep) = 1
                                                            End If
                                                            If TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BFH.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                                nBFH += 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                            If TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BFE.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                                nBFE += 1
                                                            End If
                                                            If TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BFE.LoBndZ(LookPnt), .df(LookPnt)) And TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BFH.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                                nBFH += 1
                                                                SmplLabel(Rep) = 1
                                                            End If
                                                        Else
                                                            If TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BFE.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                                nBFE += 1
                                                            End If
                                                            If TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BFH.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                                nBFH += 1
                                                            End If
                                                        End If
                                                    End If
                                                Next Rep
                                            End If
                                            ' All four probabilities share the denominator SimulationCount.
                                            ' Because the futility counts can overlap, BFE and BFH
                                            ' need not add up with BE and BH to the stop fraction.
                                            ProbBE(LookPnt) = nBE / SimulationCount
                                            ProbBFE(LookPnt) = nBFE / SimulationCount
                                            ProbBH(LookPnt) = nBH / SimulationCount
                                            ProbBFH(LookPnt) = nBFH / SimulationCount
                                        End If
                                        ' All four columns go through FormatBoundary, so reached
                                        ' looks are formatted from the same zero values as in the
                                        ' other designs.
                                        _rowValues(5) = FormatBoundary(LookPnt, LookNum, ProbBE(LookPnt), _propsFormat)
                                        _rowValues(7) = FormatBoundary(LookPnt, LookNum, ProbBFE(LookPnt), _propsFormat)
                                        _rowValues(9) = FormatBoundary(LookPnt, LookNum, ProbBH(LookPnt), _propsFormat)
                                        _rowValues(11) = FormatBoundary(LookPnt, LookNum, ProbBFH(LookPnt), _propsFormat)
                                    Else
                                        ' Mirror branch: BE is a lower boundary and BH an upper
                                        ' one, and the futility region lies above BFE and below
                                        ' BFH. The Binding cases below follow the same pattern
                                        ' with the comparison signs reversed.
                                        _rowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(LookPnt)), .df(LookPnt)), ErrorMessage)
                                        _rowValues(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.HiBndZ(LookPnt)), .df(LookPnt)), ErrorMessage)
                                        _rowValues(8) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.HiBndZ(LookPnt)), .df(LookPnt)), ErrorMessage)
                                        _rowValues(10) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFH.LoBndZ(LookPnt)), .df(LookPnt)), ErrorMessage)
                                        If LookPnt > LookNum Then
                                            nBE = 0
                                            nBFE = 0
                                            nBH = 0
                                            nBFH = 0
                                            ' Same pairing as above: one exclusive pair for BE/BFE
                                            ' and another for BH/BFH, each tested independently.
                                            If Count = 1 Then
                                                For Rep = 1 To SimulationCount
                                                    If TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BE.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                        nBE += 1
                                                    ElseIf TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BFE.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                        nBFE += 1
                                                    End If
                                                    If TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BH.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                        nBH += 1
                                                    ElseIf TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BFH.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                        nBFH += 1
                                                    End If
                                                Next Rep
                                            Else
                                                ' Same order as above with reversed signs: BE, then
                                                ' BH, then the futility rules selected by the two
                                                ' Binding values, all sharing SmplLabel.
                                                For Rep = 1 To SimulationCount
                                                    If SmplLabel(Rep) = 0 Then
                                                        If TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BE.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                            nBE += 1
                                                            SmplLabel(Rep) = 1
                                                        End If
                                                    End If
                                                    If SmplLabel(Rep) = 0 Then
                                                        If TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BH.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                            nBH += 1
                                                            SmplLabel(Rep) = 1
                                                        End If
                                                    End If
                                                    If SmplLabel(Rep) = 0 Then
                                                        If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                            If TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BFE.HiBndZ(LookPnt), .df(LookPnt)) And TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BFH.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                                nBFE += 1
                                                                nBFH += 1
                                                                SmplLabel(Rep) = 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                            If TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BFE.HiBndZ(LookPnt), .df(LookPnt)) And TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BFH.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                                nBFE += 1
                                                                SmplLabel(Rep) = 1
                                                            End If
                                                            If TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BFH.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                                nBFH += 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                            If TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BFE.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                                nBFE += 1
                                                            End If
                                                            If TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BFE.HiBndZ(LookPnt), .df(LookPnt)) And TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BFH.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                                nBFH += 1
                                                                SmplLabel(Rep) = 1
                                                            End If
                                                        Else
                                                            If TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BFE.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                                nBFE += 1
                                                            End If
                                                            If TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BFH.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                                nBFH += 1
                                                            End If
                                                        End If
                                                    End If
                                                Next Rep
                                            End If
                                            ProbBE(LookPnt) = nBE / SimulationCount
                                            ProbBFE(LookPnt) = nBFE / SimulationCount
                                            ProbBH(LookPnt) = nBH / SimulationCount
                                            ProbBFH(LookPnt) = nBFH / SimulationCount
                                        End If
                                        _rowValues(5) = FormatBoundary(LookPnt, LookNum, ProbBE(LookPnt), _propsFormat)
                                        _rowValues(7) = FormatBoundary(LookPnt, LookNum, ProbBFE(LookPnt), _propsFormat)
                                        _rowValues(9) = FormatBoundary(LookPnt, LookNum, ProbBH(LookPnt), _propsFormat)
                                        _rowValues(11) = FormatBoundary(LookPnt, LookNum, ProbBFH(LookPnt), _propsFormat)
                                    End If
                                End With
                                ' Twelve cells go through WriteFormattedValues, matching the
                                ' four-pair headers written with InvokeWithArguments.
                                AutoReportModule.WriteFormattedValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, _rowValues(9), 0, _rowValues(10), 0, _rowValues(11), 0, _heType, "", 0)

                            Case 7
                                With _looks(LookNum)
                                    ' Design 7 counts exactly as design 4: BE first, then BFE,
                                    ' with BFE.Binding deciding whether a futility crossing stops
                                    ' the replicate.
                                    If _looks(0).AlternativeHypo = 2 Then
                                        _rowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(LookPnt)), .df(LookPnt)), ErrorMessage)
                                        _rowValues(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.LoBndZ(LookPnt)), .df(LookPnt)), ErrorMessage)
                                        If LookPnt > LookNum Then
                                            nBE = 0
                                            nBFE = 0
                                            If Count = 1 Then
                                                For Rep = 1 To SimulationCount
                                                    If TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BE.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                        nBE += 1
                                                    ElseIf TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BFE.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                        nBFE += 1
                                                    End If
                                                Next Rep
                                            Else
                                                For Rep = 1 To SimulationCount
                                                    If SmplLabel(Rep) = 0 Then
                                                        If TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BE.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                            nBE += 1
                                                            SmplLabel(Rep) = 1
                                                        End If
                                                    End If
                                                    If _looks(0).BFE.Binding = 0 Then
                                                        If SmplLabel(Rep) = 0 Then
                                                            If TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BFE.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                                nBFE += 1
                                                                SmplLabel(Rep) = 1
                                                            End If
                                                        End If
                                                    ElseIf TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BFE.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                        nBFE += 1
                                                    End If
                                                Next Rep
                                            End If
                                            ProbBE(LookPnt) = nBE / SimulationCount
                                            ProbBFE(LookPnt) = nBFE / SimulationCount
                                        End If
                                        _rowValues(5) = FormatBoundary(LookPnt, LookNum, ProbBE(LookPnt), _propsFormat)
                                        _rowValues(7) = FormatBoundary(LookPnt, LookNum, ProbBFE(LookPnt), _propsFormat)
                                    Else
                                        ' Mirror branch of design 7: BE is a lower boundary and
                                        ' BFE an upper one.
                                        _rowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(LookPnt)), .df(LookPnt)), ErrorMessage)
                                        _rowValues(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.HiBndZ(LookPnt)), .df(LookPnt)), ErrorMessage)
                                        If LookPnt > LookNum Then
                                            nBE = 0
                                            nBFE = 0
                                            If Count = 1 Then
                                                For Rep = 1 To SimulationCount
                                                    If TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BE.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                        nBE += 1
                                                    ElseIf TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BFE.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                        nBFE += 1
                                                    End If
                                                Next Rep
                                            Else
                                                For Rep = 1 To SimulationCount
                                                    If SmplLabel(Rep) = 0 Then
                                                        If TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BE.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                            nBE += 1
                                                            SmplLabel(Rep) = 1
                                                        End If
                                                    End If
                                                    If _looks(0).BFE.Binding = 0 Then
                                                        If SmplLabel(Rep) = 0 Then
                                                            If TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BFE.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                                nBFE += 1
                                                                SmplLabel(Rep) = 1
                                                            End If
                                                        End If
                                                    ElseIf TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BFE.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                        nBFE += 1
                                                    End If
                                                Next Rep
                                            End If
                                            ProbBE(LookPnt) = nBE / SimulationCount
                                            ProbBFE(LookPnt) = nBFE / SimulationCount
                                        End If
                                        _rowValues(5) = FormatBoundary(LookPnt, LookNum, ProbBE(LookPnt), _propsFormat)
                                        _rowValues(7) = FormatBoundary(LookPnt, LookNum, ProbBFE(LookPnt), _propsFormat)
                                    End If
                                End With
                                ' Eight cells per row, matching the design-7 header.
                                AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _heType, "", 0)

                            Case 8, 9
                                With _looks(LookNum)
                                    ' Designs 8 and 9 count exactly as 5 and 6, with design 8
                                    ' forcing AlternativeHypo = 2 on _looks(0) the way design 5
                                    ' does.
                                    If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                                    If _looks(0).AlternativeHypo = 2 Then
                                        _rowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(LookPnt)), .df(LookPnt)), ErrorMessage)
                                        _rowValues(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.LoBndZ(LookPnt)), .df(LookPnt)), ErrorMessage)
                                        _rowValues(8) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.LoBndZ(LookPnt)), .df(LookPnt)), ErrorMessage)
                                        _rowValues(10) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFH.HiBndZ(LookPnt)), .df(LookPnt)), ErrorMessage)
                                        If LookPnt > LookNum Then
                                            nBE = 0
                                            nBFE = 0
                                            nBH = 0
                                            nBFH = 0
                                            ' Independent BE/BFE and BH/BFH pairs, each exclusive
                                            ' per look, as for designs 5 and 6.
                                            If Count = 1 Then
                                                For Rep = 1 To SimulationCount
                                                    If TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BE.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                        nBE += 1
                                                    ElseIf TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BFE.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                        nBFE += 1
                                                    End If
                                                    If TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BH.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                        nBH += 1
                                                    ElseIf TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BFH.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                        nBFH += 1
                                                    End If
                                                Next Rep
                                            Else
                                                ' Shared stop marks tested in the order BE, BH,
                                                ' futility, with the four Binding combinations as
                                                ' described for designs 5 and 6.
                                                For Rep = 1 To SimulationCount
                                                    If SmplLabel(Rep) = 0 Then
                                                        If TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BE.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                            nBE += 1
                                                            SmplLabel(Rep) = 1
                                                        End If
                                                    End If
                                                    If SmplLabel(Rep) = 0 Then
                                                        If TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BH.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                            nBH += 1
                                                            SmplLabel(Rep) = 1
                                                        End If
                                                    End If
                                                    If SmplLabel(Rep) = 0 Then
                                                        If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                            If TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BFE.LoBndZ(LookPnt), .df(LookPnt)) And TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BFH.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                                nBFE += 1
                                                                nBFH += 1
                                                                SmplLabel(Rep) = 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                            If TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BFE.LoBndZ(LookPnt), .df(LookPnt)) And TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BFH.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                                nBFE += 1
                                                                SmplLabel(Rep) = 1
                                                            End If
                                                            If TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BFH.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                                nBFH += 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                            If TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BFE.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                                nBFE += 1
                                                            End If
                                                            If TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BFE.LoBndZ(LookPnt), .df(LookPnt)) And TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BFH.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                                nBFH += 1
                                                                SmplLabel(Rep) = 1
                                                            End If
                                                        Else
                                                            If TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BFE.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                                nBFE += 1
                                                            End If
                                                            If TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BFH.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                                nBFH += 1
                                                            End If
                                                        End If
                                                    End If
                                                Next Rep
                                            End If
                                            ProbBE(LookPnt) = nBE / SimulationCount
                                            ProbBFE(LookPnt) = nBFE / SimulationCount
                                            ProbBH(LookPnt) = nBH / SimulationCount
                                            ProbBFH(LookPnt) = nBFH / SimulationCount
                                        End If
                                        _rowValues(5) = FormatBoundary(LookPnt, LookNum, ProbBE(LookPnt), _propsFormat)
                                        _rowValues(7) = FormatBoundary(LookPnt, LookNum, ProbBFE(LookPnt), _propsFormat)
                                        _rowValues(9) = FormatBoundary(LookPnt, LookNum, ProbBH(LookPnt), _propsFormat)
                                        _rowValues(11) = FormatBoundary(LookPnt, LookNum, ProbBFH(LookPnt), _propsFormat)
                                    Else
                                        ' Mirror branch for designs 8 and 9 with every comparison
                                        ' reversed.
                                        _rowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(LookPnt)), .df(LookPnt)), ErrorMessage)
                                        _rowValues(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.HiBndZ(LookPnt)), .df(LookPnt)), ErrorMessage)
                                        _rowValues(8) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.HiBndZ(LookPnt)), .df(LookPnt)), ErrorMessage)
                                        _rowValues(10) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFH.LoBndZ(LookPnt)), .df(LookPnt)), ErrorMessage)
                                        If LookPnt > LookNum Then
                                            nBE = 0
                                            nBFE = 0
                                            nBH = 0
                                            nBFH = 0
                                            If Count = 1 Then
                                                For Rep = 1 To SimulationCount
                                                    If TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BE.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                        nBE += 1
                                                    ElseIf TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BFE.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                        nBFE += 1
                                                    End If
                                                    If TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BH.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                        nBH += 1
                                                    ElseIf TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BFH.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                        nBFH += 1
                                                    End If
                                                Next Rep
                                            Else
                                                For Rep = 1 To SimulationCount
                                                    If SmplLabel(Rep) = 0 Then
                                                        If TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BE.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                            nBE += 1
                                                            SmplLabel(Rep) = 1
                                                        End If
                                                    End If
                                                    If SmplLabel(Rep) = 0 Then
                                                        If TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BH.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                            nBH += 1
                                                            SmplLabel(Rep) = 1
                                                        End If
                                                    End If
                                                    If SmplLabel(Rep) = 0 Then
                                                        If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                            If TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BFE.HiBndZ(LookPnt), .df(LookPnt)) And TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BFH.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                                nBFE += 1
                                                                nBFH += 1
                                                                SmplLabel(Rep) = 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                            If TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BFE.HiBndZ(LookPnt), .df(LookPnt)) And TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BFH.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                                nBFE += 1
                                                                SmplLabel(Rep) = 1
                                                            End If
                                                            If TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BFH.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                                nBFH += 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                            If TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BFE.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                                nBFE += 1
                                                            End If
                                                            If TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BFE.HiBndZ(LookPnt), .df(LookPnt)) And TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BFH.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                                nBFH += 1
                                                                SmplLabel(Rep) = 1
                                                            End If
                                                        Else
                                                            If TStatBE(j, LookPnt - LookNum, Rep) > ConvertZtoT(.BFE.HiBndZ(LookPnt), .df(LookPnt)) Then
                                                                nBFE += 1
                                                            End If
                                                            If TStatBE(j, LookPnt - LookNum, Rep) < ConvertZtoT(.BFH.LoBndZ(LookPnt), .df(LookPnt)) Then
                                                                nBFH += 1
                                                            End If
                                                        End If
                                                    End If
                                                Next Rep
                                            End If
                                            ProbBE(LookPnt) = nBE / SimulationCount
                                            ProbBFE(LookPnt) = nBFE / SimulationCount
                                            ProbBH(LookPnt) = nBH / SimulationCount
                                            ProbBFH(LookPnt) = nBFH / SimulationCount
                                        End If
                                        _rowValues(5) = FormatBoundary(LookPnt, LookNum, ProbBE(LookPnt), _propsFormat)
                                        _rowValues(7) = FormatBoundary(LookPnt, LookNum, ProbBFE(LookPnt), _propsFormat)
                                        _rowValues(9) = FormatBoundary(LookPnt, LookNum, ProbBH(LookPnt), _propsFormat)
                                        _rowValues(11) = FormatBoundary(LookPnt, LookNum, ProbBFH(LookPnt), _propsFormat)
                                    End If
                                End With
                                ' Twelve cells, matching the four-pair header of designs 8 and 9.
                                AutoReportModule.WriteFormattedValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, _rowValues(9), 0, _rowValues(10), 0, _rowValues(11), 0, _heType, "", 0)
                        End Select
                    Next LookPnt

                    ' Inside this branch LookNum is always below StageCount, so every simulated
                    ' table gets this footer.
                    If LookNum < StageCount Then
                        AutoReportModule.AddFooterText(StringTable.ReadString(1125073), 0, _heType, 0)
                    ElseIf LookNum = StageCount And StageCount = _baselineIndex Then
                        AutoReportModule.AddFooterText(StringTable.ReadString(1125261), 0, _heType, 0)
                    End If
                    ' Closes the table with the keep-together layout. The else branch below ends
                    ' its blocks with the same settings, so both kinds of block print alike.
                    AutoReportModule.ApplyKeepTogetherLayout(_heType, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
                Next j
            Else
                ' Taken when LookNum >= StageCount. Nothing is simulated, and each enabled effect
                ' size gets a header-only block built from the final look's data.
                Ct = 0
                For j = 1 To _looks(0).NumDels

                    ' The same skip tests as the simulated path, so the same effect sizes get a
                    ' block.
                    If j = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
                    If j = 2 And _looks(0).DelDataFlag = 0 Then Continue For

                    DelFlag = 0
                    curr = 0
                    If curr = 0 Or DelFlag = 0 Then
                        DelFlag = 1
                        ' For j = 2 the title shows the observed difference of the final look's
                        ' group means, so 12.4 and 10.1 give 2.3. Other j show the design Delta.
                        If j = 2 Then
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(StageCount).M1.Mean - _looks(StageCount).M2.Mean, StringTable.ReadString(181898)), 0, _heType)
                        Else
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(LookNum).Del(j).Delta, StringTable.ReadString(181898)), 0, _heType)
                        End If
                        ' The replicate field shows fixed text instead of SimulationCount, since nothing was
                        ' simulated here.
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, StringTable.ReadString(167297), 0, _heType, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _heType, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, _heType, 3)
                        ' For j = 2 the means and their difference come from _looks(StageCount);
                        ' for other j they come from the design entry _looks(0).Del(j).
                        If j = 2 Then
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785673), 0, ListSamples.FormatNumberValue(_looks(StageCount).M1.Mean, StringTable.ReadString(181898)), 0, _heType, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785680), 0, ListSamples.FormatNumberValue(_looks(StageCount).M2.Mean, StringTable.ReadString(181898)), 0, _heType, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, ListSamples.FormatNumberValue(_looks(StageCount).M1.Mean - _looks(StageCount).M2.Mean, StringTable.ReadString(181898)), 0, _heType, 3)
                        Else
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785673), 0, _looks(0).Del(j).M1, 0, _heType, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785680), 0, _looks(0).Del(j).M2, 0, _heType, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, _looks(0).Del(j).Delta, 0, _heType, 3)
                        End If
                    End If
                    ' curr ends at 1 for each effect size in this branch, since each block has a
                    ' single entry.
                    curr += 1
                    ' An empty line and then the closing text follow the header, before the layout
                    ' call closes the block.
                    AutoReportModule.AppendFormattedNumber("", 0, _heType, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125261), 0, _heType, 3)
                    AutoReportModule.ApplyKeepTogetherLayout(_heType, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
                Next j
            End If

        End Sub

    End Class

End Namespace
