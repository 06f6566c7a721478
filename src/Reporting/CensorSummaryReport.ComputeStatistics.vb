' Reads each data row that passes the display filter and fills the per-row arrays that the later
' fit uses: the design matrix Grid, the times in Coefficients, the interval lower bounds in
' Residuals, the weights in Samples and the raw stress in Estimates. It also builds the counts,
' weighted sums, time ranges and weighted means kept on CensorRegion. Order counts rows that have
' every predictor present, and all arrays are indexed by it. Rows that are later excluded still
' take a slot, with a sentinel time and zero weight. After the loop it trims the arrays to Order
' and parses the relative-time spec against the largest observed time.
Namespace Reporting

    Partial Friend NotInheritable Class CensorSummaryReport

        Private Sub ComputeStatistics()

            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, Headers(51))

            ' Arrays start at TopIndex entries, the most rows that could be kept, and are trimmed
            ' to Order after the loop.
            ReDim Cells(Code)
            TopIndex = ProcDataHelpers.GetNonEmptyRowCount()

            Fraction = 0
            CensorRegions = New AnalysisModels.CensorObservation(TopIndex) {}
            Grid = New Double(CensorRegion.Nx1, TopIndex) {}
            ReDim Coefficients(TopIndex)

            ' Residuals only needs one entry per row when an interval variable exists. Otherwise
            ' it keeps length 2 and is never trimmed.
            If CensorRegion.IntervalVar > 0 Then
                ReDim Residuals(TopIndex)
            Else
                ReDim Residuals(1)
            End If

            ReDim Samples(TopIndex)
            ReDim Estimates(TopIndex)

            Order = 0
            Group = 0
            CensorRegion.NumRowsMissing = 0
            CensorRegion.NumRowsFail = 0
            CensorRegion.NumRowsCensor = 0
            CensorRegion.NumIntCensorRows = 0
            CensorRegion.NumLeftCensorRows = 0
            CensorRegion.SumCensorCount = 0#
            CensorRegion.SumFailedCount = 0#
            CensorRegion.SumIntCensorCount = 0#
            CensorRegion.SumLeftCensorCount = 0#
            ' Min and max trackers start at opposite extremes, so the first included value
            ' replaces both.
            CensorRegion.MinStress = 1.7E+308
            CensorRegion.MaxStress = -1.7E+308

            CensorRegion.TMax = -1.7E+308
            CensorRegion.TMaxFail = -1.7E+308
            CensorRegion.TMaxCensor = -1.7E+308
            CensorRegion.TMin = 1.7E+308
            CensorRegion.TMinFail = 1.7E+308
            CensorRegion.TMinCensor = 1.7E+308
            CensorRegion.TMaxICensor = -1.7E+308
            CensorRegion.TMaxLCensor = -1.7E+308
            CensorRegion.TMinICensor = 1.7E+308
            CensorRegion.TMinLCensor = 1.7E+308
            ReDim CensorRegion.Ave(Limit)

            For Layer = 1 To TopIndex

                ' Every 50th row, the loop checks for cancellation and writes a progress line with
                ' the row number.
                If Layer Mod 50 = 0 Then

                    ChartHelpers.PollForCancel()

                    StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(946235) + CStr(Layer))

                End If

                If FilterEvaluator.CanShowRow(Layer, True) Then

                    ProcDataHelpers.LoadRowValuesOrBlank(Layer, Status, Values, Cells, Rows)
                    ' These flags are reset for each row. Precision marks a missing predictor, and
                    ' Columns marks a row excluded for a bad time, interval or weight.
                    Rows = 0
                    Columns = 0
                    Precision = 0

                    ' Predictors sit at Values(2) through Values(Capacity+1). A single missing one
                    ' drops the row before it gets an Order slot, and the row is counted at the
                    ' final Else.
                    For RightIndex = 1 To Capacity

                        If Values(RightIndex + 1).IsMissing Then

                            Precision = 1
                            Exit For
                        End If
                    Next RightIndex

                    If Precision = 0 Then

                        Order += 1
                        ' Column 1 of Grid is a constant 1.0 for every row. The predictor values
                        ' fill columns 2 onward.
                        Grid(1, Order) = 1.0
                        CensorRegions(Order).Key = Layer

                        For RightIndex = 1 To Capacity

                            Grid(RightIndex + 1, Order) = CDbl(Cells(Values(RightIndex + 1).VarNo))

                        Next RightIndex

                        ' The untransformed first predictor is saved, and the stress range is
                        ' taken from it before any log transform changes Grid.
                        Estimates(Order) = Grid(2, Order)

                        If Estimates(Order) < CensorRegion.MinStress Then
                            CensorRegion.MinStress = Estimates(Order)
                        End If

                        If Estimates(Order) > CensorRegion.MaxStress Then
                            CensorRegion.MaxStress = Estimates(Order)
                        End If

                        If CensorRegion.StressVar > 0 Then
                            'Logtransform stess values if asked for
                            Grid(2, Order) = CensoredLikelihood.ComputeLogRatio(Grid(2, Order), CensorRegion.StressA, CensorRegion.StressB, CensorRegion.LogFlag)

                        End If

                        ' The status text is mapped to a code: 0 is right-censored, 1 is failure,
                        ' 2 is left-censored and 3 is interval. An empty, failure-matching or
                        ' unrecognised text counts as failure, as does having no status column.
                        If Height = 0 Then

                            CensorRegions(Order).Column = 1

                        Else

                            Locale = Trim$(CStr(Cells(Height)))

                            If Locale = "" Then

                                CensorRegions(Order).Column = 1

                            ElseIf Locale = CensorRegion.CFail Then

                                CensorRegions(Order).Column = 1

                            ElseIf Locale = CensorRegion.CRight Then

                                CensorRegions(Order).Column = 0

                            ElseIf Locale = CensorRegion.CLeft Then

                                CensorRegions(Order).Column = 2

                            ElseIf Locale = CensorRegion.CInterval Then

                                CensorRegions(Order).Column = 3

                            Else

                                CensorRegions(Order).Column = 1

                            End If

                        End If

                        'If time variable is missing , the row is not included in the analysis; else get time
                        If Values(1).IsMissing = False Then

                            [Step] = CDbl(Cells(Values(1).VarNo))

                            'time zero  replaced with  offset time
                            If ([Step] = 0.0) Then
                                [Step] = Ratio
                            End If

                            If [Step] <= 0 Then
                                Columns = 1

                            End If

                        Else
                            Columns = 1
                        End If

                        If Columns = 0 Then

                            ' This row has passed all the filters
                            Coefficients(Order) = [Step]

                        Else

                            ' An excluded row keeps its slot, but its time is set to the sentinel.
                            Coefficients(Order) = -1.7E+308

                        End If

                        ' An interval row needs a second bound from IntervalVar. A zero bound
                        ' falls back to Ratio, and if that is also zero the row becomes
                        ' left-censored. A negative bound, or no interval variable at all,
                        ' excludes the row.
                        If CensorRegions(Order).Column = 3 AndAlso Columns = 0 Then

                            If CensorRegion.IntervalVar > 0 Then

                                Maximum = CDbl(Cells(CensorRegion.IntervalVar))

                                If Maximum = 0 Then Maximum = Ratio

                                If Maximum = 0 Then CensorRegions(Order).Column = 2

                                If Maximum < 0 Then Columns = 1

                            Else

                                Columns = 1

                            End If

                        End If

                        If CensorRegions(Order).Column = 3 Then

                            If Columns = 0 Then

                                Residuals(Order) = Maximum

                                ' Equal bounds turn the row into a failure. Otherwise the bounds
                                ' are swapped so that Coefficients holds the upper bound and
                                ' Residuals the lower. For example, time 3 with bound 5 gives
                                ' Coefficients 5 and Residuals 3, while time 5 with bound 3 is
                                ' left as it is.
                                If Coefficients(Order) = Residuals(Order) Then
                                    CensorRegions(Order).Column = 1
                                ElseIf Coefficients(Order) < Residuals(Order) Then
                                    Maximum = Coefficients(Order)
                                    Coefficients(Order) = Residuals(Order)
                                    Residuals(Order) = Maximum

                                End If

                            Else

                                Coefficients(Order) = -1.7E+308
                                ' Residuals is written only when an interval variable exists,
                                ' because otherwise the array has just two entries.
                                If CensorRegion.IntervalVar > 0 Then Residuals(Order) = -1.7E+308

                            End If

                        End If

                        ' The weight is 1 when there is no weight column. A weight below 1
                        ' excludes the row and sets its weight to 0, and every excluded row
                        ' carries a weight of 0.
                        If Columns = 0 Then

                            If Mode = 0 Then

                                Minimum = 1.0

                            Else

                                Minimum = CDbl(Cells(Mode))

                                If Minimum < 1.0 Then

                                    Minimum = 0.0
                                    Coefficients(Order) = -1.7E+308
                                    Columns = 1

                                End If

                            End If
                        Else
                            Minimum = 0.0
                        End If

                        ' The same weight is stored both on the observation and in Samples.
                        CensorRegions(Order).Value8 = Minimum
                        Samples(Order) = Minimum

                        If Columns = 0 Then

                            ' The overall time range covers all included rows, whatever their
                            ' censoring type. For interval rows the lower bound is added in Case
                            ' 3.
                            If CensorRegion.TMax < Coefficients(Order) Then
                                CensorRegion.TMax = Coefficients(Order)
                            End If

                            If CensorRegion.TMin > Coefficients(Order) Then
                                CensorRegion.TMin = Coefficients(Order)
                            End If

                            ' Right-censored rows add to their count, weight and time range but
                            ' not to Ave. Failure, left-censored and interval rows add their
                            ' weighted cell values to Ave.
                            Select Case CensorRegions(Order).Column

                                Case 0

                                    'rows censored
                                    CensorRegion.NumRowsCensor += 1
                                    CensorRegion.SumCensorCount += Minimum

                                    If CensorRegion.TMaxCensor < Coefficients(Order) Then CensorRegion.TMaxCensor = Coefficients(Order)
                                    If CensorRegion.TMinCensor > Coefficients(Order) Then CensorRegion.TMinCensor = Coefficients(Order)

                                Case 1

                                    CensorRegion.NumRowsFail += 1

                                    For RightIndex = 1 To CensorRegion.Nx1

                                        CensorRegion.Ave(RightIndex) += Minimum * Cells(Values(RightIndex).VarNo)

                                    Next RightIndex

                                    CensorRegion.SumFailedCount += Minimum

                                    If CensorRegion.TMaxFail < Coefficients(Order) Then CensorRegion.TMaxFail = Coefficients(Order)
                                    If CensorRegion.TMinFail > Coefficients(Order) Then CensorRegion.TMinFail = Coefficients(Order)

                                Case 2

                                    CensorRegion.NumLeftCensorRows += 1

                                    For RightIndex = 1 To CensorRegion.Nx1
                                        CensorRegion.Ave(RightIndex) += Minimum * Cells(Values(RightIndex).VarNo)

                                    Next RightIndex

                                    CensorRegion.SumLeftCensorCount += Minimum

                                    If CensorRegion.TMaxLCensor < Coefficients(Order) Then CensorRegion.TMaxLCensor = Coefficients(Order)
                                    If CensorRegion.TMinLCensor > Coefficients(Order) Then CensorRegion.TMinLCensor = Coefficients(Order)

                                Case 3

                                    CensorRegion.NumIntCensorRows += 1

                                    For RightIndex = 1 To CensorRegion.Nx1
                                        CensorRegion.Ave(RightIndex) += Minimum * Cells(Values(RightIndex).VarNo)

                                    Next RightIndex

                                    CensorRegion.SumIntCensorCount += Minimum

                                    If CensorRegion.TMaxICensor < Coefficients(Order) Then
                                        CensorRegion.TMaxICensor = Coefficients(Order)
                                    End If

                                    If CensorRegion.TMinICensor > Coefficients(Order) Then
                                        CensorRegion.TMinICensor = Coefficients(Order)
                                    End If

                                    ' An interval row widens both the interval range and the
                                    ' overall range with its lower bound. The upper bound in
                                    ' Coefficients was already applied above.
                                    If CensorRegion.TMaxICensor < Residuals(Order) Then
                                        CensorRegion.TMaxICensor = Residuals(Order)
                                    End If

                                    If CensorRegion.TMinICensor > Residuals(Order) Then
                                        CensorRegion.TMinICensor = Residuals(Order)
                                    End If

                                    If CensorRegion.TMax < Residuals(Order) Then
                                        CensorRegion.TMax = Residuals(Order)
                                    End If

                                    If CensorRegion.TMin > Residuals(Order) Then
                                        CensorRegion.TMin = Residuals(Order)

                                    End If

                            End Select

                        Else
                            ' Group counts rows that got an Order slot but were excluded. Rows
                            ' dropped for a missing predictor only increase NumRowsMissing.
                            CensorRegion.NumRowsMissing += 1

                            'count filtered rows

                            Group += 1

                        End If

                    Else

                        CensorRegion.NumRowsMissing += 1

                    End If

                End If

            Next Layer

            ChartHelpers.PollForCancel()

            ' The fit needs at least Nx1 rows in total, and at least Nx1 rows that are not
            ' right-censored. If either check fails, Title is set to the error header and the
            ' arrays are left untrimmed.
            If Order < CensorRegion.Nx1 Then

                Title = Headers(15)
                Exit Sub

            End If

            If CensorRegion.NumRowsFail + CensorRegion.NumIntCensorRows + CensorRegion.NumLeftCensorRows < CensorRegion.Nx1 Then

                Title = Headers(15)
                Exit Sub

            End If

            ' Step is reused here to hold the total weight of the non-right-censored rows, which
            ' turns Ave into a weighted mean. For example, failure rows with weights 1 and 3 and
            ' values 2 and 6 give (2 + 18) / 4 = 5.
            [Step] = CensorRegion.SumFailedCount + CensorRegion.SumIntCensorCount + CensorRegion.SumLeftCensorCount

            If [Step] > 0.0 Then

                For RightIndex = 1 To CensorRegion.Nx1
                    CensorRegion.Ave(RightIndex) = CensorRegion.Ave(RightIndex) / [Step]

                Next RightIndex

            End If

            ' ReDim Preserve can only change the last dimension, so Grid keeps its first dimension
            ' and is trimmed in the row dimension. Estimates is not trimmed.
            ReDim Preserve CensorRegions(Order)

            ReDim Preserve Grid(CensorRegion.Nx1, Order)

            ReDim Preserve Coefficients(Order)

            If CensorRegion.IntervalVar > 0 Then ReDim Preserve Residuals(Order)

            ReDim Preserve Samples(Order)

            ' A blank relative-time spec is replaced by a default string before parsing.
            If Len(Trim$(CStr(PanelObjects(11).V(0)))) = 0 Then

                PanelObjects(11).V(0) = StringTable.ReadString(639644)
            End If

            ' The spec is parsed against TMax, which fills NumRelTimes and RelTimes. TMax is still
            ' the starting sentinel if no row was included.
            SpecParser.ParseIntervals(PanelObjects(11).V(0), CensorRegion.TMax, CensorRegion.NumRelTimes, CensorRegion.RelTimes)

        End Sub

    End Class

End Namespace
