Namespace Reporting

    Partial Friend NotInheritable Class CensorSummaryReport

        ''' <summary>
        ''' Scans every data row once, gives each row that has all its covariates a slot numbered by
        ''' Order from 1, and records its time, status, count and stress. It then trims the working
        ''' arrays to Order entries. Slot 0 of each array is left unused.
        ''' </summary>
        Private Sub ComputeStatistics()

            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, Headers(51))

            ReDim Cells(Code)
            ' Order can never exceed TopIndex, so arrays of this size cannot overflow during the
            ' scan.
            TopIndex = ProcDataHelpers.GetNonEmptyRowCount()

            Fraction = 0
            CensorRegions = New AnalysisModels.CensorObservation(TopIndex) {}
            Grid = New Double(Nx1, TopIndex) {}
            ReDim Coefficients(TopIndex)

            If IntervalVar > 0 Then
                ReDim Residuals(TopIndex)
            Else
                ' Residuals only holds interval end times, so it gets full length only when an
                ' interval variable is set.
                ReDim Residuals(1)
            End If

            ReDim Samples(TopIndex)
            ReDim Estimates(TopIndex)

            Order = 0
            Group = 0
            NumRowsMissing = 0
            NumRowsFail = 0
            NumRowsCensor = 0
            NumIntCensorRows = 0
            NumLeftCensorRows = 0
            SumCensorCount = 0#
            SumFailedCount = 0#
            SumIntCensorCount = 0#
            SumLeftCensorCount = 0#
            ' These limits act as sentinels, so the first included value always replaces them.
            ' They stay in place if no row qualifies.
            MinStress = 1.7E+308
            MaxStress = -1.7E+308

            TMax = -1.7E+308
            TMaxFail = -1.7E+308
            TMaxCensor = -1.7E+308
            TMin = 1.7E+308
            TMinFail = 1.7E+308
            TMinCensor = 1.7E+308
            TMaxICensor = -1.7E+308
            TMaxLCensor = -1.7E+308
            TMinICensor = 1.7E+308
            TMinLCensor = 1.7E+308
            ReDim Ave(Limit)

            For Layer = 1 To TopIndex

                ' Checks for cancel and posts progress every 50 rows, for example at rows 50, 100
                ' and 150.
                If Layer Mod 50 = 0 Then

                    ChartHelpers.PollForCancel()

                    StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(946235) + CStr(Layer))

                End If

                If FilterEvaluator.CanShowRow(Layer, True) Then

                    ProcDataHelpers.LoadRowValuesOrBlank(Layer, Status, Values, Cells, Rows)
                    Rows = 0
                    Columns = 0
                    Precision = 0

                    ' Precision becomes 1 if any covariate is missing. Such a row gets no slot and
                    ' is counted as missing.
                    For RightIndex = 1 To Capacity

                        If Values(RightIndex + 1).IsMissing Then

                            Precision = 1
                            Exit For
                        End If
                    Next RightIndex

                    If Precision = 0 Then

                        Order += 1
                        ' Grid row 1 is a constant 1.0 intercept. The covariates fill rows 2
                        ' onward.
                        Grid(1, Order) = 1.0
                        CensorRegions(Order).Key = Layer

                        For RightIndex = 1 To Capacity

                            Grid(RightIndex + 1, Order) = CDbl(Cells(Values(RightIndex + 1).VarNo))

                        Next RightIndex

                        ' Keeps the stress before the log transform below, so MinStress and
                        ' MaxStress are in the original units.
                        Estimates(Order) = Grid(2, Order)

                        If Estimates(Order) < MinStress Then
                            MinStress = Estimates(Order)
                        End If

                        If Estimates(Order) > MaxStress Then
                            MaxStress = Estimates(Order)
                        End If

                        If StressVar > 0 Then
                            'Logtransform stess values if asked for
                            Grid(2, Order) = CensoredLikelihood.ComputeLogRatio(Grid(2, Order), StressA, StressB, LogFlag)

                        End If

                        ' Status codes: 0 right-censored, 1 failed, 2 left-censored, 3
                        ' interval-censored. With no status column, or a blank or unknown status,
                        ' the row is treated as failed.
                        If Height = 0 Then

                            CensorRegions(Order).Column = 1

                        Else

                            Locale = Trim$(CStr(Cells(Height)))

                            If Locale = "" Then

                                CensorRegions(Order).Column = 1

                            ElseIf Locale = CFail Then

                                CensorRegions(Order).Column = 1

                            ElseIf Locale = CRight Then

                                CensorRegions(Order).Column = 0

                            ElseIf Locale = CLeft Then

                                CensorRegions(Order).Column = 2

                            ElseIf Locale = CInterval Then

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

                            ' A time that is still zero or less after the offset, or a missing
                            ' time, excludes the row. The row keeps its slot.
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

                            ' This sentinel marks the time of an excluded row.
                            Coefficients(Order) = -1.7E+308

                        End If

                        ' A zero interval end is replaced by the offset. If the end is still zero,
                        ' the row becomes left-censored. A negative end, or interval status with
                        ' no interval variable, excludes the row.
                        If CensorRegions(Order).Column = 3 AndAlso Columns = 0 Then

                            If IntervalVar > 0 Then

                                Maximum = CDbl(Cells(IntervalVar))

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

                                ' Coefficients ends with the larger bound and Residuals with the
                                ' smaller. For example, time 3 with end 5 becomes 5 and 3. Equal
                                ' bounds are an exact failure.
                                If Coefficients(Order) = Residuals(Order) Then
                                    CensorRegions(Order).Column = 1
                                ElseIf Coefficients(Order) < Residuals(Order) Then
                                    Maximum = Coefficients(Order)
                                    Coefficients(Order) = Residuals(Order)
                                    Residuals(Order) = Maximum

                                End If

                            Else

                                Coefficients(Order) = -1.7E+308
                                Residuals(Order) = -1.7E+308

                            End If

                        End If

                        If Columns = 0 Then

                            ' With no count column each row weighs 1. A count below 1, such as
                            ' 0.5, excludes the row, while 1.5 is kept as a weight of 1.5.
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

                        ' Excluded rows carry weight 0.
                        CensorRegions(Order).Value8 = Minimum
                        Samples(Order) = Minimum

                        If Columns = 0 Then

                            If TMax < Coefficients(Order) Then
                                TMax = Coefficients(Order)
                            End If

                            If TMin > Coefficients(Order) Then
                                TMin = Coefficients(Order)
                            End If

                            ' Weighted covariate sums gather from failed, left-censored and
                            ' interval rows only. Right-censored rows add nothing to Ave.
                            Select Case CensorRegions(Order).Column

                                Case 0

                                    'rows censored
                                    NumRowsCensor += 1
                                    SumCensorCount += Minimum

                                    If TMaxCensor < Coefficients(Order) Then TMaxCensor = Coefficients(Order)
                                    If TMinCensor > Coefficients(Order) Then TMinCensor = Coefficients(Order)

                                Case 1

                                    NumRowsFail += 1

                                    For RightIndex = 1 To Nx1

                                        Ave(RightIndex) += Minimum * Cells(Values(RightIndex).VarNo)

                                    Next RightIndex

                                    SumFailedCount += Minimum

                                    If TMaxFail < Coefficients(Order) Then TMaxFail = Coefficients(Order)
                                    If TMinFail > Coefficients(Order) Then TMinFail = Coefficients(Order)

                                Case 2

                                    NumLeftCensorRows += 1

                                    For RightIndex = 1 To Nx1
                                        Ave(RightIndex) += Minimum * Cells(Values(RightIndex).VarNo)

                                    Next RightIndex

                                    SumLeftCensorCount += Minimum

                                    If TMaxLCensor < Coefficients(Order) Then TMaxLCensor = Coefficients(Order)
                                    If TMinLCensor > Coefficients(Order) Then TMinLCensor = Coefficients(Order)

                                Case 3

                                    NumIntCensorRows += 1

                                    For RightIndex = 1 To Nx1
                                        Ave(RightIndex) += Minimum * Cells(Values(RightIndex).VarNo)

                                    Next RightIndex

                                    SumIntCensorCount += Minimum

                                    If TMaxICensor < Coefficients(Order) Then
                                        TMaxICensor = Coefficients(Order)
                                    End If

                                    If TMinICensor > Coefficients(Order) Then
                                        TMinICensor = Coefficients(Order)
                                    End If

                                    ' Both interval bounds widen the interval range and the
                                    ' overall TMin and TMax.
                                    If TMaxICensor < Residuals(Order) Then
                                        TMaxICensor = Residuals(Order)
                                    End If

                                    If TMinICensor > Residuals(Order) Then
                                        TMinICensor = Residuals(Order)
                                    End If

                                    If TMax < Residuals(Order) Then
                                        TMax = Residuals(Order)
                                    End If

                                    If TMin > Residuals(Order) Then
                                        TMin = Residuals(Order)

                                    End If

                            End Select

                        Else
                            ' The row keeps its slot, with sentinel time and zero weight, and
                            ' Group counts these rows.
                            NumRowsMissing += 1

                            'count filtered rows

                            Group += 1

                        End If

                    Else

                        NumRowsMissing += 1

                    End If

                End If

            Next Layer

            ChartHelpers.PollForCancel()

            ' Excluded rows that hold slots also count toward Order here. Returning early leaves
            ' the arrays untrimmed.
            If Order < Nx1 Then

                Title = Headers(15)
                Exit Sub

            End If

            ' Right-censored rows carry no exact or bounded failure information, so they do not
            ' count toward the needed total.
            If NumRowsFail + NumIntCensorRows + NumLeftCensorRows < Nx1 Then

                Title = Headers(15)
                Exit Sub

            End If

            [Step] = SumFailedCount + SumIntCensorCount + SumLeftCensorCount

            ' Converts sums into weighted means. For example, weights 2 and 3 with values 10 and
            ' 20 give (20 + 60) / 5 = 16. A total of zero leaves the sums unchanged.
            If [Step] > 0.0 Then

                For RightIndex = 1 To Nx1
                    Ave(RightIndex) = Ave(RightIndex) / [Step]

                Next RightIndex

            End If

            ReDim Preserve CensorRegions(Order)

            ReDim Preserve Grid(Nx1, Order)

            ReDim Preserve Coefficients(Order)

            ' With no interval variable, Residuals keeps its length of 2.
            If IntervalVar > 0 Then ReDim Preserve Residuals(Order)

            ReDim Preserve Samples(Order)

            If Len(Trim$(CStr(PanelObjects(11).V(0)))) = 0 Then

                PanelObjects(11).V(0) = StringTable.ReadString(639644)
            End If

            ' TMax here includes interval end bounds and bounds the parsed reporting times.
            SpecParser.ParseIntervals(PanelObjects(11).V(0), TMax, NumRelTimes, RelTimes)

        End Sub

    End Class

End Namespace
