Namespace Reporting
Partial Module ControlChartRules

    ''' <summary>
    ''' The run rules the chart builders test at each subgroup of a segment, numbered as the
    ''' callers read hits(1..7): 1 the point beyond its primary limits, 2 two of three points
    ''' beyond two sigma on one side, 3 four of five beyond one sigma on one side, 4 eight points
    ''' on one side of the centre, 5 six points steadily rising or falling, 6 fifteen points
    ''' within one sigma, 7 fourteen points alternating up and down. Each rule looks back from the
    ''' point over the subgroups of the same segment that have data.
    ''' </summary>
    Private Const RuleCount As Integer = 7

    ''' <summary>
    ''' Tests the run rules at subgroup point of segment on the mean chart (ChartType 1) or on the
    ''' range or standard deviation chart (RangeChart 0 or not), and sets hits(i) to 1 for each
    ''' rule i that fires, 0 for the others. Rule 1 is tested always, the others when UseRuns is
    ''' set; where RunsTests names rules, only those are tested. The centre and sigma are the
    ''' segment's, the limits the point's own primary limits. The tables are the callers' per
    ''' segment working tables; the rules read what they need from parms and the points.
    ''' </summary>
    Public Sub EvaluateRules(ByVal segment As Integer, ByVal point As Integer, ByVal column As Integer, ByRef parms As ChartParameterTypes.QCXbarParmsType,
                             ByVal means(,) As Double, ByVal sigmas(,) As Double, ByVal centers(,) As Double, ByVal altCenters(,) As Double,
                             ByRef points() As ChartParameterTypes.Xbartype, ByRef hits() As Integer, ByVal panel As ZENDEZO.PanelFrm)
        SmoothPoint(segment, point, parms, points)
        With parms
            TestRunRules(segment, point, .ChartType <> 1, .RangeChart, .XCenter, .XSigma, .rcenter, .rsigma, .PrimaryFlag, .PrimaryMult, .UseRuns, .RunsTests, points, hits)
        End With
    End Sub

    ''' <summary>
    ''' The run rules of the X-bar chart builder, whose parameter block is QcParmsType; the same
    ''' tests as the overload above.
    ''' </summary>
    Public Sub EvaluateRules(ByVal segment As Integer, ByVal point As Integer, ByVal column As Integer, ByRef parms As ChartParameterTypes.QcParmsType,
                             ByRef points() As ChartParameterTypes.Xbartype, ByRef hits() As Integer, ByVal panel As ZENDEZO.PanelFrm)
        With parms
            TestRunRules(segment, point, .ChartType <> 1, .RangeChart, .XCenter, .XSigma, .rcenter, .rsigma, .PrimaryFlag, .PrimaryMult, .UseRuns, .RunsTests, points, hits)
        End With
    End Sub

    Private Sub TestRunRules(ByVal segment As Integer, ByVal point As Integer, ByVal dispersion As Boolean, ByVal rangeChart As Integer,
                             ByVal xCenter() As Double, ByVal xSigma() As Double, ByVal rCenter() As Double, ByVal rSigma() As Double,
                             ByVal primaryFlag As Integer, ByVal primaryMult As Double, ByVal useRuns As Integer, ByVal runsTests() As Integer,
                             ByVal points() As ChartParameterTypes.Xbartype, ByRef hits() As Integer)
        Dim size As Integer = RuleCount
        If hits IsNot Nothing AndAlso hits.Length - 1 > size Then size = hits.Length - 1
        ReDim hits(size)
        If points Is Nothing OrElse point < 1 OrElse point > points.Length - 1 Then Exit Sub

        ' The point and up to 14 subgroups of the segment before it that have data, oldest first.
        Dim window(14) As Double
        Dim count As Integer = 0
        Dim value As Double
        If Not PointValue(points(point), segment, dispersion, rangeChart, value) Then Exit Sub
        Dim i As Integer = point - 1
        Dim back As New List(Of Double)
        back.Add(value)
        Do While i >= 1 AndAlso back.Count < 15
            If PointValue(points(i), segment, dispersion, rangeChart, value) Then back.Add(value)
            i -= 1
        Loop
        back.Reverse()
        count = back.Count
        For i = 0 To count - 1
            window(i) = back(i)
        Next i
        Dim last As Double = window(count - 1)

        ' Limits: the point's own primary limits where set, else the centre ± multiplier × sigma.
        Dim limits As ChartParameterTypes.LimitsType = If(dispersion, points(point).Rprilimits, points(point).XPriLimits)
        Dim center As Double = SegmentValue(If(dispersion, rCenter, xCenter), segment, Double.NaN)
        Dim sigma As Double = SegmentValue(If(dispersion, rSigma, xSigma), segment, Double.NaN)
        Dim hasLimits As Boolean = primaryFlag <> 0 AndAlso limits.Upper > limits.Lower
        If Double.IsNaN(center) AndAlso hasLimits Then center = (limits.Upper + limits.Lower) / 2
        If hasLimits AndAlso primaryMult > 0 Then sigma = (limits.Upper - limits.Lower) / (2 * primaryMult)
        If Double.IsNaN(center) OrElse Double.IsNaN(sigma) OrElse sigma <= 0 Then Exit Sub
        If Not hasLimits Then
            limits.Upper = center + 3 * sigma
            limits.Lower = center - 3 * sigma
        End If

        ' A rule is tested when RunsTests names it, or every rule when RunsTests names none.
        Dim named As Boolean = False
        If runsTests IsNot Nothing Then
            For i = 1 To System.Math.Min(RuleCount, runsTests.Length - 1)
                If runsTests(i) <> 0 Then named = True
            Next i
        End If
        Dim active(RuleCount) As Boolean
        For i = 1 To RuleCount
            Dim chosen As Boolean = Not named OrElse (i <= runsTests.Length - 1 AndAlso runsTests(i) <> 0)
            active(i) = chosen AndAlso (i = 1 OrElse useRuns <> 0)
        Next i

        ' Rule 1: beyond the limits.
        If active(1) AndAlso (last > limits.Upper OrElse last < limits.Lower) Then hits(1) = 1
        ' Rule 2: two of the last three beyond two sigma on the side of the point.
        If active(2) AndAlso CountBeyond(window, count, 3, center, 2 * sigma, last > center) >= 2 AndAlso System.Math.Abs(last - center) > 2 * sigma Then hits(2) = 1
        ' Rule 3: four of the last five beyond one sigma on the side of the point.
        If active(3) AndAlso CountBeyond(window, count, 5, center, sigma, last > center) >= 4 AndAlso System.Math.Abs(last - center) > sigma Then hits(3) = 1
        ' Rule 4: the last eight on one side of the centre.
        If active(4) AndAlso count >= 8 AndAlso last <> center AndAlso CountBeyond(window, count, 8, center, 0, last > center) = 8 Then hits(4) = 1
        ' Rule 5: the last six steadily rising or falling.
        If active(5) AndAlso count >= 6 Then
            Dim rising As Boolean = True
            Dim falling As Boolean = True
            For i = count - 5 To count - 1
                If Not window(i) > window(i - 1) Then rising = False
                If Not window(i) < window(i - 1) Then falling = False
            Next i
            If rising OrElse falling Then hits(5) = 1
        End If
        ' Rule 6: the last fifteen within one sigma of the centre.
        If active(6) AndAlso count >= 15 Then
            Dim inside As Boolean = True
            For i = count - 15 To count - 1
                If System.Math.Abs(window(i) - center) >= sigma Then inside = False
            Next i
            If inside Then hits(6) = 1
        End If
        ' Rule 7: the last fourteen alternating up and down.
        If active(7) AndAlso count >= 14 Then
            Dim alternating As Boolean = True
            For i = count - 12 To count - 1
                Dim d1 As Double = window(i) - window(i - 1)
                Dim d0 As Double = window(i - 1) - window(i - 2)
                If Not (d1 * d0 < 0) Then alternating = False
            Next i
            If alternating Then hits(7) = 1
        End If
    End Sub

    ''' <summary>
    ''' The control limits block of one segment, as the chart builders write it after the
    ''' segment's title: the X-bar limits and the range (RangeChart 0) or standard deviation
    ''' limits, lower then upper, a negative lower dispersion limit shown as 0.
    ''' </summary>
    Public Sub WriteLimitsSection(ByVal title As String, ByVal segment As Integer, ByRef parms As ChartParameterTypes.QCXbarParmsType, ByRef he As Reporting2.HeType)
        Dim precision As Integer = ZENDEZO.Enums._Precision.Double
        Dim caption As String
        Dim lower, upper As Double
        If parms.RangeChart = 0 Then
            caption = StringTable.ReadString(327366)
            lower = SegmentValue(parms.rbarLow, segment, 0)
            upper = SegmentValue(parms.rbarUp, segment, 0)
        Else
            caption = StringTable.ReadString(306723)
            lower = SegmentValue(parms.sbarLow, segment, 0)
            upper = SegmentValue(parms.sbarUp, segment, 0)
        End If
        If lower < 0 Then lower = 0

        ChartHelpers.PollForCancel()
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1150436) & title, 0, he)
        AutoReportModule.Invoke("", 0, StringTable.ReadString(1150495), 0, he)
        AutoReportModule.Invoke(StringTable.ReadString(1150556), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, he)
        AutoReportModule.AppendValues(StringTable.ReadString(326480), 0, SegmentValue(parms.xbarLow, segment, 0), precision, SegmentValue(parms.xbarUp, segment, 0), precision, he, "", 0)
        AutoReportModule.AppendValues(caption, 0, lower, precision, upper, precision, he, "", 0)
        AutoReportModule.ApplyKeepTogetherLayout(he, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

    ''' <summary>
    ''' The exceptions of one segment, after the segment's title: a row for each subgroup whose run
    ''' rules fired (Xruns on the mean chart, Rruns on the dispersion chart), with its row, the
    ''' charted value and the first rule that fired. A segment without exceptions writes nothing.
    ''' </summary>
    Public Sub WriteExceptionsSection(ByVal title As String, ByVal segment As Integer, ByRef parms As ChartParameterTypes.QCXbarParmsType, ByVal points() As ChartParameterTypes.Xbartype, ByRef he As Reporting2.HeType)
        If points Is Nothing Then Exit Sub
        Dim precision As Integer = ZENDEZO.Enums._Precision.Double
        Dim last As Integer = System.Math.Min(parms.obscount, points.Length - 1)
        Dim written As Boolean = False
        For i As Integer = 1 To last
            With points(i)
                If System.Math.Abs(.Segment) = segment AndAlso (.Xruns <> 0 OrElse .Rruns <> 0) Then
                    If Not written Then
                        ChartHelpers.PollForCancel()
                        AutoReportModule.SetReportTitleOnly(title, 0, he)
                        written = True
                    End If
                    Dim value As Double = .xbar
                    Dim rule As Integer = .Xruns
                    If .Xruns = 0 Then
                        value = If(parms.RangeChart = 0, .Range, .SD)
                        rule = .Rruns
                    End If
                    AutoReportModule.AppendValues(.Row, 0, value, precision, rule, 0, he, "", 0)
                End If
            End With
        Next i
        If written Then
            AutoReportModule.ApplyKeepTogetherLayout(he, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End If
    End Sub

    ''' <summary>
    ''' The subgroups a chart plotted, under the given title: a row for each, with its row, its
    ''' charted value and its range, as the chart builders hand them on in points(1..obscount).
    ''' </summary>
    Public Sub WriteSubgroupTable(ByVal title As String, ByRef parms As ChartParameterTypes.QCXbarParmsType, ByVal points() As ChartParameterTypes.Xbartype, ByRef he As Reporting2.HeType)
        If points Is Nothing Then Exit Sub
        Dim precision As Integer = ZENDEZO.Enums._Precision.Double
        Dim last As Integer = System.Math.Min(parms.obscount, points.Length - 1)
        If last < 1 Then Exit Sub
        ChartHelpers.PollForCancel()
        AutoReportModule.SetReportTitleOnly(title, 0, he)
        For i As Integer = 1 To last
            With points(i)
                AutoReportModule.AppendValues(.Row, 0, .xbar, precision, .Range, precision, he, "", 0)
            End With
            If i Mod 500 = 0 Then ChartHelpers.PollForCancel()
        Next i
        AutoReportModule.ApplyKeepTogetherLayout(he, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

    ''' <summary>
    ''' Counts the subgroups of the rows First to Last that the filter and the data window's
    ''' grouping keep, as the subgroup charts read them from one response column: with a
    ''' subgroup column (SubgroupType 0) a new subgroup starts wherever its non-empty value
    ''' changes (A, A, B, A gives 3) and SubgroupSize becomes the longest run; with a fixed size
    ''' the kept rows are cut into blocks of SubgroupSize (at least one subgroup).
    ''' </summary>
    Public Sub CountSubgroups(ByRef parms As ChartParameterTypes.QCXbarParmsType, ByRef subgroupCount As Integer)
        Dim count As Integer = 0
        Dim longest As Integer = 0
        If parms.SubgroupType = 0 Then
            Dim subgroupCell As New Values.ValueType
            subgroupCell.VarNo = parms.SubgroupVar
            subgroupCell.InternalType = ZENDEZO.Enums._InternalType.Text
            Dim awaitingFirst As Boolean = True
            Dim previous As Object = Nothing
            Dim run As Integer = 0
            subgroupCount = 0
            For row As Integer = parms.First To parms.Last
                If Not FilterEvaluator.CanShowRow(row, True) OrElse Not CellClassifier.IsRowIncluded(row) Then Continue For
                subgroupCell.Row = row
                Dim current As Object = ProcDataHelpers.GetSheetValue(subgroupCell)
                If awaitingFirst Then
                    run = 1
                    longest = 1
                    previous = current
                    If CStr(current) <> "" Then awaitingFirst = False
                    subgroupCount = 1
                ElseIf CStr(current) <> "" Then
                    If CStr(current) = CStr(previous) Then
                        run += 1
                        If run > longest Then longest = run
                    Else
                        run = 1
                        subgroupCount += 1
                    End If
                    previous = current
                End If
            Next row
            parms.SubgroupSize = longest
        Else
            subgroupCount = 1
            For row As Integer = parms.First To parms.Last
                If Not FilterEvaluator.CanShowRow(row, True) OrElse Not CellClassifier.IsRowIncluded(row) Then Continue For
                count += 1
                If count > parms.SubgroupSize Then
                    count = 1
                    subgroupCount += 1
                End If
            Next row
        End If
    End Sub

    ''' <summary>
    ''' Reads the response column into grid(subgroup, 1 to SubgroupSize), one row per subgroup as
    ''' CountSubgroups counted them, short subgroups padded with the missing value -1.7E+308; the
    ''' label, point label and upper point label of a subgroup (from its first row) go to columns
    ''' SubgroupSize + 1, + 2 and + 3. The calculation and chart row ranges are turned from sheet
    ''' rows into subgroup numbers on the way (their sheet rows kept in rFirstHold and RLastHold).
    ''' </summary>
    Public Sub BuildSubgroupGrid(ByRef parms As ChartParameterTypes.QCXbarParmsType, ByVal subgroupCount As Integer, ByRef grid(,) As Object)
        Dim size As Integer = parms.SubgroupSize
        ReDim grid(subgroupCount, size + 3)
        Dim valueCell As New Values.ValueType
        valueCell.VarNo = parms.RespVar
        valueCell.InternalType = ZENDEZO.Enums._InternalType.Numeric
        Dim labelCell As New Values.ValueType
        labelCell.VarNo = parms.LabelVar
        labelCell.InternalType = ZENDEZO.Enums._InternalType.Text
        Dim pointCell As New Values.ValueType
        pointCell.VarNo = parms.PointLabelVar
        pointCell.InternalType = ZENDEZO.Enums._InternalType.Text
        Dim upperCell As New Values.ValueType
        upperCell.VarNo = parms.PointLabelUpperVar
        upperCell.InternalType = ZENDEZO.Enums._InternalType.Text
        Dim subgroupCell As New Values.ValueType
        subgroupCell.VarNo = parms.SubgroupVar
        subgroupCell.InternalType = ZENDEZO.Enums._InternalType.Text

        HoldSegmentRows(parms.CalcRows)
        HoldSegmentRows(parms.ChartRows)

        Dim subgroup As Integer = 0
        Dim column As Integer = 0
        Dim previous As Object = Nothing
        For row As Integer = parms.First To parms.Last
            Dim kept As Boolean = FilterEvaluator.CanShowRow(row, True) AndAlso CellClassifier.IsRowIncluded(row)
            If kept Then
                Dim starts As Boolean
                If parms.SubgroupType = 0 Then
                    subgroupCell.Row = row
                    Dim current As Object = ProcDataHelpers.GetSheetValue(subgroupCell)
                    If CStr(current) = "" Then
                        ' A row without a subgroup value adds nothing but still maps its segment.
                        If subgroup > 0 Then MapSegmentRow(row, subgroup, parms)
                        Continue For
                    End If
                    starts = subgroup = 0 OrElse CStr(current) <> CStr(previous)
                    previous = current
                Else
                    starts = subgroup = 0 OrElse column >= size
                End If
                If starts Then
                    ' The subgroup just ended is padded to SubgroupSize with missing values.
                    If subgroup > 0 Then PadSubgroup(grid, subgroup, column, size)
                    subgroup += 1
                    column = 0
                    If subgroup > subgroupCount Then Exit For
                    labelCell.Row = row : pointCell.Row = row : upperCell.Row = row
                    If parms.LabelVar > 0 Then grid(subgroup, size + 1) = ProcDataHelpers.GetSheetValue(labelCell)
                    If parms.PointLabelVar > 0 Then grid(subgroup, size + 2) = ProcDataHelpers.GetSheetValue(pointCell)
                    If parms.PointLabelUpperVar > 0 Then grid(subgroup, size + 3) = ProcDataHelpers.GetSheetValue(upperCell)
                End If
                column += 1
                If column <= size Then
                    valueCell.Row = row
                    grid(subgroup, column) = ProcDataHelpers.GetSheetValue(valueCell)
                End If
            End If
            ' Rows the filter removes map to the current subgroup too, so a segment of filtered
            ' rows still gets a subgroup range.
            If subgroup > 0 Then MapSegmentRow(row, subgroup, parms)
        Next row
        If subgroup > 0 AndAlso subgroup <= subgroupCount Then PadSubgroup(grid, subgroup, column, size)
    End Sub

    Private Sub PadSubgroup(ByRef grid(,) As Object, ByVal subgroup As Integer, ByVal filled As Integer, ByVal size As Integer)
        For column As Integer = filled + 1 To size
            grid(subgroup, column) = -1.7E+308
        Next column
    End Sub

    ''' <summary>Keeps a range's sheet rows in rFirstHold and RLastHold and clears rFirst and RLast for the subgroup numbers.</summary>
    Private Sub HoldSegmentRows(ByRef range As ChartParameterTypes.RowRangeExtType)
        Dim segments As Integer = range.NumSegments
        ReDim range.rFirstHold(segments)
        ReDim range.RLastHold(segments)
        For i As Integer = 1 To segments
            If range.rFirst IsNot Nothing AndAlso i <= range.rFirst.GetUpperBound(0) Then range.rFirstHold(i) = range.rFirst(i)
            If range.RLast IsNot Nothing AndAlso i <= range.RLast.GetUpperBound(0) Then range.RLastHold(i) = range.RLast(i)
        Next i
        ReDim range.rFirst(segments)
        ReDim range.RLast(segments)
    End Sub

    ''' <summary>Widens the subgroup range of every segment whose sheet rows hold row to include subgroup.</summary>
    Private Sub MapSegmentRow(ByVal row As Integer, ByVal subgroup As Integer, ByRef parms As ChartParameterTypes.QCXbarParmsType)
        MapRangeRow(row, subgroup, parms.CalcRows)
        MapRangeRow(row, subgroup, parms.ChartRows)
    End Sub

    Private Sub MapRangeRow(ByVal row As Integer, ByVal subgroup As Integer, ByRef range As ChartParameterTypes.RowRangeExtType)
        For i As Integer = 1 To range.NumSegments
            If row >= range.rFirstHold(i) AndAlso row <= range.RLastHold(i) Then
                If range.rFirst(i) = 0 Then range.rFirst(i) = subgroup
                If subgroup > range.RLast(i) Then range.RLast(i) = subgroup
            End If
        Next i
    End Sub

    ''' <summary>The value a rule reads at a subgroup of the segment, False where it has none.</summary>
    Private Function PointValue(ByVal p As ChartParameterTypes.Xbartype, ByVal segment As Integer, ByVal dispersion As Boolean, ByVal rangeChart As Integer, ByRef value As Double) As Boolean
        If System.Math.Abs(p.Segment) <> segment OrElse p.Count <= 0 OrElse p.Missing <> 0 Then Return False
        If Not dispersion Then
            value = p.xbar
        ElseIf rangeChart = 0 Then
            value = p.Range
        Else
            value = p.SD
        End If
        Return value <> -1.7E+308
    End Function

    Private Function SegmentValue(ByVal values() As Double, ByVal segment As Integer, ByVal missing As Double) As Double
        If values Is Nothing OrElse segment < 0 OrElse segment > values.Length - 1 Then Return missing
        Return values(segment)
    End Function

    ''' <summary>How many of the last n values lie more than distance from the centre on one side.</summary>
    Private Function CountBeyond(ByVal window() As Double, ByVal count As Integer, ByVal n As Integer, ByVal center As Double, ByVal distance As Double, ByVal above As Boolean) As Integer
        Dim hitsFound As Integer = 0
        For i As Integer = System.Math.Max(0, count - n) To count - 1
            If above AndAlso window(i) > center + distance Then hitsFound += 1
            If Not above AndAlso window(i) < center - distance Then hitsFound += 1
        Next i
        Return hitsFound
    End Function

End Module
End Namespace
