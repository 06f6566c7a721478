' Performs survival analysis on censored time-to-event data. It reads filtered rows into a row
' array, summarises them by group, writes report tables and builds plot series from the results.
' PrepareSurvivalData validates rows, assigns group numbers and stores each time as FlipCons minus
' the original time, then passes the array to HazardRatioCalculator.SummarizeGroups. Every later
' routine subtracts from FlipCons again before showing or plotting a time. ComputeLogRankTests
' fills the per-row Z and ZS arrays, the pairwise hazard-ratio table and ten weighted chi-square
' scores on the shared KMType record. WriteReportSection writes one section per call and reads
' group summaries, survival estimates and scores that must already be on the record; DC.GroupCount
' is shared state, set while looping by sections 0, 4 and 5 and read by section 1.
Option Strict Off
Option Explicit On

Namespace Reporting
Module KaplanMeierReports

    ''' <summary>
    ''' Reads every row the filter admits and keeps those with a usable time, status, entry time and
    ''' frequency. Kept rows are appended to E starting at index D.SampleCount + 1; SampleCount is
    ''' not reset here, so it counts on from its incoming value. On fewer than three kept rows it
    ''' sets D.FormError and returns before group labels, order and summaries are built, so callers
    ''' must check FormError before relying on the rest of D.
    ''' </summary>
    Public Sub PrepareSurvivalData(ByRef D As ChartParameterTypes.KMType, ByRef E() As ChartParameterTypes.KMRowType,
                              ByRef G As ZENDEZO.PanelFrm)
        Dim Censor As Integer
        Dim Count As Double
        Dim GroupTag As Object
        Dim Missing As Integer
        Dim Time0 As Double
        Dim Time As Double
        ' An empty FormError is the success signal; within this routine only the too-few-rows
        ' branch below sets it.
        D.FormError = ""

        Dim s As String
        Dim Fail As Integer
        Dim i As Integer
        Dim n As Integer
        Dim k As Integer
        Dim MaxObs As Integer
        Dim Vtm() As Object

        ' Writes a progress line to the panel's notes box before the row scan starts.
        With G
            StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(825778))
        End With


        ' Vtm receives one row's values indexed by column number, so it must reach the highest
        ' column used.
        ReDim Vtm(D.MaxColUsed)

        ' E is sized for every non-empty row; rows dropped by the filter or as missing leave
        ' unused tail slots, which the ReDim Preserve after the loop removes.
        MaxObs = ProcDataHelpers.GetNonEmptyRowCount()
        ReDim E(MaxObs)

        D.LinePlotParameters.NumGroups = 0
        ' Group values are stored from index 1; capacity starts at 10 and grows in steps of 10
        ' whenever a new distinct value overflows it.
        Dim MaxGroups As Integer = 10
        ReDim D.Group(MaxGroups)

        ' OverAllMax and TMaxFail are kept on the original time scale, before the flip below;
        ' starting them at 0 means negative times never raise them.
        D.OverAllMax = 0
        k = 0
        D.TMaxFail = 0

        For r As Integer = 1 To MaxObs
            ' Every 50th row writes a progress line carrying the row number and polls for a cancel
            ' request.
            If r Mod 50 = 0 Then
                With G
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(946235) & r)
                End With
                ChartHelpers.PollForCancel()
            End If

            ' Rows rejected by the filter are skipped entirely and never reach E.
            If FilterEvaluator.CanShowRow(r, True) = True Then

                ' Missing comes back nonzero when the row lacks a needed value; the checks below
                ' only ever raise it to 1 and never clear it, so any single failed check drops the
                ' row.
                ProcDataHelpers.LoadRowValuesOrBlank(r, D.NumVars, D.ValueTypes, Vtm, Missing)

                If Missing = 0 Then
                    Time = Vtm(D.TimeVar)
                    ' Times at or below Time0Min count as missing; for example, with Time0Min = 0,
                    ' a time of 0 is dropped.
                    If Time <= D.Time0Min Then
                        Missing = 1
                    End If

                    ' With no status column every kept row is treated as a failure (Censor = 1).
                    If D.CensorVar = 0 Then
                        Censor = 1
                    Else
                        ' The status text is trimmed and upper-cased before comparison, so CFail
                        ' and CCensor only match if they are held in that form; a blank status
                        ' drops the row.
                        s = UCase(Trim(Vtm(D.CensorVar)))
                        If s = "" Then
                            Missing = 1

                        ElseIf s = D.CFail Then
                            Censor = 1
                        ElseIf s = D.CCensor Then
                            Censor = 0
                        Else
                            ' Status values matching neither code follow UnKnownType: 0 makes them
                            ' censored, 1 makes them failures, and any other setting drops the
                            ' row.
                            Select Case D.UnKnownType
                                Case 0
                                    Censor = 0
                                Case 1
                                    Censor = 1
                                Case Else
                                    Missing = 1
                            End Select
                        End If
                    End If
                    ' The entry time is optional. A negative entry is raised to 0, and an entry
                    ' later than the event time drops the row, so every kept row has Time0 <=
                    ' Time.
                    If D.Time0Var > 0 Then
                        Time0 = Vtm(D.Time0Var)
                        If Time0 < 0 Then
                            Time0 = 0
                        End If
                        If Time0 > Time Then
                            Missing = 1
                        End If
                    Else
                        Time0 = 0
                    End If

                    ' Frequency weights default to 1, and a zero or negative weight drops the row.
                    ' Count is a Double, so fractional weights are accepted.
                    If D.FreqVar = 0 Then
                        Count = 1
                    Else
                        Count = Vtm(D.FreqVar)
                        If Count <= 0 Then
                            Missing = 1
                        End If
                    End If

                End If

                ' Only rows that passed every check are stored, each at the next free index after
                ' SampleCount.
                If Missing = 0 Then
                    D.SampleCount = D.SampleCount + 1
                    With E(D.SampleCount)
                        .Censor = Censor
                        .Count = Count
                        .Time = Time
                        .Time0 = Time0
                        ' Failure rows raise TMaxFail with both their event and entry times, while
                        ' OverAllMax takes both times from every kept row regardless of status.
                        If .Censor = 1 Then
                            If D.TMaxFail < Time Then
                                D.TMaxFail = Time
                            End If
                            If D.TMaxFail < Time0 Then
                                D.TMaxFail = Time0
                            End If
                        End If

                        If D.OverAllMax < Time Then
                            D.OverAllMax = Time
                        End If
                        If D.OverAllMax < Time0 Then
                            D.OverAllMax = Time0
                        End If

                        ' A positive GroupPos means a grouping column is in use. Its value is
                        ' compared with the groups seen so far using a type-aware equality test,
                        ' so distinct values receive group numbers 1, 2, 3 in order of first
                        ' appearance.
                        If D.GroupPos > 0 Then
                            .Group = Vtm(D.GroupVar)
                            'Check if the group has already been used
                            Fail = 0
                            For n = 1 To D.LinePlotParameters.NumGroups
                                If DuplicateChecker.ValuesEqual(D.Vars(D.GroupPos).Var.DataType,
                                          Vtm(D.GroupVar), D.Group(n)) Then
                                    ' Marks the value as already known; Exit For leaves n at the
                                    ' matching group's index, which becomes the row's GroupNum
                                    ' below.
                                    Fail = -1
                                    Exit For
                                End If
                            Next n

                            If Fail = 0 Then
                                'No, it doesn't appear as yet, now append it to the list
                                D.LinePlotParameters.NumGroups = D.LinePlotParameters.NumGroups + 1
                                ' Example: the 11th distinct value finds capacity 10, so the array
                                ' grows to 20 while keeping the first 10 entries.
                                If D.LinePlotParameters.NumGroups > MaxGroups Then
                                    MaxGroups = MaxGroups + 10
                                    ReDim Preserve D.Group(MaxGroups)
                                End If
                                D.Group(D.LinePlotParameters.NumGroups) = .Group
                                .GroupNum = D.LinePlotParameters.NumGroups
                            Else
                                .GroupNum = n
                            End If
                        Else
                            ' Without a grouping column every row belongs to group 1, and each row
                            ' rewrites the same single-group entry with value 1.
                            .Group = 1
                            .GroupNum = 1
                            D.LinePlotParameters.NumGroups = 1
                            D.Group(1) = 1
                        End If
                    End With
                End If
            End If
        Next  'r


        ' Times are reflected about FlipCons = OverAllMax + 10, so every stored Time is at least
        ' 10 and the original order is reversed. Example: OverAllMax = 25 gives FlipCons = 35, so
        ' original 5 becomes 30 and 25 becomes 10. Time0 is left unflipped, and all report and
        ' plot code subtracts from FlipCons to show original times.
        D.FlipCons = D.OverAllMax + 10 'Constant to flip over, ie. T1 = FlipCons - T
        For r As Integer = 1 To D.SampleCount
            E(r).Time = D.FlipCons - E(r).Time
        Next r

        ' The line-plot parameters carry the kept-row count alongside the record's own
        ' SampleCount.
        D.LinePlotParameters.obscount = D.SampleCount
        ChartHelpers.PollForCancel()


        ' This check follows the flip, so a rejected dataset still leaves flipped times in E and
        ' the counted SampleCount on D.
        If D.SampleCount < 3 Then
            D.FormError = StringTable.ReadString(868864)
            Return
        End If

        ' Trims E to exactly SampleCount rows; index 0 is never used for data.
        ReDim Preserve E(D.SampleCount)

        If (D.GroupPos > 0) Then
            ' ResetOrder fills D.GOrder with the display order of the groups. Later code visits
            ' groups as GOrder(1..NumGroups) and uses each entry as a group number.
            CellClassifier.ResetOrder(D.LinePlotParameters.NumGroups, D.Group, D.GOrder, D.Vars(D.GroupPos).Var)
            ReDim D.GroupLabels(D.LinePlotParameters.NumGroups)
            For i = 1 To D.LinePlotParameters.NumGroups
                ' Each group value is turned into display text through the column's value labels,
                ' in group-number order.
                D.GroupLabels(i) = ProcDataHelpers.FormatValue(D.Group(i), D.Vars(D.GroupPos), D.ValueLabels, 0, "", GroupTag)
            Next i
        Else
            ' In the single-group case there is one label from the string table and an identity
            ' order.
            ReDim D.GroupLabels(1)
            D.GroupLabels(1) = StringTable.ReadString(28406)
            ReDim D.GOrder(1)
            D.GOrder(1) = 1
        End If
        ' NumGroups is copied from the line-plot parameters, and KMGroups is sized for it before
        ' SummarizeGroups fills the per-group summaries that the report sections read.
        D.NumGroups = D.LinePlotParameters.NumGroups
        ReDim D.KMGroups(D.NumGroups)

        HazardRatioCalculator.SummarizeGroups(D, E, G)

        ' Polls once more for cancel after the summary work finishes.
        ChartHelpers.PollForCancel()

    End Sub


    ''' <summary>
    ''' Writes the section selected by i to the report builder he and a progress line to the notes
    ''' box. Section 0 gives the per-group failure and censoring summary plus a table for the three
    ''' DescPercentiles; section 1 gives the row-by-row table for group DC.GroupCount; section 2
    ''' gives five test statistics and, with three or more groups, every pair. Section 3 gives score
    ''' tables, section 4 gives survival at RelTimes and section 5 gives times for Percentiles.
    ''' Sections 1 to 5 can return early when there is nothing to show or too many rows.
    ''' </summary>
    Public Sub WriteReportSection(ByRef i As Integer, ByRef DC As ChartParameterTypes.KMType,
                               ByRef E() As ChartParameterTypes.KMRowType,
                               ByRef StatsHead() As String,
                               ByRef Ruler() As Reporting2.RulerType,
                               ByRef he As Reporting2.HeType,
                               ByRef G As ZENDEZO.PanelFrm)

        Dim Risk As Double
        Dim TempKM As ChartParameterTypes.KMType
        ' TempKM is only used by the pairwise comparisons in section 2, where it is replaced by a
        ' clone of DC for each pair.
        LabelSetup.InitializeLinePlotParms(TempKM.LinePlotParameters)

        Dim Oldj As Integer
        Dim Oldm As Integer
        Dim kk As Double
        Dim SumCount As Double
        Dim J2 As Integer
        Dim jj As Integer
        Dim FirstCol As Integer
        Dim i2 As Integer
        Dim Temp2 As Integer
        Dim Save As Integer
        Dim m As Integer
        Dim n As Integer
        Dim k As Integer
        Dim RowIdx As Integer
        Dim ti As Integer
        Dim AveT As Double
        Dim ShowRej As Integer
        Dim TT As Double
        Dim j As Integer
        Dim k2 As Integer
        Dim numcomps As Integer
        Dim TempC() As ChartParameterTypes.KMRowType
        Dim F() As Object
        Dim AdjProb As Double
        Dim Prob As Double
        Dim PValue As Double
        Dim T As Double
        Dim Area As Double
        Dim LastK As Double
        Dim ChiTemp As Double

        Select Case i

            Case 0

                With G
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(699675))
                End With

                ' Starts a new titled block in he; the header rows and value rows that follow
                ' belong to it until ApplyKeepTogetherLayout closes it.
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(699675), 0, he)

                ' With several groups a leading group-label column is added, and FirstCol shifts
                ' every later cell right by one.
                If DC.NumGroups > 1 Then
                    AutoReportModule.SetTabs(Ruler(8), 7, 0.5, 1.65, 2.75, 3.75,
                            4.75, 5.75, 6.5, 0, 0, 1, 1, 1, 1, 1)
                    AutoReportModule.ApplyRulerJustifications(Ruler(8), he)
                    FirstCol = 1
                    AutoReportModule.Invoke(
                    StringTable.ReadString(112786), 0,
                    StringTable.ReadString(455684), 0,
                    StringTable.ReadString(145154), 0,
                    StringTable.ReadString(623568), 0,
                    StringTable.ReadString(83264), 0,
                    StringTable.ReadString(83279), 0, he
                    )
                Else
                    AutoReportModule.SetTabs(Ruler(8), 7, 0.5, 2, 3,
                            4, 5, 6, 6.5, 0, 1, 1, 1, 1, 1, 1)
                    AutoReportModule.ApplyRulerJustifications(Ruler(8), he)
                    ' FirstCol 0 puts the group label into F(0), which AppendValues never
                    ' receives, so single-group rows start with the row kind.
                    FirstCol = 0
                    AutoReportModule.Invoke(
                    StringTable.ReadString(455684), 0,
                    StringTable.ReadString(145154), 0,
                    StringTable.ReadString(623568), 0,
                    StringTable.ReadString(83264), 0,
                    StringTable.ReadString(83279), 0, he
                    )
                End If


                ' Each group gets three rows (failures, censored, then their total), visited in
                ' GOrder order.
                For jj = 1 To DC.NumGroups
                    i2 = 1
                    Do
                        J2 = DC.GOrder(jj)
                        With DC.KMGroups(J2)
                            ReDim F(6)
                            F(FirstCol) = DC.GroupLabels(J2)
                            Select Case i2
                                Case 1
                                    F(FirstCol + 1) = StringTable.ReadString(567550)
                                    F(FirstCol + 2) = .NumRowsFail
                                    F(FirstCol + 3) = .SumRowsFail
                                    ' -1.7E+308 serves as the no-value marker for a group's time
                                    ' extremes, and a missing extreme leaves its cell empty.
                                    ' Because stored times are flipped, FlipCons - TMaxFail is the
                                    ' earliest original failure time and FlipCons - TMinFail is
                                    ' the latest: with FlipCons = 35, stored 30 and 12 show as 5
                                    ' and 23.
                                    If Math.Abs(.TMinFail) <> Math.Abs(-1.7E+308) Then
                                        F(FirstCol + 4) = DC.FlipCons - .TMaxFail
                                    End If
                                    If Math.Abs(.TMaxFail) <> Math.Abs(-1.7E+308) Then
                                        F(FirstCol + 5) = DC.FlipCons - .TMinFail
                                    End If

                                Case 2
                                    F(FirstCol + 1) = StringTable.ReadString(567567)
                                    F(FirstCol + 2) = .NumRowsCensor
                                    F(FirstCol + 3) = .SumRowsCensor
                                    If Math.Abs(.TMinCensor) <> Math.Abs(-1.7E+308) Then
                                        F(FirstCol + 4) = DC.FlipCons - .TMaxCensor
                                    End If
                                    If Math.Abs(.TMaxCensor) <> Math.Abs(-1.7E+308) Then
                                        F(FirstCol + 5) = DC.FlipCons - .TMinCensor
                                    End If
                                Case Else
                                    F(FirstCol + 1) = StringTable.ReadString(525888)
                                    ' The total row adds the row counts and the weighted counts of
                                    ' both kinds.
                                    F(FirstCol + 2) = .NumRowsFail + .NumRowsCensor
                                    F(FirstCol + 3) = .SumRowsCensor + .SumRowsFail
                                    If Math.Abs(.TMin) <> Math.Abs(-1.7E+308) Then
                                        F(FirstCol + 4) = DC.FlipCons - .TMax
                                    End If
                                    If Math.Abs(.TMax) <> Math.Abs(-1.7E+308) Then
                                        F(FirstCol + 5) = DC.FlipCons - .TMin
                                    End If
                            End Select
                            AutoReportModule.AppendValues(F(1), 0, F(2), 0,
                                      F(3), DC.DoublePrecision, F(4), DC.DoublePrecision,
                                      F(5), DC.DoublePrecision, F(6), DC.DoublePrecision, he, "", 0)
                        End With
                        i2 = i2 + 1
                    Loop Until i2 > 3
                    ' A blank row separates groups only when a grouping column is present.
                    If DC.NumGroups > 1 Then
                        AutoReportModule.AppendRow(he)
                    End If
                Next jj

                AutoReportModule.ApplyKeepTogetherLayout(he, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

                With G
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1277576))
                End With

                ' ShowRej counts rows since the header was written. The header is written when
                ' ShowRej is 0, after which ShowRej is set to CurrentSheetFormat.Anchored and
                ' incremented per row. A non-negative Anchored writes the header once; Anchored =
                ' -20 brings ShowRej back to 0 after 20 rows, so the header repeats.
                ShowRej = 0
                AutoReportModule.SetTabs(Ruler(2), 7, 0.5, 2.25, 3.25, 4.25,
                        5.25, 6.25, 7, 0, 0, 1, 1, 1, 1, 1)

                For jj = 1 To DC.NumGroups
                    n = 1
                    Do
                        ' Prob is the complement of the requested survival level, so 1 - Prob
                        ' equals DescPercentiles(n); a value of 0.5 targets survival of one half.
                        Prob = 1 - DC.DescPercentiles(n)
                        If ShowRej = 0 Then
                            ChartHelpers.PollForCancel()
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1277613), 0, he)
                            If DC.NumGroups = 1 Then
                                AutoReportModule.ApplyRulerJustifications(Ruler(2), he)
                                AutoReportModule.Invoke(
                                "", 0, "", 0,
                                StringTable.ReadString(85551), 0,
                                StringTable.ReadString(85614), 0, he
                                )
                                AutoReportModule.Invoke(
                                StringTable.ReadString(1277694), 0,
                                StringTable.ReadString(837840), 0,
                                DC.CLAlphaStr & StringTable.ReadString(938636), 0,
                                DC.CLAlphaStr & StringTable.ReadString(938636), 0, he
                                )

                            Else
                                AutoReportModule.ApplyRulerJustifications(Ruler(2), he)
                                AutoReportModule.Invoke(
                                "", 0, "", 0, "", 0,
                                StringTable.ReadString(85551), 0,
                                StringTable.ReadString(85614), 0, he
                                )
                                AutoReportModule.Invoke(
                                StringTable.ReadString(112786), 0,
                                StringTable.ReadString(1277694), 0,
                                StringTable.ReadString(837840), 0,
                                DC.CLAlphaStr & StringTable.ReadString(938636), 0,
                                DC.CLAlphaStr & StringTable.ReadString(938636), 0, he
                                )
                            End If
                            ShowRej = GlobalSettings.CurrentSheetFormat.Anchored
                        End If
                        ' DC.GroupCount is left at the last group visited, and section 1 later
                        ' reads it.
                        J2 = DC.GOrder(jj)
                        DC.GroupCount = J2
                        ' Each search starts from the no-value marker, and a result still equal to
                        ' the marker leaves its cell blank.
                        Area = -1.7E+308
                        LastK = -1.7E+308
                        T = -1.7E+308
                        AveT = 0
                        For k = 1 To DC.SampleCount
                            If (E(k).GroupNum = J2 And E(k).Censor = 1) Then
                                ' T becomes the time of the group's first failure row, in array
                                ' order, whose survival is at or below the target, with a 1e-15
                                ' tolerance for values equal to it.
                                If T = -1.7E+308 Then
                                    If (E(k).ST.Value <= 1 - Prob) Or
                                                   (Math.Abs(E(k).ST.Value - (1 - Prob)) < 0.000000000000001) Then
                                        T = E(k).Time
                                    End If
                                End If
                                ' ChiTemp measures how far the row's survival lies from the target
                                ' in standard errors, on a scale chosen by CL_Type: 1 is linear, 2
                                ' is the log(-log) transform, and anything else is the arcsine
                                ' square-root transform. Example for type 1: survival 0.6, target
                                ' 0.5 and SE 0.05 give 2.
                                Select Case DC.CL_Type
                                    Case 1
                                        ChiTemp = (E(k).ST.Value - (1 - Prob)) / E(k).ST.SE
                                    Case 2
                                        TT = Math.Log(Math.Abs(E(k).ST.Value))
                                        ' TT is 0 only when survival is exactly 1, where the
                                        ' log(-log) form is undefined; 100 then places the row far
                                        ' above the band, so it never sets Area but does update
                                        ' LastK.
                                        If TT = 0 Then
                                            ChiTemp = 100
                                        Else
                                            ChiTemp = Math.Log(Math.Abs(TT)) - Math.Log(Math.Abs(Math.Log(1 - Prob)))
                                            ChiTemp = ChiTemp * TT * E(k).ST.Value / E(k).ST.SE
                                        End If
                                    Case Else
                                        ' This is twice the difference of arcsine square roots,
                                        ' scaled by sqrt(S(1 - S)) and divided by the SE.
                                        ChiTemp = SpecialFunctions.ArcSin(Math.Sqrt(E(k).ST.Value)) - SpecialFunctions.ArcSin(Math.Sqrt(1 - Prob))
                                        ChiTemp = ChiTemp * Math.Sqrt(Math.Abs(E(k).ST.Value * (1 - E(k).ST.Value)))
                                        ChiTemp = (ChiTemp + ChiTemp) / E(k).ST.SE
                                End Select
                                ' Area takes the time of the first row whose ChiTemp is at most
                                ' ZAlpha.
                                If Area = -1.7E+308 Then
                                    If ChiTemp <= DC.ZAlpha Then
                                        Area = E(k).Time
                                    End If
                                End If
                                ' LastK is updated for each row with ChiTemp of at least -ZAlpha
                                ' and takes the time of the following array row, or the row itself
                                ' at the end of E.
                                If ChiTemp >= -DC.ZAlpha Then

                                    If (k < DC.SampleCount) Then
                                        LastK = E(k + 1).Time
                                    Else
                                        LastK = E(k).Time
                                    End If
                                End If
                                If ChiTemp < -DC.ZAlpha Then
                                    ' The first row below -ZAlpha ends the scan: pushing k past
                                    ' SampleCount exits the For loop after this pass.
                                    k = DC.SampleCount + 1
                                End If
                            End If
                        Next k
                        ReDim F(6)

                        ' i2 shifts the value cells right by one when a group-label column is
                        ' present.
                        If DC.NumGroups = 1 Then
                            i2 = 0
                        Else
                            i2 = 1
                            F(1) = DC.GroupLabels(J2)
                        End If


                        ' The level label goes into two cells, but only one of them is printed
                        ' because the AppendValues calls below skip one.
                        If n = 1 Then
                            F(i2 + 1) = StringTable.ReadString(1277711)
                            F(i2 + 2) = StringTable.ReadString(1277711)
                        End If
                        If n = 2 Then
                            F(i2 + 1) = StringTable.ReadString(1277732)
                            F(i2 + 2) = StringTable.ReadString(1277732)
                        End If
                        If n = 3 Then
                            F(i2 + 1) = StringTable.ReadString(1277755)
                            F(i2 + 2) = StringTable.ReadString(1277755)
                        End If

                        If T <> -1.7E+308 Then
                            F(i2 + 3) = ListSamples.FormatNumberValue(DC.FlipCons - T, DC.FmtTime)
                        End If
                        If Area <> -1.7E+308 Then
                            F(i2 + 4) = ListSamples.FormatNumberValue(DC.FlipCons - Area, DC.FmtTime)
                        End If
                        If LastK <> -1.7E+308 Then
                            F(i2 + 5) = ListSamples.FormatNumberValue(DC.FlipCons - LastK, DC.FmtTime)
                        End If
                        ' Cells are passed out of index order. A single group prints label, T,
                        ' LastK, Area and an empty F(6); grouped data prints group, label, T,
                        ' LastK, Area. After flipping back, LastK's cell (e.g. 35 - 30 = 5) comes
                        ' before Area's (e.g. 35 - 20 = 15).
                        If DC.NumGroups = 1 Then
                            AutoReportModule.AppendValues(F(1), 0, F(3), DC.DoublePrecision,
                                      F(5), DC.DoublePrecision, F(4), DC.DoublePrecision, F(6),
                                      DC.DoublePrecision, he, "", 0)
                        Else
                            AutoReportModule.AppendValues(F(1), 0, F(2), DC.DoublePrecision,
                                      F(4), DC.DoublePrecision, F(6), DC.DoublePrecision, F(5),
                                      DC.DoublePrecision, he, "", 0)
                        End If
                        ShowRej = ShowRej + 1
                        n = n + 1
                    Loop Until n > 3
                    If DC.NumGroups > 1 Then
                        AutoReportModule.AppendRow(he)
                    End If
                Next jj

                AutoReportModule.ApplyKeepTogetherLayout(he, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            ' Lists every row of group DC.GroupCount, so that field must be set before this
            ' section runs. Groups with no rows, or with more than DefaultRowHeight rows, are
            ' skipped.
            Case 1
                J2 = DC.GroupCount
                If DC.KMGroups(J2).N = 0 Or DC.KMGroups(J2).N > GlobalSettings.DefaultRowHeight Then
                    Exit Sub
                End If
                With G
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1277776))
                End With

                ShowRej = 0
                SumCount = 0
                For RowIdx = 1 To DC.SampleCount
                    ' Rows are walked from the end of E towards the start; RowIdx 1 maps to the
                    ' last row.
                    k = DC.SampleCount - RowIdx + 1
                    With E(k)
                        If .GroupNum = J2 Then
                            If ShowRej = 0 Then
                                ChartHelpers.PollForCancel()
                                If DC.NumGroups = 1 Then
                                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(699936), 0, he)
                                Else
                                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1277871) & DC.GroupName &
                                                   StringTable.ReadString(566560) & DC.GroupLabels(J2), 0, he)
                                End If
                                ReDim F(8)
                                AutoReportModule.Invoke(
                                "", 0,
                                StringTable.ReadString(828412), 0,
                                StringTable.ReadString(130270), 0,
                                StringTable.ReadString(85551), 0,
                                StringTable.ReadString(85614), 0,
                                "", 0, "", 0, he
                                )
                                AutoReportModule.Invoke(
                                StringTable.ReadString(825373), 0,
                                StringTable.ReadString(230634), 0,
                                StringTable.ReadString(294830), 0,
                                DC.CLAlphaStr & StringTable.ReadString(938636), 0,
                                DC.CLAlphaStr & StringTable.ReadString(938636), 0,
                                StringTable.ReadString(1277912), 0,
                                "", 0, he
                                )
                                AutoReportModule.Invoke(
                                StringTable.ReadString(1277921), 0,
                                StringTable.ReadString(1277928), 0,
                                StringTable.ReadString(1277937), 0,
                                StringTable.ReadString(1277952), 0,
                                StringTable.ReadString(1277952), 0,
                                StringTable.ReadString(623568), 0,
                                StringTable.ReadString(623568), 0, he
                                )
                                ShowRej = GlobalSettings.CurrentSheetFormat.Anchored
                            End If
                            ShowRej = ShowRej + 1
                            ReDim F(8)
                            ' Times are shown on the original scale. Censored rows get a prefix
                            ' and no survival cells, while failure rows show estimate, SE and
                            ' bounds and add their Count to the running total SumCount.
                            F(1) = Format(DC.FlipCons - .Time, DC.FmtTime)
                            If .Censor = 0 Then
                                F(1) = StringTable.ReadString(244246) & F(1)
                            Else
                                F(2) = ListSamples.FormatNumberValue(.ST.Value, DC.FmtPct)
                                F(3) = ListSamples.FormatNumberValue(.ST.SE, DC.FmtPct)
                                F(4) = ListSamples.FormatNumberValue(.ST.Lower, DC.FmtPct)
                                F(5) = ListSamples.FormatNumberValue(.ST.Upper, DC.FmtPct)
                                SumCount = SumCount + .Count
                            End If
                            ' Risk and Count are filled for every row of the group, censored or
                            ' not.
                            F(6) = .Risk
                            F(7) = .Count
                            F(8) = SumCount
                            AutoReportModule.AppendValues(F(1), 0, F(2), DC.DoublePrecision,
                                      F(3), DC.DoublePrecision, F(4), DC.DoublePrecision,
                                      F(5), DC.DoublePrecision, F(6), DC.DoublePrecision,
                                      F(7), DC.DoublePrecision, he, "", 0)
                        End If
                    End With
                Next RowIdx

                AutoReportModule.ApplyKeepTogetherLayout(he, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            ' Needs at least two groups. Lists the five overall statistics CensorScores(1..5) with
            ' their labels from StatsHead(41..45).
            Case 2
                ReDim F(6)
                If DC.NumGroups = 1 Then
                    Exit Sub
                End If
                With G
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1277969))
                End With


                AutoReportModule.SetTabs(Ruler(13), 7, 0.5, 2.5, 2.8, 3.7, 4.8,
                        5, 6.5, 0, 1, 1, 1, 0, 1, 0)
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1277969), 0, he)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1278012), 0, he, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1278045), 0, he, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1278144), 0, he, 3)
                AutoReportModule.ApplyRulerJustifications(Ruler(13), he)
                AutoReportModule.Invoke("", 0, "", 0, "", 0,
                StringTable.ReadString(825929), 0,
                StringTable.ReadString(822485), 0, he
                )
                AutoReportModule.Invoke(StringTable.ReadString(917969), 0,
                StringTable.ReadString(316863), 0,
                StringTable.ReadString(818300), 0,
                StringTable.ReadString(825938), 0,
                StringTable.ReadString(1278251) &
                DC.CLAlpha & StringTable.ReadString(37224), 0, he
                )

                For i2 = 1 To 5
                    ReDim F(5)
                    F(1) = StatsHead(i2 + 40)
                    F(2) = ListSamples.FormatNumberValue(DC.CensorScores(i2), DC.FmtChi2)
                    ' Degrees of freedom are NumGroups - 1 and the p-value is the chi-square upper
                    ' tail. Example: three groups give 2 df, and a score of 5.99 gives p close to
                    ' 0.05.
                    kk = DC.NumGroups - 1
                    F(3) = kk
                    PValue = 1 - DistributionFunctions.ChiSquareCdf(DC.CensorScores(i2), kk)
                    F(4) = ListSamples.FormatNumberValue(PValue, DC.FmtPct)
                    ' A p-value at or below CLAlpha selects the first verdict string; anything
                    ' above selects the second.
                    If PValue <= DC.CLAlpha Then
                        F(5) = StringTable.ReadString(202321)
                    Else
                        F(5) = StringTable.ReadString(202328)
                    End If
                    AutoReportModule.AppendValues(F(1), 0, F(2), DC.DoublePrecision, F(3), DC.DoublePrecision, F(4),
                              DC.DoublePrecision, F(5), DC.DoublePrecision, he, "", 0)
                Next i2

                ' With exactly two groups only the footer notes follow; the pairwise table below
                ' is built only for three or more groups.
                If DC.NumGroups = 2 Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(17883), 0, he, 0)
                    AutoReportModule.AddFooterText(StringTable.ReadString(1278270), 0, he, 0)
                End If
                AutoReportModule.ApplyKeepTogetherLayout(he, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)


                If (DC.NumGroups > 2) Then
                    he.FirstSectionTitle = 1
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1278367), 0, he)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1278012), 0, he, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1278430), 0, he, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1278503), 0, he, 3)
                    AutoReportModule.ApplyRulerJustifications(Ruler(13), he)
                    AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0,
                    StringTable.ReadString(1141828), 0, "", 0, he
                    )

                    AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0,
                    StringTable.ReadString(836165), 0, "", 0, he
                    )

                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(825929), 0,
                    StringTable.ReadString(822485), 0, StringTable.ReadString(825929), 0,
                    StringTable.ReadString(822485), 0, he
                    )
                    AutoReportModule.Invoke(StringTable.ReadString(917969), 0,
                    StringTable.ReadString(316863), 0,
                    StringTable.ReadString(818300), 0,
                    StringTable.ReadString(825938), 0,
                    StringTable.ReadString(1278570) &
                    DC.CLAlpha & StringTable.ReadString(37224), 0,
                    StringTable.ReadString(825938), 0,
                    StringTable.ReadString(1278570) & DC.CLAlpha &
                    StringTable.ReadString(37224), 0, he
                    )

                    ' Counts the pairs as g(g - 1)/2, so 4 groups give 6; the count multiplies
                    ' each pairwise p-value below.
                    numcomps = DC.NumGroups * (DC.NumGroups - 1) / 2


                    For j = 1 To DC.NumGroups - 1
                        For k2 = j + 1 To DC.NumGroups
                            ' TempC receives copies of the pair's rows from index 1 upward, and is
                            ' sized to the full sample.
                            ReDim TempC(DC.SampleCount)

                            ' Cloning keeps DC's settings while SummarizeGroups writes its results
                            ' into TempKM, so DC's own scores stay as they were.
                            TempKM = DC.Clone()

                            With TempKM
                                .NumGroups = 2
                                n = 1
                                ' The pair is renumbered 1 and 2 in the order of their group
                                ' numbers: if GOrder(j) = 3 and GOrder(k2) = 1, rows of group 3
                                ' become 2 and rows of group 1 become 1.
                                If DC.GOrder(j) > DC.GOrder(k2) Then
                                    Oldj = 2
                                    Oldm = 1
                                Else
                                    Oldj = 1
                                    Oldm = 2
                                End If
                                For m = 1 To DC.SampleCount
                                    If E(m).GroupNum = DC.GOrder(j) Or
                                               E(m).GroupNum = DC.GOrder(k2) Then
                                        ' Rows are copied before renumbering so the GroupNum
                                        ' values in E stay unchanged.
                                        TempC(n) = E(m).Clone()
                                        If TempC(n).GroupNum = DC.GOrder(j) Then
                                            TempC(n).GroupNum = Oldj
                                        ElseIf TempC(n).GroupNum = DC.GOrder(k2) Then
                                            TempC(n).GroupNum = Oldm
                                        End If
                                        n = n + 1
                                    End If
                                Next m

                                ' SummarizeGroups recomputes the two-group statistics into
                                ' TempKM.CensorScores, which the loop below reads with NumGroups -
                                ' 1 = 1 degree of freedom.
                                HazardRatioCalculator.SummarizeGroups(TempKM, TempC, G)
                                AutoReportModule.WriteCell(StringTable.ReadString(1278587) &
                                                       DC.GroupLabels(DC.GOrder(j)) & StringTable.ReadString(566694) &
                                                       DC.GroupLabels(DC.GOrder(k2)), 0, he, 7, True, True, "", StringTable.ReadString(50523), 0)
                                For i2 = 1 To 5
                                    ReDim F(7)
                                    F(1) = StatsHead(i2 + 40)

                                    F(2) = ListSamples.FormatNumberValue(.CensorScores(i2), .FmtChi2)
                                    kk = .NumGroups - 1
                                    F(3) = kk
                                    PValue = 1 - DistributionFunctions.ChiSquareCdf(.CensorScores(i2), kk)
                                    F(4) = ListSamples.FormatNumberValue(PValue, .FmtPct)
                                    If PValue <= .CLAlpha Then
                                        F(5) = StringTable.ReadString(202321)
                                    Else
                                        F(5) = StringTable.ReadString(202328)
                                    End If


                                    ' The raw p-value is multiplied by the number of pairs and
                                    ' capped at 1 (a Bonferroni-style adjustment); p = 0.02 with 6
                                    ' pairs gives 0.12.
                                    AdjProb = numcomps * PValue
                                    If AdjProb > 1 Then
                                        AdjProb = 1
                                    End If
                                    F(6) = ListSamples.FormatNumberValue(AdjProb, .FmtPct)
                                    If AdjProb <= .CLAlpha Then
                                        F(7) = StringTable.ReadString(202321)
                                    Else
                                        F(7) = StringTable.ReadString(202328)
                                    End If
                                    AutoReportModule.AppendValues(F(1), 0, F(2), .DoublePrecision, F(3),
                                              .DoublePrecision, F(4), .DoublePrecision, F(5), .DoublePrecision, F(6), .DoublePrecision, F(7), .DoublePrecision, he, "", 0)
                                Next i2
                            End With


                        Next k2
                    Next j

                    AutoReportModule.AddFooterText(StringTable.ReadString(17883), 0, he, 0)
                    AutoReportModule.AddFooterText(StringTable.ReadString(1278270), 0, he, 0)
                    ' The pairwise block is closed with the Closing block kind rather than
                    ' Default2.
                    AutoReportModule.ApplyKeepTogetherLayout(he, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Closing, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
                End If


            ' Needs two or more groups. For each of the five statistics it prints, per group, the
            ' summed weighted score ZTable, the square root of its variance from the diagonal of
            ' ZTableSet, and their ratio, followed by the overall p-value as footer text.
            Case 3
                If DC.NumGroups = 1 Then
                    Exit Sub
                End If
                With G
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1278626))
                End With

                For i2 = 1 To 5
                    ReDim F(6)
                    AutoReportModule.SetReportTitleOnly(StatsHead(i2 + 40) &
                                        StringTable.ReadString(1278683), 0, he)
                    AutoReportModule.Invoke("", 0, "", 0,
                              StringTable.ReadString(130270), 0,
                              StringTable.ReadString(853738), 0, he)
                    AutoReportModule.Invoke(
                              StringTable.ReadString(112786), 0,
                              StringTable.ReadString(823047), 0,
                              StringTable.ReadString(294830), 0,
                              StringTable.ReadString(823047), 0, he)

                    For jj = 1 To DC.NumGroups
                        J2 = DC.GOrder(jj)
                        F(1) = DC.GroupLabels(J2)
                        F(2) = ListSamples.FormatNumberValue(DC.ZTable(i2, J2), DC.FmtChi2)
                        F(3) = ListSamples.FormatNumberValue(Math.Sqrt(Math.Abs(DC.ZTableSet(i2, J2, J2))), DC.FmtChi2)
                        ' The ratio is left blank when the variance is zero or negative, which
                        ' avoids dividing by zero.
                        If DC.ZTableSet(i2, J2, J2) > 0 Then
                            F(4) = ListSamples.FormatNumberValue(DC.ZTable(i2, J2) / Math.Sqrt(Math.Abs(DC.ZTableSet(i2, J2, J2))), DC.FmtChi2)
                        Else
                            F(4) = ""
                        End If
                        AutoReportModule.AppendValues(F(1), 0, F(2), DC.DoublePrecision, F(3),
                                  DC.DoublePrecision, F(4), DC.DoublePrecision, he, "", 0)
                    Next jj

                    kk = DC.NumGroups - 1
                    ' Uses the same chi-square upper tail with NumGroups - 1 degrees of freedom as
                    ' section 2, so the two sections report matching p-values.
                    PValue = 1 - DistributionFunctions.ChiSquareCdf(DC.CensorScores(i2), kk)
                    F(1) = ListSamples.FormatNumberValue(PValue, DC.FmtPct)
                    AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1278724), 0, he, 0)
                    AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, he, 0)
                    AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1278749) & F(1), 0, he, 0)
                    AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, he, 0)
                    AutoReportModule.ApplyKeepTogetherLayout(he, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

                Next i2


            ' Reports survival at each requested time. It is skipped when no times are requested
            ' or when times multiplied by groups exceed DefaultRowHeight.
            Case 4

                If DC.NumRelTimes = 0 Or
                   DC.NumRelTimes * DC.NumGroups > GlobalSettings.DefaultRowHeight Then
                    Exit Sub
                End If
                With G
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(204557))
                End With

                ShowRej = 0

                For n = 1 To DC.NumRelTimes
                    If ShowRej = 0 Then
                        ChartHelpers.PollForCancel()
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1278790), 0, he)
                        If DC.NumGroups = 1 Then
                            AutoReportModule.Invoke(
                            "", 0,
                            StringTable.ReadString(828412), 0,
                            StringTable.ReadString(130270), 0,
                            StringTable.ReadString(85551), 0,
                            StringTable.ReadString(85614), 0,
                            "", 0, he
                            )
                            AutoReportModule.Invoke(
                            StringTable.ReadString(825373), 0,
                            StringTable.ReadString(230634), 0,
                            StringTable.ReadString(294830), 0,
                            DC.CLAlphaStr & StringTable.ReadString(938636), 0,
                            DC.CLAlphaStr & StringTable.ReadString(938636), 0,
                            StringTable.ReadString(1277912), 0, he
                            )
                            AutoReportModule.Invoke(
                            StringTable.ReadString(1277921), 0,
                            StringTable.ReadString(1277928), 0,
                            StringTable.ReadString(1277937), 0,
                            StringTable.ReadString(1277952), 0,
                            StringTable.ReadString(1277952), 0,
                            StringTable.ReadString(623568), 0, he
                            )
                        Else
                            AutoReportModule.Invoke(
                            "", 0, "", 0,
                            StringTable.ReadString(828412), 0,
                            StringTable.ReadString(130270), 0,
                            StringTable.ReadString(85551), 0,
                            StringTable.ReadString(85614), 0,
                            "", 0, he
                            )
                            AutoReportModule.Invoke(
                            "", 0,
                            StringTable.ReadString(825373), 0,
                            StringTable.ReadString(230634), 0,
                            StringTable.ReadString(294830), 0,
                            DC.CLAlphaStr & StringTable.ReadString(938636), 0,
                            DC.CLAlphaStr & StringTable.ReadString(938636), 0,
                            StringTable.ReadString(1277912), 0, he
                            )
                            AutoReportModule.Invoke(DC.GroupName, 0,
                            StringTable.ReadString(1277921), 0,
                            StringTable.ReadString(1277928), 0,
                            StringTable.ReadString(1277937), 0,
                            StringTable.ReadString(1277952), 0,
                            StringTable.ReadString(1277952), 0,
                            StringTable.ReadString(623568), 0, he
                            )
                        End If
                        ShowRej = GlobalSettings.CurrentSheetFormat.Anchored
                    End If
                    For jj = 1 To DC.NumGroups
                        J2 = DC.GOrder(jj)
                        DC.GroupCount = J2
                        ' T is the requested time on the flipped scale; FlipCons 35 and a
                        ' requested time of 12 give T = 23, and the cell shows 35 - 23 = 12 again.
                        T = DC.FlipCons - DC.RelTimes(n)
                        AveT = 0
                        ReDim F(7)
                        If DC.NumGroups = 1 Then
                            i2 = 0
                        Else
                            i2 = 1
                            F(1) = DC.GroupLabels(J2)
                        End If
                        F(i2 + 1) = ListSamples.FormatNumberValue(DC.FlipCons - T, DC.FmtTime)
                        ' Risk comes from the group's first row, in array order, whose Time
                        ' widened by GlobalSettings.PlotRatio reaches T; it stays 0 if no row
                        ' does.
                        Risk = 0
                        For k = 1 To DC.SampleCount
                            If E(k).GroupNum = J2 Then
                                If T <= E(k).Time +
                                         GlobalSettings.PlotRatio Then
                                    Risk = E(k).Risk
                                    Exit For
                                End If
                            End If
                        Next k
                        F(i2 + 6) = Risk

                        ' Searches for the failure row whose estimate applies at T, never starting
                        ' from the last row of E. A row qualifies when its time is within
                        ' PlotRatio of T, or when the group's next failure row lies beyond T.
                        For k = 1 To DC.SampleCount - 1
                            If E(k).GroupNum = J2 And E(k).Censor = 1 Then
                                Temp2 = 0
                                If Math.Abs(E(k).Time - T) <
                                        GlobalSettings.PlotRatio Then
                                    Temp2 = 1
                                Else
                                    ' The forward scan stops at the group's next failure row or at
                                    ' its last observation, DC.GroupLastObs. When that failure is
                                    ' the group's last observation and lies at or beyond T, k
                                    ' jumps to it so its estimate is the one shown.
                                    For ti = k + 1 To DC.SampleCount
                                        If E(ti).GroupNum = J2 And
                                          E(ti).Censor = 1 Then
                                            Save = 1
                                            If T < E(ti).Time Then
                                                Temp2 = 1
                                                Exit For
                                            ElseIf T <= E(ti).Time And
                                                 ti = DC.GroupLastObs(J2) Then

                                                k = ti

                                                Temp2 = 1
                                                Exit For
                                            End If
                                            Exit For
                                        ElseIf E(ti).GroupNum = J2 And
                                           ti = DC.GroupLastObs(J2) Then

                                            Save = 1

                                            If T <= E(ti).Time Then
                                                Temp2 = 1
                                            End If
                                            Exit For
                                        End If
                                    Next ti
                                End If
                                ' The chosen row's estimate is shown when its time is at or below
                                ' T; when the row reached lies above T, survival 1, SE 0 and both
                                ' bounds 1 are shown instead. AveT becomes nonzero only when a row
                                ' is chosen, which also ends the loop.
                                If (E(k).Time <= T And Temp2 = 1) Or
                                        (T < E(k).Time And AveT = 0) Then
                                    If (E(k).Time <= T) Then
                                        F(i2 + 2) = ListSamples.FormatNumberValue(E(k).ST.Value, DC.FmtPct)
                                        F(i2 + 3) = ListSamples.FormatNumberValue(E(k).ST.SE, DC.FmtPct)
                                        F(i2 + 4) = ListSamples.FormatNumberValue(E(k).ST.Lower, DC.FmtPct)
                                        F(i2 + 5) = ListSamples.FormatNumberValue(E(k).ST.Upper, DC.FmtPct)
                                    Else
                                        F(i2 + 2) = ListSamples.FormatNumberValue(1.0, DC.FmtPct)
                                        F(i2 + 3) = ListSamples.FormatNumberValue(0.0, DC.FmtPct)
                                        F(i2 + 4) = ListSamples.FormatNumberValue(1.0, DC.FmtPct)
                                        F(i2 + 5) = ListSamples.FormatNumberValue(1.0, DC.FmtPct)
                                    End If
                                    AveT = E(k).Time
                                    k = DC.SampleCount + 1
                                End If
                            End If
                        Next k
                        AutoReportModule.AppendValues(F(1), 0, F(2), DC.DoublePrecision,
                                  F(3), DC.DoublePrecision, F(4), DC.DoublePrecision, F(5),
                                  DC.DoublePrecision, F(6),
                                  DC.DoublePrecision, F(7), DC.DoublePrecision, he, "", 0)
                        ShowRej = ShowRej + 1
                    Next jj
                    If DC.NumGroups > 1 Then
                        AutoReportModule.AppendRow(he)
                    End If
                Next n
                AutoReportModule.ApplyKeepTogetherLayout(he, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            ' Shows times for each percentile in DC.Percentiles, using the same search as the
            ' three-level table in section 0. It is skipped when none are requested or when
            ' percentiles multiplied by groups exceed DefaultRowHeight.
            Case 5
                If DC.NumPercentiles = 0 Or DC.NumPercentiles * DC.NumGroups >
                           GlobalSettings.DefaultRowHeight Then
                    Exit Sub
                End If
                With G
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(204557))
                End With

                ShowRej = 0
                For n = 1 To DC.NumPercentiles
                    Prob = 1 - DC.Percentiles(n)
                    If ShowRej = 0 Then
                        ChartHelpers.PollForCancel()
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(699837), 0, he)
                        If DC.NumGroups = 1 Then
                            AutoReportModule.Invoke("", 0, "", 0,
                            StringTable.ReadString(85551), 0,
                            StringTable.ReadString(85614), 0, he
                            )
                            AutoReportModule.Invoke(
                            StringTable.ReadString(230634), 0,
                            StringTable.ReadString(869781), 0,
                            DC.CLAlphaStr & StringTable.ReadString(938636), 0,
                            DC.CLAlphaStr & StringTable.ReadString(938636), 0, he
                            )
                            AutoReportModule.Invoke(
                            StringTable.ReadString(1278905), 0,
                            StringTable.ReadString(842802), 0,
                            StringTable.ReadString(842802), 0,
                            StringTable.ReadString(842802), 0, he
                            )
                        Else
                            AutoReportModule.Invoke(
                            "", 0, "", 0, "", 0, StringTable.ReadString(85551), 0,
                            StringTable.ReadString(85614), 0, he
                            )
                            AutoReportModule.Invoke(
                            "", 0, StringTable.ReadString(230634), 0,
                            StringTable.ReadString(869781), 0,
                            DC.CLAlphaStr & StringTable.ReadString(938636), 0,
                            DC.CLAlphaStr & StringTable.ReadString(938636), 0, he
                            )
                            AutoReportModule.Invoke(DC.GroupName, 0,
                            StringTable.ReadString(1278905), 0,
                            StringTable.ReadString(842802), 0,
                            StringTable.ReadString(842802), 0,
                            StringTable.ReadString(842802), 0, he
                            )
                        End If
                        ShowRej = GlobalSettings.CurrentSheetFormat.Anchored
                    End If
                    For jj = 1 To DC.NumGroups
                        J2 = DC.GOrder(jj)
                        DC.GroupCount = J2
                        Area = -1.7E+308
                        LastK = -1.7E+308
                        T = -1.7E+308
                        AveT = 0
                        For k = 1 To DC.SampleCount
                            If (E(k).GroupNum = J2 And E(k).Censor = 1) Then
                                If T = -1.7E+308 Then
                                    If (E(k).ST.Value <= 1 - Prob) Or
                                                   (Math.Abs(E(k).ST.Value - (1 - Prob)) < 0.000000000000001) Then
                                        T = E(k).Time
                                    End If
                                End If

                                Select Case DC.CL_Type
                                    Case 1
                                        ChiTemp = (E(k).ST.Value - (1 - Prob)) / E(k).ST.SE
                                    Case 2
                                        TT = Math.Log(Math.Abs(E(k).ST.Value))
                                        If TT = 0 Then
                                            ChiTemp = 100
                                        Else
                                            ChiTemp = Math.Log(Math.Abs(TT)) - Math.Log(Math.Abs(Math.Log(1 - Prob)))
                                            ChiTemp = ChiTemp * TT * E(k).ST.Value / E(k).ST.SE
                                        End If
                                    Case Else
                                        ChiTemp = SpecialFunctions.ArcSin(Math.Sqrt(E(k).ST.Value)) - SpecialFunctions.ArcSin(Math.Sqrt(1 - Prob))
                                        ChiTemp = ChiTemp * Math.Sqrt(Math.Abs(E(k).ST.Value * (1 - E(k).ST.Value)))
                                        ChiTemp = (ChiTemp + ChiTemp) / E(k).ST.SE
                                End Select
                                If Area = -1.7E+308 Then
                                    If ChiTemp <= DC.ZAlpha Then
                                        Area = E(k).Time
                                    End If
                                End If
                                If ChiTemp >= -DC.ZAlpha Then

                                    If (k < DC.SampleCount) Then
                                        LastK = E(k + 1).Time
                                    Else
                                        LastK = E(k).Time
                                    End If
                                End If
                                If ChiTemp < -DC.ZAlpha Then
                                    k = DC.SampleCount + 1
                                End If
                            End If
                        Next k
                        ReDim F(6)
                        If DC.NumGroups = 1 Then
                            i2 = 0
                        Else
                            i2 = 1
                            F(1) = DC.GroupLabels(J2)
                        End If
                        ' Both the survival level and its complement are stored, but only the
                        ' level is printed; the complement sits in a cell the AppendValues calls
                        ' skip.
                        F(i2 + 1) = ListSamples.FormatNumberValue(1 - Prob, DC.FmtPct)
                        F(i2 + 2) = ListSamples.FormatNumberValue(Prob, DC.FmtPct)
                        If T <> -1.7E+308 Then
                            F(i2 + 3) = ListSamples.FormatNumberValue(DC.FlipCons - T, DC.FmtTime)
                        End If
                        If Area <> -1.7E+308 Then
                            F(i2 + 4) = ListSamples.FormatNumberValue(DC.FlipCons - Area, DC.FmtTime)
                        End If
                        If LastK <> -1.7E+308 Then
                            F(i2 + 5) = ListSamples.FormatNumberValue(DC.FlipCons - LastK, DC.FmtTime)
                        End If
                        ' Columns follow the same order as section 0's percentile table: T, then
                        ' LastK, then Area.
                        If DC.NumGroups = 1 Then
                            AutoReportModule.AppendValues(F(1), 0, F(3), DC.DoublePrecision,
                                      F(5), DC.DoublePrecision, F(4), DC.DoublePrecision, F(6), DC.DoublePrecision,
                                      he, "", 0)
                        Else
                            AutoReportModule.AppendValues(F(1), 0, F(2), DC.DoublePrecision,
                                      F(4), DC.DoublePrecision, F(6), DC.DoublePrecision, F(5), DC.DoublePrecision,
                                      he, "", 0)
                        End If
                        ShowRej = ShowRej + 1
                    Next jj
                    If DC.NumGroups > 1 Then
                        AutoReportModule.AppendRow(he)
                    End If
                Next n
                AutoReportModule.ApplyKeepTogetherLayout(he, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Select


    End Sub


    ''' <summary>
    ''' Builds the k-sample comparison statistics from E. For each distinct failure time it computes
    ''' per-group weighted risk-set and failure counts, the observed-minus-expected score vector Z
    ''' with its covariance ZS (stored on that time's first row), and pairwise observed and expected
    ''' totals. Afterwards it derives pairwise hazard ratios, weights the scores in ten ways and
    ''' reduces each weighting to a value in D.CensorScores. With one group it returns without
    ''' touching any table.
    ''' </summary>
    Public Sub ComputeLogRankTests(ByRef D As ChartParameterTypes.KMType, ByRef E() As ChartParameterTypes.KMRowType)

        Dim t0 As Double
        Dim Fail As Integer
        Dim b2 As Double
        Dim Di() As Double
        Dim d1 As Double
        Dim d2 As Double
        Dim Sn As Double
        Dim AtRi As Double
        Dim CDi As Double
        Dim C As Double
        Dim Gm As Integer
        Dim k As Integer
        Dim b As Integer
        Dim SortIdx() As Integer
        Dim n As Integer
        Dim m As Integer
        Dim n1 As Double
        Dim nt As Integer
        Dim n2 As Double
        Dim GLast As Integer

        nt = D.SampleCount
        GLast = D.NumGroups - 1
        If D.NumGroups <= 1 Then
            Exit Sub
        Else
            ' Ten weightings are built; the ReDim calls reset ZTable, ZTableSet and the
            ' hazard-ratio table to zero.
            D.NumTests = 10
            ReDim D.ZTable(D.NumTests, D.NumGroups)
            ReDim D.ZTableSet(D.NumTests, D.NumGroups, D.NumGroups)
            ReDim D.HazardRatioTable(D.NumGroups, D.NumGroups)

            Dim x4 As Integer
            Dim ds As Double
            Dim Yi() As Double
            Dim kj() As Integer
            Dim ns As Double
            Dim Prod As Double
            Dim Vti() As Double
            Dim t11 As Double
            Dim VtiGivenN3 As Double
            Dim VarTerm As Double
            Dim Terms(D.NumTests) As Double

            ' Vti holds the x4 distinct failure times found so far, and kj holds the index of the
            ' first row carrying each one.
            ReDim Vti(nt)
            ReDim kj(nt)
            'find out how many failures there are

            x4 = 0
            For n = 1 To nt
                With E(n)
                    If .Censor = 1 Then
                        VtiGivenN3 = .Time
                        Fail = 0
                        ' Duplicate times are detected by exact equality with a linear scan, so
                        ' only the first row at each time does the work below.
                        For m = 1 To x4
                            If VtiGivenN3 = Vti(m) Then
                                Fail = 1
                                Exit For
                            End If
                        Next m
                        If Fail = 0 Then
                            x4 = x4 + 1
                            Vti(x4) = VtiGivenN3
                            kj(x4) = n
                            ReDim Di(D.NumGroups)
                            ReDim Yi(D.NumGroups)
                            ' The risk set at time t holds rows with Time0 < t <= Time, weighted
                            ' by Count and summed per group. Failures are failure rows whose Time
                            ' equals t exactly. Example: rows with Time 30 and Time 20, both
                            ' entering at 0, count towards Yi at t = 20.
                            For m = 1 To nt
                                With E(m)
                                    If VtiGivenN3 <= .Time AndAlso VtiGivenN3 > .Time0 Then
                                        Gm = .GroupNum
                                        Yi(Gm) = Yi(Gm) + .Count
                                        If (.Censor = 1) And (VtiGivenN3 = .Time) Then
                                            Di(Gm) = Di(Gm) + .Count
                                        End If
                                    End If
                                End With
                            Next m

                            ' Index 0 accumulates the totals across all groups.
                            For Gm = 1 To D.NumGroups
                                Yi(0) = Yi(0) + Yi(Gm)
                                Di(0) = Di(0) + Di(Gm)
                            Next Gm


                            ' These assignments land on the outer row E(n) because the inner With
                            ' has ended; Ri and Di are read again when the weights are built.
                            .Ri = Yi(0)
                            .Di = Di(0)
                            If Yi(0) > 0 Then
                                ' Sn = D(Y - D)/(Y - 1) is the hypergeometric variance factor, and
                                ' with a single row at risk it is just D. Example: Y = 10 and D =
                                ' 2 give 2 × 8 / 9 ≈ 1.78.
                                If Yi(0) > 1 Then
                                    Sn = (Yi(0) - Di(0)) / (Yi(0) - 1) * Di(0)
                                Else
                                    Sn = Di(0)
                                End If
                                ReDim .Z(D.NumGroups)
                                ReDim .ZS(D.NumGroups, D.NumGroups)
                                ' For each ordered pair of groups, accumulates observed failures,
                                ' failures expected under equal hazards (d1, d2) and the
                                ' Mantel-Haenszel variance term. t11 is the pair's total at risk;
                                ' both (a, b) and (b, a) are filled.
                                For Gm = 1 To D.NumGroups
                                    For k = 1 To D.NumGroups
                                        If Gm <> k Then
                                            ds = Di(Gm) + Di(k)
                                            ns = Yi(Gm) - Di(Gm) + Yi(k) - Di(k)
                                            n1 = Yi(Gm)
                                            n2 = Yi(k)
                                            t11 = ds + ns
                                            If t11 > 0 Then
                                                d1 = ds * n1 / t11
                                                d2 = ds * n2 / t11
                                                With D.HazardRatioTable(Gm, k)
                                                    .Oa = .Oa + Di(Gm)
                                                    .Ob = .Ob + Di(k)
                                                    .Ea = .Ea + d1
                                                    .EB = .EB + d2
                                                    ' The variance term needs at least two at risk.
                                                    ' Example: n1 = 4, n2 = 6, ds = 2, ns = 8 give
                                                    ' 24/100 × 16/9 ≈ 0.43.
                                                    If t11 > 1 Then
                                                        VarTerm = n1 * n2 / t11 / t11 * ds * ns / (t11 - 1)
                                                        .V = .V + VarTerm
                                                    End If
                                                End With
                                            End If
                                        End If
                                    Next k
                                Next Gm

                                ' Z(g) = Di(g) - Yi(g) × D/Y is observed minus expected failures:
                                ' Yi = 4, Di = 2, Y = 10 and D = 2 give 2 - 0.8 = 1.2. ZS(g, k) =
                                ' Sn × Yi(g)/Y × (δ - Yi(k)/Y); with these numbers ZS(1, 1) = 1.78
                                ' × 0.4 × 0.6 ≈ 0.43. Groups with nobody at risk keep zero
                                ' entries.
                                For Gm = 1 To D.NumGroups
                                    If Yi(Gm) > 0 Then
                                        AtRi = Yi(Gm) * (Di(Gm) / Yi(Gm) - Di(0) / Yi(0))
                                        .Z(Gm) = AtRi
                                        AtRi = Yi(Gm) / Yi(0)
                                        For k = 1 To D.NumGroups
                                            If Gm = k Then
                                                b2 = 1
                                            Else
                                                b2 = 0
                                            End If
                                            If Yi(k) > 0 Then
                                                CDi = b2 - Yi(k) / Yi(0)
                                                C = Sn * AtRi * CDi
                                                .ZS(Gm, k) = C
                                            End If
                                        Next k
                                    End If
                                Next Gm
                            End If
                        End If
                    End If
                End With
            Next n

            ' Pairwise ratios and weighted sums are built only when at least one failure time
            ' exists; otherwise the scores come from all-zero tables.
            If x4 > 0 Then
                For Gm = 1 To D.NumGroups
                    For k = 1 To D.NumGroups
                        If Gm <> k Then
                            With D.HazardRatioTable(Gm, k)
                                ' Needs positive expected counts for both groups. LRatioCM.SE
                                ' first holds 1/Ea + 1/EB, which scales the simple chi-square (Oa
                                ' - Ea)² with 1 df, and only afterwards is replaced by its square
                                ' root; this order must stay. Example: Oa = 10, Ea = 6, EB = 9
                                ' give 0.278 × 16 ≈ 4.44.
                                If .Ea > 0 And .EB > 0 Then
                                    .LRatioCM.SE = 1 / .Ea + 1 / .EB
                                    .CS_CM.Ts = .LRatioCM.SE * Math.Pow(.Oa - .Ea, 2)
                                    .CS_CM.Prob = 1 - DistributionFunctions.ChiSquareCdf(.CS_CM.Ts, 1)

                                    If .V > 0 Then
                                        ' The Mantel-Haenszel chi-square divides the same squared
                                        ' difference by the accumulated variance V.
                                        .CS_MH.Ts = Math.Pow(.Oa - .Ea, 2) / .V
                                        .CS_MH.Prob = 1 - DistributionFunctions.ChiSquareCdf(.CS_MH.Ts, 1)
                                    End If
                                    .LRatioCM.SE = Math.Sqrt(Math.Abs(.LRatioCM.SE))
                                    ' The ratio of the two observed/expected ratios, e.g.
                                    ' (10/6)/(5/9) = 3.0, gets an interval of ±ZAlpha × SE on the
                                    ' log scale that is then exponentiated.
                                    .Hra = .Oa / .Ea
                                    .Hrb = .Ob / .EB

                                    If .Hrb > 0 Then
                                        .RatioCM.Value = .Hra / .Hrb

                                        If .RatioCM.Value > 0 Then
                                            .LRatioCM.Value = Math.Log(.RatioCM.Value)
                                            .LRatioCM.Lower = .LRatioCM.Value - D.ZAlpha * .LRatioCM.SE
                                            .LRatioCM.Upper = .LRatioCM.Value + D.ZAlpha * .LRatioCM.SE
                                            .RatioCM.Lower = Math.Exp(.LRatioCM.Lower)
                                            .RatioCM.Upper = Math.Exp(.LRatioCM.Upper)
                                        End If
                                    End If

                                    If .V > 0 Then
                                        ' The Mantel-Haenszel variant estimates the log ratio as
                                        ' (Oa - Ea)/V with standard error 1/sqrt(V).
                                        .LRatioMH.SE = 1 / Math.Sqrt(.V)
                                        .LRatioMH.Value = (.Oa - .Ea) / .V
                                        .LRatioMH.Lower = .LRatioMH.Value - D.ZAlpha * .LRatioMH.SE
                                        .LRatioMH.Upper = .LRatioMH.Value + D.ZAlpha * .LRatioMH.SE
                                        .RatioMH.Value = Math.Exp(.LRatioMH.Value)
                                        .RatioMH.Lower = Math.Exp(.LRatioMH.Lower)
                                        .RatioMH.Upper = Math.Exp(.LRatioMH.Upper)
                                    End If
                                End If
                            End With
                        End If
                    Next k
                Next Gm

                ' SortIdx sets the order in which the distinct failure times are visited, because
                ' Prod and t0 below depend on the times already processed.
                ArraySorter.ArgSortDoubles(x4, Vti, SortIdx)

                Prod = 1
                t0 = 1
                For n = 1 To x4
                    m = kj(SortIdx(n))
                    ' Prod multiplies (1 - D/(R + 1)) over the times processed so far, including
                    ' the current one, while t0 is updated only after the weights are read, so it
                    ' covers earlier times. Example: at the first time with R = 10 and D = 2, Prod
                    ' = 1 - 2/11 ≈ 0.818 and t0 = 1 is used before becoming 0.8.
                    Prod = Prod * (1 - E(m).Di / (E(m).Ri + 1))

                    ' The weights are 1 (unweighted), R (the risk-set size), sqrt R, Prod and Prod
                    ' × R/(R + 1). Terms(6) to Terms(10) have the form t0^a × (1 - t0)^b for (a,
                    ' b) = (1, 0), (0.5, 0.5), (1, 1), (0, 1), (0.5, 2).
                    Terms(1) = 1
                    Terms(2) = E(m).Ri
                    Terms(3) = Math.Sqrt(Math.Abs(E(m).Ri))
                    Terms(4) = Prod
                    Terms(5) = Prod * E(m).Ri / (E(m).Ri + 1)
                    Terms(9) = 1 - t0
                    Terms(6) = t0
                    Terms(8) = t0 * (1 - t0)
                    Terms(7) = Math.Sqrt(t0) * Math.Sqrt(1 - t0)
                    Terms(10) = Math.Sqrt(t0) * (1 - t0) * (1 - t0)
                    If E(m).Ri > 0 Then
                        t0 = t0 * (1 - E(m).Di / E(m).Ri)
                    End If
                    ' Each score is weighted once and each covariance entry by the square of the
                    ' same weight.
                    For Gm = 1 To D.NumGroups
                        For b = 1 To D.NumTests
                            D.ZTable(b, Gm) = D.ZTable(b, Gm) + E(m).Z(Gm) * Terms(b)
                        Next b
                        For k = 1 To D.NumGroups
                            For b = 1 To D.NumTests
                                D.ZTableSet(b, Gm, k) = D.ZTableSet(b, Gm, k) + E(m).ZS(Gm, k) * Terms(b) * Terms(b)
                            Next b
                        Next k
                    Next Gm
                Next n
            End If

            'Compute the chi-squares

            ReDim D.CensorScores(D.NumTests)
            For b = 1 To D.NumTests
                ' GLast = NumGroups - 1 is passed along with the test index b; the reports read
                ' each CensorScores value as a chi-square with NumGroups - 1 degrees of freedom.
                MatrixRoutines.ComputeQuadraticForm(GLast, b, D.ZTable, D.ZTableSet, D.CensorScores(b))
            Next b
        End If

    End Sub


    ''' <summary>
    ''' Turns group n's rows into a step curve for a line plot. Failure rows add a vertical drop at
    ''' their time carrying the new survival and bounds, and censored rows add a marker point (flag
    ''' 1) at the current level. Points are gathered in array order into Temp, then copied in
    ''' reverse with X = FlipCons - X so the series is on the original scale. Returns untouched when
    ''' there are no rows.
    ''' </summary>
    Public Sub BuildGroupPlotData(ByVal n As Integer, ByRef DC As ChartParameterTypes.KMType, ByRef E() As ChartParameterTypes.KMRowType, ByRef SeriesObj As LegendStructures.LinePlotDataType)
        If DC.SampleCount < 1 Then Exit Sub
        SeriesObj.Label = DC.GroupLabels(n)
        SeriesObj.XMinMax.Min = DC.TMin
        SeriesObj.XMinMax.Max = DC.TMax

        Dim LastLow As Double
        Dim LastUp As Double
        Dim LastScr As Double
        Dim LastST As Double
        Dim lastCensorTime As Double
        Dim CensorTime As Double
        Dim Temp As LegendStructures.LinePlotDataType
        ReDim Preserve Temp.XYData(0)

        ' The curve starts at survival 1 with both bounds at 1.
        LastST = 1
        LastUp = 1
        LastLow = 1
        LastScr = 0
        ' lastCensorTime starts at 0, which no stored time equals since each is at least 10 after
        ' the flip; it tracks the time of the most recent failure row.
        lastCensorTime = LastScr
        CensorTime = LastST
        Dim k As Integer
        Dim kk As Integer
        For k = 1 To DC.SampleCount
            With E(k)
                If .GroupNum = n Then
                    ' Censor is used as a Boolean here, so any nonzero value means a failure row.
                    If .Censor Then
                        ' At the first failure row of a given time, CensorTime saves the level
                        ' before any drop at that time, so a censored row sharing that time is
                        ' marked at the pre-drop level.
                        If lastCensorTime <> .Time Then
                            lastCensorTime = .Time
                            CensorTime = LastST
                        End If
                        ' Two points at the same time draw the vertical step: first the old level,
                        ' then the new one.
                        KMPlotFileModule.AddDataPoint(.Time, LastST, LastLow, LastUp, 0, Temp)
                        LastST = .ST.Value
                        LastUp = .ST.Upper
                        LastLow = .ST.Lower
                        KMPlotFileModule.AddDataPoint(.Time, LastST, LastLow, LastUp, 0, Temp)
                    Else
                        If .Time = lastCensorTime Then
                            ' Censored markers carry zero bounds; only failure points carry the
                            ' interval.
                            KMPlotFileModule.AddDataPoint(.Time, CensorTime, 0, 0, 1, Temp)
                        Else
                            KMPlotFileModule.AddDataPoint(.Time, LastST, 0, 0, 1, Temp)
                        End If
                    End If
                End If
            End With
        Next k
        ' When the group's largest censored time exceeds its largest failure time, as stored in
        ' KMGroups, a final point at the current level extends the curve to it. This is skipped
        ' when fewer than two points exist.
        If DC.KMGroups(n).TMaxFail < DC.KMGroups(n).TMaxCensor AndAlso Temp.NumDataPoints > 1 Then
            KMPlotFileModule.AddDataPoint(DC.KMGroups(n).TMaxCensor, LastST, LastLow, LastUp, 0, Temp)
        End If
        ReDim Preserve SeriesObj.XYData(0)

        ' The points are copied in reverse and unflipped: stored times 10, 20, 30 with FlipCons 35
        ' become 25, 15, 5 and are added as 5, 15, 25.
        For kk = Temp.NumDataPoints To 1 Step -1
            With Temp.XYData(kk)
                KMPlotFileModule.AddDataPoint(DC.FlipCons - .X, .Y, .Lower, .Upper, .Censor, SeriesObj)
            End With
        Next kk
        ' Trims the output array to the points actually added.
        ReDim Preserve SeriesObj.XYData(SeriesObj.NumDataPoints)
    End Sub
End Module
End Namespace
