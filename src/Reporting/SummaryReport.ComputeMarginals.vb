' Derives summary statistics from the shared _summaryStats record, lays its count tables out with
' marginal totals, and copies the results into the rows of _resultRows. Evaluate sets Lambda,
' Kappa and Eta according to Method, then passes the record's fields, including Table and MaxRun,
' to Analysis2.BuildRunTables. ComputeMarginals later reads Table and MaxRun. PropagateNodes
' copies Eta, Lambda and Kappa into result rows, so those values are current only after Evaluate
' has run. A result row is filled only when its Code is nonzero, and its follow-up calculation is
' chosen by method and tier.
Namespace Reporting

    Partial Friend NotInheritable Class SummaryReport

        Private Sub Evaluate()
            ' For a Degree of zero or less nothing is computed, so the statistics and run tables
            ' keep their previous values.
            If _summaryStats.Degree > 0 Then
                Select Case _summaryStats.Method
                    Case Analysis2.Method.Basic, Analysis2.Method.Refined
                        _summaryStats.Lambda = 2
                        ' With Sequence(1)=3, Sequence(2)=5 and Degree=8, the values differ, so
                        ' Kappa = 2*3+1 = 7, and the Eta line gives 2*3*5/8+1 = 4.75. Equal values
                        ' make Kappa equal to Degree instead.
                        If _summaryStats.Sequence(1) = _summaryStats.Sequence(2) Then
                            _summaryStats.Kappa = _summaryStats.Degree
                        Else
                            _summaryStats.Kappa = 2 * Math.Min(_summaryStats.Sequence(1), _summaryStats.Sequence(2)) + 1
                        End If
                        _summaryStats.Eta = 2 * _summaryStats.Sequence(1) * _summaryStats.Sequence(2) / _summaryStats.Degree + 1

                    Case Analysis2.Method.Complete
                        _summaryStats.Lambda = _summaryStats.Size
                        Dim delta As Double
                        ' The copy occupies indexes 1 through Size. Index 0 stays zero and is
                        ' never read.
                        Dim sorted(_summaryStats.Size) As Double
                        Dim sumSquares As Double
                        Dim i, j, m, n As Integer

                        For i = 1 To _summaryStats.Size
                            sorted(i) = _summaryStats.Sequence(i)
                        Next i
                        ArraySorter.SortLeadingDoubles(_summaryStats.Size, sorted)

                        ' At step j, delta is the gap between the j-th and (j-1)-th sorted values,
                        ' because every earlier delta has already been subtracted from all
                        ' entries. That gap is weighted by the number of entries from j onward and
                        ' added onto Kappa's value on entry. With the sorted copy holding 1, 2, 4,
                        ' the passes add 3*1 and then 2*1.
                        For j = 1 To _summaryStats.Size - 1
                            delta = sorted(j)
                            _summaryStats.Kappa = _summaryStats.Kappa + (_summaryStats.Size - j + 1) * delta
                            For m = 1 To _summaryStats.Size
                                sorted(m) = sorted(m) - delta
                            Next m
                        Next j
                        ' The last entry now holds the gap between the two largest sorted values.
                        ' A positive gap adds one, so the 1, 2, 4 example adds 3+2+1 = 6 in total.
                        If sorted(_summaryStats.Size) > 0 Then
                            _summaryStats.Kappa = _summaryStats.Kappa + 1
                        End If

                        sumSquares = 0
                        For n = 1 To _summaryStats.Size
                            sumSquares += _summaryStats.Sequence(n) ^ 2
                        Next n
                        ' Eta is Degree+1 minus the sum of squares divided by Degree. For Degree 7
                        ' and Sequence 1, 2, 4, this is (56-21)/7 = 5.
                        _summaryStats.Eta = (_summaryStats.Degree * (_summaryStats.Degree + 1) - sumSquares) / _summaryStats.Degree
                End Select

                ' This call runs whenever Degree is positive, even for a Method that matches none
                ' of the cases above.
                Analysis2.BuildRunTables(_summaryStats.Degree, _summaryStats.Size, _summaryStats.RowIndex, _summaryStats.Index, _summaryStats.Observations, _summaryStats.Ends, _summaryStats.RunCount, _summaryStats.MaxRun, _summaryStats.Table, _summaryStats.Starts)
            End If
        End Sub

        ''' <summary>
        ''' Mode 0 copies Table over MaxRun rows and Size columns. Any other mode copies Matrix over
        ''' Height rows and exactly two columns. Both branches ReDim the caller's arrays, replacing
        ''' whatever was passed in, and fill indexes from 1 up, so row and column 0 stay Nothing.
        ''' Totals accumulate in Object slots that start as Nothing, which late-bound addition
        ''' treats as zero. The grand total is the sum of the row totals, which also equals the sum
        ''' of the column totals.
        ''' </summary>
        Private Sub ComputeMarginals(ByVal mode As Integer, ByRef cells(,) As Object, ByRef total As Object, ByRef rowTotals() As Object, ByRef colTotals() As Object)
            Dim m, n, o, r As Integer

            If mode = 0 Then
                total = 0
                ReDim cells(_summaryStats.MaxRun, _summaryStats.Size)
                ReDim rowTotals(_summaryStats.MaxRun)
                ReDim colTotals(_summaryStats.Size)
                For m = 1 To _summaryStats.MaxRun
                    For n = 1 To _summaryStats.Size
                        cells(m, n) = _summaryStats.Table(m, n)
                        rowTotals(m) = rowTotals(m) + cells(m, n)
                        colTotals(n) = colTotals(n) + cells(m, n)
                    Next n
                    total = total + rowTotals(m)
                Next m
            Else
                total = 0
                ReDim cells(_summaryStats.Height, 2)
                ReDim rowTotals(_summaryStats.Height)
                ReDim colTotals(2)
                For o = 1 To _summaryStats.Height
                    For r = 1 To 2
                        cells(o, r) = _summaryStats.Matrix(o, r)
                        rowTotals(o) = rowTotals(o) + cells(o, r)
                        colTotals(r) = colTotals(r) + cells(o, r)
                    Next r
                    total = total + rowTotals(o)
                Next o
            End If
        End Sub

        Private Sub PropagateNodes()
            Dim firstTier As Analysis2.Tier
            Dim secondTier As Analysis2.Tier

            For firstTier = Analysis2.Tier.Primary To Analysis2.Tier.Tertiary
                With _resultRows(firstTier)
                    If .Code <> 0 Then
                        .Shape = _summaryStats.Degree
                        ' Clone gives the row its own copy of the array, so later changes to
                        ' Sequence do not appear in Weights.
                        .Weights = CType(_summaryStats.Sequence.Clone(), Integer())
                        .Value = _summaryStats.Index
                        .Center = _summaryStats.Eta
                        .LowerBound = _summaryStats.Lambda
                        .UpperBound = _summaryStats.Kappa
                        .Size = _summaryStats.Size
                        Select Case _summaryStats.Method
                            Case Analysis2.Method.Basic, Analysis2.Method.Refined
                                ' Under Basic or Refined, Primary gets a range probability only
                                ' while Shape (the Degree) is at most _limitValue. Secondary and
                                ' Tertiary differ only in the flag passed to ComputeSkewedPower.
                                Select Case firstTier
                                    Case Analysis2.Tier.Primary
                                        If .Shape <= _limitValue Then
                                            Analysis2.ComputeRangeProbability(_resultRows(1))
                                        End If
                                    Case Analysis2.Tier.Secondary
                                        Analysis2.ComputeSkewedPower(_resultRows(2), False)
                                    Case Analysis2.Tier.Tertiary
                                        Analysis2.ComputeSkewedPower(_resultRows(3), True)
                                End Select
                            Case Analysis2.Method.Complete
                                ' Complete has no Primary case, so a Primary row receives the
                                ' statistics but no follow-up calculation.
                                Select Case firstTier
                                    Case Analysis2.Tier.Secondary
                                        Analysis2.ComputeMomentBased(_resultRows(2), False)
                                    Case Analysis2.Tier.Tertiary
                                        Analysis2.ComputeMomentBased(_resultRows(3), True)
                                End Select
                        End Select
                    End If
                End With
            Next firstTier

            ' These rows take Depth, Skew, Mean, Spread and Pivot instead, regardless of Method,
            ' and their Weights and Size are left untouched.
            For secondTier = Analysis2.Tier.Quaternary To Analysis2.Tier.Senary
                With _resultRows(secondTier)
                    If .Code <> 0 Then
                        .Shape = _summaryStats.Depth
                        .Center = _summaryStats.Skew
                        .LowerBound = _summaryStats.Mean
                        .UpperBound = _summaryStats.Spread
                        .Value = _summaryStats.Pivot
                        Select Case secondTier
                            Case Analysis2.Tier.Quaternary
                                ' As with Primary, Quaternary's interval spacing runs only while
                                ' Shape, here Depth, is at most _limitValue. Quinary and Senary
                                ' pass False and True respectively.
                                If .Shape <= _limitValue Then
                                    Analysis2.ComputeIntervalSpacing(_resultRows(4))
                                End If
                            Case Analysis2.Tier.Quinary
                                Analysis2.ComputeLinearVariance(_resultRows(5), False)
                            Case Analysis2.Tier.Senary
                                Analysis2.ComputeLinearVariance(_resultRows(6), True)
                        End Select
                    End If
                End With
            Next secondTier
        End Sub

    End Class

End Namespace
