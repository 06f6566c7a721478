' Writes one numbered section of a grouped time-to-event report into the report builder Fm; RowIn
' chooses the section (0 to 13), and any other value writes nothing. Each case adds a note line to
' the form's notes box, sets a title and heading rows through AutoReportModule, and appends rows
' built from the summary k and the per-observation array km. Each case then ends with a
' keep-together layout call. Cases 4, 5 and 6 store the last group they print in k.GroupCount, and
' cases 1 and 7 read it to choose the group they list, so the order of section calls decides which
' group those listings show. The comparison sections return at once when there is only one group.
Namespace Reporting
Partial Module HazardRatioCalculator

    ''' <summary>
    ''' Every argument is ByRef, so the writes this routine makes into k, such as k.GroupCount in
    ''' cases 4 to 6, stay visible to the caller after it returns. km is read at indexes 1 to
    ''' k.SampleCount. TestLabels is read at k1 + 40 for test names and at k1 + 50 for a second
    ''' per-test label. Xlim supplies the rulers at indexes 4, 8, 13 and 14.
    ''' </summary>
    Sub WriteReportSection(ByRef RowIn As Integer, ByRef k As ChartParameterTypes.KMType, ByRef km As ChartParameterTypes.KMRowType(), _
                           ByRef TestLabels() As String, ByRef Xlim() As Reporting2.RulerType, _
                           ByRef Fm As Reporting2.HeType, ByRef Frm As ZENDEZO.PanelFrm)

        ' K6 is the index of the first text cell in t2. It is 1 when a group-label column leads
        ' the row. It is 0 in single-group layouts, where the label lands in t2(0), a slot never
        ' passed to AppendValues, so the label is simply not printed.
        Dim K6 As Integer
        ' t2 holds one output row. Because it is Object, it can mix formatted strings with raw
        ' numbers such as times, risk and counts. Each ReDim empties it, so any cell a branch does
        ' not set stays Nothing.
        Dim t2() As Object
        Dim TimeTarg As Double
        Dim LowC As Double
        Dim UpC As Double
        Dim PairLabel As String
        Dim MaxCurr As Integer
        Dim MaxCurr2 As Integer
        Dim Risk1 As Double
        Dim Tmp2 As Double
        Dim cCum As Double
        Dim j2 As Integer
        Dim Curr As Integer
        Dim Curr2 As Integer
        Dim CurrT As Integer
        Dim G1 As Integer
        Dim G2 As Integer
        Dim k1 As Integer
        Dim k4 As Integer
        Dim Next2 As Integer
        ' GotMatch is set to 1 in cases 4 and 6 when the failure row being examined is the one
        ' whose estimates belong to the target time.
        Dim GotMatch As Integer
        ' FracT stays 0 until a row has been written for the current target and group. The "before
        ' the first failure" default depends on it still being 0.
        Dim FracT As Double
        Dim ConLimits As Integer
        Dim Quantile As Double
        Dim ZA As Double
        Dim J1 As Integer
        Dim CAStr As String
        Dim ConNote As String
        Dim LastRow As Integer
        Dim MinCensor As Double
        Dim MinFail As Double
        Dim ColTitle2() As String
        Dim ColLow() As String
        Dim ColUp() As String
        Dim ColUp2() As String
        Dim RowTitle() As String
        Dim MaxStr As String
        Dim WarningFlag As Boolean
        Dim Note5 As String
        Dim Thecalctype As String
        Dim min1 As Double
        Dim min2 As Double
        Dim min3 As Double
        Dim min4 As Double
        Dim min5 As Double
        Dim min6 As Double

        Select Case RowIn

            Case 0

                With Frm
                    ' Each section first adds its own note line to the form's notes box, before
                    ' any title or row reaches Fm; the note is written even when the loops below
                    ' produce no rows.
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(631762))
                End With

                ' J1 is 0 until the title and headings have been written. This makes them appear
                ' exactly once, ahead of the first data row.
                J1 = 0
                ' There is one block of three rows per group, plus one more block for the overall
                ' totals when there are several groups. For example, 3 groups give LastRow 4,
                ' while a single group gives 1 and no overall block.
                LastRow = If(k.NumGroups > 1, k.NumGroups + 1, k.NumGroups)
                ' Both minima start at the +1.7E+308 sentinel, so the first real group value
                ' replaces it through Math.Min. If no group supplies a real value they stay at the
                ' sentinel, and the overall minimum cells are left empty.
                MinFail = 1.7E+308
                MinCensor = 1.7E+308

                For Curr2 = 1 To LastRow
                    If (J1 = 0) Then
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(626544), 0, Fm)
                        If (k.NumGroups > 1) Then
                            ' Both branches set seven tab stops on Xlim(8) and then apply them.
                            ' Only the multi-group heading row includes the leading label heading,
                            ' and K6 shifts the data cells to match that extra column.
                            AutoReportModule.SetTabs(Xlim(8), 7, 0.5, 2.0#, 3.4, 4.4, 5.4, 6.4, 7.4, 0, 0, 1, 1, 1, 1, 1)
                            AutoReportModule.ApplyRulerJustifications(Xlim(8), Fm)
                            K6 = 1
                            AutoReportModule.Invoke(StringTable.ReadString(112786), 0, StringTable.ReadString(455684), 0, StringTable.ReadString(145154), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(1016540), 0, StringTable.ReadString(83264), 0, StringTable.ReadString(83279), 0, Fm)
                        Else
                            AutoReportModule.SetTabs(Xlim(8), 7, 0.5, 2.0#, 3.0#, 4.0#, 5.0#, 6.0#, 6.5, 0, 1, 1, 1, 1, 1, 1)
                            AutoReportModule.ApplyRulerJustifications(Xlim(8), Fm)
                            K6 = 0
                            AutoReportModule.Invoke(StringTable.ReadString(455684), 0, StringTable.ReadString(145154), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(1016540), 0, StringTable.ReadString(83264), 0, StringTable.ReadString(83279), 0, Fm)
                        End If
                        J1 = 1
                    End If

                    ' Rows for positions 1 to NumGroups come from each group's own totals. The
                    ' extra position NumGroups + 1 is the overall block, built from k's totals.
                    If (Curr2 <= k.NumGroups) Then
                        ' Each group gets three rows, in this order: failures, censored and total.
                        For k1 = 1 To 3
                            ' GOrder maps a display position to a group index, so groups print in
                            ' GOrder's order while every value is read through j2.
                            j2 = k.GOrder(Curr2)
                            With k.KMGroups(j2)
                                ReDim t2(7)
                                If (k1 = 1) Then
                                    ' The group label goes in the first of the three rows only;
                                    ' the second and third rows leave the label cell blank.
                                    t2(K6) = k.GroupLabels(j2)
                                Else
                                    t2(K6) = ""
                                End If
                                Select Case k1
                                    Case 1
                                        t2(K6 + 1) = StringTable.ReadString(868317)
                                        t2(K6 + 2) = ListSamples.FormatNumberValue(.NumRowsFail, 0)
                                        t2(K6 + 3) = ListSamples.FormatNumberValue(.SumRowsFail, 0)
                                        ' This is the share of the group's own rows that failed.
                                        ' For example, 30 failed and 20 censored give 100 * 30 /
                                        ' 50 = 60, followed by the string appended after every
                                        ' percentage.
                                        t2(K6 + 4) = ListSamples.FormatNumberValue(100.0# * .SumRowsFail / (.SumRowsCensor + .SumRowsFail), k.FmtRatio) & StringTable.ReadString(29421)
                                        ' Comparing absolute values skips both the +1.7E+308 and
                                        ' the -1.7E+308 sentinels. A group with no recorded
                                        ' failure time therefore leaves its min and max cells
                                        ' empty.
                                        If (Math.Abs(.TMinFail) <> Math.Abs(-1.7E+308)) Then
                                            t2(K6 + 5) = .TMinFail
                                            ' Only real failure minima feed the overall minimum
                                            ' that the totals block prints later.
                                            MinFail = Math.Min(.TMinFail, MinFail)
                                        End If
                                        If (Math.Abs(.TMaxFail) <> Math.Abs(-1.7E+308)) Then
                                            t2(K6 + 6) = .TMaxFail
                                        End If
                                    Case 2
                                        t2(K6 + 1) = StringTable.ReadString(868330)
                                        t2(K6 + 2) = ListSamples.FormatNumberValue(.NumRowsCensor, 0)
                                        t2(K6 + 3) = ListSamples.FormatNumberValue(.SumRowsCensor, 0)
                                        t2(K6 + 4) = ListSamples.FormatNumberValue(100.0# * .SumRowsCensor / (.SumRowsCensor + .SumRowsFail), k.FmtRatio) & StringTable.ReadString(29421)
                                        If (Math.Abs(.TMinCensor) <> Math.Abs(-1.7E+308)) Then
                                            t2(K6 + 5) = .TMinCensor
                                            MinCensor = Math.Min(.TMinCensor, MinCensor)
                                        End If
                                        If (Math.Abs(.TMaxCensor) <> Math.Abs(-1.7E+308)) Then
                                            t2(K6 + 6) = .TMaxCensor
                                        End If
                                    Case Else
                                        t2(K6 + 1) = StringTable.ReadString(525888)
                                        t2(K6 + 2) = ListSamples.FormatNumberValue(.NumRowsFail + .NumRowsCensor, 0)
                                        t2(K6 + 3) = ListSamples.FormatNumberValue(.SumRowsCensor + .SumRowsFail, 0)
                                        ' The total row shows the group's share of all rows in k,
                                        ' not of its own rows; for example, 50 of 200 gives 25.
                                        ' With several groups an extra string follows the
                                        ' percentage.
                                        t2(K6 + 4) = ListSamples.FormatNumberValue(100.0# * (.SumRowsCensor + .SumRowsFail) / (k.SumRowsCensor + k.SumRowsFail), k.FmtRatio) & StringTable.ReadString(29421) & If(k.NumGroups > 1, StringTable.ReadString(195739), "")
                                        If (Math.Abs(.TMin) <> Math.Abs(-1.7E+308)) Then
                                            t2(K6 + 5) = .TMin
                                        End If
                                        If (Math.Abs(.TMax) <> Math.Abs(-1.7E+308)) Then
                                            t2(K6 + 6) = .TMax
                                        End If
                                End Select
                                ' Cells go out as t2(1) to t2(7). In the single-group layout (K6 =
                                ' 0), the label in t2(0) is dropped and t2(7) stays empty. The
                                ' first two cells are passed with precision 0, and the rest with
                                ' k.DoublePrecision.
                                AutoReportModule.AppendValues(t2(1), 0, t2(2), 0, t2(3), k.DoublePrecision, t2(4), k.DoublePrecision, t2(5), k.DoublePrecision, t2(6), k.DoublePrecision, t2(7), k.DoublePrecision, Fm, "", 0)
                            End With
                        Next
                    Else
                        ' This is the overall block, with the same three rows as a group but read
                        ' from k's totals and from the minima gathered above. It runs only when
                        ' NumGroups > 1, so K6 is 1 here, and the fixed indexes 1 to 7 line up
                        ' with the group rows.
                        For k1 = 1 To 3
                            ReDim t2(7)
                            If (k1 = 1) Then
                                t2(1) = StringTable.ReadString(622431)
                            Else
                                t2(K6) = ""
                            End If
                            Select Case k1
                                Case 1
                                    t2(2) = StringTable.ReadString(868317)
                                    t2(3) = ListSamples.FormatNumberValue(k.NumRowsFail, 0)
                                    t2(4) = ListSamples.FormatNumberValue(k.SumRowsFail, 0)
                                    t2(5) = ListSamples.FormatNumberValue(100.0# * k.SumRowsFail / (k.SumRowsCensor + k.SumRowsFail), k.FmtRatio) & StringTable.ReadString(29421)
                                    ' The overall minimum is shown only when at least one group
                                    ' supplied a real value.
                                    If (Math.Abs(MinFail) <> Math.Abs(-1.7E+308)) Then
                                        t2(6) = MinFail
                                    End If
                                    ' The overall maximum also requires a real minimum. So a real
                                    ' k.TMaxFail with no group minimum still prints nothing.
                                    If ((Math.Abs(k.TMaxFail) <> Math.Abs(-1.7E+308)) And (Math.Abs(MinFail) <> Math.Abs(-1.7E+308))) Then
                                        t2(7) = k.TMaxFail
                                    End If
                                Case 2
                                    t2(2) = StringTable.ReadString(868330)
                                    t2(3) = ListSamples.FormatNumberValue(k.NumRowsCensor, 0)
                                    t2(4) = ListSamples.FormatNumberValue(k.SumRowsCensor, 0)
                                    t2(5) = ListSamples.FormatNumberValue(100.0# * k.SumRowsCensor / (k.SumRowsCensor + k.SumRowsFail), k.FmtRatio) & StringTable.ReadString(29421)
                                    If (Math.Abs(MinCensor) <> Math.Abs(-1.7E+308)) Then
                                        t2(6) = MinCensor
                                    End If
                                    If ((Math.Abs(k.TMaxCensor) <> Math.Abs(-1.7E+308)) And (Math.Abs(MinCensor) <> Math.Abs(-1.7E+308))) Then
                                        t2(7) = k.TMaxCensor
                                    End If
                                Case Else
                                    t2(2) = StringTable.ReadString(525888)
                                    t2(3) = ListSamples.FormatNumberValue(k.NumRowsFail + k.NumRowsCensor, 0)
                                    t2(4) = ListSamples.FormatNumberValue(k.SumRowsCensor + k.SumRowsFail, 0)
                                    ' The total row divides the overall count by itself, so any
                                    ' nonzero total shows 100.
                                    t2(5) = ListSamples.FormatNumberValue(100.0# * (k.SumRowsCensor + k.SumRowsFail) / (k.SumRowsCensor + k.SumRowsFail), k.FmtRatio) & StringTable.ReadString(29421)
                                    ' Either minimum may still be the sentinel, and Math.Min still
                                    ' returns the real one. For example, MinFail 3 with MinCensor
                                    ' at +1.7E+308 gives 3.
                                    If ((Math.Abs(MinFail) <> Math.Abs(-1.7E+308)) Or (Math.Abs(MinCensor) <> Math.Abs(-1.7E+308))) Then
                                        t2(6) = Math.Min(MinFail, MinCensor)
                                    End If
                                    If (Math.Abs(k.TMax) <> Math.Abs(-1.7E+308)) Then
                                        t2(7) = k.TMax
                                    End If
                            End Select
                            AutoReportModule.AppendValues(t2(1), 0, t2(2), 0, t2(3), k.DoublePrecision, t2(4), k.DoublePrecision, t2(5), k.DoublePrecision, t2(6), k.DoublePrecision, t2(7), k.DoublePrecision, Fm, "", 0)
                        Next
                    End If
                    ' AppendRow closes each three-row block, including the overall block.
                    AutoReportModule.AppendRow(Fm)
                Next

                ' The footer note is added only when the overall block was written, which means
                ' only with several groups.
                If (k.NumGroups > 1) Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1151651), 0, Fm, 0)
                End If
                AutoReportModule.ApplyKeepTogetherLayout(Fm, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0#, 0.25, 0.5#, 4, 0.5#, 0.5#, 0.5#, 0.5#, 0.25, 0.25, 0.25, 0.5#, 0.5#)

            Case 1
                ' The group comes from k.GroupCount, which this routine itself overwrites in cases
                ' 4, 5 and 6 with the last group they print.
                j2 = k.GroupCount
                ' If the group has no rows, or more rows than GlobalSettings.DefaultRowHeight
                ' allows, the whole listing is skipped, including its note line.
                If (k.KMGroups(j2).N = 0 Or k.KMGroups(j2).N > GlobalSettings.DefaultRowHeight) Then Exit Sub

                With Frm
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1151714))
                End With

                J1 = 0
                ' cCum is the running total of Count over this group's failure rows only; censored
                ' rows repeat the current total.
                cCum = 0.0#

                ' SetEightTabs prepares the Xlim(4) ruler used by this listing. Case 7 applies the
                ' same ruler without setting its tabs again.
                AutoReportModule.SetEightTabs(Xlim(4), 8, 0.5, 2.0#, 3.0#, 4.0#, 5.0#, 5.7, 6.35, 7.0#, 0, 1, 1, 1, 1, 1, 1, 1)

                ' km is scanned in index order and only rows of group j2 are listed, so the
                ' listing follows km's order.
                For Curr = 1 To k.SampleCount
                    With km(Curr)
                        If (.GroupNum = j2) Then
                            ' The title and three heading rows are written when the first row of
                            ' the group is found. A group with no km rows writes nothing beyond
                            ' the note line.
                            If (J1 = 0) Then
                                If (k.NumGroups = 1) Then
                                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(641801), 0, Fm)
                                Else
                                    ' With several groups, the title names the grouping variable
                                    ' and this group's label.
                                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1151817) & k.GroupName & StringTable.ReadString(566560) & k.GroupLabels(j2), 0, Fm)
                                End If
                                AutoReportModule.ApplyRulerJustifications(Xlim(4), Fm)
                                ReDim t2(8)
                                AutoReportModule.Invoke(StringTable.ReadString(1132370), 0, StringTable.ReadString(828412), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, "", 0, "", 0, "", 0, Fm)
                                AutoReportModule.Invoke(StringTable.ReadString(193483), 0, StringTable.ReadString(225716), 0, StringTable.ReadString(294830), 0, k.CLAlphaStr & StringTable.ReadString(938636), 0, k.CLAlphaStr & StringTable.ReadString(938636), 0, StringTable.ReadString(1016779), 0, "", 0, StringTable.ReadString(525888), 0, Fm)
                                AutoReportModule.Invoke(StringTable.ReadString(306726), 0, StringTable.ReadString(1151916), 0, StringTable.ReadString(1151925), 0, StringTable.ReadString(1151940), 0, StringTable.ReadString(1151940), 0, StringTable.ReadString(911510), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(1016766), 0, Fm)
                                J1 = 1
                            End If

                            ' A fresh, empty row is made for each observation, so survival values
                            ' from an earlier failure row never carry into a censored row.
                            ReDim t2(8)
                            t2(1) = Format(.Time, k.FmtTime)
                            ' Censor = 0 marks a censored row. The time gets a marker string, the
                            ' four survival cells stay empty, and Count is not added to cCum. For
                            ' example, failure rows with counts 2 and 1 around a censored row of
                            ' count 1 give cumulative values 2, 2, 3.
                            If (.Censor = 0) Then
                                t2(1) = t2(1) & StringTable.ReadString(393449)
                            Else
                                t2(2) = ListSamples.FormatNumberValue(.ST.Value, k.FmtPct)
                                t2(3) = ListSamples.FormatNumberValue(.ST.SE, k.FmtPct)
                                t2(4) = ListSamples.FormatNumberValue(.ST.Lower, k.FmtPct)
                                t2(5) = ListSamples.FormatNumberValue(.ST.Upper, k.FmtPct)
                                cCum = cCum + .Count
                            End If
                            ' Risk, Count and the cumulative total are stored as raw numbers for
                            ' every row, whether censored or not.
                            t2(6) = .Risk
                            t2(7) = .Count
                            t2(8) = cCum

                            AutoReportModule.AppendValues(t2(1), 0, t2(2), k.DoublePrecision, t2(3), k.DoublePrecision, t2(4), k.DoublePrecision, t2(5), k.DoublePrecision, t2(6), k.DoublePrecision, t2(7), k.DoublePrecision, t2(8), k.DoublePrecision, Fm, "", 0)
                        End If
                    End With
                Next

                AutoReportModule.ApplyKeepTogetherLayout(Fm, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0#, 0.25, 0.5#, 1, 0.5#, 0.5#, 0.5#, 0.5#, 0.25, 0.25, 0.25, 0.5#, 0.5#)

            Case 2

                ' With one group there is nothing to compare, so this section writes nothing, not
                ' even its note line.
                If (k.NumGroups = 1) Then
                    Exit Sub
                End If

                With Frm
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1151957))
                End With

                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(641406), 0, Fm)

                ' When k.NMC > 0, an extra column for the resampled probability is added. Both the
                ' ruler and all four heading rows then carry one more cell.
                If (k.NMC > 0) Then
                    AutoReportModule.SetTabs(Xlim(13), 6, 0.5, 2.5, 3.0#, 3.7, 4.8, 5.0#, 6.5, 0, 1, 1, 1, 1, 0, 1)
                    AutoReportModule.ApplyRulerJustifications(Xlim(13), Fm)
                    AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(953472), 0, StringTable.ReadString(1152014), 0, Fm)
                    AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(301959), 0, StringTable.ReadString(1152035), 0, Fm)
                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(825929), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(579634), 0, Fm)
                    AutoReportModule.Invoke(StringTable.ReadString(917969), 0, StringTable.ReadString(316863), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(1152054), 0, StringTable.ReadString(1152067), 0, StringTable.ReadString(1152082), 0, Fm)
                Else
                    AutoReportModule.SetTabs(Xlim(13), 6, 0.5, 2.5, 3.0#, 3.7, 3.9, 5.0#, 6.5, 0, 1, 1, 1, 0, 0, 1)
                    AutoReportModule.ApplyRulerJustifications(Xlim(13), Fm)
                    AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1152014), 0, Fm)
                    AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1152035), 0, Fm)
                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(825929), 0, StringTable.ReadString(579634), 0, Fm)
                    AutoReportModule.Invoke(StringTable.ReadString(917969), 0, StringTable.ReadString(316863), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(1152054), 0, StringTable.ReadString(1152082), 0, Fm)
                End If

                ' Writes one row per test, using k.CensorScores(k1) as the chi-square statistic.
                For k1 = 1 To k.NumTests
                    ReDim t2(6)
                    ' Test names are read at TestLabels(k1 + 40), and the per-test label at
                    ' TestLabels(k1 + 50).
                    t2(1) = TestLabels(k1 + 40)
                    t2(2) = ListSamples.FormatNumberValue(k.CensorScores(k1), k.FmtChi2)
                    ' The degrees of freedom are the number of groups minus one; for example, 3
                    ' groups give 2.
                    Tmp2 = k.NumGroups - 1.0#
                    t2(3) = Tmp2
                    ' This is the upper-tail probability of the statistic. For example, a
                    ' statistic of 5.99 with 2 degrees of freedom gives 1 - ChiSquareCdf of about
                    ' 0.05.
                    ZA = 1.0# - DistributionFunctions.ChiSquareCdf(k.CensorScores(k1), Tmp2)
                    t2(4) = ListSamples.FormatNumberValue(ZA, k.FmtPct)
                    t2(5) = TestLabels(k1 + 50)
                    If (k.NMC > 0) Then
                        t2(6) = ListSamples.FormatNumberValue(k.RandProb(k1), k.FmtPct)
                        ' The probability in t2(6) is passed before the test label in t2(5), so
                        ' the label stays in the last column in both layouts.
                        AutoReportModule.AppendValues(t2(1), 0, t2(2), k.DoublePrecision, t2(3), k.DoublePrecision, t2(4), k.DoublePrecision, t2(6), 0, t2(5), k.DoublePrecision, Fm, "", 0)
                    Else
                        AutoReportModule.AppendValues(t2(1), 0, t2(2), k.DoublePrecision, t2(3), k.DoublePrecision, t2(4), k.DoublePrecision, t2(5), k.DoublePrecision, Fm, "", 0)
                    End If
                Next

                ' After the loop, t2 is reused to hold the first footer's text.
                t2(1) = StringTable.ReadString(1152105)
                AutoReportModule.AddFooterText(t2(1), 0, Fm, 2)
                If (k.NMC > 0) Then
                    ' The second footer, giving k.NMC and k.RandomSeed, is added only when
                    ' resampled probabilities were shown.
                    AutoReportModule.AddFooterText(StringTable.ReadString(1152697) & CStr(k.NMC) & StringTable.ReadString(1141063) & CStr(k.RandomSeed) & StringTable.ReadString(201514), 0, Fm, 2)
                End If

                AutoReportModule.ApplyKeepTogetherLayout(Fm, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0#, 0.25, 0.5#, 1, 0.5#, 0.5#, 0.5#, 0.5#, 0.25, 0.25, 0.25, 0.5#, 0.5#)

            Case 3
                If (k.NumGroups = 1) Then
                    Exit Sub
                End If

                With Frm
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1152782))
                End With

                ' Each test gets its own titled table, with a subtitle built from the test's name.
                For k1 = 1 To k.NumTests
                    ReDim t2(6)
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(641449), 0, Fm)
                    AutoReportModule.SetTableSubTitle(TestLabels(k1 + 40) & StringTable.ReadString(918286), Fm)
                    For Curr2 = 1 To k.NumGroups
                        ' The test summary lines and the column headings are written once per
                        ' test, before that test's first group row.
                        If (Curr2 = 1) Then
                            Tmp2 = k.NumGroups - 1.0#
                            ZA = 1.0# - DistributionFunctions.ChiSquareCdf(k.CensorScores(k1), Tmp2)
                            ' The first summary line repeats case 2's statistic, degrees of
                            ' freedom and upper-tail probability, joined by Values.PrimaryText.
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1108963) & ListSamples.FormatNumberValue(k.CensorScores(k1), k.FmtChi2) & Values.PrimaryText & StringTable.ReadString(1152839) & CStr(Tmp2) & Values.PrimaryText & StringTable.ReadString(1152852) & ListSamples.FormatNumberValue(ZA, k.FmtPct), 0, Fm, 3)
                            If (k.NMC > 0) Then
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1152895) & ListSamples.FormatNumberValue(k.RandProb(k1), k.FmtPct) & StringTable.ReadString(49839) & CStr(k.NMC) & StringTable.ReadString(1152974) & CStr(k.RandomSeed) & StringTable.ReadString(37224), 0, Fm, 3)
                            End If
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1153047) & TestLabels(k1 + 50), 0, Fm, 3)
                            AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(130270), 0, StringTable.ReadString(853738), 0, Fm)
                            AutoReportModule.Invoke(StringTable.ReadString(112786), 0, StringTable.ReadString(823047), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(823047), 0, Fm)
                        End If
                        j2 = k.GOrder(Curr2)

                        t2(1) = k.GroupLabels(j2)
                        ' Each group row shows ZTable(k1, j2) as the score, the square root of the
                        ' diagonal entry ZTableSet(k1, j2, j2) as its standard error, and their
                        ' ratio.
                        t2(2) = ListSamples.FormatNumberValue(k.ZTable(k1, j2), k.FmtChi2)
                        ' Math.Abs keeps Math.Sqrt away from a negative stored variance; such a
                        ' variance shows the root of its magnitude.
                        t2(3) = ListSamples.FormatNumberValue(Math.Sqrt(Math.Abs(k.ZTableSet(k1, j2, j2))), k.FmtChi2)
                        ' The standardized score is printed only for a positive variance. For
                        ' example, a score of 3 with variance 4 gives SE 2 and a ratio of 1.5,
                        ' while a zero variance leaves the cell empty.
                        If (k.ZTableSet(k1, j2, j2) > 0) Then
                            t2(4) = ListSamples.FormatNumberValue(k.ZTable(k1, j2) / Math.Sqrt(Math.Abs(k.ZTableSet(k1, j2, j2))), k.FmtChi2)
                        Else
                            t2(4) = ""
                        End If

                        AutoReportModule.AppendValues(t2(1), 0, t2(2), k.DoublePrecision, t2(3), k.DoublePrecision, t2(4), k.DoublePrecision, Fm, "", 0)
                    Next

                    ' Block kinds chain the per-test tables: the first test uses First, the last
                    ' uses Last, and any others use Middle. With a single test only First is
                    ' applied, because the k1 = 1 branch is checked first.
                    If (k1 = 1) Then
                        AutoReportModule.ApplyKeepTogetherLayout(Fm, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.First, ZENDEZO.Enums._Precision.Double, 1.0#, 0.25, 0.5#, 1, 0.5#, 0.5#, 0.5#, 0.5#, 0.25, 0.25, 0.25, 0.5#, 0.5#)
                    ElseIf (k1 = k.NumTests) Then
                        AutoReportModule.ApplyKeepTogetherLayout(Fm, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Last, ZENDEZO.Enums._Precision.Double, 1.0#, 0.25, 0.5#, 1, 0.5#, 0.5#, 0.5#, 0.5#, 0.25, 0.25, 0.25, 0.5#, 0.5#)
                    Else
                        AutoReportModule.ApplyKeepTogetherLayout(Fm, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Middle, ZENDEZO.Enums._Precision.Double, 1.0#, 0.25, 0.5#, 1, 0.5#, 0.5#, 0.5#, 0.5#, 0.25, 0.25, 0.25, 0.5#, 0.5#)
                    End If
                Next

            Case 4

                ' The table has one row per target time and group. It is skipped when there are no
                ' times, or when NumRelTimes * NumGroups exceeds DefaultRowHeight; for example, 10
                ' times and 4 groups would need 40 rows.
                If ((k.NumRelTimes = 0) Or (k.NumRelTimes * k.NumGroups > GlobalSettings.DefaultRowHeight)) Then Exit Sub

                With Frm
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1153140))
                End With

                J1 = 0
                ' The outer loop runs over target times and the inner loop over groups, so the
                ' rows for all groups at one time sit together.
                For CurrT = 1 To k.NumRelTimes
                    For Curr2 = 1 To k.NumGroups

                        If (J1 = 0) Then
                            ' PollForCancel runs once per call, just before the title, because J1
                            ' is never reset in this case.
                            ChartHelpers.PollForCancel()
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(641890), 0, Fm)

                            If (k.NumGroups = 1) Then
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(828412), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, "", 0, Fm)
                                AutoReportModule.Invoke(StringTable.ReadString(193483), 0, StringTable.ReadString(225716), 0, StringTable.ReadString(294830), 0, k.CLAlphaStr & StringTable.ReadString(938636), 0, k.CLAlphaStr & StringTable.ReadString(938636), 0, StringTable.ReadString(1016779), 0, Fm)
                                AutoReportModule.Invoke(StringTable.ReadString(306726), 0, StringTable.ReadString(1151916), 0, StringTable.ReadString(1151925), 0, StringTable.ReadString(1151940), 0, StringTable.ReadString(1151940), 0, StringTable.ReadString(911510), 0, Fm)
                            Else
                                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(828412), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, "", 0, Fm)
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(193483), 0, StringTable.ReadString(225716), 0, StringTable.ReadString(294830), 0, k.CLAlphaStr & StringTable.ReadString(938636), 0, k.CLAlphaStr & StringTable.ReadString(938636), 0, StringTable.ReadString(1016779), 0, Fm)
                                ' With several groups, the heading rows gain a leading column, and
                                ' the last heading row puts the grouping variable's name in it.
                                AutoReportModule.Invoke(k.GroupName, 0, StringTable.ReadString(306726), 0, StringTable.ReadString(1151916), 0, StringTable.ReadString(1151925), 0, StringTable.ReadString(1151940), 0, StringTable.ReadString(1151940), 0, StringTable.ReadString(911510), 0, Fm)
                            End If

                            J1 = 1
                        End If

                        j2 = k.GOrder(Curr2)
                        ' k.GroupCount ends as the last group printed, and cases 1 and 7 later
                        ' read that value.
                        k.GroupCount = j2

                        TimeTarg = k.RelTimes(CurrT)
                        FracT = 0.0#

                        ReDim t2(7)
                        ' k1 is reused here as a column offset: 0 with one group, and 1 when t2(1)
                        ' holds the group label.
                        If (k.NumGroups = 1) Then
                            k1 = 0
                        Else
                            k1 = 1
                            t2(1) = k.GroupLabels(j2)
                        End If
                        t2(k1 + 1) = ListSamples.FormatNumberValue(TimeTarg, k.FmtTime)

                        Risk1 = 0.0#

                        ' The risk count at the target comes from the first row of the group whose
                        ' time plus the GlobalSettings.PlotRatio tolerance reaches the target. If
                        ' no row does, Risk1 stays 0.
                        For Curr = 1 To k.SampleCount
                            If ((km(Curr).GroupNum = j2) AndAlso (TimeTarg <= km(Curr).Time + GlobalSettings.PlotRatio)) Then
                                Risk1 = km(Curr).Risk
                                Exit For
                            End If
                        Next
                        t2(k1 + 6) = Risk1

                        ' This loop finds the failure row whose survival values hold at TimeTarg.
                        ' For example, with failure times 2, 5 and 9 and a target of 6: at row 2,
                        ' the next failure (5) is not beyond 6, so there is no match; at row 5,
                        ' the next failure (9) is beyond 6, so row 5's values are used. The loop
                        ' stops at SampleCount - 1 because each candidate looks ahead.
                        For Curr = 1 To k.SampleCount - 1
                            If ((km(Curr).GroupNum = j2) And (km(Curr).Censor = 1)) Then
                                GotMatch = 0
                                ' A failure time within PlotRatio of the target matches directly,
                                ' with no look-ahead.
                                If (Math.Abs(km(Curr).Time - TimeTarg) < GlobalSettings.PlotRatio) Then
                                    GotMatch = 1
                                Else
                                    ' Looks ahead for the group's next row of interest. The scan
                                    ' stops at the first later row of group j2 that is either a
                                    ' failure or the group's last observation; rows of other
                                    ' groups are passed over.
                                    For Next2 = Curr + 1 To k.SampleCount
                                        If ((km(Next2).GroupNum = j2) And (km(Next2).Censor = 1)) Then
                                            ' The target lies before the next failure, so the
                                            ' current row's values still apply at the target.
                                            If (TimeTarg < km(Next2).Time) Then
                                                GotMatch = 1
                                                Exit For
                                            ElseIf ((TimeTarg <= km(Next2).Time) And (Next2 = k.GroupLastObs(j2))) Then
                                                Curr = Next2
                                                GotMatch = 1
                                                Exit For
                                            End If
                                            ' Any other later failure ends the look-ahead without
                                            ' a match; the outer loop will reach that failure as a
                                            ' candidate itself.
                                            Exit For
                                        ElseIf ((km(Next2).GroupNum = j2) And (Next2 = k.GroupLastObs(j2))) Then
                                            If (TimeTarg <= km(Next2).Time) Then
                                                GotMatch = 1
                                            End If
                                            Exit For
                                        End If
                                    Next
                                End If

                                ' Writes either the matched row or, when the target comes before
                                ' the group's first failure, the starting values. For example,
                                ' with a target of 1 and a first failure at 2, the first test
                                ' fails, but 1 < 2 and FracT is still 0.
                                If (((km(Curr).Time <= TimeTarg) And (GotMatch = 1)) Or ((TimeTarg < km(Curr).Time) And (FracT = 0.0#))) Then
                                    If (km(Curr).Time <= TimeTarg) Then
                                        t2(k1 + 2) = ListSamples.FormatNumberValue(km(Curr).ST.Value, k.FmtPct)
                                        t2(k1 + 3) = ListSamples.FormatNumberValue(km(Curr).ST.SE, k.FmtPct)
                                        t2(k1 + 4) = ListSamples.FormatNumberValue(km(Curr).ST.Lower, k.FmtPct)
                                        t2(k1 + 5) = ListSamples.FormatNumberValue(km(Curr).ST.Upper, k.FmtPct)
                                    Else
                                        ' Before any failure, the estimate is 1 with SE 0, and
                                        ' both limits are 1.
                                        t2(k1 + 2) = ListSamples.FormatNumberValue(1.0#, k.FmtPct)
                                        t2(k1 + 3) = ListSamples.FormatNumberValue(0.0#, k.FmtPct)
                                        t2(k1 + 4) = ListSamples.FormatNumberValue(1.0#, k.FmtPct)
                                        t2(k1 + 5) = ListSamples.FormatNumberValue(1.0#, k.FmtPct)
                                    End If

                                    ' Moving Curr past SampleCount ends the scan after the first
                                    ' row written, so at most one row is written per target and
                                    ' group. If nothing matches, the estimate cells stay empty.
                                    FracT = km(Curr).Time
                                    Curr = k.SampleCount + 1
                                End If
                            End If
                        Next

                        AutoReportModule.AppendValues(t2(1), 0, t2(2), k.DoublePrecision, t2(3), k.DoublePrecision, t2(4), k.DoublePrecision, t2(5), k.DoublePrecision, t2(6), k.DoublePrecision, t2(7), k.DoublePrecision, Fm, "", 0)
                    Next
                    ' With several groups, AppendRow after each time's group rows separates the
                    ' time blocks; with one group, the rows run on without a break.
                    If (k.NumGroups > 1) Then
                        AutoReportModule.AppendRow(Fm)
                    End If
                Next

                AutoReportModule.ApplyKeepTogetherLayout(Fm, MatrixPrintHelpers.Defaults.Center, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0#, 0.25, 0.5#, k.NumGroups + 1, 0.5#, 0.5#, 0.5#, 0.5#, 0.25, 0.25, 0.25, 0.5#, 0.5#)

            Case 5

                ' The percentile table is skipped when there are no percentiles, or when
                ' NumPercentiles * NumGroups exceeds DefaultRowHeight.
                If ((k.NumPercentiles = 0) Or (k.NumPercentiles * k.NumGroups > GlobalSettings.DefaultRowHeight)) Then Exit Sub

                With Frm
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1153280))
                End With

                J1 = 0
                For CurrT = 1 To k.NumPercentiles
                    ' The first two columns print 1 - Quantile and then Quantile; for example,
                    ' 0.25 gives 0.75 and 0.25.
                    Quantile = k.Percentiles(CurrT)
                    For Curr2 = 1 To k.NumGroups
                        If (J1 = 0) Then
                            ChartHelpers.PollForCancel()
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(642015), 0, Fm)
                            If (k.NumGroups = 1) Then
                                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, Fm)
                                AutoReportModule.Invoke("", 0, "", 0, "", 0, k.CLAlphaStr & StringTable.ReadString(938636), 0, k.CLAlphaStr & StringTable.ReadString(938636), 0, Fm)
                                AutoReportModule.Invoke(StringTable.ReadString(230634), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(225716), 0, StringTable.ReadString(225716), 0, StringTable.ReadString(225716), 0, Fm)
                                AutoReportModule.Invoke(StringTable.ReadString(1153373), 0, StringTable.ReadString(1052731), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(193483), 0, Fm)
                            Else
                                AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, Fm)
                                AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, k.CLAlphaStr & StringTable.ReadString(938636), 0, k.CLAlphaStr & StringTable.ReadString(938636), 0, Fm)
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(230634), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(225716), 0, StringTable.ReadString(225716), 0, StringTable.ReadString(225716), 0, Fm)
                                AutoReportModule.Invoke(k.GroupName, 0, StringTable.ReadString(1153373), 0, StringTable.ReadString(1052731), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(193483), 0, Fm)
                            End If
                            J1 = 1
                        End If

                        j2 = k.GOrder(Curr2)
                        k.GroupCount = j2

                        ' ComputeTimeBounds receives the group and quantile along with k and km.
                        ' The values it leaves in TimeTarg, LowC and UpC are printed as the time
                        ' and its lower and upper bounds.
                        ComputeTimeBounds(j2, Quantile, TimeTarg, LowC, UpC, k, km)

                        ReDim t2(6)
                        If (k.NumGroups = 1) Then
                            k1 = 0
                        Else
                            k1 = 1
                            t2(1) = k.GroupLabels(j2)
                        End If
                        t2(k1 + 1) = ListSamples.FormatNumberValue(1.0# - Quantile, k.FmtPct)
                        t2(k1 + 2) = ListSamples.FormatNumberValue(Quantile, k.FmtPct)
                        t2(k1 + 3) = ListSamples.FormatNumberValue(TimeTarg, k.FmtTime)
                        t2(k1 + 4) = ListSamples.FormatNumberValue(LowC, k.FmtTime)
                        t2(k1 + 5) = ListSamples.FormatNumberValue(UpC, k.FmtTime)
                        AutoReportModule.AppendValues(t2(1), 0, t2(2), k.DoublePrecision, t2(3), k.DoublePrecision, t2(4), k.DoublePrecision, t2(5), k.DoublePrecision, t2(6), k.DoublePrecision, Fm, "", 0)
                    Next
                    If (k.NumGroups > 1) Then
                        AutoReportModule.AppendRow(Fm)
                    End If
                Next

                AutoReportModule.ApplyKeepTogetherLayout(Fm, MatrixPrintHelpers.Defaults.Center, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0#, 0.25, 0.5#, k.NumGroups + 1, 0.5#, 0.5#, 0.5#, 0.5#, 0.25, 0.25, 0.25, 0.5#, 0.5#)

            Case 6

                ' The guard tests SampleCount instead of NumRelTimes. With no target times, the
                ' loops run zero times and only the note line and layout call take effect.
                If ((k.SampleCount = 0) Or (k.NumRelTimes * k.NumGroups > GlobalSettings.DefaultRowHeight)) Then Exit Sub

                With Frm
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1153392))
                End With

                J1 = 0

                For CurrT = 1 To k.NumRelTimes
                    TimeTarg = k.RelTimes(CurrT)

                    For Curr2 = 1 To k.NumGroups
                        If (J1 = 0) Then
                            ChartHelpers.PollForCancel()
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(642155), 0, Fm)
                            ReDim t2(8)

                            If (k.NumGroups = 1) Then
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(828412), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, "", 0, Fm)
                                AutoReportModule.Invoke(StringTable.ReadString(193483), 0, StringTable.ReadString(938649), 0, StringTable.ReadString(294830), 0, k.CLAlphaStr & StringTable.ReadString(938636), 0, k.CLAlphaStr & StringTable.ReadString(938636), 0, StringTable.ReadString(1016779), 0, Fm)
                                AutoReportModule.Invoke(StringTable.ReadString(306726), 0, StringTable.ReadString(1153503), 0, StringTable.ReadString(1153512), 0, StringTable.ReadString(1153527), 0, StringTable.ReadString(1153527), 0, StringTable.ReadString(911510), 0, Fm)
                            Else
                                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(828412), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, "", 0, Fm)
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(193483), 0, StringTable.ReadString(938649), 0, StringTable.ReadString(294830), 0, k.CLAlphaStr & StringTable.ReadString(938636), 0, k.CLAlphaStr & StringTable.ReadString(938636), 0, StringTable.ReadString(1016779), 0, Fm)
                                AutoReportModule.Invoke(k.GroupName, 0, StringTable.ReadString(306726), 0, StringTable.ReadString(1153503), 0, StringTable.ReadString(1153512), 0, StringTable.ReadString(1153527), 0, StringTable.ReadString(1153527), 0, StringTable.ReadString(911510), 0, Fm)
                            End If

                            J1 = 1
                        End If

                        j2 = k.GOrder(Curr2)
                        k.GroupCount = j2

                        ' Uses the same risk lookup and failure-row search as case 4, but reads
                        ' the HT estimates instead of ST.
                        ReDim t2(8)
                        FracT = 0.0#
                        Risk1 = 0.0#

                        For Curr = 1 To k.SampleCount
                            If ((km(Curr).GroupNum = j2) AndAlso (TimeTarg <= km(Curr).Time + GlobalSettings.PlotRatio)) Then
                                Risk1 = km(Curr).Risk
                                Exit For
                            End If
                        Next
                        ' Here the time is formatted with Format and k.FmtTime, not with
                        ' ListSamples.FormatNumberValue.
                        t2(1) = Format(TimeTarg, k.FmtTime)
                        t2(6) = Risk1

                        For Curr = 1 To k.SampleCount - 1
                            If ((km(Curr).GroupNum = j2) And (km(Curr).Censor = 1)) Then
                                GotMatch = 0
                                If (Math.Abs(km(Curr).Time - TimeTarg) < GlobalSettings.PlotRatio) Then
                                    GotMatch = 1
                                Else
                                    For Next2 = Curr + 1 To k.SampleCount
                                        If ((km(Next2).GroupNum = j2) And (km(Next2).Censor = 1)) Then
                                            If (TimeTarg < km(Next2).Time) Then
                                                GotMatch = 1
                                                Exit For
                                            ElseIf ((TimeTarg <= km(Next2).Time) And (Next2 = k.GroupLastObs(j2))) Then
                                                Curr = Next2
                                                GotMatch = 1
                                                Exit For
                                            End If
                                            Exit For
                                        ElseIf ((km(Next2).GroupNum = j2) And (Next2 = k.GroupLastObs(j2))) Then
                                            If (TimeTarg <= km(Next2).Time) Then
                                                GotMatch = 1
                                            End If
                                            Exit For
                                        End If
                                    Next
                                End If

                                If (((km(Curr).Time <= TimeTarg) And (GotMatch = 1)) Or ((TimeTarg < km(Curr).Time) And (FracT = 0.0#))) Then
                                    If (km(Curr).Time <= TimeTarg) Then
                                        t2(2) = ListSamples.FormatNumberValue(km(Curr).HT.Value, k.FmtPct)
                                        t2(3) = ListSamples.FormatNumberValue(km(Curr).HT.SE, k.FmtPct)
                                        t2(4) = ListSamples.FormatNumberValue(km(Curr).HT.Lower, k.FmtPct)
                                        t2(5) = ListSamples.FormatNumberValue(km(Curr).HT.Upper, k.FmtPct)
                                    Else
                                        ' Before the group's first failure, all four HT cells are
                                        ' 0, whereas the ST table in case 4 starts at 1.
                                        t2(2) = ListSamples.FormatNumberValue(0.0#, k.FmtPct)
                                        t2(3) = ListSamples.FormatNumberValue(0.0#, k.FmtPct)
                                        t2(4) = ListSamples.FormatNumberValue(0.0#, k.FmtPct)
                                        t2(5) = ListSamples.FormatNumberValue(0.0#, k.FmtPct)
                                    End If

                                    FracT = km(Curr).Time
                                    Curr = k.SampleCount + 1
                                End If
                            End If
                        Next

                        ' With several groups, the label is passed as a separate first argument
                        ' rather than through t2, so t2's indexes stay the same in both layouts.
                        If (k.NumGroups = 1) Then
                            AutoReportModule.AppendValues(t2(1), 0, t2(2), k.DoublePrecision, t2(3), k.DoublePrecision, t2(4), k.DoublePrecision, t2(5), k.DoublePrecision, t2(6), k.DoublePrecision, Fm, "", 0)
                        Else
                            AutoReportModule.AppendValues(k.GroupLabels(j2), 0, t2(1), 0, t2(2), k.DoublePrecision, t2(3), k.DoublePrecision, t2(4), k.DoublePrecision, t2(5), k.DoublePrecision, t2(6), k.DoublePrecision, Fm, "", 0)
                        End If
                    Next
                    If (k.NumGroups > 1) Then
                        AutoReportModule.AppendRow(Fm)
                    End If
                Next

                AutoReportModule.ApplyKeepTogetherLayout(Fm, MatrixPrintHelpers.Defaults.Center, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0#, 0.25, 0.5#, k.NumGroups + 1, 0.5#, 0.5#, 0.5#, 0.5#, 0.25, 0.25, 0.25, 0.5#, 0.5#)

            Case 7
                ' Uses the same group choice and row limit as case 1; this listing prints HT
                ' estimates instead of ST.
                j2 = k.GroupCount
                If (k.KMGroups(j2).N = 0 Or k.KMGroups(j2).N > GlobalSettings.DefaultRowHeight) Then Exit Sub

                With Frm
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1153544))
                End With

                J1 = 0
                cCum = 0.0#

                For Curr = 1 To k.SampleCount
                    With km(Curr)
                        If (.GroupNum = j2) Then
                            If (J1 = 0) Then
                                ' PollForCancel runs only once, before the header, because J1 is
                                ' not reset within this case.
                                ChartHelpers.PollForCancel()

                                If (k.NumGroups = 1) Then
                                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(642094), 0, Fm)
                                Else
                                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1153619) & k.GroupName & StringTable.ReadString(566560) & k.GroupLabels(j2), 0, Fm)
                                End If

                                ' t2 briefly holds three heading texts, which become the last
                                ' cells of the second and third heading rows. The ReDim before
                                ' each data row clears them.
                                ReDim t2(8)
                                t2(1) = StringTable.ReadString(623568)
                                t2(2) = StringTable.ReadString(1016766)
                                t2(3) = StringTable.ReadString(525888)
                                ' Xlim(4) is applied as it currently stands; no tab call is made
                                ' in this case.
                                AutoReportModule.ApplyRulerJustifications(Xlim(4), Fm)
                                AutoReportModule.Invoke(StringTable.ReadString(1132370), 0, StringTable.ReadString(828412), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, "", 0, "", 0, "", 0, Fm)
                                AutoReportModule.Invoke(StringTable.ReadString(193483), 0, StringTable.ReadString(938649), 0, StringTable.ReadString(294830), 0, k.CLAlphaStr & StringTable.ReadString(938636), 0, k.CLAlphaStr & StringTable.ReadString(938636), 0, StringTable.ReadString(1016779), 0, "", 0, t2(3), 0, Fm)
                                AutoReportModule.Invoke(StringTable.ReadString(306726), 0, StringTable.ReadString(1153503), 0, StringTable.ReadString(1153512), 0, StringTable.ReadString(1153527), 0, StringTable.ReadString(1153527), 0, StringTable.ReadString(911510), 0, t2(1), 0, t2(2), 0, Fm)
                                J1 = 1
                            End If

                            ReDim t2(8)
                            t2(1) = Format(.Time, k.FmtTime)
                            ' Follows the same censor rule as case 1: censored rows get the marker
                            ' and no estimates, and only failure rows add to cCum.
                            If (.Censor = 0) Then
                                t2(1) = t2(1) & StringTable.ReadString(393449)
                            Else
                                t2(2) = ListSamples.FormatNumberValue(.HT.Value, k.FmtPct)
                                t2(3) = ListSamples.FormatNumberValue(.HT.SE, k.FmtPct)
                                t2(4) = ListSamples.FormatNumberValue(.HT.Lower, k.FmtPct)
                                t2(5) = ListSamples.FormatNumberValue(.HT.Upper, k.FmtPct)
                                cCum = cCum + .Count
                            End If
                            t2(6) = .Risk
                            t2(7) = .Count
                            t2(8) = cCum

                            AutoReportModule.AppendValues(t2(1), 0, t2(2), k.DoublePrecision, t2(3), k.DoublePrecision, t2(4), k.DoublePrecision, t2(5), k.DoublePrecision, t2(6), k.DoublePrecision, t2(7), k.DoublePrecision, t2(8), k.DoublePrecision, Fm, "", 0)
                        End If
                    End With
                Next

                AutoReportModule.ApplyKeepTogetherLayout(Fm, MatrixPrintHelpers.Defaults.Center, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0#, 0.25, 0.5#, 1, 0.5#, 0.5#, 0.5#, 0.5#, 0.25, 0.25, 0.25, 0.5#, 0.5#)

            Case 8

                ' Uses the same guards as case 6, since this table also has one row per
                ' target-time index and group.
                If ((k.SampleCount = 0) Or (k.NumRelTimes * k.NumGroups > GlobalSettings.DefaultRowHeight)) Then Exit Sub

                With Frm
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1153690))
                End With

                J1 = 0

                ' k1 indexes the second dimension of the hazard ratio arrays. HazardRatios(0, k1)
                ' is the value printed first, formatted with the time format.
                For k1 = 1 To k.NumRelTimes
                    For Curr2 = 1 To k.NumGroups
                        If (J1 = 0) Then
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(642252), 0, Fm)

                            ConNote = ""
                            ' The five heading arrays are sized 0 to ConLimits and filled by
                            ' FillTitleWords. Rows 1 to 4 are printed, and any row where all five
                            ' entries are empty is skipped.
                            ConLimits = 4

                            ReDim ColTitle2(ConLimits)
                            ReDim ColLow(ConLimits)
                            ReDim ColUp(ConLimits)
                            ReDim ColUp2(ConLimits)
                            ReDim RowTitle(ConLimits)
                            WeibullCalculator.FillTitleWords(3, k.CLAlphaStr & StringTable.ReadString(938485), StringTable.ReadString(1052674), k.LHazardRate, ColUp2)
                            WeibullCalculator.FillTitleWords(3, k.CLAlphaStr & StringTable.ReadString(938500), StringTable.ReadString(1052674), k.LHazardRate, RowTitle)
                            WeibullCalculator.FillTitleWords(0, "", "", k.LFailureTime, ColTitle2)
                            WeibullCalculator.FillTitleWords(0, StringTable.ReadString(204259), "", k.LHazardRate, ColLow)
                            WeibullCalculator.FillTitleWords(0, StringTable.ReadString(1052777), "", k.LHazardRate, ColUp)

                            For k4 = 1 To ConLimits
                                If (Len(ColTitle2(k4) & ColLow(k4) & ColUp(k4) & ColUp2(k4) & RowTitle(k4)) > 0) Then
                                    If (k.NumGroups = 1) Then
                                        AutoReportModule.Invoke(ColTitle2(k4), 0, ColLow(k4), 0, ColUp(k4), 0, ColUp2(k4), 0, RowTitle(k4), 0, Fm)
                                    Else
                                        ' With several groups, the grouping variable's name
                                        ' appears in the first column of heading row 4 only.
                                        If (k4 = ConLimits) Then
                                            ConNote = k.GroupName
                                        Else
                                            ConNote = ""
                                        End If
                                        AutoReportModule.Invoke(ConNote, 0, ColTitle2(k4), 0, ColLow(k4), 0, ColUp(k4), 0, ColUp2(k4), 0, RowTitle(k4), 0, Fm)
                                    End If
                                End If
                            Next

                            J1 = 1
                        End If
                        j2 = k.GOrder(Curr2)

                        ReDim t2(5)
                        t2(1) = ListSamples.FormatNumberValue(k.HazardRatios(0, k1), k.FmtTime)
                        ' For group j2 at index k1, the row shows HazardRatios,
                        ' HazardRatioVariances, HazardRatioLowerLimits and HRCLU, each formatted
                        ' with k.FmtPct.
                        t2(2) = ListSamples.FormatNumberValue(k.HazardRatios(j2, k1), k.FmtPct)
                        t2(3) = ListSamples.FormatNumberValue(k.HazardRatioVariances(j2, k1), k.FmtPct)
                        t2(4) = ListSamples.FormatNumberValue(k.HazardRatioLowerLimits(j2, k1), k.FmtPct)
                        t2(5) = ListSamples.FormatNumberValue(k.HRCLU(j2, k1), k.FmtPct)

                        If (k.NumGroups = 1) Then
                            AutoReportModule.AppendValues(t2(1), k.DoublePrecision, t2(2), k.DoublePrecision, t2(3), k.DoublePrecision, t2(4), k.DoublePrecision, t2(5), k.DoublePrecision, Fm, "", 0)
                        Else
                            AutoReportModule.AppendValues(k.GroupLabels(j2), 0, t2(1), k.DoublePrecision, t2(2), k.DoublePrecision, t2(3), k.DoublePrecision, t2(4), k.DoublePrecision, t2(5), k.DoublePrecision, Fm, "", 0)
                        End If

                        ' After the last group at each index, AppendRow separates the blocks; with
                        ' one group there is no separator.
                        If ((k.NumGroups > 1) And (Curr2 = k.NumGroups)) Then
                            AutoReportModule.AppendRow(Fm)
                        End If
                    Next
                Next

                AutoReportModule.ApplyKeepTogetherLayout(Fm, MatrixPrintHelpers.Defaults.Center, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0#, 0.25, 0.5#, k.NumGroups + 1, 0.5#, 0.5#, 0.5#, 0.5#, 0.25, 0.25, 0.25, 0.5#, 0.5#)

            Case 9

                ' Comparing pairs needs at least two groups.
                If ((k.NumGroups) = 1) Then Exit Sub

                With Frm
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1153729))
                End With

                J1 = 0

                ' Every ordered pair of distinct groups gets a row, so both A-B and B-A appear;
                ' for example, 3 groups give 6 rows.
                For Curr = 1 To k.NumGroups
                    G1 = k.GOrder(Curr)
                    For Curr2 = 1 To k.NumGroups
                        G2 = k.GOrder(Curr2)
                        If (G1 <> G2) Then
                            If (J1 = 0) Then
                                J1 = 1
                                ' The ruler is reapplied and the headings rewritten every time J1
                                ' is 0, which includes after a reset below.
                                AutoReportModule.ApplyRulerJustifications(Xlim(14), Fm)
                                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(641492), 0, Fm)
                                AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1153784), 0, Fm)
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(865845), 0, StringTable.ReadString(1153797), 0, StringTable.ReadString(825216), 0, StringTable.ReadString(938649), 0, StringTable.ReadString(1153814), 0, StringTable.ReadString(1153835), 0, Fm)
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(86279), 0, StringTable.ReadString(1016766), 0, StringTable.ReadString(1016766), 0, StringTable.ReadString(1153854), 0, StringTable.ReadString(1153865), 0, StringTable.ReadString(423052), 0, Fm)
                                AutoReportModule.Invoke(StringTable.ReadString(1153890), 0, StringTable.ReadString(1153913), 0, StringTable.ReadString(1153928), 0, StringTable.ReadString(1153943), 0, StringTable.ReadString(1153958), 0, StringTable.ReadString(1153977), 0, StringTable.ReadString(306729), 0, Fm)
                            End If

                            ReDim t2(7)
                            t2(1) = k.GroupLabels(G1) & StringTable.ReadString(244237) & k.GroupLabels(G2)
                            ' Each cell pairs the two groups' values with a separator string:
                            ' total rows, then observed counts, then expected counts, then the two
                            ' hazard values.
                            t2(2) = CStr(k.KMGroups(G1).SumRowsCensor + k.KMGroups(G1).SumRowsFail) & StringTable.ReadString(559256) & CStr(k.KMGroups(G2).SumRowsCensor + k.KMGroups(G2).SumRowsFail)
                            t2(3) = CStr(k.HazardRatioTable(G1, G2).Oa) & StringTable.ReadString(559256) & CStr(k.HazardRatioTable(G1, G2).Ob)
                            ' The expected counts and hazard values are formatted with a format
                            ' string read from the string table, not with one of k's formats.
                            t2(4) = ListSamples.FormatNumberValue(k.HazardRatioTable(G1, G2).Ea, StringTable.ReadString(560258))
                            t2(5) = ListSamples.FormatNumberValue(k.HazardRatioTable(G1, G2).EB, StringTable.ReadString(560258))
                            ' t2 slots are reused here. t2(4) and t2(5) first hold the two
                            ' expected counts, which are then joined into t2(4). t2(5) and t2(6)
                            ' then hold the hazard values, which are joined into t2(5). Only after
                            ' that is t2(6) overwritten with RatioCM, so changing this order
                            ' changes which value lands in which column.
                            t2(4) = t2(4) & StringTable.ReadString(559256) & t2(5)
                            t2(5) = ListSamples.FormatNumberValue(k.HazardRatioTable(G1, G2).Hra, StringTable.ReadString(560258))
                            t2(6) = ListSamples.FormatNumberValue(k.HazardRatioTable(G1, G2).Hrb, StringTable.ReadString(560258))
                            t2(5) = t2(5) & StringTable.ReadString(559256) & t2(6)
                            t2(6) = ListSamples.FormatNumberValue(k.HazardRatioTable(G1, G2).RatioCM.Value, k.FmtRatio)
                            t2(7) = ListSamples.FormatNumberValue(k.HazardRatioTable(G1, G2).V, k.FmtRatio)

                            AutoReportModule.AppendValues(t2(1), 0, t2(2), k.DoublePrecision, t2(3), k.DoublePrecision, t2(4), k.DoublePrecision, t2(5), k.DoublePrecision, t2(6), k.DoublePrecision, t2(7), k.DoublePrecision, Fm, "", 0)
                            ' When the sheet's Anchored count reaches its MaxRowCount, J1 returns
                            ' to 0, so the next pair row starts with the title and headings again.
                            If (GlobalSettings.CurrentSheetFormat.Anchored >= GlobalSettings.CurrentSheetFormat.MaxRowCount) Then
                                J1 = 0
                            End If
                        End If
                    Next
                Next

                AutoReportModule.ApplyKeepTogetherLayout(Fm, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0#, 0.25, 0.5#, 1, 0.5#, 0.5#, 0.5#, 0.5#, 0.25, 0.25, 0.25, 0.5#, 0.5#)

            Case 10

                If ((k.NumGroups) = 1) Then Exit Sub

                With Frm
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1153982))
                End With

                J1 = 0

                ' CAStr is built once and used for both confidence-limit headings.
                CAStr = k.CLAlphaStr & StringTable.ReadString(938636)

                For Curr = 1 To k.NumGroups
                    G1 = k.GOrder(Curr)
                    For Curr2 = 1 To k.NumGroups
                        G2 = k.GOrder(Curr2)

                        ' Uses the same ordered-pair loop as case 9, so each comparison appears in
                        ' both directions.
                        If (G1 <> G2) Then
                            If (J1 = 0) Then
                                J1 = 1
                                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(641533), 0, Fm)
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1153814), 0, StringTable.ReadString(868459), 0, StringTable.ReadString(868459), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, Fm)
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1153865), 0, StringTable.ReadString(1153865), 0, StringTable.ReadString(1153865), 0, CAStr, 0, CAStr, 0, Fm)
                                AutoReportModule.Invoke(StringTable.ReadString(1153890), 0, StringTable.ReadString(1153977), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(423047), 0, StringTable.ReadString(1154063), 0, StringTable.ReadString(1154076), 0, Fm)
                            End If

                            ReDim t2(7)
                            t2(1) = k.GroupLabels(G1) & StringTable.ReadString(244237) & k.GroupLabels(G2)
                            ' The RatioCM value and bounds use k.FmtRatio, while the LRatioCM
                            ' value and SE use k.FmtPct.
                            t2(2) = ListSamples.FormatNumberValue(k.HazardRatioTable(G1, G2).RatioCM.Value, k.FmtRatio)
                            t2(3) = ListSamples.FormatNumberValue(k.HazardRatioTable(G1, G2).LRatioCM.Value, k.FmtPct)
                            t2(4) = ListSamples.FormatNumberValue(k.HazardRatioTable(G1, G2).LRatioCM.SE, k.FmtPct)
                            t2(5) = ListSamples.FormatNumberValue(k.HazardRatioTable(G1, G2).RatioCM.Lower, k.FmtRatio)
                            t2(6) = ListSamples.FormatNumberValue(k.HazardRatioTable(G1, G2).RatioCM.Upper, k.FmtRatio)

                            AutoReportModule.AppendValues(t2(1), 0, t2(2), k.DoublePrecision, t2(3), k.DoublePrecision, t2(4), k.DoublePrecision, t2(5), k.DoublePrecision, t2(6), k.DoublePrecision, t2(7), k.DoublePrecision, Fm, "", 0)
                        End If
                    Next
                Next

                AutoReportModule.ApplyKeepTogetherLayout(Fm, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0#, 0.25, 0.5#, 1, 0.5#, 0.5#, 0.5#, 0.5#, 0.25, 0.25, 0.25, 0.5#, 0.5#)

            Case 11

                If ((k.NumGroups) = 1) Then Exit Sub

                With Frm
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1154091))
                End With

                J1 = 0

                For Curr = 1 To k.NumGroups
                    G1 = k.GOrder(Curr)
                    For Curr2 = 1 To k.NumGroups
                        G2 = k.GOrder(Curr2)

                        If (G1 <> G2) Then
                            If (J1 = 0) Then
                                J1 = 1
                                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(641600), 0, Fm)
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(1154158), 0, "", 0, "", 0, StringTable.ReadString(1154221), 0, Fm)
                                AutoReportModule.Invoke(StringTable.ReadString(1153890), 0, StringTable.ReadString(1153865), 0, StringTable.ReadString(316863), 0, StringTable.ReadString(870809), 0, StringTable.ReadString(1153865), 0, StringTable.ReadString(316863), 0, StringTable.ReadString(870809), 0, Fm)
                            End If

                            ReDim t2(7)
                            t2(1) = k.GroupLabels(G1) & StringTable.ReadString(244237) & k.GroupLabels(G2)
                            ' Each pair row shows two ratio estimates side by side: RatioCM with
                            ' its CS_CM statistic and probability, then RatioMH with CS_MH.
                            t2(2) = ListSamples.FormatNumberValue(k.HazardRatioTable(G1, G2).RatioCM.Value, k.FmtRatio)
                            t2(3) = ListSamples.FormatNumberValue(k.HazardRatioTable(G1, G2).CS_CM.Ts, k.FmtChi2)
                            t2(4) = ListSamples.FormatNumberValue(k.HazardRatioTable(G1, G2).CS_CM.Prob, k.FmtPct)
                            t2(5) = ListSamples.FormatNumberValue(k.HazardRatioTable(G1, G2).RatioMH.Value, k.FmtRatio)
                            t2(6) = ListSamples.FormatNumberValue(k.HazardRatioTable(G1, G2).CS_MH.Ts, k.FmtChi2)
                            t2(7) = ListSamples.FormatNumberValue(k.HazardRatioTable(G1, G2).CS_MH.Prob, k.FmtPct)
                            AutoReportModule.AppendValues(t2(1), 0, t2(2), k.DoublePrecision, t2(3), k.DoublePrecision, t2(4), k.DoublePrecision, t2(5), k.DoublePrecision, t2(6), k.DoublePrecision, t2(7), k.DoublePrecision, Fm, "", 0)
                        End If
                    Next
                Next

                AutoReportModule.ApplyKeepTogetherLayout(Fm, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0#, 0.25, 0.5#, 1, 0.5#, 0.5#, 0.5#, 0.5#, 0.25, 0.25, 0.25, 0.5#, 0.5#)

            Case 12
                With Frm
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(641653))
                End With
                J1 = 0
                ' Makes three passes over the groups: the .Median pass, the RMST pass and the RMTL
                ' pass.
                For k1 = 1 To 3
                    ' WarningFlag records, for the current pass only, whether any group's
                    ' MeanMaxTime(0) went beyond its TMax.
                    WarningFlag = False
                    For Curr2 = 1 To k.NumGroups
                        MaxStr = ""
                        ' With several groups, each pass gets its own table with a label column
                        ' (K6 = 1). With one group, J1 makes all three passes share one table, and
                        ' K6 = 0 puts a statistic name in the first column instead.
                        If (k.NumGroups > 1) Then
                            If (Curr2 = 1) Then
                                K6 = 1
                                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(641653), 0, Fm)
                                Select Case k1
                                    Case 1
                                        AutoReportModule.SetTableSubTitle(StringTable.ReadString(1154294), Fm)
                                        AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, Fm)
                                        AutoReportModule.Invoke(StringTable.ReadString(112786), 0, StringTable.ReadString(868317), 0, StringTable.ReadString(525888), 0, StringTable.ReadString(11769), 0, k.CLAlphaStr & StringTable.ReadString(938636), 0, k.CLAlphaStr & StringTable.ReadString(938636), 0, Fm)
                                    Case 2
                                        AutoReportModule.SetTableSubTitleIndexed(StringTable.ReadString(641222), 0, Fm)
                                        AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(130270), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, Fm)
                                        AutoReportModule.Invoke(StringTable.ReadString(112786), 0, StringTable.ReadString(868317), 0, StringTable.ReadString(525888), 0, StringTable.ReadString(1154335), 0, StringTable.ReadString(1154338), 0, StringTable.ReadString(294830), 0, k.CLAlphaStr & StringTable.ReadString(938636), 0, k.CLAlphaStr & StringTable.ReadString(938636), 0, Fm)
                                    Case 3
                                        AutoReportModule.SetTableSubTitleIndexed(StringTable.ReadString(1154355), 0, Fm)
                                        AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(130270), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, Fm)
                                        AutoReportModule.Invoke(StringTable.ReadString(112786), 0, StringTable.ReadString(868317), 0, StringTable.ReadString(525888), 0, StringTable.ReadString(1154335), 0, StringTable.ReadString(1154420), 0, StringTable.ReadString(294830), 0, k.CLAlphaStr & StringTable.ReadString(938636), 0, k.CLAlphaStr & StringTable.ReadString(938636), 0, Fm)
                                End Select
                            End If
                        ElseIf (J1 = 0) Then
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(641653), 0, Fm)
                            K6 = 0
                            AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(130270), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, Fm)
                            AutoReportModule.Invoke(StringTable.ReadString(455684), 0, StringTable.ReadString(868317), 0, StringTable.ReadString(525888), 0, StringTable.ReadString(837840), 0, StringTable.ReadString(294830), 0, k.CLAlphaStr & StringTable.ReadString(938636), 0, k.CLAlphaStr & StringTable.ReadString(938636), 0, Fm)
                            J1 = 1
                        End If

                        j2 = k.GOrder(Curr2)

                        With k.KMGroups(j2)
                            ' The row must reach t2(9), because the RMST and RMTL passes write up
                            ' to K6 + 8.
                            ReDim t2(9)
                            t2(K6) = k.GroupLabels(j2)

                            Select Case k1

                                Case 1
                                    ' ComputeTimeBounds is called with 0.5 and the group's .Median
                                    ' fields, and those fields are then printed as the value and
                                    ' its bounds.
                                    ComputeTimeBounds(j2, 0.5#, .Median.Value, .Median.Lower, .Median.Upper, k, km)

                                    t2(K6 + 1) = ListSamples.FormatNumberValue(.SumRowsFail, 0)
                                    t2(K6 + 2) = ListSamples.FormatNumberValue(.SumRowsCensor + .SumRowsFail, 0)
                                    t2(K6 + 3) = ListSamples.FormatNumberValue(.Median.Value, k.FmtTime)
                                    t2(K6 + 4) = ListSamples.FormatNumberValue(.Median.Lower, k.FmtTime)
                                    t2(K6 + 5) = ListSamples.FormatNumberValue(.Median.Upper, k.FmtTime)
                                    ' t2(K6 + 6) holds the statistic name. With one group it is
                                    ' t2(6) and is passed first; with several groups it is t2(7)
                                    ' and is not passed.
                                    t2(K6 + 6) = StringTable.ReadString(1154294)
                                    If (K6 = 1) Then
                                        AutoReportModule.AppendValues(t2(1), 0, t2(2), 0, t2(3), k.DoublePrecision, t2(4), k.DoublePrecision, t2(5), k.DoublePrecision, t2(6), k.DoublePrecision, Fm, "", 0)
                                    Else
                                        ' The single-group median row has an empty cell where the
                                        ' RMST and RMTL rows show an SE, which keeps the columns
                                        ' aligned.
                                        AutoReportModule.AppendValues(t2(6), k.DoublePrecision, t2(1), k.DoublePrecision, t2(2), k.DoublePrecision, t2(3), k.DoublePrecision, "", k.DoublePrecision, t2(4), k.DoublePrecision, t2(5), k.DoublePrecision, Fm, "", 0)
                                    End If

                                Case 2
                                    t2(K6 + 1) = ListSamples.FormatNumberValue(.SumRowsFail, 0)
                                    t2(K6 + 2) = ListSamples.FormatNumberValue(.SumRowsCensor + .SumRowsFail, 0)
                                    t2(K6 + 3) = ListSamples.FormatNumberValue(.RMST(0).Value, k.FmtTime)
                                    t2(K6 + 4) = ListSamples.FormatNumberValue(.RMST(0).SE, k.FmtChi2)
                                    t2(K6 + 5) = ListSamples.FormatNumberValue(.RMST(0).Lower, k.FmtTime)
                                    t2(K6 + 6) = ListSamples.FormatNumberValue(.RMST(0).Upper, k.FmtTime)
                                    t2(K6 + 7) = StringTable.ReadString(1154437)
                                    ' t2(K6 + 8) holds MeanMaxTime(0). Only the multi-group layout
                                    ' prints it, as t2(9) right after the total; the single-group
                                    ' table reports it in the footer instead.
                                    t2(K6 + 8) = ListSamples.FormatNumberValue(.MeanMaxTime(0), k.FmtTime)

                                    ' MaxStr marks the value when MeanMaxTime(0) lies beyond the
                                    ' group's TMax. It is reset to empty for each group.
                                    If (.MeanMaxTime(0) > .TMax) Then
                                        WarningFlag = True
                                        MaxStr = StringTable.ReadString(911208)
                                    End If

                                    If (K6 = 1) Then
                                        ' The multi-group row order is: label, failures, total,
                                        ' MeanMaxTime, marked value, SE, lower, upper.
                                        AutoReportModule.AppendValues(t2(1), 0, t2(2), k.DoublePrecision, t2(3), k.DoublePrecision, t2(9), k.DoublePrecision, t2(4) & MaxStr, k.DoublePrecision, t2(5), k.DoublePrecision, t2(6), k.DoublePrecision, t2(7), k.DoublePrecision, Fm, "", 0)
                                    Else
                                        ' The single-group row order is: statistic name, failures,
                                        ' total, marked value, SE, lower, upper.
                                        AutoReportModule.AppendValues(t2(7), k.DoublePrecision, t2(1), k.DoublePrecision, t2(2), k.DoublePrecision, t2(3) & MaxStr, k.DoublePrecision, t2(4), k.DoublePrecision, t2(5), k.DoublePrecision, t2(6), k.DoublePrecision, Fm, "", 0)
                                    End If

                                Case 3
                                    t2(K6 + 1) = ListSamples.FormatNumberValue(.SumRowsFail, 0)
                                    t2(K6 + 2) = ListSamples.FormatNumberValue(.SumRowsCensor + .SumRowsFail, 0)
                                    t2(K6 + 3) = ListSamples.FormatNumberValue(.RMTL(0).Value, k.FmtTime)
                                    t2(K6 + 4) = ListSamples.FormatNumberValue(.RMTL(0).SE, k.FmtChi2)
                                    t2(K6 + 5) = ListSamples.FormatNumberValue(.RMTL(0).Lower, k.FmtTime)
                                    t2(K6 + 6) = ListSamples.FormatNumberValue(.RMTL(0).Upper, k.FmtTime)
                                    t2(K6 + 7) = StringTable.ReadString(1154498)
                                    t2(K6 + 8) = ListSamples.FormatNumberValue(.MeanMaxTime(0), k.FmtTime)

                                    If (.MeanMaxTime(0) > .TMax) Then
                                        WarningFlag = True
                                        MaxStr = StringTable.ReadString(911208)
                                    End If

                                    If (K6 = 1) Then
                                        AutoReportModule.AppendValues(t2(1), 0, t2(2), k.DoublePrecision, t2(3), k.DoublePrecision, t2(9), k.DoublePrecision, t2(4) & MaxStr, k.DoublePrecision, t2(5), k.DoublePrecision, t2(6), k.DoublePrecision, t2(7), k.DoublePrecision, Fm, "", 0)
                                    Else
                                        AutoReportModule.AppendValues(t2(7), k.DoublePrecision, t2(1), k.DoublePrecision, t2(2), k.DoublePrecision, t2(3) & MaxStr, k.DoublePrecision, t2(4), k.DoublePrecision, t2(5), k.DoublePrecision, t2(6), k.DoublePrecision, Fm, "", 0)
                                    End If

                            End Select
                        End With
                    Next

                    ' With several groups, footers and block kinds are handled per pass. A
                    ' single-group table gets one footer and one layout call after the loop.
                    If (k.NumGroups > 1) Then
                        If (k1 > 1) Then
                            Note5 = StringTable.ReadString(1154551)
                            ' Builds the footer that describes k.MeanCalcType. The common and
                            ' user-set variants quote KMGroups(1).MeanMaxTime(0) as the value
                            ' used.
                            Select Case k.MeanCalcType

                                Case ZENDEZO.Enums._KMMeanCalcType.Individual
                                    Note5 = Note5 & StringTable.ReadString(1154602)

                                Case ZENDEZO.Enums._KMMeanCalcType.CommonMin
                                    Note5 = Note5 & StringTable.ReadString(1154784) & ListSamples.FormatNumberValue(k.KMGroups(1).MeanMaxTime(0), k.FmtTime) & StringTable.ReadString(1154847)

                                Case ZENDEZO.Enums._KMMeanCalcType.CommonMax
                                    Note5 = Note5 & StringTable.ReadString(1154784) & ListSamples.FormatNumberValue(k.KMGroups(1).MeanMaxTime(0), k.FmtTime) & StringTable.ReadString(1154956)

                                Case ZENDEZO.Enums._KMMeanCalcType.UserSpecified
                                    Note5 = Note5 & StringTable.ReadString(1155047) & CStr(k.KMGroups(1).MeanMaxTime(0)) & StringTable.ReadString(201514)
                            End Select

                            AutoReportModule.AddFooterText(Note5, 0, Fm, 2)

                            If (WarningFlag) Then
                                AutoReportModule.AddFooterText(StringTable.ReadString(1155138), 0, Fm, 2)
                            End If
                        End If

                        ' The first pass opens the chained block with Begin, the second uses
                        ' Middle, and the third uses Last.
                        If (k1 = 1) Then
                            AutoReportModule.ApplyKeepTogetherLayout(Fm, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Begin, ZENDEZO.Enums._Precision.Double, 1.0#, 0.25, 0.5#, 1, 0.5#, 0.5#, 0.5#, 0.5#, 0.25, 0.25, 0.25, 0.5#, 0.5#)
                        ElseIf (k1 = 2) Then
                            AutoReportModule.ApplyKeepTogetherLayout(Fm, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Middle, ZENDEZO.Enums._Precision.Double, 1.0#, 0.25, 0.5#, 1, 0.5#, 0.5#, 0.5#, 0.5#, 0.25, 0.25, 0.25, 0.5#, 0.5#)
                        Else
                            AutoReportModule.ApplyKeepTogetherLayout(Fm, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Last, ZENDEZO.Enums._Precision.Double, 1.0#, 0.25, 0.5#, 1, 0.5#, 0.5#, 0.5#, 0.5#, 0.25, 0.25, 0.25, 0.5#, 0.5#)
                        End If
                    End If
                Next

                ' The single-group footer reads KMGroups(1) and picks its wording and closing text
                ' by whether MeanCalcType is UserSpecified.
                If (k.NumGroups = 1) Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1154551) & If(k.MeanCalcType = ZENDEZO.Enums._KMMeanCalcType.UserSpecified, StringTable.ReadString(1155389), StringTable.ReadString(1155382)) & StringTable.ReadString(1155424) & ListSamples.FormatNumberValue(k.KMGroups(1).MeanMaxTime(0), k.FmtTime) & If(k.MeanCalcType <> ZENDEZO.Enums._KMMeanCalcType.UserSpecified, StringTable.ReadString(1155481), StringTable.ReadString(201514)), 0, Fm, 2)

                    ' WarningFlag is cleared at the start of each pass, so here it reflects only
                    ' the third pass.
                    If (WarningFlag) Then
                        AutoReportModule.AddFooterText(StringTable.ReadString(1155540) & ListSamples.FormatNumberValue(k.KMGroups(1).TMax, k.FmtTime) & StringTable.ReadString(529692), 0, Fm, 2)
                    End If

                    AutoReportModule.ApplyKeepTogetherLayout(Fm, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0#, 0.25, 0.5#, 1, 0.5#, 0.5#, 0.5#, 0.5#, 0.25, 0.25, 0.25, 0.5#, 0.5#)
                End If

            Case 13

                If (k.NumGroups = 1) Then
                    Exit Sub
                End If

                With Frm
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(641722))
                End With
                J1 = 0
                ' Makes three passes over every ordered pair: the RMST difference, the RMST ratio
                ' and the RMTL ratio.
                For k1 = 1 To 3
                    WarningFlag = False
                    For Curr = 1 To k.NumGroups
                        For Curr2 = 1 To k.NumGroups
                            If (Curr <> Curr2) Then
                                MaxStr = ""

                                ' The pair (1, 2) comes first in loop order whenever there are two
                                ' or more groups, so each pass writes its title and headings
                                ' exactly once.
                                If (Curr = 1 And Curr2 = 2) Then
                                    K6 = 1
                                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(641722), 0, Fm)
                                    Select Case k1

                                        Case 1
                                            AutoReportModule.SetTableSubTitle(StringTable.ReadString(1155736), Fm)
                                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1155831), 0, Fm, 3)
                                            AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1155987), 0, StringTable.ReadString(130270), 0, "", 0, StringTable.ReadString(825929), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, Fm)
                                            AutoReportModule.Invoke(StringTable.ReadString(694054), 0, StringTable.ReadString(1154335), 0, StringTable.ReadString(1156002), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(823047), 0, StringTable.ReadString(825938), 0, k.CLAlphaStr & StringTable.ReadString(938636), 0, k.CLAlphaStr & StringTable.ReadString(938636), 0, Fm)

                                        Case 2
                                            AutoReportModule.SetTableSubTitleIndexed(StringTable.ReadString(1156025), 0, Fm)
                                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1156110), 0, Fm, 3)
                                            AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1155987), 0, StringTable.ReadString(130270), 0, "", 0, StringTable.ReadString(825929), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, Fm)
                                            AutoReportModule.Invoke(StringTable.ReadString(694054), 0, StringTable.ReadString(1154335), 0, StringTable.ReadString(1156258), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(823047), 0, StringTable.ReadString(825938), 0, k.CLAlphaStr & StringTable.ReadString(938636), 0, k.CLAlphaStr & StringTable.ReadString(938636), 0, Fm)

                                        Case 3
                                            AutoReportModule.SetTableSubTitleIndexed(StringTable.ReadString(1156271), 0, Fm)
                                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1156348), 0, Fm, 3)
                                            AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1156496), 0, StringTable.ReadString(130270), 0, "", 0, StringTable.ReadString(825929), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, Fm)
                                            AutoReportModule.Invoke(StringTable.ReadString(694054), 0, StringTable.ReadString(1154335), 0, StringTable.ReadString(1156258), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(823047), 0, StringTable.ReadString(825938), 0, k.CLAlphaStr & StringTable.ReadString(938636), 0, k.CLAlphaStr & StringTable.ReadString(938636), 0, Fm)

                                    End Select
                                End If

                                G1 = k.GOrder(Curr)
                                G2 = k.GOrder(Curr2)
                                ' MaxCurr chooses the index at which both groups' RMST or RMTL is
                                ' read. For Individual, both groups use the index of whichever of
                                ' G1 and G2 has the smaller MeanMaxTime at its own index, with G2
                                ' chosen on ties. The common and user-set types use index 0.
                                Select Case k.MeanCalcType

                                    Case ZENDEZO.Enums._KMMeanCalcType.Individual
                                        If (k.KMGroups(G1).MeanMaxTime(G1) < k.KMGroups(G2).MeanMaxTime(G2)) Then
                                            MaxCurr = G1
                                            MaxCurr2 = G1
                                        Else
                                            MaxCurr = G2
                                            MaxCurr2 = G2
                                        End If

                                    Case ZENDEZO.Enums._KMMeanCalcType.CommonMin, ZENDEZO.Enums._KMMeanCalcType.CommonMax, ZENDEZO.Enums._KMMeanCalcType.UserSpecified
                                        MaxCurr = 0
                                        MaxCurr2 = 0
                                End Select

                                ReDim t2(8)
                                ' All six results start at the -1.7E+308 sentinel and keep it
                                ' whenever the standard error is not positive.
                                min1 = -1.7E+308
                                min2 = -1.7E+308
                                min3 = -1.7E+308
                                min4 = -1.7E+308
                                min5 = -1.7E+308
                                min6 = -1.7E+308
                                Select Case k1

                                    Case 1
                                        PairLabel = k.GroupLabels(G1) & StringTable.ReadString(1753) & k.GroupLabels(G2)

                                        ' Computes the difference with a z test. For example, RMST
                                        ' values 10 and 8 with SE 1.2 and 1.6 give a difference of
                                        ' 2, SE 2, z = 1, and a two-sided p of 2 * NormalCdf(-1) ≈
                                        ' 0.317. With ZAlpha 1.96, the limits are -1.92 and 5.92.
                                        min1 = k.KMGroups(G1).RMST(MaxCurr).Value - k.KMGroups(G2).RMST(MaxCurr2).Value
                                        min2 = Math.Sqrt(k.KMGroups(G1).RMST(MaxCurr).SE ^ 2 + k.KMGroups(G2).RMST(MaxCurr2).SE ^ 2)
                                        If (min2 > 0) Then
                                            min3 = min1 / min2
                                            min4 = DistributionFunctions.NormalCdf(-Math.Abs(min3)) * 2
                                            min5 = min1 - min2 * k.ZAlpha
                                            min6 = min1 + min2 * k.ZAlpha
                                        End If

                                    Case 2
                                        PairLabel = k.GroupLabels(G1) & StringTable.ReadString(244237) & k.GroupLabels(G2)
                                        ' Computes the ratio on the log scale, only when both
                                        ' values are positive. For example, 10 (SE 1) over 5 (SE
                                        ' 0.5) gives a log ratio of 0.693 with SE √(0.1² + 0.1²) ≈
                                        ' 0.141 and z ≈ 4.90. The ratio is 2, and with ZAlpha 1.96
                                        ' the limits are about 1.52 and 2.64.
                                        If ((k.KMGroups(G1).RMST(MaxCurr).Value > 0) And (k.KMGroups(G2).RMST(MaxCurr2).Value > 0)) Then
                                            min1 = Math.Log(k.KMGroups(G1).RMST(MaxCurr).Value) - Math.Log(k.KMGroups(G2).RMST(MaxCurr2).Value)
                                            min2 = Math.Sqrt(k.KMGroups(G1).RMST(MaxCurr).SE ^ 2 / k.KMGroups(G1).RMST(MaxCurr).Value ^ 2 + k.KMGroups(G2).RMST(MaxCurr2).SE ^ 2 / k.KMGroups(G2).RMST(MaxCurr2).Value ^ 2)
                                        Else
                                            ' A non-positive value sets min2 to the sentinel, so
                                            ' the block below is skipped and every result keeps
                                            ' the sentinel.
                                            min1 = -1.7E+308
                                            min2 = -1.7E+308
                                        End If
                                        If (min2 > 0) Then
                                            min3 = min1 / min2
                                            min4 = DistributionFunctions.NormalCdf(-Math.Abs(min3)) * 2
                                            min5 = Math.Exp(min1 - min2 * k.ZAlpha)
                                            min6 = Math.Exp(min1 + min2 * k.ZAlpha)
                                            ' min1 is converted back from the log scale last,
                                            ' because the limits above still need its log value.
                                            min1 = Math.Exp(min1)
                                        End If

                                    Case 3
                                        PairLabel = k.GroupLabels(G1) & StringTable.ReadString(244237) & k.GroupLabels(G2)

                                        ' Applies the same log-ratio method to RMTL, with the same
                                        ' positivity rule.
                                        If ((k.KMGroups(G1).RMTL(MaxCurr).Value > 0) And (k.KMGroups(G2).RMTL(MaxCurr2).Value > 0)) Then
                                            min1 = Math.Log(k.KMGroups(G1).RMTL(MaxCurr).Value) - Math.Log(k.KMGroups(G2).RMTL(MaxCurr2).Value)
                                            min2 = Math.Sqrt(k.KMGroups(G1).RMTL(MaxCurr).SE ^ 2 / k.KMGroups(G1).RMTL(MaxCurr).Value ^ 2 + k.KMGroups(G2).RMTL(MaxCurr2).SE ^ 2 / k.KMGroups(G2).RMTL(MaxCurr2).Value ^ 2)
                                        Else
                                            min1 = -1.7E+308
                                            min2 = -1.7E+308
                                        End If
                                        If (min2 > 0) Then
                                            min3 = min1 / min2
                                            min4 = DistributionFunctions.NormalCdf(-Math.Abs(min3)) * 2
                                            min5 = Math.Exp(min1 - min2 * k.ZAlpha)
                                            min6 = Math.Exp(min1 + min2 * k.ZAlpha)
                                            min1 = Math.Exp(min1)
                                        End If

                                End Select
                                ' The mark is added when either group's MeanMaxTime at the chosen
                                ' index lies beyond that group's TMax.
                                If (k.KMGroups(G1).MeanMaxTime(MaxCurr) > k.KMGroups(G1).TMax) Or (k.KMGroups(G2).MeanMaxTime(MaxCurr2) > k.KMGroups(G2).TMax) Then
                                    WarningFlag = True
                                    MaxStr = StringTable.ReadString(911208)
                                End If
                                t2(1) = PairLabel
                                ' Pass 1 formats the difference and its limits with the time
                                ' format; passes 2 and 3 use the ratio format.
                                t2(2) = ListSamples.FormatNumberValue(min1, If(k1 = 1, k.FmtTime, k.FmtRatio)) & MaxStr
                                t2(3) = ListSamples.FormatNumberValue(min2, k.FmtChi2)
                                t2(4) = ListSamples.FormatNumberValue(min3, k.FmtChi2)
                                t2(5) = ListSamples.FormatNumberValue(min4, k.FmtPct)
                                t2(6) = ListSamples.FormatNumberValue(min5, If(k1 = 1, k.FmtTime, k.FmtRatio))
                                t2(7) = ListSamples.FormatNumberValue(min6, If(k1 = 1, k.FmtTime, k.FmtRatio))
                                ' The MeanMaxTime column shows G2's value at MaxCurr2, placed
                                ' right after the pair label.
                                t2(8) = ListSamples.FormatNumberValue(k.KMGroups(G2).MeanMaxTime(MaxCurr2), k.FmtTime)

                                AutoReportModule.AppendValues(t2(1), 0, t2(8), k.DoublePrecision, t2(2), k.DoublePrecision, t2(3), k.DoublePrecision, t2(4), k.DoublePrecision, t2(5), k.DoublePrecision, t2(6), k.DoublePrecision, t2(7), k.DoublePrecision, Fm, "", 0)
                            End If
                        Next
                    Next
                    ' Each pass ends with a footer that explains k.MeanCalcType in the same way as
                    ' case 12, but with its own opening text.
                    Thecalctype = StringTable.ReadString(1156511)
                    Select Case k.MeanCalcType

                        Case ZENDEZO.Enums._KMMeanCalcType.Individual
                            Thecalctype = Thecalctype & StringTable.ReadString(1156584)

                        Case ZENDEZO.Enums._KMMeanCalcType.CommonMin
                            Thecalctype = Thecalctype & StringTable.ReadString(1154784) & ListSamples.FormatNumberValue(k.KMGroups(1).MeanMaxTime(0), k.FmtTime) & StringTable.ReadString(1154847)

                        Case ZENDEZO.Enums._KMMeanCalcType.CommonMax
                            Thecalctype = Thecalctype & StringTable.ReadString(1154784) & ListSamples.FormatNumberValue(k.KMGroups(1).MeanMaxTime(0), k.FmtTime) & StringTable.ReadString(1154956)

                        Case ZENDEZO.Enums._KMMeanCalcType.UserSpecified
                            Thecalctype = Thecalctype & StringTable.ReadString(1155047) & CStr(k.KMGroups(1).MeanMaxTime(0)) & StringTable.ReadString(201514)
                    End Select

                    AutoReportModule.AddFooterText(Thecalctype, 0, Fm, 2)

                    If (WarningFlag) Then
                        AutoReportModule.AddFooterText(StringTable.ReadString(1156800), 0, Fm, 2)
                    End If

                    ' Chains the tables as case 3 does, but always over exactly three passes:
                    ' First, Middle, then Last.
                    If (k1 = 1) Then
                        AutoReportModule.ApplyKeepTogetherLayout(Fm, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.First, ZENDEZO.Enums._Precision.Double, 1.0#, 0.25, 0.5#, 1, 0.5#, 0.5#, 0.5#, 0.5#, 0.25, 0.25, 0.25, 0.5#, 0.5#)
                    ElseIf (k1 = 2) Then
                        AutoReportModule.ApplyKeepTogetherLayout(Fm, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Middle, ZENDEZO.Enums._Precision.Double, 1.0#, 0.25, 0.5#, 1, 0.5#, 0.5#, 0.5#, 0.5#, 0.25, 0.25, 0.25, 0.5#, 0.5#)
                    Else
                        AutoReportModule.ApplyKeepTogetherLayout(Fm, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Last, ZENDEZO.Enums._Precision.Double, 1.0#, 0.25, 0.5#, 1, 0.5#, 0.5#, 0.5#, 0.5#, 0.25, 0.25, 0.25, 0.5#, 0.5#)
                    End If

                Next

        End Select

    End Sub

End Module
End Namespace
