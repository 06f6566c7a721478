' Turns one numeric selector into report output through a single Select Case. Selectors 1 to 10,
' 61 to 69 and 70 to 79 each call ApplyProfile and then write one confidence-limit row. Those rows
' take their limits from fields of analysis, or for 10, 69 and 79 from boot.P2B. The other listed
' selectors call BuildReport, then WriteHypothesisReport, and in some cases WriteCountReport.
' Every branch that writes output calls ApplyProfile or BuildReport first, so header is prepared
' before any writer uses it. A selector with no Case clause writes nothing; the only change it
' makes is setting header.FirstSectionTitle.
Namespace Reporting
    Partial Module HypothesisReport

        ''' <summary>
        ''' All four parameters are ByRef. Inside this method analysisIndex is only read, while
        ''' header is changed here and then passed to every routine that is called. analysis and
        ''' boot are also passed to ApplyProfile or BuildReport, so any change those routines make
        ''' to them is visible to the writer that follows in the same branch, and to the caller.
        ''' </summary>
        Public Sub BuildReportRow(ByRef analysisIndex As Integer, ByRef analysis As LogLinearModels.AnalysisOptions, ByRef boot As PlotStructures.BootType, ByRef header As Reporting2.HeType)
            ' limits is filled only by the branches for selectors 10, 66, 69, 72 and 79, which
            ' assemble their own interval instead of passing one stored on analysis. rowIndex is a
            ' local that starts at 0 on every call, so each writer gets 0 no matter how often this
            ' method has run. FirstSectionTitle is set before the Select, so it is set even when
            ' analysisIndex matches no Case.
            Dim limits As EstimateTypes.ConLimType : Dim rowIndex As Integer = 0 : header.FirstSectionTitle = 1
            ' Each selector value appears in exactly one Case clause, so the order of the clauses
            ' does not affect which branch runs. Selectors with no clause, such as 17, 26, 33 and
            ' 43 to 54, skip every branch.
            Select Case analysisIndex
                ' Rows for selectors 1 to 9 all pass 0 as ApplyProfile's first argument and read
                ' their interval from a Difference-prefixed field of analysis. The title is looked
                ' up by numeric id. This id, 733164, is reused by the hypothesis branches for
                ' selectors 11, 23, 30, 80, 85 and 90.
                Case 7 : ApplyProfile(0, 1, analysis, boot, header) : Dim title As String = StringTable.ReadString(733164) : WriteResultRow(title, analysis.DifferenceCI7, analysis.ConfidenceLevel, analysis.NullValue, analysis.LimitsLabel, rowIndex, header)
                ' Same shape as selector 7, with a different title id and the DifferenceCI6
                ' interval. Title id 1305353 is shared with selectors 12, 24 and 31.
                Case 6 : ApplyProfile(0, 1, analysis, boot, header) : Dim title As String = StringTable.ReadString(1305353) : WriteResultRow(title, analysis.DifferenceCI6, analysis.ConfidenceLevel, analysis.NullValue, analysis.LimitsLabel, rowIndex, header)
                ' Selector 1 is the only confidence-limit branch that passes 0 as ApplyProfile's
                ' second argument; every other row branch passes 1.
                Case 1 : ApplyProfile(0, 0, analysis, boot, header) : Dim title As String = StringTable.ReadString(617101) : WriteResultRow(title, analysis.DifferenceCI1, analysis.ConfidenceLevel, analysis.NullValue, analysis.LimitsLabel, rowIndex, header)
                ' Selectors 2 to 5 differ only in the title id and the DifferenceCI field they
                ' pass. Confidence level, null value and limits label always come from the same
                ' analysis fields.
                Case 2 : ApplyProfile(0, 1, analysis, boot, header) : Dim title As String = StringTable.ReadString(1306993) : WriteResultRow(title, analysis.DifferenceCI2, analysis.ConfidenceLevel, analysis.NullValue, analysis.LimitsLabel, rowIndex, header)
                ' Title id 1307028 is reused by selector 61 and by the first case of many
                ' hypothesis blocks further down.
                Case 3 : ApplyProfile(0, 1, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307028) : WriteResultRow(title, analysis.DifferenceCI3, analysis.ConfidenceLevel, analysis.NullValue, analysis.LimitsLabel, rowIndex, header)
                ' Title id 1307063 matches the one used by selector 62 and by the second case of
                ' the later hypothesis blocks.
                Case 4 : ApplyProfile(0, 1, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307063) : WriteResultRow(title, analysis.DifferenceCI4, analysis.ConfidenceLevel, analysis.NullValue, analysis.LimitsLabel, rowIndex, header)
                ' Title id 733421 is shared with selector 63 and with the third case of each
                ' six-case hypothesis block.
                Case 5 : ApplyProfile(0, 1, analysis, boot, header) : Dim title As String = StringTable.ReadString(733421) : WriteResultRow(title, analysis.DifferenceCI5, analysis.ConfidenceLevel, analysis.NullValue, analysis.LimitsLabel, rowIndex, header)
                ' Unlike selectors 1 to 7, the interval comes from the CI member of
                ' DifferenceTest8. WriteMaxNReport runs after the row, so its output follows the
                ' row. Selector 67 repeats this pairing of title id and follow-up writer.
                Case 8 : ApplyProfile(0, 1, analysis, boot, header) : Dim title As String = StringTable.ReadString(733450) : WriteResultRow(title, analysis.DifferenceTest8.CI, analysis.ConfidenceLevel, analysis.NullValue, analysis.LimitsLabel, rowIndex, header) : WriteMaxNReport(analysis, header)
                ' Same pattern as selector 8, but the follow-up writer is
                ' WriteSecondaryMaxNReport. Selector 68 mirrors it.
                Case 9 : ApplyProfile(0, 1, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307098) : WriteResultRow(title, analysis.DifferenceTest9.CI, analysis.ConfidenceLevel, analysis.NullValue, analysis.LimitsLabel, rowIndex, header) : WriteSecondaryMaxNReport(analysis, header)
                ' Selector 10 builds its interval from boot.P2B.D instead of a stored field on
                ' analysis.
                Case 10
                    ' When boot.Active is 0, this branch calls nothing and writes nothing.
                    ' Selectors 69 and 79 differ: they call ApplyProfile before checking
                    ' boot.Active.
                    If boot.Active <> 0 Then
                        ' Copies D's value and bounds without any transform, and is the only
                        ' branch here that also sets limits.SE. Element 1 of the LCL and UCL
                        ' arrays is used as the bound.
                        limits.Value = boot.P2B.D.Value : limits.SE = boot.P2B.D.S : limits.Lower = boot.P2B.D.LCL(1) : limits.Upper = boot.P2B.D.UCL(1)
                        ' Title id 1307131 is shared by selectors 10, 69 and 79, the three
                        ' branches that draw on boot.P2B.
                        ApplyProfile(0, 1, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307131) : WriteResultRow(title, limits, analysis.ConfidenceLevel, analysis.NullValue, analysis.LimitsLabel, rowIndex, header)
                    End If
                ' Selectors 61 to 69 pass 1 as ApplyProfile's first argument and read
                ' Ratio-prefixed sources. They write through WriteResultRowDetailed, which also
                ' receives analysis.ScaleLabel; the difference rows above do not pass that label.
                Case 61 : ApplyProfile(1, 1, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307028) : WriteResultRowDetailed(title, analysis.RatioCI61, analysis.ConfidenceLevel, analysis.NullValue, analysis.LimitsLabel, analysis.ScaleLabel, rowIndex, header)
                ' Reuses the title id of selector 4 but passes the RatioCI62 interval and the
                ' scale label.
                Case 62 : ApplyProfile(1, 1, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307063) : WriteResultRowDetailed(title, analysis.RatioCI62, analysis.ConfidenceLevel, analysis.NullValue, analysis.LimitsLabel, analysis.ScaleLabel, rowIndex, header)
                ' Reuses the title id of selector 5, paired with the RatioCI63 interval.
                Case 63 : ApplyProfile(1, 1, analysis, boot, header) : Dim title As String = StringTable.ReadString(733421) : WriteResultRowDetailed(title, analysis.RatioCI63, analysis.ConfidenceLevel, analysis.NullValue, analysis.LimitsLabel, analysis.ScaleLabel, rowIndex, header)
                ' Title id 735051 appears only in this branch.
                Case 64 : ApplyProfile(1, 1, analysis, boot, header) : Dim title As String = StringTable.ReadString(735051) : WriteResultRowDetailed(title, analysis.RatioCI64, analysis.ConfidenceLevel, analysis.NullValue, analysis.LimitsLabel, analysis.ScaleLabel, rowIndex, header)
                ' Title id 1307152 also appears only here, with the RatioCI65 interval.
                Case 65 : ApplyProfile(1, 1, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307152) : WriteResultRowDetailed(title, analysis.RatioCI65, analysis.ConfidenceLevel, analysis.NullValue, analysis.LimitsLabel, analysis.ScaleLabel, rowIndex, header)
                ' Selector 66 assembles its interval from analysis.Estimates, and chooses the
                ' bounds from the cell counts.
                Case 66
                    ' ApplyProfile runs before the count check, so it runs on both paths of the
                    ' If.
                    ApplyProfile(1, 1, analysis, boot, header)
                    ' And evaluates both comparisons, and the special bounds are used only when
                    ' both counts are 0. For example, CountA = 0 with CountB = 3 takes the Else
                    ' branch and uses RatioLower and RatioUpper.
                    If analysis.CellCounts.CountA = 0 And analysis.CellCounts.CountB = 0 Then
                        ' Value still comes from RatioValue here; only the two bounds are replaced
                        ' with -1.7E+308, which the detailed writer then receives as the limits.
                        limits.Value = analysis.Estimates.RatioValue : limits.Lower = -1.7E+308 : limits.Upper = -1.7E+308
                    Else
                        ' When either count is nonzero, all three parts of the interval come
                        ' straight from the stored ratio estimates, without any transform.
                        limits.Value = analysis.Estimates.RatioValue : limits.Lower = analysis.Estimates.RatioLower : limits.Upper = analysis.Estimates.RatioUpper
                    End If
                    ' Title id 735127 is used only by selector 66. Both paths of the If reach this
                    ' write.
                    Dim title As String = StringTable.ReadString(735127) : WriteResultRowDetailed(title, limits, analysis.ConfidenceLevel, analysis.NullValue, analysis.LimitsLabel, analysis.ScaleLabel, rowIndex, header)
                ' Ratio counterpart of selector 8: the interval is RatioTest67.CI, and
                ' WriteMaxNReport follows the row.
                Case 67 : ApplyProfile(1, 1, analysis, boot, header) : Dim title As String = StringTable.ReadString(733450) : WriteResultRowDetailed(title, analysis.RatioTest67.CI, analysis.ConfidenceLevel, analysis.NullValue, analysis.LimitsLabel, analysis.ScaleLabel, rowIndex, header) : WriteMaxNReport(analysis, header)
                ' Ratio counterpart of selector 9: the interval is RatioTest68.CI, and
                ' WriteSecondaryMaxNReport follows the row.
                Case 68 : ApplyProfile(1, 1, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307098) : WriteResultRowDetailed(title, analysis.RatioTest68.CI, analysis.ConfidenceLevel, analysis.NullValue, analysis.LimitsLabel, analysis.ScaleLabel, rowIndex, header) : WriteSecondaryMaxNReport(analysis, header)
                ' Selector 69 exponentiates the r estimate and bounds from boot.P2B, and keeps
                ' them only if the exponentiated value lies inside the exponentiated bounds.
                Case 69
                    ' ApplyProfile runs before boot.Active is checked. When boot.Active is 0,
                    ' header is still prepared, but no row is written.
                    ApplyProfile(1, 1, analysis, boot, header)
                    ' When boot.Active is 0, the rest of this branch is skipped, including the
                    ' title lookup.
                    If boot.Active <> 0 Then
                        ' Exp is increasing, so this test matches LCL(1) <= Value <= UCL(1) on the
                        ' raw values, until an argument above about 709.78 overflows to +Infinity
                        ' and two different inputs compare equal. Example: Value 0.2, LCL(1) -0.1
                        ' and UCL(1) 0.5 give 1.2214, 0.9048 and 1.6487, so the interval is kept.
                        If System.Math.Exp(boot.P2B.r.Value) >= System.Math.Exp(boot.P2B.r.LCL(1)) And System.Math.Exp(boot.P2B.r.Value) <= System.Math.Exp(boot.P2B.r.UCL(1)) Then
                            ' The kept row shows the exponentiated value and bounds; with the
                            ' example above it is 1.2214 between 0.9048 and 1.6487. No SE is set,
                            ' unlike selector 10.
                            limits.Value = System.Math.Exp(boot.P2B.r.Value) : limits.Lower = System.Math.Exp(boot.P2B.r.LCL(1)) : limits.Upper = System.Math.Exp(boot.P2B.r.UCL(1))
                        Else
                            ' If the value falls outside its bounds, for example Value 0.6 with
                            ' UCL(1) 0.5, all three fields get -1.7E+308. This differs from
                            ' selector 66, which keeps its point value.
                            limits.Value = -1.7E+308 : limits.Lower = -1.7E+308 : limits.Upper = -1.7E+308
                        End If
                        ' The write runs on both paths of the inner If. It uses the same title id
                        ' as selectors 10 and 79.
                        Dim title As String = StringTable.ReadString(1307131) : WriteResultRowDetailed(title, limits, analysis.ConfidenceLevel, analysis.NullValue, analysis.LimitsLabel, analysis.ScaleLabel, rowIndex, header)
                    End If
                ' Selectors 70 to 79 pass 2 as ApplyProfile's first argument. Selectors 70 and 71
                ' read their intervals directly from analysis; 73 to 78 read them from
                ' analysis.Estimates.
                Case 70 : ApplyProfile(2, 1, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307028) : WriteResultRowDetailed(title, analysis.OddsRatioCI70, analysis.ConfidenceLevel, analysis.NullValue, analysis.LimitsLabel, analysis.ScaleLabel, rowIndex, header)
                ' Same shape as selector 70, with the title id of selector 62 and the
                ' OddsRatioCI71 interval.
                Case 71 : ApplyProfile(2, 1, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307063) : WriteResultRowDetailed(title, analysis.OddsRatioCI71, analysis.ConfidenceLevel, analysis.NullValue, analysis.LimitsLabel, analysis.ScaleLabel, rowIndex, header)
                ' Selector 72 builds its interval from three separate Estimates fields. It has no
                ' zero-count check like selector 66's, so the stored values are always passed
                ' through.
                Case 72 : ApplyProfile(2, 1, analysis, boot, header) : limits.Value = analysis.Estimates.OddsRatioValue : limits.Lower = analysis.Estimates.OddsRatioLower : limits.Upper = analysis.Estimates.OddsRatioUpper : Dim title As String = StringTable.ReadString(735911) : WriteResultRowDetailed(title, limits, analysis.ConfidenceLevel, analysis.NullValue, analysis.LimitsLabel, analysis.ScaleLabel, rowIndex, header)
                ' Selectors 73 to 78 differ only in title id and which OddsRatioCI field of
                ' analysis.Estimates they pass.
                Case 73 : ApplyProfile(2, 1, analysis, boot, header) : Dim title As String = StringTable.ReadString(735946) : WriteResultRowDetailed(title, analysis.Estimates.OddsRatioCI73, analysis.ConfidenceLevel, analysis.NullValue, analysis.LimitsLabel, analysis.ScaleLabel, rowIndex, header)
                Case 74 : ApplyProfile(2, 1, analysis, boot, header) : Dim title As String = StringTable.ReadString(735969) : WriteResultRowDetailed(title, analysis.Estimates.OddsRatioCI74, analysis.ConfidenceLevel, analysis.NullValue, analysis.LimitsLabel, analysis.ScaleLabel, rowIndex, header)
                ' Title id 733784 is also used by the hypothesis branches for selectors 15, 25,
                ' 32, 83, 88 and 93.
                Case 75 : ApplyProfile(2, 1, analysis, boot, header) : Dim title As String = StringTable.ReadString(733784) : WriteResultRowDetailed(title, analysis.Estimates.OddsRatioCI75, analysis.ConfidenceLevel, analysis.NullValue, analysis.LimitsLabel, analysis.ScaleLabel, rowIndex, header)
                Case 76 : ApplyProfile(2, 1, analysis, boot, header) : Dim title As String = StringTable.ReadString(617013) : WriteResultRowDetailed(title, analysis.Estimates.OddsRatioCI76, analysis.ConfidenceLevel, analysis.NullValue, analysis.LimitsLabel, analysis.ScaleLabel, rowIndex, header)
                Case 77 : ApplyProfile(2, 1, analysis, boot, header) : Dim title As String = StringTable.ReadString(736017) : WriteResultRowDetailed(title, analysis.Estimates.OddsRatioCI77, analysis.ConfidenceLevel, analysis.NullValue, analysis.LimitsLabel, analysis.ScaleLabel, rowIndex, header)
                ' Title id 736042 is shared with the hypothesis branches for selectors 28 and 35.
                Case 78 : ApplyProfile(2, 1, analysis, boot, header) : Dim title As String = StringTable.ReadString(736042) : WriteResultRowDetailed(title, analysis.Estimates.OddsRatioCI78, analysis.ConfidenceLevel, analysis.NullValue, analysis.LimitsLabel, analysis.ScaleLabel, rowIndex, header)
                ' Selector 79 builds its interval by exponentiating the O estimate and bounds from
                ' boot.P2B.
                Case 79
                    ' As in selector 69, ApplyProfile runs even when boot.Active is 0 and no row
                    ' follows.
                    ApplyProfile(2, 1, analysis, boot, header)
                    If boot.Active <> 0 Then
                        ' Unlike selector 69, this branch has no check that the value lies within
                        ' its bounds, so the exponentiated numbers are always written. For
                        ' example, O.Value 0 becomes 1.
                        limits.Value = System.Math.Exp(boot.P2B.O.Value) : limits.Lower = System.Math.Exp(boot.P2B.O.LCL(1)) : limits.Upper = System.Math.Exp(boot.P2B.O.UCL(1))
                        ' Same title id as selectors 10 and 69; written only when boot.Active is
                        ' nonzero.
                        Dim title As String = StringTable.ReadString(1307131) : WriteResultRowDetailed(title, limits, analysis.ConfidenceLevel, analysis.NullValue, analysis.LimitsLabel, analysis.ScaleLabel, rowIndex, header)
                    End If
                ' From here on, every branch calls BuildReport and then WriteHypothesisReport. In
                ' each of these branches, BuildReport's first argument (0, 1 or 2) equals the last
                ' argument passed to WriteHypothesisReport, and BuildReport's second argument is
                ' the same across each group of adjacent cases.
                Case 11 : BuildReport(0, 2, analysis, boot, header) : Dim title As String = StringTable.ReadString(733164) : WriteHypothesisReport(title, 1, 0, analysis, header)
                ' Selectors 11 to 22 all pass 2 as BuildReport's second argument. Only the title
                ' id and WriteHypothesisReport's second argument change within this group.
                Case 12 : BuildReport(0, 2, analysis, boot, header) : Dim title As String = StringTable.ReadString(1305353) : WriteHypothesisReport(title, 8, 0, analysis, header)
                Case 13 : BuildReport(0, 2, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307197) : WriteHypothesisReport(title, 4, 0, analysis, header)
                Case 14 : BuildReport(0, 2, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307228) : WriteHypothesisReport(title, 5, 0, analysis, header)
                ' Title id 733784 recurs in the matching position of the groups that start at 23
                ' and 30.
                Case 15 : BuildReport(0, 2, analysis, boot, header) : Dim title As String = StringTable.ReadString(733784) : WriteHypothesisReport(title, 13, 0, analysis, header)
                Case 16 : BuildReport(0, 2, analysis, boot, header) : Dim title As String = StringTable.ReadString(733815) : WriteHypothesisReport(title, 9, 0, analysis, header)
                ' Selectors 18, 27 and 34 are the only ones that pass a negative value (-100,
                ' -101, -102) to WriteHypothesisReport. All three use title id 733848.
                Case 18 : BuildReport(0, 2, analysis, boot, header) : Dim title As String = StringTable.ReadString(733848) : WriteHypothesisReport(title, -100, 0, analysis, header)
                Case 19 : BuildReport(0, 2, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307269) : WriteHypothesisReport(title, 18, 0, analysis, header)
                Case 20 : BuildReport(0, 2, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307304) : WriteHypothesisReport(title, 16, 0, analysis, header)
                Case 21 : BuildReport(0, 2, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307341) : WriteHypothesisReport(title, 17, 0, analysis, header)
                ' WriteCountReport runs only after WriteHypothesisReport, so the count output
                ' follows the hypothesis output. Selectors 22, 29, 36, 81, 86 and 91 share title
                ' id 735215 and this follow-up.
                Case 22 : BuildReport(0, 2, analysis, boot, header) : Dim title As String = StringTable.ReadString(735215) : WriteHypothesisReport(title, 21, 0, analysis, header) : WriteCountReport(analysis, header)
                ' Selector 80 repeats selector 11's title id and second argument, but passes 1 to
                ' both BuildReport and WriteHypothesisReport.
                Case 80 : BuildReport(1, 2, analysis, boot, header) : Dim title As String = StringTable.ReadString(733164) : WriteHypothesisReport(title, 1, 1, analysis, header)
                ' Selector 81 mirrors selector 22 with 1 in place of 0, including the
                ' WriteCountReport call.
                Case 81 : BuildReport(1, 2, analysis, boot, header) : Dim title As String = StringTable.ReadString(735215) : WriteHypothesisReport(title, 21, 1, analysis, header) : WriteCountReport(analysis, header)
                ' Selectors 82 to 84 pass 2 as BuildReport's first argument. Title id 1230412 is
                ' used here and by selectors 87 and 92.
                Case 82 : BuildReport(2, 2, analysis, boot, header) : Dim title As String = StringTable.ReadString(1230412) : WriteHypothesisReport(title, 24, 2, analysis, header)
                Case 83 : BuildReport(2, 2, analysis, boot, header) : Dim title As String = StringTable.ReadString(733784) : WriteHypothesisReport(title, 27, 2, analysis, header)
                ' Title id 733450 is shared with selectors 8 and 67, but here no max-N report
                ' follows.
                Case 84 : BuildReport(2, 2, analysis, boot, header) : Dim title As String = StringTable.ReadString(733450) : WriteHypothesisReport(title, 32, 2, analysis, header)

                ' Selectors 23 to 29 (with no 26) pass 0 as BuildReport's second argument, and
                ' selectors 85 to 89 repeat that argument with first argument 1 or 2.
                Case 23 : BuildReport(0, 0, analysis, boot, header) : Dim title As String = StringTable.ReadString(733164) : WriteHypothesisReport(title, 2, 0, analysis, header)
                Case 24 : BuildReport(0, 0, analysis, boot, header) : Dim title As String = StringTable.ReadString(1305353) : WriteHypothesisReport(title, 6, 0, analysis, header)
                Case 25 : BuildReport(0, 0, analysis, boot, header) : Dim title As String = StringTable.ReadString(733784) : WriteHypothesisReport(title, 14, 0, analysis, header)
                ' Uses -101 with the title id of selector 18, keeping the negative-argument
                ' pattern for this group.
                Case 27 : BuildReport(0, 0, analysis, boot, header) : Dim title As String = StringTable.ReadString(733848) : WriteHypothesisReport(title, -101, 0, analysis, header)
                ' Same title id as selectors 77 and 78 in the odds-ratio rows.
                Case 28 : BuildReport(0, 0, analysis, boot, header) : Dim title As String = StringTable.ReadString(736042) : WriteHypothesisReport(title, 20, 0, analysis, header)
                ' Paired with selector 86, which repeats this title id and second argument and
                ' passes 1 as the last argument.
                Case 29 : BuildReport(0, 0, analysis, boot, header) : Dim title As String = StringTable.ReadString(735215) : WriteHypothesisReport(title, 22, 0, analysis, header) : WriteCountReport(analysis, header)
                ' Mirrors selector 23 with 1 as BuildReport's first argument and
                ' WriteHypothesisReport's last argument.
                Case 85 : BuildReport(1, 0, analysis, boot, header) : Dim title As String = StringTable.ReadString(733164) : WriteHypothesisReport(title, 2, 1, analysis, header)
                Case 86 : BuildReport(1, 0, analysis, boot, header) : Dim title As String = StringTable.ReadString(735215) : WriteHypothesisReport(title, 22, 1, analysis, header) : WriteCountReport(analysis, header)
                ' Selectors 87 to 89 pass 2 to BuildReport as the first argument and 0 as the
                ' second.
                Case 87 : BuildReport(2, 0, analysis, boot, header) : Dim title As String = StringTable.ReadString(1230412) : WriteHypothesisReport(title, 25, 2, analysis, header)
                Case 88 : BuildReport(2, 0, analysis, boot, header) : Dim title As String = StringTable.ReadString(733784) : WriteHypothesisReport(title, 28, 2, analysis, header)
                Case 89 : BuildReport(2, 0, analysis, boot, header) : Dim title As String = StringTable.ReadString(733450) : WriteHypothesisReport(title, 31, 2, analysis, header)

                ' Selectors 30 to 36 (with no 33) pass 1 as BuildReport's second argument, and
                ' selectors 90 to 94 follow with first argument 1 or 2.
                Case 30 : BuildReport(0, 1, analysis, boot, header) : Dim title As String = StringTable.ReadString(733164) : WriteHypothesisReport(title, 3, 0, analysis, header)
                Case 31 : BuildReport(0, 1, analysis, boot, header) : Dim title As String = StringTable.ReadString(1305353) : WriteHypothesisReport(title, 7, 0, analysis, header)
                Case 32 : BuildReport(0, 1, analysis, boot, header) : Dim title As String = StringTable.ReadString(733784) : WriteHypothesisReport(title, 15, 0, analysis, header)
                ' Uses -102, the last of the three negative values, with title id 733848.
                Case 34 : BuildReport(0, 1, analysis, boot, header) : Dim title As String = StringTable.ReadString(733848) : WriteHypothesisReport(title, -102, 0, analysis, header)
                Case 35 : BuildReport(0, 1, analysis, boot, header) : Dim title As String = StringTable.ReadString(736042) : WriteHypothesisReport(title, 19, 0, analysis, header)
                ' Count output follows for this title id, the same as for selectors 22 and 29.
                Case 36 : BuildReport(0, 1, analysis, boot, header) : Dim title As String = StringTable.ReadString(735215) : WriteHypothesisReport(title, 23, 0, analysis, header) : WriteCountReport(analysis, header)
                ' Mirrors selector 30 with 1 in place of 0.
                Case 90 : BuildReport(1, 1, analysis, boot, header) : Dim title As String = StringTable.ReadString(733164) : WriteHypothesisReport(title, 3, 1, analysis, header)
                Case 91 : BuildReport(1, 1, analysis, boot, header) : Dim title As String = StringTable.ReadString(735215) : WriteHypothesisReport(title, 23, 1, analysis, header) : WriteCountReport(analysis, header)
                ' Selectors 92 to 94 pass 2 and 1 to BuildReport and reuse the title ids of
                ' selectors 82 to 84.
                Case 92 : BuildReport(2, 1, analysis, boot, header) : Dim title As String = StringTable.ReadString(1230412) : WriteHypothesisReport(title, 26, 2, analysis, header)
                Case 93 : BuildReport(2, 1, analysis, boot, header) : Dim title As String = StringTable.ReadString(733784) : WriteHypothesisReport(title, 29, 2, analysis, header)
                Case 94 : BuildReport(2, 1, analysis, boot, header) : Dim title As String = StringTable.ReadString(733450) : WriteHypothesisReport(title, 30, 2, analysis, header)

                ' This and each later group of six (first argument 0 or 1) follows one layout. The
                ' first three cases use title ids 1307028, 1307063 and 733421. The last three use
                ' 1307372, 1307407 and 734495, and each of those adds WriteCountReport.
                Case 147 : BuildReport(0, 4, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307028) : WriteHypothesisReport(title, 137, 0, analysis, header)
                Case 148 : BuildReport(0, 4, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307063) : WriteHypothesisReport(title, 150, 0, analysis, header)
                Case 149 : BuildReport(0, 4, analysis, boot, header) : Dim title As String = StringTable.ReadString(733421) : WriteHypothesisReport(title, 156, 0, analysis, header)
                ' The count report starts with the fourth case of each six-case group, here
                ' selector 150.
                Case 150 : BuildReport(0, 4, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307372) : WriteHypothesisReport(title, 139, 0, analysis, header) : WriteCountReport(analysis, header)
                Case 151 : BuildReport(0, 4, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307407) : WriteHypothesisReport(title, 165, 0, analysis, header) : WriteCountReport(analysis, header)
                Case 152 : BuildReport(0, 4, analysis, boot, header) : Dim title As String = StringTable.ReadString(734495) : WriteHypothesisReport(title, 166, 0, analysis, header) : WriteCountReport(analysis, header)

                ' Selectors 153 to 158 pass 1 and 6 to BuildReport. They pair with selectors 147
                ' to 152, which pass 0 and 4.
                Case 153 : BuildReport(1, 6, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307028) : WriteHypothesisReport(title, 153, 1, analysis, header)
                Case 154 : BuildReport(1, 6, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307063) : WriteHypothesisReport(title, 138, 1, analysis, header)
                Case 155 : BuildReport(1, 6, analysis, boot, header) : Dim title As String = StringTable.ReadString(733421) : WriteHypothesisReport(title, 159, 1, analysis, header)
                Case 156 : BuildReport(1, 6, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307372) : WriteHypothesisReport(title, 167, 1, analysis, header) : WriteCountReport(analysis, header)
                Case 157 : BuildReport(1, 6, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307407) : WriteHypothesisReport(title, 140, 1, analysis, header) : WriteCountReport(analysis, header)
                Case 158 : BuildReport(1, 6, analysis, boot, header) : Dim title As String = StringTable.ReadString(734495) : WriteHypothesisReport(title, 168, 1, analysis, header) : WriteCountReport(analysis, header)

                ' Each group with first argument 2, such as 159 to 162, has only four cases. It
                ' omits title ids 733421 and 734495, and only its last two cases add
                ' WriteCountReport.
                Case 159 : BuildReport(2, 8, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307028) : WriteHypothesisReport(title, 183, 2, analysis, header)
                Case 160 : BuildReport(2, 8, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307063) : WriteHypothesisReport(title, 184, 2, analysis, header)
                Case 161 : BuildReport(2, 8, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307372) : WriteHypothesisReport(title, 193, 2, analysis, header) : WriteCountReport(analysis, header)
                Case 162 : BuildReport(2, 8, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307407) : WriteHypothesisReport(title, 194, 2, analysis, header) : WriteCountReport(analysis, header)

                ' Selectors 163 to 168 use second argument 5; the matching groups at 169 and 175
                ' use 7 and 9.
                Case 163 : BuildReport(0, 5, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307028) : WriteHypothesisReport(title, 133, 0, analysis, header)
                Case 164 : BuildReport(0, 5, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307063) : WriteHypothesisReport(title, 151, 0, analysis, header)
                Case 165 : BuildReport(0, 5, analysis, boot, header) : Dim title As String = StringTable.ReadString(733421) : WriteHypothesisReport(title, 157, 0, analysis, header)
                Case 166 : BuildReport(0, 5, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307372) : WriteHypothesisReport(title, 135, 0, analysis, header) : WriteCountReport(analysis, header)
                Case 167 : BuildReport(0, 5, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307407) : WriteHypothesisReport(title, 161, 0, analysis, header) : WriteCountReport(analysis, header)
                Case 168 : BuildReport(0, 5, analysis, boot, header) : Dim title As String = StringTable.ReadString(734495) : WriteHypothesisReport(title, 162, 0, analysis, header) : WriteCountReport(analysis, header)

                ' Selectors 169 to 174 repeat the six-case layout with first argument 1.
                Case 169 : BuildReport(1, 7, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307028) : WriteHypothesisReport(title, 154, 1, analysis, header)
                Case 170 : BuildReport(1, 7, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307063) : WriteHypothesisReport(title, 134, 1, analysis, header)
                Case 171 : BuildReport(1, 7, analysis, boot, header) : Dim title As String = StringTable.ReadString(733421) : WriteHypothesisReport(title, 160, 1, analysis, header)
                Case 172 : BuildReport(1, 7, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307372) : WriteHypothesisReport(title, 163, 1, analysis, header) : WriteCountReport(analysis, header)
                Case 173 : BuildReport(1, 7, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307407) : WriteHypothesisReport(title, 136, 1, analysis, header) : WriteCountReport(analysis, header)
                Case 174 : BuildReport(1, 7, analysis, boot, header) : Dim title As String = StringTable.ReadString(734495) : WriteHypothesisReport(title, 164, 1, analysis, header) : WriteCountReport(analysis, header)

                ' Four-case group with first argument 2 and second argument 9.
                Case 175 : BuildReport(2, 9, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307028) : WriteHypothesisReport(title, 185, 2, analysis, header)
                Case 176 : BuildReport(2, 9, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307063) : WriteHypothesisReport(title, 186, 2, analysis, header)
                Case 177 : BuildReport(2, 9, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307372) : WriteHypothesisReport(title, 195, 2, analysis, header) : WriteCountReport(analysis, header)
                Case 178 : BuildReport(2, 9, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307407) : WriteHypothesisReport(title, 196, 2, analysis, header) : WriteCountReport(analysis, header)

                ' Selectors 115 to 120 pass 0 and 10; the related groups at 121 and 127 pass 12
                ' and 14.
                Case 115 : BuildReport(0, 10, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307028) : WriteHypothesisReport(title, 37, 0, analysis, header)
                Case 116 : BuildReport(0, 10, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307063) : WriteHypothesisReport(title, 50, 0, analysis, header)
                Case 117 : BuildReport(0, 10, analysis, boot, header) : Dim title As String = StringTable.ReadString(733421) : WriteHypothesisReport(title, 56, 0, analysis, header)
                Case 118 : BuildReport(0, 10, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307372) : WriteHypothesisReport(title, 39, 0, analysis, header) : WriteCountReport(analysis, header)
                Case 119 : BuildReport(0, 10, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307407) : WriteHypothesisReport(title, 65, 0, analysis, header) : WriteCountReport(analysis, header)
                Case 120 : BuildReport(0, 10, analysis, boot, header) : Dim title As String = StringTable.ReadString(734495) : WriteHypothesisReport(title, 66, 0, analysis, header) : WriteCountReport(analysis, header)

                ' Selectors 121 to 126 follow the six-case layout with first argument 1.
                Case 121 : BuildReport(1, 12, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307028) : WriteHypothesisReport(title, 53, 1, analysis, header)
                Case 122 : BuildReport(1, 12, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307063) : WriteHypothesisReport(title, 38, 1, analysis, header)
                Case 123 : BuildReport(1, 12, analysis, boot, header) : Dim title As String = StringTable.ReadString(733421) : WriteHypothesisReport(title, 59, 1, analysis, header)
                Case 124 : BuildReport(1, 12, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307372) : WriteHypothesisReport(title, 67, 1, analysis, header) : WriteCountReport(analysis, header)
                Case 125 : BuildReport(1, 12, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307407) : WriteHypothesisReport(title, 40, 1, analysis, header) : WriteCountReport(analysis, header)
                Case 126 : BuildReport(1, 12, analysis, boot, header) : Dim title As String = StringTable.ReadString(734495) : WriteHypothesisReport(title, 68, 1, analysis, header) : WriteCountReport(analysis, header)

                ' Four-case group with first argument 2; the count report follows only selectors
                ' 129 and 130.
                Case 127 : BuildReport(2, 14, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307028) : WriteHypothesisReport(title, 83, 2, analysis, header)
                Case 128 : BuildReport(2, 14, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307063) : WriteHypothesisReport(title, 84, 2, analysis, header)
                Case 129 : BuildReport(2, 14, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307372) : WriteHypothesisReport(title, 93, 2, analysis, header) : WriteCountReport(analysis, header)
                Case 130 : BuildReport(2, 14, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307407) : WriteHypothesisReport(title, 94, 2, analysis, header) : WriteCountReport(analysis, header)

                ' Selectors 131 to 136 pass 0 and 11, and pair with the groups at 137 (13) and 143
                ' (15).
                Case 131 : BuildReport(0, 11, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307028) : WriteHypothesisReport(title, 33, 0, analysis, header)
                Case 132 : BuildReport(0, 11, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307063) : WriteHypothesisReport(title, 51, 0, analysis, header)
                Case 133 : BuildReport(0, 11, analysis, boot, header) : Dim title As String = StringTable.ReadString(733421) : WriteHypothesisReport(title, 57, 0, analysis, header)
                Case 134 : BuildReport(0, 11, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307372) : WriteHypothesisReport(title, 35, 0, analysis, header) : WriteCountReport(analysis, header)
                Case 135 : BuildReport(0, 11, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307407) : WriteHypothesisReport(title, 61, 0, analysis, header) : WriteCountReport(analysis, header)
                Case 136 : BuildReport(0, 11, analysis, boot, header) : Dim title As String = StringTable.ReadString(734495) : WriteHypothesisReport(title, 62, 0, analysis, header) : WriteCountReport(analysis, header)

                ' Six-case group with first argument 1 and second argument 13.
                Case 137 : BuildReport(1, 13, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307028) : WriteHypothesisReport(title, 54, 1, analysis, header)
                Case 138 : BuildReport(1, 13, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307063) : WriteHypothesisReport(title, 34, 1, analysis, header)
                Case 139 : BuildReport(1, 13, analysis, boot, header) : Dim title As String = StringTable.ReadString(733421) : WriteHypothesisReport(title, 60, 1, analysis, header)
                Case 140 : BuildReport(1, 13, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307372) : WriteHypothesisReport(title, 63, 1, analysis, header) : WriteCountReport(analysis, header)
                Case 141 : BuildReport(1, 13, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307407) : WriteHypothesisReport(title, 36, 1, analysis, header) : WriteCountReport(analysis, header)
                Case 142 : BuildReport(1, 13, analysis, boot, header) : Dim title As String = StringTable.ReadString(734495) : WriteHypothesisReport(title, 64, 1, analysis, header) : WriteCountReport(analysis, header)

                ' Four-case group with first argument 2 and second argument 15.
                Case 143 : BuildReport(2, 15, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307028) : WriteHypothesisReport(title, 85, 2, analysis, header)
                Case 144 : BuildReport(2, 15, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307063) : WriteHypothesisReport(title, 86, 2, analysis, header)
                Case 145 : BuildReport(2, 15, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307372) : WriteHypothesisReport(title, 95, 2, analysis, header) : WriteCountReport(analysis, header)
                Case 146 : BuildReport(2, 15, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307407) : WriteHypothesisReport(title, 96, 2, analysis, header) : WriteCountReport(analysis, header)

                ' Selectors 37 to 42 pass 0 and 16; the groups at 105 and 111 pass 17 and 18.
                Case 37 : BuildReport(0, 16, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307028) : WriteHypothesisReport(title, 41, 0, analysis, header)
                Case 38 : BuildReport(0, 16, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307063) : WriteHypothesisReport(title, 49, 0, analysis, header)
                Case 39 : BuildReport(0, 16, analysis, boot, header) : Dim title As String = StringTable.ReadString(733421) : WriteHypothesisReport(title, 55, 0, analysis, header)
                Case 40 : BuildReport(0, 16, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307372) : WriteHypothesisReport(title, 43, 0, analysis, header) : WriteCountReport(analysis, header)
                Case 41 : BuildReport(0, 16, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307407) : WriteHypothesisReport(title, 69, 0, analysis, header) : WriteCountReport(analysis, header)
                Case 42 : BuildReport(0, 16, analysis, boot, header) : Dim title As String = StringTable.ReadString(734495) : WriteHypothesisReport(title, 70, 0, analysis, header) : WriteCountReport(analysis, header)

                ' Six-case group with first argument 1 and second argument 17.
                Case 105 : BuildReport(1, 17, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307028) : WriteHypothesisReport(title, 52, 1, analysis, header)
                Case 106 : BuildReport(1, 17, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307063) : WriteHypothesisReport(title, 42, 1, analysis, header)
                Case 107 : BuildReport(1, 17, analysis, boot, header) : Dim title As String = StringTable.ReadString(733421) : WriteHypothesisReport(title, 58, 1, analysis, header)
                Case 108 : BuildReport(1, 17, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307372) : WriteHypothesisReport(title, 71, 1, analysis, header) : WriteCountReport(analysis, header)
                Case 109 : BuildReport(1, 17, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307407) : WriteHypothesisReport(title, 44, 1, analysis, header) : WriteCountReport(analysis, header)
                Case 110 : BuildReport(1, 17, analysis, boot, header) : Dim title As String = StringTable.ReadString(734495) : WriteHypothesisReport(title, 72, 1, analysis, header) : WriteCountReport(analysis, header)

                ' Four-case group with first argument 2 and second argument 18.
                Case 111 : BuildReport(2, 18, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307028) : WriteHypothesisReport(title, 81, 2, analysis, header)
                Case 112 : BuildReport(2, 18, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307063) : WriteHypothesisReport(title, 82, 2, analysis, header)
                Case 113 : BuildReport(2, 18, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307372) : WriteHypothesisReport(title, 91, 2, analysis, header) : WriteCountReport(analysis, header)
                Case 114 : BuildReport(2, 18, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307407) : WriteHypothesisReport(title, 92, 2, analysis, header) : WriteCountReport(analysis, header)

                ' Selectors 55 to 60 pass 0 and 19; the groups at 95 and 101 pass 20 and 21.
                Case 55 : BuildReport(0, 19, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307028) : WriteHypothesisReport(title, 45, 0, analysis, header)
                Case 56 : BuildReport(0, 19, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307063) : WriteHypothesisReport(title, 73, 0, analysis, header)
                Case 57 : BuildReport(0, 19, analysis, boot, header) : Dim title As String = StringTable.ReadString(733421) : WriteHypothesisReport(title, 74, 0, analysis, header)
                Case 58 : BuildReport(0, 19, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307372) : WriteHypothesisReport(title, 47, 0, analysis, header) : WriteCountReport(analysis, header)
                Case 59 : BuildReport(0, 19, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307407) : WriteHypothesisReport(title, 75, 0, analysis, header) : WriteCountReport(analysis, header)
                Case 60 : BuildReport(0, 19, analysis, boot, header) : Dim title As String = StringTable.ReadString(734495) : WriteHypothesisReport(title, 76, 0, analysis, header) : WriteCountReport(analysis, header)

                ' Six-case group with first argument 1 and second argument 20. As in the other
                ' six-case groups, the count report follows the last three cases.
                Case 95 : BuildReport(1, 20, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307028) : WriteHypothesisReport(title, 77, 1, analysis, header)
                Case 96 : BuildReport(1, 20, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307063) : WriteHypothesisReport(title, 46, 1, analysis, header)
                Case 97 : BuildReport(1, 20, analysis, boot, header) : Dim title As String = StringTable.ReadString(733421) : WriteHypothesisReport(title, 78, 1, analysis, header)
                Case 98 : BuildReport(1, 20, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307372) : WriteHypothesisReport(title, 79, 1, analysis, header) : WriteCountReport(analysis, header)
                Case 99 : BuildReport(1, 20, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307407) : WriteHypothesisReport(title, 48, 1, analysis, header) : WriteCountReport(analysis, header)
                Case 100 : BuildReport(1, 20, analysis, boot, header) : Dim title As String = StringTable.ReadString(734495) : WriteHypothesisReport(title, 80, 1, analysis, header) : WriteCountReport(analysis, header)

                ' The last four-case group, with first argument 2 and second argument 21. No
                ' branch follows it, so any remaining selector falls through the Select without
                ' output.
                Case 101 : BuildReport(2, 21, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307028) : WriteHypothesisReport(title, 87, 2, analysis, header)
                Case 102 : BuildReport(2, 21, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307063) : WriteHypothesisReport(title, 88, 2, analysis, header)
                Case 103 : BuildReport(2, 21, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307372) : WriteHypothesisReport(title, 89, 2, analysis, header) : WriteCountReport(analysis, header)
                Case 104 : BuildReport(2, 21, analysis, boot, header) : Dim title As String = StringTable.ReadString(1307407) : WriteHypothesisReport(title, 90, 2, analysis, header) : WriteCountReport(analysis, header)

            End Select
        End Sub

    End Module
End Namespace
