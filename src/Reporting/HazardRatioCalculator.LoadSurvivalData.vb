' Reads filtered spreadsheet rows into survival records and compares groups from them.
' LoadSurvivalData validates the time, start time, censor code and frequency of each row and
' passes accepted rows to AddSurvivalRow, which appends them to KMRows and builds the list of
' distinct groups in KM. ComputeHazardRatios walks the distinct failure times in KMRows to build
' risk sets, pairwise observed and expected counts with variances, and group score sums under ten
' weightings. ComputeRestrictedMeanTimes integrates the survival step function held in KMRows up
' to chosen cut-off times. KM and KMRows are shared by reference, so LoadSurvivalData must run
' first to set SampleCount, NumGroups and GroupNum, and ST, Risk, Count and the group TMax values
' must be filled before the restricted-mean pass.
Namespace Reporting
    Partial Module HazardRatioCalculator

        ''' <summary>
        ''' Clears the previous error and scans rows 1 to the non-empty row count, keeping only rows
        ''' that pass the filter and all validation checks. On success it trims KMRows, builds the
        ''' group labels and order, sizes KMGroups and calls SummarizeGroups. With fewer than three
        ''' accepted rows it sets FormError and returns early.
        ''' </summary>
        Public Sub LoadSurvivalData(ByRef KM As ChartParameterTypes.KMType,
                                    ByRef KMRows() As ChartParameterTypes.KMRowType,
                                    ByRef Panel As ZENDEZO.PanelFrm)
            KM.FormError = ""
            StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(825778))

            ' Initialize the row value array.
            Dim Row(KM.MaxColUsed) ' Object

            ' The non-empty row count bounds the number of accepted rows, so KMRows is sized to it
            ' here and trimmed to SampleCount after the loop.
            Dim LastR As Integer = ProcDataHelpers.GetNonEmptyRowCount()
            ReDim KMRows(LastR)

            'Initialize the group parameters.
            KM.LinePlotParameters.NumGroups = 0
            ' Group values start with room for 10. AddSurvivalRow grows KM.Group by 10 once the
            ' distinct count passes MaxGroup, which is why MaxGroup is passed ByRef.
            Dim MaxGroup As Integer = 10
            ReDim KM.Group(MaxGroup)
            ' AddSurvivalRow only ever raises these maxima, so they must start at zero before the
            ' loop.
            KM.OverAllMax = 0
            KM.TMaxFail = 0

            'Loop through each row of the spreadsheet, adding its data
            '   to the arrays of time and risks.
            Dim Censor As Integer
            Dim TSub0 As Double
            Dim TSub As Double
            Dim Freq As Double
            Dim TSubStr As String
            Dim [Error] As Integer
            For r = 1 To LastR
                ' Every 50th row posts a progress note with the row number and checks whether the
                ' user has cancelled.
                If r Mod 50 = 0 Then
                    StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(946235) & r)
                    ChartHelpers.PollForCancel()
                End If

                ' Rows rejected by the filter are skipped and are not counted as errors.
                If FilterEvaluator.CanShowRow(r, True) Then
                    'Extract the new row.
                    ProcDataHelpers.LoadRowValuesOrBlank(r, KM.NumVars, KM.ValueTypes, Row, [Error])

                    ' The later checks still run after one of them sets Error. A single failed
                    ' check is enough to keep the row out, because Error is tested again before
                    ' AddSurvivalRow.
                    If [Error] = 0 Then
                        ' Times at or below Time0Min are rejected; with a minimum of 0, a time of
                        ' 0 or a negative time is dropped.
                        TSub = Row(KM.TimeVar)
                        ' =================================================================================
                        '  Backward compatible with Categorical.
                        ' =================================================================================
                        If TSub <= KM.Time0Min Then [Error] = 1
                        '  End Backward compatible with Categorical.
                        ' =================================================================================

                        'Determine the censor status.
                        If KM.CensorVar = 0 Then
                            'When no censor variable is selected, all cases are uncensored observations. 
                            Censor = 1
                        Else
                            ' The censor cell is compared as trimmed text. A blank cell rejects
                            ' the row, the failure code gives 1, the censor code gives 0, and any
                            ' other text is resolved by UnKnownType.
                            TSubStr = Trim(Row(KM.CensorVar))

                            If TSubStr = "" Then
                                [Error] = 1
                            ElseIf TSubStr = KM.CFail Then
                                Censor = 1
                            ElseIf TSubStr = KM.CCensor Then
                                Censor = 0
                            Else
                                ' An UnKnownType of 0 treats an unrecognised code as censored and
                                ' 1 treats it as a failure; any other setting rejects the row.
                                Select Case KM.UnKnownType
                                    Case 0 : Censor = 0
                                    Case 1 : Censor = 1
                                    Case Else : [Error] = 1
                                End Select
                            End If
                        End If

                        'Determine TSub0 time.
                        If KM.Time0Var > 0 Then
                            ' Start times below zero are raised to zero, so a start of -2 with an
                            ' end of 5 becomes a start of 0. A start later than the end time
                            ' rejects the row.
                            TSub0 = Row(KM.Time0Var)
                            If TSub0 < 0.0# Then TSub0 = 0.0#
                            If TSub0 > TSub Then [Error] = 1
                        Else
                            TSub0 = 0.0#
                        End If

                        'Determine the frequency.
                        If KM.FreqVar = 0 Then
                            Freq = 1.0#
                        Else
                            ' A frequency of zero or less rejects the row. Positive fractional
                            ' frequencies are kept as weights.
                            Freq = CDbl(Row(KM.FreqVar))
                            If Freq <= 0 Then [Error] = 1
                        End If
                    End If

                    If [Error] = 0 Then
                        AddSurvivalRow(Row(KM.GroupVar),
                                       TSub0, TSub, Freq, Censor,
                                       MaxGroup, KM, KMRows)
                    End If
                End If
            Next r

            ' obscount is the number of accepted rows, not the sum of their frequencies.
            KM.LinePlotParameters.obscount = KM.SampleCount

            ChartHelpers.PollForCancel()

            'Trim the arrays.
            If KM.SampleCount < 3 Then
                ' The method stops here, leaving KMRows at its full size and without group labels,
                ' GOrder or KMGroups.
                KM.FormError = StringTable.ReadString(1157205)
                Exit Sub
            End If

            ' Preserve keeps the rows written so far and drops the unused tail.
            ReDim Preserve KMRows(KM.SampleCount)

            If KM.GroupPos > 0 Then
                'Re-Index the group array.
                Dim GrpNum As Integer
                Dim LabelValue As Object
                ' MapValueOrder receives the distinct group count, the group values, GOrder and
                ' the grouping variable. The labels below are then built by formatting KM.Group in
                ' index order, using the variable's value labels.
                CellClassifier.MapValueOrder(KM.LinePlotParameters.NumGroups, KM.Group, KM.GOrder, KM.Vars(KM.GroupPos).Var)

                'Generate group labels.
                ReDim KM.GroupLabels(KM.LinePlotParameters.NumGroups)
                For GrpNum = 1 To KM.LinePlotParameters.NumGroups
                    KM.GroupLabels(GrpNum) = ProcDataHelpers.FormatValue(KM.Group(GrpNum), KM.Vars(KM.GroupPos), KM.ValueLabels, 0, "", LabelValue)
                Next GrpNum
            Else
                ' Without a grouping variable there is a single group, labelled from the string
                ' table and placed first in the order.
                ReDim KM.GroupLabels(1)
                KM.GroupLabels(1) = StringTable.ReadString(28406)
                ReDim KM.GOrder(1)
                KM.GOrder(1) = 1
            End If
            ' KMGroups is sized 0..NumGroups, matching the group numbers stored in
            ' KMRows.GroupNum.
            KM.NumGroups = KM.LinePlotParameters.NumGroups
            ReDim KM.KMGroups(KM.NumGroups)

            'Sort the data by time.
            SummarizeGroups(KM, KMRows, Panel)

            ChartHelpers.PollForCancel()

        End Sub

        ''' <summary>
        ''' Appends one validated row at index SampleCount+1 and widens the failure-time and overall
        ''' maxima. It also gives the row a group number by finding its value among the groups seen
        ''' so far, or adding it as a new group. Numbers follow order of first appearance, so the
        ''' values B, A, B get GroupNum 1, 2, 1.
        ''' </summary>
        Public Sub AddSurvivalRow(ByVal GroupValue As Object, ByVal StartTime As Double, ByVal EndTime As Double, ByVal Freq As Double, ByVal CensorFlag As Integer,
                                  ByRef MaxGroup As Integer, ByRef KM As ChartParameterTypes.KMType, ByRef KMRows() As ChartParameterTypes.KMRowType)

            ' SampleCount is incremented before the write, so the first row lands at index 1 when
            ' the count starts at zero.
            KM.SampleCount += 1
            With KMRows(KM.SampleCount)
                .Censor = CensorFlag
                .Count = Freq
                .Time = EndTime
                .Time0 = StartTime
                ' we use TMaxFail for calculating the last times that we use
                If .Censor = 1 Then
                    ' TMaxFail takes only failure rows, while OverAllMax below takes every row.
                    ' Both also compare the start time.
                    If KM.TMaxFail < EndTime Then KM.TMaxFail = EndTime
                    If KM.TMaxFail < StartTime Then KM.TMaxFail = StartTime
                End If

                If KM.OverAllMax < EndTime Then KM.OverAllMax = EndTime
                If KM.OverAllMax < StartTime Then KM.OverAllMax = StartTime

                If KM.GroupPos > 0 Then
                    ' Add group indicator.
                    .Group = GroupValue

                    ' The known groups are scanned linearly with an equality test that follows the
                    ' grouping variable's data type.
                    Dim Found As Boolean = False
                    Dim S As Integer
                    For S = 1 To KM.LinePlotParameters.NumGroups
                        If DuplicateChecker.ValuesEqual(KM.Vars(KM.GroupPos).Var.DataType, GroupValue, KM.Group(S)) Then
                            Found = True
                            Exit For
                        End If
                    Next S

                    If Not Found Then
                        KM.LinePlotParameters.NumGroups += 1

                        'Dimension a larger group array.
                        If KM.LinePlotParameters.NumGroups > MaxGroup Then
                            ' Capacity grows in steps of 10, so the 11th distinct value raises
                            ' MaxGroup from 10 to 20.
                            MaxGroup += 10
                            ReDim Preserve KM.Group(MaxGroup)
                        End If

                        ' The new group's value is copied from the row, whose Group field was just
                        ' set to GroupValue.
                        KM.Group(KM.LinePlotParameters.NumGroups) = KMRows(KM.SampleCount).Group
                        KMRows(KM.SampleCount).GroupNum = KM.LinePlotParameters.NumGroups
                    Else
                        ' After Exit For, S still holds the index of the matching group.
                        KMRows(KM.SampleCount).GroupNum = S
                    End If
                Else
                    ' Without grouping, each row goes to group 1 and NumGroups is fixed at 1.
                    KMRows(KM.SampleCount).Group = 1
                    KMRows(KM.SampleCount).GroupNum = 1
                    KM.LinePlotParameters.NumGroups = 1
                    KM.Group(1) = 1
                End If
            End With

        End Sub

        ''' <summary>
        ''' Returns -ln(Value) for positive input, so 0.5 gives about 0.693. Zero or negative input
        ''' returns the sentinel -1.7E+308 instead of raising an error.
        ''' </summary>
        Public Function NegativeLog(ByRef Value As Double) As Double
            If Value > 0.0# Then
                NegativeLog = -Math.Log(Value)
            Else
                NegativeLog = -1.7E+308
            End If
        End Function

        ''' <summary>
        ''' For plot types 2, 3 and 4 the flag becomes 1 when PlotSize is 0 and 10 otherwise. Other
        ''' plot types leave ScatIn.PictureSizeFlag unchanged.
        ''' </summary>
        Public Sub SetScatterPictureSize(ByRef PlotType As Integer, ByRef ScatIn As Reporting2.ScatPlotInType, ByRef KM As ChartParameterTypes.KMType)

            Select Case PlotType
                Case 2
                    If KM.PlotSize = 0 Then ScatIn.PictureSizeFlag = 1 Else ScatIn.PictureSizeFlag = 10
                Case 3
                    If KM.PlotSize = 0 Then ScatIn.PictureSizeFlag = 1 Else ScatIn.PictureSizeFlag = 10
                Case 4
                    If KM.PlotSize = 0 Then ScatIn.PictureSizeFlag = 1 Else ScatIn.PictureSizeFlag = 10
            End Select

        End Sub

        ''' <summary>
        ''' At each distinct failure time it builds the risk set and the deaths per group. It
        ''' accumulates observed deaths, expected deaths and hypergeometric variance for every
        ''' ordered group pair. It stores the observed-minus-expected scores per group and their
        ''' covariance on the row that first had that time. Afterwards it derives pairwise hazard
        ''' ratios with chi-square tests, then sums the time-point scores under ten weightings in
        ''' ascending time order to produce CensorScores.
        ''' </summary>
        Public Sub ComputeHazardRatios(ByRef KM As ChartParameterTypes.KMType, ByRef KMRows() As ChartParameterTypes.KMRowType,
                                       ByRef Panel As ZENDEZO.PanelFrm)

            Dim ProdLimit As Double ' Product-limit as each step is added
            Dim Found As Integer

            Dim Delta As Double
            Dim Deaths() As Double
            Dim ExpA As Double
            Dim ExpB As Double
            Dim CMH As Double
            Dim Term As Double
            Dim Diff As Double
            Dim ZSValue As Double

            Dim G1 As Integer
            Dim G2 As Integer
            Dim TestNum As Integer
            Dim SortIndex() As Integer
            Dim RowNum As Integer
            Dim K As Integer

            Dim Nj As Double
            Dim RiskA As Double
            Dim RiskB As Double
            Dim Total As Double
            Dim VarInc As Double
            Dim CurTime As Double
            Dim CensorWeight As Double
            Dim Risk() As Double
            Dim ZTime() As Double
            Dim TimeStr() As Double
            Dim TimeStrGr() As Integer
            Dim NTimeStr As Integer

            Dim N As Integer = KM.SampleCount
            Dim NGroups As Integer = KM.NumGroups
            Dim Den As Double
            Dim NGMinus As Integer = NGroups - 1
            ' With one group there is nothing to compare, so every result table is left as it was.
            If NGroups <= 1 Then Exit Sub

            'Dimension the statistical arrays.
            KM.NumTests = 10
            ' The tables are indexed 1..10 for the weightings and 1..NGroups for the groups; ReDim
            ' zeroes them before accumulation.
            ReDim KM.ZTable(KM.NumTests, NGroups)
            ReDim KM.ZTableSet(KM.NumTests, NGroups, NGroups)
            ReDim KM.HazardRatioTable(NGroups, NGroups)

            ' Initialize the time weights.
            ReDim ZTime(KM.NumTests)

            'Add each time to the time array.
            ReDim TimeStr(N)
            ' TimeStr holds the distinct failure times in the order they are found. TimeStrGr
            ' holds the KMRows index of the row where each time first appeared.
            ReDim TimeStrGr(N)
            NTimeStr = 0

            For RowNum = 1 To N
                ' Update Status about every 100 loops
                If (RowNum Mod 100) = 0 Then
                    StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(1157328) & RowNum.ToString)
                End If

                With KMRows(RowNum)
                    ' Only failure rows open a time point; censored rows count only through the
                    ' risk sets.
                    If .Censor = 1 Then
                        '  Find out if this is a new time.
                        CurTime = .Time
                        Found = 0
                        ' This is a linear search over the times found so far, so the outer loop
                        ' is quadratic in the number of rows.
                        For K = 1 To NTimeStr
                            If CurTime = TimeStr(K) Then
                                Found = 1
                                Exit For
                            End If
                        Next K

                        If Found = 0 Then
                            'This is a new time point!
                            NTimeStr += 1
                            TimeStr(NTimeStr) = CurTime
                            TimeStrGr(NTimeStr) = RowNum

                            ' Index 0 of Deaths and Risk collects the totals across groups after
                            ' the scan below.
                            ReDim Deaths(NGroups)
                            ReDim Risk(NGroups)

                            For K = 1 To N
                                With KMRows(K)
                                    ' A row is at risk when CurTime lies in (Time0, Time], which
                                    ' excludes later entries and earlier ends. Deaths count only
                                    ' failures ending exactly at CurTime, so tied failures from
                                    ' different rows are pooled.
                                    If CurTime <= .Time AndAlso CurTime > .Time0 Then
                                        G1 = .GroupNum
                                        Risk(G1) += .Count
                                        If (.Censor = 1) And (CurTime = .Time) Then Deaths(G1) += .Count
                                    End If
                                End With
                            Next K

                            For G1 = 1 To NGroups
                                Risk(0) += Risk(G1)
                                Deaths(0) += Deaths(G1)
                            Next G1

                            'Save the risk and number of deaths at this time.
                            .Ri = Risk(0)
                            ' Ri and Di are stored only on the first row with this time, which is
                            ' the row the weighted pass later reads through TimeStrGr.
                            .Di = Deaths(0)

                            'Z = 0 and ZS = 0 (if there are no risk);
                            '   otherwise create summary statistics for this time point.
                            ReDim .Z(NGroups)
                            ' Because the arrays are fresh and zeroed, a group with no one at risk
                            ' keeps Z and ZS at 0.
                            ReDim .ZS(NGroups, NGroups)

                            If Risk(0) > 0 Then
                                '  Construct N across groups for the hypergeometric distribution.
                                '  Calculate the CMH value before adjusting the risk set.

                                If Risk(0) > 1 Then
                                    ' CMH is the hypergeometric factor D(R-D)/(R-1). For R=10 at
                                    ' risk and D=2 deaths it is 2*8/9, about 1.78.
                                    CMH = (Risk(0) - Deaths(0)) / (Risk(0) - 1.0#) * Deaths(0)
                                Else
                                    CMH = Deaths(0)
                                End If

                                For G1 = 1 To NGroups
                                    For G2 = 1 To NGroups
                                        If G1 <> G2 Then

                                            ' For the pair, Den is the combined deaths, Nj the
                                            ' combined survivors and Total their sum, which is the
                                            ' pair's combined risk set.
                                            Den = Deaths(G1) + Deaths(G2)

                                            Nj = Risk(G1) - Deaths(G1) + Risk(G2) - Deaths(G2)
                                            RiskA = Risk(G1) : RiskB = Risk(G2)
                                            Total = Den + Nj

                                            If Total > 0 Then
                                                ' Expected deaths split Den in proportion to each
                                                ' group's risk. ExpA+ExpB equals the pair's observed
                                                ' deaths, so over all times Oa-Ea equals -(Ob-Eb).
                                                ExpA = Den * RiskA / Total : ExpB = Den * RiskB / Total
                                                With KM.HazardRatioTable(G1, G2)
                                                    .Oa += Deaths(G1) : .Ob += Deaths(G2)
                                                    .Ea += ExpA : .EB += ExpB
                                                    If Total > 1 Then
                                                        VarInc = RiskA * RiskB / Total
                                                        ' The increment is
                                                        ' RiskA*RiskB*Den*Nj/(Total^2*(Total-1)). With 5 at
                                                        ' risk and one death in each group, Den=2, Nj=8 and
                                                        ' Total=10, so it is 25*2*8/(100*9), about 0.444,
                                                        ' and ExpA=ExpB=1.
                                                        VarInc = VarInc / Total * Den * Nj / (Total - 1.0#)
                                                        ' Compute the Mantel Haenzsel variance
                                                        .V += VarInc
                                                    End If
                                                End With
                                            End If
                                        End If
                                    Next G2
                                Next G1

                                'Create a summary statistic at this time.
                                For G1 = 1 To NGroups
                                    If Risk(G1) > 0 Then
                                        ' This reduces to Deaths(G1) - Risk(G1)*D/R, the observed
                                        ' minus expected count; these values sum to zero across
                                        ' the groups.
                                        Term = Risk(G1) * (Deaths(G1) / Risk(G1) - Deaths(0) / Risk(0))
                                        .Z(G1) = Term
                                        Term = Risk(G1) / Risk(0)
                                        For G2 = 1 To NGroups
                                            If G1 = G2 Then
                                                Delta = 1.0#
                                            Else
                                                Delta = 0.0#
                                            End If

                                            If Risk(G2) > 0 Then
                                                Diff = Delta - Risk(G2) / Risk(0)
                                                ' The result is CMH*(R1/R)*(delta - R2/R), where p
                                                ' is a group's share of those at risk: CMH*p1*(1-p1)
                                                ' on the diagonal and -CMH*p1*p2 off it.
                                                ZSValue = CMH * Term * Diff
                                                .ZS(G1, G2) = ZSValue
                                            End If
                                        Next G2
                                    End If
                                Next G1
                            End If
                        End If
                    End If
                End With
            Next RowNum

            ' With no failure times, the pairwise tests and weighted sums are skipped, and
            ' CensorScores is computed from the zeroed tables.
            If NTimeStr > 0 Then
                For G1 = 1 To NGroups
                    StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(1157353) & G1.ToString)
                    For G2 = 1 To NGroups
                        If G1 <> G2 Then
                            With KM.HazardRatioTable(G1, G2)
                                If (.Ea > 0) And (.EB > 0) Then
                                    ' SE temporarily holds the variance factor 1/Ea+1/Eb so the
                                    ' test below can use it; it becomes a square root only after
                                    ' the tests.
                                    .LRatioCM.SE = 1.0# / .Ea + 1.0# / .EB
                                    ' Since Ob-Eb equals -(Oa-Ea), this is (Oa-Ea)^2/Ea +
                                    ' (Ob-Eb)^2/Eb. With Oa=6, Ea=4, Ob=2 and Eb=4 it gives 0.5*4
                                    ' = 2, tested with one degree of freedom.
                                    .CS_CM.Ts = .LRatioCM.SE * (.Oa - .Ea) ^ 2
                                    .CS_CM.Prob = 1.0# - DistributionFunctions.ChiSquareCdf(.CS_CM.Ts, 1)
                                    If .V > 0 Then
                                        .CS_MH.Ts = (.Oa - .Ea) ^ 2 / .V
                                        .CS_MH.Prob = 1.0# - DistributionFunctions.ChiSquareCdf(.CS_MH.Ts, 1)
                                    End If
                                    .LRatioCM.SE = Math.Sqrt(Math.Abs(.LRatioCM.SE))
                                    ' In the same example Hra=1.5 and Hrb=0.5, so the ratio is 3
                                    ' with a log SE of sqrt(0.5), about 0.707. Its interval is
                                    ' exp(ln 3 ± ZAlpha*0.707).
                                    .Hra = .Oa / .Ea : .Hrb = .Ob / .EB

                                    If .Hrb > 0 Then
                                        .RatioCM.Value = .Hra / .Hrb
                                        If .RatioCM.Value > 0 Then
                                            .LRatioCM.Value = Math.Log(.RatioCM.Value)
                                            .LRatioCM.Lower = .LRatioCM.Value - KM.ZAlpha * .LRatioCM.SE
                                            .LRatioCM.Upper = .LRatioCM.Value + KM.ZAlpha * .LRatioCM.SE
                                            .RatioCM.Lower = Math.Exp(.LRatioCM.Lower)
                                            .RatioCM.Upper = Math.Exp(.LRatioCM.Upper)
                                        End If
                                    End If
                                    If .V > 0 Then
                                        ' This second estimate uses a log ratio of (Oa-Ea)/V with
                                        ' SE 1/sqrt(V), then exponentiates the estimate and both
                                        ' bounds.
                                        .LRatioMH.SE = 1.0# / Math.Sqrt(.V)
                                        .LRatioMH.Value = (.Oa - .Ea) / .V
                                        .LRatioMH.Lower = .LRatioMH.Value - KM.ZAlpha * .LRatioMH.SE
                                        .LRatioMH.Upper = .LRatioMH.Value + KM.ZAlpha * .LRatioMH.SE
                                        .RatioMH.Value = Math.Exp(.LRatioMH.Value)
                                        .RatioMH.Lower = Math.Exp(.LRatioMH.Lower)
                                        .RatioMH.Upper = Math.Exp(.LRatioMH.Upper)
                                    End If
                                End If
                            End With
                        End If
                    Next G2
                Next G1

                '  Sort the time points.
                Call ArraySorter.ArgSortDoubles(NTimeStr, TimeStr, SortIndex)

                ' SortIndex(RowNum) gives the position in TimeStr of the RowNum-th smallest time.
                ' TimeStrGr maps that position to the KMRows index holding the time point's
                ' statistics, so the weights accumulate in ascending time.
                CensorWeight = 1.0#  ' Reset Censor Weights
                ProdLimit = 1.0# ' Reset Product Limit

                For RowNum = 1 To NTimeStr
                    ' Update Status about every 100 loops
                    If (RowNum Mod 100) = 0 Then
                        StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(1157382) & RowNum.ToString)
                    End If
                    ' Get the original row index.  Different for sorted times
                    K = TimeStrGr(SortIndex(RowNum))
                    ' CensorWeight takes this time's deaths before it is stored. For example, 10
                    ' at risk and 1 death at the first time give 1 - 1/11, about 0.909.
                    With KMRows(K)
                        'Update the Censor weight product.
                        CensorWeight *= 1.0# - .Di / (.Ri + 1)

                        'Save the weight coefficient with this number of events.
                        ZTime(1) = 1 ' Count

                        ' Weight 1 is constant and gives the unweighted sum; weight 2 is the
                        ' number at risk and weight 3 its square root.
                        ZTime(2) = .Ri  ' At Risk

                        ZTime(3) = Math.Sqrt(Math.Abs(.Ri)) ' SQRT_NRisk

                        'SCensor
                        ZTime(4) = CensorWeight ' S-Censor
                        ZTime(5) = CensorWeight * .Ri / (.Ri + 1)

                        ZTime(9) = 1 - ProdLimit
                        ' ProdLimit here reflects earlier times only, because it is updated after
                        ' the weights are set. At the first time it is 1, which makes weights 7
                        ' through 10 zero there.
                        ZTime(6) = ProdLimit ' Product Limit

                        ZTime(8) = ProdLimit * (1 - ProdLimit) ' Var P Limit
                        ZTime(7) = Math.Sqrt(ProdLimit) * Math.Sqrt(1 - ProdLimit) '  Square root of Var ProdLimit
                        ZTime(10) = Math.Sqrt(ProdLimit) * (1 - ProdLimit) * (1 - ProdLimit)

                        'Update the product limit, with the old values of Di and Ri.
                        If .Ri > 0 Then ProdLimit *= (1.0# - .Di / .Ri)

                        ' For each group add the increments.
                        For G1 = 1 To NGroups
                            For TestNum = 1 To KM.NumTests
                                ' Scores add in proportion to the weight, while covariances add
                                ' with the weight squared, as a weighted sum of independent terms
                                ' requires.
                                KM.ZTable(TestNum, G1) += .Z(G1) * ZTime(TestNum)
                            Next TestNum

                            For G2 = 1 To NGroups
                                For TestNum = 1 To KM.NumTests
                                    KM.ZTableSet(TestNum, G1, G2) += .ZS(G1, G2) * ZTime(TestNum) * ZTime(TestNum)
                                Next TestNum
                            Next G2
                        Next G1
                    End With
                Next RowNum
            End If

            ReDim KM.CensorScores(KM.NumTests)
            For TestNum = 1 To KM.NumTests
                ' NGroups-1 is passed because the Z values of each time sum to zero across the
                ' groups, so only that many group scores are independent.
                MatrixRoutines.ComputeQuadraticForm(NGMinus, TestNum, KM.ZTable, KM.ZTableSet, KM.CensorScores(TestNum))
            Next TestNum

        End Sub

#Region "Restricted mean survival."

        ''' <summary>
        ''' Integrates the step function ST stored in KMRows, with failures marked by Censor=1, from
        ''' time 0 up to a cut-off. This gives RMST, its complement RMTL = cut-off - RMST, and their
        ''' standard errors and intervals, stored in KMGroups(WgIndex) at slots 0..NumGroups. Slot 0
        ''' uses the cut-off chosen by MeanCalcType and slot S uses group S's TMax, but every slot
        ''' integrates the same rows 1..NumRows.
        ''' </summary>
        Public Sub ComputeRestrictedMeanTimes(WgIndex As Integer, NumRows As Integer,
                                              ByRef KMRows() As ChartParameterTypes.KMRowType, ByRef KM As ChartParameterTypes.KMType)
            With KM
                ReDim .KMGroups(WgIndex).MeanMaxTime(.NumGroups)
                ReDim .KMGroups(WgIndex).RMST(.NumGroups)
                ReDim .KMGroups(WgIndex).RMTL(.NumGroups)
            End With

            Dim m1 As Double
            Dim m2 As Integer

            ' Array to store the area piecewise areas
            Dim Area(NumRows) As Double

            ' NextTime is the current survival level, starting at 1, and m1 is the time at which
            ' the current step began, starting at 0.
            Dim NextTime As Double = 1.0#
            Dim FoundT As Boolean

            Dim RMSTVar As Double
            Dim RMSTCol As Double
            Dim NextT As Double
            Dim TColIndex As Integer
            Dim EndofArea As Boolean

            Dim T As Double

            ' computing area under the survival curve (a step function)
            '   For each group and row, find the first time point larger than Tcommon.
            '   The area under the curve for the  curve is
            '       * sum of the column up to the first value larger than Tcommon,
            '       * plus the rectangle from the start of the common start to the first time
            '         value that is larger than Tcommon.

            m1 = 0.0#
            EndofArea = False
            RMSTVar = 0.0#
            RMSTCol = 0.0#
            Dim S As Integer
            For S = 0 To KM.NumGroups
                ' Find the maximum time within each group
                If S = 0 Then
                    ' Find the maximum time
                    Select Case KM.MeanCalcType
                        Case ZENDEZO.Enums._KMMeanCalcType.Individual
                            ' Individual uses the time of the last row passed in.
                            KM.KMGroups(WgIndex).MeanMaxTime(S) = KMRows(NumRows).Time
                        Case ZENDEZO.Enums._KMMeanCalcType.CommonMin
                            Dim TMaxGroupMin As Double = KM.OverAllMax
                            Dim GroupNum As Integer
                            For GroupNum = 1 To KM.NumGroups
                                ' CommonMin starts from OverAllMax and lowers it to the smallest
                                ' group TMax.
                                If TMaxGroupMin > KM.KMGroups(GroupNum).TMax Then TMaxGroupMin = KM.KMGroups(GroupNum).TMax
                            Next GroupNum
                            KM.KMGroups(WgIndex).MeanMaxTime(S) = TMaxGroupMin
                        Case ZENDEZO.Enums._KMMeanCalcType.CommonMax
                            KM.KMGroups(WgIndex).MeanMaxTime(S) = KM.OverAllMax
                        Case ZENDEZO.Enums._KMMeanCalcType.UserSpecified
                            KM.KMGroups(WgIndex).MeanMaxTime(S) = KM.UserMaxTimeValue
                    End Select
                Else
                    ' Slots 1..NumGroups use each group's own TMax as the cut-off while
                    ' integrating these same rows.
                    KM.KMGroups(WgIndex).MeanMaxTime(S) = KM.KMGroups(S).TMax
                End If
                ' Reinitialize
                ReDim Area(NumRows)

                ' Reset product limit to 1
                NextTime = 1.0#
                m1 = 0.0#
                EndofArea = False

                ' Add the area of each step up to the maximum time.
                For m2 = 1 To NumRows
                    With KMRows(m2)
                        FoundT = False
                        ' A step closes at a failure time within the cut-off. It closes at the
                        ' cut-off for a censored last row within it, or for a row beyond it, which
                        ' also ends the scan. Censored rows before that add no area.
                        If .Time <= KM.KMGroups(WgIndex).MeanMaxTime(S) Then
                            If .Censor = 1 Then
                                T = .Time : FoundT = True
                            ElseIf m2 = NumRows Then
                                T = KM.KMGroups(WgIndex).MeanMaxTime(S) : FoundT = True
                            End If
                        Else ' we found the max time after the last time, assume this time is censored
                            T = KM.KMGroups(WgIndex).MeanMaxTime(S) : FoundT = True : EndofArea = True
                        End If
                        If FoundT Then
                            ' Take failures at 2 with ST 0.8 and at 5 with ST 0.5, a cut-off of 6
                            ' and a next row at 7. The areas 1*2, 0.8*3 and 0.5*1 sum to an RMST
                            ' of 4.9, and RMTL is 6 - 4.9 = 1.1.
                            Area(m2) = NextTime * (T - m1)
                            KM.KMGroups(WgIndex).RMST(S).Value += Area(m2)
                            NextTime = .ST.Value : m1 = T
                        End If
                        If EndofArea Then Exit For
                    End With
                Next m2

                ' RMTL is the area above the curve up to the cut-off.
                KM.KMGroups(WgIndex).RMTL(S).Value = KM.KMGroups(WgIndex).MeanMaxTime(S) - KM.KMGroups(WgIndex).RMST(S).Value

                ' compute the SE

                RMSTVar = 0.0#
                RMSTCol = 0.0#

                For TColIndex = 1 To NumRows
                    With KMRows(TColIndex)
                        ' add to the RMST column
                        If (.Time < KM.KMGroups(WgIndex).MeanMaxTime(S)) AndAlso (.Censor = 1) Then
                            RMSTCol += Area(TColIndex)
                            ' NextT is the area left after this failure up to the cut-off. Each
                            ' failure adds Count*NextT^2/(Risk*(Risk-Count)), and rows with Risk
                            ' not above Count are skipped to keep the denominator positive. A
                            ' failure exactly at the cut-off is excluded, and its remaining area
                            ' would be zero.
                            NextT = KM.KMGroups(WgIndex).RMST(S).Value - RMSTCol
                            If .Risk > .Count Then RMSTVar += .Count * NextT ^ 2 / (.Risk * (.Risk - .Count))
                        End If
                    End With
                Next TColIndex

                If RMSTVar >= 0 Then
                    KM.KMGroups(WgIndex).RMST(S).SE = Math.Sqrt(RMSTVar)
                    ' RMTL shares the SE of RMST because the cut-off is a constant.
                    KM.KMGroups(WgIndex).RMTL(S).SE = KM.KMGroups(WgIndex).RMST(S).SE
                Else
                    RMSTVar = -1.7E+308
                    KM.KMGroups(WgIndex).RMST(S).SE = -1.7E+308
                    KM.KMGroups(WgIndex).RMTL(S).SE = -1.7E+308
                End If
                ' Intervals are Value ± ZAlpha*SE. A negative RMST gets -1.7E+308 sentinels for
                ' both bounds of both measures.
                If KM.KMGroups(WgIndex).RMST(S).Value >= 0 Then
                    KM.KMGroups(WgIndex).RMST(S).Lower = KM.KMGroups(WgIndex).RMST(S).Value - KM.KMGroups(WgIndex).RMST(S).SE * KM.ZAlpha
                    KM.KMGroups(WgIndex).RMST(S).Upper = KM.KMGroups(WgIndex).RMST(S).Value + KM.KMGroups(WgIndex).RMST(S).SE * KM.ZAlpha

                    KM.KMGroups(WgIndex).RMTL(S).Lower = KM.KMGroups(WgIndex).RMTL(S).Value - KM.KMGroups(WgIndex).RMTL(S).SE * KM.ZAlpha
                    KM.KMGroups(WgIndex).RMTL(S).Upper = KM.KMGroups(WgIndex).RMTL(S).Value + KM.KMGroups(WgIndex).RMTL(S).SE * KM.ZAlpha
                Else
                    KM.KMGroups(WgIndex).RMST(S).Lower = -1.7E+308
                    KM.KMGroups(WgIndex).RMST(S).Upper = -1.7E+308

                    KM.KMGroups(WgIndex).RMTL(S).Lower = -1.7E+308
                    KM.KMGroups(WgIndex).RMTL(S).Upper = -1.7E+308
                End If
            Next S
        End Sub

#End Region

    End Module
End Namespace
