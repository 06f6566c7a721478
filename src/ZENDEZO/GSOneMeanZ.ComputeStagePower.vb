' Estimates by simulation how often a one-sample Z statistic would lie beyond each boundary at the
' looks of a sequential design that come after look d, and writes one report table per scenario. A
' first pass stores one Z value per scenario, remaining look and simulated trial in PrecBndrDiff.
' A second pass compares those values with the boundaries held in _looks(d), so it depends on the
' first pass having filled the array for the same d. Both passes read the shared _looks array,
' SelectedColumn steers the counting, and all output goes to _report. Designs 2, 5 and 8 also set
' _looks(0).AlternativeHypo to 2.
Imports RENLEVO
Imports RENLEVO.DatabaseTools
Imports RENLEVO.Statistics
Imports Reporting

Imports System.Math

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanZ


#Region " Code to calculate stage power"
    ' d is the number of interim looks that are already analyzed

    Private Sub ComputeStagePower(ByVal d As Int32, ByRef QNum As Int32)
        ' For each look after d, this simulates the Z statistic SimulationCount times per active
        ' scenario. It then reports, look by look, each boundary and the share of simulated trials
        ' beyond it. When d has reached _groupCount, nothing is simulated and only a header per
        ' scenario is written. QNum comes back holding the number of rows written for the last
        ' scenario reported.
        Dim Precision1NotMet() As Int32
        ' These per-trial flags are indexed by simulation number, together with Precision1NotMet
        ' above. A 1 marks a trial that is already counted, so later looks skip it.
        ' Precision1NotMet is the flag shared by most boundaries. This array tracks the BH
        ' boundary on its own in designs 2 and 3, so a trial there can be counted once under BE
        ' and once under BH.
        Dim Precision2NotMet() As Int32
        Dim Precision1NotMet3Dir() As Int32
        Dim Precision1MetFlg() As Int32
        Dim StandardError As Double
        ' Holds the simulated Z values, indexed by (scenario, look offset, trial). The offset is 1
        ' for look d + 1, 2 for look d + 2 and so on, which is why the reporting pass reads it
        ' with c3 - d. The simulation writes every dimension from index 1 upward, so the slots at
        ' index 0 are never filled.
        Dim PrecBndrDiff(,,) As Double
        ' Count, AllTestsFail, CountM and LCnt each hold the number of trials beyond one boundary
        ' at one look. They are reset to 0 before each look is counted and then divided by
        ' SimulationCount to give a proportion.
        Dim Count As Int32
        Dim AllTestsFail As Int32
        Dim CountM As Int32
        Dim LCnt As Int32
        Dim GammaProb As Double
        Dim DelNum As Int32
        ' c1 steps through the looks after d, c2 through the values of one sample, c3 through the
        ' report rows (one per look), c4 through the simulated trials, and c5 through the observed
        ' values.
        Dim c1 As Int32
        Dim c2 As Int32
        Dim c3 As Int32
        Dim c4 As Int32
        Dim c5 As Int32
        Dim i1 As Int32
        Dim tnum As Int32
        Dim FinalMark As String
        Dim Difference As Double
        Dim DesignCount As Int32
        Dim TotalCount As Int32
        Dim LookCount As Int32
        Dim ZApprox As Double
        ' Per-look proportions for the current scenario, indexed by look from 1 to _groupCount.
        ' gam2PrecisBndr holds the BE rate, AMOE22 the BFE rate, AMOE23 the BH rate and
        ' gam2PrecisBndr1 the BFH rate. Looks up to d keep the 0 that ReDim gives them.
        Dim gam2PrecisBndr() As Double
        Dim AMOE23() As Double
        Dim AMOE22() As Double
        Dim gam2PrecisBndr1() As Double
        Dim VarianceEstimate As Double
        Dim Contrast As Double
        ' ZVector holds the values observed through look d. Contrasts holds one full simulated
        ' sample, with the observed values first and the simulated values after them.
        Dim ZVector() As Double
        Dim Contrasts() As Double
        Dim ZTesting As Double
        Dim AllandCountHold As Int32
        Dim AllandCount As Object
        Dim HeaderFlag As Int32
        Dim N1Prefix As String
        Dim t2 As Int32

        ' TotalCount is the sample size planned for the last look, as recorded in look d's plan.
        ' DesignCount is the number of values already observed. Each simulated sample therefore
        ' has TotalCount values, and only the first DesignCount of them are real data. For
        ' example, with 40 observed and 100 planned, each trial draws 60 new values.
        If d < _groupCount Then
            TotalCount = SpecialFunctions.ToSampleSize(_looks(d).N1(_groupCount))
            DesignCount = CInt(_looks(d).M1.N)
            ' Both ZVector and Contrasts are filled from index 1. Slot 0 stays at 0 and is never
            ' read by the mean computed below, because the sum also starts at index 1.
            ReDim ZVector(DesignCount)
            For c5 = 1 To DesignCount
                ZVector(c5) = _looks(d).X1(c5)
            Next c5
            ' The array is sized once for all scenarios. Visual Basic upper bounds are inclusive,
            ' so each dimension gets one spare slot at index 0. The used part grows as NumDels ×
            ' remaining looks × SimulationCount; for example, 2 × 3 × 10000 gives 60000 Doubles.
            ReDim PrecBndrDiff(_looks(0).NumDels, _groupCount - d, SimulationCount)

            'Simulate the test statistic of each individual at each remaining look
            For DelNum = 1 To _looks(0).NumDels
                ' Scenario 1 runs only when DelDesignFlag is nonzero, and scenario 2 only when
                ' DelDataFlag is nonzero. Any scenario numbered 3 or above always runs. The
                ' reporting pass repeats the same two skips, so it never reads slots of
                ' PrecBndrDiff that this pass left empty.
                If DelNum = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
                If DelNum = 2 And _looks(0).DelDataFlag = 0 Then Continue For
                For i1 = 1 To SimulationCount
                    ' A progress line is written to the notes panel after every 1000th trial. For
                    ' example, a run of 3500 trials reports at 1000, 2000 and 3000, and a run of
                    ' under 1000 trials reports nothing.
                    If i1 Mod 1000 = 0 Then
                        StyleMapper.AppendLine(ParentPanel.RichTextBox_Notes, StringTable.ReadString(1124510) & i1.ToString & StringTable.ReadString(49839) & SimulationCount.ToString & StringTable.ReadString(37224))
                    End If

                    ' Contrasts is reallocated for every trial. Values drawn in one trial
                    ' therefore never carry into the next, and the observed prefix is copied in
                    ' again each time.
                    ReDim Contrasts(TotalCount)
                    For tnum = 1 To DesignCount
                        Contrasts(tnum) = ZVector(tnum)
                    Next tnum
                    ' The values after the observed ones come from
                    ' DistributionModule.SampleNormal, scaled by Sigma1(0) and shifted by a mean
                    ' that depends on the scenario. Scenario 2 after at least one look (d > 0)
                    ' uses the mean observed so far, _looks(d).M1.Mean. Scenario 2 at d = 0, and
                    ' every other scenario, uses the planned mean _looks(0).Del(DelNum).M1. When
                    ' DesignCount is at least TotalCount, this loop adds nothing and every trial
                    ' equals the observed data.
                    For tnum = DesignCount + 1 To TotalCount
                        If DelNum = 2 Then
                            If d > 0 Then
                                Contrasts(tnum) = DistributionModule.SampleNormal(1) * MeanType.Sigma1(0) + _looks(d).M1.Mean
                            Else
                                Contrasts(tnum) = DistributionModule.SampleNormal(1) * MeanType.Sigma1(0) + _looks(0).Del(DelNum).M1
                            End If
                        Else
                            Contrasts(tnum) = DistributionModule.SampleNormal(1) * MeanType.Sigma1(0) + _looks(0).Del(DelNum).M1
                        End If
                    Next tnum
                    ' For each remaining look d + c1, the statistic uses only the first LookCount
                    ' values of the trial. A later look therefore contains every value of an
                    ' earlier one, which ties one trial's Z values together across its looks.
                    ' LookCount must not exceed TotalCount, or the inner loop would read past the
                    ' end of Contrasts.
                    For c1 = 1 To _groupCount - d
                        ' The look's sample size is read from look d's plan, the same source that
                        ' gave TotalCount.
                        LookCount = SpecialFunctions.ToSampleSize(_looks(d).N1(d + c1))
                        Contrast = 0
                        For c2 = 1 To LookCount
                            Contrast = Contrast + Contrasts(c2)
                        Next c2
                        ' Contrast becomes the sample mean of the first LookCount values. Dividing
                        ' a Double by an Int32 gives a Double, so no rounding to a whole number
                        ' occurs.
                        Contrast = Contrast / LookCount
                        ZApprox = MeanType.Sigma1(0)
                        Difference = Contrast - _looks(0).Mean2Design
                        If LookCount > 0 Then
                            ' For example, take Sigma1(0) = 10, LookCount = 25, a mean of 52 and
                            ' Mean2Design = 50. The variance is 100 / 25 = 4, the standard error
                            ' is 2, and Z = (52 - 50) / 2 = 1. The variance uses the fixed
                            ' Sigma1(0) rather than the spread of the sample, so the standard
                            ' error is the same for every trial at a given look.
                            VarianceEstimate = ZApprox * ZApprox / LookCount
                            StandardError = Sqrt(Abs(VarianceEstimate))
                        End If
                        ' The Z value is stored at offset c1 for this trial, and the reporting
                        ' pass later compares it with look d + c1's boundaries.
                        ZTesting = Difference / StandardError
                        PrecBndrDiff(DelNum, c1, i1) = ZTesting
                    Next c1
                Next i1
            Next DelNum
        End If

        ' With looks still ahead, the reporting pass writes a full table per scenario. Otherwise
        ' the Else branch writes only a short header block per scenario.
        If d < _groupCount Then
            _looks(d).BE.LoSpentCum(0) = 0
            AllandCount = SpecialFunctions.CountCombinations(d, _groupCount - 1)
            AllandCountHold = 0
            For DelNum = 1 To _looks(0).NumDels
                If DelNum = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
                If DelNum = 2 And _looks(0).DelDataFlag = 0 Then Continue For

                ' HeaderFlag and QNum restart for each scenario, so each scenario gets its own
                ' header and QNum counts only that scenario's rows.
                HeaderFlag = 0
                QNum = 0
                ' The flag arrays are rebuilt for each scenario, so every trial starts unflagged.
                ' They are allocated only when SelectedColumn is 0. The first-crossing counting
                ' below reads them whenever SelectedColumn is not 1, while the SelectedColumn = 1
                ' loops never touch them.
                If SelectedColumn = 0 Then
                    ReDim Precision1NotMet(SimulationCount)
                    ReDim Precision2NotMet(SimulationCount)
                    ReDim Precision1NotMet3Dir(SimulationCount)
                    ReDim Precision1MetFlg(SimulationCount)
                End If

                ' These arrays are rebuilt for each scenario with slots 0 to _groupCount. A look
                ' at or before d is never assigned, so it reaches FormatValue as 0. Later looks
                ' receive their simulated proportion.
                ReDim gam2PrecisBndr(_groupCount)
                ReDim AMOE23(_groupCount)
                ReDim AMOE22(_groupCount)
                ReDim gam2PrecisBndr1(_groupCount)

                GammaProb = 0

                ' One row is written per look, from 1 to _groupCount, including the looks already
                ' analyzed. Only looks after d get simulated proportions.
                For c3 = 1 To _groupCount
                    ' Both flags were just reset, so this block runs only on the first row (c3 =
                    ' 1) of each scenario. Right after it, QNum becomes 1 and HeaderFlag is 1, so
                    ' the condition fails for every later row.
                    If QNum = 0 Or HeaderFlag = 0 Then
                        HeaderFlag = 1
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(d).Del(DelNum).Delta, StringTable.ReadString(181898)), 0, _report)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, ListSamples.FormatNumberValue(SimulationCount, "0"), 0, _report, 3)
                        AutoReportModule.AppendFormattedNumber(TextBuilder.FormatSeed(RandomSeed, SeedWasGenerated, StringTable.ReadString(532631)), 0, _report, 3)
                        PlotFrameLayout.AddBindingRules(_looks(0), _report)
                        PlotFrameLayout.WriteDesignNotes(SelectedColumn, _looks(0), _report)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _report, 3)
                        ' For scenario 2 after at least one look, the header shows the means
                        ' observed at look d, which is the same mean the simulation drew around.
                        ' Otherwise it shows the planned values from _looks(0).Del(DelNum).
                        If DelNum = 2 Then
                            If d > 0 Then
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814453), 0, ListSamples.FormatNumberValue(_looks(d).M1.Mean, StringTable.ReadString(181898)), 0, _report, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, ListSamples.FormatNumberValue(_looks(d).M2.Mean, StringTable.ReadString(181898)), 0, _report, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, ListSamples.FormatNumberValue(_looks(d).Del(DelNum).Delta, StringTable.ReadString(181898)), 0, _report, 3)
                            Else
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814453), 0, _looks(0).Del(DelNum).M1, 0, _report, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, _looks(0).Del(DelNum).M2, 0, _report, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(DelNum).Delta, 0, _report, 3)
                            End If
                        Else
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814453), 0, _looks(0).Del(DelNum).M1, 0, _report, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, _looks(0).Del(DelNum).M2, 0, _report, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(DelNum).Delta, 0, _report, 3)
                        End If
                        ' The same Sigma1(0) sets both the spread of the simulated values and the
                        ' standard error of every Z.
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814512), 0, MeanType.Sigma1(0), 0, _report, 3)

                        ' The column headings follow the boundary sets each design uses. GSDesign
                        ' 1 uses BE only, 2 and 3 add BH, 4 and 7 add BFE, and 5, 6, 8 and 9 use
                        ' BE, BFE, BH and BFH. A GSDesign outside 1 to 9 matches no Case, so
                        ' neither headings nor, in the row Select further down, any rows are
                        ' written.
                        Select Case _looks(0).GSDesign
                            Case 1
                                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(905604), 0, _report)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _report)

                            Case 2, 3
                                ' Design 2 sets AlternativeHypo to 2 on the shared _looks(0). The
                                ' row code repeats this assignment, so every design 2 row uses the
                                ' upper BE bound and the lower BH bound.
                                If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124648), 0, "", 0, StringTable.ReadString(1124685), 0, _report)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _report)

                            Case 4
                                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, _report)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _report)

                            Case 5, 6
                                If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                                ' In this line the two captions trade places when AlternativeHypo
                                ' is not 2. The rest of the heading stays fixed.
                                If _looks(0).AlternativeHypo = 2 Then
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, _report)
                                Else
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, _report)
                                End If
                                AutoReportModule.InvokeWithArguments("", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, _report)
                                AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, _report)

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
                                AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, _report)
                        End Select
                    End If
                    QNum = QNum + 1

                    If d = _groupCount And c3 = _groupCount And _groupCount = _finalStep Then
                        FinalMark = StringTable.ReadString(195739)
                    Else
                        FinalMark = ""
                    End If

                    ' Each look gets a fresh 21-slot row (indices 0 to 20), so no cell from the
                    ' previous look or scenario carries over. Cells not set below stay Nothing.
                    ' Cell 2 is never filled and is not passed to AppendValues.
                    _cells = New Object(20) {}
                    With _looks(d)
                        ' Sample sizes of looks after d carry a prefix string that sets them apart
                        ' from looks already analyzed. N1 is read from look d's plan for every
                        ' row.
                        If c3 > d Then
                            N1Prefix = StringTable.ReadString(195739)
                        Else
                            N1Prefix = ""
                        End If
                        _cells(0) = c3.ToString
                        _cells(1) = N1Prefix & ListSamples.FormatNumberValue(.N1(c3), N1Format)
                        ' The observed Z is shown only for looks up to d. The sentinel comparison
                        ' reads look d's Z, while the value shown is look c3's. If look d's Z
                        ' equals -1.7E+308, cell 3 stays Nothing for every analyzed look.
                        If c3 <= d Then
                            If .Z <> -1.7E+308 Then
                                _cells(3) = ListSamples.FormatNumberValue(_looks(c3).Z, FootnoteText)
                            End If
                        Else
                            ' Looks after d have no observed statistic yet, so the cell is set to
                            ' an empty string.
                            _cells(3) = ""
                        End If
                    End With

                    ' Each case chooses upper or lower bounds according to AlternativeHypo: 2
                    ' selects BE.HiBndZ, and any other value selects BE.LoBndZ. It formats the
                    ' bounds into even cells and, for looks after d, puts the simulated
                    ' proportions into the odd cells that follow them.
                    Select Case _looks(0).GSDesign
                        Case 1
                            With _looks(d)
                                ' Design 1 has a single boundary. A trial counts at look c3 only
                                ' when its Z is strictly beyond the bound; a Z equal to the bound
                                ' is not counted.
                                If _looks(0).AlternativeHypo = 2 Then
                                    _cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(c3)), CaptionText)
                                    If c3 > d Then
                                        Count = 0
                                        ' With SelectedColumn = 1, every trial beyond the bound at
                                        ' this look is counted, whatever happened earlier, so each
                                        ' row is a per-look crossing rate. Any other value counts
                                        ' first crossings only: a trial flagged at an earlier look
                                        ' is skipped, so the rows add up to the chance of crossing
                                        ' at some look. For example, with three trials, A is
                                        ' beyond at look 1 and A and B are beyond at look 2.
                                        ' Per-look mode gives 1/3 and then 2/3, while
                                        ' first-crossing mode gives 1/3 and then 1/3, a total of
                                        ' 2/3.
                                        If SelectedColumn = 1 Then
                                            For c4 = 1 To SimulationCount
                                                If PrecBndrDiff(DelNum, c3 - d, c4) > .BE.HiBndZ(c3) Then Count = Count + 1
                                            Next c4
                                        Else
                                            For c4 = 1 To SimulationCount
                                                If Precision1NotMet(c4) = 0 Then
                                                    If PrecBndrDiff(DelNum, c3 - d, c4) > .BE.HiBndZ(c3) Then
                                                        Count = Count + 1
                                                        Precision1NotMet(c4) = 1
                                                    End If
                                                End If
                                            Next c4
                                        End If
                                        ' The / operator on two integers yields a Double in Visual
                                        ' Basic, so 250 of 1000 gives 0.25 rather than 0. A
                                        ' SimulationCount of 0 would give 0 / 0, which is NaN.
                                        gam2PrecisBndr(c3) = Count / SimulationCount
                                    End If
                                Else
                                    ' For any AlternativeHypo other than 2, the lower BE bound
                                    ' applies and a trial counts when its Z is strictly below it.
                                    _cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(c3)), CaptionText)
                                    If c3 > d Then
                                        Count = 0
                                        If SelectedColumn = 1 Then
                                            For c4 = 1 To SimulationCount
                                                If PrecBndrDiff(DelNum, c3 - d, c4) < .BE.LoBndZ(c3) Then Count = Count + 1
                                            Next c4
                                        Else
                                            For c4 = 1 To SimulationCount
                                                If Precision1NotMet(c4) = 0 Then
                                                    If PrecBndrDiff(DelNum, c3 - d, c4) < .BE.LoBndZ(c3) Then
                                                        Count = Count + 1
                                                        Precision1NotMet(c4) = 1
                                                    End If
                                                End If
                                            Next c4
                                        End If
                                        ' The denominator stays SimulationCount even in
                                        ' first-crossing mode. For example, with 1000 trials, 200
                                        ' already flagged and 40 crossing now, the value is 0.04,
                                        ' not 40 / 800 = 0.05.
                                        gam2PrecisBndr(c3) = Count / SimulationCount
                                    End If
                                End If
                            End With
                            ' FormatValue receives c3 and d as well as the proportion. For looks
                            ' up to d, the proportion passed is the 0 left by ReDim.
                            _cells(5) = FormatValue(c3, d, gam2PrecisBndr(c3), PropsActFormat)
                            ' Design 1 rows have five cells: look, sample size, observed Z,
                            ' boundary and proportion.
                            AutoReportModule.AppendValues(_cells(0), 0, _cells(1), 0, _cells(3), 0, _cells(4), 0, _cells(5), 0, _report, "", 0)

                        Case 2, 3
                            With _looks(d)
                                ' Designs 2 and 3 pair BE with a BH bound on the opposite side.
                                ' AlternativeHypo 2 uses the upper BE bound and the lower BH
                                ' bound; any other value uses the lower BE bound and the upper BH
                                ' bound.
                                If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                                If _looks(0).AlternativeHypo = 2 Then
                                    _cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(c3)), CaptionText)
                                    _cells(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(c3)), CaptionText)
                                    If c3 > d Then
                                        Count = 0
                                        AllTestsFail = 0
                                        ' In per-look mode, the ElseIf counts a trial under BH
                                        ' only when it is not beyond BE at the same look. One
                                        ' trial therefore adds to at most one of the two counts
                                        ' per look.
                                        If SelectedColumn = 1 Then
                                            For c4 = 1 To SimulationCount
                                                If PrecBndrDiff(DelNum, c3 - d, c4) > .BE.HiBndZ(c3) Then
                                                    Count = Count + 1
                                                ElseIf PrecBndrDiff(DelNum, c3 - d, c4) < .BH.LoBndZ(c3) Then
                                                    AllTestsFail = AllTestsFail + 1
                                                End If
                                            Next c4
                                        Else
                                            ' In first-crossing mode, BE and BH keep separate flag
                                            ' arrays. A trial counted under BE can still be
                                            ' counted later under BH, and the reverse, so each
                                            ' column is the first-crossing rate of its own
                                            ' boundary. Both checks run for every trial, so a
                                            ' trial lying beyond both bounds at one look adds to
                                            ' both counts.
                                            For c4 = 1 To SimulationCount
                                                If Precision1NotMet(c4) = 0 Then
                                                    If PrecBndrDiff(DelNum, c3 - d, c4) > .BE.HiBndZ(c3) Then
                                                        Count = Count + 1
                                                        Precision1NotMet(c4) = 1
                                                    End If
                                                End If
                                                If Precision2NotMet(c4) = 0 Then
                                                    If PrecBndrDiff(DelNum, c3 - d, c4) < .BH.LoBndZ(c3) Then
                                                        AllTestsFail = AllTestsFail + 1
                                                        Precision2NotMet(c4) = 1
                                                    End If
                                                End If
                                            Next c4
                                        End If
                                        gam2PrecisBndr(c3) = Count / SimulationCount
                                        ' AMOE23 holds the BH rate, which appears in cell 7 of
                                        ' these designs.
                                        AMOE23(c3) = AllTestsFail / SimulationCount
                                    End If
                                    _cells(5) = FormatValue(c3, d, gam2PrecisBndr(c3), PropsActFormat)
                                    _cells(7) = FormatValue(c3, d, AMOE23(c3), PropsActFormat)
                                Else
                                    ' This branch mirrors the one above: the counting is the same,
                                    ' with the lower BE bound and the upper BH bound.
                                    _cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(c3)), CaptionText)
                                    _cells(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(c3)), CaptionText)
                                    If c3 > d Then
                                        Count = 0
                                        AllTestsFail = 0
                                        If SelectedColumn = 1 Then
                                            For c4 = 1 To SimulationCount
                                                If PrecBndrDiff(DelNum, c3 - d, c4) < .BE.LoBndZ(c3) Then
                                                    Count = Count + 1
                                                ElseIf PrecBndrDiff(DelNum, c3 - d, c4) > .BH.HiBndZ(c3) Then
                                                    AllTestsFail = AllTestsFail + 1
                                                End If
                                            Next c4
                                        Else
                                            For c4 = 1 To SimulationCount
                                                If Precision1NotMet(c4) = 0 Then
                                                    If PrecBndrDiff(DelNum, c3 - d, c4) < .BE.LoBndZ(c3) Then
                                                        Count = Count + 1
                                                        Precision1NotMet(c4) = 1
                                                    End If
                                                End If
                                                If Precision2NotMet(c4) = 0 Then
                                                    If PrecBndrDiff(DelNum, c3 - d, c4) > .BH.HiBndZ(c3) Then
                                                        AllTestsFail = AllTestsFail + 1
                                                        Precision2NotMet(c4) = 1
                                                    End If
                                                End If
                                            Next c4
                                        End If
                                        gam2PrecisBndr(c3) = Count / SimulationCount
                                        AMOE23(c3) = AllTestsFail / SimulationCount
                                    End If
                                    _cells(5) = FormatValue(c3, d, gam2PrecisBndr(c3), PropsActFormat)
                                    _cells(7) = FormatValue(c3, d, AMOE23(c3), PropsActFormat)
                                End If
                            End With
                            ' Designs 2 and 3 add the BH bound and its proportion as cells 6 and
                            ' 7.
                            AutoReportModule.AppendValues(_cells(0), 0, _cells(1), 0, _cells(3), 0, _cells(4), 0, _cells(5), 0, _cells(6), 0, _cells(7), 0, _report, "", 0)

                        Case 4
                            With _looks(d)
                                ' Design 4 pairs BE with a BFE bound on the opposite side.
                                ' AlternativeHypo 2 uses the upper BE bound and the lower BFE
                                ' bound; any other value uses the lower BE bound and the upper BFE
                                ' bound.
                                If _looks(0).AlternativeHypo = 2 Then
                                    _cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(c3)), CaptionText)
                                    _cells(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(c3)), CaptionText)
                                    If c3 > d Then
                                        Count = 0
                                        CountM = 0
                                        ' In per-look mode, the ElseIf gives BE precedence: a
                                        ' trial beyond both BE and BFE at this look adds to Count
                                        ' only.
                                        If SelectedColumn = 1 Then
                                            For c4 = 1 To SimulationCount
                                                If PrecBndrDiff(DelNum, c3 - d, c4) > .BE.HiBndZ(c3) Then
                                                    Count = Count + 1
                                                ElseIf PrecBndrDiff(DelNum, c3 - d, c4) < .BFE.LoBndZ(c3) Then
                                                    CountM = CountM + 1
                                                End If
                                            Next c4
                                        Else
                                            For c4 = 1 To SimulationCount
                                                If Precision1NotMet(c4) = 0 Then
                                                    If PrecBndrDiff(DelNum, c3 - d, c4) > .BE.HiBndZ(c3) Then
                                                        Count = Count + 1
                                                        Precision1NotMet(c4) = 1
                                                    End If
                                                End If
                                                ' With BFE.Binding = 0, a trial reaching BFE is
                                                ' counted once and flagged in the same array as BE,
                                                ' so it drops out of later BE and BFE counts. With
                                                ' any other Binding, the BFE test neither reads nor
                                                ' sets a flag. For example, a trial beyond BFE at
                                                ' looks 2 and 3 and beyond BE at look 4 adds to
                                                ' CountM twice and to Count once. With Binding 0,
                                                ' the same trial adds to CountM at look 2 only.
                                                If _looks(0).BFE.Binding = 0 Then
                                                    If Precision1NotMet(c4) = 0 Then
                                                        If PrecBndrDiff(DelNum, c3 - d, c4) < .BFE.LoBndZ(c3) Then
                                                            CountM = CountM + 1
                                                            Precision1NotMet(c4) = 1
                                                        End If
                                                    End If
                                                ElseIf PrecBndrDiff(DelNum, c3 - d, c4) < .BFE.LoBndZ(c3) Then
                                                    CountM = CountM + 1
                                                End If
                                            Next c4
                                        End If
                                        gam2PrecisBndr(c3) = Count / SimulationCount
                                        AMOE22(c3) = CountM / SimulationCount
                                    End If
                                    _cells(5) = FormatValue(c3, d, gam2PrecisBndr(c3), PropsActFormat)
                                    _cells(7) = FormatValue(c3, d, AMOE22(c3), PropsActFormat)
                                Else
                                    ' This branch mirrors the one above, using the lower BE bound
                                    ' and the upper BFE bound, with the same Binding rules.
                                    _cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(c3)), CaptionText)
                                    _cells(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(c3)), CaptionText)
                                    If c3 > d Then
                                        Count = 0
                                        CountM = 0
                                        If SelectedColumn = 1 Then
                                            For c4 = 1 To SimulationCount
                                                If PrecBndrDiff(DelNum, c3 - d, c4) < .BE.LoBndZ(c3) Then
                                                    Count = Count + 1
                                                ElseIf PrecBndrDiff(DelNum, c3 - d, c4) > .BFE.HiBndZ(c3) Then
                                                    CountM = CountM + 1
                                                End If
                                            Next c4
                                        Else
                                            For c4 = 1 To SimulationCount
                                                If Precision1NotMet(c4) = 0 Then
                                                    If PrecBndrDiff(DelNum, c3 - d, c4) < .BE.LoBndZ(c3) Then
                                                        Count = Count + 1
                                                        Precision1NotMet(c4) = 1
                                                    End If
                                                End If
                                                If _looks(0).BFE.Binding = 0 Then
                                                    If Precision1NotMet(c4) = 0 Then
                                                        If PrecBndrDiff(DelNum, c3 - d, c4) > .BFE.HiBndZ(c3) Then
                                                            CountM = CountM + 1
                                                            Precision1NotMet(c4) = 1
                                                        End If
                                                    End If
                                                ElseIf PrecBndrDiff(DelNum, c3 - d, c4) > .BFE.HiBndZ(c3) Then
                                                    CountM = CountM + 1
                                                End If
                                            Next c4
                                        End If
                                        gam2PrecisBndr(c3) = Count / SimulationCount
                                        AMOE22(c3) = CountM / SimulationCount
                                    End If
                                    _cells(5) = FormatValue(c3, d, gam2PrecisBndr(c3), PropsActFormat)
                                    _cells(7) = FormatValue(c3, d, AMOE22(c3), PropsActFormat)
                                End If
                            End With
                            ' Design 4 rows carry the BFE bound and its proportion in cells 6 and
                            ' 7.
                            AutoReportModule.AppendValues(_cells(0), 0, _cells(1), 0, _cells(3), 0, _cells(4), 0, _cells(5), 0, _cells(6), 0, _cells(7), 0, _report, "", 0)

                        Case 5, 6
                            With _looks(d)
                                If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                                ' Designs 5 and 6 use four boundaries. For AlternativeHypo 2 these
                                ' are upper BE, lower BFE, lower BH and upper BFH; design 5 forces
                                ' that value on the shared _looks(0).
                                If _looks(0).AlternativeHypo = 2 Then
                                    _cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(c3)), CaptionText)
                                    _cells(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(c3)), CaptionText)
                                    _cells(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(c3)), CaptionText)
                                    _cells(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(c3)), CaptionText)
                                    If c3 > d Then
                                        Count = 0
                                        CountM = 0
                                        AllTestsFail = 0
                                        LCnt = 0
                                        ' Per-look mode treats two pairs independently through
                                        ' ElseIf: BE before BFE, and BH before BFH. One trial can
                                        ' therefore add to one count from each pair at the same
                                        ' look.
                                        If SelectedColumn = 1 Then
                                            For c4 = 1 To SimulationCount
                                                If PrecBndrDiff(DelNum, c3 - d, c4) > .BE.HiBndZ(c3) Then
                                                    Count = Count + 1
                                                ElseIf PrecBndrDiff(DelNum, c3 - d, c4) < .BFE.LoBndZ(c3) Then
                                                    CountM = CountM + 1
                                                End If
                                                If PrecBndrDiff(DelNum, c3 - d, c4) < .BH.LoBndZ(c3) Then
                                                    AllTestsFail = AllTestsFail + 1
                                                ElseIf PrecBndrDiff(DelNum, c3 - d, c4) > .BFH.HiBndZ(c3) Then
                                                    LCnt = LCnt + 1
                                                End If
                                            Next c4
                                        Else
                                            ' First-crossing mode uses one shared flag array for
                                            ' all four boundaries, checked in a fixed order: BE,
                                            ' then BH, then the BFE and BFH pair. A trial counted
                                            ' under BE at this look is not tested against the
                                            ' others. A trial flagged at any earlier look is
                                            ' skipped entirely, including by the tallies that
                                            ' never set flags.
                                            For c4 = 1 To SimulationCount
                                                If Precision1NotMet(c4) = 0 Then
                                                    If PrecBndrDiff(DelNum, c3 - d, c4) > .BE.HiBndZ(c3) Then
                                                        Count = Count + 1
                                                        Precision1NotMet(c4) = 1
                                                    End If
                                                End If
                                                ' BH is tested only if BE did not flag the trial at
                                                ' this look, so BE takes the trial when it is beyond
                                                ' both.
                                                If Precision1NotMet(c4) = 0 Then
                                                    If PrecBndrDiff(DelNum, c3 - d, c4) < .BH.LoBndZ(c3) Then
                                                        AllTestsFail = AllTestsFail + 1
                                                        Precision1NotMet(c4) = 1
                                                    End If
                                                End If
                                                ' This block runs only for unflagged trials, and the
                                                ' Binding values of BFE and BFH decide how it
                                                ' counts. When both are 0, a trial counts under both
                                                ' only when it is beyond both bounds at once, and is
                                                ' then flagged. BFE 0 with BFH 1 does the same for
                                                ' CountM but counts LCnt whenever BFH alone is
                                                ' crossed. BFE 1 with BFH 0 counts CountM for BFE
                                                ' alone and counts and flags LCnt only on a joint
                                                ' crossing. Any other pair counts each crossing
                                                ' without flagging.
                                                If Precision1NotMet(c4) = 0 Then
                                                    If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                        ' For example, take BFE.LoBndZ = 0.5 and BFH.HiBndZ
                                                        ' = -0.5. Z = 0.1 is below 0.5 and above -0.5, so it
                                                        ' counts in both CountM and LCnt and is flagged. Z =
                                                        ' 1.0 fails the BFE test, counts in neither, and
                                                        ' stays unflagged for later looks. Z = -1.0 is below
                                                        ' 0.5 but not above -0.5, so it too counts in
                                                        ' neither.
                                                        If PrecBndrDiff(DelNum, c3 - d, c4) < .BFE.LoBndZ(c3) And PrecBndrDiff(DelNum, c3 - d, c4) > .BFH.HiBndZ(c3) Then
                                                            CountM = CountM + 1 : LCnt = LCnt + 1
                                                            Precision1NotMet(c4) = 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                        If PrecBndrDiff(DelNum, c3 - d, c4) < .BFE.LoBndZ(c3) And PrecBndrDiff(DelNum, c3 - d, c4) > .BFH.HiBndZ(c3) Then
                                                            CountM = CountM + 1
                                                            Precision1NotMet(c4) = 1
                                                        End If
                                                        ' The LCnt test runs after the joint test and does
                                                        ' not read the flag again. A trial counted jointly
                                                        ' just above is therefore also counted in LCnt at
                                                        ' this look.
                                                        If PrecBndrDiff(DelNum, c3 - d, c4) > .BFH.HiBndZ(c3) Then LCnt = LCnt + 1
                                                    ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                        ' CountM is counted before the joint test, so a
                                                        ' trial that then meets the joint test adds to both
                                                        ' CountM and LCnt before it is flagged.
                                                        If PrecBndrDiff(DelNum, c3 - d, c4) < .BFE.LoBndZ(c3) Then CountM = CountM + 1
                                                        If PrecBndrDiff(DelNum, c3 - d, c4) < .BFE.LoBndZ(c3) And PrecBndrDiff(DelNum, c3 - d, c4) > .BFH.HiBndZ(c3) Then
                                                            LCnt = LCnt + 1
                                                            Precision1NotMet(c4) = 1
                                                        End If
                                                    Else
                                                        If PrecBndrDiff(DelNum, c3 - d, c4) < .BFE.LoBndZ(c3) Then CountM = CountM + 1
                                                        If PrecBndrDiff(DelNum, c3 - d, c4) > .BFH.HiBndZ(c3) Then LCnt = LCnt + 1
                                                    End If
                                                End If
                                            Next c4
                                        End If
                                        ' All four rates use SimulationCount as the denominator.
                                        ' Each one is a share of all simulated trials, not of the
                                        ' trials still unflagged at this look.
                                        gam2PrecisBndr(c3) = Count / SimulationCount
                                        AMOE22(c3) = CountM / SimulationCount
                                        AMOE23(c3) = AllTestsFail / SimulationCount
                                        gam2PrecisBndr1(c3) = LCnt / SimulationCount
                                    End If
                                    _cells(5) = FormatValue(c3, d, gam2PrecisBndr(c3), PropsActFormat)
                                    _cells(7) = FormatValue(c3, d, AMOE22(c3), PropsActFormat)
                                    _cells(9) = FormatValue(c3, d, AMOE23(c3), PropsActFormat)
                                    _cells(11) = FormatValue(c3, d, gam2PrecisBndr1(c3), PropsActFormat)
                                Else
                                    ' This branch mirrors the one above with every direction
                                    ' reversed: lower BE, upper BFE, upper BH and lower BFH, with
                                    ' the same order of tests and Binding rules.
                                    _cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(c3)), CaptionText)
                                    _cells(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(c3)), CaptionText)
                                    _cells(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(c3)), CaptionText)
                                    _cells(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(c3)), CaptionText)
                                    If c3 > d Then
                                        Count = 0
                                        CountM = 0
                                        AllTestsFail = 0
                                        LCnt = 0
                                        If SelectedColumn = 1 Then
                                            For c4 = 1 To SimulationCount
                                                If PrecBndrDiff(DelNum, c3 - d, c4) < .BE.LoBndZ(c3) Then
                                                    Count = Count + 1
                                                ElseIf PrecBndrDiff(DelNum, c3 - d, c4) > .BFE.HiBndZ(c3) Then
                                                    CountM = CountM + 1
                                                End If
                                                If PrecBndrDiff(DelNum, c3 - d, c4) > .BH.HiBndZ(c3) Then
                                                    AllTestsFail = AllTestsFail + 1
                                                ElseIf PrecBndrDiff(DelNum, c3 - d, c4) < .BFH.LoBndZ(c3) Then
                                                    LCnt = LCnt + 1
                                                End If
                                            Next c4
                                        Else
                                            For c4 = 1 To SimulationCount
                                                If Precision1NotMet(c4) = 0 Then
                                                    If PrecBndrDiff(DelNum, c3 - d, c4) < .BE.LoBndZ(c3) Then
                                                        Count = Count + 1
                                                        Precision1NotMet(c4) = 1
                                                    End If
                                                End If
                                                If Precision1NotMet(c4) = 0 Then
                                                    If PrecBndrDiff(DelNum, c3 - d, c4) > .BH.HiBndZ(c3) Then
                                                        AllTestsFail = AllTestsFail + 1
                                                        Precision1NotMet(c4) = 1
                                                    End If
                                                End If
                                                If Precision1NotMet(c4) = 0 Then
                                                    If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                        If PrecBndrDiff(DelNum, c3 - d, c4) > .BFE.HiBndZ(c3) And PrecBndrDiff(DelNum, c3 - d, c4) < .BFH.LoBndZ(c3) Then
                                                            CountM = CountM + 1 : LCnt = LCnt + 1
                                                            Precision1NotMet(c4) = 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                        If PrecBndrDiff(DelNum, c3 - d, c4) > .BFE.HiBndZ(c3) And PrecBndrDiff(DelNum, c3 - d, c4) < .BFH.LoBndZ(c3) Then
                                                            CountM = CountM + 1
                                                            Precision1NotMet(c4) = 1
                                                        End If
                                                        If PrecBndrDiff(DelNum, c3 - d, c4) < .BFH.LoBndZ(c3) Then LCnt = LCnt + 1
                                                    ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                        If PrecBndrDiff(DelNum, c3 - d, c4) > .BFE.HiBndZ(c3) Then CountM = CountM + 1
                                                        If PrecBndrDiff(DelNum, c3 - d, c4) > .BFE.HiBndZ(c3) And PrecBndrDiff(DelNum, c3 - d, c4) < .BFH.LoBndZ(c3) Then
                                                            LCnt = LCnt + 1
                                                            Precision1NotMet(c4) = 1
                                                        End If
                                                    Else
                                                        If PrecBndrDiff(DelNum, c3 - d, c4) > .BFE.HiBndZ(c3) Then CountM = CountM + 1
                                                        If PrecBndrDiff(DelNum, c3 - d, c4) < .BFH.LoBndZ(c3) Then LCnt = LCnt + 1
                                                    End If
                                                End If
                                            Next c4
                                        End If
                                        gam2PrecisBndr(c3) = Count / SimulationCount
                                        AMOE22(c3) = CountM / SimulationCount
                                        AMOE23(c3) = AllTestsFail / SimulationCount
                                        gam2PrecisBndr1(c3) = LCnt / SimulationCount
                                    End If
                                    _cells(5) = FormatValue(c3, d, gam2PrecisBndr(c3), PropsActFormat)
                                    _cells(7) = FormatValue(c3, d, AMOE22(c3), PropsActFormat)
                                    _cells(9) = FormatValue(c3, d, AMOE23(c3), PropsActFormat)
                                    _cells(11) = FormatValue(c3, d, gam2PrecisBndr1(c3), PropsActFormat)
                                End If
                            End With
                            ' Four-boundary rows use cells 0, 1 and 3 to 11, with each boundary in
                            ' an even cell followed by its proportion in the next cell.
                            AutoReportModule.AppendValues(_cells(0), 0, _cells(1), 0, _cells(3), 0, _cells(4), 0, _cells(5), 0, _cells(6), 0, _cells(7), 0, _cells(8), 0, _cells(9), 0, _cells(10), 0, _cells(11), 0, _report, "", 0)

                        Case 7
                            With _looks(d)
                                ' Design 7 runs the same counting as design 4: BE and BFE on
                                ' opposite sides, the ElseIf precedence in per-look mode, and the
                                ' BFE.Binding rule in first-crossing mode.
                                If _looks(0).AlternativeHypo = 2 Then
                                    _cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(c3)), CaptionText)
                                    _cells(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(c3)), CaptionText)
                                    If c3 > d Then
                                        Count = 0
                                        CountM = 0
                                        If SelectedColumn = 1 Then
                                            For c4 = 1 To SimulationCount
                                                If PrecBndrDiff(DelNum, c3 - d, c4) > .BE.HiBndZ(c3) Then
                                                    Count = Count + 1
                                                ElseIf PrecBndrDiff(DelNum, c3 - d, c4) < .BFE.LoBndZ(c3) Then
                                                    CountM = CountM + 1
                                                End If
                                            Next c4
                                        Else
                                            For c4 = 1 To SimulationCount
                                                If Precision1NotMet(c4) = 0 Then
                                                    If PrecBndrDiff(DelNum, c3 - d, c4) > .BE.HiBndZ(c3) Then
                                                        Count = Count + 1
                                                        Precision1NotMet(c4) = 1
                                                    End If
                                                End If
                                                ' As in design 4, a BFE.Binding of 0 shares the BE
                                                ' flag, and any other value counts BFE crossings at
                                                ' every look without flagging.
                                                If _looks(0).BFE.Binding = 0 Then
                                                    If Precision1NotMet(c4) = 0 Then
                                                        If PrecBndrDiff(DelNum, c3 - d, c4) < .BFE.LoBndZ(c3) Then
                                                            CountM = CountM + 1
                                                            Precision1NotMet(c4) = 1
                                                        End If
                                                    End If
                                                ElseIf PrecBndrDiff(DelNum, c3 - d, c4) < .BFE.LoBndZ(c3) Then
                                                    CountM = CountM + 1
                                                End If
                                            Next c4
                                        End If
                                        gam2PrecisBndr(c3) = Count / SimulationCount
                                        AMOE22(c3) = CountM / SimulationCount
                                    End If
                                    _cells(5) = FormatValue(c3, d, gam2PrecisBndr(c3), PropsActFormat)
                                    _cells(7) = FormatValue(c3, d, AMOE22(c3), PropsActFormat)
                                Else
                                    _cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(c3)), CaptionText)
                                    _cells(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(c3)), CaptionText)
                                    If c3 > d Then
                                        Count = 0
                                        CountM = 0
                                        If SelectedColumn = 1 Then
                                            For c4 = 1 To SimulationCount
                                                If PrecBndrDiff(DelNum, c3 - d, c4) < .BE.LoBndZ(c3) Then
                                                    Count = Count + 1
                                                ElseIf PrecBndrDiff(DelNum, c3 - d, c4) > .BFE.HiBndZ(c3) Then
                                                    CountM = CountM + 1
                                                End If
                                            Next c4
                                        Else
                                            For c4 = 1 To SimulationCount
                                                If Precision1NotMet(c4) = 0 Then
                                                    If PrecBndrDiff(DelNum, c3 - d, c4) < .BE.LoBndZ(c3) Then
                                                        Count = Count + 1
                                                        Precision1NotMet(c4) = 1
                                                    End If
                                                End If
                                                If _looks(0).BFE.Binding = 0 Then
                                                    If Precision1NotMet(c4) = 0 Then
                                                        If PrecBndrDiff(DelNum, c3 - d, c4) > .BFE.HiBndZ(c3) Then
                                                            CountM = CountM + 1
                                                            Precision1NotMet(c4) = 1
                                                        End If
                                                    End If
                                                ElseIf PrecBndrDiff(DelNum, c3 - d, c4) > .BFE.HiBndZ(c3) Then
                                                    CountM = CountM + 1
                                                End If
                                            Next c4
                                        End If
                                        gam2PrecisBndr(c3) = Count / SimulationCount
                                        AMOE22(c3) = CountM / SimulationCount
                                    End If
                                    _cells(5) = FormatValue(c3, d, gam2PrecisBndr(c3), PropsActFormat)
                                    _cells(7) = FormatValue(c3, d, AMOE22(c3), PropsActFormat)
                                End If
                            End With
                            AutoReportModule.AppendValues(_cells(0), 0, _cells(1), 0, _cells(3), 0, _cells(4), 0, _cells(5), 0, _cells(6), 0, _cells(7), 0, _report, "", 0)

                        Case 8, 9
                            With _looks(d)
                                ' Designs 8 and 9 repeat the counting of designs 5 and 6 exactly,
                                ' including the fixed order of tests and the Binding cases. Design
                                ' 8 forces AlternativeHypo to 2, as design 5 does.
                                If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                                If _looks(0).AlternativeHypo = 2 Then
                                    _cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(c3)), CaptionText)
                                    _cells(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(c3)), CaptionText)
                                    _cells(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(c3)), CaptionText)
                                    _cells(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(c3)), CaptionText)
                                    If c3 > d Then
                                        Count = 0
                                        CountM = 0
                                        AllTestsFail = 0
                                        LCnt = 0
                                        If SelectedColumn = 1 Then
                                            For c4 = 1 To SimulationCount
                                                If PrecBndrDiff(DelNum, c3 - d, c4) > .BE.HiBndZ(c3) Then
                                                    Count = Count + 1
                                                ElseIf PrecBndrDiff(DelNum, c3 - d, c4) < .BFE.LoBndZ(c3) Then
                                                    CountM = CountM + 1
                                                End If
                                                If PrecBndrDiff(DelNum, c3 - d, c4) < .BH.LoBndZ(c3) Then
                                                    AllTestsFail = AllTestsFail + 1
                                                ElseIf PrecBndrDiff(DelNum, c3 - d, c4) > .BFH.HiBndZ(c3) Then
                                                    LCnt = LCnt + 1
                                                End If
                                            Next c4
                                        Else
                                            ' The shared flag array again makes BE, BH and the BFE
                                            ' and BFH pair compete for each trial in that order. A
                                            ' trial flagged earlier is skipped.
                                            For c4 = 1 To SimulationCount
                                                If Precision1NotMet(c4) = 0 Then
                                                    If PrecBndrDiff(DelNum, c3 - d, c4) > .BE.HiBndZ(c3) Then
                                                        Count = Count + 1
                                                        Precision1NotMet(c4) = 1
                                                    End If
                                                End If
                                                If Precision1NotMet(c4) = 0 Then
                                                    If PrecBndrDiff(DelNum, c3 - d, c4) < .BH.LoBndZ(c3) Then
                                                        AllTestsFail = AllTestsFail + 1
                                                        Precision1NotMet(c4) = 1
                                                    End If
                                                End If
                                                If Precision1NotMet(c4) = 0 Then
                                                    If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                        If PrecBndrDiff(DelNum, c3 - d, c4) < .BFE.LoBndZ(c3) And PrecBndrDiff(DelNum, c3 - d, c4) > .BFH.HiBndZ(c3) Then
                                                            CountM = CountM + 1 : LCnt = LCnt + 1
                                                            Precision1NotMet(c4) = 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                        If PrecBndrDiff(DelNum, c3 - d, c4) < .BFE.LoBndZ(c3) And PrecBndrDiff(DelNum, c3 - d, c4) > .BFH.HiBndZ(c3) Then
                                                            CountM = CountM + 1
                                                            Precision1NotMet(c4) = 1
                                                        End If
                                                        If PrecBndrDiff(DelNum, c3 - d, c4) > .BFH.HiBndZ(c3) Then LCnt = LCnt + 1
                                                    ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                        If PrecBndrDiff(DelNum, c3 - d, c4) < .BFE.LoBndZ(c3) Then CountM = CountM + 1
                                                        If PrecBndrDiff(DelNum, c3 - d, c4) < .BFE.LoBndZ(c3) And PrecBndrDiff(DelNum, c3 - d, c4) > .BFH.HiBndZ(c3) Then
                                                            LCnt = LCnt + 1
                                                            Precision1NotMet(c4) = 1
                                                        End If
                                                    Else
                                                        If PrecBndrDiff(DelNum, c3 - d, c4) < .BFE.LoBndZ(c3) Then CountM = CountM + 1
                                                        If PrecBndrDiff(DelNum, c3 - d, c4) > .BFH.HiBndZ(c3) Then LCnt = LCnt + 1
                                                    End If
                                                End If
                                            Next c4
                                        End If
                                        gam2PrecisBndr(c3) = Count / SimulationCount
                                        AMOE22(c3) = CountM / SimulationCount
                                        AMOE23(c3) = AllTestsFail / SimulationCount
                                        gam2PrecisBndr1(c3) = LCnt / SimulationCount
                                    End If
                                    _cells(5) = FormatValue(c3, d, gam2PrecisBndr(c3), PropsActFormat)
                                    _cells(7) = FormatValue(c3, d, AMOE22(c3), PropsActFormat)
                                    _cells(9) = FormatValue(c3, d, AMOE23(c3), PropsActFormat)
                                    _cells(11) = FormatValue(c3, d, gam2PrecisBndr1(c3), PropsActFormat)
                                Else
                                    ' This branch reverses every direction: lower BE, upper BFE,
                                    ' upper BH and lower BFH.
                                    _cells(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(c3)), CaptionText)
                                    _cells(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(c3)), CaptionText)
                                    _cells(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(c3)), CaptionText)
                                    _cells(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(c3)), CaptionText)
                                    If c3 > d Then
                                        Count = 0
                                        CountM = 0
                                        AllTestsFail = 0
                                        LCnt = 0
                                        If SelectedColumn = 1 Then
                                            For c4 = 1 To SimulationCount
                                                If PrecBndrDiff(DelNum, c3 - d, c4) < .BE.LoBndZ(c3) Then
                                                    Count = Count + 1
                                                ElseIf PrecBndrDiff(DelNum, c3 - d, c4) > .BFE.HiBndZ(c3) Then
                                                    CountM = CountM + 1
                                                End If
                                                If PrecBndrDiff(DelNum, c3 - d, c4) > .BH.HiBndZ(c3) Then
                                                    AllTestsFail = AllTestsFail + 1
                                                ElseIf PrecBndrDiff(DelNum, c3 - d, c4) < .BFH.LoBndZ(c3) Then
                                                    LCnt = LCnt + 1
                                                End If
                                            Next c4
                                        Else
                                            For c4 = 1 To SimulationCount
                                                If Precision1NotMet(c4) = 0 Then
                                                    If PrecBndrDiff(DelNum, c3 - d, c4) < .BE.LoBndZ(c3) Then
                                                        Count = Count + 1
                                                        Precision1NotMet(c4) = 1
                                                    End If
                                                End If
                                                If Precision1NotMet(c4) = 0 Then
                                                    If PrecBndrDiff(DelNum, c3 - d, c4) > .BH.HiBndZ(c3) Then
                                                        AllTestsFail = AllTestsFail + 1
                                                        Precision1NotMet(c4) = 1
                                                    End If
                                                End If
                                                If Precision1NotMet(c4) = 0 Then
                                                    If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                        If PrecBndrDiff(DelNum, c3 - d, c4) > .BFE.HiBndZ(c3) And PrecBndrDiff(DelNum, c3 - d, c4) < .BFH.LoBndZ(c3) Then
                                                            CountM = CountM + 1 : LCnt = LCnt + 1
                                                            Precision1NotMet(c4) = 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                        If PrecBndrDiff(DelNum, c3 - d, c4) > .BFE.HiBndZ(c3) And PrecBndrDiff(DelNum, c3 - d, c4) < .BFH.LoBndZ(c3) Then
                                                            CountM = CountM + 1
                                                            Precision1NotMet(c4) = 1
                                                        End If
                                                        If PrecBndrDiff(DelNum, c3 - d, c4) < .BFH.LoBndZ(c3) Then LCnt = LCnt + 1
                                                    ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                        If PrecBndrDiff(DelNum, c3 - d, c4) > .BFE.HiBndZ(c3) Then CountM = CountM + 1
                                                        If PrecBndrDiff(DelNum, c3 - d, c4) > .BFE.HiBndZ(c3) And PrecBndrDiff(DelNum, c3 - d, c4) < .BFH.LoBndZ(c3) Then
                                                            LCnt = LCnt + 1
                                                            Precision1NotMet(c4) = 1
                                                        End If
                                                    Else
                                                        If PrecBndrDiff(DelNum, c3 - d, c4) > .BFE.HiBndZ(c3) Then CountM = CountM + 1
                                                        If PrecBndrDiff(DelNum, c3 - d, c4) < .BFH.LoBndZ(c3) Then LCnt = LCnt + 1
                                                    End If
                                                End If
                                            Next c4
                                        End If
                                        gam2PrecisBndr(c3) = Count / SimulationCount
                                        AMOE22(c3) = CountM / SimulationCount
                                        AMOE23(c3) = AllTestsFail / SimulationCount
                                        gam2PrecisBndr1(c3) = LCnt / SimulationCount
                                    End If
                                    _cells(5) = FormatValue(c3, d, gam2PrecisBndr(c3), PropsActFormat)
                                    _cells(7) = FormatValue(c3, d, AMOE22(c3), PropsActFormat)
                                    _cells(9) = FormatValue(c3, d, AMOE23(c3), PropsActFormat)
                                    _cells(11) = FormatValue(c3, d, gam2PrecisBndr1(c3), PropsActFormat)
                                End If
                            End With
                            ' Cells 2 and above 11 stay unset and are not passed. AppendValues
                            ' receives the same eleven cells as designs 5 and 6.
                            AutoReportModule.AppendValues(_cells(0), 0, _cells(1), 0, _cells(3), 0, _cells(4), 0, _cells(5), 0, _cells(6), 0, _cells(7), 0, _cells(8), 0, _cells(9), 0, _cells(10), 0, _cells(11), 0, _report, "", 0)
                    End Select
                Next c3

                ' A footer note closes each scenario's table.
                If d < _groupCount Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1125073), 0, _report, 0)
                ElseIf d = _groupCount And _groupCount = _finalStep Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1125261), 0, _report, 0)
                End If
                ' The same layout settings close the block in both branches of the reporting pass,
                ' so the scenario blocks look alike.
                AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            Next DelNum
        Else
            ' With no looks left, nothing is simulated. Each scenario that passes the same DelNum
            ' skips gets a header and a closing line, and QNum ends at 1.
            t2 = 0
            For DelNum = 1 To _looks(0).NumDels
                If DelNum = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
                If DelNum = 2 And _looks(0).DelDataFlag = 0 Then Continue For

                HeaderFlag = 0
                QNum = 0
                ' Both flags were just reset, so this header block runs once for each scenario
                ' visited.
                If QNum = 0 Or HeaderFlag = 0 Then
                    HeaderFlag = 1
                    ' For scenario 2, the title, means and difference come from the data observed
                    ' at look _groupCount. The difference is M1.Mean - M2.Mean; for example, 52.3
                    ' - 50 = 2.3. Other scenarios show the planned Del(DelNum) values.
                    If DelNum = 2 Then
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(_groupCount).M1.Mean - _looks(_groupCount).M2.Mean, StringTable.ReadString(181898)), 0, _report)
                    Else
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(d).Del(DelNum).Delta, StringTable.ReadString(181898)), 0, _report)
                    End If
                    ' No trials run in this branch, so the field that shows SimulationCount in the
                    ' full table holds a fixed string instead.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, StringTable.ReadString(167297), 0, _report, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _report, 3)
                    If DelNum = 2 Then
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814453), 0, ListSamples.FormatNumberValue(_looks(_groupCount).M1.Mean, StringTable.ReadString(181898)), 0, _report, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, ListSamples.FormatNumberValue(_looks(_groupCount).M2.Mean, StringTable.ReadString(181898)), 0, _report, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, ListSamples.FormatNumberValue(_looks(_groupCount).M1.Mean - _looks(_groupCount).M2.Mean, StringTable.ReadString(181898)), 0, _report, 3)
                    Else
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814453), 0, _looks(0).Del(DelNum).M1, 0, _report, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, _looks(0).Del(DelNum).M2, 0, _report, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, _looks(0).Del(DelNum).Delta, 0, _report, 3)
                    End If
                End If
                QNum = QNum + 1
                ' A blank line and then a fixed closing message follow the header, and the block
                ' closes with the same layout call used for full tables.
                AutoReportModule.AppendFormattedNumber("", 0, _report, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125261), 0, _report, 3)
                AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            Next DelNum
        End If
    End Sub
#End Region

End Class
End Namespace
