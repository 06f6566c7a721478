' Prepares a series and fits its coefficients by repeated trial, using fields shared across the
' class. ComputeResiduals writes the detrended or demeaned series into _baseSeries. Solve then
' differences that series in place and shortens _dataRowCount. InitializeIterationArrays reads
' both, copies the series into a padded vector and starts every coefficient at 0.1. It then calls
' RecursiveSmoother.SmoothAndMeasure repeatedly, accepting or undoing each step, and finally
' derives standard errors and correlations from the inverted matrix.
Namespace Reporting
Partial Friend NotInheritable Class ProfileCalculator
    ''' <summary>
    ''' Entries 1 to _sectionCountB of _baseSeries get each value minus the fitted line at its grid
    ''' position or minus the mean. For example, intercept 2, slope 0.5, position 4 and value 7 give
    ''' 7 - 4 = 3.
    ''' </summary>
    Private Sub ComputeResiduals()
        For _currentIndex = 1 To _sectionCountB
            ' The remove-trend flag takes precedence. If neither flag is 1, the entries are left
            ' unchanged.
            If _removeTrendFlag = 1 Then
                _baseSeries(_currentIndex) = _seriesValues(_currentIndex) - (_trendIntercept + _trendSlope * _gridPositions(_currentIndex))
            ElseIf _removeMeanFlag = 1 Then
                _baseSeries(_currentIndex) = _seriesValues(_currentIndex) - _seriesMean
            End If
        Next
    End Sub
    Private Sub Solve()
        ' First _differenceOrder passes at lag 1, then _seasonalDifferenceOrder passes at lag _seasonalPeriod. Both loops stop
        ' at the first error.
        _differenceLag = 1
        For _differencePass = 1 To _differenceOrder
            ComputeDifferences()
            If Len(_errorMessage) > 0 Then Exit Sub
        Next
        ChartHelpers.PollForCancel()
        ' The seasonal passes work on the series the lag-1 passes have already shortened.
        _differenceLag = _seasonalPeriod
        For _differencePass = 1 To _seasonalDifferenceOrder
            ComputeDifferences()
            If Len(_errorMessage) > 0 Then Exit Sub
        Next
    End Sub
    ''' <summary>
    ''' Differences _baseSeries in place and keeps only the first _dataRowCount entries meaningful.
    ''' </summary>
    Private Sub ComputeDifferences()
        ' Each pass takes a lag-_differenceLag difference, so the series shortens by the lag, e.g.
        ' 100 rows at lag 12 leave 88. The count is reduced before the check, so it stays reduced
        ' even when the error is set.
        _dataRowCount = _dataRowCount - _differenceLag
        ' Fails when fewer rows remain than coefficients to fit, e.g. two rows left with orders
        ' summing to three.
        If _dataRowCount < _arOrder + _maOrder + _seasonalArOrder + _seasonalMaOrder Then
            _errorMessage = StringTable.ReadString(933731)
            Exit Sub
        End If
        ' Ascending order is needed: entry i + lag is read before the loop reaches and overwrites
        ' it.
        For _currentIndex = 1 To _dataRowCount
            _baseSeries(_currentIndex) = _baseSeries(_currentIndex + _differenceLag) - _baseSeries(_currentIndex)
        Next
    End Sub
    Private Sub InitializeIterationArrays()
        ReDim _arCoefficients(_arOrder) ' Slope effect
        ReDim _maCoefficients(_maOrder) ' Factor effect
        ReDim _seasonalArCoefficients(_seasonalArOrder) ' Additional System effect
        ReDim _seasonalMaCoefficients(_seasonalMaOrder) ' Additional Nugget effect
        ' Loops for a zero order do not run, so that array keeps only its unused zero slot.
        For _runningIndex = 1 To _arOrder
            _arCoefficients(_runningIndex) = 0.1#
        Next _runningIndex
        For _runningIndex = 1 To _seasonalArOrder
            _seasonalArCoefficients(_runningIndex) = 0.1
        Next _runningIndex
        For _runningIndex = 1 To _maOrder
            _maCoefficients(_runningIndex) = 0.1#
        Next _runningIndex
        For _runningIndex = 1 To _seasonalMaOrder
            _seasonalMaCoefficients(_runningIndex) = 0.1#
        Next _runningIndex
        _vectorLength = _dataRowCount
        If _seasonalArOrder + _seasonalMaOrder = 0 Then
            ' For example, _arOrder = 1 and _maOrder = 1 give 8.
            _blockSize = 4 * (_arOrder + _maOrder)
        Else
            ' For example, _arOrder = 1, _maOrder = 0, _seasonalArOrder = 1, _seasonalMaOrder = 0 and
            ' _seasonalPeriod = 12 give 2 + 12 + 1 = 15.
            _blockSize = 2 * (_arOrder + _maOrder) + (_seasonalArOrder * _seasonalPeriod + _seasonalMaOrder * _seasonalPeriod) + 1
        End If
        ' Pads the data with room on both sides. For example, block size 8 and 100 rows give 8 + 1
        ' + 100 + 8 + 2 = 119, with the data at 10 to 109.
        _matrixSize = _blockSize + 1 + _vectorLength + _blockSize + 2
        ReDim _expandedVector(_matrixSize), _forwardVector(_matrixSize), _backwardVector(_matrixSize)
        _bandOffset = _blockSize + 1 'Start of data area
        For _rowIndex = 1 To _vectorLength
            _runningIndex = _rowIndex + _bandOffset
            _expandedVector(_runningIndex) = _baseSeries(_rowIndex)
        Next
        ChartHelpers.PollForCancel()
        'Build matrix labels
        _coefficientCount = _arOrder + _seasonalArOrder + _maOrder + _seasonalMaOrder
        ReDim _coefficientCodes(_coefficientCount) ' Variable labels
        ReDim _coefficientLabels(_coefficientCount)
        ' Labels run _arOrder, _seasonalArOrder, _maOrder, _seasonalMaOrder, matching the order of
        ' the effect arrays passed to SmoothAndMeasure. Rows of the correlation matrix follow this order. Codes stay distinct
        ' only while each count is below 1000.
        _coefficientNumber = 0
        'Covariates
        For _runningIndex = 1 To _arOrder
            _coefficientNumber = _coefficientNumber + 1
            ' Each group uses its own thousand (1000, 2000, 3000, 4000), so a code tells the group
            ' and the position within it.
            _coefficientCodes(_coefficientNumber) = 1000 + _runningIndex
            _coefficientLabels(_coefficientNumber) = StringTable.ReadString(933865) & CStr(_runningIndex) & StringTable.ReadString(37224)
        Next _runningIndex
        ChartHelpers.PollForCancel()
        For _runningIndex = 1 To _seasonalArOrder
            _coefficientNumber = _coefficientNumber + 1
            _coefficientCodes(_coefficientNumber) = 2000 + _runningIndex
            _coefficientLabels(_coefficientNumber) = StringTable.ReadString(933872) & CStr(_runningIndex) & StringTable.ReadString(37224)
        Next _runningIndex
        ChartHelpers.PollForCancel()
        For _runningIndex = 1 To _maOrder
            _coefficientNumber = _coefficientNumber + 1
            _coefficientCodes(_coefficientNumber) = 3000 + _runningIndex
            _coefficientLabels(_coefficientNumber) = StringTable.ReadString(933881) & CStr(_runningIndex) & StringTable.ReadString(37224)
        Next _runningIndex
        ChartHelpers.PollForCancel()
        For _runningIndex = 1 To _seasonalMaOrder
            _coefficientNumber = _coefficientNumber + 1
            _coefficientCodes(_coefficientNumber) = 4000 + _runningIndex
            _coefficientLabels(_coefficientNumber) = StringTable.ReadString(933888) & CStr(_runningIndex) & StringTable.ReadString(37224)
        Next _runningIndex
        ChartHelpers.PollForCancel()
        ' Estimate the variance components
        _iterationCount = 0 ' We have not yet done an iteration.
        _stepSize = 0.01 ' Set the initial tolerance.
        ' The working table has at most five rows however many coefficients there are. It has one
        ' column per allowed iteration plus spare.
        If _coefficientCount < 4 Then
            _maxOrder = _coefficientCount
        Else
            _maxOrder = 4
        End If
        ReDim _weightMatrix(0 To _maxOrder + 1, 0 To _maxIterations + 1) ' Working table

        Call RecursiveSmoother.SmoothAndMeasure(_forwardVector, _expandedVector, _backwardVector, _arCoefficients, _seasonalArCoefficients, _maCoefficients, _seasonalMaCoefficients, _seasonalPeriod, _bandOffset, _vectorLength, _matrixSize, _blockSize, _arOrder, _maOrder, _seasonalArOrder, _seasonalMaOrder, _convergedValue)

        ' -100 is the failure value returned through _convergedValue; the method reports it and
        ' stops.
        If _convergedValue = -100 Then
            Call ShowLoadError() : Exit Sub
        End If

        StoreResultsToArray()

        ' The value from the starting coefficients is the first one a step must beat.
        _previousResidual = _convergedValue ' Set the LogLikelihood of the last iteration
        ReDim _priorVector(_matrixSize)
        _iterationStatus = ""
        Do
            ChartHelpers.PollForCancel()
            BuildInfluenceMatrix()
            If Len(_errorMessage) > 0 Then Exit Sub
