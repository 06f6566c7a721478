' Simulates the rest of a two-arm group sequential non-inferiority trial on means from an interim
' look, and reports each look's bounds and crossing rates for every delta position. Each simulated
' trial keeps the observed values, draws the remaining subjects from normal distributions and
' yields one z statistic per remaining look. A second pass compares the stored z values with the
' efficacy, harm and futility bounds of the current look's row, then divides the counts by the
' repetition count. The look rows, look-0 settings, report and output row are class fields. With
' no looks left, a short summary replaces each table.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansNI

    ''' <summary>
    ''' The simulation runs only while looks remain after currentLook. Otherwise each delta position
    ''' gets a short table of final values. rowCount returns the number of rows written for the last
    ''' delta position processed.
    ''' </summary>
    Private Sub ComputeStageResults(currentLook As Integer, ByRef rowCount As Integer)
        'Purpose: This procedure simulates the remaining stages from interim look currentLook
        'and reports the rates of rejection and futility at each later look.

        Dim hitFlags() As Integer
        ' hitFlags and hitFlagsH hold one stop mark per repetition for the first-crossing mode.
        ' hitFlagsH is read and set only by designs 2 and 3, which track the harm bound apart from
        ' efficacy. Every other design keeps all of its bounds on hitFlags alone.
        Dim hitFlagsH() As Integer
        Dim stderror As Double
        ' zStats is filled by the simulation pass and read only by the counting pass. Its three
        ' indexes are the delta position, the offset of the look after currentLook, and the
        ' repetition. Keeping all repetitions lets every look and design rule reuse the same
        ' draws.
        Dim zStats(,,) As Double

        ' countE, countH, countFE and countFH count the runs that cross the BE, BH, BFE and BFH
        ' bounds at one look. Each is set to 0 before the look it counts, so nothing carries from
        ' one look to the next except through the stop flags.
        Dim countE As Integer
        Dim countH As Integer
        Dim countFE As Integer
        Dim countFH As Integer

        Dim i1 As Integer
        Dim i2 As Integer
        Dim dpos As Integer 'position in the delta array
        Dim sim As Integer
        Dim obsIndex1 As Integer
        Dim obsIndex2 As Integer
        Dim stepIndex As Integer
        Dim rep As Integer
        Dim j1 As Integer
        Dim j2 As Integer

        ' The Observed sizes are the subjects already seen at currentLook, and the Total sizes are
        ' the planned cumulative sizes at the last look. The Stage sizes are the cumulative sizes
        ' at the look being evaluated, so Observed <= Stage <= Total is expected for looks after
        ' currentLook.
        Dim n1Observed As Integer
        Dim n1Total As Integer
        Dim n1Stage As Integer
        Dim n2Observed As Integer
        Dim n2Total As Integer
        Dim n2Stage As Integer

        Dim sd1 As Double
        Dim sd2 As Double
        Dim diffMean As Double

        ' These hold one rate per look, indexed 1 to _groupCount, and are rebuilt for each delta
        ' position. Index 0 and the entries up to currentLook remain 0.
        Dim powerE() As Double
        Dim powerH() As Double
        Dim futilityE() As Double
        Dim futilityH() As Double

        Dim variance As Double
        Dim mean1 As Double
        Dim mean2 As Double

        ' The observed arrays hold this look's data once. The sample arrays are rebuilt per
        ' repetition as a full simulated trial, with the observed values first and simulated
        ' values after them.
        Dim observed1() As Double
        Dim sample1() As Double
        Dim observed2() As Double
        Dim sample2() As Double
        Dim zValue As Double

        ' headerDone is an Integer flag rather than a Boolean, and it is compared with 0 and set
        ' to 1.
        Dim headerDone As Integer
        Dim look As Integer
        Dim prefix As String

        ' frm and rtf are used only to post progress notes during the simulation loop.
        Dim frm As PanelFrm
        Dim rtf As RichTextBox


        ' The counting part below tests the same condition, so zStats is only read when this block
        ' has filled it. With _groupCount 3 and currentLook 3, both parts are skipped and the
        ' summary branch runs instead.
        If currentLook < _groupCount Then

            ' The totals come from the current look's row, so sizes changed at this look change
            ' how many subjects are simulated.
            n1Total = SpecialFunctions.RoundToInteger(_looks(currentLook).N1(_groupCount))
            n2Total = SpecialFunctions.RoundToInteger(_looks(currentLook).N2(_groupCount))

            ' The observed counts are converted to Integer and then used as the upper index of
            ' 1-based copies of the data.
            n1Observed = CInt(_looks(currentLook).M1.N)
            n2Observed = CInt(_looks(currentLook).M2.N)

            ' ReDim with the observed count as its upper bound gives n1Observed + 1 zeroed slots,
            ' with slot 0 unused. With no observed subjects, only slot 0 exists and the copy loops
            ' below do not run.
            ReDim observed1(n1Observed)
            ReDim observed2(n2Observed)

            ' X1 is read at indexes 1 through n1Observed, so the copy keeps the same 1-based
            ' positions in observed1.
            For i1 = 1 To n1Observed
                observed1(i1) = _looks(currentLook).X1(i1)
            Next i1

            ' Group 2 is copied by the same rule, from X2 into observed2.
            For i2 = 1 To n2Observed
                observed2(i2) = _looks(currentLook).X2(i2)
            Next i2

            ' Upper bounds of ReDim are inclusive, and index 0 of every dimension stays unused.
            ' Delta position, remaining look and repetition each start at 1.
            ReDim zStats(_looks(0).NumDels, _groupCount - currentLook, _simulationCount)

            ' The simulation pass visits delta positions in the same order and with the same skip
            ' rules as the counting pass below. As a result, every table that gets written has z
            ' values stored for its position.
            For dpos = 1 To _looks(0).NumDels
                ' Position 1 holds the design assumptions and position 2 the data-based values,
                ' and each is skipped when its flag is 0. Positions above 2 are always simulated.
                If dpos = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
                If dpos = 2 And _looks(0).DelDataFlag = 0 Then Continue For

                ' Each repetition is one complete simulated trial for this delta position. A
                ' different position draws new values, so the positions do not share random draws.
                For rep = 1 To _simulationCount

                    ' A progress note is written every 1000 repetitions, so 5000 repetitions give
                    ' five notes and fewer than 1000 give none.
                    If rep Mod 1000 = 0 Then
                        ' The notes box is fetched from _panelForm, appended to through
                        ' StyleMapper and then assigned back to the form, so the note is written
                        ' to the form each time.
                        frm = _panelForm
                        rtf = frm.RichTextBox_Notes
                        StyleMapper.AppendLine(rtf, "Simulation " & rep.ToString & " of " & _simulationCount.ToString & vbCrLf)
                        frm.RichTextBox_Notes = rtf
                    End If

                    ' Reallocating the arrays for each repetition clears the previous draw, which
                    ' is why the observed values are copied in again every time. Both arrays are
                    ' 1-based and sized to the final-look totals.
                    ReDim sample1(n1Total)
                    ReDim sample2(n2Total)

                    'Observed values first, simulated values for the remaining subjects
                    For obsIndex1 = 1 To n1Observed
                        sample1(obsIndex1) = observed1(obsIndex1)
                    Next obsIndex1

                    ' Subjects not yet observed are drawn from a normal distribution with the
                    ' design standard deviation. For delta position 2, the mean is the observed
                    ' group mean of the current look once a look has taken place, and at look 0 it
                    ' is the stored data-based mean. Every other position uses the means stored
                    ' for it at look 0. Group 2 below follows the same rule.
                    For obsIndex1 = n1Observed + 1 To n1Total
                        ' Each unobserved value is a draw from SampleNormal(1), scaled by
                        ' Sigma1(0), plus a mean. With Sigma1(0) 4, a mean of 10 and a draw of
                        ' 0.5, the value is 10 + 0.5 * 4 = 12.
                        If dpos = 2 Then
                            If currentLook > 0 Then
                                sample1(obsIndex1) = DistributionModule.SampleNormal(1) * _meanSettings.Sigma1(0) + _looks(currentLook).M1.Mean
                            Else
                                sample1(obsIndex1) = DistributionModule.SampleNormal(1) * _meanSettings.Sigma1(0) + _looks(0).Del(dpos).M1
                            End If
                        Else
                            sample1(obsIndex1) = DistributionModule.SampleNormal(1) * _meanSettings.Sigma1(0) + _looks(0).Del(dpos).M1
                        End If
                    Next obsIndex1

                    ' The observed group 2 values fill the first n2Observed slots, just as for
                    ' group 1, so the cumulative stage sums below always include all real data.
                    For obsIndex2 = 1 To n2Observed
                        sample2(obsIndex2) = observed2(obsIndex2)
                    Next obsIndex2

                    ' When n2Observed already equals n2Total, this loop does not run and the trial
                    ' uses only observed group 2 data.
                    For obsIndex2 = n2Observed + 1 To n2Total
                        If dpos = 2 Then
                            If currentLook > 0 Then
                                sample2(obsIndex2) = DistributionModule.SampleNormal(1) * _meanSettings.Sigma2(0) + _looks(currentLook).M2.Mean
                            Else
                                sample2(obsIndex2) = DistributionModule.SampleNormal(1) * _meanSettings.Sigma2(0) + _looks(0).Del(dpos).M2
                            End If
                        Else
                            sample2(obsIndex2) = DistributionModule.SampleNormal(1) * _meanSettings.Sigma2(0) + _looks(0).Del(dpos).M2
                        End If
                    Next obsIndex2

                    ' Each simulated trial is reused for every remaining look, so the z values at
                    ' later looks share data the way cumulative analyses of one trial do.
                    ' stepIndex 1 stands for look currentLook + 1. For example, with _groupCount 4
                    ' and currentLook 1, stepIndex 1 to 3 stand for looks 2 to 4, and the counting
                    ' below reads them back as look - currentLook.
                    For stepIndex = 1 To _groupCount - currentLook

                        ' N1 and N2 of the current look's row hold cumulative sizes, so the first
                        ' n1Stage and n2Stage entries of the samples are the data available at
                        ' that look. The sample arrays only reach n1Total and n2Total, the sizes
                        ' at the last look, so no stage size may exceed them.
                        n1Stage = SpecialFunctions.RoundToInteger(_looks(currentLook).N1(currentLook + stepIndex))
                        n2Stage = SpecialFunctions.RoundToInteger(_looks(currentLook).N2(currentLook + stepIndex))

                        ' The sums restart from the first subject at every look instead of adding
                        ' only the new subjects. With cumulative sizes of 50 and then 100, the
                        ' second look sums all 100 values, 50 of which it shares with the first.
                        mean1 = 0
                        ' Index 0 of the sample arrays is never filled, so the sums start at 1. A
                        ' stage size of zero makes the Double division give NaN rather than raise
                        ' an error.
                        For j1 = 1 To n1Stage
                            mean1 += sample1(j1)
                        Next j1
                        ' For example, a sum of 500 over n1Stage 50 gives mean1 = 10.
                        mean1 /= n1Stage

                        mean2 = 0
                        ' Group 2 uses its own cumulative stage size, so the two arms may have
                        ' different sizes at the same look.
                        For j2 = 1 To n2Stage
                            mean2 += sample2(j2)
                        Next j2
                        ' As with group 1, a group 2 stage size of 0 gives NaN here.
                        mean2 /= n2Stage

                        ' Both the simulated values and the test statistic use the design standard
                        ' deviations at index 0, never ones estimated from the data. The statistic
                        ' is therefore a known-variance z, even when the means come from observed
                        ' data.
                        sd1 = _meanSettings.Sigma1(0)
                        sd2 = _meanSettings.Sigma2(0)

                        ' The margin enters with opposite signs for the two directions. For
                        ' example, mean1 10, mean2 9 and NIM 2 give -1 when AlternativeHypo is 1
                        ' and 3 for any other value.
                        Select Case _looks(0).AlternativeHypo
                            Case 1
                                diffMean = mean1 - mean2 - _looks(0).NIM
                            Case Else
                                diffMean = mean1 - mean2 + _looks(0).NIM
                        End Select

                        ' With sd1 = sd2 = 4 and 50 subjects in each arm, the variance is 16/50 +
                        ' 16/50 = 0.64 and the standard error is 0.8. The differences -1 and 3
                        ' from above then give z values of -1.25 and 3.75.
                        If n1Stage > 0 And n2Stage > 0 Then
                            variance = sd1 * sd1 / n1Stage + sd2 * sd2 / n2Stage
                            stderror = Math.Sqrt(Math.Abs(variance))
                        End If

                        ' The standard error is assigned only when both stage sizes are positive.
                        ' Otherwise stderror keeps its last value, which is 0 before the first
                        ' assignment. The Double division then gives NaN or an infinity rather
                        ' than raising an error.
                        zValue = diffMean / stderror
                        ' zStats keeps every repetition, so the later counting can apply a
                        ' different bound and stop rule at each look without simulating again.
                        zStats(dpos, stepIndex, rep) = zValue

                    Next stepIndex
                Next rep
            Next dpos

        End If


        If currentLook < _groupCount Then
            _looks(currentLook).BE.LoSpentCum(0) = 0

            ' The cumulative lower spending at index 0 is cleared before the combinations from the
            ' current look to the next-to-last look are counted.
            SpecialFunctions.CountCombinations(currentLook, _groupCount - 1)

            ' Positions are skipped by the same flag tests as in the simulation pass. A skipped
            ' position gets neither a table nor a footer.
            For dpos = 1 To _looks(0).NumDels
                If dpos = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
                If dpos = 2 And _looks(0).DelDataFlag = 0 Then Continue For

                ' Because rowCount is ByRef, the caller sees only the count for the last table
                ' written. That count is one per look, so it equals _groupCount when looks remain.
                headerDone = 0
                rowCount = 0

                ' The stop flags are allocated fresh for each delta position only when _tickCount
                ' is 0. Each entry is indexed by repetition, from 1 to _simulationCount.
                If _tickCount = 0 Then
                    ' When _tickCount is 0, each position starts with every run still active. The
                    ' branches for _tickCount 1 never read the flags.
                    ReDim hitFlags(_simulationCount)
                    ReDim hitFlagsH(_simulationCount)
                End If

                ' The rates are reset for each delta position. Entries for looks up to currentLook
                ' stay 0, because counting happens only for later looks.
                ReDim powerE(_groupCount)
                ReDim powerH(_groupCount)
                ReDim futilityE(_groupCount)
                ReDim futilityH(_groupCount)

                ' Every look from 1 to _groupCount gets a row, including the looks already passed.
                ' Only looks after currentLook get counted rates, and the earlier ones show the
                ' observed Z instead.
                For look = 1 To _groupCount

                    ' This is true only on the first look of each delta position, since rowCount
                    ' and headerDone are reset above and set again here. Each table therefore gets
                    ' exactly one header block.
                    If rowCount = 0 Or headerDone = 0 Then
                        headerDone = 1

                        ' The title joins a label from the string table with this position's delta
                        ' from the current look's row. That delta is formatted with a format
                        ' string that is also read from the string table.
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(currentLook).Del(dpos).Delta, StringTable.ReadString(181898)), 0, _report)
                        ' The simulation count is formatted with 0 as its format argument, so the
                        ' header shows the same repetition count that the rates below divide by.
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, ListSamples.FormatNumberValue(_simulationCount, 0), 0, _report, 3)
                        ' FormatSeed receives both the seed and the flag _seedWasGenerated, so the
                        ' seed line can reflect whether the seed was generated.
                        AutoReportModule.AppendFormattedNumber(TextBuilder.FormatSeed(_randomSeed, _seedWasGenerated, StringTable.ReadString(532631)), 0, _report, 3)
                        PlotFrameLayout.AddBindingRules(_looks(0), _report)
                        ' WriteDesignNotes also receives _tickCount, the same value that picks
                        ' between the per-look and first-crossing counting modes below.
                        PlotFrameLayout.WriteDesignNotes(_tickCount, _looks(0), _report)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _report, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, _report, 3)

                        ' The header means follow the same rule as the sampling: observed means
                        ' once a look has passed, and the stored look-0 values otherwise. The
                        ' printed means are therefore the ones used for the simulated subjects.
                        If dpos = 2 Then
                            If currentLook > 0 Then
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785673), 0, ListSamples.FormatNumberValue(_looks(currentLook).M1.Mean, StringTable.ReadString(181898)), 0, _report, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785680), 0, ListSamples.FormatNumberValue(_looks(currentLook).M2.Mean, StringTable.ReadString(181898)), 0, _report, 3)
                                ' For position 2 after a look, the delta shown is read from the
                                ' current look's row. The means shown above are the observed ones.
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, ListSamples.FormatNumberValue(_looks(currentLook).Del(dpos).Delta, StringTable.ReadString(181898)), 0, _report, 3)
                            Else
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785673), 0, _looks(0).Del(dpos).M1, 0, _report, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785680), 0, _looks(0).Del(dpos).M2, 0, _report, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(dpos).Delta, 0, _report, 3)
                            End If
                        Else
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785673), 0, _looks(0).Del(dpos).M1, 0, _report, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785680), 0, _looks(0).Del(dpos).M2, 0, _report, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124643), 0, _looks(0).Del(dpos).Delta, 0, _report, 3)
                        End If

                        ' Both standard deviations come from index 0, which is the same pair used
                        ' to draw subjects and to build each standard error.
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1134820), 0, _meanSettings.Sigma1(0), 0, _report, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1134827), 0, _meanSettings.Sigma2(0), 0, _report, 3)

                        ' Each design writes two heading rows: group labels over the bound
                        ' columns, then one label per column. The label count matches the cells
                        ' written per look row below, with six for design 1, eight for designs 2,
                        ' 3, 4 and 7, and twelve for designs 5, 6, 8 and 9.
                        Select Case _looks(0).GSDesign
                            Case 1
                                ' Design 1 has one efficacy bound and one rate column after the
                                ' look, size and Z columns.
                                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(905604), 0, _report)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _report)

                            Case 2, 3
                                ' This assignment writes to the shared look-0 settings, so it
                                ' persists after this method returns. The z values above were
                                ' already computed with the value AlternativeHypo had before it.
                                If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124648), 0, "", 0, StringTable.ReadString(1124685), 0, _report)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _report)

                            ' Designs 4 and 7 write the same header: an efficacy column pair and a
                            ' futility column pair.
                            Case 4
                                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, _report)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _report)

                            Case 5, 6
                                If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                                ' The two group headings swap with the direction, so that their
                                ' order matches the order of the bound columns written below.
                                If _looks(0).AlternativeHypo = 2 Then
                                    AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, _report)
                                Else
                                    AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, _report)
                                End If
                                ' The four group labels sit over the four bound and rate pairs,
                                ' which fill cells 4 to 11 in each look row.
                                AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, _report)
                                AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, _report)

                            Case 7
                                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124722), 0, "", 0, StringTable.ReadString(1124755), 0, _report)
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(305858), 0, _report)

                            Case 8, 9
                                ' Design 8 is treated like design 5 here, so the heading order
                                ' follows the forced direction.
                                If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                                If _looks(0).AlternativeHypo = 2 Then
                                    AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, _report)
                                Else
                                    AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124825), 0, "", 0, "", 0, "", 0, StringTable.ReadString(1124788), 0, _report)
                                End If
                                AutoReportModule.InvokeWithArguments("", 0, "", 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1124862), 0, "", 0, StringTable.ReadString(1124913), 0, "", 0, StringTable.ReadString(1124964), 0, "", 0, StringTable.ReadString(1125015), 0, _report)
                                AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1125066), 0, StringTable.ReadString(825929), 0, _report)
                        End Select

                    End If

                    ' rowCount goes up once per look row. The heading test above uses it only to
                    ' see whether this is the first row of the table.
                    rowCount = rowCount + 1

                    ' A fresh row array for each look keeps cells of the previous look from
                    ' showing up again. Cells not assigned stay Nothing.
                    ReDim _outputRow(20)

                    With _looks(currentLook)
                        ' Looks after the current one show planned sample sizes with a marker
                        ' prefix and no Z. Looks up to the current one show the Z observed there.
                        If look > currentLook Then
                            ' The marker prefix is read from the string table and placed before
                            ' both sample sizes of a future look.
                            prefix = StringTable.ReadString(195739)
                        Else
                            prefix = ""
                        End If

                        ' The sizes shown are the cumulative N1 and N2 stored in the current
                        ' look's row for each look, formatted with _nFormat.
                        _outputRow(0) = look.ToString
                        _outputRow(1) = prefix & ListSamples.FormatNumberValue(.N1(look), _nFormat)
                        _outputRow(2) = prefix & ListSamples.FormatNumberValue(.N2(look), _nFormat)

                        If look <= currentLook Then
                            ' A Z of -1.7E+308 marks a value that is not available. The Z cell is
                            ' then left unassigned.
                            If .Z <> -1.7E+308 Then
                                _outputRow(3) = ListSamples.FormatNumberValue(_looks(look).Z, _footerText)
                            End If
                        Else
                            ' Future looks get an empty string in the Z cell, while an unavailable
                            ' past Z leaves that cell Nothing.
                            _outputRow(3) = ""
                        End If
                    End With

                    ' The counting Select follows the same design cases as the heading Select.
                    ' Even cells from 4 hold bounds, and each odd cell after one holds that
                    ' bound's rate.
                    Select Case _looks(0).GSDesign
                        Case 1
                            With _looks(currentLook)
                                ' With AlternativeHypo 2, the test rejects above the upper
                                ' efficacy bound. With any other value, it rejects below the lower
                                ' bound.
                                If _looks(0).AlternativeHypo = 2 Then
                                    ' The bound shown goes through TenToMissing before formatting
                                    ' with _descriptionText, while the comparisons below use the
                                    ' raw bound value.
                                    _outputRow(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(look)), _descriptionText)
                                    If look > currentLook Then
                                        countE = 0
                                        ' With _tickCount 1, every look counts every simulation
                                        ' beyond its bound, so one run can be counted at several
                                        ' looks and each rate is a per-look crossing probability.
                                        ' Otherwise hitFlags removes a run after its first
                                        ' crossing, so each run adds to at most one look. For
                                        ' example, a run above the bound at looks 2 and 3 adds to
                                        ' both looks in the first mode and only to look 2 in the
                                        ' second.
                                        If _tickCount = 1 Then
                                            For sim = 1 To _simulationCount
                                                ' look - currentLook maps the look back to the stage
                                                ' index used when storing. With currentLook 1 and
                                                ' look 3, the count reads stage 2.
                                                If zStats(dpos, look - currentLook, sim) > .BE.HiBndZ(look) Then
                                                    countE += 1
                                                End If
                                            Next sim
                                        Else
                                            For sim = 1 To _simulationCount
                                                ' hitFlags stays set across the later looks of the
                                                ' same position, so a run that crossed at look 2 is
                                                ' skipped at looks 3 and 4.
                                                If hitFlags(sim) = 0 Then
                                                    If zStats(dpos, look - currentLook, sim) > .BE.HiBndZ(look) Then
                                                        countE += 1
                                                        hitFlags(sim) = 1
                                                    End If
                                                End If
                                            Next sim
                                        End If
                                        ' The rates divide by all repetitions, including runs that
                                        ' stopped at earlier looks, so they are unconditional.
                                        ' Under the first-crossing mode they add up across looks
                                        ' to the overall rejection probability.
                                        powerE(look) = countE / _simulationCount
                                    End If
                                Else
                                    ' This mirrors the upper-bound branch: it tests the lower
                                    ' efficacy bound and applies the same two counting modes.
                                    _outputRow(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(look)), _descriptionText)
                                    If look > currentLook Then
                                        countE = 0
                                        If _tickCount = 1 Then
                                            For sim = 1 To _simulationCount
                                                ' The test uses a strict inequality, so a z equal to
                                                ' the bound is not counted. The upper-bound branches
                                                ' exclude equality in the same way.
                                                If zStats(dpos, look - currentLook, sim) < .BE.LoBndZ(look) Then
                                                    countE += 1
                                                End If
                                            Next sim
                                        Else
                                            For sim = 1 To _simulationCount
                                                If hitFlags(sim) = 0 Then
                                                    If zStats(dpos, look - currentLook, sim) < .BE.LoBndZ(look) Then
                                                        countE += 1
                                                        hitFlags(sim) = 1
                                                    End If
                                                End If
                                            Next sim
                                        End If
                                        powerE(look) = countE / _simulationCount
                                    End If
                                End If
                                ' FormatValue is given look and currentLook along with the rate,
                                ' because powerE holds 0 for looks that were not simulated.
                                _outputRow(5) = FormatValue(look, currentLook, powerE(look), _propsFormat)
                                ' Design 1 writes six cells: look, two sizes, Z, bound and rate.
                                AutoReportModule.AppendValues(_outputRow(0), 0, _outputRow(1), 0, _outputRow(2), 0, _outputRow(3), 0, _outputRow(4), 0, _outputRow(5), 0, _report, "", 0)
                            End With

                        Case 2, 3
                            With _looks(currentLook)
                                ' Design 2 forces direction 2 on the shared settings, as in the
                                ' header.
                                If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                                ' The direction is read after any forcing above, so for design 2
                                ' this branch always uses the upper efficacy bound and the lower
                                ' harm bound.
                                If _looks(0).AlternativeHypo = 2 Then
                                    _outputRow(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(look)), _descriptionText)
                                    ' Efficacy and harm keep separate flags here, so a run that
                                    ' stopped for efficacy can still be counted for harm at a
                                    ' later look, and the reverse also holds.
                                    _outputRow(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(look)), _descriptionText)
                                    If look > currentLook Then
                                        countE = 0
                                        countH = 0
                                        ' ElseIf means a run above the efficacy bound at this look
                                        ' is not also counted for harm at the same look. Nothing
                                        ' carries over between looks in this mode.
                                        If _tickCount = 1 Then
                                            For sim = 1 To _simulationCount
                                                ' Each z counts for efficacy, for harm or for
                                                ' neither. With HiBndZ 2 and a harm LoBndZ of -2, a
                                                ' z of 2.5 counts for efficacy, -3 counts for harm,
                                                ' and 0 counts for neither.
                                                If zStats(dpos, look - currentLook, sim) > .BE.HiBndZ(look) Then
                                                    countE += 1
                                                ElseIf zStats(dpos, look - currentLook, sim) < .BH.LoBndZ(look) Then
                                                    countH += 1
                                                End If
                                            Next sim
                                        Else
                                            For sim = 1 To _simulationCount
                                                ' Each run is tested for efficacy only while
                                                ' hitFlags is clear, and for harm only while
                                                ' hitFlagsH is clear.
                                                If hitFlags(sim) = 0 Then
                                                    If zStats(dpos, look - currentLook, sim) > .BE.HiBndZ(look) Then
                                                        countE += 1
                                                        hitFlags(sim) = 1
                                                    End If
                                                End If
                                                If hitFlagsH(sim) = 0 Then
                                                    If zStats(dpos, look - currentLook, sim) < .BH.LoBndZ(look) Then
                                                        countH += 1
                                                        hitFlagsH(sim) = 1
                                                    End If
                                                End If
                                            Next sim
                                        End If
                                        ' Both rates divide by _simulationCount, so with 10000
                                        ' repetitions and 250 efficacy crossings the efficacy rate
                                        ' is 0.025.
                                        powerE(look) = countE / _simulationCount
                                        powerH(look) = countH / _simulationCount
                                    End If
                                    _outputRow(5) = FormatValue(look, currentLook, powerE(look), _propsFormat)
                                    _outputRow(7) = FormatValue(look, currentLook, powerH(look), _propsFormat)
                                Else
                                    _outputRow(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(look)), _descriptionText)
                                    ' This mirrors the branch above: efficacy counts below the
                                    ' lower bound and harm above the upper one.
                                    _outputRow(6) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(look)), _descriptionText)
                                    If look > currentLook Then
                                        countE = 0
                                        countH = 0
                                        If _tickCount = 1 Then
                                            For sim = 1 To _simulationCount
                                                ' In this direction a z of -2.5 with LoBndZ -2
                                                ' counts for efficacy. A z above the harm upper
                                                ' bound counts for harm only when efficacy was not
                                                ' counted first.
                                                If zStats(dpos, look - currentLook, sim) < .BE.LoBndZ(look) Then
                                                    countE += 1
                                                ElseIf zStats(dpos, look - currentLook, sim) > .BH.HiBndZ(look) Then
                                                    countH += 1
                                                End If
                                            Next sim
                                        Else
                                            For sim = 1 To _simulationCount
                                                If hitFlags(sim) = 0 Then
                                                    If zStats(dpos, look - currentLook, sim) < .BE.LoBndZ(look) Then
                                                        countE += 1
                                                        hitFlags(sim) = 1
                                                    End If
                                                End If
                                                ' The harm test here uses its own flag and is
                                                ' checked after the efficacy test, so the two stop
                                                ' independently.
                                                If hitFlagsH(sim) = 0 Then
                                                    If zStats(dpos, look - currentLook, sim) > .BH.HiBndZ(look) Then
                                                        countH += 1
                                                        hitFlagsH(sim) = 1
                                                    End If
                                                End If
                                            Next sim
                                        End If
                                        powerE(look) = countE / _simulationCount
                                        powerH(look) = countH / _simulationCount
                                    End If
                                    _outputRow(5) = FormatValue(look, currentLook, powerE(look), _propsFormat)
                                    _outputRow(7) = FormatValue(look, currentLook, powerH(look), _propsFormat)
                                End If
                                ' Designs 2 and 3 write eight cells: efficacy bound and rate in
                                ' cells 4 and 5, harm bound and rate in cells 6 and 7.
                                AutoReportModule.AppendValues(_outputRow(0), 0, _outputRow(1), 0, _outputRow(2), 0, _outputRow(3), 0, _outputRow(4), 0, _outputRow(5), 0, _outputRow(6), 0, _outputRow(7), 0, _report, "", 0)
                            End With

                        Case 4
                            With _looks(currentLook)
                                ' Design 4 pairs the efficacy bound with a futility bound on the
                                ' opposite side. Unlike designs 2, 5 and 8, it does not change
                                ' AlternativeHypo.
                                If _looks(0).AlternativeHypo = 2 Then
                                    _outputRow(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(look)), _descriptionText)
                                    _outputRow(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(look)), _descriptionText)
                                    If look > currentLook Then
                                        countE = 0
                                        countFE = 0
                                        If _tickCount = 1 Then
                                            For sim = 1 To _simulationCount
                                                ' In the per-look mode, futility is counted only for
                                                ' runs not above the efficacy bound at the same
                                                ' look. With HiBndZ 2 and a BFE LoBndZ of 0.5, a z
                                                ' of 0 counts for futility and a z of 1 counts for
                                                ' nothing.
                                                If zStats(dpos, look - currentLook, sim) > .BE.HiBndZ(look) Then
                                                    countE += 1
                                                ElseIf zStats(dpos, look - currentLook, sim) < .BFE.LoBndZ(look) Then
                                                    countFE += 1
                                                End If
                                            Next sim
                                        Else
                                            For sim = 1 To _simulationCount
                                                If hitFlags(sim) = 0 Then
                                                    ' The efficacy test runs first, so a run crossing
                                                    ' efficacy here has hitFlags set before the futility
                                                    ' test sees it.
                                                    If zStats(dpos, look - currentLook, sim) > .BE.HiBndZ(look) Then
                                                        countE += 1
                                                        hitFlags(sim) = 1
                                                    End If
                                                End If
                                                ' When BFE.Binding is 0, a futility crossing removes
                                                ' the run from later looks, just like an efficacy
                                                ' crossing, and it is tested only for runs still in.
                                                ' Otherwise the crossing is counted at every look
                                                ' where it happens, even for runs that stopped at
                                                ' this look or an earlier one, and the flag is left
                                                ' alone.
                                                If _looks(0).BFE.Binding = 0 Then
                                                    ' Since the efficacy test may just have set
                                                    ' hitFlags, a run that crosses efficacy at this look
                                                    ' is not also counted for non-binding futility.
                                                    If hitFlags(sim) = 0 Then
                                                        If zStats(dpos, look - currentLook, sim) < .BFE.LoBndZ(look) Then
                                                            countFE += 1
                                                            hitFlags(sim) = 1
                                                        End If
                                                    End If
                                                ElseIf zStats(dpos, look - currentLook, sim) < .BFE.LoBndZ(look) Then
                                                    ' The binding count ignores hitFlags altogether, so
                                                    ' the same run can add to futilityE at several
                                                    ' looks.
                                                    countFE += 1
                                                End If
                                            Next sim
                                        End If
                                        powerE(look) = countE / _simulationCount
                                        futilityE(look) = countFE / _simulationCount
                                    End If
                                    _outputRow(5) = FormatValue(look, currentLook, powerE(look), _propsFormat)
                                    _outputRow(7) = FormatValue(look, currentLook, futilityE(look), _propsFormat)
                                Else
                                    ' The reversed direction tests efficacy below LoBndZ and
                                    ' futility above BFE.HiBndZ, using the same order and flags.
                                    _outputRow(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(look)), _descriptionText)
                                    _outputRow(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(look)), _descriptionText)
                                    If look > currentLook Then
                                        countE = 0
                                        countFE = 0
                                        If _tickCount = 1 Then
                                            For sim = 1 To _simulationCount
                                                If zStats(dpos, look - currentLook, sim) < .BE.LoBndZ(look) Then
                                                    countE += 1
                                                ElseIf zStats(dpos, look - currentLook, sim) > .BFE.HiBndZ(look) Then
                                                    countFE += 1
                                                End If
                                            Next sim
                                        Else
                                            For sim = 1 To _simulationCount
                                                If hitFlags(sim) = 0 Then
                                                    If zStats(dpos, look - currentLook, sim) < .BE.LoBndZ(look) Then
                                                        countE += 1
                                                        hitFlags(sim) = 1
                                                    End If
                                                End If
                                                ' The binding test is the same as in the upper-bound
                                                ' branch, with the inequality reversed.
                                                If _looks(0).BFE.Binding = 0 Then
                                                    If hitFlags(sim) = 0 Then
                                                        If zStats(dpos, look - currentLook, sim) > .BFE.HiBndZ(look) Then
                                                            countFE += 1
                                                            hitFlags(sim) = 1
                                                        End If
                                                    End If
                                                ElseIf zStats(dpos, look - currentLook, sim) > .BFE.HiBndZ(look) Then
                                                    countFE += 1
                                                End If
                                            Next sim
                                        End If
                                        powerE(look) = countE / _simulationCount
                                        futilityE(look) = countFE / _simulationCount
                                    End If
                                    _outputRow(5) = FormatValue(look, currentLook, powerE(look), _propsFormat)
                                    _outputRow(7) = FormatValue(look, currentLook, futilityE(look), _propsFormat)
                                End If
                                ' Design 4 writes eight cells, with the futility bound and its
                                ' rate in cells 6 and 7.
                                AutoReportModule.AppendValues(_outputRow(0), 0, _outputRow(1), 0, _outputRow(2), 0, _outputRow(3), 0, _outputRow(4), 0, _outputRow(5), 0, _outputRow(6), 0, _outputRow(7), 0, _report, "", 0)
                            End With

                        Case 5, 6
                            With _looks(currentLook)
                                ' Design 5 forces direction 2 on the shared settings, as in the
                                ' header.
                                If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                                ' In this direction, efficacy is above the BE upper bound,
                                ' efficacy futility below the BFE lower bound, harm below the BH
                                ' lower bound, and harm futility above the BFH upper bound.
                                If _looks(0).AlternativeHypo = 2 Then
                                    _outputRow(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(look)), _descriptionText)
                                    _outputRow(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(look)), _descriptionText)
                                    _outputRow(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(look)), _descriptionText)
                                    _outputRow(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(look)), _descriptionText)
                                    If look > currentLook Then
                                        countE = 0
                                        countFE = 0
                                        countH = 0
                                        countFH = 0
                                        If _tickCount = 1 Then
                                            ' Efficacy with its futility bound, and harm with its
                                            ' futility bound, form two separate pairs. A run can
                                            ' count once in each pair at the same look.
                                            For sim = 1 To _simulationCount
                                                ' For example, with BE HiBndZ 2, BFE LoBndZ 0.5, BH
                                                ' LoBndZ -2 and BFH HiBndZ -0.5, a z of 0 counts for
                                                ' both futility rates and for neither efficacy nor
                                                ' harm.
                                                If zStats(dpos, look - currentLook, sim) > .BE.HiBndZ(look) Then
                                                    countE += 1
                                                ElseIf zStats(dpos, look - currentLook, sim) < .BFE.LoBndZ(look) Then
                                                    countFE += 1
                                                End If
                                                If zStats(dpos, look - currentLook, sim) < .BH.LoBndZ(look) Then
                                                    countH += 1
                                                ElseIf zStats(dpos, look - currentLook, sim) > .BFH.HiBndZ(look) Then
                                                    countFH += 1
                                                End If
                                            Next sim
                                        Else
                                            For sim = 1 To _simulationCount
                                                ' A single flag serves all four bounds in this
                                                ' branch. Efficacy is tested before harm, and both
                                                ' are tested before futility, so a run that crosses
                                                ' efficacy at a look is never also counted for harm
                                                ' or futility at that look.
                                                If hitFlags(sim) = 0 Then
                                                    ' Because the flag is shared, a run stopped by
                                                    ' efficacy here is never tested for harm at this
                                                    ' look or any later one.
                                                    If zStats(dpos, look - currentLook, sim) > .BE.HiBndZ(look) Then
                                                        countE += 1
                                                        hitFlags(sim) = 1
                                                    End If
                                                End If
                                                If hitFlags(sim) = 0 Then
                                                    ' The harm test sees only runs that did not just
                                                    ' cross efficacy.
                                                    If zStats(dpos, look - currentLook, sim) < .BH.LoBndZ(look) Then
                                                        countH += 1
                                                        hitFlags(sim) = 1
                                                    End If
                                                End If
                                                ' Futility is tested only for runs that have not
                                                ' stopped. When both futility bounds are
                                                ' non-binding, a run counts for both futility rates
                                                ' only if it is below the efficacy futility bound
                                                ' and above the harm futility bound at once, and
                                                ' only then does it stop. When exactly one bound is
                                                ' binding, the non-binding rate still needs both
                                                ' conditions and stops the run, while the binding
                                                ' rate tests only its own bound and leaves the run
                                                ' in. When both are binding, each rate tests its own
                                                ' bound and the run continues. For example, with a
                                                ' BFE lower bound of 0.5 and a BFH upper bound of
                                                ' -0.5, a z of 0 counts for both rates when both are
                                                ' non-binding, and a z of 1 counts for neither.
                                                If hitFlags(sim) = 0 Then
                                                    If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                        If zStats(dpos, look - currentLook, sim) < .BFE.LoBndZ(look) And zStats(dpos, look - currentLook, sim) > .BFH.HiBndZ(look) Then
                                                            countFE += 1
                                                            countFH += 1
                                                            hitFlags(sim) = 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                        If zStats(dpos, look - currentLook, sim) < .BFE.LoBndZ(look) And zStats(dpos, look - currentLook, sim) > .BFH.HiBndZ(look) Then
                                                            countFE += 1
                                                            hitFlags(sim) = 1
                                                        End If
                                                        ' The binding harm futility count here does not
                                                        ' check the flag, so it counts even a run that the
                                                        ' non-binding test above has just stopped.
                                                        If zStats(dpos, look - currentLook, sim) > .BFH.HiBndZ(look) Then
                                                            countFH += 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                        If zStats(dpos, look - currentLook, sim) < .BFE.LoBndZ(look) Then
                                                            countFE += 1
                                                        End If
                                                        ' The non-binding harm futility count needs both
                                                        ' futility conditions, matching the other mixed case
                                                        ' with the roles swapped.
                                                        If zStats(dpos, look - currentLook, sim) < .BFE.LoBndZ(look) And zStats(dpos, look - currentLook, sim) > .BFH.HiBndZ(look) Then
                                                            countFH += 1
                                                            hitFlags(sim) = 1
                                                        End If
                                                    Else
                                                        ' Any binding pair other than the three tested above
                                                        ' reaches this branch, including 1 and 1. Both rates
                                                        ' are then counted without stopping the run.
                                                        If zStats(dpos, look - currentLook, sim) < .BFE.LoBndZ(look) Then
                                                            countFE += 1
                                                        End If
                                                        If zStats(dpos, look - currentLook, sim) > .BFH.HiBndZ(look) Then
                                                            countFH += 1
                                                        End If
                                                    End If
                                                End If
                                            Next sim
                                        End If
                                        ' The four rates use the same denominator, so they stay
                                        ' comparable across columns.
                                        powerE(look) = countE / _simulationCount
                                        futilityE(look) = countFE / _simulationCount
                                        powerH(look) = countH / _simulationCount
                                        futilityH(look) = countFH / _simulationCount
                                    End If
                                    _outputRow(5) = FormatValue(look, currentLook, powerE(look), _propsFormat)
                                    _outputRow(7) = FormatValue(look, currentLook, futilityE(look), _propsFormat)
                                    _outputRow(9) = FormatValue(look, currentLook, powerH(look), _propsFormat)
                                    _outputRow(11) = FormatValue(look, currentLook, futilityH(look), _propsFormat)
                                Else
                                    ' The reversed direction swaps every bound side: BE and BFH
                                    ' use their lower bounds, and BFE and BH use their upper
                                    ' bounds.
                                    _outputRow(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(look)), _descriptionText)
                                    _outputRow(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(look)), _descriptionText)
                                    _outputRow(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(look)), _descriptionText)
                                    _outputRow(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(look)), _descriptionText)
                                    If look > currentLook Then
                                        countE = 0
                                        countFE = 0
                                        countH = 0
                                        countFH = 0
                                        If _tickCount = 1 Then
                                            For sim = 1 To _simulationCount
                                                If zStats(dpos, look - currentLook, sim) < .BE.LoBndZ(look) Then
                                                    countE += 1
                                                ElseIf zStats(dpos, look - currentLook, sim) > .BFE.HiBndZ(look) Then
                                                    countFE += 1
                                                End If
                                                ' The two pairs are evaluated independently here as
                                                ' well, each with its own If and ElseIf.
                                                If zStats(dpos, look - currentLook, sim) > .BH.HiBndZ(look) Then
                                                    countH += 1
                                                ElseIf zStats(dpos, look - currentLook, sim) < .BFH.LoBndZ(look) Then
                                                    countFH += 1
                                                End If
                                            Next sim
                                        Else
                                            For sim = 1 To _simulationCount
                                                If hitFlags(sim) = 0 Then
                                                    If zStats(dpos, look - currentLook, sim) < .BE.LoBndZ(look) Then
                                                        countE += 1
                                                        hitFlags(sim) = 1
                                                    End If
                                                End If
                                                ' As above, harm is tested only for runs that did
                                                ' not just cross efficacy, because the flag is
                                                ' shared.
                                                If hitFlags(sim) = 0 Then
                                                    If zStats(dpos, look - currentLook, sim) > .BH.HiBndZ(look) Then
                                                        countH += 1
                                                        hitFlags(sim) = 1
                                                    End If
                                                End If
                                                ' The rules are the same as in the other direction
                                                ' with every inequality reversed. Here both
                                                ' non-binding futility counts need z above the
                                                ' efficacy futility bound and below the harm
                                                ' futility bound.
                                                If hitFlags(sim) = 0 Then
                                                    If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                        If zStats(dpos, look - currentLook, sim) > .BFE.HiBndZ(look) And zStats(dpos, look - currentLook, sim) < .BFH.LoBndZ(look) Then
                                                            countFE += 1
                                                            countFH += 1
                                                            hitFlags(sim) = 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                        If zStats(dpos, look - currentLook, sim) > .BFE.HiBndZ(look) And zStats(dpos, look - currentLook, sim) < .BFH.LoBndZ(look) Then
                                                            countFE += 1
                                                            hitFlags(sim) = 1
                                                        End If
                                                        ' The binding harm futility count in this direction
                                                        ' is z below BFH.LoBndZ, checked without looking at
                                                        ' the flag.
                                                        If zStats(dpos, look - currentLook, sim) < .BFH.LoBndZ(look) Then
                                                            countFH += 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                        If zStats(dpos, look - currentLook, sim) > .BFE.HiBndZ(look) Then
                                                            countFE += 1
                                                        End If
                                                        If zStats(dpos, look - currentLook, sim) > .BFE.HiBndZ(look) And zStats(dpos, look - currentLook, sim) < .BFH.LoBndZ(look) Then
                                                            countFH += 1
                                                            hitFlags(sim) = 1
                                                        End If
                                                    Else
                                                        ' This fallback also covers any binding pair not
                                                        ' matched above, counting both rates without
                                                        ' stopping the run.
                                                        If zStats(dpos, look - currentLook, sim) > .BFE.HiBndZ(look) Then
                                                            countFE += 1
                                                        End If
                                                        If zStats(dpos, look - currentLook, sim) < .BFH.LoBndZ(look) Then
                                                            countFH += 1
                                                        End If
                                                    End If
                                                End If
                                            Next sim
                                        End If
                                        ' The rates use the same denominator as in the other
                                        ' direction.
                                        powerE(look) = countE / _simulationCount
                                        futilityE(look) = countFE / _simulationCount
                                        powerH(look) = countH / _simulationCount
                                        futilityH(look) = countFH / _simulationCount
                                    End If
                                    _outputRow(5) = FormatValue(look, currentLook, powerE(look), _propsFormat)
                                    _outputRow(7) = FormatValue(look, currentLook, futilityE(look), _propsFormat)
                                    _outputRow(9) = FormatValue(look, currentLook, powerH(look), _propsFormat)
                                    _outputRow(11) = FormatValue(look, currentLook, futilityH(look), _propsFormat)
                                End If
                                ' Designs with four bound columns write twelve cells through
                                ' WriteFormattedValues. The other designs write six or eight cells
                                ' through AppendValues.
                                AutoReportModule.WriteFormattedValues(_outputRow(0), 0, _outputRow(1), 0, _outputRow(2), 0, _outputRow(3), 0, _outputRow(4), 0, _outputRow(5), 0, _outputRow(6), 0, _outputRow(7), 0, _outputRow(8), 0, _outputRow(9), 0, _outputRow(10), 0, _outputRow(11), 0, _report, "", 0)
                            End With

                        ' Design 7 follows the design 4 counting rules exactly, including the
                        ' binding test on BFE alone.
                        Case 7
                            With _looks(currentLook)
                                If _looks(0).AlternativeHypo = 2 Then
                                    _outputRow(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(look)), _descriptionText)
                                    _outputRow(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(look)), _descriptionText)
                                    If look > currentLook Then
                                        countE = 0
                                        countFE = 0
                                        If _tickCount = 1 Then
                                            For sim = 1 To _simulationCount
                                                ' In the per-look mode, efficacy takes priority over
                                                ' futility within a single look.
                                                If zStats(dpos, look - currentLook, sim) > .BE.HiBndZ(look) Then
                                                    countE += 1
                                                ElseIf zStats(dpos, look - currentLook, sim) < .BFE.LoBndZ(look) Then
                                                    countFE += 1
                                                End If
                                            Next sim
                                        Else
                                            For sim = 1 To _simulationCount
                                                If hitFlags(sim) = 0 Then
                                                    ' The efficacy crossing in the first-crossing mode
                                                    ' sets the same flag that non-binding futility
                                                    ' checks below.
                                                    If zStats(dpos, look - currentLook, sim) > .BE.HiBndZ(look) Then
                                                        countE += 1
                                                        hitFlags(sim) = 1
                                                    End If
                                                End If
                                                ' The binding rule is the same as for design 4: a
                                                ' non-binding futility crossing stops the run, and a
                                                ' binding one is counted without stopping it.
                                                If _looks(0).BFE.Binding = 0 Then
                                                    If hitFlags(sim) = 0 Then
                                                        If zStats(dpos, look - currentLook, sim) < .BFE.LoBndZ(look) Then
                                                            countFE += 1
                                                            hitFlags(sim) = 1
                                                        End If
                                                    End If
                                                ElseIf zStats(dpos, look - currentLook, sim) < .BFE.LoBndZ(look) Then
                                                    countFE += 1
                                                End If
                                            Next sim
                                        End If
                                        ' With binding futility, futilityE can sum across looks to
                                        ' more than the share of runs that ever crossed, because a
                                        ' run can be counted at each look.
                                        powerE(look) = countE / _simulationCount
                                        futilityE(look) = countFE / _simulationCount
                                    End If
                                    _outputRow(5) = FormatValue(look, currentLook, powerE(look), _propsFormat)
                                    _outputRow(7) = FormatValue(look, currentLook, futilityE(look), _propsFormat)
                                Else
                                    _outputRow(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(look)), _descriptionText)
                                    _outputRow(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(look)), _descriptionText)
                                    If look > currentLook Then
                                        countE = 0
                                        countFE = 0
                                        If _tickCount = 1 Then
                                            For sim = 1 To _simulationCount
                                                ' The reversed direction tests efficacy below the
                                                ' lower bound before futility above the upper one.
                                                If zStats(dpos, look - currentLook, sim) < .BE.LoBndZ(look) Then
                                                    countE += 1
                                                ElseIf zStats(dpos, look - currentLook, sim) > .BFE.HiBndZ(look) Then
                                                    countFE += 1
                                                End If
                                            Next sim
                                        Else
                                            For sim = 1 To _simulationCount
                                                If hitFlags(sim) = 0 Then
                                                    If zStats(dpos, look - currentLook, sim) < .BE.LoBndZ(look) Then
                                                        countE += 1
                                                        hitFlags(sim) = 1
                                                    End If
                                                End If
                                                ' The binding rule mirrors the branch above, with
                                                ' futility tested above the upper bound.
                                                If _looks(0).BFE.Binding = 0 Then
                                                    If hitFlags(sim) = 0 Then
                                                        If zStats(dpos, look - currentLook, sim) > .BFE.HiBndZ(look) Then
                                                            countFE += 1
                                                            hitFlags(sim) = 1
                                                        End If
                                                    End If
                                                ElseIf zStats(dpos, look - currentLook, sim) > .BFE.HiBndZ(look) Then
                                                    countFE += 1
                                                End If
                                            Next sim
                                        End If
                                        ' These rates fill cells 5 and 7 for design 7 in this
                                        ' direction.
                                        powerE(look) = countE / _simulationCount
                                        futilityE(look) = countFE / _simulationCount
                                    End If
                                    _outputRow(5) = FormatValue(look, currentLook, powerE(look), _propsFormat)
                                    _outputRow(7) = FormatValue(look, currentLook, futilityE(look), _propsFormat)
                                End If
                                ' Design 7 writes eight cells, in the same layout as design 4.
                                AutoReportModule.AppendValues(_outputRow(0), 0, _outputRow(1), 0, _outputRow(2), 0, _outputRow(3), 0, _outputRow(4), 0, _outputRow(5), 0, _outputRow(6), 0, _outputRow(7), 0, _report, "", 0)
                            End With

                        Case 8, 9
                            With _looks(currentLook)
                                ' Design 8 forces direction 2 on the shared settings, as in the
                                ' header.
                                If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                                ' Designs 8 and 9 use the same bound sides and counting rules as
                                ' designs 5 and 6, so a change to one group of cases needs the
                                ' same change in the other.
                                If _looks(0).AlternativeHypo = 2 Then
                                    _outputRow(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(look)), _descriptionText)
                                    _outputRow(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(look)), _descriptionText)
                                    _outputRow(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(look)), _descriptionText)
                                    _outputRow(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(look)), _descriptionText)
                                    If look > currentLook Then
                                        countE = 0
                                        countFE = 0
                                        countH = 0
                                        countFH = 0
                                        If _tickCount = 1 Then
                                            For sim = 1 To _simulationCount
                                                ' The per-look mode keeps efficacy with its
                                                ' futility, and harm with its futility, as two
                                                ' separate pairs.
                                                If zStats(dpos, look - currentLook, sim) > .BE.HiBndZ(look) Then
                                                    countE += 1
                                                ElseIf zStats(dpos, look - currentLook, sim) < .BFE.LoBndZ(look) Then
                                                    countFE += 1
                                                End If
                                                If zStats(dpos, look - currentLook, sim) < .BH.LoBndZ(look) Then
                                                    countH += 1
                                                ElseIf zStats(dpos, look - currentLook, sim) > .BFH.HiBndZ(look) Then
                                                    countFH += 1
                                                End If
                                            Next sim
                                        Else
                                            For sim = 1 To _simulationCount
                                                If hitFlags(sim) = 0 Then
                                                    ' The order is the same as in designs 5 and 6:
                                                    ' efficacy first, then harm, then futility, all
                                                    ' gated by one shared flag.
                                                    If zStats(dpos, look - currentLook, sim) > .BE.HiBndZ(look) Then
                                                        countE += 1
                                                        hitFlags(sim) = 1
                                                    End If
                                                End If
                                                If hitFlags(sim) = 0 Then
                                                    If zStats(dpos, look - currentLook, sim) < .BH.LoBndZ(look) Then
                                                        countH += 1
                                                        hitFlags(sim) = 1
                                                    End If
                                                End If
                                                If hitFlags(sim) = 0 Then
                                                    ' The four binding cases are the same as in designs
                                                    ' 5 and 6, including the fallback for any other
                                                    ' pair.
                                                    If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                        If zStats(dpos, look - currentLook, sim) < .BFE.LoBndZ(look) And zStats(dpos, look - currentLook, sim) > .BFH.HiBndZ(look) Then
                                                            countFE += 1
                                                            countFH += 1
                                                            hitFlags(sim) = 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                        If zStats(dpos, look - currentLook, sim) < .BFE.LoBndZ(look) And zStats(dpos, look - currentLook, sim) > .BFH.HiBndZ(look) Then
                                                            countFE += 1
                                                            hitFlags(sim) = 1
                                                        End If
                                                        If zStats(dpos, look - currentLook, sim) > .BFH.HiBndZ(look) Then
                                                            countFH += 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                        If zStats(dpos, look - currentLook, sim) < .BFE.LoBndZ(look) Then
                                                            countFE += 1
                                                        End If
                                                        If zStats(dpos, look - currentLook, sim) < .BFE.LoBndZ(look) And zStats(dpos, look - currentLook, sim) > .BFH.HiBndZ(look) Then
                                                            countFH += 1
                                                            hitFlags(sim) = 1
                                                        End If
                                                    Else
                                                        If zStats(dpos, look - currentLook, sim) < .BFE.LoBndZ(look) Then
                                                            countFE += 1
                                                        End If
                                                        If zStats(dpos, look - currentLook, sim) > .BFH.HiBndZ(look) Then
                                                            countFH += 1
                                                        End If
                                                    End If
                                                End If
                                            Next sim
                                        End If
                                        ' The rates fill cells 5, 7, 9 and 11 below.
                                        powerE(look) = countE / _simulationCount
                                        futilityE(look) = countFE / _simulationCount
                                        powerH(look) = countH / _simulationCount
                                        futilityH(look) = countFH / _simulationCount
                                    End If
                                    _outputRow(5) = FormatValue(look, currentLook, powerE(look), _propsFormat)
                                    _outputRow(7) = FormatValue(look, currentLook, futilityE(look), _propsFormat)
                                    _outputRow(9) = FormatValue(look, currentLook, powerH(look), _propsFormat)
                                    _outputRow(11) = FormatValue(look, currentLook, futilityH(look), _propsFormat)
                                Else
                                    ' The reversed direction mirrors designs 5 and 6 in the same
                                    ' direction.
                                    _outputRow(4) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(look)), _descriptionText)
                                    _outputRow(6) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(look)), _descriptionText)
                                    _outputRow(8) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(look)), _descriptionText)
                                    _outputRow(10) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(look)), _descriptionText)
                                    If look > currentLook Then
                                        countE = 0
                                        countFE = 0
                                        countH = 0
                                        countFH = 0
                                        If _tickCount = 1 Then
                                            For sim = 1 To _simulationCount
                                                ' Efficacy is tested below the lower bound here, and
                                                ' harm above the upper bound.
                                                If zStats(dpos, look - currentLook, sim) < .BE.LoBndZ(look) Then
                                                    countE += 1
                                                ElseIf zStats(dpos, look - currentLook, sim) > .BFE.HiBndZ(look) Then
                                                    countFE += 1
                                                End If
                                                If zStats(dpos, look - currentLook, sim) > .BH.HiBndZ(look) Then
                                                    countH += 1
                                                ElseIf zStats(dpos, look - currentLook, sim) < .BFH.LoBndZ(look) Then
                                                    countFH += 1
                                                End If
                                            Next sim
                                        Else
                                            For sim = 1 To _simulationCount
                                                If hitFlags(sim) = 0 Then
                                                    If zStats(dpos, look - currentLook, sim) < .BE.LoBndZ(look) Then
                                                        countE += 1
                                                        hitFlags(sim) = 1
                                                    End If
                                                End If
                                                If hitFlags(sim) = 0 Then
                                                    If zStats(dpos, look - currentLook, sim) > .BH.HiBndZ(look) Then
                                                        countH += 1
                                                        hitFlags(sim) = 1
                                                    End If
                                                End If
                                                ' Futility is tested only for runs still active
                                                ' after the efficacy and harm tests of this look.
                                                If hitFlags(sim) = 0 Then
                                                    If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                                                        If zStats(dpos, look - currentLook, sim) > .BFE.HiBndZ(look) And zStats(dpos, look - currentLook, sim) < .BFH.LoBndZ(look) Then
                                                            countFE += 1
                                                            countFH += 1
                                                            hitFlags(sim) = 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                                                        If zStats(dpos, look - currentLook, sim) > .BFE.HiBndZ(look) And zStats(dpos, look - currentLook, sim) < .BFH.LoBndZ(look) Then
                                                            countFE += 1
                                                            hitFlags(sim) = 1
                                                        End If
                                                        If zStats(dpos, look - currentLook, sim) < .BFH.LoBndZ(look) Then
                                                            countFH += 1
                                                        End If
                                                    ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                                                        If zStats(dpos, look - currentLook, sim) > .BFE.HiBndZ(look) Then
                                                            countFE += 1
                                                        End If
                                                        If zStats(dpos, look - currentLook, sim) > .BFE.HiBndZ(look) And zStats(dpos, look - currentLook, sim) < .BFH.LoBndZ(look) Then
                                                            countFH += 1
                                                            hitFlags(sim) = 1
                                                        End If
                                                    Else
                                                        If zStats(dpos, look - currentLook, sim) > .BFE.HiBndZ(look) Then
                                                            countFE += 1
                                                        End If
                                                        If zStats(dpos, look - currentLook, sim) < .BFH.LoBndZ(look) Then
                                                            countFH += 1
                                                        End If
                                                    End If
                                                End If
                                            Next sim
                                        End If
                                        ' Each rate is a share of all repetitions, including runs
                                        ' stopped earlier.
                                        powerE(look) = countE / _simulationCount
                                        futilityE(look) = countFE / _simulationCount
                                        powerH(look) = countH / _simulationCount
                                        futilityH(look) = countFH / _simulationCount
                                    End If
                                    _outputRow(5) = FormatValue(look, currentLook, powerE(look), _propsFormat)
                                    _outputRow(7) = FormatValue(look, currentLook, futilityE(look), _propsFormat)
                                    _outputRow(9) = FormatValue(look, currentLook, powerH(look), _propsFormat)
                                    _outputRow(11) = FormatValue(look, currentLook, futilityH(look), _propsFormat)
                                End If
                                ' Designs 8 and 9 write twelve cells, in the same way as designs 5
                                ' and 6.
                                AutoReportModule.WriteFormattedValues(_outputRow(0), 0, _outputRow(1), 0, _outputRow(2), 0, _outputRow(3), 0, _outputRow(4), 0, _outputRow(5), 0, _outputRow(6), 0, _outputRow(7), 0, _outputRow(8), 0, _outputRow(9), 0, _outputRow(10), 0, _outputRow(11), 0, _report, "", 0)
                            End With
                    End Select

                Next look

                ' The footer note is added after the last look row of each table.
                If currentLook < _groupCount Then
                    ' The footer text is read from the string table and added once, after the last
                    ' row of the table.
                    AutoReportModule.AddFooterText(StringTable.ReadString(1125073), 0, _report, 0)
                ElseIf currentLook = _groupCount And _groupCount = _referenceGroup Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1125261), 0, _report, 0)
                End If

                ' The layout is applied once per delta position, after all look rows, so each
                ' table is laid out as one block.
                AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            Next dpos

        Else

            ' This branch is reached when currentLook is at or past _groupCount. Nothing is left
            ' to simulate, so no stage rates are written.
            For dpos = 1 To _looks(0).NumDels
                ' The summary uses the same skip rules, so it covers the same positions a table
                ' would.
                If dpos = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
                If dpos = 2 And _looks(0).DelDataFlag = 0 Then Continue For

                ' Resetting here gives each position its own header and a rowCount that starts
                ' again from 0.
                headerDone = 0
                rowCount = 0

                ' This condition is always true here, since both values were just reset, so the
                ' header runs once per delta position.
                If rowCount = 0 Or headerDone = 0 Then
                    headerDone = 1

                    If dpos = 2 Then
                        ' For the data-based position, the title shows the observed final
                        ' difference mean1 - mean2, without the margin.
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(_groupCount).M1.Mean - _looks(_groupCount).M2.Mean, StringTable.ReadString(181898)), 0, _report)
                    Else
                        ' Every position except 2 takes its title delta from the current look's
                        ' row, as in the table branch.
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1124535) & ListSamples.FormatNumberValue(_looks(currentLook).Del(dpos).Delta, StringTable.ReadString(181898)), 0, _report)
                    End If

                    ' The simulation-count label is paired with a text entry instead of a number,
                    ' since no simulation runs in this branch.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1124598), 0, StringTable.ReadString(167297), 0, _report, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _report, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, _report, 3)

                    If dpos = 2 Then
                        ' The final look's observed means are reported for position 2. Other
                        ' positions report the values stored at look 0.
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785673), 0, ListSamples.FormatNumberValue(_looks(_groupCount).M1.Mean, StringTable.ReadString(181898)), 0, _report, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785680), 0, ListSamples.FormatNumberValue(_looks(_groupCount).M2.Mean, StringTable.ReadString(181898)), 0, _report, 3)
                        ' The observed difference is shown without the margin, the same value as
                        ' in the title above.
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, ListSamples.FormatNumberValue(_looks(_groupCount).M1.Mean - _looks(_groupCount).M2.Mean, StringTable.ReadString(181898)), 0, _report, 3)
                    Else
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785673), 0, _looks(0).Del(dpos).M1, 0, _report, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(785680), 0, _looks(0).Del(dpos).M2, 0, _report, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(618469), 0, _looks(0).Del(dpos).Delta, 0, _report, 3)
                    End If
                End If

                ' Each position adds one to rowCount, so the caller receives 1 when any position
                ' was processed.
                rowCount = rowCount + 1

                ' An empty line separates the closing note from the header values.
                AutoReportModule.AppendFormattedNumber("", 0, _report, 3)
                ' The closing note uses the same string entry as the footer written for the final
                ' look in the table branch.
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125261), 0, _report, 3)

                ' The same layout call as in the table branch keeps each summary together as one
                ' block.
                AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            Next dpos

        End If

    End Sub

End Class
End Namespace
