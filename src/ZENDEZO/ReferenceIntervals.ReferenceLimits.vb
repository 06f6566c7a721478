
Namespace ZENDEZO
Partial Public NotInheritable Class ReferenceIntervals

    ''' <summary>
    ''' Fills Grid(CurrentRow, ColumnIndex): the values of variable CurrentRow (FactorsA, with its
    ''' transformation) in break cell ColumnIndex of the group variable (0 all cells together),
    ''' collected as the descriptive statistics collect a cell (NormalityTestsType.CellValues).
    ''' Each page and table reads its own fields: the descriptive statistics (BuildPageOne), the
    ''' percentiles at Offsets 2 to 8 (BuildPageThree), and the reference limits at TotalA and
    ''' TotalB with their confidence limits at level 1 - UpperBound, parametric (mean plus the
    ''' normal quantile times the standard deviation), nonparametric (the percentiles, with
    ''' the order statistics that cover them) and robust (the same at the biweight location and
    ''' scale, with bootstrap confidence limits where asked for).
    ''' </summary>
    Private Sub PopulateArray()
        Dim cellParms As Reporting2.BreakParmType = BreakParms
        Dim cell As Integer = ColumnIndex
        If cell = 0 Then
            ' Column 0 holds all break cells together.
            cellParms.NumVars = 0
            cell = 1
        End If
        Dim column As Values.ValueType = FactorsA(CurrentRow).Var
        Dim sample() As Double = CellSample(column, cell, cellParms)
        Dim n As Integer = sample.Length - 1

        With Grid(CurrentRow, ColumnIndex)
            .FirstLabel = ProcDataHelpers.GetVarDisplayName(FactorsB(CurrentRow), CaptionIndex, 0)
            .SecondLabel = ProcDataHelpers.GetVarDisplayName(FactorsA(CurrentRow), CaptionIndex, 0)
            If ColumnIndex > 0 And BreakParms.NumVars > 0 Then
                .Caption = CStr(ExtraCells(1, ColumnIndex))
            Else
                .Caption = .FirstLabel
            End If
            If CurrentVar.VarNo > 0 Then .Footnote = OutlierTests.DisplayName(CurrentVar.VarNo, CaptionIndex)
            .NumObs = n
            .RowCount = n
            .Count = n
            .SampleCount = n
            .CountText = CStr(n)
            .PrintStudy = CStr(n)
            .ObsName = CStr(n)
            .Rank = Rank
            .Score = Score
            .Spread = Spread
            .CodeNumber = CodeNumber
            If n < 1 Then Exit Sub

            Dim sorted() As Double = DirectCast(sample.Clone, Double())
            ArraySorter.SortLeadingDoubles(n, sorted)
            Dim mean, deviation As Double
            OutlierTests.MeanAndDeviation(n, sorted, mean, deviation)

            ' The descriptive statistics, as PanelLoader2.WriteDescriptives computes them.
            .ConfidenceRange = mean
            .Value3 = StatisticsCalc.InterpolatedPercentile(1, 0.5, n, sorted)
            .Value4 = deviation
            .Value5 = StatisticsCalc.InterpolatedPercentile(1, 0.75, n, sorted) - StatisticsCalc.InterpolatedPercentile(1, 0.25, n, sorted)
            .Value6 = sorted(1)
            .Value7 = sorted(n)

            ' The percentiles of the default percentages.
            .Mean = StatisticsCalc.InterpolatedPercentile(1, Offsets(2), n, sorted)
            .StdErr = StatisticsCalc.InterpolatedPercentile(1, Offsets(3), n, sorted)
            .LL = StatisticsCalc.InterpolatedPercentile(1, Offsets(4), n, sorted)
            .UL = StatisticsCalc.InterpolatedPercentile(1, Offsets(5), n, sorted)
            .Minimum = StatisticsCalc.InterpolatedPercentile(1, Offsets(6), n, sorted)
            .Maximum = StatisticsCalc.InterpolatedPercentile(1, Offsets(7), n, sorted)
            .Skewness = StatisticsCalc.InterpolatedPercentile(1, Offsets(8), n, sorted)

            ' Parametric limits: limit, lower and upper confidence limit of each.
            ParametricLimit(n, mean, deviation, TotalA, .LowerValue, .MiddleValue, .UpperValue)
            ParametricLimit(n, mean, deviation, TotalB, .ResLowerValue, .ResMiddleValue, .ResUpperValue)

            ' Nonparametric limits.
            NonparametricLimit(n, sorted, TotalA, .LowerLimit, .LowerLimitLcl, .LowerLimitUcl)
            NonparametricLimit(n, sorted, TotalB, .UpperLimit, .UpperLimitLcl, .UpperLimitUcl)

            ' Robust limits. Without the bootstrap (box 59 with its count 60 and seed 66) the confidence limits
            ' of the robust limits are those of normal limits at the robust location and scale.
            Dim location, scale As Double
            RobustEstimates(n, sorted, location, scale)
            ParametricLimit(n, location, scale, TotalA, .DataValue, .ZScore, .ZScorePredictedValue)
            ParametricLimit(n, location, scale, TotalB, .ZScoreLow, .ZScoreHigh, .Probability)
            If SkipCount <> 0 And ShowDetails <> 0 And CodeNumber > 0 And n > 1 Then
                Dim lows(CodeNumber), highs(CodeNumber) As Double
                Dim resample(n) As Double
                For b As Integer = 1 To CodeNumber
                    If b Mod 100 = 0 Then ChartHelpers.PollForCancel()
                    For i As Integer = 1 To n
                        resample(i) = sorted(1 + Math.Min(n - 1, CInt(Int(TextBuilder.NextUniform() * n))))
                    Next
                    ArraySorter.SortLeadingDoubles(n, resample)
                    RobustEstimates(n, resample, location, scale)
                    lows(b) = location + DistributionFunctions.NormalQuantile(TotalA) * scale
                    highs(b) = location + DistributionFunctions.NormalQuantile(TotalB) * scale
                Next
                ArraySorter.SortLeadingDoubles(CodeNumber, lows)
                ArraySorter.SortLeadingDoubles(CodeNumber, highs)
                .ZScore = StatisticsCalc.InterpolatedPercentile(1, UpperBound / 2, CodeNumber, lows)
                .ZScorePredictedValue = StatisticsCalc.InterpolatedPercentile(1, 1 - UpperBound / 2, CodeNumber, lows)
                .ZScoreHigh = StatisticsCalc.InterpolatedPercentile(1, UpperBound / 2, CodeNumber, highs)
                .Probability = StatisticsCalc.InterpolatedPercentile(1, 1 - UpperBound / 2, CodeNumber, highs)
            End If
        End With
        DrawCellPlots(n, sample, NormalityTestsType.CellName(FactorsA(CurrentRow), CaptionIndex, cellParms, Factors, ExtraCells, cell), column.VarNo)
    End Sub

    ''' <summary>
    ''' The values of one variable in one break cell from index 1, as NormalityTestsType.CellValues
    ''' collects them; with a frequency variable (CurrentVar, panel box 3) each row's value counts
    ''' as many times as the whole part of its frequency, and rows without a frequency are left out.
    ''' </summary>
    Private Function CellSample(ByRef column As Values.ValueType, ByVal cell As Integer, ByRef cellParms As Reporting2.BreakParmType) As Double()
        If CurrentVar.VarNo <= 0 Then Return NormalityTestsType.CellValues(column, cell, cellParms, Factors, ExtraCells)
        Dim values As New List(Of Double)
        Dim frequency As Values.ValueType = CurrentVar
        frequency.InternalType = Enums._InternalType.Numeric
        For row As Integer = 1 To ProcDataHelpers.GetNonEmptyRowCount()
            If row Mod 1000 = 0 Then ChartHelpers.PollForCancel()
            If FilterEvaluator.CanShowRow(row, True) AndAlso NormalityTestsType.InCell(row, cell, cellParms, Factors, ExtraCells) Then
                column.Row = row
                frequency.Row = row
                Dim value As Object = ProcDataHelpers.GetSheetValue(column)
                Dim count As Object = ProcDataHelpers.GetSheetValue(frequency)
                If Not column.IsMissing And Not frequency.IsMissing Then
                    For k As Integer = 1 To CInt(Int(CDbl(count)))
                        values.Add(CDbl(value))
                    Next
                End If
            End If
        Next
        Dim sample(values.Count) As Double
        values.CopyTo(sample, 1)
        Return sample
    End Function

    ''' <summary>
    ''' Draws the histogram (panel box 18, with 28 and 29) and the probability plot (box 19, with
    ''' 24 and 25) of one cell as the descriptive statistics of the same panel draw them
    ''' (ReportBuilder8), and adds their files to Captions, counted by ModeCount, which the main
    ''' routine lists as the plot section.
    ''' </summary>
    Private Sub DrawCellPlots(ByVal n As Integer, ByRef sample() As Double, ByVal name As String, ByVal varNo As Integer)
        If n < 1 Then Exit Sub
        If PanelObjects(18).V(0) = 0 And PanelObjects(19).V(0) = 0 Then Exit Sub
        Dim plots As RegressionModule.WmfNameType
        plots.AllocateWmfNames(2)
        NormalityTestsType.DrawPlots(PanelObjects, PanelObjects(18).V(0), PanelObjects(19).V(0), n, sample, name, varNo, CaptionIndex, Panel, plots)
        For kind As Integer = 1 To 2
            For plot As Integer = 1 To plots.Wmf(kind).NumPlots
                ModeCount += 1
                If ModeCount > UBound(Captions) Then ReDim Preserve Captions(ModeCount)
                Captions(ModeCount) = plots.Wmf(kind).WmfName(plot)
            Next
        Next
    End Sub

    ''' <summary>
    ''' The parametric limit mean + z(p)·sd of the fraction p, and its confidence limits at level
    ''' 1 - UpperBound from the limit's standard error sd·√(1/n + z²/(2(n - 1))).
    ''' </summary>
    Private Sub ParametricLimit(ByVal n As Integer, ByVal mean As Double, ByVal deviation As Double, ByVal p As Double, ByRef limit As Double, ByRef lcl As Double, ByRef ucl As Double)
        Dim z As Double = DistributionFunctions.NormalQuantile(p)
        limit = mean + z * deviation
        lcl = limit
        ucl = limit
        If n < 2 Then Exit Sub
        Dim half As Double = UpperBound / 2
        Dim zc As Double = Math.Abs(DistributionFunctions.NormalQuantile(half))
        Dim se As Double = deviation * Math.Sqrt(1.0# / n + z * z / (2.0# * (n - 1)))
        lcl = limit - zc * se
        ucl = limit + zc * se
    End Sub

    ''' <summary>
    ''' The percentile p of sorted(1..n) and the order statistics x(r) and x(s) that cover it with
    ''' confidence 1 - UpperBound: r the largest rank with P(X ≤ r - 1) ≤ UpperBound/2 and s the
    ''' smallest with P(X ≤ s - 1) ≥ 1 - UpperBound/2, X binomial (n, p).
    ''' </summary>
    Private Sub NonparametricLimit(ByVal n As Integer, ByRef sorted() As Double, ByVal p As Double, ByRef limit As Double, ByRef lcl As Double, ByRef ucl As Double)
        limit = StatisticsCalc.InterpolatedPercentile(1, p, n, sorted)
        Dim half As Double = UpperBound / 2
        Dim r As Integer = 1
        Dim s As Integer = n
        Dim cdf As Double = 0
        Dim logP As Double = Math.Log(Math.Max(p, 1.0E-300))
        Dim logQ As Double = Math.Log(Math.Max(1 - p, 1.0E-300))
        Dim logChoose As Double = 0
        Dim found As Boolean = False
        ' cdf is P(X <= k - 1) when rank k is judged.
        For k As Integer = 1 To n
            If k > 1 Then logChoose += Math.Log(CDbl(n - k + 2)) - Math.Log(CDbl(k - 1))
            cdf += Math.Exp(logChoose + (k - 1) * logP + (n - k + 1) * logQ)
            If cdf <= half Then r = k
            If Not found And cdf >= 1 - half Then
                s = k
                found = True
            End If
        Next
        If r > n Then r = n
        lcl = sorted(r)
        ucl = sorted(s)
    End Sub

    ''' <summary>
    ''' The robust location and scale of sorted(1..n): biweight location (tuning constant Rank)
    ''' and biweight scale (tuning constant Score), each weighing the values by their distance in
    ''' units of the median absolute deviation over Spread. The location is iterated until it
    ''' moves less than Midpoint (panel box 55).
    ''' </summary>
    Private Sub RobustEstimates(ByVal n As Integer, ByRef sorted() As Double, ByRef location As Double, ByRef scale As Double)
        location = StatisticsCalc.InterpolatedPercentile(1, 0.5, n, sorted)
        scale = 0
        Dim mad As Double = MedianDeviation(n, sorted, location) / Spread
        If n < 2 Or mad <= 0 Then Exit Sub
        Dim u, w, sumW, sumWX, previous As Double
        Dim iteration As Integer = 0
        Do
            iteration += 1
            previous = location
            sumW = 0
            sumWX = 0
            For i As Integer = 1 To n
                u = (sorted(i) - location) / (Rank * mad)
                If Math.Abs(u) < 1 Then
                    w = (1 - u * u) ^ 2
                    sumW += w
                    sumWX += w * sorted(i)
                End If
            Next
            If sumW > 0 Then location = sumWX / sumW
        Loop Until Math.Abs(location - previous) < Midpoint Or iteration >= 1000
        Dim top, bottom As Double
        For i As Integer = 1 To n
            u = (sorted(i) - location) / (Score * mad)
            If Math.Abs(u) < 1 Then
                top += (sorted(i) - location) ^ 2 * (1 - u * u) ^ 4
                bottom += (1 - u * u) * (1 - 5 * u * u)
            End If
        Next
        If bottom = 0 Then Exit Sub
        scale = Math.Sqrt(n * top) / Math.Abs(bottom)
    End Sub

    ''' <summary>The median of |x - center| over values(1..n).</summary>
    Private Shared Function MedianDeviation(ByVal n As Integer, ByRef values() As Double, ByVal center As Double) As Double
        Dim distances(n) As Double
        For i As Integer = 1 To n
            distances(i) = Math.Abs(values(i) - center)
        Next
        ArraySorter.SortLeadingDoubles(n, distances)
        Return StatisticsCalc.InterpolatedPercentile(1, 0.5, n, distances)
    End Function

    ''' <summary>
    ''' The title block of every page: the procedure's title, with the third title line cleared
    ''' (the pages set the second line themselves).
    ''' </summary>
    Private Sub ApplyTitleBlock()
        Document.Ptt.Title = Headers(1)
        Document.Ptt.Line3a = ""
        Document.Ptt.Line3b = ""
    End Sub

End Class
End Namespace
