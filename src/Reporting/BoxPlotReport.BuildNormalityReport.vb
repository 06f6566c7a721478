' Appends a two-group comparison report to ReportWriter as a series of optional tables, each
' switched on by a class flag. The tables cover group summaries, differences and medians, equal-
' and unequal-variance test rows, a rank table built from MannWhitneyResult with optional detail
' rows, and per-group distribution tests plus variance-ratio tests. Up to three plot sections
' follow. Every table is built in the same order: a Power_Ttest2Means_PageTitle call, a title,
' Invoke calls carrying one header text per column, AppendValues rows, and a closing
' ApplyKeepTogetherLayout. All numbers come from result objects already held by the class, and the
' blocks share scratch fields (CellValues, ObjectSlot10 to ObjectSlot17, Counter3, Counter8,
' Counter12, SummaryText) that each step overwrites.
Namespace Reporting
Partial Friend NotInheritable Class BoxPlotReport

    ''' <summary>
    ''' Only the Wmf(1), Wmf(2) and Wmf(3) entries of wmfNames are read. Everything else comes from
    ''' class state, so Alpha, FTestAlpha, the format fields, Group1Stats, Group2Stats, TTestResult,
    ''' MannWhitneyResult, NormTest1, NormTest2, EqualVarianceResult, Stat1, Prob1, Stat2, Prob2 and
    ''' ReportWriter must hold their results before the call. This method only formats and appends
    ''' those values.
    ''' </summary>
    Private Sub BuildNormalityReport(ByRef wmfNames As RegressionModule.WmfNameType)
        ' The With block supplies only the notes box used on the next line; every later call names
        ' its target explicitly.
        With ReportPanel
            ' The notes text from Messages(90) is added to the panel's notes box before any table
            ' is written.
            StyleMapper.AppendLine(.RichTextBox_Notes, Messages(90))
            ' Both labels splice the current Alpha, in its default ToString form, between two
            ' table texts. ConfidenceLabel is later the last header text of the rank detail table.
            ConfidenceLabel = StringTable.ReadString(918874) + Alpha.ToString() + StringTable.ReadString(244240)
            AlphaLabel = StringTable.ReadString(1206740) + Alpha.ToString() + StringTable.ReadString(37224)
            ' This block writes three tables in turn, each closed by its own layout call:
            ' per-group summaries with limits, one difference row each for equal and unequal
            ' variance, and per-group medians with their limits.
            If ShowOmnibus Then
                Power_Ttest2Means_PageTitle(15)
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(203830), 0, ReportWriter)
                ' The Invoke calls pass one text-and-0 pair per column. Each passes eight pairs
                ' here, matching the eight values of each group row below: name, N, mean, std dev,
                ' SE, t value, LCL and UCL.
                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1209332), 0, StringTable.ReadString(130270), 0, "", 0, ReportTitle & StringTable.ReadString(29421), 0, _
                ReportTitle & StringTable.ReadString(29421), 0, ReportWriter)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(837615), 0, StringTable.ReadString(294830), 0, "", 0, StringTable.ReadString(1209351), 0, _
                StringTable.ReadString(1209364), 0, ReportWriter)
                AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(1209377), 0, StringTable.ReadString(823786), 0, StringTable.ReadString(994286), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(207229), 0, ReportWriter)
                ' New Object(6) holds slots 0 to 6. Slot 0 stays empty and the six formatted
                ' values use slots 1 to 6. Mean and the limits use NumberFormat, the spread values
                ' use DeviationFormat, and the t value uses AlphaFormat.
                CellValues = New Object(6) {}
                CellValues(1) = ListSamples.FormatNumberValue(Group1Stats.Mean, NumberFormat)
                CellValues(2) = ListSamples.FormatNumberValue(Group1Stats.StdDev, DeviationFormat)
                CellValues(3) = ListSamples.FormatNumberValue(Group1Stats.SE, DeviationFormat)
                CellValues(4) = ListSamples.FormatNumberValue(Group1Stats.LCL, NumberFormat)
                CellValues(5) = ListSamples.FormatNumberValue(Group1Stats.UCL, NumberFormat)
                CellValues(6) = ListSamples.FormatNumberValue(Group1Stats.TAlpha, AlphaFormat)
                ' Values are passed out of slot order: slot 6 (TAlpha) goes before slots 4 and 5,
                ' so the t value column sits between SE and the lower limit. N is passed raw with
                ' DecimalPlaces instead of being preformatted.
                AutoReportModule.AppendValues(Header2, 0, Group1Stats.N, DecimalPlaces, CellValues(1), 0, CellValues(2), 0, CellValues(3), 0, CellValues(6), 0, CellValues(4), 0, _
                CellValues(5), 0, ReportWriter, "", 0)
                ' A fresh array is built per group, so no value from the first row can carry into
                ' the second.
                CellValues = New Object(6) {}
                CellValues(1) = ListSamples.FormatNumberValue(Group2Stats.Mean, NumberFormat)
                CellValues(2) = ListSamples.FormatNumberValue(Group2Stats.StdDev, DeviationFormat)
                CellValues(3) = ListSamples.FormatNumberValue(Group2Stats.SE, DeviationFormat)
                CellValues(4) = ListSamples.FormatNumberValue(Group2Stats.LCL, NumberFormat)
                CellValues(5) = ListSamples.FormatNumberValue(Group2Stats.UCL, NumberFormat)
                CellValues(6) = ListSamples.FormatNumberValue(Group2Stats.TAlpha, AlphaFormat)
                AutoReportModule.AppendValues(Header3, 0, Group2Stats.N, DecimalPlaces, CellValues(1), 0, CellValues(2), 0, CellValues(3), 0, CellValues(6), 0, CellValues(4), 0, _
                CellValues(5), 0, ReportWriter, "", 0)
                ' This closes the table. Every table in this method ends with
                ' ApplyKeepTogetherLayout and the same spacing values; only the justification
                ' argument and the BlockKind vary.
                AutoReportModule.ApplyKeepTogetherLayout(ReportWriter, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, _
                0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, _
                0.25, 0.5, 0.5)
                ' The difference table has one row from TTestResult.Equal and one from
                ' TTestResult.Unequal.
                Power_Ttest2Means_PageTitle(8)
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1399416), 0, ReportWriter)
                ' Each Invoke here passes seven header pairs, matching the seven values each
                ' difference row passes below.
                AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, ReportTitle & StringTable.ReadString(29421), 0, ReportTitle & StringTable.ReadString(29421), 0, ReportWriter)
                AutoReportModule.Invoke(StringTable.ReadString(423052), 0, "", 0, StringTable.ReadString(207229), 0, StringTable.ReadString(130270), 0, "", 0, StringTable.ReadString(1209351), 0, StringTable.ReadString(1209364), 0, ReportWriter)
                AutoReportModule.Invoke(StringTable.ReadString(826312), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(994286), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(834020), 0, ReportWriter)
                ' Slot 1 holds the row label text. Slot 2 holds the degrees of freedom, formatted
                ' with a format string read from the table; the equal and unequal rows use
                ' different format strings.
                CellValues = New Object(8) {}
                CellValues(1) = StringTable.ReadString(837536)
                CellValues(2) = ListSamples.FormatNumberValue(TTestResult.Equal.df, StringTable.ReadString(5922))
                CellValues(3) = ListSamples.FormatNumberValue(TTestResult.Equal.Diff, NumberFormat)
                CellValues(4) = ListSamples.FormatNumberValue(TTestResult.Equal.StdDev, DeviationFormat)
                CellValues(5) = ListSamples.FormatNumberValue(TTestResult.Equal.SE, DeviationFormat)
                CellValues(6) = ListSamples.FormatNumberValue(TTestResult.Equal.TAlpha, AlphaFormat)
                CellValues(7) = ListSamples.FormatNumberValue(TTestResult.Equal.LCL, NumberFormat)
                CellValues(8) = ListSamples.FormatNumberValue(TTestResult.Equal.UCL, NumberFormat)
                ' The row columns are label, df, difference, SE, t value, LCL and UCL, taken from
                ' slots 1, 2, 3, 5, 6, 7 and 8.
                AutoReportModule.AppendValues(CellValues(1), 0, CellValues(2), 0, CellValues(3), 0, CellValues(5), 0, CellValues(6), 0, CellValues(7), 0, CellValues(8), 0, ReportWriter, "", 0)
                CellValues = New Object(8) {}
                CellValues(1) = StringTable.ReadString(837569)
                CellValues(2) = ListSamples.FormatNumberValue(TTestResult.Unequal.df, StringTable.ReadString(560258))
                CellValues(3) = ListSamples.FormatNumberValue(TTestResult.Unequal.Diff, NumberFormat)
                CellValues(4) = ListSamples.FormatNumberValue(TTestResult.Unequal.StdDev, DeviationFormat)
                CellValues(5) = ListSamples.FormatNumberValue(TTestResult.Unequal.SE, DeviationFormat)
                CellValues(6) = ListSamples.FormatNumberValue(TTestResult.Unequal.TAlpha, AlphaFormat)
                CellValues(7) = ListSamples.FormatNumberValue(TTestResult.Unequal.LCL, NumberFormat)
                CellValues(8) = ListSamples.FormatNumberValue(TTestResult.Unequal.UCL, NumberFormat)
                AutoReportModule.AppendValues(CellValues(1), 0, CellValues(2), 0, CellValues(3), 0, CellValues(5), 0, CellValues(6), 0, CellValues(7), 0, CellValues(8), 0, ReportWriter, "", 0)
                AutoReportModule.ApplyKeepTogetherLayout(ReportWriter, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, _
                0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, _
                0.25, 0.5, 0.5)
                ' In the median table, each Invoke passes five header pairs, matching the five
                ' values per group row: name, N, median, and the lower and upper median limits.
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1397655), 0, ReportWriter)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, ReportTitle & StringTable.ReadString(29421), 0, ReportTitle & StringTable.ReadString(29421), 0, ReportWriter)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1209351), 0, StringTable.ReadString(1209364), 0, ReportWriter)
                AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(11769), 0, StringTable.ReadString(11769), 0, StringTable.ReadString(11769), 0, ReportWriter)
                CellValues = New Object(3) {}
                CellValues(1) = ListSamples.FormatNumberValue(Group1Stats.Median, NumberFormat)
                CellValues(2) = ListSamples.FormatNumberValue(Group1Stats.LCLMedian, NumberFormat)
                CellValues(3) = ListSamples.FormatNumberValue(Group1Stats.UCLMedian, NumberFormat)
                AutoReportModule.AppendValues(Header2, 0, Group1Stats.N, DecimalPlaces, CellValues(1), 0, CellValues(2), 0, CellValues(3), 0, ReportWriter, "", 0)
                CellValues = New Object(3) {}
                CellValues(1) = ListSamples.FormatNumberValue(Group2Stats.Median, NumberFormat)
                CellValues(2) = ListSamples.FormatNumberValue(Group2Stats.LCLMedian, NumberFormat)
                CellValues(3) = ListSamples.FormatNumberValue(Group2Stats.UCLMedian, NumberFormat)
                AutoReportModule.AppendValues(Header3, 0, Group2Stats.N, DecimalPlaces, CellValues(1), 0, CellValues(2), 0, CellValues(3), 0, ReportWriter, "", 0)
                AutoReportModule.ApplyKeepTogetherLayout(ReportWriter, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, _
                0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, _
                0.25, 0.5, 0.5)
            End If

            ' This block writes the equal-variance test row. ReportMode picks the side: 1 reports
            ' the lower-bound results and 2 the upper-bound ones. With any other ReportMode no row
            ' is appended, but the justification and layout calls still run.
            If ShowEqualVar Then
                Power_Ttest2Means_PageTitle(10)
                ' TestCode1 and TestCode2 are class fields set just before
                ' Power_Ttest2Means_ReportText runs. Anything that call does with them sees 63 and
                ' 73 in this block, and 64 and 23 in the unequal block.
                TestCode1 = 63
                TestCode2 = 73
                Power_Ttest2Means_ReportText()
                ' ClassifyBound combines the t value, one side's probability and Alpha. The lower
                ' call's results land in ObjectSlot12, ObjectSlot16 and Counter8; the upper call's
                ' results land in ObjectSlot13, ObjectSlot17 and Counter12. The two sides
                ' therefore never overwrite each other.
                MultiGroupAnalysis.ClassifyBound(TTestResult.Equal.TValue, TTestResult.Equal.TprobLower, ObjectSlot12, ObjectSlot16, Alpha, Counter8)
                MultiGroupAnalysis.ClassifyBound(TTestResult.Equal.TValue, TTestResult.Equal.TprobUpper, ObjectSlot13, ObjectSlot17, Alpha, Counter12)
                ' Only slots 1, 2, 3, 5, 6, 8, 9, 11 and 12 are filled, and each ReportMode reads
                ' the subset for its own side.
                CellValues = New Object(12) {}
                CellValues(1) = ListSamples.FormatNumberValue(TTestResult.Equal.Diff, NumberFormat)
                CellValues(2) = ListSamples.FormatNumberValue(TTestResult.Equal.SE, DeviationFormat)
                CellValues(3) = ListSamples.FormatNumberValue(TTestResult.Equal.df, StringTable.ReadString(5922))
                CellValues(5) = ListSamples.FormatNumberValue(ObjectSlot12, AlphaFormat)
                CellValues(6) = ListSamples.FormatNumberValue(ObjectSlot13, AlphaFormat)
                CellValues(8) = ListSamples.FormatNumberValue(ObjectSlot16, ProbFormat)
                CellValues(9) = ListSamples.FormatNumberValue(ObjectSlot17, ProbFormat)
                ' Choose is 1-based and returns Nothing for an index outside 1 to 3. A counter of
                ' 1 gives an empty cell, 2 gives the first decision text and 3 gives the second.
                ' The first text is the one the rank rows below show when a probability is at or
                ' below Alpha.
                CellValues(11) = Choose(Counter8, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
                CellValues(12) = Choose(Counter12, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
                ' SummaryText, a class field, is read here as the first column. The rank block
                ' below overwrites it, so these rows use whatever value it holds at this point.
                Select Case ReportMode
                    Case 1
                        ' The mode 1 row holds SummaryText, difference, SE, the lower-side value,
                        ' df, the lower-side probability and the decision chosen by Counter8.
                        AutoReportModule.AppendValues(SummaryText, 0, CellValues(1), 0, CellValues(2), 0, CellValues(5), 0, CellValues(3), 0, CellValues(8), 0, CellValues(11), 0, ReportWriter, "", 0)
                    Case 2
                        AutoReportModule.AppendValues(SummaryText, 0, CellValues(1), 0, CellValues(2), 0, CellValues(6), 0, CellValues(3), 0, CellValues(9), 0, CellValues(12), 0, ReportWriter, "", 0)
                End Select
                AutoReportModule.SetColumnJustifications(New Integer() {4, 5, 6}, MatrixPrintHelpers.Defaults.Center, ReportWriter)
                AutoReportModule.ApplyKeepTogetherLayout(ReportWriter, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, _
                0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, _
                0.25, 0.5, 0.5)
            End If

            ' This block has the same layout as the equal-variance block, fed from
            ' TTestResult.Unequal with its own df format string. It refills the same slots and
            ' counters, and each block appends its row before the next block overwrites them.
            If ShowUnequal Then
                Power_Ttest2Means_PageTitle(10)
                TestCode1 = 64
                TestCode2 = 23
                Power_Ttest2Means_ReportText()
                MultiGroupAnalysis.ClassifyBound(TTestResult.Unequal.TValue, TTestResult.Unequal.TprobLower, ObjectSlot12, ObjectSlot16, Alpha, Counter8)
                MultiGroupAnalysis.ClassifyBound(TTestResult.Unequal.TValue, TTestResult.Unequal.TprobUpper, ObjectSlot13, ObjectSlot17, Alpha, Counter12)
                CellValues = New Object(12) {}
                CellValues(1) = ListSamples.FormatNumberValue(TTestResult.Unequal.Diff, NumberFormat)
                CellValues(2) = ListSamples.FormatNumberValue(TTestResult.Unequal.SE, DeviationFormat)
                CellValues(3) = ListSamples.FormatNumberValue(TTestResult.Unequal.df, StringTable.ReadString(560258))
                CellValues(5) = ListSamples.FormatNumberValue(ObjectSlot12, AlphaFormat)
                CellValues(6) = ListSamples.FormatNumberValue(ObjectSlot13, AlphaFormat)
                CellValues(8) = ListSamples.FormatNumberValue(ObjectSlot16, ProbFormat)
                CellValues(9) = ListSamples.FormatNumberValue(ObjectSlot17, ProbFormat)
                CellValues(11) = Choose(Counter8, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
                CellValues(12) = Choose(Counter12, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
                Select Case ReportMode
                    Case 1
                        AutoReportModule.AppendValues(SummaryText, 0, CellValues(1), 0, CellValues(2), 0, CellValues(5), 0, CellValues(3), 0, CellValues(8), 0, CellValues(11), 0, ReportWriter, "", 0)
                    Case 2
                        AutoReportModule.AppendValues(SummaryText, 0, CellValues(1), 0, CellValues(2), 0, CellValues(6), 0, CellValues(3), 0, CellValues(9), 0, CellValues(12), 0, ReportWriter, "", 0)
                End Select
                AutoReportModule.SetColumnJustifications(New Integer() {4, 5, 6}, MatrixPrintHelpers.Defaults.Center, ReportWriter)
                AutoReportModule.ApplyKeepTogetherLayout(ReportWriter, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, _
                0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, _
                0.25, 0.5, 0.5)
            End If

            If ShowRank Then
                ' The page title value depends on the numeric values of ShowTies, ShowZ and
                ' ShowCC. For example, flags holding 1, 0 and 1 give 18 + 2 + 0 + 1 = 21.
                Power_Ttest2Means_PageTitle(18 + 2 * ShowTies + ShowZ + ShowCC)
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(998813), 0, ReportWriter)
                ' ReportMode chooses between two sets of title texts. Both embed Header2, Header3
                ' and the absolute value of TTestResult.Equal.HypoValue formatted with an empty
                ' format string, so a negative value prints without its sign.
                Select Case ReportMode
                    Case 1
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1395108), 0, ReportWriter, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(992928), 0, StringTable.ReadString(37525) & Header2 & StringTable.ReadString(1400836) & Header3 & StringTable.ReadString(1400847) & Format(Math.Abs(TTestResult.Equal.HypoValue), ""), 0, ReportWriter, 3)
                        ' SummaryText is rebuilt here for the rank detail rows, where it fills the
                        ' second column. Any other ReportMode leaves its earlier value in place.
                        SummaryText = StringTable.ReadString(1400856) & Format(Math.Abs(TTestResult.Equal.HypoValue), "")
                    Case 2
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1395031), 0, ReportWriter, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(992928), 0, StringTable.ReadString(37525) & Header2 & StringTable.ReadString(1400885) & Header3 & StringTable.ReadString(1400896) & Format(Math.Abs(TTestResult.Equal.HypoValue), ""), 0, ReportWriter, 3)
                        SummaryText = StringTable.ReadString(1400905) & Format(Math.Abs(TTestResult.Equal.HypoValue), "")
                End Select
                AutoReportModule.SetTableSubTitle(StringTable.ReadString(919163), ReportWriter)
                ' Five header pairs match the five values per variable row: name, U, rank sum,
                ' mean and sigma.
                AutoReportModule.Invoke("", 0, StringTable.ReadString(999186), 0, StringTable.ReadString(825901), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(671639), 0, ReportWriter)
                AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(823979), 0, StringTable.ReadString(999214), 0, StringTable.ReadString(822434), 0, StringTable.ReadString(822434), 0, ReportWriter)
                ' Both rows print the same wnsigma, because MannWhitneyResult holds it as a single
                ' value while U, the rank sums and the means are indexed 1 and 2.
                AutoReportModule.AppendValues(MannWhitneyResult.VarName(1), 0, MannWhitneyResult.U(1), DecimalPlaces, MannWhitneyResult.SumRanks(1), DecimalPlaces, MannWhitneyResult.Wnmean(1), DecimalPlaces, MannWhitneyResult.wnsigma, DecimalPlaces, ReportWriter, "", 0)
                AutoReportModule.AppendValues(MannWhitneyResult.VarName(2), 0, MannWhitneyResult.U(2), DecimalPlaces, MannWhitneyResult.SumRanks(2), DecimalPlaces, MannWhitneyResult.Wnmean(2), DecimalPlaces, MannWhitneyResult.wnsigma, DecimalPlaces, ReportWriter, "", 0)
                ' The footer reports the number of tie sets and the multiplicity, each in Format's
                ' general form.
                AutoReportModule.AddFooterText(StringTable.ReadString(999233) & Format(MannWhitneyResult.NumTieSets, "") & StringTable.ReadString(999284) & Format(MannWhitneyResult.Multiplicity, ""), 0, ReportWriter, 0)
                ' VB treats the sum as True when it is nonzero, so the detail table is built when
                ' any of the three flags contributes a nonzero value. Each flag is also tested on
                ' its own below.
                If (ShowTies + ShowZ + ShowCC) Then
                    ' The line adjustment is 7 plus the flag sum; for example, flags of 1, 0 and 1
                    ' give 9.
                    ReportWriter.AutoReport.LinesOnReportAdjustment = 7 + (ShowTies + ShowZ + ShowCC)
                    ' KeepStart here and KeepEnd at the end of the detail table bracket both rank
                    ' tables as one block. The Else branch closes the first table alone with
                    ' Default2, as the other tables do.
                    AutoReportModule.ApplyKeepTogetherLayout(ReportWriter, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.KeepStart, ZENDEZO.Enums._Precision.Double, 1, 0.25, _
                    0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, _
                    0.25, 0.5, 0.5)
                    ' The detail table repeats the rank table's title and adds its own subtitle.
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(998813), 0, ReportWriter)
                    AutoReportModule.SetTableSubTitle(StringTable.ReadString(826099), ReportWriter)
                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(50523), 0, StringTable.ReadString(993712), 0, ReportWriter)
                    AutoReportModule.Invoke("", 0, StringTable.ReadString(823507), 0, "", 0, StringTable.ReadString(999337), 0, StringTable.ReadString(993054), 0, ReportWriter)
                    ' ConfidenceLabel, built from Alpha at the top, is the last header text here.
                    AutoReportModule.Invoke(StringTable.ReadString(894828), 0, StringTable.ReadString(999348), 0, StringTable.ReadString(823047), 0, StringTable.ReadString(825938), 0, ConfidenceLabel, 0, ReportWriter)
                    If ShowTies Then
                        ' Each detail row fills slots 1 to 5 and appends them as test name,
                        ' SummaryText, statistic, probability and decision (slots 2, 1, 3, 4, 5).
                        CellValues = New Object(5) {}
                        CellValues(1) = SummaryText
                        CellValues(2) = StringTable.ReadString(999509)
                        ' This row has no statistic, so slot 3 is an empty string.
                        CellValues(3) = ""
                        ' An exact probability is shown only when there are no tie sets. With
                        ' ties, slot 4 is blank and slot 5 stays Nothing, so the row shows neither
                        ' probability nor decision. Any ReportMode other than 1 or 2 also leaves
                        ' slots 4 and 5 as Nothing.
                        If MannWhitneyResult.NumTieSets = 0.0 Then
                            Select Case ReportMode
                                Case 1
                                    CellValues(4) = ListSamples.FormatNumberValue(MannWhitneyResult.ExactProb.Lower, ProbFormat)
                                    ' A probability at or below Alpha picks the first decision
                                    ' text. For example, with Alpha 0.05, a probability of 0.05
                                    ' gives the first text and 0.0501 gives the second.
                                    If MannWhitneyResult.ExactProb.Lower <= Alpha Then
                                        CellValues(5) = StringTable.ReadString(202321)
                                    Else
                                        CellValues(5) = StringTable.ReadString(202328)
                                    End If

                                Case 2
                                    CellValues(4) = ListSamples.FormatNumberValue(MannWhitneyResult.ExactProb.Upper, ProbFormat)
                                    If MannWhitneyResult.ExactProb.Upper <= Alpha Then
                                        CellValues(5) = StringTable.ReadString(202321)
                                    Else
                                        CellValues(5) = StringTable.ReadString(202328)
                                    End If

                            End Select
                        Else
                            CellValues(4) = ""
                        End If

                        AutoReportModule.AppendValues(CellValues(2), 0, CellValues(1), 0, CellValues(3), 0, CellValues(4), 0, CellValues(5), 0, _
                        ReportWriter, "", 0)
                    End If

                    If ShowZ Then
                        CellValues = New Object(5) {}
                        CellValues(1) = SummaryText
                        ' The Z value is the same in both modes; only its probability and the
                        ' comparison switch between the lower and upper side.
                        CellValues(2) = StringTable.ReadString(761121)
                        Select Case ReportMode
                            Case 1
                                CellValues(3) = ListSamples.FormatNumberValue(MannWhitneyResult.Z, AlphaFormat)
                                CellValues(4) = ListSamples.FormatNumberValue(MannWhitneyResult.ZProb.Lower, ProbFormat)
                                If MannWhitneyResult.ZProb.Lower <= Alpha Then
                                    CellValues(5) = StringTable.ReadString(202321)
                                Else
                                    CellValues(5) = StringTable.ReadString(202328)
                                End If

                            Case 2
                                CellValues(3) = ListSamples.FormatNumberValue(MannWhitneyResult.Z, AlphaFormat)
                                CellValues(4) = ListSamples.FormatNumberValue(MannWhitneyResult.ZProb.Upper, ProbFormat)
                                If MannWhitneyResult.ZProb.Upper <= Alpha Then
                                    CellValues(5) = StringTable.ReadString(202321)
                                Else
                                    CellValues(5) = StringTable.ReadString(202328)
                                End If

                        End Select

                        AutoReportModule.AppendValues(CellValues(2), 0, CellValues(1), 0, CellValues(3), 0, CellValues(4), 0, CellValues(5), 0, ReportWriter, _
                        "", 0)
                    End If

                    If ShowCC Then
                        CellValues = New Object(5) {}
                        CellValues(1) = SummaryText
                        ' Unlike the Z row, the statistic itself has lower and upper forms here,
                        ' so both slot 3 and slot 4 follow ReportMode.
                        CellValues(2) = StringTable.ReadString(999522)
                        Select Case ReportMode
                            Case 1
                                CellValues(3) = ListSamples.FormatNumberValue(MannWhitneyResult.zcc.Lower, AlphaFormat)
                                CellValues(4) = ListSamples.FormatNumberValue(MannWhitneyResult.zProbcc.Lower, ProbFormat)
                                If MannWhitneyResult.zProbcc.Lower <= Alpha Then
                                    CellValues(5) = StringTable.ReadString(202321)
                                Else
                                    CellValues(5) = StringTable.ReadString(202328)
                                End If

                            Case 2
                                CellValues(3) = ListSamples.FormatNumberValue(MannWhitneyResult.zcc.Upper, AlphaFormat)
                                CellValues(4) = ListSamples.FormatNumberValue(MannWhitneyResult.zProbcc.Upper, ProbFormat)
                                If MannWhitneyResult.zProbcc.Upper <= Alpha Then
                                    CellValues(5) = StringTable.ReadString(202321)
                                Else
                                    CellValues(5) = StringTable.ReadString(202328)
                                End If

                        End Select

                        AutoReportModule.AppendValues(CellValues(2), 0, CellValues(1), 0, CellValues(3), 0, CellValues(4), 0, CellValues(5), 0, ReportWriter, _
                        "", 0)
                    End If

                    ' One footer text always follows the detail rows, and a second is added only
                    ' when the ties row was shown.
                    AutoReportModule.AddFooterText(StringTable.ReadString(1400934), 0, ReportWriter, 0)
                    If ShowTies Then
                        AutoReportModule.AddFooterText(StringTable.ReadString(1000025), 0, ReportWriter, 0)
                    End If

                    ' Columns 2 and 5 are left-aligned, while the table as a whole is closed with
                    ' center justification.
                    AutoReportModule.SetColumnJustifications(New Integer() {2, 5}, MatrixPrintHelpers.Defaults.Left, ReportWriter)
                    AutoReportModule.ApplyKeepTogetherLayout(ReportWriter, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.KeepEnd, ZENDEZO.Enums._Precision.Double, 1, 0.25, _
                    0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, _
                    0.25, 0.5, 0.5)
                Else
                    ' When no detail rows are requested, the rank table is closed on its own.
                    AutoReportModule.ApplyKeepTogetherLayout(ReportWriter, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, _
                    0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, _
                    0.25, 0.5, 0.5)
                End If

            End If

            ' These tables judge results against FTestAlpha, not Alpha. FormattedStatistic embeds
            ' FTestAlpha, formatted with a table format string, and is the last header text of all
            ' three tables.
            If ShowConfidence Then
                FormattedStatistic = StringTable.ReadString(918874) & ListSamples.FormatNumberValue(FTestAlpha, StringTable.ReadString(293613)) & StringTable.ReadString(244240)
                Power_Ttest2Means_PageTitle(10)
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1398791) & Header2, 0, ReportWriter)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1002424), 0, ReportWriter)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(772886), 0, ReportWriter)
                AutoReportModule.Invoke(StringTable.ReadString(623702), 0, StringTable.ReadString(830729), 0, StringTable.ReadString(870809), 0, FormattedStatistic, 0, ReportWriter)
                ' This ClassifyBound form also takes AlphaFormat and ProbFormat, and writes into
                ' ObjectSlot10, ObjectSlot14 and Counter3, which every row in these tables shares.
                ' Each AppendValues therefore has to follow its own ClassifyBound call directly,
                ' because the next call overwrites all three.
                MultiGroupAnalysis.ClassifyBound(Stat1, Prob1, ObjectSlot10, ObjectSlot14, FTestAlpha, Counter3, AlphaFormat, ProbFormat)
                AutoReportModule.AppendValues(StringTable.ReadString(918330), 0, ObjectSlot10, DecimalPlaces, ObjectSlot14, DecimalPlaces, Choose(Counter3, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, ReportWriter, "", 0)
                ' The group 1 rows come in this order: Stat1 with Prob1, then SkewnessB1Z,
                ' KurtosisB2Z and OmniK from NormTest1, each with its own probability.
                MultiGroupAnalysis.ClassifyBound(NormTest1.SkewnessB1Z, NormTest1.Sb1Prob, ObjectSlot10, ObjectSlot14, FTestAlpha, Counter3, AlphaFormat, ProbFormat)
                AutoReportModule.AppendValues(StringTable.ReadString(423334), 0, ObjectSlot10, DecimalPlaces, ObjectSlot14, DecimalPlaces, Choose(Counter3, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, ReportWriter, "", 0)
                MultiGroupAnalysis.ClassifyBound(NormTest1.KurtosisB2Z, NormTest1.B2prob, ObjectSlot10, ObjectSlot14, FTestAlpha, Counter3, AlphaFormat, ProbFormat)
                AutoReportModule.AppendValues(StringTable.ReadString(423351), 0, ObjectSlot10, DecimalPlaces, ObjectSlot14, DecimalPlaces, Choose(Counter3, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, ReportWriter, "", 0)
                MultiGroupAnalysis.ClassifyBound(NormTest1.OmniK, NormTest1.OmniProb, ObjectSlot10, ObjectSlot14, FTestAlpha, Counter3, AlphaFormat, ProbFormat)
                AutoReportModule.AppendValues(StringTable.ReadString(1002449), 0, ObjectSlot10, DecimalPlaces, ObjectSlot14, DecimalPlaces, Choose(Counter3, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, ReportWriter, "", 0)
                AutoReportModule.SetColumnJustificationAt(4, MatrixPrintHelpers.Defaults.Left, ReportWriter)
                AutoReportModule.ApplyKeepTogetherLayout(ReportWriter, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, _
                0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, _
                0.25, 0.5, 0.5)
                ' This is the same table for the second group, titled with Header3 and fed from
                ' Stat2, Prob2 and NormTest2.
                Power_Ttest2Means_PageTitle(10)
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1398791) & Header3, 0, ReportWriter)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1002424), 0, ReportWriter)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(772886), 0, ReportWriter)
                AutoReportModule.Invoke(StringTable.ReadString(623702), 0, StringTable.ReadString(830729), 0, StringTable.ReadString(870809), 0, FormattedStatistic, 0, ReportWriter)
                MultiGroupAnalysis.ClassifyBound(Stat2, Prob2, ObjectSlot10, ObjectSlot14, FTestAlpha, Counter3, AlphaFormat, ProbFormat)
                AutoReportModule.AppendValues(StringTable.ReadString(918330), 0, ObjectSlot10, DecimalPlaces, ObjectSlot14, DecimalPlaces, Choose(Counter3, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, ReportWriter, "", 0)
                MultiGroupAnalysis.ClassifyBound(NormTest2.SkewnessB1Z, NormTest2.Sb1Prob, ObjectSlot10, ObjectSlot14, FTestAlpha, Counter3, AlphaFormat, ProbFormat)
                AutoReportModule.AppendValues(StringTable.ReadString(423334), 0, ObjectSlot10, DecimalPlaces, ObjectSlot14, DecimalPlaces, Choose(Counter3, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, ReportWriter, "", 0)
                MultiGroupAnalysis.ClassifyBound(NormTest2.KurtosisB2Z, NormTest2.B2prob, ObjectSlot10, ObjectSlot14, FTestAlpha, Counter3, AlphaFormat, ProbFormat)
                AutoReportModule.AppendValues(StringTable.ReadString(423351), 0, ObjectSlot10, DecimalPlaces, ObjectSlot14, DecimalPlaces, Choose(Counter3, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, ReportWriter, "", 0)
                MultiGroupAnalysis.ClassifyBound(NormTest2.OmniK, NormTest2.OmniProb, ObjectSlot10, ObjectSlot14, FTestAlpha, Counter3, AlphaFormat, ProbFormat)
                AutoReportModule.AppendValues(StringTable.ReadString(1002449), 0, ObjectSlot10, DecimalPlaces, ObjectSlot14, DecimalPlaces, Choose(Counter3, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, ReportWriter, "", 0)
                AutoReportModule.SetColumnJustificationAt(4, MatrixPrintHelpers.Defaults.Left, ReportWriter)
                AutoReportModule.ApplyKeepTogetherLayout(ReportWriter, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, _
                0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, _
                0.25, 0.5, 0.5)
                ' This two-row table holds TTestResult.FRatio with its FProb, then
                ' EqualVarianceResult.FRatio with its FProb, both judged against FTestAlpha.
                Power_Ttest2Means_PageTitle(8)
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1400005), 0, ReportWriter)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1002424), 0, ReportWriter)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(917938), 0, ReportWriter)
                AutoReportModule.Invoke(StringTable.ReadString(1398945), 0, StringTable.ReadString(830729), 0, StringTable.ReadString(870809), 0, FormattedStatistic, 0, ReportWriter)
                MultiGroupAnalysis.ClassifyBound(TTestResult.FRatio, TTestResult.FProb, ObjectSlot10, ObjectSlot14, FTestAlpha, Counter3, AlphaFormat, ProbFormat)
                AutoReportModule.AppendValues(StringTable.ReadString(1398984), 0, ObjectSlot10, DecimalPlaces, ObjectSlot14, DecimalPlaces, Choose(Counter3, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, ReportWriter, "", 0)
                MultiGroupAnalysis.ClassifyBound(EqualVarianceResult.FRatio, EqualVarianceResult.FProb, ObjectSlot10, ObjectSlot14, FTestAlpha, Counter3, AlphaFormat, ProbFormat)
                AutoReportModule.AppendValues(StringTable.ReadString(1399013), 0, ObjectSlot10, DecimalPlaces, ObjectSlot14, DecimalPlaces, Choose(Counter3, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, ReportWriter, "", 0)
                AutoReportModule.SetColumnJustificationAt(4, MatrixPrintHelpers.Defaults.Left, ReportWriter)
                AutoReportModule.ApplyKeepTogetherLayout(ReportWriter, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, _
                0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, _
                0.25, 0.5, 0.5)
            End If

            ' Each Wmf entry with at least one plot adds a section. It sets FirstSectionTitle to 1
            ' before its SyncState call and passes its own title text and WmfName along with the
            ' shared TitleCount, Messages, Rulers and SectionLists. An entry whose NumPlots is
            ' zero or less adds nothing.
            With wmfNames.Wmf(1)
                If .NumPlots > 0 Then
                    ReportWriter.FirstSectionTitle = 1
                    AutoReportModule.SyncState(.NumPlots, StringTable.ReadString(750657), 2, 3, 9, .WmfName, TitleCount, Messages, Rulers, SectionLists, ReportWriter)
                End If
            End With

            ' The second entry is handled exactly like the first, with its own title text; the
            ' third follows the same pattern.
            With wmfNames.Wmf(2)
                If .NumPlots > 0 Then
                    ReportWriter.FirstSectionTitle = 1
                    AutoReportModule.SyncState(.NumPlots, StringTable.ReadString(598701), 2, 3, 9, .WmfName, TitleCount, Messages, Rulers, SectionLists, ReportWriter)
                End If
            End With

            With wmfNames.Wmf(3)
                If .NumPlots > 0 Then
                    ReportWriter.FirstSectionTitle = 1
                    AutoReportModule.SyncState(.NumPlots, StringTable.ReadString(832478), 2, 3, 9, .WmfName, TitleCount, Messages, Rulers, SectionLists, ReportWriter)
                End If
            End With

        End With

    End Sub

End Class

End Namespace
