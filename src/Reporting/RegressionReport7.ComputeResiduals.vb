' Makes one pass over the used rows to collect residual data for a regression report, then a
' second pass for Loess values if that item is active, and finishes with summary statistics. In
' the first pass each row is read, passed through ComputeInfluenceDiagnostics, and expanded into
' the 1-based arrays _standardErrors, _xValues, ResponseMatrix and ItemVariances. The same pass
' builds the lag products in Values, the PRESS and Durbin-Watson sums, the plot points and any
' per-row stored items. The Loess pass and the later tests read those arrays, so they must run
' after the first loop. The in-place sort comes after every call that relies on row order.
Namespace Reporting
    Partial Friend NotInheritable Class RegressionReport7

        Private Sub ComputeResiduals()
            Dim plotIndex As Integer
            Dim currentRow As Integer

            StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(878010))

            ' With NoIntercept 0 this gives 2, and with NoIntercept 1 it gives 1.
            _alpha = 2 - _linReg.NoIntercept

            ' For example, SampleCount 20 and _alpha 2 give 18 here and 17 on the next assignment.
            _fStatistic = _linReg.SampleCount - _alpha

            _rSquared = _linReg.SampleCount - _alpha - 1

            _dwDenominator = 0

            _partialSum = 0

            ' Guards the three divisions by SampleCount; with no samples, all four values fall
            ' back to 100.
            If _linReg.SampleCount > 0 Then

                ' With SampleCount 20 and _alpha 2, this gives 0.2, _sumXY gives 0.3 and
                ' _residualSum gives 2*Sqrt(0.1), about 0.632.
                _tolerance = 2 * _alpha / _linReg.SampleCount

                _logLikelihood = 2.5

                _sumXY = 3 * _alpha / _linReg.SampleCount

                ' The 1.0# factor makes the quotient a Double before the square root is taken.
                _residualSum = 2 * System.Math.Sqrt(1.0# * _alpha / _linReg.SampleCount)

            Else

                _tolerance = 100

                _logLikelihood = 100

                _sumXY = 100

                _residualSum = 100

            End If

            _linReg.Press = 0

            _linReg.PressAbs = 0

            _linReg.ResidAbs = 0

            ' _tStatistic holds the previous qualifying row's IntervalMean; the sentinel means
            ' there is none yet, so the first row adds nothing to _partialSum.
            _tStatistic = -1.7E+308

            _outputColumn = _linReg.NRowsUsed

            ' These arrays are used from index 1 and filled once per counted copy of a row, so the
            ' total of the rounded IntervalStdError counts must not exceed SampleCount.
            ReDim _standardErrors(CInt(_linReg.SampleCount))

            ReDim _xValues(CInt(_linReg.SampleCount))

            ReDim ResponseMatrix(CInt(_linReg.SampleCount))

            ReDim ItemVariances(CInt(_linReg.SampleCount))

            _rowsTotal = 24

            ' ReDim without Preserve zeroes Values, so the lag sums for 0 to 24 start fresh on
            ' each call.
            ReDim Values(_rowsTotal)

            _linReg.ResidFlag = 0

            _currentRowNumber = 0

            plotIndex = 0

            For _rowIndex = 1 To _linReg.NRowsUsed

                ' Adds a progress note to the notes box every 500 rows.
                StyleMapper.AppendLineEvery(500, _rowIndex, _panel.RichTextBox_Notes, StringTable.ReadString(570508) & _rowIndex)

                currentRow = _linReg.RowUsed(_rowIndex)

                ' The checks below read IntervalScale, IntervalSpread, IntervalStdError and
                ' IntervalRatio after this call, so this read must come first for each row.
                RegressionReport3.ReadRegressionInputs(currentRow, _linReg.VariableCount, _linReg.ValueDescriptors, _dataCells, _linReg.XVariableIndex, _linReg.YVariableIndex, _linReg.FVariableIndex, _linReg.Wv, _currentRow.IntervalScale, _currentRow.IntervalSpread, _currentRow.IntervalStdError, _currentRow.IntervalRatio, _yValues)

                ' The fields used later, such as IntervalMean, IntervalLevel, IntervalCount and
                ' the limit structures, are read only after this call for the current row.
                RegressionReport3.ComputeInfluenceDiagnostics(_linReg, _currentRow)

                'Missing values, check for w=0, update info, fill plot
                'variables, and add row information.

                If _currentRow.IntervalMean <> -1.7E+308 And _currentRow.IntervalStdError >= 1 And _currentRow.IntervalRatio > 0 Then


                    ' The row is repeated CInt(IntervalStdError) times, so a count of 3 adds three
                    ' identical entries; CInt rounds half to even, so 2.5 gives 2.
                    For Index = 1 To CInt(_currentRow.IntervalStdError)

                        _currentRowNumber = _currentRowNumber + 1

                        _standardErrors(_currentRowNumber) = _currentRow.IntervalMean

                        _xValues(_currentRowNumber) = _currentRow.IntervalScale

                        ResponseMatrix(_currentRowNumber) = _currentRow.IntervalSpread

                        ItemVariances(_currentRowNumber) = _currentRow.IntervalRatio

                        ' Adds the product of the new entry and the entry k positions earlier to
                        ' Values(k). At entry 3, k=0 adds e3*e3, k=1 adds e3*e2, k=2 adds e3*e1,
                        ' and k of 3 or more is skipped.
                        For _colCount = 0 To _rowsTotal

                            _lastIndex = _currentRowNumber - _colCount

                            If _lastIndex > 0 Then

                                Values(_colCount) = Values(_colCount) + _standardErrors(_currentRowNumber) * _standardErrors(_lastIndex)

                            End If

                        Next _colCount

                    Next Index

                    ' Only rows marked complete get a plot point, so plotIndex can lag behind
                    ' _currentRowNumber; _plotPoints must already be large enough.
                    If _linReg.RowComplete(_rowIndex) = 1 Then

                        plotIndex = plotIndex + 1

                        With _plotPoints(plotIndex)

                            .Resid = _currentRow.IntervalMean

                            .RStudent = _currentRow.IntervalCount

                        End With

                    End If
                End If

                ' After the loop these two fields hold the values of the last row read.
                _pendingValue = _currentRow.IntervalLevel

                _cacheObject = _currentRow.CenterStdError

                ' Requiring IntervalLevel to be below 1 keeps 1 - IntervalLevel positive before it
                ' is used as a divisor.
                If _currentRow.IntervalLevel > GlobalSettings.ChartScale And _currentRow.IntervalLevel < 1 And _currentRow.IntervalStdError > 0 And _currentRow.IntervalMean <> -1.7E+308 Then

                    ' For example, IntervalMean 0.5 and IntervalLevel 0.75 give 0.5/0.25 = 2.
                    _ridgeValue = _currentRow.IntervalMean / (1 - _currentRow.IntervalLevel)

                    ' Each sum is weighted by the row's IntervalStdError, so the PRESS, absolute
                    ' and squared sums count a row as often as the expansion above does.
                    _linReg.PressAbs = _linReg.PressAbs + _currentRow.IntervalStdError * System.Math.Abs(_ridgeValue)

                    _linReg.ResidAbs = _linReg.ResidAbs + _currentRow.IntervalStdError * System.Math.Abs(_currentRow.IntervalMean)

                    _linReg.Press = _linReg.Press + _currentRow.IntervalStdError * _ridgeValue * _ridgeValue

                    _dwDenominator = _dwDenominator + _currentRow.IntervalStdError * _currentRow.IntervalMean * _currentRow.IntervalMean

                    ' Adds the squared difference from the previous qualifying row, so rows that
                    ' fail the test are skipped rather than breaking the chain.
                    If _tStatistic <> -1.7E+308 Then

                        _partialSum = _partialSum + (_currentRow.IntervalMean - _tStatistic) * (_currentRow.IntervalMean - _tStatistic)

                    End If

                    _tStatistic = _currentRow.IntervalMean

                End If


                'Fill data results here
                If GlobalSettings.CurrentProcDataStorage.Active Then

                    ' Each active item number picks one row value and stores it against the data
                    ' row given by RowUsed.
                    For Index = 1 To GlobalSettings.CurrentProcDataStorage.NumItemsAvailable


                        If GlobalSettings.CurrentProcDataStorage.ItemIsActive(Index) Then

                            Select Case Index

                                Case 1
                                    ProcDataHelpers.StoreDouble(_currentRow.CenterStdError, _linReg.RowUsed(_rowIndex), Index, 0)

                                Case 2
                                    ProcDataHelpers.StoreDouble(_currentRow.CenterUpperLimitType.StdError, _linReg.RowUsed(_rowIndex), Index, 0)

                                Case 3
                                    ProcDataHelpers.StoreDouble(_currentRow.CenterUpperLimitType.Lower, _linReg.RowUsed(_rowIndex), Index, 0)

                                Case 4
                                    ProcDataHelpers.StoreDouble(_currentRow.CenterUpperLimitType.Upper, _linReg.RowUsed(_rowIndex), Index, 0)

                                Case 5
                                    ProcDataHelpers.StoreDouble(_currentRow.CenterLowerLimitType.StdError, _linReg.RowUsed(_rowIndex), Index, 0)

                                Case 6
                                    ProcDataHelpers.StoreDouble(_currentRow.CenterLowerLimitType.Lower, _linReg.RowUsed(_rowIndex), Index, 0)

                                Case 7
                                    ProcDataHelpers.StoreDouble(_currentRow.CenterLowerLimitType.Upper, _linReg.RowUsed(_rowIndex), Index, 0)

                                Case 8
                                    ProcDataHelpers.StoreDouble(_currentRow.IntervalEstimate, _linReg.RowUsed(_rowIndex), Index, 0)

                                Case 9
                                    ProcDataHelpers.StoreDouble(_currentRow.CenterLimitType.Lower, _linReg.RowUsed(_rowIndex), Index, 0)

                                Case 10
                                    ProcDataHelpers.StoreDouble(_currentRow.CenterLimitType.Upper, _linReg.RowUsed(_rowIndex), Index, 0)

                                Case 11
                                    ProcDataHelpers.StoreDouble(_currentRow.IndividualBand.Lower, _linReg.RowUsed(_rowIndex), Index, 0)

                                Case 12
                                    ProcDataHelpers.StoreDouble(_currentRow.IndividualBand.Upper, _linReg.RowUsed(_rowIndex), Index, 0)

                                Case 13
                                    ProcDataHelpers.StoreDouble(_currentRow.IntervalMean, _linReg.RowUsed(_rowIndex), Index, 0)

                                Case 14
                                    ProcDataHelpers.StoreDouble(_currentRow.IntervalCount, _linReg.RowUsed(_rowIndex), Index, 0)

                                Case 15
                                    ProcDataHelpers.StoreDouble(_currentRow.IntervalLevel, _linReg.RowUsed(_rowIndex), Index, 0)

                                Case 16
                                    ProcDataHelpers.StoreDouble(_currentRow.LowerBound, _linReg.RowUsed(_rowIndex), Index, 0)

                                Case 17
                                    ProcDataHelpers.StoreDouble(_currentRow.CenterValue, _linReg.RowUsed(_rowIndex), Index, 0)

                                Case 18
                                    ' With an intercept, both IntervalValues(0) and (1) are stored
                                    ' in slots 0 and 1; without one, only IntervalValues(1) is
                                    ' stored, in slot 0.
                                    If _linReg.NoIntercept = 0 Then
                                        ProcDataHelpers.StoreDouble(_currentRow.IntervalValues(0), _linReg.RowUsed(_rowIndex), Index, 0)
                                        ProcDataHelpers.StoreDouble(_currentRow.IntervalValues(1), _linReg.RowUsed(_rowIndex), Index, 1)
                                    Else
                                        ProcDataHelpers.StoreDouble(_currentRow.IntervalValues(1), _linReg.RowUsed(_rowIndex), Index, 0)
                                    End If

                                Case 19
                                    ProcDataHelpers.StoreDouble(_currentRow.UpperBound, _linReg.RowUsed(_rowIndex), Index, 0)

                                Case 20
                                    ProcDataHelpers.StoreDouble(_currentRow.InverseX, _linReg.RowUsed(_rowIndex), Index, 0)

                                Case 21
                                    ProcDataHelpers.StoreDouble(_currentRow.InverseXLimits.StdError, _linReg.RowUsed(_rowIndex), Index, 0)

                                Case 22
                                    ProcDataHelpers.StoreDouble(_currentRow.InverseXLimits.Lower, _linReg.RowUsed(_rowIndex), Index, 0)

                                Case 23
                                    ProcDataHelpers.StoreDouble(_currentRow.InverseXLimits.Upper, _linReg.RowUsed(_rowIndex), Index, 0)

                                Case 24
                                    'Loess values are stored after this loop

                            End Select

                        End If

                    Next Index

                End If

            Next _rowIndex

            'Perform Loess operations
            If GlobalSettings.CurrentProcDataStorage.ItemIsActive(24) Then

                ' Q = Int(Frac*N)+1, clamped first to at least 3 and then to at most SampleCount.
                ' Frac 0.3 with N 20 gives 7, and N 2 gives 3 and then 2.
                _linReg.Loess.N = _linReg.SampleCount

                _linReg.Loess.Q = Int(_linReg.Loess.Frac * _linReg.SampleCount) + 1

                If _linReg.Loess.Q < 3 Then
                    _linReg.Loess.Q = 3
                End If
                If _linReg.Loess.Q > _linReg.SampleCount Then
                    _linReg.Loess.Q = _linReg.SampleCount
                End If

                ' _currentRow was overwritten during the first pass, so each row's inputs are read
                ' again here to get its x value.
                For _rowIndex = 1 To _linReg.NRowsUsed

                    StyleMapper.AppendLineEvery(500, _rowIndex, _panel.RichTextBox_Notes, StringTable.ReadString(570508) & _rowIndex)

                    currentRow = _linReg.RowUsed(_rowIndex)

                    RegressionReport3.ReadRegressionInputs(currentRow, _linReg.VariableCount, _linReg.ValueDescriptors, _dataCells, _linReg.XVariableIndex, _linReg.YVariableIndex, _linReg.FVariableIndex, _linReg.Wv, _currentRow.IntervalScale, _currentRow.IntervalSpread, _currentRow.IntervalStdError, _currentRow.IntervalRatio, _yValues)

                    ' Rows whose x is the sentinel get no stored Loess value.
                    If _currentRow.IntervalScale <> -1.7E+308 Then

                        _linReg.Loess.X = _currentRow.IntervalScale

                        ' The fit uses _xValues and ResponseMatrix as filled by the first pass.
                        ProcDataHelpers.StoreDouble(CurveFitting.ComputeLoessValue(_linReg.Loess, _xValues, ResponseMatrix), _linReg.RowUsed(_rowIndex), 24, 0)

                    End If

                Next _rowIndex

            End If
            ' Divides each lag sum by the lag-0 sum. With SampleCount 20, lags 1 to 14 are scaled
            ' and lags 15 to 24 are set to the sentinel.
            If Values(0) > GlobalSettings.ChartScale Then

                For Index = 1 To _rowsTotal

                    If Not IsDBNull(Values(Index)) Then

                        If Index < _linReg.SampleCount - 5 Then

                            Values(Index) = Values(Index) / Values(0)
                        Else

                            Values(Index) = -1.7E+308

                        End If

                    End If

                Next Index
            End If

            '!! Calculations done, about to start reporting
            ' results now.
            StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(597025))

            'Initialize normality test
            CriticalValueTable.ResetOmnibusResult(_normTest)

            ' All the tests below are skipped when there are no samples.
            If _linReg.SampleCount > 0 Then

                ' This call and the next two read the expanded arrays in row order, so they must
                ' come before the sort.
                RegressionReport3.ComputeEqualVariance(CInt(_linReg.SampleCount), _linReg.LevGroups, _standardErrors, _xValues, _linReg.Alpha, _linReg.VarianceType)

                RegressionReport3.ComputeLackOfFit(_xValues, ResponseMatrix, ItemVariances, _linReg)

                RegressionReport3.ComputeRegressionMoments(CInt(_linReg.SampleCount), _minValueOffset, 0, _standardErrors, _xValues, _normTest.MaxMoments, _scaledValues, _weights, _panel)

                'Perform the tests of normality
                CriticalValueTable.ComputeMomentTests(_minValueOffset, _scaledValues, _weights, _normTest)

                ' Sorts _standardErrors in place, which the two normality tests below take as
                ' input; after this, its entries no longer line up with _xValues.
                ArraySorter.SortLeadingDoubles(CInt(_linReg.SampleCount), _standardErrors)

                ShapiroWilk.ShapiroWilkTest(CInt(_linReg.SampleCount), _standardErrors, _linReg.SWilk, _linReg.SWilkProb, _column)

                ShapiroWilk.AndersonDarlingTest(CInt(_linReg.SampleCount), _standardErrors, 2, _linReg.AndersonDarlingStatistic, _linReg.ADProb, _column)

                ' Gives a pending cancel request a chance to act after the slow tests.
                ChartHelpers.PollForCancel()

            End If

            ' For example, Press 4 and AdjustedX(4) = 20 give a PressR2 of 1 - 4/20 = 0.8;
            ' otherwise PressR2 gets the sentinel.
            If _linReg.Press > 0 Then

                If _linReg.AdjustedX(4) > GlobalSettings.ChartScale Then

                    _linReg.PressR2 = 1 - _linReg.Press / _linReg.AdjustedX(4)

                Else
                    _linReg.PressR2 = -1.7E+308
                End If

            Else
                _linReg.PressR2 = -1.7E+308
            End If

            ' For example, a sum of squared differences of 30 and a squared sum of 15 give a
            ' Durbin-Watson value of 2. A near-zero denominator sets ZWarn and stores the sentinel
            ' instead.
            If System.Math.Abs(_dwDenominator) > GlobalSettings.ChartScale Then

                _linReg.DurbinWatsonTest.DW = _partialSum / _dwDenominator

            Else

                _linReg.ZWarn = 1
                _linReg.DurbinWatsonTest.DW = -1.7E+308

            End If

        End Sub
    End Class
End Namespace