' A rejected step jumps here, so it counts as an iteration but skips rebuilding the influence
' matrix.
L9399:
            _iterationCount = _iterationCount + 1
            ' Past the cap the count is rolled back and the last accepted value is kept.
            If _iterationCount > _maxIterations Then
                _iterationCount = _iterationCount - 1
                _convergedValue = _previousResidual
                _convergenceMessage = StringTable.ReadString(933897)
                Exit Do
            End If
            Call ComputeFactors()
            If Len(_errorMessage) > 0 Then Exit Sub

            Call RecursiveSmoother.SmoothAndMeasure(_forwardVector, _expandedVector, _backwardVector, _arCoefficients, _seasonalArCoefficients, _maCoefficients, _seasonalMaCoefficients, _seasonalPeriod, _bandOffset, _vectorLength, _matrixSize, _blockSize, _arOrder, _maOrder, _seasonalArOrder, _seasonalMaOrder, _convergedValue)
            If _convergedValue = -100 Then
                Call ShowLoadError() : Exit Sub
            End If

            StoreResultsToArray()
            ' A larger value is worse. The adjustment grows tenfold, and the tiny term lets it
            ' grow from zero (0, then 1e-20, then 1e-19). The step is undone before retrying.
            If _previousResidual < _convergedValue Then
                _stepSizeAdjust = _stepSizeAdjust * 10 + 1.0E-20
                Call RemoveContributions()
                GoTo L9399 ' We need to get a larger fix
            End If
            ' After an accepted step the adjustment shrinks. Convergence uses relative change,
            ' e.g. 100 to 99.5 gives 0.005.
            _stepSizeAdjust = _stepSizeAdjust * 0.4
            If Math.Abs(_previousResidual - _convergedValue) / _convergedValue < _relativeTolerance Then
                _convergenceMessage = StringTable.ReadString(933954)
                Exit Do
            End If
            _previousResidual = _convergedValue
        Loop
        ' Divides by the rows left after differencing minus the coefficient count, e.g. 88 rows
        ' and 2 coefficients give 86.
        _residualVariance = _convergedValue / (_dataRowCount - _arOrder - _maOrder - _seasonalArOrder - _seasonalMaOrder)
        Call MatrixPrintHelpers.InvertWithDeterminant(_correlationMatrix, _coefficientCount, _referenceLimit, (_referenceValue))
        'We have the variance-covariance matrix of effects
        ChartHelpers.PollForCancel()
        ReDim _standardErrors(_coefficientCount) 'Standard errors
        For _runningIndex = 1 To _coefficientCount
            ' Standard errors use the raw diagonal, so they must be computed before the diagonal
            ' is set to 1 below.
            _standardErrors(_runningIndex) = Math.Sqrt(_residualVariance * _correlationMatrix(_runningIndex, _runningIndex))
        Next
        For _runningIndex = 1 To _coefficientCount
            For _innerIndex = _runningIndex + 1 To _coefficientCount
                ' Row i's diagonal is set to 1 only after its inner loop, and later rows read only
                ' later diagonals, so every division uses unscaled variances. Pairs with a
                ' diagonal at or below GlobalSettings.ChartScale get correlation 0.
                If _correlationMatrix(_runningIndex, _runningIndex) > GlobalSettings.ChartScale And _correlationMatrix(_innerIndex, _innerIndex) > GlobalSettings.ChartScale Then
                    _correlationMatrix(_runningIndex, _innerIndex) = _correlationMatrix(_runningIndex, _innerIndex) / Math.Sqrt(_correlationMatrix(_runningIndex, _runningIndex) * _correlationMatrix(_innerIndex, _innerIndex)) ' Correlations
                Else
                    _correlationMatrix(_runningIndex, _innerIndex) = 0
                End If
                _correlationMatrix(_innerIndex, _runningIndex) = _correlationMatrix(_runningIndex, _innerIndex)
            Next _innerIndex
            _correlationMatrix(_runningIndex, _runningIndex) = 1 ' Diagonal correlations
        Next _runningIndex
        ' Set only on a full run; every early exit above leaves it unchanged.
        _solvedFlag = 1
    End Sub


End Class
End Namespace
