' Reduces one sheet column to summary statistics and two label sequences for run tests.
' ComputeSummaryStats collects the filtered, non-missing values into _summaryStats.Coefficients
' and derives their mean, median and mode. It picks one of those, or Delta, as a cut point by
' Phase, labels each value as above or below it in RowIndex, and labels each step between
' neighbouring values as up or down in ColumnIndex. ComputeRankCorrelation then reads Depth and
' ColumnIndex from that shared state, so it relies on ComputeSummaryStats having run first for the
' same column. Coefficients, RowIndex and ColumnIndex are filled from index 1.
Imports System.Math

Namespace Reporting

    Partial Friend NotInheritable Class SummaryReport

        Private Sub ComputeSummaryStats(ByVal column As Integer)
            Dim Row As Integer
            Dim I As Integer
            ' Order counts used values, and a value is used only when its row passes the filter
            ' and the cell isn't missing.
            _summaryStats.Order = 0 'Initialize the number of used values at zero
            _summaryStats.Alpha = 0
            _summaryStats.Columns = 0
            ' Coefficients is sized for every row because the count of used values isn't known
            ' until the loop ends; the ReDim Preserve after the loop trims it.
            ReDim _summaryStats.Coefficients(_summaryStats.Rows) 'Make the data array the correct size
            _cellValue.InternalType = ZENDEZO.Enums._InternalType.Numeric
            ' Size is the number of label categories, counted in Sequence(1) and Sequence(2); the
            ' ReDim below resets both counts to zero on each call.
            _summaryStats.Size = 2
            ReDim _summaryStats.Sequence(_summaryStats.Size)

            For Row = 1 To _summaryStats.Rows

                ' On every 1000th row the loop checks for cancellation and writes the row number
                ' to the notes box as progress.
                If Row Mod 1000 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(Row))
                End If

                If FilterEvaluator.CanShowRow(Row, True) Then
                    ' Columns counts every row that passes the filter, including rows whose cell
                    ' is missing.
                    _summaryStats.Columns = _summaryStats.Columns + 1
                    _cellValue.Row = Row
                    _currentValue = ProcDataHelpers.GetSheetValue(_cellValue)
                    If Not _cellValue.IsMissing Then
                        _summaryStats.Order = _summaryStats.Order + 1
                        ' Alpha holds the running sum here and becomes the mean only once it is
                        ' divided by Order after the loop.
                        _summaryStats.Alpha = CDbl(_summaryStats.Alpha + _currentValue)
                        _summaryStats.Coefficients(_summaryStats.Order) = CDbl(_currentValue)
                    End If
                End If

            Next Row

            ' After this trim Coefficients keeps the values in sheet order, which the labeling and
            ' run-counting loops depend on.
            ReDim Preserve _summaryStats.Coefficients(_summaryStats.Order) 'Resize to the actual number of values
            ChartHelpers.PollForCancel()

            If _summaryStats.Order > 0 Then

                Dim Sorted() As Double = New Double(_summaryStats.Order) {}
                ' Clone gives a separate array, so sorting for the median and mode leaves
                ' Coefficients in sheet order.
                Sorted = CType(_summaryStats.Coefficients.Clone(), Double())
                ArraySorter.SortLeadingDoubles(_summaryStats.Order, Sorted)
                _summaryStats.Alpha = _summaryStats.Alpha / _summaryStats.Order
                _summaryStats.Beta = StatisticsCalc.InterpolatedPercentile(1, 0.5, _summaryStats.Order, Sorted) 'Cumulative probability of .5.

                'Find the mode as the value with the longest run in the sorted data.
                Dim RunLength As Integer
                Dim Longest As Integer
                Dim PrevValue As Double = -1.7E+308 'A value that the array could never have.
                ' Because the test is >= and Longest starts at zero, the first value always sets
                ' Gamma, and a later run that ties the longest replaces it; sorted 1, 2, 2, 3, 3
                ' gives a mode of 3, not 2.
                For I = 1 To _summaryStats.Order
                    If Sorted(I) <> PrevValue Then
                        RunLength = 1
                        PrevValue = Sorted(I)
                    Else
                        RunLength = RunLength + 1
                    End If
                    If RunLength >= Longest Then
                        Longest = RunLength
                        _summaryStats.Gamma = PrevValue
                    End If
                Next I

                ReDim _summaryStats.RowIndex(_summaryStats.Order)
                ' Phase picks the cut point: mean, median, mode, or Delta, which this method does
                ' not set; Description holds its display text.
                Select Case _summaryStats.Phase
                    Case Analysis2.Phase.Start
                        _summaryStats.Threshold = _summaryStats.Alpha
                        _summaryStats.Description = ListSamples.FormatNumberValue(_summaryStats.Alpha, _valueFormat)
                    Case Analysis2.Phase.Middle
                        _summaryStats.Threshold = _summaryStats.Beta
                        _summaryStats.Description = ListSamples.FormatNumberValue(_summaryStats.Beta, _valueFormat)
                    Case Analysis2.Phase.Late
                        _summaryStats.Threshold = _summaryStats.Gamma
                        _summaryStats.Description = ListSamples.FormatNumberValue(_summaryStats.Gamma, _valueFormat)
                    Case Analysis2.Phase.Final
                        _summaryStats.Threshold = _summaryStats.Delta
                        _summaryStats.Description = CStr(_summaryStats.Delta)
                End Select

                _summaryStats.Capacity = 0
                _summaryStats.Total = 0
                _summaryStats.Degree = 0

                'A value above the cut point is labeled 1, a value below it is labeled 2.
                For I = 1 To _summaryStats.Order
                    ' Degree counts labeled values, and RowIndex(1 to Degree) holds their labels
                    ' in sheet order.
                    If _summaryStats.Coefficients(I) > _summaryStats.Threshold Then
                        _summaryStats.Degree = _summaryStats.Degree + 1
                        _summaryStats.Sequence(1) += 1
                        _summaryStats.RowIndex(_summaryStats.Degree) = 1
                    ElseIf _summaryStats.Coefficients(I) < _summaryStats.Threshold Then
                        _summaryStats.Degree = _summaryStats.Degree + 1
                        _summaryStats.Sequence(2) += 1
                        _summaryStats.RowIndex(_summaryStats.Degree) = 2
                    ElseIf _summaryStats.Coefficients(I) = _summaryStats.Threshold Then
                        ' Capacity counts values equal to the cut point, and Layout decides each
                        ' one: Untouched labels it 1, Single labels it 2, Paired repeats the
                        ' previous label so that run grows, and Triple drops it and counts it in
                        ' Total.
                        _summaryStats.Capacity = _summaryStats.Capacity + 1
                        Select Case _summaryStats.Layout
                            Case Analysis2.Variant2.Untouched
                                _summaryStats.Degree = _summaryStats.Degree + 1
                                _summaryStats.Sequence(1) += 1
                                _summaryStats.RowIndex(_summaryStats.Degree) = 1
                            Case Analysis2.Variant2.[Single]
                                _summaryStats.Degree = _summaryStats.Degree + 1
                                _summaryStats.Sequence(2) += 1
                                _summaryStats.RowIndex(_summaryStats.Degree) = 2
                            Case Analysis2.Variant2.Paired
                                ' Under Paired, a tie before any labeled value has no label to
                                ' copy, so it is dropped and counted in Total, as with Triple.
                                If _summaryStats.Degree > 0 Then
                                    _summaryStats.Degree = _summaryStats.Degree + 1
                                    _summaryStats.RowIndex(_summaryStats.Degree) = _summaryStats.RowIndex(_summaryStats.Degree - 1)
                                    _summaryStats.Sequence(_summaryStats.RowIndex(_summaryStats.Degree)) += 1
                                Else
                                    _summaryStats.Total = _summaryStats.Total + 1
                                End If
                            Case Analysis2.Variant2.Triple
                                _summaryStats.Total = _summaryStats.Total + 1
                        End Select
                    End If
                Next I

                ' Trims RowIndex to the labeled values, which are fewer than Order when ties were
                ' dropped.
                ReDim Preserve _summaryStats.RowIndex(_summaryStats.Degree)

                'Count the runs: a step up is labeled 1, a step down is labeled 2.
                ReDim _summaryStats.ColumnIndex(_summaryStats.Order - 1)
                ' Minimum counts equal neighbours and Maximum counts dropped ones; Depth starts at
                ' 1, so Depth - 1 is the number of labeled steps, each stored at ColumnIndex(Depth
                ' - 1).
                _summaryStats.Minimum = 0
                _summaryStats.Maximum = 0
                _summaryStats.Depth = 1

                For I = 2 To _summaryStats.Order
                    If _summaryStats.Coefficients(I) > _summaryStats.Coefficients(I - 1) Then
                        _summaryStats.Depth = _summaryStats.Depth + 1
                        _summaryStats.ColumnIndex(_summaryStats.Depth - 1) = 1
                    ElseIf _summaryStats.Coefficients(I) < _summaryStats.Coefficients(I - 1) Then
                        _summaryStats.Depth = _summaryStats.Depth + 1
                        _summaryStats.ColumnIndex(_summaryStats.Depth - 1) = 2
                    ElseIf _summaryStats.Coefficients(I) = _summaryStats.Coefficients(I - 1) Then
                        ' Example under Paired: values 3, 5, 5, 2 give up (ColumnIndex(1) = 1),
                        ' then a tie copied as up (ColumnIndex(2) = 1) with Minimum 1, then down
                        ' (ColumnIndex(3) = 2), ending with Depth 4.
                        _summaryStats.Minimum = _summaryStats.Minimum + 1
                        Select Case _summaryStats.Arrangement
                            Case Analysis2.Variant2.Untouched
                                _summaryStats.Depth = _summaryStats.Depth + 1
                                _summaryStats.ColumnIndex(_summaryStats.Depth - 1) = 1
                            Case Analysis2.Variant2.[Single]
                                _summaryStats.Depth = _summaryStats.Depth + 1
                                _summaryStats.ColumnIndex(_summaryStats.Depth - 1) = 2
                            Case Analysis2.Variant2.Paired ' just gets longer.
                                ' Depth > 1 means an earlier step has a label to copy; otherwise
                                ' the tie is dropped and counted in Maximum.
                                If _summaryStats.Depth > 1 Then
                                    _summaryStats.Depth = _summaryStats.Depth + 1
                                    _summaryStats.ColumnIndex(_summaryStats.Depth - 1) = _summaryStats.ColumnIndex(_summaryStats.Depth - 2)
                                Else
                                    _summaryStats.Maximum = _summaryStats.Maximum + 1
                                End If
                            Case Analysis2.Variant2.Triple
                                _summaryStats.Maximum = _summaryStats.Maximum + 1
                        End Select
                    End If
                Next I

                ' With only one used value the loop never runs, Depth stays 1, and ColumnIndex
                ' ends with no labels past index 0.
                ReDim Preserve _summaryStats.ColumnIndex(_summaryStats.Depth - 1)

            Else
                ' Reached when no filtered row had a value; the message names the column, and
                ' Threshold, RowIndex, Depth and ColumnIndex are left as they were.
                _errorMessage = StringTable.ReadString(1366526) & ListSamples.Quote(GlobalSettings.ColumnNames(column), False) & StringTable.ReadString(1366565)
            End If
        End Sub

        ''' <summary>
        ''' Depth comes from ComputeSummaryStats; the Depth - 1 step labels in ColumnIndex and the
        ''' two label categories in Size go to BuildRunTables, which fills the remaining fields
        ''' passed to it.
        ''' </summary>
        Private Sub ComputeRankCorrelation()
            If _summaryStats.Depth > 0 Then
                _summaryStats.Mean = 1
                _summaryStats.Spread = _summaryStats.Depth - 1
                ' (2 × Depth − 1) / 3 is the expected number of runs up and down for Depth points;
                ' Depth 4 gives 7 / 3, about 2.33, with Spread 3.
                _summaryStats.Skew = (2 * _summaryStats.Depth - 1) / 3
                Analysis2.BuildRunTables(_summaryStats.Depth - 1, _summaryStats.Size, _summaryStats.ColumnIndex, _summaryStats.Pivot, _summaryStats.Counts, _summaryStats.Lengths, _summaryStats.Width, _summaryStats.Height, _summaryStats.Matrix, _summaryStats.Offsets)
            End If
        End Sub

    End Class

End Namespace
