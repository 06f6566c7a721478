' Writes the two-sample comparison report into ReportObject as a series of optional tables, each
' gated by a nonzero Show flag. Every table is built the same way: a FillPageTitle call, a title,
' header rows through Invoke, data rows through AppendValues, then an ApplyKeepTogetherLayout call
' that closes the block. The results are read from class state (SampleOne, SampleTwo, TTestResult,
' MannWhitneyResult, NormTestOne, NormTestTwo, EqualVarianceResult), and each number becomes text
' through ListSamples.FormatNumberValue with one of the shared format strings. Wherever a test
' decision is shown, TailType picks the lower-tail (1) or upper-tail (2) probability, and the
' decision text comes from comparing a probability with Alpha or ProbeValue. The plot slots of the
' argument are emitted after all tables.
Namespace Reporting
Partial Friend NotInheritable Class TwoSampleReport
    ''' <summary>
    ''' Order matters here. TestLabel is replaced inside the Mann-Whitney block, and the shared
    ''' scratch fields (_titleCell, _headerCell, ScratchInt1 and the rest) are passed again to every
    ''' ClassifyBound call. Each row must therefore be formatted right after its own call, before
    ''' the next call reuses those fields.
    ''' </summary>
    Private Sub WriteTestReport(ByRef which As RegressionModule.WmfNameType)
        ' The note goes to the notes box before any table is written, so it appears whichever Show
        ' flags are set.
        StyleMapper.AppendLine(ReportPanel.RichTextBox_Notes, Messages(90))

        ' Both captions embed Alpha through Double.ToString, which follows the current culture, so
        ' the decimal separator may be a comma. EqualVarianceTitle is reused later as the last
        ' header cell of the Mann-Whitney detail table.
        EqualVarianceTitle = StringTable.ReadString(918874) & Alpha.ToString() & StringTable.ReadString(244240)
        AlphaCaption = StringTable.ReadString(1206740) & Alpha.ToString() & StringTable.ReadString(37224)

        ' Three descriptive tables come under this one flag: per-sample mean statistics, the equal
        ' and unequal difference rows, and per-sample median limits.
        If ShowEqualVariance <> 0 Then
            FillPageTitle(15)
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(203830), 0, ReportObject)
            ' Header rows are written top to bottom in three Invoke calls. Each call carries eight
            ' cells, which must match the eight cells (name, count and six statistics) of the
            ' AppendValues rows below.
            AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1209332), 0, StringTable.ReadString(130270), 0, "", 0, DefaultPrefix & StringTable.ReadString(29421), 0, DefaultPrefix & StringTable.ReadString(29421), 0, ReportObject)
            AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(837615), 0, StringTable.ReadString(294830), 0, "", 0, StringTable.ReadString(1209351), 0, StringTable.ReadString(1209364), 0, ReportObject)
            AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(1209377), 0, StringTable.ReadString(823786), 0, StringTable.ReadString(994286), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(207229), 0, ReportObject)

            ' ReDim without Preserve discards the previous contents, so no cell from an earlier
            ' row leaks into this one. Index 0 is never filled; cells start at 1.
            ReDim OutputRow(6)
            OutputRow(1) = ListSamples.FormatNumberValue(SampleOne.Mean, NumberFormat)
            OutputRow(2) = ListSamples.FormatNumberValue(SampleOne.StdDev, DecimalFormat)
            OutputRow(3) = ListSamples.FormatNumberValue(SampleOne.SE, DecimalFormat)
            OutputRow(4) = ListSamples.FormatNumberValue(SampleOne.LCL, NumberFormat)
            OutputRow(5) = ListSamples.FormatNumberValue(SampleOne.UCL, NumberFormat)
            OutputRow(6) = ListSamples.FormatNumberValue(SampleOne.TAlpha, ProbFormat)
            ' Cells are passed in display order, not index order. The TAlpha cell (index 6) sits
            ' between SE and the lower limit, so the row reads mean, StdDev, SE, TAlpha, LCL, UCL.
            ' SampleOne is labelled with GroupTwoName and SampleTwo with GroupThreeName; keep
            ' these pairings aligned if either side changes.
            AutoReportModule.AppendValues(GroupTwoName, 0, SampleOne.N, FieldWidth, OutputRow(1), 0, OutputRow(2), 0, OutputRow(3), 0, OutputRow(6), 0, OutputRow(4), 0, OutputRow(5), 0, ReportObject, "", 0)

            ReDim OutputRow(6)
            OutputRow(1) = ListSamples.FormatNumberValue(SampleTwo.Mean, NumberFormat)
            OutputRow(2) = ListSamples.FormatNumberValue(SampleTwo.StdDev, DecimalFormat)
            OutputRow(3) = ListSamples.FormatNumberValue(SampleTwo.SE, DecimalFormat)
            OutputRow(4) = ListSamples.FormatNumberValue(SampleTwo.LCL, NumberFormat)
            OutputRow(5) = ListSamples.FormatNumberValue(SampleTwo.UCL, NumberFormat)
            OutputRow(6) = ListSamples.FormatNumberValue(SampleTwo.TAlpha, ProbFormat)
            AutoReportModule.AppendValues(GroupThreeName, 0, SampleTwo.N, FieldWidth, OutputRow(1), 0, OutputRow(2), 0, OutputRow(3), 0, OutputRow(6), 0, OutputRow(4), 0, OutputRow(5), 0, ReportObject, "", 0)
            ' Closes the table block. The same long argument list recurs after every table in this
            ' method, varying only in the justification and BlockKind arguments.
            AutoReportModule.ApplyKeepTogetherLayout(ReportObject, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            ' The difference table has seven columns, and its three Invoke header rows must stay
            ' in step with the two AppendValues rows below.
            FillPageTitle(8)
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1399416), 0, ReportObject)
            AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, DefaultPrefix & StringTable.ReadString(29421), 0, DefaultPrefix & StringTable.ReadString(29421), 0, ReportObject)
            AutoReportModule.Invoke(StringTable.ReadString(423052), 0, "", 0, StringTable.ReadString(207229), 0, StringTable.ReadString(130270), 0, "", 0, StringTable.ReadString(1209351), 0, StringTable.ReadString(1209364), 0, ReportObject)
            AutoReportModule.Invoke(StringTable.ReadString(826312), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(994286), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(834020), 0, ReportObject)

            ReDim OutputRow(8)
            OutputRow(1) = StringTable.ReadString(837536)
            ' Degrees of freedom use a format string read from the table rather than NumberFormat.
            ' The unequal-variance row reads a different one, so the two rows can display their
            ' degrees of freedom differently.
            OutputRow(2) = ListSamples.FormatNumberValue(TTestResult.Equal.df, StringTable.ReadString(5922))
            OutputRow(3) = ListSamples.FormatNumberValue(TTestResult.Equal.Diff, NumberFormat)
            OutputRow(4) = ListSamples.FormatNumberValue(TTestResult.Equal.StdDev, DecimalFormat)
            OutputRow(5) = ListSamples.FormatNumberValue(TTestResult.Equal.SE, DecimalFormat)
            OutputRow(6) = ListSamples.FormatNumberValue(TTestResult.Equal.TAlpha, ProbFormat)
            OutputRow(7) = ListSamples.FormatNumberValue(TTestResult.Equal.LCL, NumberFormat)
            OutputRow(8) = ListSamples.FormatNumberValue(TTestResult.Equal.UCL, NumberFormat)
            ' Seven cells reach the table: label, df, Diff, SE, TAlpha, LCL and UCL, in the same
            ' order as the header columns above.
            AutoReportModule.AppendValues(OutputRow(1), 0, OutputRow(2), 0, OutputRow(3), 0, OutputRow(5), 0, OutputRow(6), 0, OutputRow(7), 0, OutputRow(8), 0, ReportObject, "", 0)

            ReDim OutputRow(8)
            OutputRow(1) = StringTable.ReadString(837569)
            ' Mirrors the equal-variance row, reading TTestResult.Unequal and its own
            ' degrees-of-freedom format.
            OutputRow(2) = ListSamples.FormatNumberValue(TTestResult.Unequal.df, StringTable.ReadString(560258))
            OutputRow(3) = ListSamples.FormatNumberValue(TTestResult.Unequal.Diff, NumberFormat)
            OutputRow(4) = ListSamples.FormatNumberValue(TTestResult.Unequal.StdDev, DecimalFormat)
            OutputRow(5) = ListSamples.FormatNumberValue(TTestResult.Unequal.SE, DecimalFormat)
            OutputRow(6) = ListSamples.FormatNumberValue(TTestResult.Unequal.TAlpha, ProbFormat)
            OutputRow(7) = ListSamples.FormatNumberValue(TTestResult.Unequal.LCL, NumberFormat)
            OutputRow(8) = ListSamples.FormatNumberValue(TTestResult.Unequal.UCL, NumberFormat)
            AutoReportModule.AppendValues(OutputRow(1), 0, OutputRow(2), 0, OutputRow(3), 0, OutputRow(5), 0, OutputRow(6), 0, OutputRow(7), 0, OutputRow(8), 0, ReportObject, "", 0)
            AutoReportModule.ApplyKeepTogetherLayout(ReportObject, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            ' The median table has five columns: name, count, median, and the lower and upper
            ' limits of the median.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1397655), 0, ReportObject)
            AutoReportModule.Invoke("", 0, "", 0, "", 0, DefaultPrefix & StringTable.ReadString(29421), 0, DefaultPrefix & StringTable.ReadString(29421), 0, ReportObject)
            AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1209351), 0, StringTable.ReadString(1209364), 0, ReportObject)
            AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(11769), 0, StringTable.ReadString(11769), 0, StringTable.ReadString(11769), 0, ReportObject)

            ReDim OutputRow(3)
            OutputRow(1) = ListSamples.FormatNumberValue(SampleOne.Median, NumberFormat)
            OutputRow(2) = ListSamples.FormatNumberValue(SampleOne.LCLMedian, NumberFormat)
            OutputRow(3) = ListSamples.FormatNumberValue(SampleOne.UCLMedian, NumberFormat)
            ' Uses the same label pairing as the mean table, with SampleOne under GroupTwoName and
            ' SampleTwo under GroupThreeName.
            AutoReportModule.AppendValues(GroupTwoName, 0, SampleOne.N, FieldWidth, OutputRow(1), 0, OutputRow(2), 0, OutputRow(3), 0, ReportObject, "", 0)

            ReDim OutputRow(3)
            OutputRow(1) = ListSamples.FormatNumberValue(SampleTwo.Median, NumberFormat)
            OutputRow(2) = ListSamples.FormatNumberValue(SampleTwo.LCLMedian, NumberFormat)
            OutputRow(3) = ListSamples.FormatNumberValue(SampleTwo.UCLMedian, NumberFormat)
            AutoReportModule.AppendValues(GroupThreeName, 0, SampleTwo.N, FieldWidth, OutputRow(1), 0, OutputRow(2), 0, OutputRow(3), 0, ReportObject, "", 0)
            AutoReportModule.ApplyKeepTogetherLayout(ReportObject, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End If

        If ShowTTest <> 0 Then
            FillPageTitle(10)
            ' ReportCode and ReportSection must be set before WriteReportBody, which runs right
            ' after them. The unequal-variance section below sets a different pair.
            ReportCode = 63
            ReportSection = 73
            WriteReportBody()
            ' The first call uses the lower-tail probability and the second uses the upper-tail
            ' one. Each call is passed its own trio of fields
            ' (_titleCell/_contextMenu/_topPadding, then _legendItem/_statusItem/_gridLines), and
            ' the row below formats those trios.
            MultiGroupAnalysis.ClassifyBound(TTestResult.Equal.TValue, TTestResult.Equal.TprobLower, _titleCell, _contextMenu, Alpha, _topPadding)
            MultiGroupAnalysis.ClassifyBound(TTestResult.Equal.TValue, TTestResult.Equal.TprobUpper, _legendItem, _statusItem, Alpha, _gridLines)

            ' Both tails are formatted into separate slots: 5, 8 and 11 from the lower-tail trio,
            ' and 6, 9 and 12 from the upper-tail trio. TailType then decides which set reaches
            ' the table.
            ReDim OutputRow(12)
            OutputRow(1) = ListSamples.FormatNumberValue(TTestResult.Equal.Diff, NumberFormat)
            OutputRow(2) = ListSamples.FormatNumberValue(TTestResult.Equal.SE, DecimalFormat)
            OutputRow(3) = ListSamples.FormatNumberValue(TTestResult.Equal.df, StringTable.ReadString(5922))
            OutputRow(5) = ListSamples.FormatNumberValue(_titleCell, ProbFormat)
            OutputRow(6) = ListSamples.FormatNumberValue(_legendItem, ProbFormat)
            OutputRow(8) = ListSamples.FormatNumberValue(_contextMenu, ZeroFormat)
            OutputRow(9) = ListSamples.FormatNumberValue(_statusItem, ZeroFormat)
            ' Choose is 1-based. A _topPadding of 1 gives an empty cell, 2 gives the first
            ' decision string and 3 the second; any other index makes Choose return Nothing.
            OutputRow(11) = Choose(_topPadding, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
            OutputRow(12) = Choose(_gridLines, "", StringTable.ReadString(202321), StringTable.ReadString(202328))

            ' TailType 1 shows the lower-tail cells and 2 the upper-tail ones. For any other value
            ' no row is appended, yet the justification and layout calls below still run.
            ' TestLabel here still holds whatever value it had before this method, because the
            ' Mann-Whitney block assigns it later.
            Select Case TailType
                Case 1
                    AutoReportModule.AppendValues(TestLabel, 0, OutputRow(1), 0, OutputRow(2), 0, OutputRow(5), 0, OutputRow(3), 0, OutputRow(8), 0, OutputRow(11), 0, ReportObject, "", 0)
                Case 2
                    AutoReportModule.AppendValues(TestLabel, 0, OutputRow(1), 0, OutputRow(2), 0, OutputRow(6), 0, OutputRow(3), 0, OutputRow(9), 0, OutputRow(12), 0, ReportObject, "", 0)
            End Select
            ' Columns 4, 5 and 6 are centered, while the block itself is closed with Left
            ' justification.
            AutoReportModule.SetColumnJustifications(New Integer() {4, 5, 6}, MatrixPrintHelpers.Defaults.Center, ReportObject)
            AutoReportModule.ApplyKeepTogetherLayout(ReportObject, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End If

        If ShowUnequal <> 0 Then
            FillPageTitle(10)
            ReportCode = 64
            ReportSection = 23
            WriteReportBody()
            ' Same layout as the equal-variance section, driven by TTestResult.Unequal with its
            ' own ReportCode and ReportSection pair.
            MultiGroupAnalysis.ClassifyBound(TTestResult.Unequal.TValue, TTestResult.Unequal.TprobLower, _titleCell, _contextMenu, Alpha, _topPadding)
            MultiGroupAnalysis.ClassifyBound(TTestResult.Unequal.TValue, TTestResult.Unequal.TprobUpper, _legendItem, _statusItem, Alpha, _gridLines)

            ' Slot usage matches the equal-variance section: 5, 8 and 11 for the lower tail, and
            ' 6, 9 and 12 for the upper tail.
            ReDim OutputRow(12)
            OutputRow(1) = ListSamples.FormatNumberValue(TTestResult.Unequal.Diff, NumberFormat)
            OutputRow(2) = ListSamples.FormatNumberValue(TTestResult.Unequal.SE, DecimalFormat)
            OutputRow(3) = ListSamples.FormatNumberValue(TTestResult.Unequal.df, StringTable.ReadString(560258))
            OutputRow(5) = ListSamples.FormatNumberValue(_titleCell, ProbFormat)
            OutputRow(6) = ListSamples.FormatNumberValue(_legendItem, ProbFormat)
            OutputRow(8) = ListSamples.FormatNumberValue(_contextMenu, ZeroFormat)
            OutputRow(9) = ListSamples.FormatNumberValue(_statusItem, ZeroFormat)
            OutputRow(11) = Choose(_topPadding, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
            OutputRow(12) = Choose(_gridLines, "", StringTable.ReadString(202321), StringTable.ReadString(202328))

            Select Case TailType
                Case 1
                    AutoReportModule.AppendValues(TestLabel, 0, OutputRow(1), 0, OutputRow(2), 0, OutputRow(5), 0, OutputRow(3), 0, OutputRow(8), 0, OutputRow(11), 0, ReportObject, "", 0)
                Case 2
                    AutoReportModule.AppendValues(TestLabel, 0, OutputRow(1), 0, OutputRow(2), 0, OutputRow(6), 0, OutputRow(3), 0, OutputRow(9), 0, OutputRow(12), 0, ReportObject, "", 0)
            End Select
            AutoReportModule.SetColumnJustifications(New Integer() {4, 5, 6}, MatrixPrintHelpers.Defaults.Center, ReportObject)
            AutoReportModule.ApplyKeepTogetherLayout(ReportObject, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End If

        If ShowMannWhitney <> 0 Then
            ' The reserved count grows with the optional detail rows. With ShowTies = 1,
            ' ShowNormOne = 1 and ShowNormTwo = 0, the argument is 17 + 2 + 1 + 0 = 20.
            FillPageTitle(17 + 2 * ShowTies + ShowNormOne + ShowNormTwo)
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(998975), 0, ReportObject)
            ' TailType selects the hypothesis wording and the TestLabel prefix, both built from
            ' TTestResult.Equal.HypoValue. Math.Abs drops the sign, so a HypoValue of -2 prints as
            ' 2. With any other TailType neither line is written and TestLabel keeps its earlier
            ' value.
            Select Case TailType
                Case 1
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1395108), 0, ReportObject, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(993241), 0, StringTable.ReadString(37525) & GroupTwoName & StringTable.ReadString(1400836) & GroupThreeName & StringTable.ReadString(1400896) & Format(Math.Abs(TTestResult.Equal.HypoValue), ""), 0, ReportObject, 3)
                    ' TestLabel is overwritten here, so the detail rows below carry this label
                    ' rather than the one used in the t-test rows above.
                    TestLabel = StringTable.ReadString(1401287) & Format(Math.Abs(TTestResult.Equal.HypoValue), "")
                Case 2
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1395031), 0, ReportObject, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(993241), 0, StringTable.ReadString(37525) & GroupTwoName & StringTable.ReadString(1400885) & GroupThreeName & StringTable.ReadString(1400847) & Format(Math.Abs(TTestResult.Equal.HypoValue), ""), 0, ReportObject, 3)
                    TestLabel = StringTable.ReadString(1401316) & Format(Math.Abs(TTestResult.Equal.HypoValue), "")
            End Select
            AutoReportModule.SetTableSubTitle(StringTable.ReadString(919163), ReportObject)
            AutoReportModule.Invoke("", 0, StringTable.ReadString(999186), 0, StringTable.ReadString(825901), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(671639), 0, ReportObject)
            AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(823979), 0, StringTable.ReadString(999214), 0, StringTable.ReadString(822434), 0, StringTable.ReadString(822434), 0, ReportObject)
            ' The two group rows use index 1 and 2 of each per-group array, while wnsigma is a
            ' single value repeated in both rows.
            AutoReportModule.AppendValues(MannWhitneyResult.VarName(1), 0, MannWhitneyResult.U(1), FieldWidth, MannWhitneyResult.SumRanks(1), FieldWidth, MannWhitneyResult.Wnmean(1), FieldWidth, MannWhitneyResult.wnsigma, FieldWidth, ReportObject, "", 0)
            AutoReportModule.AppendValues(MannWhitneyResult.VarName(2), 0, MannWhitneyResult.U(2), FieldWidth, MannWhitneyResult.SumRanks(2), FieldWidth, MannWhitneyResult.Wnmean(2), FieldWidth, MannWhitneyResult.wnsigma, FieldWidth, ReportObject, "", 0)
            ' The footer reports the tie-set count and the multiplicity from the same result.
            AutoReportModule.AddFooterText(StringTable.ReadString(999233) & Format(MannWhitneyResult.NumTieSets, "") & StringTable.ReadString(999284) & Format(MannWhitneyResult.Multiplicity, ""), 0, ReportObject, 0)

            ' The detail table is added only when at least one optional row is requested.
            ' Otherwise the summary table is closed on its own in the Else branch with Default2,
            ' since no table follows it.
            If ShowTies + ShowNormOne + ShowNormTwo <> 0 Then
                ' The adjustment is 7 plus the flag sum; for example, 7 + 2 = 9 when two optional
                ' rows are on.
                ReportObject.AutoReport.LinesOnReportAdjustment = 7 + (ShowTies + ShowNormOne + ShowNormTwo)
                ' KeepWithNext here pairs with KeepWithPrevious on the detail table's closing
                ' call, binding the two Mann-Whitney tables together.
                AutoReportModule.ApplyKeepTogetherLayout(ReportObject, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.KeepWithNext, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(998975), 0, ReportObject)
                AutoReportModule.SetTableSubTitle(StringTable.ReadString(826099), ReportObject)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(50523), 0, StringTable.ReadString(993712), 0, ReportObject)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(823507), 0, "", 0, StringTable.ReadString(999337), 0, StringTable.ReadString(993288), 0, ReportObject)
                ' The last header cell is EqualVarianceTitle, built at the top of the method with
                ' Alpha.
                AutoReportModule.Invoke(StringTable.ReadString(894828), 0, StringTable.ReadString(999348), 0, StringTable.ReadString(823047), 0, StringTable.ReadString(825938), 0, EqualVarianceTitle, 0, ReportObject)

                If ShowTies <> 0 Then
                    ReDim OutputRow(5)
                    OutputRow(1) = TestLabel
                    OutputRow(2) = StringTable.ReadString(999509)
                    OutputRow(3) = ""
                    ' The exact probability is reported only when there are no tie sets. With
                    ' ties, the probability cell is blank and the decision cell (index 5) is left
                    ' unset after the ReDim. It is also left unset when TailType is neither 1 nor
                    ' 2.
                    If MannWhitneyResult.NumTieSets = 0 Then
                        Select Case TailType
                            Case 1
                                OutputRow(4) = ListSamples.FormatNumberValue(MannWhitneyResult.ExactProb.Lower, ZeroFormat)
                                ' The test uses <=, so a probability exactly equal to Alpha (0.05
                                ' against an Alpha of 0.05) takes the first decision string.
                                If MannWhitneyResult.ExactProb.Lower <= Alpha Then
                                    OutputRow(5) = StringTable.ReadString(202321)
                                Else
                                    OutputRow(5) = StringTable.ReadString(202328)
                                End If
                            Case 2
                                OutputRow(4) = ListSamples.FormatNumberValue(MannWhitneyResult.ExactProb.Upper, ZeroFormat)
                                If MannWhitneyResult.ExactProb.Upper <= Alpha Then
                                    OutputRow(5) = StringTable.ReadString(202321)
                                Else
                                    OutputRow(5) = StringTable.ReadString(202328)
                                End If
                        End Select
                    Else
                        OutputRow(4) = ""
                    End If
                    ' Index 2 is written first, then TestLabel, the statistic, the probability and
                    ' the decision. The ShowNormOne and ShowNormTwo rows use the same order.
                    AutoReportModule.AppendValues(OutputRow(2), 0, OutputRow(1), 0, OutputRow(3), 0, OutputRow(4), 0, OutputRow(5), 0, ReportObject, "", 0)
                End If

                If ShowNormOne <> 0 Then
                    ReDim OutputRow(5)
                    OutputRow(1) = TestLabel
                    OutputRow(2) = StringTable.ReadString(761121)
                    Select Case TailType
                        Case 1
                            ' Both tails show the same MannWhitneyResult.Z value; only the
                            ' probability and the decision switch with TailType.
                            OutputRow(3) = ListSamples.FormatNumberValue(MannWhitneyResult.Z, ProbFormat)
                            OutputRow(4) = ListSamples.FormatNumberValue(MannWhitneyResult.ZProb.Lower, ZeroFormat)
                            If MannWhitneyResult.ZProb.Lower <= Alpha Then
                                OutputRow(5) = StringTable.ReadString(202321)
                            Else
                                OutputRow(5) = StringTable.ReadString(202328)
                            End If
                        Case 2
                            OutputRow(3) = ListSamples.FormatNumberValue(MannWhitneyResult.Z, ProbFormat)
                            OutputRow(4) = ListSamples.FormatNumberValue(MannWhitneyResult.ZProb.Upper, ZeroFormat)
                            If MannWhitneyResult.ZProb.Upper <= Alpha Then
                                OutputRow(5) = StringTable.ReadString(202321)
                            Else
                                OutputRow(5) = StringTable.ReadString(202328)
                            End If
                    End Select
                    AutoReportModule.AppendValues(OutputRow(2), 0, OutputRow(1), 0, OutputRow(3), 0, OutputRow(4), 0, OutputRow(5), 0, ReportObject, "", 0)
                End If

                If ShowNormTwo <> 0 Then
                    ReDim OutputRow(5)
                    OutputRow(1) = TestLabel
                    OutputRow(2) = StringTable.ReadString(999522)
                    Select Case TailType
                        Case 1
                            ' Unlike the ShowNormOne row, zcc has its own lower and upper
                            ' variants, so the statistic, its probability and the decision all
                            ' switch with TailType.
                            OutputRow(3) = ListSamples.FormatNumberValue(MannWhitneyResult.zcc.Lower, ProbFormat)
                            OutputRow(4) = ListSamples.FormatNumberValue(MannWhitneyResult.zProbcc.Lower, ZeroFormat)
                            If MannWhitneyResult.zProbcc.Lower <= Alpha Then
                                OutputRow(5) = StringTable.ReadString(202321)
                            Else
                                OutputRow(5) = StringTable.ReadString(202328)
                            End If
                        Case 2
                            OutputRow(3) = ListSamples.FormatNumberValue(MannWhitneyResult.zcc.Upper, ProbFormat)
                            OutputRow(4) = ListSamples.FormatNumberValue(MannWhitneyResult.zProbcc.Upper, ZeroFormat)
                            If MannWhitneyResult.zProbcc.Upper <= Alpha Then
                                OutputRow(5) = StringTable.ReadString(202321)
                            Else
                                OutputRow(5) = StringTable.ReadString(202328)
                            End If
                    End Select
                    AutoReportModule.AppendValues(OutputRow(2), 0, OutputRow(1), 0, OutputRow(3), 0, OutputRow(4), 0, OutputRow(5), 0, ReportObject, "", 0)
                End If

                ' The first footer is added to every detail table; the second appears only when
                ' the ShowTies row is present.
                AutoReportModule.AddFooterText(StringTable.ReadString(1400934), 0, ReportObject, 0)
                If ShowTies <> 0 Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1000025), 0, ReportObject, 0)
                End If
                ' Columns 2 and 5 are left-justified, while the block closes with Center
                ' justification.
                AutoReportModule.SetColumnJustifications(New Integer() {2, 5}, MatrixPrintHelpers.Defaults.Left, ReportObject)
                AutoReportModule.ApplyKeepTogetherLayout(ReportObject, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.KeepWithPrevious, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            Else
                AutoReportModule.ApplyKeepTogetherLayout(ReportObject, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            End If
        End If

        If ShowCiDifference <> 0 Then
            ' NotesLine reuses the prefix and suffix strings of EqualVarianceTitle but embeds
            ' ProbeValue, formatted with its own table format string, instead of Alpha. It serves
            ' as the last header cell of all three tables in this section.
            NotesLine = StringTable.ReadString(918874) & ListSamples.FormatNumberValue(ProbeValue, StringTable.ReadString(293613)) & StringTable.ReadString(244240)

            FillPageTitle(10)
            ' Three tables follow: one for the first sample (titled with GroupTwoName), one for
            ' the second sample (titled with GroupThreeName), and one comparing two variance
            ' ratios.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1398791) & GroupTwoName, 0, ReportObject)
            AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1002424), 0, ReportObject)
            AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(772886), 0, ReportObject)
            AutoReportModule.Invoke(StringTable.ReadString(623702), 0, StringTable.ReadString(830729), 0, StringTable.ReadString(870809), 0, NotesLine, 0, ReportObject)

            ' This overload receives ProbeValue and the two format strings. The row below reads
            ' _headerCell, _toolbarItem and ScratchInt1 right after the call, before the next call
            ' passes the same fields again.
            MultiGroupAnalysis.ClassifyBound(ValueOne, ProbOne, _headerCell, _toolbarItem, ProbeValue, ScratchInt1, ProbFormat, ZeroFormat)
            ' ScratchInt1 indexes Choose the same way: 1 gives a blank cell, 2 the first decision
            ' string and 3 the second.
            AutoReportModule.AppendValues(StringTable.ReadString(918330), 0, _headerCell, FieldWidth, _toolbarItem, FieldWidth, Choose(ScratchInt1, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, ReportObject, "", 0)

            ' The same call-then-row pattern repeats for the skewness, kurtosis and omnibus pairs
            ' of NormTestOne, each row labelled with its own string.
            MultiGroupAnalysis.ClassifyBound(NormTestOne.SkewnessB1Z, NormTestOne.Sb1Prob, _headerCell, _toolbarItem, ProbeValue, ScratchInt1, ProbFormat, ZeroFormat)
            AutoReportModule.AppendValues(StringTable.ReadString(423334), 0, _headerCell, FieldWidth, _toolbarItem, FieldWidth, Choose(ScratchInt1, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, ReportObject, "", 0)

            MultiGroupAnalysis.ClassifyBound(NormTestOne.KurtosisB2Z, NormTestOne.B2prob, _headerCell, _toolbarItem, ProbeValue, ScratchInt1, ProbFormat, ZeroFormat)
            AutoReportModule.AppendValues(StringTable.ReadString(423351), 0, _headerCell, FieldWidth, _toolbarItem, FieldWidth, Choose(ScratchInt1, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, ReportObject, "", 0)

            MultiGroupAnalysis.ClassifyBound(NormTestOne.OmniK, NormTestOne.OmniProb, _headerCell, _toolbarItem, ProbeValue, ScratchInt1, ProbFormat, ZeroFormat)
            AutoReportModule.AppendValues(StringTable.ReadString(1002449), 0, _headerCell, FieldWidth, _toolbarItem, FieldWidth, Choose(ScratchInt1, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, ReportObject, "", 0)

            ' Only column 4 is left-justified; the block itself is centered.
            AutoReportModule.SetColumnJustificationAt(4, MatrixPrintHelpers.Defaults.Left, ReportObject)
            AutoReportModule.ApplyKeepTogetherLayout(ReportObject, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            FillPageTitle(10)
            ' Only the second sample's table sets FirstSectionTitle and runs WriteSectionList and
            ' ApplyTabsToParagraph with Rulers(2) before its header rows. The first sample's table
            ' does none of this.
            ReportObject.FirstSectionTitle = 1
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1398791) & GroupThreeName, 0, ReportObject)
            AutoReportModule.WriteSectionList(74, 67, RulerCount, Sections)
            AutoReportModule.ApplyTabsToParagraph(Rulers(2), ReportObject)
            AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1002424), 0, ReportObject)
            AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(772886), 0, ReportObject)
            AutoReportModule.Invoke(StringTable.ReadString(623702), 0, StringTable.ReadString(830729), 0, StringTable.ReadString(870809), 0, NotesLine, 0, ReportObject)

            ' Mirrors the first sample's four rows, using ValueTwo and ProbTwo and then the
            ' NormTestTwo pairs.
            MultiGroupAnalysis.ClassifyBound(ValueTwo, ProbTwo, _headerCell, _toolbarItem, ProbeValue, ScratchInt1, ProbFormat, ZeroFormat)
            AutoReportModule.AppendValues(StringTable.ReadString(918330), 0, _headerCell, FieldWidth, _toolbarItem, FieldWidth, Choose(ScratchInt1, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, ReportObject, "", 0)

            MultiGroupAnalysis.ClassifyBound(NormTestTwo.SkewnessB1Z, NormTestTwo.Sb1Prob, _headerCell, _toolbarItem, ProbeValue, ScratchInt1, ProbFormat, ZeroFormat)
            AutoReportModule.AppendValues(StringTable.ReadString(423334), 0, _headerCell, FieldWidth, _toolbarItem, FieldWidth, Choose(ScratchInt1, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, ReportObject, "", 0)

            MultiGroupAnalysis.ClassifyBound(NormTestTwo.KurtosisB2Z, NormTestTwo.B2prob, _headerCell, _toolbarItem, ProbeValue, ScratchInt1, ProbFormat, ZeroFormat)
            AutoReportModule.AppendValues(StringTable.ReadString(423351), 0, _headerCell, FieldWidth, _toolbarItem, FieldWidth, Choose(ScratchInt1, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, ReportObject, "", 0)

            MultiGroupAnalysis.ClassifyBound(NormTestTwo.OmniK, NormTestTwo.OmniProb, _headerCell, _toolbarItem, ProbeValue, ScratchInt1, ProbFormat, ZeroFormat)
            AutoReportModule.AppendValues(StringTable.ReadString(1002449), 0, _headerCell, FieldWidth, _toolbarItem, FieldWidth, Choose(ScratchInt1, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, ReportObject, "", 0)

            AutoReportModule.SetColumnJustificationAt(4, MatrixPrintHelpers.Defaults.Left, ReportObject)
            AutoReportModule.ApplyKeepTogetherLayout(ReportObject, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            FillPageTitle(8)
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1400005), 0, ReportObject)
            AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1002424), 0, ReportObject)
            AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(917938), 0, ReportObject)
            AutoReportModule.Invoke(StringTable.ReadString(1398945), 0, StringTable.ReadString(830729), 0, StringTable.ReadString(870809), 0, NotesLine, 0, ReportObject)

            ' The two rows compare TTestResult.FRatio and EqualVarianceResult.FRatio against the
            ' same ProbeValue and formats.
            MultiGroupAnalysis.ClassifyBound(TTestResult.FRatio, TTestResult.FProb, _headerCell, _toolbarItem, ProbeValue, ScratchInt1, ProbFormat, ZeroFormat)
            AutoReportModule.AppendValues(StringTable.ReadString(1398984), 0, _headerCell, FieldWidth, _toolbarItem, FieldWidth, Choose(ScratchInt1, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, ReportObject, "", 0)

            MultiGroupAnalysis.ClassifyBound(EqualVarianceResult.FRatio, EqualVarianceResult.FProb, _headerCell, _toolbarItem, ProbeValue, ScratchInt1, ProbFormat, ZeroFormat)
            AutoReportModule.AppendValues(StringTable.ReadString(1399013), 0, _headerCell, FieldWidth, _toolbarItem, FieldWidth, Choose(ScratchInt1, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, ReportObject, "", 0)

            AutoReportModule.SetColumnJustificationAt(4, MatrixPrintHelpers.Defaults.Left, ReportObject)
            AutoReportModule.ApplyKeepTogetherLayout(ReportObject, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End If

        ' Each of the three plot slots is emitted only when its NumPlots is above zero, in slot
        ' order 1 to 3, each with its own title string. FirstSectionTitle is set to 1 before every
        ' SyncState call, so each slot starts from that value whatever the previous call left.
        With which.Wmf(1)
            If .NumPlots > 0 Then
                ReportObject.FirstSectionTitle = 1
                AutoReportModule.SyncState(.NumPlots, StringTable.ReadString(750657), 2, 3, 9, .WmfName, RulerCount, Messages, Rulers, Sections, ReportObject)
            End If
        End With
        With which.Wmf(2)
            If .NumPlots > 0 Then
                ReportObject.FirstSectionTitle = 1
                AutoReportModule.SyncState(.NumPlots, StringTable.ReadString(598701), 2, 3, 9, .WmfName, RulerCount, Messages, Rulers, Sections, ReportObject)
            End If
        End With
        With which.Wmf(3)
            If .NumPlots > 0 Then
                ReportObject.FirstSectionTitle = 1
                AutoReportModule.SyncState(.NumPlots, StringTable.ReadString(832478), 2, 3, 9, .WmfName, RulerCount, Messages, Rulers, Sections, ReportObject)
            End If
        End With
    End Sub

End Class
End Namespace
