' Writes one section of a Michaelis-Menten curve-fit report, and ProcPart picks the section
' through a single Select Case. Each case reads fit results already stored in the CFG entries and
' in gi. It formats numbers with ListSamples.FormatNumberValue, writes header rows with
' AutoReportModule.Invoke and data rows with AppendValues, and then closes the block with
' ApplyKeepTogetherLayout. Labels come from StringTable by numeric key. The multi-group cases also
' read CFG(0), which case 11 compares against the summed per-group fits. Some cases change state
' that outlives the call: CFG(...).BName(0), gi.Mt, the Rl rulers, GlobalSettings and the ByRef
' GrpIndex.
Imports Reporting
Imports Reporting.RegressionModule
Imports Reporting.Reporting2

Namespace ZENDEZO
Partial Public NotInheritable Class MichaelisMenten

    'Method: WriteReportSection
    'Purpose: Prints the various reports requested by the user.
    'Arguments: ProcPart - determines which part of the report to print
    '           GrpIndex - determines which group to work with
    'ReturnType: None; see above.
    Private Sub WriteReportSection(ByRef ProcPart As Integer, ByRef GrpIndex As Integer, ByRef gi As CFitType, ByRef CFG() As CFGroupType, ByRef heInfo As HeType, ByRef Rl() As RulerType)
        ' Scratch variables shared by all cases; each case sets the ones it reads before using
        ' them, except PrecisionR, which is never assigned here and so stays at the Integer
        ' default of 0.
        Dim NumPtrsforAlphaPrt, PrecisionR As Integer
        Dim i, i0, i1, i2, iptr, j, m, NGrps As Integer
        ' k is the inner loop counter in cases 12 and 14, and it is turned back into an array
        ' index with CInt(k) wherever it selects a group.
        Dim k As Object
        Dim del, tval, tval1, tvalk1, km As Double
        Dim dfModel, MSModel, MSError, FRatio As Double
        Dim PredLine As Integer
        Dim NCStr1 As String
        Dim NCStr2 As String
        ' One PredValueType is reused for every prediction row in cases 6 and 10; each
        ' ComputePrediction or PredictValue call refills it before its fields are printed.
        Dim Row As New PredValueType
        Dim SenArr() As String
        Dim ModelNm As String
        Dim StepSize As Integer
        ' Values of ProcPart that match no Case write nothing, because there is no Case Else.
        Select Case ProcPart
            ' Cases 1 and 7 share one iteration-history table; the only difference is the
            ' ReportType they store, which controls both the heading and whether rows are thinned.
            Case 1, 7
                '============================================================================
                'Print the results of a regression and correlation analysis for one or all
                '  groups.
                '============================================================================
                If ProcPart = 1 Then
                    ' ReportType is written into gi, so it is still set after the call, and later
                    ' code reading gi.ReportType sees the last section printed.
                    gi.ReportType = 0
                Else
                    gi.ReportType = 1
                End If
                ' PredLine is a one-shot flag: the heading and column titles are written only on
                ' the first pass through the loop.
                PredLine = 0
                ' Each row is one stored iteration of the fit, read from CFG(GrpIndex).CI(i), from
                ' 1 to iter.
                For i = 1 To CFG(GrpIndex).iter
                    If PredLine = 0 Then
                        'print the printing part of the model name
                        If gi.ReportType = 0 Then
                            NCStr1 = StringTable.ReadString(836083)
                            MonteCarloComparisons.WriteHeading2(NCStr1, gi, CFG(GrpIndex), heInfo)
                        Else
                            NCStr1 = StringTable.ReadString(836034)
                            MonteCarloComparisons.WriteHeading2(NCStr1, gi, CFG(GrpIndex), heInfo)
                        End If
                        ' The header has room for only four parameter names; a parameter past the
                        ' fourth is dropped, and if there are fewer than four the unused slots
                        ' stay Nothing and print as blank cells.
                        Dim c(4) As Object
                        For j = 1 To CFG(GrpIndex).NumParms
                            If j <= 4 Then c(j) = CFG(GrpIndex).BName0(j)
                        Next j
                        AutoReportModule.Invoke(StringTable.ReadString(834550), 0, StringTable.ReadString(58383), 0, heInfo)
                        AutoReportModule.Invoke(StringTable.ReadString(132686), 0, StringTable.ReadString(653914), 0, c(1), 0, c(2), 0,
                                    c(3), 0, c(4), 0, heInfo)
                        PredLine = 1
                    End If
                    ' t is rebuilt for each iteration so that values left over from an earlier row
                    ' are never carried into the next one.
                    Dim t(4) As Object
                    For j = 1 To CFG(GrpIndex).NumParms
                        If j <= 4 Then
                            t(j) = ListSamples.FormatNumberValue(CFG(GrpIndex).CI(i).Beta(j), gi.FmtB)
                        End If
                    Next
                    ' i0 decides whether this iteration's row is printed; it starts at 0 and the
                    ' tests below can only set it to 1, never clear it.
                    i0 = 0
                    ' The first five iterations and the last five (those within 4 of iter) are
                    ' always printed, whatever the thinning rule below.
                    If i <= 5 Or System.Math.Abs(i - CFG(GrpIndex).iter) <= 4 Then i0 = 1
                    ' Thinning depends on the total iteration count. Example: with iter = 30, rows
                    ' 1 to 5, 10, 20 and 26 to 30 are printed. With iter = 8, every row is
                    ' printed. With iter = 250, rows 1 to 5, 100, 200 and 246 to 250 are printed.
                    Select Case CFG(GrpIndex).iter
                        Case 1 To 10
                            i0 = 1
                        Case 11 To 50
                            If i Mod 10 = 0 Then i0 = 1
                        Case 51 To 100
                            If i Mod 20 = 0 Then i0 = 1
                        Case Else
                            If i Mod 100 = 0 Then i0 = 1
                    End Select
                    ' Case 7 (ReportType 1) turns off thinning, so every iteration is listed.
                    If gi.ReportType <> 0 Then i0 = 1
                    ' A row holds the iteration number, the error sum of squares in the FmtSS
                    ' format and up to four parameter values in the FmtB format.
                    If i0 = 1 Then AutoReportModule.AppendValues(i, gi.Dbl, ListSamples.FormatNumberValue(CFG(GrpIndex).CI(i).SSError,
                                         gi.FmtSS), gi.Dbl, t(1), gi.Dbl, t(2), gi.Dbl, t(3), gi.Dbl, t(4), gi.Dbl, heInfo, "", 0)
                Next i

                ' Centers the finished table and keeps its rows together as one block; the numeric
                ' arguments are the same layout spacings that most cases below pass.
                AutoReportModule.ApplyKeepTogetherLayout(heInfo, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            ' Case 3 prints the parameter table: each estimate with its standard error and a
            ' two-sided confidence interval, followed by fit statistics and the model text.
            Case 3
                '======================================================================
                'Print the results of the regression and correlation analysis
                '======================================================================
                'print the printing part of the model name
                MonteCarloComparisons.WriteHeading2(StringTable.ReadString(1231009), gi, CFG(GrpIndex), heInfo)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1231108), 0, heInfo, 3)
                ' BName(0) in the group entry is overwritten with the trimmed Y label. The change
                ' stays in CFG after this method returns.
                CFG(GrpIndex).BName(0) = gi.FPT.LabY
                CFG(GrpIndex).BName(0) = Trim(CFG(GrpIndex).BName(0))

                AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(822346), 0, StringTable.ReadString(837857), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, heInfo)
                ' The interval column headings show the confidence level as 100*(1-Alpha); for
                ' example, Alpha = 0.05 gives 95.
                AutoReportModule.Invoke(StringTable.ReadString(397575), 0, StringTable.ReadString(837840), 0, StringTable.ReadString(366056), 0, Format((100 * (1 - CFG(GrpIndex).Alpha)), "") & StringTable.ReadString(938636), 0, Format((100 * (1 - CFG(GrpIndex).Alpha)), "") & StringTable.ReadString(938636), 0, heInfo)

                ' Residual degrees of freedom: the number of points counted minus the number of
                ' parameters. For example, SumCnt = 12 and NumParms = 2 give 10.
                tval = CFG(GrpIndex).SumCnt - CFG(GrpIndex).NumParms
                If (tval > 0.0#) Then
                    del = CFG(GrpIndex).Alpha / 2
                    ' tvalk1 is the size of the quantile that
                    ' DistributionFunctions.ComputeQuantile returns for probability Alpha/2 with
                    ' tval degrees of freedom; Abs makes it positive whichever tail the routine
                    ' reports.
                    tvalk1 = System.Math.Abs(DistributionFunctions.ComputeQuantile(del, tval))
                Else
                    ' With no residual degrees of freedom there is no interval, so the multiplier
                    ' is set to zero and the limits below are skipped.
                    tvalk1 = 0.0#
                End If

                For j = 1 To CFG(GrpIndex).NumParms
                    Dim z(5) As Object
                    z(1) = ListSamples.FormatNumberValue(CFG(GrpIndex).Beta(j), gi.FmtB)
                    z(2) = ListSamples.FormatNumberValue(CFG(GrpIndex).StdErr(j), gi.FmtB)
                    ' Interval is Beta plus or minus tvalk1 times StdErr. For example, Beta = 2.0,
                    ' StdErr = 0.5 and tvalk1 = 2.228 give 0.886 to 3.114. When tval is 0 or less,
                    ' z(3) and z(4) stay Nothing and the limit cells print blank.
                    If (tval > 0.0#) Then
                        z(3) = ListSamples.FormatNumberValue(CFG(GrpIndex).Beta(j) - tvalk1 * CFG(GrpIndex).StdErr(j), gi.FmtB)
                        z(4) = ListSamples.FormatNumberValue(CFG(GrpIndex).Beta(j) + tvalk1 * CFG(GrpIndex).StdErr(j), gi.FmtB)
                    End If
                    'print the values
                    AutoReportModule.AppendValues(CFG(GrpIndex).BName0(j), 0, z(1), gi.Dbl, z(2), gi.Dbl, z(3), gi.Dbl, z(4), gi.Dbl, heInfo, "", 0)
                Next j
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1231173), 0, heInfo, 0)
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, heInfo, 0)
                ' The summary lines show the iteration count, the number of observations, R2 in a
                ' fixed format, NumNmObs and SumCnt.
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(835720), 0, CFG(GrpIndex).iter, 0, StringTable.ReadString(953013), 0, CFG(GrpIndex).NumObs, 0, heInfo, 0)
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(656345), 0, ListSamples.FormatNumberValue(CFG(GrpIndex).R2, StringTable.ReadString(917582)), 0, StringTable.ReadString(892934), 0, CFG(GrpIndex).NumNmObs, 0, heInfo, 0)

                ' The random seed is printed as its absolute value, so a negative stored seed
                ' appears without its sign.
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(526117), 0, System.Math.Abs(gi.BT.RandomSeed), 0, StringTable.ReadString(953032), 0, CFG(GrpIndex).SumCnt, 0, heInfo, 0)

                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, heInfo, 0)
                AutoReportModule.AddBottomInfo2Parts(StringTable.ReadString(1231242), 0, heInfo, 0)
                AutoReportModule.AddBottomInfo2Parts(StringTable.ReadString(295317), 0, heInfo, 0)

                ModelNm = CFG(GrpIndex).Mdl

                ' The model text from Mdl is passed through ListSamples.ReplaceWithMode together
                ' with the transformed X label gi.FPT.LabTranX before it is printed.
                ModelNm = ListSamples.ReplaceWithMode(0, ModelNm, StringTable.ReadString(295249), gi.FPT.LabTranX)
                AutoReportModule.AddBottomInfo2Parts(ModelNm, 0, heInfo, 0)

                AutoReportModule.AddBottomInfo2Parts(StringTable.ReadString(295317), 0, heInfo, 0)
                AutoReportModule.ApplyKeepTogetherLayout(heInfo, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            ' Case 20 prints only Vmax and Km, with standard errors taken from their variances, in
            ' the same column layout as case 3.
            Case 20
                '=================================================================================
                'Print the Vmax and Km parameter estimates for the Lineweaver-Burk interpretation
                '=================================================================================
                MonteCarloComparisons.WriteHeading2(StringTable.ReadString(1231327), gi, CFG(GrpIndex), heInfo)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1231422), 0, heInfo, 3)
                CFG(GrpIndex).BName(0) = gi.FPT.LabY
                CFG(GrpIndex).BName(0) = Trim(CFG(GrpIndex).BName(0))
                AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(822346), 0, StringTable.ReadString(837857), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, heInfo)
                AutoReportModule.Invoke(StringTable.ReadString(397575), 0, StringTable.ReadString(837840), 0, StringTable.ReadString(366056), 0, Format((100 * (1 - CFG(GrpIndex).Alpha)), "") & StringTable.ReadString(938636), 0, Format((100 * (1 - CFG(GrpIndex).Alpha)), "") & StringTable.ReadString(938636), 0, heInfo)
                ' Here the degrees of freedom use MMCnt instead of SumCnt, so the interval width
                ' can differ from case 3 for the same group.
                tval = CFG(GrpIndex).MMCnt - CFG(GrpIndex).NumParms
                If (tval > 0.0#) Then
                    del = CFG(GrpIndex).Alpha / 2
                    tvalk1 = System.Math.Abs(DistributionFunctions.ComputeQuantile(del, tval))
                Else
                    tvalk1 = 0.0#
                End If
                Dim z(5) As Object
                z(1) = ListSamples.FormatNumberValue(CFG(GrpIndex).Vmax, gi.FmtB)
                ' The standard error is the square root of the variance and is used only when
                ' VarVmax is positive. A zero or negative variance leaves the standard error and
                ' both limits blank, which also keeps Sqrt away from a negative argument.
                If (CFG(GrpIndex).VarVmax > 0.0#) Then
                    tval1 = System.Math.Sqrt(CFG(GrpIndex).VarVmax)
                    z(2) = ListSamples.FormatNumberValue(tval1, gi.FmtB)
                    If (tval > 0.0#) Then
                        z(3) = ListSamples.FormatNumberValue(CFG(GrpIndex).Vmax - tvalk1 * tval1, gi.FmtB)
                        z(4) = ListSamples.FormatNumberValue(CFG(GrpIndex).Vmax + tvalk1 * tval1, gi.FmtB)
                    End If
                End If
                ' Vmax is labelled with the first parameter name, BName0(1), and Km below with the
                ' second, BName0(2).
                AutoReportModule.AppendValues(CFG(GrpIndex).BName0(1), 0, z(1), gi.Dbl, z(2), gi.Dbl, z(3), gi.Dbl, z(4), gi.Dbl, heInfo, "", 0)


                Dim z1(5) As Object
                z1(1) = ListSamples.FormatNumberValue(CFG(GrpIndex).Km, gi.FmtB)
                ' Same rule as for Vmax: the Km interval is Km plus or minus tvalk1 times the
                ' square root of VarKm, and it needs both a positive variance and positive degrees
                ' of freedom.
                If (CFG(GrpIndex).VarKm > 0.0#) Then
                    tval1 = System.Math.Sqrt(CFG(GrpIndex).VarKm)
                    z1(2) = ListSamples.FormatNumberValue(tval1, gi.FmtB)
                    If (tval > 0.0#) Then
                        z1(3) = ListSamples.FormatNumberValue(CFG(GrpIndex).Km - tvalk1 * tval1, gi.FmtB)
                        z1(4) = ListSamples.FormatNumberValue(CFG(GrpIndex).Km + tvalk1 * tval1, gi.FmtB)
                    End If
                End If
                AutoReportModule.AppendValues(CFG(GrpIndex).BName0(2), 0, z1(1), gi.Dbl, z1(2), gi.Dbl, z1(3), gi.Dbl, z1(4), gi.Dbl, heInfo, "", 0)
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1231533), 0, heInfo, 0)
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, heInfo, 0)
                ' The footer shows both counts, SumCnt and MMCnt, because the interval degrees of
                ' freedom above come from MMCnt.
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(953032), 0, CFG(GrpIndex).SumCnt, 0, heInfo, 0)
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1231570), 0, CFG(GrpIndex).MMCnt, 0, heInfo, 0)
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, heInfo, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(1231603), 0, heInfo, 0)

                ' Unlike the other cases, the third spacing argument here is 0.75.
                AutoReportModule.ApplyKeepTogetherLayout(heInfo, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.75F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)


            ' Case 4 writes the sums-of-squares table. It is printed only when error degrees of
            ' freedom exist; otherwise the whole section is skipped.
            Case 4
                '=======================================================
                'Print an ANOVA table for the parameter estimates
                '=======================================================
                If (CFG(GrpIndex).SumCnt - CFG(GrpIndex).NumParms > 0.0) Then

                    'print the printing part of the model name
                    MonteCarloComparisons.WriteHeading2(StringTable.ReadString(575676), gi, CFG(GrpIndex), heInfo)

                    AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(825901), 0, StringTable.ReadString(207229), 0, heInfo)
                    AutoReportModule.Invoke(StringTable.ReadString(825203), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(825914), 0, StringTable.ReadString(825996), 0, heInfo)
                    'print the remaining element of the ANOVA table
                    Dim n(7) As Object
                    ' Mean row: one degree of freedom, so the mean square equals SSMean and the
                    ' same formatted value fills both columns.
                    n(1) = StringTable.ReadString(207229)
                    n(2) = 1.0
                    n(3) = ListSamples.FormatNumberValue(CFG(GrpIndex).SSMean, gi.FmtSS)
                    n(4) = ListSamples.FormatNumberValue(CFG(GrpIndex).SSMean, gi.FmtSS)
                    AutoReportModule.AppendValues(n(1), 0, n(2), gi.Dbl, n(3), gi.Dbl, n(4), gi.Dbl, heInfo, "", 0)
                    Dim m2(7) As Object
                    ' This row uses SSTotal minus SSError on NumParms degrees of freedom, and its
                    ' mean square is that difference divided by NumParms.
                    m2(1) = StringTable.ReadString(583595)
                    m2(2) = CFG(GrpIndex).NumParms
                    m2(3) = ListSamples.FormatNumberValue(CFG(GrpIndex).SSTotal - CFG(GrpIndex).SSError, gi.FmtSS)
                    m2(4) = ListSamples.FormatNumberValue((CFG(GrpIndex).SSTotal - CFG(GrpIndex).SSError) / CFG(GrpIndex).NumParms, gi.FmtSS)
                    AutoReportModule.AppendValues(m2(1), 0, m2(2), gi.Dbl, m2(3), gi.Dbl, m2(4), gi.Dbl, heInfo, "", 0)
                    ' The model row needs at least two parameters; the guard keeps the division by
                    ' NumParms - 1 from being a division by zero.
                    If (CFG(GrpIndex).NumParms - 1 > 0) Then
                        Dim m3(7) As Object
                        m3(1) = StringTable.ReadString(838424)
                        m3(2) = CFG(GrpIndex).NumParms - 1
                        m3(3) = ListSamples.FormatNumberValue(CFG(GrpIndex).SSModel, gi.FmtSS)
                        m3(4) = ListSamples.FormatNumberValue(CFG(GrpIndex).SSModel / (CFG(GrpIndex).NumParms - 1), gi.FmtSS)
                        AutoReportModule.AppendValues(m3(1), 0, m3(2), gi.Dbl, m3(3), gi.Dbl, m3(4), gi.Dbl, heInfo, "", 0)
                    End If
                    ' Error row: SSError on SumCnt - NumParms degrees of freedom. For example,
                    ' SSError = 5 with 10 degrees of freedom gives a mean square of 0.5.
                    If (CFG(GrpIndex).SumCnt - CFG(GrpIndex).NumParms > 0) Then
                        Dim m5(7) As Object
                        m5(1) = StringTable.ReadString(294830)
                        m5(2) = CFG(GrpIndex).SumCnt - CFG(GrpIndex).NumParms
                        m5(3) = ListSamples.FormatNumberValue(CFG(GrpIndex).SSError, gi.FmtSS)
                        m5(4) = ListSamples.FormatNumberValue(CFG(GrpIndex).SSError / (CFG(GrpIndex).SumCnt - CFG(GrpIndex).NumParms), gi.FmtSS)
                        AutoReportModule.AppendValues(m5(1), 0, m5(2), gi.Dbl, m5(3), gi.Dbl, m5(4), gi.Dbl, heInfo, "", 0)
                    End If
                    ' The corrected total (df SumCnt - 1) and total (df SumCnt) rows leave the
                    ' fourth slot unset, so their mean-square cells are blank. With SumCnt = 12
                    ' and NumParms = 2, the degrees-of-freedom column reads 1, 2, 1, 10, 11, 12.
                    Dim tx(7) As Object
                    tx(1) = StringTable.ReadString(825473)
                    tx(2) = CFG(GrpIndex).SumCnt - 1.0
                    tx(3) = ListSamples.FormatNumberValue(CFG(GrpIndex).SSCTotal, gi.FmtSS)
                    AutoReportModule.AppendValues(tx(1), 0, tx(2), gi.Dbl, tx(3), gi.Dbl, tx(4), gi.Dbl, heInfo, "", 0)
                    Dim t7(7) As Object
                    t7(1) = StringTable.ReadString(525888)
                    t7(2) = CFG(GrpIndex).SumCnt
                    t7(3) = ListSamples.FormatNumberValue(CFG(GrpIndex).SSTotal, gi.FmtSS)
                    AutoReportModule.AppendValues(t7(1), 0, t7(2), gi.Dbl, t7(3), gi.Dbl, t7(4), gi.Dbl, heInfo, "", 0)

                    AutoReportModule.ApplyKeepTogetherLayout(heInfo, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
                End If

            ' Case 5 prints the parameter matrix stored in Corr as a NumParms by NumParms grid,
            ' with BName0 used for row labels, column labels and headers.
            Case 5
                '==========================================================================
                'Print the Estimation Matrix
                '==========================================================================
                MatrixPrintHelpers.ResetPrintOptions(gi.Mt)
                ' ResetPrintOptions runs first so that settings left in gi.Mt from an earlier
                ' matrix do not carry over; every field this case needs is set afterwards.
                gi.Mt.Page = heInfo.Ptt
                gi.Mt.SectionTitle = StringTable.ReadString(837931)
                ' With more than one group, the title gets the grouping variable name and this
                ' group's label.
                If (gi.NGrps > 1) Then
                    gi.Mt.SectionTitle = gi.Mt.SectionTitle + StringTable.ReadString(938334) + gi.GVarName + StringTable.ReadString(566560) + CFG(GrpIndex).GroupLabel
                End If
                gi.Mt.Dbl = gi.Dbl
                ' Six column formats are set because MaxColumns below is 6.
                For i1 = 1 To 6
                    gi.Mt.ColFormat(i1) = StringTable.ReadString(917563)
                Next i1
                gi.Mt.NumHeaders = 1
                ' This writes to GlobalSettings.CurrentSheetFormat, so the change to ActiveFlag
                ' persists beyond this report section.
                GlobalSettings.CurrentSheetFormat.ActiveFlag = 0
                gi.Mt.BoldHeaders = -1
                gi.Mt.UnderlineHeaders = -1
                gi.Mt.BoldRowLabels = -1
                gi.Mt.MatFormat = 1
                ' The matrix is square, one row and one column per parameter, and MaxRows is
                ' limited by the current sheet format.
                gi.Mt.NumRows = CFG(GrpIndex).NumParms
                gi.Mt.NumColumns = CFG(GrpIndex).NumParms
                gi.Mt.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
                gi.Mt.MaxColumns = 6


                ' Rl(2) and Rl(3) get the same seven tab stops; Rl(3) also gets a value of 3 for
                ' each data column. The rulers are the caller's array elements, so these settings
                ' stay in Rl after the call.
                AutoReportModule.SetTabs(Rl(2), 7, 0.5, 1.75, 2.75, 3.75, 4.75, 5.75, 6.75, 0, 0, 0, 0, 0, 0, 0)
                AutoReportModule.SetTabs(Rl(3), 7, 0.5, 1.75, 2.75, 3.75, 4.75, 5.75, 6.75, 0, 3, 3, 3, 3, 3, 3)
                gi.Mt.LabelRuler = Rl(2)
                gi.Mt.DataRuler = Rl(3)

                AutoReportModule.FillMatrixTable(0, gi.Mt, CFG(GrpIndex).Corr, CFG(GrpIndex).BName0, CFG(GrpIndex).BName0, CFG(GrpIndex).BName0,
                                heInfo, MatrixPrintHelpers.Defaults.Center)

            ' Case 6 lists every observation of the group with its fitted value, confidence limits
            ' and residual.
            Case 6
                '==========================================================================================
                'Print the predicted values, confidence limits and residuals for all observations
                '==========================================================================================
                PredLine = 0
                For i2 = 1 To CFG(GrpIndex).NumObs
                    If PredLine = 0 Then
                        PredLine = 1

                        'print the printing part of the model name
                        MonteCarloComparisons.WriteHeading2(StringTable.ReadString(838018), gi, CFG(GrpIndex), heInfo)
                        ' The two limit headings append gi.CLAlpha to their labels, so the printed
                        ' confidence level comes from gi rather than from the group's Alpha.
                        AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(370220) & gi.CLAlpha, 0, StringTable.ReadString(370291) & gi.CLAlpha, 0, heInfo)
                        AutoReportModule.Invoke(StringTable.ReadString(525881), 0, "", 0, "", 0, StringTable.ReadString(567592), 0, StringTable.ReadString(957837), 0, StringTable.ReadString(957837), 0, heInfo)
                        AutoReportModule.Invoke(StringTable.ReadString(834490), 0, gi.FPT.LabX, 0, gi.FPT.LabY, 0, StringTable.ReadString(294819), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(58383), 0, heInfo)
                    End If
                    ' ComputePrediction refills the shared Row with Yhat, LCL, UCL and Resid for
                    ' observation i2; the fields must be read before the next call overwrites
                    ' them.
                    Call CurveModels.ComputePrediction(i2, gi, CFG(GrpIndex), Row)
                    ' The first column is the observation's own Row value from D(i2), not the loop
                    ' counter, so the printed numbers match the source rows even if they are not
                    ' consecutive.
                    AutoReportModule.AppendValues(CFG(GrpIndex).D(i2).Row, 0, ListSamples.FormatNumberValue(CFG(GrpIndex).D(i2).xraw,
                                        gi.FmtX), gi.Dbl, ListSamples.FormatNumberValue(CFG(GrpIndex).D(i2).yraw, gi.FmtY),
                                        gi.Dbl, ListSamples.FormatNumberValue(Row.Yhat, gi.FmtY), gi.Dbl, ListSamples.FormatNumberValue(Row.LCL, gi.FmtY),
                                        gi.Dbl, ListSamples.FormatNumberValue(Row.UCL, gi.FmtY), gi.Dbl,
                                        ListSamples.FormatNumberValue(Row.Resid, gi.FmtY), gi.Dbl, heInfo, "", 0)
                Next i2

                ' This call passes False as the third argument, where most other cases pass True.
                AutoReportModule.ApplyKeepTogetherLayout(heInfo, MatrixPrintHelpers.Defaults.Center, False, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            ' ProcPart 8 writes nothing.
            Case 8
                Exit Sub

            ' Case 9 prints one summary line per group with counts, R2, the first two Beta values
            ' and the Vmax and Km estimates.
            Case 9
                '==========================================================================================
                'Print the Vmax and Km estimates for each group
                '==========================================================================================
                StepSize = 3
                ' Parameters are stepped through three at a time, and each step writes a full copy
                ' of the group table. With NumParms = 2 only m = 1 runs; with NumParms = 4, m
                ' takes the values 1 and 4.
                For m = 1 To CFG(1).NumParms Step StepSize
                    PredLine = 0
                    ' An extra row for CFG(0) is added only when gi.ShowFTest is nonzero and there
                    ' is more than one group.
                    If gi.ShowFTest = 0 Or gi.NGrps = 1 Then
                        NGrps = gi.NGrps
                    Else
                        NGrps = gi.NGrps + 1
                    End If
                    For i = 1 To NGrps
                        If (i <= gi.NGrps) Then
                            ' GrpIndex is ByRef, so the caller sees the last value it gets here:
                            ' gi.NGrps, or 0 when the extra row is printed.
                            GrpIndex = i
                        Else
                            GrpIndex = 0
                        End If
                        If (PredLine = 0) Then
                            PredLine = 1
                            ' The report title is written only before the first block; later
                            ' blocks repeat only the column headings.
                            If (m = 1) Then
                                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(953055), 0, heInfo)
                            End If
                            Dim h(9) As Object
                            ' h(1) to h(4) are still Nothing in these first two heading rows
                            ' because they are filled only afterwards, so the leading heading
                            ' cells print blank.
                            AutoReportModule.Invoke(h(1), 0, h(2), 0, h(3), 0, h(4), 0, StringTable.ReadString(1231660), 0, StringTable.ReadString(83279), 0, StringTable.ReadString(1231660), 0, StringTable.ReadString(83279), 0, heInfo)
                            AutoReportModule.Invoke(h(1), 0, h(2), 0, h(3), 0, h(4), 0, StringTable.ReadString(204492), 0, StringTable.ReadString(868466), 0, StringTable.ReadString(204492), 0, StringTable.ReadString(868466), 0, heInfo)
                            If (gi.NGrps = 1) Then
                                h(1) = StringTable.ReadString(26756)
                            Else
                                h(1) = gi.GVarName
                            End If
                            h(2) = StringTable.ReadString(623568)
                            h(3) = StringTable.ReadString(953124)
                            h(4) = StringTable.ReadString(656345)
                            h(5) = CFG(GrpIndex).BName0(1)
                            h(6) = CFG(GrpIndex).BName0(1)
                            h(7) = CFG(GrpIndex).BName0(2)
                            h(8) = CFG(GrpIndex).BName0(2)
                            AutoReportModule.Invoke(h(1), 0, h(2), 0, h(3), 0, h(4), 0, h(5), 0, h(6), 0, h(7), 0, h(8), 0, heInfo)
                        End If
                        Dim n(8) As Object
                        ' The row label is a fixed text for a single group, another fixed text for
                        ' the CFG(0) row, and otherwise the group's own label.
                        If (gi.NGrps = 1) Then
                            n(1) = StringTable.ReadString(306738)
                        ElseIf (GrpIndex = 0) Then
                            n(1) = StringTable.ReadString(622431)
                        Else
                            n(1) = CFG(GrpIndex).GroupLabel
                        End If
                        n(2) = CFG(GrpIndex).SumCnt
                        n(3) = CFG(GrpIndex).iter
                        n(4) = ListSamples.FormatNumberValue(CFG(GrpIndex).R2, StringTable.ReadString(560280))
                        n(5) = ListSamples.FormatNumberValue(CFG(GrpIndex).Beta(1), gi.FmtB)
                        n(6) = ListSamples.FormatNumberValue(CFG(GrpIndex).Vmax, gi.FmtB)
                        n(7) = ListSamples.FormatNumberValue(CFG(GrpIndex).Beta(2), gi.FmtB)
                        n(8) = ListSamples.FormatNumberValue(CFG(GrpIndex).Km, gi.FmtB)
                        ' A label longer than gi.SkipLineAfter goes on a line of its own, and the
                        ' numbers follow on the next row with an empty first cell, so long group
                        ' names do not push the columns out of line.
                        If (Len(n(1)) > gi.SkipLineAfter) Then
                            AutoReportModule.WriteCell(n(1), 0, heInfo, 2, False, False, "", StringTable.ReadString(50523), 0)
                            AutoReportModule.AppendValues("", 0, n(2), gi.Dbl, n(3), gi.Dbl, n(4), gi.Dbl, n(5), gi.Dbl, n(6), gi.Dbl, n(7), gi.Dbl, n(8), gi.Dbl, heInfo, "", 0)
                        Else
                            AutoReportModule.AppendValues(n(1), 0, n(2), gi.Dbl, n(3), gi.Dbl, n(4), gi.Dbl, n(5), gi.Dbl, n(6), gi.Dbl, n(7), gi.Dbl, n(8), gi.Dbl, heInfo, "", 0)
                        End If
                    Next i
                    ' A row is appended after each block, which separates the copies written by
                    ' successive m steps.
                    AutoReportModule.AppendRow(heInfo)
                Next m
                AutoReportModule.ApplyKeepTogetherLayout(heInfo, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            ' Case 10 predicts Y at each X value the user asked for, and does nothing when
            ' gi.NXVals is 0.
            Case 10
                '==========================================================================================
                'Print the predicted values and confidence limits at the requested X values
                '==========================================================================================
                If gi.NXVals <> 0 Then

                    PredLine = 0
                    For i2 = 1 To gi.NXVals
                        If PredLine = 0 Then
                            PredLine = 1
                            'print the printing part of the model name
                            MonteCarloComparisons.WriteHeading2(StringTable.ReadString(953146), gi, CFG(GrpIndex), heInfo)
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(567592), 0, StringTable.ReadString(370220) & gi.CLAlpha, 0, StringTable.ReadString(370291) & gi.CLAlpha, 0, heInfo)
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(953225), 0, StringTable.ReadString(649386), 0, StringTable.ReadString(649386), 0, heInfo)
                            AutoReportModule.Invoke(gi.FPT.LabX, 0, gi.FPT.LabY, 0, StringTable.ReadString(848905), 0, StringTable.ReadString(848905), 0, heInfo)
                        End If
                        ' PredictValue fills the shared Row for gi.XVals(i2), and only Yhat, LCL
                        ' and UCL are printed from it.
                        CurveModels.PredictValue(1, gi.XVals(i2), gi, CFG(GrpIndex), Row)
                        AutoReportModule.AppendValues(ListSamples.FormatNumberValue(gi.XVals(i2), gi.FmtX), gi.Dbl, ListSamples.FormatNumberValue(Row.Yhat, gi.FmtY), gi.Dbl,
                                        ListSamples.FormatNumberValue(Row.LCL, gi.FmtY), gi.Dbl, ListSamples.FormatNumberValue(Row.UCL, gi.FmtY), gi.Dbl, heInfo, "", 0)
                    Next i2
                    AutoReportModule.ApplyKeepTogetherLayout(heInfo, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

                End If
            ' Case 11 lists each group's error sums of squares, then tests whether separate fits
            ' per group beat the single fit stored in CFG(0). It needs at least two groups.
            Case 11
                '=============================================================================================
                'Print the ANOVA tables for the F-test for each group
                '=============================================================================================
                If (gi.NGrps <= 1) Then Exit Sub
                PredLine = 0
                ' The loop runs one step past gi.NGrps so that the CFG(0) row comes last; GrpIndex
                ' is left at 0 for the caller.
                NGrps = gi.NGrps + 1
                ' tval1 collects the summed per-group SSError and km the summed per-group error
                ' degrees of freedom; both start at zero and take in only groups with positive
                ' degrees of freedom.
                tval1 = 0
                km = 0
                For i = 1 To NGrps
                    If (i <= gi.NGrps) Then
                        GrpIndex = i
                    Else
                        GrpIndex = 0
                    End If
                    If (PredLine = 0) Then
                        PredLine = 1
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(953242), 0, heInfo)
                        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(583595), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(887302), 0, StringTable.ReadString(825390), 0, heInfo)
                        AutoReportModule.Invoke(gi.GVarName, 0, StringTable.ReadString(623568), 0, StringTable.ReadString(953124), 0, StringTable.ReadString(656345), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(294830), 0, heInfo)
                    End If
                    Dim n(7) As Object
                    If (GrpIndex = 0) Then
                        n(1) = StringTable.ReadString(622431)
                    Else
                        n(1) = CFG(GrpIndex).GroupLabel
                        If (CFG(GrpIndex).SumCnt - CFG(GrpIndex).NumParms > 0.0) Then
                            ' The CFG(0) row is never added in, so the totals cover the separate
                            ' group fits only.
                            km += CFG(GrpIndex).SumCnt - CFG(GrpIndex).NumParms
                            tval1 += CFG(GrpIndex).SSError
                        End If
                    End If
                    n(2) = CFG(GrpIndex).SumCnt
                    n(3) = CFG(GrpIndex).iter
                    n(4) = ListSamples.FormatNumberValue(CFG(GrpIndex).R2, StringTable.ReadString(560280))
                    n(5) = CFG(GrpIndex).SumCnt - CFG(GrpIndex).NumParms
                    n(6) = ListSamples.FormatNumberValue(CFG(GrpIndex).SSError, gi.FmtSS)
                    ' Mean square error is SSError divided by the degrees of freedom; if it cannot
                    ' be computed (negative SSError or degrees of freedom 0 or less), -1.7E+308 is
                    ' used instead.
                    If (CFG(GrpIndex).SSError >= 0.0) Then
                        If (CFG(GrpIndex).SumCnt - CFG(GrpIndex).NumParms > 0.0) Then
                            tval = CFG(GrpIndex).SSError / (CFG(GrpIndex).SumCnt - CFG(GrpIndex).NumParms)
                        Else
                            tval = -1.7E+308
                        End If
                    Else
                        tval = -1.7E+308
                    End If
                    n(7) = ListSamples.FormatNumberValue(tval, gi.FmtSS)
                    If (Len(n(1)) > gi.SkipLineAfter) Then
                        AutoReportModule.WriteCell(n(1), 0, heInfo, 2, False, False, "", StringTable.ReadString(50523), 0)
                        AutoReportModule.AppendValues("", 0, n(2), gi.Dbl, n(3), gi.Dbl, n(4), gi.Dbl, n(5), gi.Dbl, n(6), gi.Dbl, n(7), gi.Dbl, heInfo, "", 0)
                    Else
                        AutoReportModule.AppendValues(n(1), 0, n(2), gi.Dbl, n(3), gi.Dbl, n(4), gi.Dbl, n(5), gi.Dbl, n(6), gi.Dbl, n(7), gi.Dbl, heInfo, "", 0)
                    End If
                Next i
                ' Model degrees of freedom for the comparison are (groups - 1) times the parameter
                ' count of CFG(0). For example, 3 groups and 2 parameters give 4.
                dfModel = (gi.NGrps - 1) * CFG(0).NumParms
                ' Every test statistic starts at -1.7E+308 and keeps that value unless the
                ' conditions below allow it to be computed.
                MSModel = -1.7E+308
                tvalk1 = -1.7E+308
                del = -1.7E+308
                FRatio = -1.7E+308
                MSError = -1.7E+308
                tval = -1.7E+308
                ' The extra sum of squares is the CFG(0) error minus the summed group errors, and
                ' the test runs only if that difference is positive. For example, 50 - 30 = 20.
                If ((CFG(0).SSError - tval1) > 0.0) Then
                    tvalk1 = CFG(0).SSError - tval1
                    If (CFG(0).SSCTotal > 0.0) Then
                        ' This R2 for the separate fits is 1 - summed SSError / SSCTotal of
                        ' CFG(0), clamped to the range 0 to 1.
                        tval = 1 - tval1 / CFG(0).SSCTotal
                        If (tval > 1.0) Then tval = 1.0#
                        If (tval < 0.0) Then tval = 0.0#
                    End If
                    If (dfModel > 0.0) Then
                        ' Continuing the example with 8 error degrees of freedom per group (km =
                        ' 24): MSModel = 20/4 = 5, MSError = 30/24 = 1.25 and FRatio = 4. The
                        ' p-value is 1 minus the F distribution CDF at 4 with 4 and 24 degrees of
                        ' freedom.
                        MSModel = tvalk1 / dfModel
                        If (tval1 > 0.0 And km > 0.0) Then
                            MSError = tval1 / km
                            FRatio = MSModel / MSError
                            del = 1 - DistributionFunctions.FDistributionCdf(FRatio, dfModel, km)
                        End If
                    End If
                End If
                ' The summary row under the group table leaves its count and iteration cells empty
                ' and shows the combined R2, km, the summed SSError and MSError.
                Dim n1(7) As Object
                n1(4) = ListSamples.FormatNumberValue(tval, StringTable.ReadString(560280))
                n1(5) = km
                n1(6) = ListSamples.FormatNumberValue(tval1, gi.FmtSS)
                n1(7) = ListSamples.FormatNumberValue(MSError, gi.FmtSS)
                AutoReportModule.AppendValues(StringTable.ReadString(826653), 0, "", gi.Dbl, "", gi.Dbl, n1(4), gi.Dbl, n1(5), gi.Dbl, n1(6), gi.Dbl, n1(7), gi.Dbl, heInfo, "", 0)
                AutoReportModule.ApplyKeepTogetherLayout(heInfo, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

                ' A second small table follows, with a model row (degrees of freedom, mean square,
                ' F and probability) and an error row.
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(953311), 0, heInfo)
                AutoReportModule.Invoke(StringTable.ReadString(953358), 0, "", 0, "", 0, "", 0, StringTable.ReadString(305760), 0, heInfo)
                AutoReportModule.Invoke(StringTable.ReadString(953371), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(825390), 0, StringTable.ReadString(953384), 0, StringTable.ReadString(870809), 0, heInfo)
                ReDim n1(7)
                n1(1) = dfModel
                n1(2) = ListSamples.FormatNumberValue(MSModel, gi.FmtSS)
                n1(3) = ListSamples.FormatNumberValue(FRatio, StringTable.ReadString(560267))
                n1(4) = ListSamples.FormatNumberValue(del, gi.FmtPr)
                AutoReportModule.AppendValues(StringTable.ReadString(306738), 0, n1(1), gi.Dbl, n1(2), gi.Dbl, n1(3), gi.Dbl, n1(4), gi.Dbl, heInfo, "", 0)
                ' ReDim clears the array, so n1(3) is Nothing in the error row and its cell prints
                ' blank.
                ReDim n1(7)
                n1(1) = km
                n1(2) = ListSamples.FormatNumberValue(MSError, gi.FmtSS)
                AutoReportModule.AppendValues(StringTable.ReadString(294830), 0, n1(1), gi.Dbl, n1(2), gi.Dbl, n1(3), gi.Dbl, heInfo, "", 0)
                AutoReportModule.ApplyKeepTogetherLayout(heInfo, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            ' Case 12 lists a stored comparison value for each pair of groups from gi.MCXXC, and
            ' needs at least two groups.
            Case 12
                '========================================================================================
                'Print the Multiple Comparisons for all pairs of groups.
                '========================================================================================
                If (gi.NGrps <= 1) Then Exit Sub
                PredLine = 0
                ' With three or more groups the loop starts at i = 0 to add one overall row ahead
                ' of the pairs; with exactly two groups only the single pair is printed.
                If (gi.NGrps > 2) Then
                    iptr = 0
                Else
                    iptr = 1
                End If
                For i = iptr To gi.NGrps - 1
                    ' Pairs are (i, k) with i < k, so each unordered pair appears once. Example
                    ' with 3 groups: overall, 1-2, 1-3, 2-3.
                    For k = i + 1 To gi.NGrps
                        If (PredLine = 0) Then
                            PredLine = 1
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(953399), 0, heInfo)
                            AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(43489), 0, heInfo)
                            AutoReportModule.Invoke(StringTable.ReadString(953358), 0, StringTable.ReadString(953472), 0, StringTable.ReadString(953499), 0, StringTable.ReadString(953522), 0, heInfo)
                            AutoReportModule.Invoke(StringTable.ReadString(953371), 0, StringTable.ReadString(870809), 0, StringTable.ReadString(953539), 0, StringTable.ReadString(953554), 0, heInfo)
                        End If
                        Dim n(7) As Object
                        ' For i = 0, k is set to gi.NGrps, which makes Next k end the inner loop
                        ' after one pass, so the overall row (read from MCXXC(0, 0)) is printed
                        ' exactly once.
                        If (i = 0) Then
                            k = gi.NGrps
                            n(1) = StringTable.ReadString(306738)
                            n(2) = ListSamples.FormatNumberValue(gi.MCXXC(0, 0), gi.FmtPr)
                            ' MCCount and MCNXVals come from gi, not from the pair, so every row
                            ' shows the same values in those columns.
                            n(3) = gi.MCCount
                            n(4) = gi.MCNXVals
                        Else
                            n(1) = CFG(i).GroupLabel & StringTable.ReadString(566694) & CFG(CInt(k)).GroupLabel
                            n(2) = ListSamples.FormatNumberValue(gi.MCXXC(i, CInt(k)), gi.FmtPr)
                            n(3) = gi.MCCount
                            n(4) = gi.MCNXVals
                        End If
                        If (Len(n(1)) > gi.SkipLineAfter) Then
                            AutoReportModule.WriteCell(n(1), 0, heInfo, 2, False, False, "", StringTable.ReadString(50523), 0)
                            AutoReportModule.AppendValues("", 0, n(2), gi.Dbl, n(3), gi.Dbl, n(4), gi.Dbl, heInfo, "", 0)
                        Else
                            AutoReportModule.AppendValues(n(1), 0, n(2), gi.Dbl, n(3), gi.Dbl, n(4), gi.Dbl, heInfo, "", 0)
                        End If
                    Next k
                Next i
                ' The footer reports the random seed through TextBuilder.FormatSeed, which also
                ' receives whether the seed was generated.
                AutoReportModule.AddFooterText(TextBuilder.FormatSeed(gi.BT.RandomSeed, gi.BT.SeedWasGenerated, StringTable.ReadString(437982)), 0, heInfo, 0)
                AutoReportModule.ApplyKeepTogetherLayout(heInfo, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            ' Case 13 prints the bootstrap results for the group: parameter rows, then
            ' confidence-limit and prediction-limit rows at each bootstrap X value, then footers
            ' describing the method and the seed.
            Case 13
                '===========================================================================
                'Print the results for the Michaelis-Menten Model using Bootstrapping
                '===========================================================================
                If (CFG(GrpIndex).BT.NAlphas < 6) Then
                    NumPtrsforAlphaPrt = 6
                Else
                    NumPtrsforAlphaPrt = CFG(GrpIndex).BT.NAlphas
                End If

                ' WriteFitHeader writes the section heading before the Trouble check, so the
                ' heading still appears when the bootstrap results are replaced by a message.
                WriteFitHeader(ProcPart, GrpIndex, gi, CFG, Rl, heInfo)
                ' A nonzero Trouble flag prints a single message block and ends the method without
                ' any bootstrap rows.
                If (CFG(GrpIndex).BT.Trouble <> 0) Then
                    AutoReportModule.AppendFormattedNumber("", 0, heInfo, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(953577), 0, heInfo, 3)
                    AutoReportModule.ApplyKeepTogetherLayout(heInfo, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

                    Exit Sub
                End If

                ' One block per parameter, built from MRB.B(i) at each of the group's NAlphas
                ' alpha levels; PrecisionR is passed as 0.
                For i = 1 To CFG(GrpIndex).NumParms
                    NCStr1 = CFG(GrpIndex).BName0(i)
                    Call RegressionReport3.WriteBootDetailRows(NCStr1, gi.FmtB, gi.FmtPr, CFG(GrpIndex).BT.MRB.B(i), CFG(GrpIndex).BT.NAlphas,
                                  CFG(GrpIndex).BT.Alpha, PrecisionR, heInfo)
                Next i
                ' Confidence-limit blocks for the mean response, one per bootstrap X value; each
                ' title joins fixed text, the Y and X labels and the X value formatted with FmtX.
                For i = 1 To CFG(GrpIndex).BT.NXVals
                    SenArr = {StringTable.ReadString(953831), gi.FPT.LabY, StringTable.ReadString(953912),
                              gi.FPT.LabX, StringTable.ReadString(566560), ListSamples.FormatNumberValue(CFG(GrpIndex).BT.XVals(i), gi.FmtX)}
                    NCStr1 = String.Concat(SenArr)
                    Call RegressionReport3.WriteBootDetailRows(NCStr1, gi.FmtY, gi.FmtPr, CFG(GrpIndex).BT.MRB.YCL(i), CFG(GrpIndex).BT.NAlphas,
                                  CFG(GrpIndex).BT.Alpha, PrecisionR, heInfo)
                Next i
                For i = 1 To CFG(GrpIndex).BT.NXVals
                    SenArr = {StringTable.ReadString(953925), gi.FPT.LabY, StringTable.ReadString(953912),
                              gi.FPT.LabX, StringTable.ReadString(566560), ListSamples.FormatNumberValue(CFG(GrpIndex).BT.XVals(i), gi.FmtX)}
                    NCStr1 = String.Concat(SenArr)
                    ' FirstSectionTitle is set to 1 before each prediction-limit block, which the
                    ' confidence-limit blocks above do not do.
                    heInfo.FirstSectionTitle = 1
                    Call RegressionReport3.WriteBootDetailRows(NCStr1, gi.FmtY, gi.FmtPr, CFG(GrpIndex).BT.MRB.YPL(i), CFG(GrpIndex).BT.NAlphas,
                                  CFG(GrpIndex).BT.Alpha, PrecisionR, heInfo)
                Next i
                ' The footer sentence picks one of two texts for the bootstrap method and one of
                ' two for the interval type, then adds the sample count Nb.
                If CFG(GrpIndex).BT.Method = 0 Then
                    NCStr1 = StringTable.ReadString(868294)
                Else
                    NCStr1 = StringTable.ReadString(58383)
                End If
                If CFG(GrpIndex).BT.CL_Type = 0 Then
                    NCStr2 = StringTable.ReadString(148695)
                Else
                    NCStr2 = StringTable.ReadString(954008)
                End If
                SenArr = {StringTable.ReadString(954029), NCStr1, StringTable.ReadString(954066), NCStr2,
                          StringTable.ReadString(954119), CStr(CFG(GrpIndex).BT.Nb), StringTable.ReadString(37484)}
                NCStr1 = String.Concat(SenArr)
                AutoReportModule.AddFooterText(NCStr1, 0, heInfo, 0)


                NCStr1 = TextBuilder.FormatSeed(gi.BT.RandomSeed, gi.BT.SeedWasGenerated, StringTable.ReadString(566560)) & StringTable.ReadString(201514)
                AutoReportModule.AddFooterText(NCStr1, 0, heInfo, 0)

                NCStr1 = ""
                NCStr2 = ""
                ' Columns 2 and 3 have their spacing scaled by 0.5 before the final layout is
                ' applied.
                AutoReportModule.ScaleColumnSpacings(New Integer() {2, 3}, 0.5F, heInfo)
                AutoReportModule.ApplyKeepTogetherLayout(heInfo, MatrixPrintHelpers.Defaults.Left, False, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

                Exit Sub

            ' Case 14 repeats the pairwise layout of case 12 for each parameter, reading the
            ' per-parameter values in gi.MCBBC; it needs at least two groups.
            Case 14
                '=======================================================================================
                'Print the Multiple Comparisons of Beta Estimates for all pairs of groups.
                '=======================================================================================
                If (gi.NGrps <= 1) Then Exit Sub
                PredLine = 0
                If (gi.NGrps > 2) Then
                    iptr = 0
                Else
                    iptr = 1
                End If

                ' The parameter count comes from CFG(1), so every group is assumed to have the
                ' same number of parameters as the first.
                For m = 1 To CFG(1).NumParms
                    For i = iptr To gi.NGrps - 1
                        For k = i + 1 To gi.NGrps
                            If (PredLine = 0) Then
                                PredLine = 1
                                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(954164), 0, heInfo)
                                AutoReportModule.Invoke(StringTable.ReadString(953358), 0, StringTable.ReadString(822346), 0, StringTable.ReadString(953472), 0, StringTable.ReadString(953499), 0, heInfo)
                                AutoReportModule.Invoke(StringTable.ReadString(953522), 0, StringTable.ReadString(953371), 0, StringTable.ReadString(870809), 0, StringTable.ReadString(835720), 0, heInfo)
                            End If
                            Dim n(7) As Object
                            ' As in case 12, setting k to gi.NGrps when i = 0 limits the overall
                            ' row to one per parameter; it reads MCBBC(0, 0, m) and names the
                            ' parameter from CFG(0).
                            If (i = 0) Then
                                k = gi.NGrps
                                n(1) = StringTable.ReadString(306738)
                                n(2) = CFG(i).BName0(m)
                                n(3) = ListSamples.FormatNumberValue(gi.MCBBC(0, 0, m), gi.FmtPr)
                                n(4) = gi.MCCount
                            Else
                                n(1) = CFG(i).GroupLabel & StringTable.ReadString(566694) & CFG(CInt(k)).GroupLabel
                                n(2) = CFG(i).BName0(m)
                                n(3) = ListSamples.FormatNumberValue(gi.MCBBC(i, CInt(k), m), gi.FmtPr)
                                n(4) = gi.MCCount
                            End If
                            If (Len(n(1)) > gi.SkipLineAfter) Then
                                AutoReportModule.WriteCell(n(1), 0, heInfo, 2, False, False, "", StringTable.ReadString(50523), 0)
                                AutoReportModule.AppendValues("", 0, n(2), gi.Dbl, n(3), gi.Dbl, n(4), gi.Dbl, heInfo, "", 0)
                            Else
                                AutoReportModule.AppendValues(n(1), 0, n(2), gi.Dbl, n(3), gi.Dbl, n(4), gi.Dbl, heInfo, "", 0)
                            End If
                        Next k
                    Next i
                Next m

                AutoReportModule.AddFooterText(TextBuilder.FormatSeed(gi.BT.RandomSeed, gi.BT.SeedWasGenerated, StringTable.ReadString(437982)), 0, heInfo, 0)
                ' The parameter-name column (2) is left-justified, while the rest of the table
                ' stays centered.
                AutoReportModule.SetColumnJustificationAt(2, MatrixPrintHelpers.Defaults.Left, heInfo)
                AutoReportModule.ApplyKeepTogetherLayout(heInfo, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Select
    End Sub

End Class
End Namespace
