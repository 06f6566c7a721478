' Extends a two-group analysis past its completed looks by Monte Carlo simulation, then reports
' for each scenario how often the simulated statistic crosses each planned boundary. The work runs
' in two passes that must stay in this order. The first pass fills ZZ with one statistic per
' scenario, remaining look and replicate. The second pass reads ZZ while walking every look,
' writes one table row per look and counts crossings against the boundaries stored on
' _looks(Dsgn). State shared with the rest of the class includes _looks, _sheet and _rowValues,
' and the second pass can overwrite _looks(0).AlternativeHypo for some design codes.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansTSM

    ''' <summary>
    ''' Simulates the looks not yet taken and writes one report block per scenario (Del). Dsgn is
    ''' the number of looks already completed. While it is below _groupCount, the observed data are
    ''' extended to the final planned size and boundary-crossing rates are estimated over
    ''' _simulationCount replicates; otherwise only a summary block is written. NumAtEnds3 returns the
    ''' number of rows written for the last scenario processed. If every scenario is skipped by its
    ''' flag, NumAtEnds3 keeps the caller's value.
    ''' </summary>
    Private Sub ComputeBoundaries(ByVal Dsgn As Integer, ByRef NumAtEnds3 As Integer)
        'This module computes and reports additional information
        Dim LTTT1 As Integer()
        ' LTTT1 and LTTT2 hold one 0/1 flag per replicate. A 1 means the replicate already crossed
        ' a boundary at an earlier look, so the sequential counting branches below skip it.
        Dim LTTT2 As Integer()
        Dim StdErr As Double
        Dim ZZ(,,) As Double
        Dim LTPAT1 As Integer()
        Dim LTPAT2 As Integer()
        Dim NumE, NumH, NumFE, NumFH As Integer
        Dim Term1 As Double
        Dim TTerm1 As Double
        Dim TTerm2 As Double
        Dim I0, I1, I2, I3 As Integer
        Dim Del As Integer
        Dim TPAT1 As Integer
        Dim I As Integer
        Dim J As Integer
        Dim TTT1 As Integer
        Dim Str As String
        Dim CPAT1 As Integer
        Dim CPAT2 As Integer
        Dim NTDiff As Double
        Dim BNTDiff As Double
        ' C1 and C2 are the observed counts at look Dsgn and N1 and N2 are the final planned
        ' sizes. M3 and M4 are the planned cumulative sizes at the look whose statistic is being
        ' computed.
        Dim C1, N1, M3, C2, N2, M4 As Integer
        ' TTT1Lo, TTT1Hi, TTT2Lo and TTT2Hi hold one crossing fraction per look, indexed by look
        ' number. Entries for looks up to Dsgn stay 0 because rates are computed only for later
        ' looks.
        Dim TTT1Lo(), TTT1Hi(), TTT2Lo(), TTT2Hi() As Double
        Dim SDY1, SDY2, SSY1, SSY2, VarDen, VarY1, VarY2, VarOfTheta, MeanY1 As Double
        ' Y1 and Y2 hold the observed values of look Dsgn. SimY1 and SimY2 are rebuilt for every
        ' replicate as those values followed by simulated ones, up to the final planned size.
        Dim Y1(), SimY1() As Double
        Dim MeanY2 As Double
        Dim Y2(), SimY2() As Double
        Dim ZStat As Double
        Dim CountH As Integer
        Dim CountE As Object
        Dim CountS1 As Integer
        Dim Prefix As String
        Dim CountS2 As Integer
        Dim Pat1 As Integer

        ' Simulation is needed only while looks remain. When Dsgn reaches _groupCount the first
        ' pass is skipped and the second pass takes its summary-only Else branch.
        If Dsgn < _groupCount Then

            ' The final planned sizes are read from look Dsgn at index _groupCount and rounded to
            ' whole subjects. For example, C1 = 40 and N1 = 100 means each replicate keeps the 40
            ' observed values and draws 60 new ones.
            N1 = SpecialFunctions.RoundToInteger(_looks(Dsgn).N1(_groupCount))
            N2 = SpecialFunctions.RoundToInteger(_looks(Dsgn).N2(_groupCount))
            C1 = CInt(_looks(Dsgn).M1.N)
            C2 = CInt(_looks(Dsgn).M2.N)
            ' The arrays are 1-based. New Double(C1) gives indices 0..C1, and slot 0 is never
            ' read.
            Y1 = New Double(C1) {}
            Y2 = New Double(C2) {}
            ' The observed values are read once here. Each replicate then copies them from Y1 into
            ' its own SimY1, so the replicates never write into Y1.
            For I2 = 1 To C1
                Y1(I2) = _looks(Dsgn).X1(I2)
            Next
            For I3 = 1 To C2
                Y2(I3) = _looks(Dsgn).X2(I3)
            Next

            ' ZZ holds one statistic per scenario, per remaining look (1 = the first look after
            ' Dsgn) and per replicate; index 0 in each dimension is unused. Its size is NumDels x
            ' remaining looks x _simulationCount. For example, 2 scenarios, 4 remaining looks and
            ' 10000 replicates take 3 x 5 x 10001 doubles, about 1.2 MB.
            ReDim ZZ(_looks(0).NumDels, _groupCount - Dsgn, _simulationCount)
            'Compute the test statistic at each remaining look
            For Del = 1 To _looks(0).NumDels
                ' Scenario 1 is skipped when DelDesignFlag is 0, and scenario 2 when DelDataFlag
                ' is 0. A scenario numbered above 2 is always simulated. The second pass applies
                ' the same two tests, so it never reads a ZZ slice that this loop left unfilled.
                If Del = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
                If Del = 2 And _looks(0).DelDataFlag = 0 Then Continue For

                ' TTT1 becomes the third ZZ index. The second pass walks replicates with TPAT1
                ' over the same range 1.._simulationCount, so the two numberings line up one to
                ' one.
                For TTT1 = 1 To _simulationCount

                    ' Progress goes to the notes panel once every 1000 replicates. With 10000
                    ' replicates that makes ten messages; with fewer than 1000 there are none.
                    If TTT1 Mod 1000 = 0 Then
                        StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(1124510) & TTT1.ToString & StringTable.ReadString(49839) & _simulationCount.ToString & StringTable.ReadString(37224))
                    End If
                    'Create 2 sets of data
                    SimY1 = New Double(N1) {}
                    SimY2 = New Double(N2) {}
                    For I = 1 To C1
                        SimY1(I) = Y1(I)
                    Next I
                    ' Positions C1+1 to N1 receive simulated draws. When C1 equals N1 this loop
                    ' does nothing and the replicate is just the observed data.
                    For I = C1 + 1 To N1
                        ' The mean and spread of the draws depend on the scenario and on whether
                        ' any look is complete. Scenario 2 after a completed look draws from the
                        ' observed mean and standard deviation of look Dsgn. Any other scenario
                        ' after a completed look keeps the observed standard deviation but uses
                        ' the scenario mean Del(Del).M1. Before any look (Dsgn = 0), every
                        ' scenario uses MeanType.Sigma1(0) and the scenario mean, so both inner
                        ' Else branches produce the same draw.
                        If Del = 2 Then
                            If Dsgn > 0 Then
                                'Mu + S.D.
                                SimY1(I) = DistributionModule.SampleNormal(1) * _looks(Dsgn).M1.StdDev + _looks(Dsgn).M1.Mean
                            Else
                                SimY1(I) = DistributionModule.SampleNormal(1) * MeanType.Sigma1(0) + _looks(0).Del(Del).M1
                            End If
                        Else
                            If Dsgn > 0 Then
                                SimY1(I) = DistributionModule.SampleNormal(1) * _looks(Dsgn).M1.StdDev + _looks(0).Del(Del).M1
                            Else
                                SimY1(I) = DistributionModule.SampleNormal(1) * MeanType.Sigma1(0) + _looks(0).Del(Del).M1
                            End If
                        End If
                    Next I

                    ' Group 2 is filled branch for branch like group 1, using the M2 means with
                    ' M2.StdDev or MeanType.Sigma2(0). Any change to the group-1 rules above has a
                    ' twin here.
                    For J = 1 To C2
                        SimY2(J) = Y2(J)
                    Next
                    For J = C2 + 1 To N2
                        If Del = 2 Then
                            If Dsgn > 0 Then
                                'Mu + S.D.
                                SimY2(J) = DistributionModule.SampleNormal(1) * _looks(Dsgn).M2.StdDev + _looks(Dsgn).M2.Mean
                            Else
                                SimY2(J) = DistributionModule.SampleNormal(1) * MeanType.Sigma2(0) + _looks(0).Del(Del).M2
                            End If
                        Else
                            If Dsgn > 0 Then
                                SimY2(J) = DistributionModule.SampleNormal(1) * _looks(Dsgn).M2.StdDev + _looks(0).Del(Del).M2
                            Else
                                SimY2(J) = DistributionModule.SampleNormal(1) * MeanType.Sigma2(0) + _looks(0).Del(Del).M2
                            End If
                        End If
                    Next
                    ' I0 counts remaining looks, so the look number is Dsgn + I0 and ZZ's second
                    ' index is I0. Each look uses the first M3 and M4 values of the extended data,
                    ' so a later look sees the earlier look's values plus more. For example, with
                    ' Dsgn = 1 and planned sizes 50 and 100 at looks 2 and 3, look 2 uses
                    ' SimY1(1..50) and look 3 uses SimY1(1..100). M3 must not exceed N1, nor M4
                    ' exceed N2.
                    For I0 = 1 To _groupCount - Dsgn
                        M3 = SpecialFunctions.RoundToInteger(_looks(Dsgn).N1(Dsgn + I0))
                        M4 = SpecialFunctions.RoundToInteger(_looks(Dsgn).N2(Dsgn + I0))
                        ' Group-1 mean over the first M3 values. With M3 = 0 the division of 0.0
                        ' by 0 gives NaN, and the standard-error block below is then skipped.
                        MeanY1 = 0
                        For CPAT1 = 1 To M3
                            MeanY1 += SimY1(CPAT1)
                        Next
                        MeanY1 /= M3
                        ' VarDen sums squared deviations from MeanY1, with each deviation computed
                        ' by SpecialFunctions.AddNumbers. SSY1 keeps that sum and VarY1 divides it
                        ' by M3 - 1. For values 1, 2, 3 the mean is 2, the sum is 2 and the
                        ' variance is 1.
                        VarDen = 0
                        For CPAT1 = 1 To M3
                            TTerm1 = SpecialFunctions.AddNumbers(SimY1(CPAT1), -MeanY1)
                            TTerm2 = TTerm1
                            VarDen += TTerm1 * TTerm2
                        Next
                        SSY1 = VarDen
                        VarY1 = VarDen / (M3 - 1.0)
                        SDY1 = Math.Sqrt(VarY1)
                        ' Same mean, sum of squares and variance for group 2, over its first M4
                        ' values.
                        MeanY2 = 0
                        For CPAT2 = 1 To M4
                            MeanY2 += SimY2(CPAT2)
                        Next
                        MeanY2 /= M4
                        VarDen = 0
                        For CPAT2 = 1 To M4
                            TTerm1 = SpecialFunctions.AddNumbers(SimY2(CPAT2), -MeanY2)
                            TTerm2 = TTerm1
                            VarDen += TTerm1 * TTerm2
                        Next
                        SSY2 = VarDen
                        VarY2 = VarDen / (M4 - 1.0)
                        SDY2 = Math.Sqrt(VarY2)
                        NTDiff = MeanY1 - MeanY2

                        ' The observed difference is shifted by the margin SM: added when
                        ' AlternativeHypo is 1 and subtracted otherwise. With MeanY1 - MeanY2 =
                        ' 0.5 and SM = 0.2, the numerator is 0.7 or 0.3.
                        If _looks(0).AlternativeHypo = 1 Then
                            BNTDiff = MeanY1 - MeanY2 + _looks(0).SM
                        Else
                            BNTDiff = MeanY1 - MeanY2 - _looks(0).SM
                        End If

                        ' The standard error is recomputed only when both groups have at least one
                        ' value. Otherwise StdErr keeps the value from the previous look or
                        ' replicate, which is 0 before the first.
                        If M3 > 0 And M4 > 0 Then
                            VarOfTheta = 0
                            ' tType 0 uses separate variances, SSY1/(M3-1)/M3 + SSY2/(M4-1)/M4.
                            ' Each term is added only when its group has at least 2 values, so a
                            ' single-value group contributes 0. With M3 = M4 = 10, VarY1 = 4 and
                            ' VarY2 = 6, this gives 0.4 + 0.6 = 1.0 and StdErr = 1.
                            If MeanType.tType = 0 Then
                                If M3 >= 2 Then
                                    VarOfTheta = SSY1 / (M3 - 1.0) / M3
                                End If
                                If M4 >= 2 Then
                                    VarOfTheta += SSY2 / (M4 - 1.0) / M4
                                End If
                                If StdErr <> -1.7E+308 Then
                                    StdErr = Math.Sqrt(VarOfTheta)
                                End If
                            Else
                                ' Any other tType pools the two variances, weighted by M3 - 1 and
                                ' M4 - 1, and scales the result by 1/M3 + 1/M4. VB's '/' divides
                                ' in floating point, so 1/10 is 0.1. With the same numbers the
                                ' pooled variance is (9*4 + 9*6)/18 = 5, and VarOfTheta is 5 * 0.2
                                ' = 1.0. If either group has fewer than 2 values, VarOfTheta stays
                                ' 0 and StdErr becomes 0.
                                If M3 >= 2 And M4 >= 2 Then
                                    VarOfTheta = ((M3 - 1.0) * VarY1 + (M4 - 1.0) * VarY2) / (M3 + M4 - 2)
                                    VarOfTheta *= 1 / M3 + 1 / M4
                                End If
                                If StdErr <> -1.7E+308 Then
                                    StdErr = Math.Sqrt(VarOfTheta)
                                End If
                            End If
                        End If
                        ' Each statistic is stored per scenario, remaining look and replicate. The
                        ' second pass compares it with boundaries passed through ConvertZtoT, so
                        ' ZZ has to be on the same scale that conversion produces.
                        ZStat = BNTDiff / StdErr
                        ZZ(Del, I0, TTT1) = ZStat
                    Next I0
                Next TTT1
            Next Del
        End If

        If Dsgn < _groupCount Then
            ' Index 0 of the BE cumulative lower-spent array on look Dsgn is set to 0 before any
            ' row is written.
            _looks(Dsgn).BE.LoSpentCum(0) = 0

            CountE = SpecialFunctions.CountCombinations(Dsgn, _groupCount - 1)
            CountH = 0
            ' Second pass: one report block per enabled scenario, skipped by the same two flags as
            ' the simulation, so each block reads its own ZZ slice.
            For Del = 1 To _looks(0).NumDels
                If Del = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
                If Del = 2 And _looks(0).DelDataFlag = 0 Then Continue For
                ' CountS1 and NumAtEnds3 restart for each scenario, which makes the header test
                ' below true only at I1 = 1. NumAtEnds3 then counts rows, so after the last
                ' processed scenario the caller receives _groupCount, for example 4 with four
                ' looks.
                CountS1 = 0
                NumAtEnds3 = 0
                ' The stop flags are reallocated per scenario, so a replicate stopped in one
                ' scenario starts unstopped in the next. They are created only when _plotWidth is
                ' 0. With _plotWidth = 1, the branches below count each look on its own and never
                ' touch them.
                If _plotWidth = 0 Then
                    ReDim LTTT1(_simulationCount)
                    ReDim LTTT2(_simulationCount)
                    ReDim LTPAT1(_simulationCount)
                    ReDim LTPAT2(_simulationCount)
                End If
                ' The rate arrays are rebuilt for each scenario with indices 0.._groupCount. Only
                ' looks after Dsgn ever receive a nonzero value.
                ReDim TTT1Lo(_groupCount)
                ReDim TTT1Hi(_groupCount)
                ReDim TTT2Lo(_groupCount)
                ReDim TTT2Hi(_groupCount)

                Term1 = 0
                ' Every planned look gets a row, completed ones included. Completed looks show
                ' their observed statistic and no simulated rate; later looks show marked planned
                ' sizes and simulated rates.
                For I1 = 1 To _groupCount

                    ' Header block for the scenario: title with its effect size, replicate count,
                    ' seed, binding and design notes, hypothesis, margin SM, and the means and
                    ' spreads in use.
                    If NumAtEnds3 = 0 Or CountS1 = 0 Then
                        CountS1 = 1
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(Dsgn).Del(Del).Delta, StringTable.ReadString(181898)), 0, _sheet)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, ListSamples.FormatNumberValue(_simulationCount, CStr(0)), 0, _sheet, 3)
                        AutoReportModule.AppendFormattedNumber(TextBuilder.FormatSeed(_randomSeed, _seedWasGenerated, StringTable.ReadString(532631)), 0, _sheet, 3)
                        ' Binding rules and design notes are written from _looks(0), which carries
                        ' the shared design settings, while sample sizes and boundaries in the
                        ' rows come from _looks(Dsgn).
                        PlotFrameLayout.AddBindingRules(_looks(0), _sheet)
                        PlotFrameLayout.WriteDesignNotes(_plotWidth, _looks(0), _sheet)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _sheet, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, _looks(0).SM, 0, _sheet, 3)

                        ' Scenario 2 after a completed look reports the observed means and delta
                        ' of look Dsgn, the same values its draws were centred on. All other cases
                        ' report the scenario's planned M1, M2 and Delta.
                        If Del = 2 Then
                            If Dsgn > 0 Then
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785673), 0, ListSamples.FormatNumberValue(_looks(Dsgn).M1.Mean, StringTable.ReadString(181898)), 0, _sheet, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785680), 0, ListSamples.FormatNumberValue(_looks(Dsgn).M2.Mean, StringTable.ReadString(181898)), 0, _sheet, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, ListSamples.FormatNumberValue(_looks(Dsgn).Del(Del).Delta, StringTable.ReadString(181898)), 0, _sheet, 3)
                            Else
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785673), 0, _looks(0).Del(Del).M1, 0, _sheet, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785680), 0, _looks(0).Del(Del).M2, 0, _sheet, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(Del).Delta, 0, _sheet, 3)
                            End If
                        Else
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785673), 0, _looks(0).Del(Del).M1, 0, _sheet, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785680), 0, _looks(0).Del(Del).M2, 0, _sheet, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(Del).Delta, 0, _sheet, 3)
                        End If

                        ' The standard deviations shown are always taken from look Dsgn, whatever
                        ' spread the simulation used.
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1134820), 0, _looks(Dsgn).M1.StdDev, 0, _sheet, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1134827), 0, _looks(Dsgn).M2.StdDev, 0, _sheet, 3)
                        ' Column headers follow GSDesign. Code 1 has one boundary column pair;
                        ' codes 2-3, 4 and 7 have two pairs; codes 5-6 and 8-9 have four pairs and
                        ' use the wider writer. The row Select Case below uses the same grouping,
                        ' so each row matches the header above it.
                        Select Case _looks(0).GSDesign
                            Case 1
                                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(905604), 0, _sheet)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _sheet)
                            Case 2, 3
                                ' Code 2 forces AlternativeHypo to 2 on _looks(0). The change
                                ' persists on that shared object, so it also steers the row
                                ' branches below and any later call, including the sign applied to
                                ' SM in the next simulation.
                                If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1124648), 0, "", 0, StringTable.ReadString(1124685), 0, _sheet)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _sheet)
                            Case 4
                                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, _sheet)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _sheet)
                            Case 5, 6
                                ' Code 5 forces AlternativeHypo to 2 in the same persistent way as
                                ' code 2. The two captions of the first header row then swap
                                ' places according to the direction.
                                If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                                If _looks(0).AlternativeHypo = 2 Then
                                    AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, _sheet)
                                Else
                                    AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, _sheet)
                                End If
                                AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, _sheet)
                                AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, _sheet)
                            Case 7
                                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, _sheet)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _sheet)
                            Case 8, 9
                                ' Code 8 forces AlternativeHypo to 2 like code 5, and builds the
                                ' same three header rows as codes 5 and 6.
                                If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                                If _looks(0).AlternativeHypo = 2 Then
                                    AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, _sheet)
                                Else
                                    AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, _sheet)
                                End If
                                AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, _sheet)
                                AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, _sheet)
                        End Select
                    End If
                    ' Incremented before the row is written, once per look, whether or not the
                    ' header was written on this pass.
                    NumAtEnds3 += 1
                    If Dsgn = _groupCount And I1 = _groupCount And _groupCount = _completedLooks Then
                        Str = StringTable.ReadString(195739)
                    Else
                        Str = ""
                    End If
                    ' A new 21-slot array is built for each row, and slots the design does not
                    ' fill stay Nothing. Slots 0-3 hold the look, the two sample sizes and the
                    ' observed statistic. Even slots from 4 hold boundaries, and the odd slot
                    ' after each holds that boundary's crossing rate.
                    _rowValues = New Object(20) {}
                    With _looks(Dsgn)
                        ' Looks after Dsgn are still planned, so their sample sizes are prefixed
                        ' with a marker string; completed looks show plain sizes.
                        If I1 > Dsgn Then
                            Prefix = StringTable.ReadString(195739)
                        Else
                            Prefix = ""
                        End If
                        _rowValues(0) = I1.ToString
                        _rowValues(1) = Prefix & ListSamples.FormatNumberValue(.N1(I1), _nFormat)
                        _rowValues(2) = Prefix & ListSamples.FormatNumberValue(.N2(I1), _nFormat)
                        ' A completed look shows its own statistic from _looks(I1).Z. The test
                        ' reads .Z through the With block, which is look Dsgn, and leaves the cell
                        ' unset when that value equals -1.7E+308. Future looks get an empty cell.
                        If I1 <= Dsgn Then
                            If .Z <> -1.7E+308 Then
                                _rowValues(3) = ListSamples.FormatNumberValue(_looks(I1).Z, _unitLabel)
                            End If
                        Else
                            _rowValues(3) = ""
                        End If
                    End With

                    ' Probabilities are computed only for looks after Dsgn. Each fraction is a
                    ' count over _simulationCount; for example, 250 crossings in 10000 replicates
                    ' gives 0.025.
                    Select Case _looks(0).GSDesign
                        ' Design 1 has a single boundary. AlternativeHypo 2 tests the upper bound
                        ' HiBndZ with '>', and any other value tests the lower bound LoBndZ with
                        ' '<'. Bounds are converted by ConvertZtoT with the look's df before
                        ' comparison. The displayed copy also passes through TenToMissing; the
                        ' compared copy does not.
                        Case 1
                            With _looks(Dsgn)
                                If _looks(0).AlternativeHypo = 2 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(I1)), .df(I1)), _colorName)
                                    If I1 > Dsgn Then
                                        NumE = 0
                                        ' With _plotWidth = 1, every replicate beyond the bound at
                                        ' this look counts, regardless of earlier looks. Otherwise
                                        ' a replicate counts only at the first look where it
                                        ' crosses, and LTTT1 then stops it. Take 10000 replicates:
                                        ' 300 cross at look 2 and 250 at look 3, 200 of which also
                                        ' crossed at look 2. Look 3 then reports 0.025 under the
                                        ' first rule and 0.005 under the second.
                                        If _plotWidth = 1 Then
                                            For TPAT1 = 1 To _simulationCount
                                                If ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BE.HiBndZ(I1), .df(I1)) Then
                                                    NumE += 1
                                                End If
                                            Next
                                        Else
                                            For TPAT1 = 1 To _simulationCount
                                                If LTTT1(TPAT1) = 0 Then
                                                    If ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BE.HiBndZ(I1), .df(I1)) Then
                                                        NumE += 1
                                                        LTTT1(TPAT1) = 1
                                                    End If
                                                End If
                                            Next
                                        End If
                                        ' Integer '/' Integer in VB yields a Double, so the
                                        ' fraction is not truncated.
                                        TTT1Lo(I1) = NumE / _simulationCount
                                    End If
                                Else
                                    _rowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(I1)), .df(I1)), _colorName)
                                    If I1 > Dsgn Then
                                        NumE = 0
                                        If _plotWidth = 1 Then
                                            For TPAT1 = 1 To _simulationCount
                                                If ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BE.LoBndZ(I1), .df(I1)) Then
                                                    NumE += 1
                                                End If
                                            Next
                                        Else
                                            For TPAT1 = 1 To _simulationCount
                                                If LTTT1(TPAT1) = 0 Then
                                                    If ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BE.LoBndZ(I1), .df(I1)) Then
                                                        NumE += 1
                                                        LTTT1(TPAT1) = 1
                                                    End If
                                                End If
                                            Next
                                        End If
                                        TTT1Lo(I1) = NumE / _simulationCount
                                    End If
                                End If
                                ' The rate cell is formatted by FormatValue, which also receives
                                ' I1 and Dsgn. For completed looks the fraction passed in is the
                                ' untouched 0.
                                _rowValues(5) = FormatValue(I1, Dsgn, TTT1Lo(I1), _infoValueFormat)
                                AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _sheet, "", 0)
                            End With
                        ' Designs 2 and 3 test two boundaries on opposite sides. With
                        ' AlternativeHypo 2 these are BE's upper and BH's lower bound; otherwise
                        ' BE's lower and BH's upper. Code 2 forces direction 2 again here, the
                        ' same way the header did.
                        Case 2, 3
                            With _looks(Dsgn)
                                If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                                If _looks(0).AlternativeHypo = 2 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(I1)), .df(I1)), _colorName)
                                    _rowValues(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.LoBndZ(I1)), .df(I1)), _colorName)
                                    If I1 > Dsgn Then
                                        NumE = 0
                                        NumH = 0
                                        ' In the per-look count, a replicate adds to at most one
                                        ' of NumE and NumH because of the ElseIf. The sequential
                                        ' count keeps separate flags: LTTT1 for BE and LTTT2 for
                                        ' BH. A replicate stopped by one boundary is therefore
                                        ' still counted the first time it crosses the other at a
                                        ' later look.
                                        If _plotWidth = 1 Then
                                            For TPAT1 = 1 To _simulationCount
                                                If ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BE.HiBndZ(I1), .df(I1)) Then
                                                    NumE += 1
                                                ElseIf ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BH.LoBndZ(I1), .df(I1)) Then
                                                    NumH += 1
                                                End If
                                            Next
                                        Else
                                            For TPAT1 = 1 To _simulationCount
                                                If LTTT1(TPAT1) = 0 Then
                                                    If ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BE.HiBndZ(I1), .df(I1)) Then
                                                        NumE += 1
                                                        LTTT1(TPAT1) = 1
                                                    End If
                                                End If
                                                If LTTT2(TPAT1) = 0 Then
                                                    If ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BH.LoBndZ(I1), .df(I1)) Then
                                                        NumH += 1
                                                        LTTT2(TPAT1) = 1
                                                    End If
                                                End If
                                            Next
                                        End If
                                        TTT1Lo(I1) = NumE / _simulationCount
                                        TTT1Hi(I1) = NumH / _simulationCount
                                    End If
                                    ' The BE rate goes to slot 5 and the BH rate to slot 7, each
                                    ' beside its boundary in slot 4 or 6.
                                    _rowValues(5) = FormatValue(I1, Dsgn, TTT1Lo(I1), _infoValueFormat)
                                    _rowValues(7) = FormatValue(I1, Dsgn, TTT1Hi(I1), _infoValueFormat)
                                Else
                                    ' Mirror of the branch above for the other direction: BE's
                                    ' lower bound against '<' and BH's upper bound against '>'.
                                    _rowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(I1)), .df(I1)), _colorName)
                                    _rowValues(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.HiBndZ(I1)), .df(I1)), _colorName)
                                    If I1 > Dsgn Then
                                        NumE = 0
                                        NumH = 0
                                        If _plotWidth = 1 Then
                                            For TPAT1 = 1 To _simulationCount
                                                If ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BE.LoBndZ(I1), .df(I1)) Then
                                                    NumE += 1
                                                ElseIf ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BH.HiBndZ(I1), .df(I1)) Then
                                                    NumH += 1
                                                End If
                                            Next
                                        Else
                                            For TPAT1 = 1 To _simulationCount
                                                If LTTT1(TPAT1) = 0 Then
                                                    If ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BE.LoBndZ(I1), .df(I1)) Then
                                                        NumE += 1
                                                        LTTT1(TPAT1) = 1
                                                    End If
                                                End If
                                                If LTTT2(TPAT1) = 0 Then
                                                    If ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BH.HiBndZ(I1), .df(I1)) Then
                                                        NumH += 1
                                                        LTTT2(TPAT1) = 1
                                                    End If
                                                End If
                                            Next
                                        End If
                                        TTT1Lo(I1) = NumE / _simulationCount
                                        TTT1Hi(I1) = NumH / _simulationCount
                                    End If
                                    _rowValues(5) = FormatValue(I1, Dsgn, TTT1Lo(I1), _infoValueFormat)
                                    _rowValues(7) = FormatValue(I1, Dsgn, TTT1Hi(I1), _infoValueFormat)
                                End If
                                AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _sheet, "", 0)
                            End With
                        ' Design 4 pairs BE with BFE on the opposite side. In the sequential
                        ' count, BFE.Binding 0 makes a BFE crossing stop the replicate through the
                        ' shared LTTT1 flag, so it cannot later count for BE. Any other Binding
                        ' counts every BFE crossing at every look, stopped replicates included,
                        ' and leaves the flag alone. Example: a replicate below BFE at looks 2 and
                        ' 3 adds to look 2 only when Binding is 0, and to both looks otherwise.
                        Case 4
                            With _looks(Dsgn)
                                If _looks(0).AlternativeHypo = 2 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(I1)), .df(I1)), _colorName)
                                    _rowValues(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.LoBndZ(I1)), .df(I1)), _colorName)
                                    If I1 > Dsgn Then
                                        NumE = 0
                                        NumFE = 0
                                        ' Per-look count: BE is tested first, and BFE only when BE
                                        ' was not crossed, so the two counts never share a
                                        ' replicate at one look.
                                        If _plotWidth = 1 Then
                                            For TPAT1 = 1 To _simulationCount
                                                If ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BE.HiBndZ(I1), .df(I1)) Then
                                                    NumE += 1
                                                ElseIf ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BFE.LoBndZ(I1), .df(I1)) Then
                                                    NumFE += 1
                                                End If
                                            Next
                                        Else
                                            For TPAT1 = 1 To _simulationCount
                                                If LTTT1(TPAT1) = 0 Then
                                                    If ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BE.HiBndZ(I1), .df(I1)) Then
                                                        NumE += 1
                                                        LTTT1(TPAT1) = 1
                                                    End If
                                                End If
                                                If _looks(0).BFE.Binding = 0 Then
                                                    If LTTT1(TPAT1) = 0 Then
                                                        If ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BFE.LoBndZ(I1), .df(I1)) Then
                                                            NumFE += 1
                                                            LTTT1(TPAT1) = 1
                                                        End If
                                                    End If
                                                ElseIf ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BFE.LoBndZ(I1), .df(I1)) Then
                                                    NumFE += 1
                                                End If
                                            Next
                                        End If
                                        TTT1Lo(I1) = NumE / _simulationCount
                                        TTT2Lo(I1) = NumFE / _simulationCount
                                    End If
                                    _rowValues(5) = FormatValue(I1, Dsgn, TTT1Lo(I1), _infoValueFormat)
                                    _rowValues(7) = FormatValue(I1, Dsgn, TTT2Lo(I1), _infoValueFormat)
                                Else
                                    ' Mirror for the other direction: BE's lower bound with '<'
                                    ' and BFE's upper bound with '>', with the same Binding rule.
                                    _rowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(I1)), .df(I1)), _colorName)
                                    _rowValues(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.HiBndZ(I1)), .df(I1)), _colorName)
                                    If I1 > Dsgn Then
                                        NumE = 0
                                        NumFE = 0
                                        If _plotWidth = 1 Then
                                            For TPAT1 = 1 To _simulationCount
                                                If ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BE.LoBndZ(I1), .df(I1)) Then
                                                    NumE += 1
                                                ElseIf ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BFE.HiBndZ(I1), .df(I1)) Then
                                                    NumFE += 1
                                                End If
                                            Next
                                        Else
                                            For TPAT1 = 1 To _simulationCount
                                                If LTTT1(TPAT1) = 0 Then
                                                    If ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BE.LoBndZ(I1), .df(I1)) Then
                                                        NumE += 1
                                                        LTTT1(TPAT1) = 1
                                                    End If
                                                End If
                                                If _looks(0).BFE.Binding = 0 Then
                                                    If LTTT1(TPAT1) = 0 Then
                                                        If ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BFE.HiBndZ(I1), .df(I1)) Then
                                                            NumFE += 1
                                                            LTTT1(TPAT1) = 1
                                                        End If
                                                    End If
                                                ElseIf ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BFE.HiBndZ(I1), .df(I1)) Then
                                                    NumFE += 1
                                                End If
                                            Next
                                        End If
                                        TTT1Lo(I1) = NumE / _simulationCount
                                        TTT2Lo(I1) = NumFE / _simulationCount
                                    End If
                                    _rowValues(5) = FormatValue(I1, Dsgn, TTT1Lo(I1), _infoValueFormat)
                                    _rowValues(7) = FormatValue(I1, Dsgn, TTT2Lo(I1), _infoValueFormat)
                                End If
                                AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _sheet, "", 0)
                            End With
                        ' Designs 5 and 6 use four boundaries. With AlternativeHypo 2 they are BE
                        ' upper, BFE lower, BH lower and BFH upper; otherwise each side is
                        ' flipped. Their cells are BE in 4/5, BFE in 6/7, BH in 8/9 and BFH in
                        ' 10/11. Code 5 forces direction 2 persistently, as in the header.
                        Case 5, 6
                            With _looks(Dsgn)
                                If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                                If _looks(0).AlternativeHypo = 2 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(I1)), .df(I1)), _colorName)
                                    _rowValues(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.LoBndZ(I1)), .df(I1)), _colorName)
                                    _rowValues(8) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.LoBndZ(I1)), .df(I1)), _colorName)
                                    _rowValues(10) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFH.HiBndZ(I1)), .df(I1)), _colorName)
                                    If I1 > Dsgn Then
                                        NumE = 0
                                        NumFE = 0
                                        NumH = 0
                                        NumFH = 0
                                        ' Per-look count: the BE/BFE pair and the BH/BFH pair are
                                        ' checked independently, each with an ElseIf. One
                                        ' replicate can therefore add to one count from each pair
                                        ' at the same look.
                                        If _plotWidth = 1 Then
                                            For TPAT1 = 1 To _simulationCount
                                                If ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BE.HiBndZ(I1), .df(I1)) Then
                                                    NumE += 1
                                                ElseIf ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BFE.LoBndZ(I1), .df(I1)) Then
                                                    NumFE += 1
                                                End If
                                                If ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BH.LoBndZ(I1), .df(I1)) Then
                                                    NumH += 1
                                                ElseIf ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BFH.HiBndZ(I1), .df(I1)) Then
                                                    NumFH += 1
                                                End If
                                            Next
                                        Else
                                            ' Sequential count: BE and then BH are tested only for
                                            ' replicates not yet stopped. Either crossing stops
                                            ' the replicate through the single LTTT1 flag, so a
                                            ' replicate that crosses BE at a look is not also
                                            ' tested against BH at that look.
                                            For TPAT1 = 1 To _simulationCount
                                                If LTTT1(TPAT1) = 0 Then
                                                    If ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BE.HiBndZ(I1), .df(I1)) Then
                                                        NumE += 1
                                                        LTTT1(TPAT1) = 1
                                                    End If
                                                End If
                                                If LTTT1(TPAT1) = 0 Then
                                                    If ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BH.LoBndZ(I1), .df(I1)) Then
                                                        NumH += 1
                                                        LTTT1(TPAT1) = 1
                                                    End If
                                                End If
                                                ' For replicates still running, the BFE and BFH
                                                ' tests depend on the two Binding flags. If both are
                                                ' 0, only a value beyond both bounds adds to both
                                                ' counts and stops the replicate. With BFE 0 and BFH
                                                ' 1, that joint region adds to NumFE and stops it,
                                                ' while any value beyond BFH adds to NumFH. With BFE
                                                ' 1 and BFH 0, any value beyond BFE adds to NumFE,
                                                ' while the joint region adds to NumFH and stops it.
                                                ' Otherwise each bound counts on its own and nothing
                                                ' stops.
                                                If LTTT1(TPAT1) = 0 Then
                                                    If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                        If ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BFE.LoBndZ(I1), .df(I1)) And ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BFH.HiBndZ(I1), .df(I1)) Then
                                                            NumFE += 1
                                                            NumFH += 1
                                                            LTTT1(TPAT1) = 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                        If ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BFE.LoBndZ(I1), .df(I1)) And ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BFH.HiBndZ(I1), .df(I1)) Then
                                                            NumFE += 1
                                                            LTTT1(TPAT1) = 1
                                                        End If
                                                        If ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BFH.HiBndZ(I1), .df(I1)) Then
                                                            NumFH += 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                        If ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BFE.LoBndZ(I1), .df(I1)) Then
                                                            NumFE += 1
                                                        End If
                                                        If ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BFE.LoBndZ(I1), .df(I1)) And ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BFH.HiBndZ(I1), .df(I1)) Then
                                                            NumFH += 1
                                                            LTTT1(TPAT1) = 1
                                                        End If
                                                    Else
                                                        If ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BFE.LoBndZ(I1), .df(I1)) Then
                                                            NumFE += 1
                                                        End If
                                                        If ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BFH.HiBndZ(I1), .df(I1)) Then
                                                            NumFH += 1
                                                        End If
                                                    End If
                                                End If
                                            Next
                                        End If
                                        ' The four fractions for this look go to TTT1Lo for BE,
                                        ' TTT2Lo for BFE, TTT1Hi for BH and TTT2Hi for BFH.
                                        TTT1Lo(I1) = NumE / _simulationCount
                                        TTT2Lo(I1) = NumFE / _simulationCount
                                        TTT1Hi(I1) = NumH / _simulationCount
                                        TTT2Hi(I1) = NumFH / _simulationCount
                                    End If
                                    _rowValues(5) = FormatValue(I1, Dsgn, TTT1Lo(I1), _infoValueFormat)
                                    _rowValues(7) = FormatValue(I1, Dsgn, TTT2Lo(I1), _infoValueFormat)
                                    _rowValues(9) = FormatValue(I1, Dsgn, TTT1Hi(I1), _infoValueFormat)
                                    _rowValues(11) = FormatValue(I1, Dsgn, TTT2Hi(I1), _infoValueFormat)
                                Else
                                    ' Mirror for the other direction: BE lower, BFE upper, BH
                                    ' upper and BFH lower, with every comparison reversed and the
                                    ' same Binding combinations.
                                    _rowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(I1)), .df(I1)), _colorName)
                                    _rowValues(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.HiBndZ(I1)), .df(I1)), _colorName)
                                    _rowValues(8) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.HiBndZ(I1)), .df(I1)), _colorName)
                                    _rowValues(10) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFH.LoBndZ(I1)), .df(I1)), _colorName)
                                    If I1 > Dsgn Then
                                        NumE = 0
                                        NumFE = 0
                                        NumH = 0
                                        NumFH = 0
                                        If _plotWidth = 1 Then
                                            For TPAT1 = 1 To _simulationCount
                                                If ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BE.LoBndZ(I1), .df(I1)) Then
                                                    NumE += 1
                                                ElseIf ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BFE.HiBndZ(I1), .df(I1)) Then
                                                    NumFE += 1
                                                End If
                                                If ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BH.HiBndZ(I1), .df(I1)) Then
                                                    NumH += 1
                                                ElseIf ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BFH.LoBndZ(I1), .df(I1)) Then
                                                    NumFH += 1
                                                End If
                                            Next
                                        Else
                                            For TPAT1 = 1 To _simulationCount
                                                If LTTT1(TPAT1) = 0 Then
                                                    If ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BE.LoBndZ(I1), .df(I1)) Then
                                                        NumE += 1
                                                        LTTT1(TPAT1) = 1
                                                    End If
                                                End If
                                                If LTTT1(TPAT1) = 0 Then
                                                    If ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BH.HiBndZ(I1), .df(I1)) Then
                                                        NumH += 1
                                                        LTTT1(TPAT1) = 1
                                                    End If
                                                End If
                                                If LTTT1(TPAT1) = 0 Then
                                                    If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                        If ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BFE.HiBndZ(I1), .df(I1)) And ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BFH.LoBndZ(I1), .df(I1)) Then
                                                            NumFE += 1
                                                            NumFH += 1
                                                            LTTT1(TPAT1) = 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                        If ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BFE.HiBndZ(I1), .df(I1)) And ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BFH.LoBndZ(I1), .df(I1)) Then
                                                            NumFE += 1
                                                            LTTT1(TPAT1) = 1
                                                        End If
                                                        If ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BFH.LoBndZ(I1), .df(I1)) Then
                                                            NumFH += 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                        If ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BFE.HiBndZ(I1), .df(I1)) Then
                                                            NumFE += 1
                                                        End If
                                                        If ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BFE.HiBndZ(I1), .df(I1)) And ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BFH.LoBndZ(I1), .df(I1)) Then
                                                            NumFH += 1
                                                            LTTT1(TPAT1) = 1
                                                        End If
                                                    Else
                                                        If ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BFE.HiBndZ(I1), .df(I1)) Then
                                                            NumFE += 1
                                                        End If
                                                        If ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BFH.LoBndZ(I1), .df(I1)) Then
                                                            NumFH += 1
                                                        End If
                                                    End If
                                                End If
                                            Next
                                        End If
                                        TTT1Lo(I1) = NumE / _simulationCount
                                        TTT2Lo(I1) = NumFE / _simulationCount
                                        TTT1Hi(I1) = NumH / _simulationCount
                                        TTT2Hi(I1) = NumFH / _simulationCount
                                    End If
                                    _rowValues(5) = FormatValue(I1, Dsgn, TTT1Lo(I1), _infoValueFormat)
                                    _rowValues(7) = FormatValue(I1, Dsgn, TTT2Lo(I1), _infoValueFormat)
                                    _rowValues(9) = FormatValue(I1, Dsgn, TTT1Hi(I1), _infoValueFormat)
                                    _rowValues(11) = FormatValue(I1, Dsgn, TTT2Hi(I1), _infoValueFormat)
                                End If
                                ' Four-boundary rows have twelve values, so they go through
                                ' WriteFormattedValues rather than the eight-value AppendValues
                                ' used by the two-boundary designs.
                                AutoReportModule.WriteFormattedValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, _rowValues(9), 0, _rowValues(10), 0, _rowValues(11), 0, _sheet, "", 0)
                            End With
                        ' Design 7 runs the same logic as design 4, including the BFE.Binding
                        ' rule. Like design 4, it leaves AlternativeHypo as it was set.
                        Case 7
                            With _looks(Dsgn)
                                If _looks(0).AlternativeHypo = 2 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(I1)), .df(I1)), _colorName)
                                    _rowValues(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.LoBndZ(I1)), .df(I1)), _colorName)
                                    If I1 > Dsgn Then
                                        NumE = 0
                                        NumFE = 0
                                        If _plotWidth = 1 Then
                                            For TPAT1 = 1 To _simulationCount
                                                If ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BE.HiBndZ(I1), .df(I1)) Then
                                                    NumE += 1
                                                ElseIf ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BFE.LoBndZ(I1), .df(I1)) Then
                                                    NumFE += 1
                                                End If
                                            Next
                                        Else
                                            For TPAT1 = 1 To _simulationCount
                                                If LTTT1(TPAT1) = 0 Then
                                                    If ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BE.HiBndZ(I1), .df(I1)) Then
                                                        NumE += 1
                                                        LTTT1(TPAT1) = 1
                                                    End If
                                                End If
                                                If _looks(0).BFE.Binding = 0 Then
                                                    If LTTT1(TPAT1) = 0 Then
                                                        If ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BFE.LoBndZ(I1), .df(I1)) Then
                                                            NumFE += 1
                                                            LTTT1(TPAT1) = 1
                                                        End If
                                                    End If
                                                ElseIf ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BFE.LoBndZ(I1), .df(I1)) Then
                                                    NumFE += 1
                                                End If
                                            Next
                                        End If
                                        TTT1Lo(I1) = NumE / _simulationCount
                                        TTT2Lo(I1) = NumFE / _simulationCount
                                    End If
                                    _rowValues(5) = FormatValue(I1, Dsgn, TTT1Lo(I1), _infoValueFormat)
                                    _rowValues(7) = FormatValue(I1, Dsgn, TTT2Lo(I1), _infoValueFormat)
                                Else
                                    _rowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(I1)), .df(I1)), _colorName)
                                    _rowValues(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.HiBndZ(I1)), .df(I1)), _colorName)
                                    If I1 > Dsgn Then
                                        NumE = 0
                                        NumFE = 0
                                        If _plotWidth = 1 Then
                                            For TPAT1 = 1 To _simulationCount
                                                If ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BE.LoBndZ(I1), .df(I1)) Then
                                                    NumE += 1
                                                ElseIf ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BFE.HiBndZ(I1), .df(I1)) Then
                                                    NumFE += 1
                                                End If
                                            Next
                                        Else
                                            For TPAT1 = 1 To _simulationCount
                                                If LTTT1(TPAT1) = 0 Then
                                                    If ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BE.LoBndZ(I1), .df(I1)) Then
                                                        NumE += 1
                                                        LTTT1(TPAT1) = 1
                                                    End If
                                                End If
                                                If _looks(0).BFE.Binding = 0 Then
                                                    If LTTT1(TPAT1) = 0 Then
                                                        If ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BFE.HiBndZ(I1), .df(I1)) Then
                                                            NumFE += 1
                                                            LTTT1(TPAT1) = 1
                                                        End If
                                                    End If
                                                ElseIf ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BFE.HiBndZ(I1), .df(I1)) Then
                                                    NumFE += 1
                                                End If
                                            Next
                                        End If
                                        TTT1Lo(I1) = NumE / _simulationCount
                                        TTT2Lo(I1) = NumFE / _simulationCount
                                    End If
                                    _rowValues(5) = FormatValue(I1, Dsgn, TTT1Lo(I1), _infoValueFormat)
                                    _rowValues(7) = FormatValue(I1, Dsgn, TTT2Lo(I1), _infoValueFormat)
                                End If
                                AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _sheet, "", 0)
                            End With
                        ' Designs 8 and 9 repeat the four-boundary logic of 5 and 6, including the
                        ' Binding combinations. Code 8 forces AlternativeHypo to 2 just as code 5
                        ' does.
                        Case 8, 9
                            With _looks(Dsgn)
                                If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                                If _looks(0).AlternativeHypo = 2 Then
                                    _rowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(I1)), .df(I1)), _colorName)
                                    _rowValues(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.LoBndZ(I1)), .df(I1)), _colorName)
                                    _rowValues(8) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.LoBndZ(I1)), .df(I1)), _colorName)
                                    _rowValues(10) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFH.HiBndZ(I1)), .df(I1)), _colorName)
                                    If I1 > Dsgn Then
                                        NumE = 0
                                        NumFE = 0
                                        NumH = 0
                                        NumFH = 0
                                        If _plotWidth = 1 Then
                                            For TPAT1 = 1 To _simulationCount
                                                If ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BE.HiBndZ(I1), .df(I1)) Then
                                                    NumE += 1
                                                ElseIf ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BFE.LoBndZ(I1), .df(I1)) Then
                                                    NumFE += 1
                                                End If
                                                If ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BH.LoBndZ(I1), .df(I1)) Then
                                                    NumH += 1
                                                ElseIf ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BFH.HiBndZ(I1), .df(I1)) Then
                                                    NumFH += 1
                                                End If
                                            Next
                                        Else
                                            For TPAT1 = 1 To _simulationCount
                                                If LTTT1(TPAT1) = 0 Then
                                                    If ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BE.HiBndZ(I1), .df(I1)) Then
                                                        NumE += 1
                                                        LTTT1(TPAT1) = 1
                                                    End If
                                                End If
                                                If LTTT1(TPAT1) = 0 Then
                                                    If ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BH.LoBndZ(I1), .df(I1)) Then
                                                        NumH += 1
                                                        LTTT1(TPAT1) = 1
                                                    End If
                                                End If
                                                If LTTT1(TPAT1) = 0 Then
                                                    If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                        If ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BFE.LoBndZ(I1), .df(I1)) And ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BFH.HiBndZ(I1), .df(I1)) Then
                                                            NumFE += 1
                                                            NumFH += 1
                                                            LTTT1(TPAT1) = 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                        If ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BFE.LoBndZ(I1), .df(I1)) And ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BFH.HiBndZ(I1), .df(I1)) Then
                                                            NumFE += 1
                                                            LTTT1(TPAT1) = 1
                                                        End If
                                                        If ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BFH.HiBndZ(I1), .df(I1)) Then
                                                            NumFH += 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                        If ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BFE.LoBndZ(I1), .df(I1)) Then
                                                            NumFE += 1
                                                        End If
                                                        If ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BFE.LoBndZ(I1), .df(I1)) And ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BFH.HiBndZ(I1), .df(I1)) Then
                                                            NumFH += 1
                                                            LTTT1(TPAT1) = 1
                                                        End If
                                                    Else
                                                        If ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BFE.LoBndZ(I1), .df(I1)) Then
                                                            NumFE += 1
                                                        End If
                                                        If ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BFH.HiBndZ(I1), .df(I1)) Then
                                                            NumFH += 1
                                                        End If
                                                    End If
                                                End If
                                            Next
                                        End If
                                        TTT1Lo(I1) = NumE / _simulationCount
                                        TTT2Lo(I1) = NumFE / _simulationCount
                                        TTT1Hi(I1) = NumH / _simulationCount
                                        TTT2Hi(I1) = NumFH / _simulationCount
                                    End If
                                    _rowValues(5) = FormatValue(I1, Dsgn, TTT1Lo(I1), _infoValueFormat)
                                    _rowValues(7) = FormatValue(I1, Dsgn, TTT2Lo(I1), _infoValueFormat)
                                    _rowValues(9) = FormatValue(I1, Dsgn, TTT1Hi(I1), _infoValueFormat)
                                    _rowValues(11) = FormatValue(I1, Dsgn, TTT2Hi(I1), _infoValueFormat)
                                Else
                                    _rowValues(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(I1)), .df(I1)), _colorName)
                                    _rowValues(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.HiBndZ(I1)), .df(I1)), _colorName)
                                    _rowValues(8) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.HiBndZ(I1)), .df(I1)), _colorName)
                                    _rowValues(10) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFH.LoBndZ(I1)), .df(I1)), _colorName)
                                    If I1 > Dsgn Then
                                        NumE = 0
                                        NumFE = 0
                                        NumH = 0
                                        NumFH = 0
                                        ' Per-look count for the flipped direction: BE/BFE and
                                        ' BH/BFH are again checked as two independent ElseIf
                                        ' pairs.
                                        If _plotWidth = 1 Then
                                            For TPAT1 = 1 To _simulationCount
                                                If ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BE.LoBndZ(I1), .df(I1)) Then
                                                    NumE += 1
                                                ElseIf ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BFE.HiBndZ(I1), .df(I1)) Then
                                                    NumFE += 1
                                                End If
                                                If ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BH.HiBndZ(I1), .df(I1)) Then
                                                    NumH += 1
                                                ElseIf ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BFH.LoBndZ(I1), .df(I1)) Then
                                                    NumFH += 1
                                                End If
                                            Next
                                        Else
                                            For TPAT1 = 1 To _simulationCount
                                                If LTTT1(TPAT1) = 0 Then
                                                    If ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BE.LoBndZ(I1), .df(I1)) Then
                                                        NumE += 1
                                                        LTTT1(TPAT1) = 1
                                                    End If
                                                End If
                                                If LTTT1(TPAT1) = 0 Then
                                                    If ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BH.HiBndZ(I1), .df(I1)) Then
                                                        NumH += 1
                                                        LTTT1(TPAT1) = 1
                                                    End If
                                                End If
                                                If LTTT1(TPAT1) = 0 Then
                                                    If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                        If ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BFE.HiBndZ(I1), .df(I1)) And ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BFH.LoBndZ(I1), .df(I1)) Then
                                                            NumFE += 1
                                                            NumFH += 1
                                                            LTTT1(TPAT1) = 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                        If ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BFE.HiBndZ(I1), .df(I1)) And ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BFH.LoBndZ(I1), .df(I1)) Then
                                                            NumFE += 1
                                                            LTTT1(TPAT1) = 1
                                                        End If
                                                        If ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BFH.LoBndZ(I1), .df(I1)) Then
                                                            NumFH += 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                        If ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BFE.HiBndZ(I1), .df(I1)) Then
                                                            NumFE += 1
                                                        End If
                                                        If ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BFE.HiBndZ(I1), .df(I1)) And ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BFH.LoBndZ(I1), .df(I1)) Then
                                                            NumFH += 1
                                                            LTTT1(TPAT1) = 1
                                                        End If
                                                    Else
                                                        If ZZ(Del, I1 - Dsgn, TPAT1) > ConvertZtoT(.BFE.HiBndZ(I1), .df(I1)) Then
                                                            NumFE += 1
                                                        End If
                                                        If ZZ(Del, I1 - Dsgn, TPAT1) < ConvertZtoT(.BFH.LoBndZ(I1), .df(I1)) Then
                                                            NumFH += 1
                                                        End If
                                                    End If
                                                End If
                                            Next
                                        End If
                                        TTT1Lo(I1) = NumE / _simulationCount
                                        TTT2Lo(I1) = NumFE / _simulationCount
                                        TTT1Hi(I1) = NumH / _simulationCount
                                        TTT2Hi(I1) = NumFH / _simulationCount
                                    End If
                                    _rowValues(5) = FormatValue(I1, Dsgn, TTT1Lo(I1), _infoValueFormat)
                                    _rowValues(7) = FormatValue(I1, Dsgn, TTT2Lo(I1), _infoValueFormat)
                                    _rowValues(9) = FormatValue(I1, Dsgn, TTT1Hi(I1), _infoValueFormat)
                                    _rowValues(11) = FormatValue(I1, Dsgn, TTT2Hi(I1), _infoValueFormat)
                                End If
                                AutoReportModule.WriteFormattedValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, _rowValues(9), 0, _rowValues(10), 0, _rowValues(11), 0, _sheet, "", 0)
                            End With
                    End Select
                Next I1
                ' Footer note for the block. Inside this branch Dsgn is always below _groupCount,
                ' so the first text is the one written.
                If Dsgn < _groupCount Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1125073), 0, _sheet, 0)
                ElseIf Dsgn = _groupCount And _groupCount = _completedLooks Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1125261), 0, _sheet, 0)
                End If
                ' Keeps the finished scenario block together on the sheet. The same layout
                ' arguments are passed here and for the summary blocks below.
                AutoReportModule.ApplyKeepTogetherLayout(_sheet, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            Next Del
        Else
            ' No looks remain, so no simulation runs. Each enabled scenario gets a short summary
            ' block instead of a table.
            CountS2 = 0
            For Del = 1 To _looks(0).NumDels
                If Del = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
                If Del = 2 And _looks(0).DelDataFlag = 0 Then Continue For
                ' Pat1 and NumAtEnds3 are both reset just before the test, so the header is
                ' written for every processed scenario and NumAtEnds3 ends at 1.
                Pat1 = 0
                NumAtEnds3 = 0
                If NumAtEnds3 = 0 Or Pat1 = 0 Then
                    Pat1 = 1
                    ' Scenario 2 is titled with the observed difference at the final look, M1.Mean
                    ' - M2.Mean; for means 5.2 and 4.7 the title shows 0.5. Other scenarios use
                    ' their planned Delta.
                    If Del = 2 Then
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(_groupCount).M1.Mean - _looks(_groupCount).M2.Mean, StringTable.ReadString(181898)), 0, _sheet)
                    Else
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(Dsgn).Del(Del).Delta, StringTable.ReadString(181898)), 0, _sheet)
                    End If
                    AutoReportModule.SetBoldAndUnderline(_sheet, 0, 0)
                    ' The replicate-count line shows a fixed text instead of a number, because no
                    ' replicates were run in this branch.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, StringTable.ReadString(167297), 0, _sheet, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _sheet, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, _looks(0).SM, 0, _sheet, 3)
                    ' The means follow the same choice as the title: observed final-look means and
                    ' their difference for scenario 2, planned values otherwise.
                    If Del = 2 Then
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785673), 0, ListSamples.FormatNumberValue(_looks(_groupCount).M1.Mean, StringTable.ReadString(181898)), 0, _sheet, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785680), 0, ListSamples.FormatNumberValue(_looks(_groupCount).M2.Mean, StringTable.ReadString(181898)), 0, _sheet, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, ListSamples.FormatNumberValue(_looks(_groupCount).M1.Mean - _looks(_groupCount).M2.Mean, StringTable.ReadString(181898)), 0, _sheet, 3)
                    Else
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785673), 0, _looks(0).Del(Del).M1, 0, _sheet, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785680), 0, _looks(0).Del(Del).M2, 0, _sheet, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, _looks(0).Del(Del).Delta, 0, _sheet, 3)
                    End If
                End If
                NumAtEnds3 += 1
                ' A blank line separates the header from the closing note. That note uses the same
                ' text as the finished-design footer of the table branch.
                AutoReportModule.AppendFormattedNumber("", 0, _sheet, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125261), 0, _sheet, 3)
                ' Same keep-together layout as the table blocks, so summary and table blocks are
                ' laid out alike.
                AutoReportModule.ApplyKeepTogetherLayout(_sheet, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            Next Del
        End If

    End Sub

End Class
End Namespace
