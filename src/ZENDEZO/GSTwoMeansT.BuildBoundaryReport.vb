' Adds a per-delta section to _report that lists, look by look, the t-scale boundaries and how
' often simulated trials cross them. The one method works in two passes over shared state. The
' first pass fills kll with simulated t statistics, indexed by delta, remaining look and
' replicate, from the samples held in _looks(stage). The second pass compares those values with
' each look's boundaries, turned to the t scale by ConvertZtoT, and writes the crossing fractions
' as rows, so the simulation must finish for every delta before any row is counted. The column
' layout and the boundaries counted follow _looks(0).GSDesign, and for some designs the method
' rewrites _looks(0).AlternativeHypo, which later rows and later readers of that field then see.
Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class GSTwoMeansT

        ''' <summary>
        ''' Writes one boundary table per delta. Before the last look it first simulates _simulationCount
        ''' replicate trials, built from the observed data plus normal draws. It stores each
        ''' replicate's t statistic at every remaining look, then counts boundary crossings look by
        ''' look. At the last look it writes only a short header block per delta. lineCount is reset
        ''' for each delta, so it returns the row count of the last delta written.
        ''' </summary>
        Private Sub BuildBoundaryReport(ByVal stage As Integer, ByRef lineCount As Integer)

            ' s1 and s2 hold one stop flag per replicate, indexed from 1, used by the flag-based
            ' counting branches; in this method they are only allocated when _lowerLimit is 0.
            Dim s1() As Integer = Nothing
            Dim s2() As Integer = Nothing
            Dim sup() As Integer
            Dim slo() As Integer
            ' tq is declared once for the whole method, so it carries its value from one look and
            ' replicate to the next; it is only reassigned when both counts at a look are positive
            ' and it is not equal to -1.7E+308.
            Dim tq As Double = 0
            ' kll stays Nothing at the final look, where the simulation block is skipped and the
            ' counting branch that reads it is not entered either.
            Dim kll(,,) As Double = Nothing
            Dim i As Integer
            Dim j As Integer
            Dim k As Integer
            Dim dd As Integer
            Dim dt As Integer
            Dim ss As Integer
            Dim look As Integer
            Dim n11 As Integer
            Dim n22 As Integer
            Dim mean1 As Double
            Dim mean2 As Double
            Dim sumSq As Double
            Dim diff As Double
            Dim diffCopy As Double
            Dim negMean As Double
            Dim ss1 As Double
            Dim ss2 As Double
            Dim var1 As Double
            Dim var2 As Double
            Dim sd1 As Double
            Dim sd2 As Double
            Dim tdiff As Double
            Dim temp As Double
            Dim z As Double
            Dim effCount As Integer
            Dim effCountH As Integer
            Dim futCount As Integer
            Dim futCountH As Integer
            Dim started As Integer
            Dim started2 As Integer
            Dim str As String
            Dim marker As String

            ' The simulation runs only while looks remain after the current stage; at
            ' MaxStageIndex there is nothing left to simulate.
            If stage < MaxStageIndex Then
                ' size1 and size2 are the planned group sizes at the final look, rounded to whole
                ' counts; they fix the length of every replicate sample for both groups.
                Dim size1 As Integer = SpecialFunctions.RoundToInteger(_looks(stage).N1(MaxStageIndex))
                Dim size2 As Integer = SpecialFunctions.RoundToInteger(_looks(stage).N2(MaxStageIndex))
                ' known1 and known2 count the values observed so far; these values lead every
                ' replicate unchanged, so only the remainder is random.
                Dim known1 As Integer = CInt(_looks(stage).M1.N)
                Dim known2 As Integer = CInt(_looks(stage).M2.N)
                ' Each array is sized to its count, which leaves index 0 unused and places the
                ' values at 1..count, the same 1-based layout as X1 and X2.
                Dim data1(known1) As Double
                Dim data2(known2) As Double
                For j = 1 To known1
                    data1(j) = _looks(stage).X1(j)
                Next j
                For j = 1 To known2
                    data2(j) = _looks(stage).X2(j)
                Next j

                ' kll(dd, i, ss) holds replicate ss's statistic at look stage + i for delta dd.
                ' Example: stage 1 with MaxStageIndex 4 gives i = 1 to 3 for looks 2 to 4, which
                ' the counting pass reads back as kll(dd, look - stage, k).
                ReDim kll(_looks(0).NumDels, MaxStageIndex - stage, _simulationCount)

                ' Delta 1 is skipped unless DelDesignFlag is set, and delta 2 unless DelDataFlag
                ' is set; deltas above 2 always run. The counting pass applies the same filter, so
                ' it only reads planes of kll that were filled here.
                For dd = 1 To _looks(0).NumDels
                    If dd = 1 And _looks(0).DelDesignFlag = 0 Then
                        Continue For
                    End If
                    If dd = 2 And _looks(0).DelDataFlag = 0 Then
                        Continue For
                    End If
                    For ss = 1 To _simulationCount
                        ' A progress line goes to the notes box at every 1000th replicate, so a
                        ' run of 2500 replicates writes lines at 1000 and 2000 only.
                        If ss Mod 1000 = 0 Then
                            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(1124510) & ss.ToString() & StringTable.ReadString(49839) & _simulationCount.ToString() & StringTable.ReadString(37224))
                        End If
                        ' Fresh arrays for each replicate, so no simulated value carries over from
                        ' one replicate to the next.
                        Dim x1b(size1) As Double
                        Dim x2b(size2) As Double
                        For j = 1 To known1
                            x1b(j) = data1(j)
                        Next j
                        ' Positions past the observed data get a SampleNormal draw multiplied by
                        ' an SD and shifted by a mean. For delta 2 after stage 0 both come from
                        ' the observed group 1 summary. For other deltas after stage 0 the
                        ' observed SD is paired with the delta's design mean Del(dd).M1. At stage
                        ' 0 both branches use Sigma1(0) and Del(dd).M1. If known1 is already size1
                        ' or more, the loop body never runs.
                        For j = known1 + 1 To size1
                            If dd = 2 Then
                                If stage > 0 Then
                                    x1b(j) = DistributionModule.SampleNormal(1) * _looks(stage).M1.StdDev + _looks(stage).M1.Mean
                                Else
                                    x1b(j) = DistributionModule.SampleNormal(1) * _meanType.Sigma1(0) + _looks(0).Del(dd).M1
                                End If
                            Else
                                If stage > 0 Then
                                    x1b(j) = DistributionModule.SampleNormal(1) * _looks(stage).M1.StdDev + _looks(0).Del(dd).M1
                                Else
                                    x1b(j) = DistributionModule.SampleNormal(1) * _meanType.Sigma1(0) + _looks(0).Del(dd).M1
                                End If
                            End If
                        Next j
                        ' Group 2 is built the same way as group 1, with M2, Sigma2(0) and
                        ' Del(dd).M2 taking the place of their group 1 counterparts.
                        For j = 1 To known2
                            x2b(j) = data2(j)
                        Next j
                        For j = known2 + 1 To size2
                            If dd = 2 Then
                                If stage > 0 Then
                                    x2b(j) = DistributionModule.SampleNormal(1) * _looks(stage).M2.StdDev + _looks(stage).M2.Mean
                                Else
                                    x2b(j) = DistributionModule.SampleNormal(1) * _meanType.Sigma2(0) + _looks(0).Del(dd).M2
                                End If
                            Else
                                If stage > 0 Then
                                    x2b(j) = DistributionModule.SampleNormal(1) * _looks(stage).M2.StdDev + _looks(0).Del(dd).M2
                                Else
                                    x2b(j) = DistributionModule.SampleNormal(1) * _meanType.Sigma2(0) + _looks(0).Del(dd).M2
                                End If
                            End If
                        Next j

                        ' Each remaining look uses only the first n11 and n22 values of the
                        ' replicate, the planned cumulative counts at that look, so a later look
                        ' reuses the earlier look's values as its leading part and adds more.
                        For i = 1 To MaxStageIndex - stage
                            ' The planned count at a look must not exceed size1 (or size2 for
                            ' group 2), since the loops below index x1b and x2b up to that count.
                            n11 = SpecialFunctions.RoundToInteger(_looks(stage).N1(stage + i))
                            n22 = SpecialFunctions.RoundToInteger(_looks(stage).N2(stage + i))

                            mean1 = 0
                            For j = 1 To n11
                                mean1 = mean1 + x1b(j)
                            Next j
                            mean1 = mean1 / n11
                            sumSq = 0
                            ' Sum of squared deviations from the group mean: each deviation is
                            ' formed by SpecialFunctions.SafeAdd with the negated mean and then
                            ' multiplied by a copy of itself.
                            For j = 1 To n11
                                negMean = -mean1
                                diff = SpecialFunctions.SafeAdd(x1b(j), negMean)
                                diffCopy = diff
                                sumSq = sumSq + (diff * diffCopy)
                            Next j
                            ss1 = sumSq
                            ' Sample variance with an n - 1 divisor; ss1 keeps the raw sum for the
                            ' separate-variance form below. Example: values 2, 4 and 6 give mean
                            ' 4, sum of squares 8, variance 4 and SD 2.
                            var1 = sumSq / (n11 - 1.0)
                            sd1 = Math.Sqrt(var1)

                            mean2 = 0
                            For j = 1 To n22
                                mean2 = mean2 + x2b(j)
                            Next j
                            mean2 = mean2 / n22
                            sumSq = 0
                            For j = 1 To n22
                                negMean = -mean2
                                diff = SpecialFunctions.SafeAdd(x2b(j), negMean)
                                diffCopy = diff
                                sumSq = sumSq + (diff * diffCopy)
                            Next j
                            ss2 = sumSq
                            var2 = sumSq / (n22 - 1.0)
                            sd2 = Math.Sqrt(var2)

                            ' The difference is group 1 minus group 2, so a larger group 1 mean
                            ' gives a positive statistic and heads toward the HiBndZ boundaries.
                            tdiff = mean1 - mean2

                            ' Both planned counts must be positive; if either is zero, tq is left
                            ' as it was on the previous pass.
                            If n11 > 0 And n22 > 0 Then
                                temp = 0
                                ' With tType 0 the squared standard error is ss1/(n1 - 1)/n1 +
                                ' ss2/(n2 - 1)/n2, that is var1/n1 + var2/n2, and a group with
                                ' fewer than two values adds nothing. Example: n1 5 with var1 4
                                ' and n2 20 with var2 9 give 0.8 + 0.45 = 1.25, so tq is about
                                ' 1.118.
                                If _meanType.tType = 0 Then
                                    If n11 >= 2 Then
                                        temp = ss1 / (n11 - 1.0) / n11
                                    End If
                                    If n22 >= 2 Then
                                        temp = temp + ss2 / (n22 - 1.0) / n22
                                    End If
                                    If tq <> -1.7E+308 Then
                                        tq = Math.Sqrt(temp)
                                    End If
                                Else
                                    ' Any other tType pools the variances, ((n1 - 1)var1 + (n2 -
                                    ' 1)var2)/(n1 + n2 - 2), then scales by 1/n1 + 1/n2. With the
                                    ' same numbers: 187/23 is about 8.130, times 0.25 gives about
                                    ' 2.033, so tq is about 1.426. With equal group sizes both
                                    ' forms give the same result. If either group has fewer than
                                    ' two values, temp stays 0.
                                    If n11 >= 2 And n22 >= 2 Then
                                        temp = ((n11 - 1.0) * var1 + (n22 - 1.0) * var2) / (n11 + n22 - 2)
                                        temp = temp * (1.0 / n11 + 1.0 / n22)
                                    End If
                                    If tq <> -1.7E+308 Then
                                        tq = Math.Sqrt(temp)
                                    End If
                                End If
                            End If

                            ' The stored value is the mean difference over its standard error. The
                            ' counting pass compares it directly with boundaries converted to the
                            ' t scale, never with z-scale values.
                            z = tdiff / tq
                            kll(dd, i, ss) = z

                        Next i

                    Next ss

                Next dd

            End If

            ' Counting and writing pass: one table per delta, with one row per look from 1 to
            ' MaxStageIndex.
            If stage < MaxStageIndex Then

                _looks(stage).BE.LoSpentCum(0) = 0

                Dim loc As Object = SpecialFunctions.CountCombinations(stage, MaxStageIndex - 1)
                For dd = 1 To _looks(0).NumDels
                    If dd = 1 And _looks(0).DelDesignFlag = 0 Then
                        Continue For
                    End If
                    If dd = 2 And _looks(0).DelDataFlag = 0 Then
                        Continue For
                    End If
                    ' started and lineCount are reset for each delta, so each delta's table opens
                    ' with its own header block on its first look.
                    started = 0
                    lineCount = 0
                    ' Fresh stop flags for each delta, all 0, so every replicate starts out as
                    ' still running. The counting loops take the per-look branch when _lowerLimit
                    ' is 1 and the flag-based branch otherwise.
                    If _lowerLimit = 0 Then
                        ReDim s1(_simulationCount)
                        ReDim s2(_simulationCount)
                        ReDim sup(_simulationCount)
                        ReDim slo(_simulationCount)
                    End If
                    ' Per-look fractions for the four counts. Entries for looks at or before stage
                    ' are never assigned, so they stay 0 when passed to FormatValue.
                    Dim prob1(MaxStageIndex) As Double
                    Dim prob2(MaxStageIndex) As Double
                    Dim prob3(MaxStageIndex) As Double
                    Dim prob4(MaxStageIndex) As Double

                    For look = 1 To MaxStageIndex
                        ' True only on the first look of each delta, because started is set to 1
                        ' straight away; the header block and column headings are written once per
                        ' table.
                        If lineCount = 0 Or started = 0 Then
                            started = 1
                            ' The header carries the delta from this stage's Del(dd) entry, then
                            ' the replicate count, the seed line built by TextBuilder.FormatSeed,
                            ' the binding rules, the design notes and the alternative hypothesis
                            ' text.
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(stage).Del(dd).Delta, StringTable.ReadString(181898)), 0, _report)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, ListSamples.FormatNumberValue(_simulationCount, "0"), 0, _report, 3)
                            AutoReportModule.AppendFormattedNumber(TextBuilder.FormatSeed(_randomSeed, _seedWasGenerated, StringTable.ReadString(532631)), 0, _report, 3)
                            PlotFrameLayout.AddBindingRules(_looks(0), _report)
                            PlotFrameLayout.WriteDesignNotes(_lowerLimit, _looks(0), _report)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _report, 3)
                            ' For delta 2 after stage 0 the header shows the observed means and
                            ' the stage's stored Delta; otherwise it shows the design means and
                            ' Delta from _looks(0). This matches the choice of means in the
                            ' simulation above.
                            If dd = 2 Then
                                If stage > 0 Then
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785673), 0, ListSamples.FormatNumberValue(_looks(stage).M1.Mean, StringTable.ReadString(181898)), 0, _report, 3)
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785680), 0, ListSamples.FormatNumberValue(_looks(stage).M2.Mean, StringTable.ReadString(181898)), 0, _report, 3)
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, ListSamples.FormatNumberValue(_looks(stage).Del(dd).Delta, StringTable.ReadString(181898)), 0, _report, 3)
                                Else
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785673), 0, _looks(0).Del(dd).M1, 0, _report, 3)
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785680), 0, _looks(0).Del(dd).M2, 0, _report, 3)
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(dd).Delta, 0, _report, 3)
                                End If
                            Else
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785673), 0, _looks(0).Del(dd).M1, 0, _report, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785680), 0, _looks(0).Del(dd).M2, 0, _report, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(dd).Delta, 0, _report, 3)
                            End If
                            ' The SD lines always come from _looks(stage), whichever delta is
                            ' shown.
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1134820), 0, _looks(stage).M1.StdDev, 0, _report, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1134827), 0, _looks(stage).M2.StdDev, 0, _report, 3)

                            ' The heading rows match the row layouts below. Design 1 has one
                            ' boundary column and one fraction column; designs 2, 3, 4 and 7 have
                            ' two of each; designs 5, 6, 8 and 9 have four of each.
                            Select Case _looks(0).GSDesign
                                Case 1
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(905604), 0, _report)
                                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _report)
                                Case 2, 3
                                    ' Designs 2, 5 and 8 force AlternativeHypo to 2 on _looks(0).
                                    ' This is shared state, so the headings, every row and any
                                    ' later reader of that field see the forced value.
                                    If _looks(0).GSDesign = 2 Then
                                        _looks(0).AlternativeHypo = 2
                                    End If
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1124648), 0, "", 0, StringTable.ReadString(1124685), 0, _report)
                                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _report)
                                Case 4
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, _report)
                                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _report)
                                Case 5, 6
                                    If _looks(0).GSDesign = 5 Then
                                        _looks(0).AlternativeHypo = 2
                                    End If
                                    ' The upper heading row swaps its two labels with the
                                    ' direction, so the labels follow whichever boundary pair
                                    ' lands in the first column group.
                                    If _looks(0).AlternativeHypo = 2 Then
                                        AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, _report)
                                    Else
                                        AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, _report)
                                    End If
                                    AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, _report)
                                    AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, _report)
                                Case 7
                                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, _report)
                                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _report)
                                Case 8, 9
                                    If _looks(0).GSDesign = 8 Then
                                        _looks(0).AlternativeHypo = 2
                                    End If
                                    If _looks(0).AlternativeHypo = 2 Then
                                        AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, _report)
                                    Else
                                        AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, _report)
                                    End If
                                    AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, _report)
                                    AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, _report)
                            End Select
                        End If

                        ' One row per look, so a completed table for a delta leaves lineCount
                        ' equal to MaxStageIndex.
                        lineCount = lineCount + 1
                        If stage = MaxStageIndex And look = MaxStageIndex And MaxStageIndex = TopStageCount Then
                            str = StringTable.ReadString(195739)
                        Else
                            str = ""
                        End If
                        ' A new 21-slot buffer for each row. Only slots 0 to 11 are ever filled,
                        ' and design 1 uses just 0 to 5.
                        RowBuffer = New Object(20) {}
                        ' Planned sizes for looks after the current stage are prefixed with a
                        ' marker string, which sets future looks apart from those already reached.
                        If look > stage Then
                            marker = StringTable.ReadString(195739)
                        Else
                            marker = ""
                        End If
                        ' The look number is followed by the planned cumulative sizes N1 and N2 at
                        ' that look, taken from the current stage's plan.
                        RowBuffer(0) = look.ToString()
                        RowBuffer(1) = marker & ListSamples.FormatNumberValue(_looks(stage).N1(look), _nFormat)
                        RowBuffer(2) = marker & ListSamples.FormatNumberValue(_looks(stage).N2(look), _nFormat)
                        ' Observed statistic column: for looks already reached it shows
                        ' _looks(look).Z, but only when the current stage's Z is not -1.7E+308;
                        ' otherwise the slot is left unset. Future looks are blank.
                        If look <= stage Then
                            If _looks(stage).Z <> -1.7E+308 Then
                                RowBuffer(3) = ListSamples.FormatNumberValue(_looks(look).Z, _exportPath)
                            End If
                        Else
                            RowBuffer(3) = ""
                        End If

                        Select Case _looks(0).GSDesign
                            Case 1
                                ' Design 1 has a single boundary on the side of the alternative.
                                With _looks(stage)
                                    ' AlternativeHypo 2 reads HiBndZ and counts statistics above
                                    ' it; any other value reads LoBndZ and counts statistics below
                                    ' it. TenToMissing is applied only to the displayed bound; the
                                    ' comparisons use the raw converted bound.
                                    If _looks(0).AlternativeHypo = 2 Then
                                        RowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(look)), .df(look)), _errorMessage)
                                        If look > stage Then
                                            effCount = 0
                                            ' With _lowerLimit 1 every replicate past the bound at
                                            ' this look is counted, even one that crossed at an
                                            ' earlier look, so fractions at different looks can
                                            ' overlap. Example: a replicate above the bound at
                                            ' both look 2 and look 3 adds to both.
                                            If _lowerLimit = 1 Then
                                                For k = 1 To _simulationCount
                                                    If kll(dd, look - stage, k) > ConvertZtoT(.BE.HiBndZ(look), .df(look)) Then
                                                        effCount = effCount + 1
                                                    End If
                                                Next k
                                            Else
                                                ' Otherwise s1 marks a replicate at its first
                                                ' crossing, and marked replicates are skipped at
                                                ' every later look of this delta, so each replicate
                                                ' counts at most once across the table. Looks run in
                                                ' ascending order, which is what makes the flagged
                                                ' crossing the first one.
                                                For k = 1 To _simulationCount
                                                    If s1(k) = 0 Then
                                                        If kll(dd, look - stage, k) > ConvertZtoT(.BE.HiBndZ(look), .df(look)) Then
                                                            effCount = effCount + 1
                                                            s1(k) = 1
                                                        End If
                                                    End If
                                                Next k
                                            End If
                                            ' The count is divided by all _simulationCount, not by the
                                            ' replicates still running, so under first-crossing
                                            ' counting the per-look values add up to a cumulative
                                            ' probability. With 10000 rows, 1200 first crossings
                                            ' at look 2 and 800 at look 3 give 0.12 and 0.08, a
                                            ' cumulative 0.20.
                                            prob1(look) = effCount / _simulationCount
                                        End If
                                    Else
                                        RowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(look)), .df(look)), _errorMessage)
                                        If look > stage Then
                                            effCount = 0
                                            If _lowerLimit = 1 Then
                                                For k = 1 To _simulationCount
                                                    If kll(dd, look - stage, k) < ConvertZtoT(.BE.LoBndZ(look), .df(look)) Then
                                                        effCount = effCount + 1
                                                    End If
                                                Next k
                                            Else
                                                For k = 1 To _simulationCount
                                                    If s1(k) = 0 Then
                                                        If kll(dd, look - stage, k) < ConvertZtoT(.BE.LoBndZ(look), .df(look)) Then
                                                            effCount = effCount + 1
                                                            s1(k) = 1
                                                        End If
                                                    End If
                                                Next k
                                            End If
                                            prob1(look) = effCount / _simulationCount
                                        End If
                                    End If
                                    ' FormatValue receives the look and the stage along with the
                                    ' fraction, which is 0 for looks not simulated.
                                    RowBuffer(5) = FormatValue(look, stage, prob1(look), ValFormat)
                                    AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, _report, "", 0)
                                End With

                            ' Designs 2 and 3 have the BE boundary on the side of the alternative
                            ' and the BH boundary on the other side, each with its own fraction
                            ' column.
                            Case 2, 3
                                With _looks(stage)
                                    ' The override is applied again here, ahead of each row, so
                                    ' design 2 always takes the upper-BE layout whatever
                                    ' AlternativeHypo held before.
                                    If _looks(0).GSDesign = 2 Then
                                        _looks(0).AlternativeHypo = 2
                                    End If
                                    If _looks(0).AlternativeHypo = 2 Then
                                        RowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(look)), .df(look)), _errorMessage)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.LoBndZ(look)), .df(look)), _errorMessage)
                                        If look > stage Then
                                            effCount = 0
                                            effCountH = 0
                                            ' In the per-look branch the ElseIf gives BE
                                            ' precedence: a statistic past both bounds at the same
                                            ' look adds only to effCount.
                                            If _lowerLimit = 1 Then
                                                For k = 1 To _simulationCount
                                                    If kll(dd, look - stage, k) > ConvertZtoT(.BE.HiBndZ(look), .df(look)) Then
                                                        effCount = effCount + 1
                                                    ElseIf kll(dd, look - stage, k) < ConvertZtoT(.BH.LoBndZ(look), .df(look)) Then
                                                        effCountH = effCountH + 1
                                                    End If
                                                Next k
                                            Else
                                                ' The flag-based branch uses two independent flags,
                                                ' s1 for BE and s2 for BH, so a replicate that
                                                ' crossed BE at look 2 can still count against BH at
                                                ' look 3, and the other way round. Each side on its
                                                ' own counts a replicate at most once.
                                                For k = 1 To _simulationCount
                                                    If s1(k) = 0 Then
                                                        If kll(dd, look - stage, k) > ConvertZtoT(.BE.HiBndZ(look), .df(look)) Then
                                                            effCount = effCount + 1
                                                            s1(k) = 1
                                                        End If
                                                    End If
                                                    If s2(k) = 0 Then
                                                        If kll(dd, look - stage, k) < ConvertZtoT(.BH.LoBndZ(look), .df(look)) Then
                                                            effCountH = effCountH + 1
                                                            s2(k) = 1
                                                        End If
                                                    End If
                                                Next k
                                            End If
                                            ' Both fractions are over all replicates, in the same
                                            ' way as the single-boundary case.
                                            prob1(look) = effCount / _simulationCount
                                            prob2(look) = effCountH / _simulationCount
                                        End If
                                        RowBuffer(5) = FormatValue(look, stage, prob1(look), ValFormat)
                                        RowBuffer(7) = FormatValue(look, stage, prob2(look), ValFormat)
                                    Else
                                        ' The mirror case for the other direction: BE uses LoBndZ
                                        ' with a less-than test, and BH uses HiBndZ with a
                                        ' greater-than test.
                                        RowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(look)), .df(look)), _errorMessage)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.HiBndZ(look)), .df(look)), _errorMessage)
                                        If look > stage Then
                                            effCount = 0
                                            effCountH = 0
                                            If _lowerLimit = 1 Then
                                                For k = 1 To _simulationCount
                                                    If kll(dd, look - stage, k) < ConvertZtoT(.BE.LoBndZ(look), .df(look)) Then
                                                        effCount = effCount + 1
                                                    ElseIf kll(dd, look - stage, k) > ConvertZtoT(.BH.HiBndZ(look), .df(look)) Then
                                                        effCountH = effCountH + 1
                                                    End If
                                                Next k
                                            Else
                                                For k = 1 To _simulationCount
                                                    If s1(k) = 0 Then
                                                        If kll(dd, look - stage, k) < ConvertZtoT(.BE.LoBndZ(look), .df(look)) Then
                                                            effCount = effCount + 1
                                                            s1(k) = 1
                                                        End If
                                                    End If
                                                    If s2(k) = 0 Then
                                                        If kll(dd, look - stage, k) > ConvertZtoT(.BH.HiBndZ(look), .df(look)) Then
                                                            effCountH = effCountH + 1
                                                            s2(k) = 1
                                                        End If
                                                    End If
                                                Next k
                                            End If
                                            prob1(look) = effCount / _simulationCount
                                            prob2(look) = effCountH / _simulationCount
                                        End If
                                        RowBuffer(5) = FormatValue(look, stage, prob1(look), ValFormat)
                                        RowBuffer(7) = FormatValue(look, stage, prob2(look), ValFormat)
                                    End If
                                    AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, _report, "", 0)
                                End With

                            ' Designs 4 and 7 pair the BE boundary with a BFE boundary on the
                            ' opposite side. AlternativeHypo is used as it stands, with no forced
                            ' value.
                            Case 4, 7
                                With _looks(stage)
                                    If _looks(0).AlternativeHypo = 2 Then
                                        RowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(look)), .df(look)), _errorMessage)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.LoBndZ(look)), .df(look)), _errorMessage)
                                        If look > stage Then
                                            effCount = 0
                                            futCount = 0
                                            ' Per-look branch: ElseIf gives BE precedence, so a
                                            ' statistic past both bounds at the same look adds
                                            ' only to effCount.
                                            If _lowerLimit = 1 Then
                                                For k = 1 To _simulationCount
                                                    If kll(dd, look - stage, k) > ConvertZtoT(.BE.HiBndZ(look), .df(look)) Then
                                                        effCount = effCount + 1
                                                    ElseIf kll(dd, look - stage, k) < ConvertZtoT(.BFE.LoBndZ(look), .df(look)) Then
                                                        futCount = futCount + 1
                                                    End If
                                                Next k
                                            Else
                                                ' Flag-based branch: BE is tested first and sets s1.
                                                ' If BFE.Binding is 0, a still-unflagged replicate
                                                ' past BFE is counted and flagged, so it leaves both
                                                ' counts at later looks. With any other Binding
                                                ' value the BFE test ignores s1 and sets no flag.
                                                ' Example: a replicate below BFE at looks 2 and 3
                                                ' adds to futCount only at look 2 when Binding is 0,
                                                ' but at both looks otherwise, even after crossing
                                                ' BE.
                                                For k = 1 To _simulationCount
                                                    If s1(k) = 0 Then
                                                        If kll(dd, look - stage, k) > ConvertZtoT(.BE.HiBndZ(look), .df(look)) Then
                                                            effCount = effCount + 1
                                                            s1(k) = 1
                                                        End If
                                                    End If
                                                    If _looks(0).BFE.Binding = 0 Then
                                                        If s1(k) = 0 Then
                                                            If kll(dd, look - stage, k) < ConvertZtoT(.BFE.LoBndZ(look), .df(look)) Then
                                                                futCount = futCount + 1
                                                                s1(k) = 1
                                                            End If
                                                        End If
                                                    ElseIf kll(dd, look - stage, k) < ConvertZtoT(.BFE.LoBndZ(look), .df(look)) Then
                                                        futCount = futCount + 1
                                                    End If
                                                Next k
                                            End If
                                            prob1(look) = effCount / _simulationCount
                                            prob3(look) = futCount / _simulationCount
                                        End If
                                        RowBuffer(5) = FormatValue(look, stage, prob1(look), ValFormat)
                                        RowBuffer(7) = FormatValue(look, stage, prob3(look), ValFormat)
                                    Else
                                        ' The mirror case: BE is read from LoBndZ and BFE from
                                        ' HiBndZ, and the comparisons swap direction.
                                        RowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(look)), .df(look)), _errorMessage)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.HiBndZ(look)), .df(look)), _errorMessage)
                                        If look > stage Then
                                            effCount = 0
                                            futCount = 0
                                            If _lowerLimit = 1 Then
                                                For k = 1 To _simulationCount
                                                    If kll(dd, look - stage, k) < ConvertZtoT(.BE.LoBndZ(look), .df(look)) Then
                                                        effCount = effCount + 1
                                                    ElseIf kll(dd, look - stage, k) > ConvertZtoT(.BFE.HiBndZ(look), .df(look)) Then
                                                        futCount = futCount + 1
                                                    End If
                                                Next k
                                            Else
                                                ' The same ordering and Binding rules as the upper
                                                ' case, with the comparisons reversed.
                                                For k = 1 To _simulationCount
                                                    If s1(k) = 0 Then
                                                        If kll(dd, look - stage, k) < ConvertZtoT(.BE.LoBndZ(look), .df(look)) Then
                                                            effCount = effCount + 1
                                                            s1(k) = 1
                                                        End If
                                                    End If
                                                    If _looks(0).BFE.Binding = 0 Then
                                                        If s1(k) = 0 Then
                                                            If kll(dd, look - stage, k) > ConvertZtoT(.BFE.HiBndZ(look), .df(look)) Then
                                                                futCount = futCount + 1
                                                                s1(k) = 1
                                                            End If
                                                        End If
                                                    ElseIf kll(dd, look - stage, k) > ConvertZtoT(.BFE.HiBndZ(look), .df(look)) Then
                                                        futCount = futCount + 1
                                                    End If
                                                Next k
                                            End If
                                            prob1(look) = effCount / _simulationCount
                                            prob3(look) = futCount / _simulationCount
                                        End If
                                        RowBuffer(5) = FormatValue(look, stage, prob1(look), ValFormat)
                                        RowBuffer(7) = FormatValue(look, stage, prob3(look), ValFormat)
                                    End If
                                    AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, _report, "", 0)
                                End With

                            ' Designs 5, 6, 8 and 9 carry four boundaries: BE and BFE in one pair,
                            ' BH and BFH in the other. Designs 5 and 8 force AlternativeHypo to 2,
                            ' as in the headings.
                            Case 5, 6, 8, 9
                                With _looks(stage)
                                    If _looks(0).GSDesign = 5 Or _looks(0).GSDesign = 8 Then
                                        _looks(0).AlternativeHypo = 2
                                    End If
                                    ' Columns 4 to 11 hold BE, BFE, BH and BFH, each bound
                                    ' followed by its fraction. With AlternativeHypo 2, BE and BFH
                                    ' are read from HiBndZ and BFE and BH from LoBndZ.
                                    If _looks(0).AlternativeHypo = 2 Then
                                        RowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.HiBndZ(look)), .df(look)), _errorMessage)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.LoBndZ(look)), .df(look)), _errorMessage)
                                        RowBuffer(8) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.LoBndZ(look)), .df(look)), _errorMessage)
                                        RowBuffer(10) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFH.HiBndZ(look)), .df(look)), _errorMessage)
                                        If look > stage Then
                                            effCount = 0
                                            futCount = 0
                                            effCountH = 0
                                            futCountH = 0
                                            ' In the per-look branch the two pairs are tested
                                            ' independently, each with its own ElseIf. One
                                            ' statistic can therefore add to a count from each
                                            ' pair at the same look. Example: a value below both
                                            ' BFE.Lo and BH.Lo adds to futCount and to effCountH.
                                            If _lowerLimit = 1 Then
                                                For k = 1 To _simulationCount
                                                    If kll(dd, look - stage, k) > ConvertZtoT(.BE.HiBndZ(look), .df(look)) Then
                                                        effCount = effCount + 1
                                                    ElseIf kll(dd, look - stage, k) < ConvertZtoT(.BFE.LoBndZ(look), .df(look)) Then
                                                        futCount = futCount + 1
                                                    End If
                                                    If kll(dd, look - stage, k) < ConvertZtoT(.BH.LoBndZ(look), .df(look)) Then
                                                        effCountH = effCountH + 1
                                                    ElseIf kll(dd, look - stage, k) > ConvertZtoT(.BFH.HiBndZ(look), .df(look)) Then
                                                        futCountH = futCountH + 1
                                                    End If
                                                Next k
                                            Else
                                                ' The flag-based branch shares a single flag, s1,
                                                ' across all four counts, tested in the order BE,
                                                ' BH, then the BFE/BFH pair. Once a step flags a
                                                ' replicate, the later steps and all later looks
                                                ' skip it.
                                                For k = 1 To _simulationCount
                                                    If s1(k) = 0 Then
                                                        If kll(dd, look - stage, k) > ConvertZtoT(.BE.HiBndZ(look), .df(look)) Then
                                                            effCount = effCount + 1
                                                            s1(k) = 1
                                                        End If
                                                    End If
                                                    If s1(k) = 0 Then
                                                        If kll(dd, look - stage, k) < ConvertZtoT(.BH.LoBndZ(look), .df(look)) Then
                                                            effCountH = effCountH + 1
                                                            s1(k) = 1
                                                        End If
                                                    End If
                                                    If s1(k) = 0 Then
                                                        ' With both Binding values 0, a replicate counts
                                                        ' only when it is past BFE and BFH at once. It then
                                                        ' adds to both futCount and futCountH and is
                                                        ' flagged.
                                                        If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                            If kll(dd, look - stage, k) < ConvertZtoT(.BFE.LoBndZ(look), .df(look)) And kll(dd, look - stage, k) > ConvertZtoT(.BFH.HiBndZ(look), .df(look)) Then
                                                                futCount = futCount + 1
                                                                futCountH = futCountH + 1
                                                                s1(k) = 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                            If kll(dd, look - stage, k) < ConvertZtoT(.BFE.LoBndZ(look), .df(look)) And kll(dd, look - stage, k) > ConvertZtoT(.BFH.HiBndZ(look), .df(look)) Then
                                                                futCount = futCount + 1
                                                                s1(k) = 1
                                                            End If
                                                            If kll(dd, look - stage, k) > ConvertZtoT(.BFH.HiBndZ(look), .df(look)) Then
                                                                futCountH = futCountH + 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                            If kll(dd, look - stage, k) < ConvertZtoT(.BFE.LoBndZ(look), .df(look)) Then
                                                                futCount = futCount + 1
                                                            End If
                                                            If kll(dd, look - stage, k) < ConvertZtoT(.BFE.LoBndZ(look), .df(look)) And kll(dd, look - stage, k) > ConvertZtoT(.BFH.HiBndZ(look), .df(look)) Then
                                                                futCountH = futCountH + 1
                                                                s1(k) = 1
                                                            End If
                                                        Else
                                                            If kll(dd, look - stage, k) < ConvertZtoT(.BFE.LoBndZ(look), .df(look)) Then
                                                                futCount = futCount + 1
                                                            End If
                                                            If kll(dd, look - stage, k) > ConvertZtoT(.BFH.HiBndZ(look), .df(look)) Then
                                                                futCountH = futCountH + 1
                                                            End If
                                                        End If
                                                    End If
                                                Next k
                                            End If
                                            ' All four fractions are over all replicates. They are
                                            ' stored as prob1 for BE, prob3 for BFE, prob2 for BH
                                            ' and prob4 for BFH, matching columns 5, 7, 9 and 11.
                                            prob1(look) = effCount / _simulationCount
                                            prob3(look) = futCount / _simulationCount
                                            prob2(look) = effCountH / _simulationCount
                                            prob4(look) = futCountH / _simulationCount
                                        End If
                                        RowBuffer(5) = FormatValue(look, stage, prob1(look), ValFormat)
                                        RowBuffer(7) = FormatValue(look, stage, prob3(look), ValFormat)
                                        RowBuffer(9) = FormatValue(look, stage, prob2(look), ValFormat)
                                        RowBuffer(11) = FormatValue(look, stage, prob4(look), ValFormat)
                                    Else
                                        ' The mirror case: each of the four bounds is read from
                                        ' the opposite side, and every comparison is reversed.
                                        RowBuffer(4) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BE.LoBndZ(look)), .df(look)), _errorMessage)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFE.HiBndZ(look)), .df(look)), _errorMessage)
                                        RowBuffer(8) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BH.HiBndZ(look)), .df(look)), _errorMessage)
                                        RowBuffer(10) = ListSamples.FormatNumberValue(ConvertZtoT(TenToMissing(.BFH.LoBndZ(look)), .df(look)), _errorMessage)
                                        If look > stage Then
                                            effCount = 0
                                            futCount = 0
                                            effCountH = 0
                                            futCountH = 0
                                            If _lowerLimit = 1 Then
                                                For k = 1 To _simulationCount
                                                    If kll(dd, look - stage, k) < ConvertZtoT(.BE.LoBndZ(look), .df(look)) Then
                                                        effCount = effCount + 1
                                                    ElseIf kll(dd, look - stage, k) > ConvertZtoT(.BFE.HiBndZ(look), .df(look)) Then
                                                        futCount = futCount + 1
                                                    End If
                                                    If kll(dd, look - stage, k) > ConvertZtoT(.BH.HiBndZ(look), .df(look)) Then
                                                        effCountH = effCountH + 1
                                                    ElseIf kll(dd, look - stage, k) < ConvertZtoT(.BFH.LoBndZ(look), .df(look)) Then
                                                        futCountH = futCountH + 1
                                                    End If
                                                Next k
                                            Else
                                                ' The same shared-flag order and Binding rules as
                                                ' the upper case, with the BFE and BFH comparisons
                                                ' reversed.
                                                For k = 1 To _simulationCount
                                                    If s1(k) = 0 Then
                                                        If kll(dd, look - stage, k) < ConvertZtoT(.BE.LoBndZ(look), .df(look)) Then
                                                            effCount = effCount + 1
                                                            s1(k) = 1
                                                        End If
                                                    End If
                                                    If s1(k) = 0 Then
                                                        If kll(dd, look - stage, k) > ConvertZtoT(.BH.HiBndZ(look), .df(look)) Then
                                                            effCountH = effCountH + 1
                                                            s1(k) = 1
                                                        End If
                                                    End If
                                                    If s1(k) = 0 Then
                                                        If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                            If kll(dd, look - stage, k) > ConvertZtoT(.BFE.HiBndZ(look), .df(look)) And kll(dd, look - stage, k) < ConvertZtoT(.BFH.LoBndZ(look), .df(look)) Then
                                                                futCount = futCount + 1
                                                                futCountH = futCountH + 1
                                                                s1(k) = 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                            If kll(dd, look - stage, k) > ConvertZtoT(.BFE.HiBndZ(look), .df(look)) And kll(dd, look - stage, k) < ConvertZtoT(.BFH.LoBndZ(look), .df(look)) Then
                                                                futCount = futCount + 1
                                                                s1(k) = 1
                                                            End If
                                                            If kll(dd, look - stage, k) < ConvertZtoT(.BFH.LoBndZ(look), .df(look)) Then
                                                                futCountH = futCountH + 1
                                                            End If
                                                        ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                            If kll(dd, look - stage, k) > ConvertZtoT(.BFE.HiBndZ(look), .df(look)) Then
                                                                futCount = futCount + 1
                                                            End If
                                                            If kll(dd, look - stage, k) > ConvertZtoT(.BFE.HiBndZ(look), .df(look)) And kll(dd, look - stage, k) < ConvertZtoT(.BFH.LoBndZ(look), .df(look)) Then
                                                                futCountH = futCountH + 1
                                                                s1(k) = 1
                                                            End If
                                                        Else
                                                            If kll(dd, look - stage, k) > ConvertZtoT(.BFE.HiBndZ(look), .df(look)) Then
                                                                futCount = futCount + 1
                                                            End If
                                                            If kll(dd, look - stage, k) < ConvertZtoT(.BFH.LoBndZ(look), .df(look)) Then
                                                                futCountH = futCountH + 1
                                                            End If
                                                        End If
                                                    End If
                                                Next k
                                            End If
                                            prob1(look) = effCount / _simulationCount
                                            prob3(look) = futCount / _simulationCount
                                            prob2(look) = effCountH / _simulationCount
                                            prob4(look) = futCountH / _simulationCount
                                        End If
                                        RowBuffer(5) = FormatValue(look, stage, prob1(look), ValFormat)
                                        RowBuffer(7) = FormatValue(look, stage, prob3(look), ValFormat)
                                        RowBuffer(9) = FormatValue(look, stage, prob2(look), ValFormat)
                                        RowBuffer(11) = FormatValue(look, stage, prob4(look), ValFormat)
                                    End If
                                    ' The four-boundary designs write twelve columns through
                                    ' WriteFormattedValues instead of AppendValues.
                                    AutoReportModule.WriteFormattedValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, RowBuffer(8), 0, RowBuffer(9), 0, RowBuffer(10), 0, RowBuffer(11), 0, _report, "", 0)
                                End With

                        End Select

                    Next look

                    ' Within this branch the stage is always below MaxStageIndex, so the first
                    ' footer text is the one written.
                    If stage < MaxStageIndex Then
                        AutoReportModule.AddFooterText(StringTable.ReadString(1125073), 0, _report, 0)
                    ElseIf stage = MaxStageIndex And MaxStageIndex = TopStageCount Then
                        AutoReportModule.AddFooterText(StringTable.ReadString(1125261), 0, _report, 0)
                    End If
                    ' Applies ApplyKeepTogetherLayout to each delta's table once its rows are
                    ' written, with the same settings as the final-look branch.
                    AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

                Next dd
            Else
                ' At the final look nothing is simulated, and each delta that passes the same two
                ' flag checks gets only a header block and a closing line.
                For dt = 1 To _looks(0).NumDels
                    If dt = 1 And _looks(0).DelDesignFlag = 0 Then
                        Continue For
                    End If
                    If dt = 2 And _looks(0).DelDataFlag = 0 Then
                        Continue For
                    End If
                    ' Both values are reset just before the test, so the header block is always
                    ' written for each delta.
                    started2 = 0
                    lineCount = 0

                    If lineCount = 0 Or started2 = 0 Then
                        started2 = 1
                        If dt = 2 Then
                            ' For delta 2 the title uses the observed difference M1.Mean - M2.Mean
                            ' at MaxStageIndex, and so does the delta line below. Example:
                            ' observed means 12.5 and 10.0 show 2.5. Other deltas show their
                            ' stored Delta and design means.
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(MaxStageIndex).M1.Mean - _looks(MaxStageIndex).M2.Mean, StringTable.ReadString(181898)), 0, _report)
                        Else
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(stage).Del(dt).Delta, StringTable.ReadString(181898)), 0, _report)
                        End If
                        ' The replicate-count line shows a fixed string-table entry in place of
                        ' _simulationCount, since no replicates were run here.
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, StringTable.ReadString(167297), 0, _report, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _report, 3)
                        If dt = 2 Then
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785673), 0, ListSamples.FormatNumberValue(_looks(MaxStageIndex).M1.Mean, StringTable.ReadString(181898)), 0, _report, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785680), 0, ListSamples.FormatNumberValue(_looks(MaxStageIndex).M2.Mean, StringTable.ReadString(181898)), 0, _report, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, ListSamples.FormatNumberValue(_looks(MaxStageIndex).M1.Mean - _looks(MaxStageIndex).M2.Mean, StringTable.ReadString(181898)), 0, _report, 3)
                        Else
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785673), 0, _looks(0).Del(dt).M1, 0, _report, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785680), 0, _looks(0).Del(dt).M2, 0, _report, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, _looks(0).Del(dt).Delta, 0, _report, 3)
                        End If
                    End If
                    ' lineCount ends at 1 for each delta in this branch.
                    lineCount = lineCount + 1
                    ' A blank line precedes the closing text, which uses the same string-table
                    ' entry as the final-look footer in the counting branch.
                    AutoReportModule.AppendFormattedNumber("", 0, _report, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125261), 0, _report, 3)
                    AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
                Next dt
            End If

        End Sub

    End Class
End Namespace
