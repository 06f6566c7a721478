' Builds a filtered, gap-filled series and reports the autocorrelations of its residuals for a
' Box-Jenkins style analysis. BuildInterpolatedSeries reads the visible rows into _seriesValues
' and marks unusable values with the -1.7E+308 sentinel. It then fills or drops those values
' according to _solveMode, optionally takes logarithms, assigns time positions that include
' forecast slots, and copies the series into _baseSeries. ComputeAutocorrelations reads
' _residualVector and _meanResidual, which must already be filled, and produces lag
' autocorrelations in _chainVector and cumulative test statistics in _gainVector. WriteReport lays
' _chainVector out as a table, so it must run after ComputeAutocorrelations.
Option Strict Off
Option Explicit On

Namespace Reporting

Partial Friend NotInheritable Class ProfileCalculator

#Region "Box-Jenkins Private Sub's and Function's"

    Private Sub BuildInterpolatedSeries()
        ' With fewer than five samples the method returns before allocating anything, so every
        ' field keeps its previous value.
        If _sampleCount < 5 Then Return

        _rawValues = New Object(GlobalSettings.FirstRowIndex) {}
        ' The arrays are used from index 1. Element 0 is left unused.
        _seriesValues = New Double(_sampleCount) {}
        _seriesIndices = New Integer(_sampleCount + _forecastCount) {}
        _currentIndex = 0
        ' The limits start at opposite extremes, so the first accepted value replaces both of
        ' them.
        _minValue = 1.7E+308
        _maxValue = -1.7E+308
        _errorState = 0

        For row As Integer = 1 To _sampleCount
            If FilterEvaluator.CanShowRow(row, True) Then

                'Now we get the y value
                ProcDataHelpers.LoadRowValuesOrBlank(row, 1, _valueTable, _rawValues, _invalidFlag)

                Dim io As Double = CDbl(_rawValues(_tableIndex))

                If _invalidFlag = 1 Then io = -1.7E+308
                If _logTransformFlag = 1 AndAlso io <= 0.0# Then
                    io = -1.7E+308
                End If

                ' -1.7E+308 marks a missing point throughout the method. _errorState records 1 +
                ' _solveMode, which shows a gap was met and how it was handled.
                If io = -1.7E+308 Then
                    _errorState = 1 + _solveMode

                    ' In mode 2 the unusable row is dropped, so later points close up and nothing
                    ' is interpolated for it.
                    If _solveMode <> 2 Then
                        'Keep a placeholder for the missing value so that it can be filled in
                        _interpolateFlag = 1
                        _currentIndex += 1

                        _seriesIndices(_currentIndex) = row
                        _seriesValues(_currentIndex) = -1.7E+308
                    End If
                Else
                    _currentIndex += 1
                    _seriesIndices(_currentIndex) = row
                    _seriesValues(_currentIndex) = io

                    'Track the minimum and maximum of the series
                    SpecialFunctions.AdjustLimit(io, _minValue, _maxValue)
                End If
            End If
        Next

        ' _validCount includes the placeholders, so it is the length of the series after filling,
        ' not the count of readable rows.
        _validCount = _currentIndex

        'Ensure extra space on the series
        For j As Integer = _sampleCount + 1 To _sampleCount + _forecastCount
            ' Forecast slots receive row numbers past the last sample, but their values are never
            ' set here.
            _currentIndex += 1
            _seriesIndices(_currentIndex) = j
        Next

        ChartHelpers.PollForCancel()

        ' Gaps are filled in order, so a filled point becomes the left neighbour of the next gap.
        ' For example, 10, missing, missing, 20 becomes 10, 15, 17.5, 20.
        If _interpolateFlag = 1 Then
            For _currentIndex = 1 To _validCount
                If _seriesValues(_currentIndex) = -1.7E+308 Then
                    'Replace missing points
                    Select Case _solveMode
                        ' Mode 0 averages the nearest known value on each side. If only one side
                        ' has a value, both boundaries take it, so a gap at an end copies its
                        ' nearest point. If neither side has one, the sentinel remains.
                        Case 0
                            _rightBoundary = -1.7E+308
                            _leftBoundary = -1.7E+308
                            For _innerIndex = _currentIndex - 1 To 1 Step -1
                                If _seriesValues(_innerIndex) <> -1.7E+308 Then
                                    _rightBoundary = _seriesValues(_innerIndex)
                                    _leftBoundary = _rightBoundary
                                    Exit For
                                End If
                            Next

                            For _innerIndex = _currentIndex + 1 To _validCount
                                If _seriesValues(_innerIndex) <>
                                 -1.7E+308 Then
                                    If _rightBoundary = -1.7E+308 Then
                                        _rightBoundary = _seriesValues(_innerIndex)
                                    End If
                                    _leftBoundary = _seriesValues(_innerIndex)
                                    Exit For
                                End If
                            Next

                            If _seriesValues(_currentIndex) = -1.7E+308 Then _
                             _seriesValues(_currentIndex) = (_rightBoundary + _leftBoundary) / 2.0
                        ' Any other mode carries the previous known value forward. When the gap
                        ' starts the series, it falls back to the next known value.
                        Case Else
                            _rightBoundary = -1.7E+308
                            _leftBoundary = -1.7E+308
                            For _innerIndex = _currentIndex - 1 To 1 Step -1
                                If _seriesValues(_innerIndex) <> -1.7E+308 Then
                                    _rightBoundary = _seriesValues(_innerIndex)
                                    _leftBoundary = _rightBoundary
                                    Exit For
                                End If
                            Next

                            For _innerIndex = _currentIndex + 1 To _validCount
                                If _seriesValues(_innerIndex) <>
                                 -1.7E+308 Then
                                    If _rightBoundary = -1.7E+308 Then _
                                     _rightBoundary = _seriesValues(_innerIndex)
                                    _leftBoundary = _seriesValues(_innerIndex)
                                    Exit For
                                End If
                            Next

                            If _seriesValues(_currentIndex) = -1.7E+308 Then _seriesValues(_currentIndex) =
                             _rightBoundary
                    End Select
                End If
            Next
        End If

        ' Only positive values are logged. When this flag is set, non-positive inputs were already
        ' treated as missing.
        If _logTransformFlag = 1 Then
            'Take logarithms of data
            For _currentIndex = 1 To _validCount
                If _seriesValues(_currentIndex) > 0.0# Then _seriesValues(_currentIndex) = _
                 SpecialFunctions.Logarithm(_seriesValues(_currentIndex))
            Next
        End If

        ' The counters start one step before the first position because the loop increments them
        ' before using them.
        If _seasonalPeriod > 1 Then
            _seasonNumber = _firstSeasonNumber - 1
            _cycleNumber = _firstCycleNumber
        Else
            _cycleNumber = _firstCycleNumber - 1
        End If

        _gridPositions = New Double(_validCount + _forecastCount) {}

        ' With _seasonsPerCycle > 1 the positions are fractional. For a step of 4 starting at 10 they
        ' run 10, 10.25, 10.5, 10.75, 11. Otherwise they run in whole numbers from _firstCycleNumber.
        For _currentIndex = 1 To _validCount + _forecastCount
            If _seasonsPerCycle > 1 Then
                _seasonNumber += 1
                If _seasonNumber > _seasonsPerCycle Then
                    _seasonNumber = 1
                    _cycleNumber += 1
                End If

                _gridPositions(_currentIndex) = _cycleNumber + (_seasonNumber - 1) / _seasonsPerCycle
            Else
                _cycleNumber += 1
                _runningIndex += 1
                _gridPositions(_currentIndex) = _cycleNumber
            End If
        Next

        _dataRowCount = _validCount

        ChartHelpers.PollForCancel()
        ' When fewer than five points remain, an error message is set and _baseSeries is not
        ' rebuilt.
        If _dataRowCount < 5 Then

            _errorMessage = StringTable.ReadString(848591)
            Return
        End If

        ' _baseSeries holds a copy of the filled series, so later changes to _seriesValues do not
        ' alter it.
        _sectionCountB = _dataRowCount
        _baseSeries = New Double(_dataRowCount) {}
        For _currentIndex = 1 To _sectionCountB
            _baseSeries(_currentIndex) = _seriesValues(_currentIndex)
        Next
    End Sub

    Private Sub ComputeAutocorrelations()
        ' At least four values are needed so that _passCount = n - 3 is at least 1.
        If _validCount < 4 Then Return

        _maxDeviation = _validCount
        ' The lag count is n - 3, capped at 48. For example, n = 20 gives 17 lags and n = 100
        ' gives 48.
        If _validCount - 3 < 48 Then
            _passCount = _validCount - 3
        Else
            _passCount = 48
        End If

        _chainVector = New Double(_passCount) {}
        _gainVector = New Double(_passCount) {}
        _outputScale = 0.0#

        ' This loop gives the lag-0 autocovariance: the sum of squared deviations divided by n.
        For _currentIndex = 1 To _validCount
            _outputScale += (_residualVector(_currentIndex) -
             _meanResidual) ^ 2.0#
        Next

        _outputScale /= _maxDeviation

        ' If the variance does not exceed GlobalSettings.ChartScale, no division takes place. Both
        ' vectors then stay all zero, as they were allocated.
        If _outputScale > GlobalSettings.ChartScale Then

            For _innerIndex = 1 To _passCount
                _yieldStrength = 0.0#
                ' Cancellation is polled on every fifth lag to keep the nested loops responsive.
                If _innerIndex Mod 5 = 0 Then ChartHelpers.PollForCancel()

                ' Lag k uses n - k products but is still divided by n, as in the usual sample
                ' autocorrelation. This keeps long-lag values damped.
                For _currentIndex = 1 To _validCount - _innerIndex
                    _yieldStrength +=
                     (_residualVector(_currentIndex) -
                     _meanResidual) *
                     (_residualVector(_currentIndex + _innerIndex) -
                      _meanResidual)
                Next

                _chainVector(_innerIndex) =
                 _yieldStrength / _maxDeviation / _outputScale
            Next

            ' n(n + 2) is the scale factor of the Ljung-Box portmanteau statistic.
            _bucklingFactor = _maxDeviation * (_maxDeviation + 2.0#)

            For _innerIndex = 1 To _passCount
                If _innerIndex Mod 5 = 0 Then ChartHelpers.PollForCancel()
                _compressionLimit = _chainVector(_innerIndex) *
                 _bucklingFactor *
                 _chainVector(_innerIndex) /
                 (_maxDeviation - _innerIndex)

                ' Each lag's term r_k² · n(n + 2) / (n - k) is added to every entry from k upward.
                ' As a result, _gainVector(m) is the cumulative statistic through lag m.
                For _currentIndex = _innerIndex To _passCount
                    _gainVector(_currentIndex) =
                     _gainVector(_currentIndex) + _compressionLimit
                Next
            Next
        End If
    End Sub

    Private Sub WriteReport()
        ' 2/√n is the usual approximate band for autocorrelations. For example, n = 25 gives 0.4.
        _tensionLimit = 2.0# / System.Math.Sqrt(_validCount)
        ' CInt rounds half to even, so the loop raises the result to the ceiling. For example, 17
        ' lags give 4.25, then 4, then 5 rows, and 10 lags give 2.5, then 2, then 3 rows.
        _ruleCount = CInt(_passCount / 4.0#)

        While _ruleCount * 4 < _passCount
            _ruleCount += 1
        End While

        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(933582) + _prefixText, 0, _heSection)

        ' The header repeats the same label pair four times, one pair per lag/value column group.
        AutoReportModule.Invoke(StringTable.ReadString(848916), 0,
         StringTable.ReadString(203780), 0, StringTable.ReadString(848916), 0,
         StringTable.ReadString(203780), 0, StringTable.ReadString(848916), 0,
         StringTable.ReadString(203780), 0, StringTable.ReadString(848916), 0,
         StringTable.ReadString(203780), 0, _heSection)

        ' Lags run down each column group. Row r, group c shows lag r + (c - 1) · _ruleCount, so
        ' with 5 rows, row 2 of group 3 shows lag 12.
        For _runningIndex = 1 To _ruleCount
            ' Element 0 is unused. Slots past _passCount stay Nothing, so the last group can be
            ' shorter than the others.
            _outputRow = New Object(8) {}
            For _innerIndex = 1 To 4
                _groupCount = _runningIndex + (_innerIndex - 1) * _ruleCount
                If _groupCount <= _passCount Then
                    _flagCounter = 2 * (_innerIndex - 1)
                    _outputRow(1 + _flagCounter) = _groupCount
                    _outputRow(2 + _flagCounter) =
                     ListSamples.FormatNumberValue(_chainVector(_groupCount), StringTable.ReadString(917582))
                End If
            Next

            ' Lag numbers are written with 0 decimals and coefficients with _decimalPlaces.
            AutoReportModule.AppendValues(_outputRow(1), 0, _outputRow(2), _decimalPlaces,
             _outputRow(3), 0,
             _outputRow(4), _decimalPlaces, _outputRow(5), 0, _outputRow(6), _decimalPlaces,
             _outputRow(7), 0, _outputRow(8), _decimalPlaces, _heSection, "", 0)
        Next

        ' The footer prints the 2/√n band for comparison with the coefficients above it.
        AutoReportModule.AddFooterText(_labelTable(58) & StringTable.ReadString(50523) & ListSamples.FormatNumberValue(_tensionLimit, StringTable.ReadString(917582)), 0, _heSection, 0)

        ' Columns 2, 4, 6 and 8 hold the coefficient values, so centering them aligns the numbers
        ' in each group.
        AutoReportModule.SetColumnJustifications((New Integer() {2, 4, 6, 8}), MatrixPrintHelpers.Defaults.Center, _heSection)

        AutoReportModule.ScaleColumnSpacings((New Integer() {2, 4, 6}), 2.0!, _heSection)

        AutoReportModule.ApplyKeepTogetherLayout(_heSection, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
    End Sub

#End Region

End Class

End Namespace
