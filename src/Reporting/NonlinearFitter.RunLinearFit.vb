' Fits a linear least-squares model whose terms are built for each observation from a target
' value, rows of a design matrix and their products with the response. ReadObservations sets the
' observation count that RunLinearFit loops over. RunLinearFit gathers means and packed
' cross-product sums in one pass, reduces them by elimination and back-substitutes for slopes and
' an intercept in the shared fit state. FitAndShiftCoefficients runs that fit, stops if an error
' message was set, then sets bounds and moves each coefficient up one slot. Failures are reported
' only through the error message field.
Imports System.Math

Namespace Reporting
Partial Friend NotInheritable Class NonlinearFitter

    Private Sub RunLinearFit()
        'This assumes that the design vectors include a 1 as their first element.
        _responseIndex = _predictorCount + 1

        'Define NumXY.
        _triangularCount = CInt(((_responseIndex * (_responseIndex - 1)) / 2) + _responseIndex)

        ' All arrays are 1-based with the response in slot responseIndex: cross-product sums,
        ' running means in workVector, and the current row's terms.
        ReDim _normalMatrix(_triangularCount)
        ReDim _workVector(_responseIndex)
        _activeCount = 0
        _meanValue = 0.0
        ReDim _transformedVector(_responseIndex)

        For _colScanIndex = 1 To _fitState.FPT.NumObs
            ' Checks for cancellation every 50 observations, and again after each later stage.
            If _colScanIndex Mod 50 = 0 Then Call ChartHelpers.PollForCancel()
            _responseValue = _xVector(_colScanIndex)
            _yValue = _targetVector(_colScanIndex)
            ' -1.7E+308 marks a missing value; a row missing either value is dropped by putting
            ' that marker in the response slot.
            If _yValue <> -1.7E+308 And _responseValue <> -1.7E+308 Then
                'Assign values into the Z array.
                For _termIndex = 1 To _predictorCount
                    ' Model codes 1 to 5 take the target value or design rows 2 to 5; codes 6 to
                    ' 10 take the same quantities multiplied by the response value.
                    Select Case _fitState.FPT.Model1(_termIndex)
                        Case 1
                            _transformedVector(_termIndex) = _yValue
                        Case 2
                            _transformedVector(_termIndex) = _designMatrix(2, _colScanIndex)
                        Case 3
                            _transformedVector(_termIndex) = _designMatrix(3, _colScanIndex)
                        Case 4
                            _transformedVector(_termIndex) = _designMatrix(4, _colScanIndex)
                        Case 5
                            _transformedVector(_termIndex) = _designMatrix(5, _colScanIndex)
                        Case 6
                            _transformedVector(_termIndex) = _responseValue * _yValue
                        Case 7
                            _transformedVector(_termIndex) = _responseValue * _designMatrix(2, _colScanIndex)
                        Case 8
                            _transformedVector(_termIndex) = _responseValue * _designMatrix(3, _colScanIndex)
                        Case 9
                            _transformedVector(_termIndex) = _responseValue * _designMatrix(4, _colScanIndex)
                        Case 10
                            _transformedVector(_termIndex) = _responseValue * _designMatrix(5, _colScanIndex)
                    End Select
                Next _termIndex
                _transformedVector(_responseIndex) = _responseValue
            Else
                _transformedVector(_responseIndex) = -1.7E+308
            End If
            If _transformedVector(_responseIndex) <> -1.7E+308 Then
                ' One-pass running update; meanValue holds the same row count as activeCount, but
                ' as a Double for division.
                _activeCount = _activeCount + 1
                _meanValue = _meanValue + 1
                For _termIndex = 1 To _responseIndex
                    _currentValue = _transformedVector(_termIndex)
                    If _activeCount > 1 Then
                        ' For rows j >= k this adds (n-1)/n times (x_k - m_k)(x_j - m_j) using the
                        ' old means. For values 2 then 4, the first pass sets the mean to 2; the
                        ' second gives delta 1 and step 1, adds 1 x (4 - 2) = 2, the sum of
                        ' squared deviations, and moves the mean to 3.
                        _deltaValue = (_currentValue - _workVector(_termIndex)) / _meanValue
                        _stepSize = (_meanValue - 1.0) * _deltaValue
                        For _rowScanIndex = _termIndex To _responseIndex
                            _matrixRow = FitRoutines.TriangularIndex(_rowScanIndex, _termIndex)
                            _normalMatrix(_matrixRow) = _normalMatrix(_matrixRow) + _stepSize * (_transformedVector(_rowScanIndex) - _workVector(_rowScanIndex))
                        Next _rowScanIndex
                    Else
                        'First pass
                        _deltaValue = (_currentValue - _workVector(_termIndex)) / _meanValue
                    End If
                    ' The mean moves only after its cross products are updated, so every product
                    ' for this row uses pre-row means.
                    _workVector(_termIndex) = _workVector(_termIndex) + _deltaValue
                Next _termIndex
            End If
        Next _colScanIndex
        Call ChartHelpers.PollForCancel()

        'Save NumObs.
        _observationTotal = _activeCount

        'Reinitialize the parameter arrays.
        _responseIndex = _predictorCount + 1
        ' Beta's upper bound of responseIndex leaves a spare slot that FitAndShiftCoefficients
        ' fills when it shifts coefficients up.
        _fitState.FPT.Beta = New Double(_responseIndex) {}
        _fitState.FPT.Gradient = New Double(_triangularCount) {}
        _varianceVector = New Double(_responseIndex) {}

        'Set up the various pointers.
        _gradientLength = FitRoutines.TriangularIndex(_responseIndex, _responseIndex)

        For _termIndex = 1 To _responseIndex
            ' A diagonal below Azero means a term or the response barely varies over the kept
            ' rows, so the fit stops with a message naming that index; this runs before the
            ' row-count check.
            If _normalMatrix(FitRoutines.TriangularIndex(_termIndex, _termIndex)) < _fitState.FPT.Azero Then
                'Write a message.
                _errorMessage = StringTable.ReadString(945407) & CStr(_termIndex) & StringTable.ReadString(954620)
                Exit Sub
            End If
        Next _termIndex
        Call ChartHelpers.PollForCancel()

        For _termIndex = 0 To _gradientLength
            ' Elimination works on this copy in Gradient; normalMatrix itself is left unchanged
            ' until it is freed.
            _fitState.FPT.Gradient(_termIndex) = _normalMatrix(_termIndex)
        Next _termIndex
        Call ChartHelpers.PollForCancel()

        _packedSize = FitRoutines.TriangularIndex(_responseIndex, _responseIndex)

        ' At least one more complete row than there are predictors is required.
        If _activeCount < _predictorCount + 1 Then
            _errorMessage = StringTable.ReadString(840445)
            Exit Sub
        End If

        'Perform Gaussian elimination.
        For _innerIndex = 2 To _responseIndex
            ' Each earlier pivot c removes its share from column i, rows i to responseIndex; the
            ' response row is included, so its entries become the reduced right-hand side for
            ' back-substitution.
            _previousIndex = _innerIndex - 1
            For _colScanIndex = 1 To _previousIndex
                _diagonalIndex = FitRoutines.TriangularIndex(_colScanIndex, _colScanIndex)
                ' A pivot at or below Azero is zeroed and contributes a factor of 0, so a term
                ' nearly collinear with earlier ones drops out instead of dividing by a tiny
                ' value.
                If _fitState.FPT.Gradient(_diagonalIndex) <= _fitState.FPT.Azero Then
                    _fitState.FPT.Gradient(_diagonalIndex) = 0.0
                    _sweepFactor = 0.0
                Else
                    _pivotIndex = FitRoutines.TriangularIndex(_innerIndex, _colScanIndex)
                    _sweepFactor = _fitState.FPT.Gradient(_pivotIndex) / _fitState.FPT.Gradient(_diagonalIndex)
                End If
                For _termIndex = _innerIndex To _responseIndex
                    _matrixRow = FitRoutines.TriangularIndex(_termIndex, _innerIndex)
                    _matrixColumn = FitRoutines.TriangularIndex(_termIndex, _colScanIndex)
                    _fitState.FPT.Gradient(_matrixRow) = _fitState.FPT.Gradient(_matrixRow) - _fitState.FPT.Gradient(_matrixColumn) * _sweepFactor
                Next _termIndex
            Next _colScanIndex
        Next _innerIndex
        Call ChartHelpers.PollForCancel()

        'Obtain betas by backsubstitution.
        For _termIndex = _predictorCount To 1 Step -1
            ' Working from the last predictor down, beta_k = (G(r,k) minus the sum over j > k of
            ' beta_j G(j,k)) / G(k,k); descending order means every later beta is already known.
            _parameterIndex = FitRoutines.TriangularIndex(_termIndex, _termIndex)
            _fitState.FPT.Beta(_termIndex) = 0.0
            ' A zero pivot leaves this beta at 0.
            If _fitState.FPT.Gradient(_parameterIndex) <= _fitState.FPT.Azero Then
                'Zero gradient entry.
                _fitState.FPT.Gradient(_parameterIndex) = 0.0
            Else
                _fitState.FPT.Beta(_termIndex) = _fitState.FPT.Gradient(FitRoutines.TriangularIndex(_responseIndex, _termIndex)) / _fitState.FPT.Gradient(_parameterIndex)
                If _termIndex <> _predictorCount Then
                    _nextIndex = _termIndex + 1
                    For _innerIndex = _nextIndex To _predictorCount
                        _fitState.FPT.Beta(_termIndex) = _fitState.FPT.Beta(_termIndex) - _fitState.FPT.Beta(_innerIndex) * _fitState.FPT.Gradient(FitRoutines.TriangularIndex(_innerIndex, _termIndex)) / _fitState.FPT.Gradient(_parameterIndex)
                    Next _innerIndex
                End If
            End If
        Next _termIndex
        Call ChartHelpers.PollForCancel()

        'For constant function.
        _fitState.FPT.Beta(0) = _workVector(_responseIndex)
        ' Intercept is the response mean minus each predictor mean times its slope: a response
        ' mean of 10 with one predictor of mean 2 and slope 3 gives 4. Slopes below Azero are
        ' zeroed first, so they add nothing.
        For _termIndex = 1 To _predictorCount
            If System.Math.Abs(_fitState.FPT.Beta(_termIndex)) < _fitState.FPT.Azero Then _fitState.FPT.Beta(_termIndex) = 0.0
            _fitState.FPT.Beta(0) = _fitState.FPT.Beta(0) - _workVector(_termIndex) * _fitState.FPT.Beta(_termIndex)
        Next _termIndex
        If System.Math.Abs(_fitState.FPT.Beta(0)) < _fitState.FPT.Azero Then _fitState.FPT.Beta(0) = 0.0

        ' Work arrays are shrunk, and Gradient is cut to one element so the packed matrix does not
        ' stay in the fit state.
        ReDim _normalMatrix(0)
        ReDim _workVector(0)
        ReDim _fitState.FPT.Gradient(0)
        Call ChartHelpers.PollForCancel()
    End Sub

    Private Sub FitAndShiftCoefficients()
        RunLinearFit()
        ' A non-empty message comes from RunLinearFit; bounds and coefficients are then left
        ' untouched.
        If Len(_errorMessage) > 0 Then Exit Sub 'error
        _fitState.FPT.NumParms = _predictorCount + 1
        InitializeBounds()

        ' Descending order moves each value before it is overwritten: with two predictors, Beta(3)
        ' takes Beta(2), Beta(2) takes Beta(1), Beta(1) takes Beta(0), then Beta(0) is cleared.
        For _termIndex = _fitState.FPT.NumParms To 1 Step -1
            _fitState.FPT.Beta(_termIndex) = _fitState.FPT.Beta(_termIndex - 1)
            ' The sign flips where the source term's code is above 5, the terms multiplied by the
            ' response value.
            If _fitState.FPT.Model1(_termIndex - 1) > 5 Then
                _fitState.FPT.Beta(_termIndex) = -_fitState.FPT.Beta(_termIndex)
            End If
        Next _termIndex
        _fitState.FPT.Beta(0) = 0.0
    End Sub

    Private Sub InitializeBounds()
        ' The bound arrays and FixedBound need an upper bound of at least NumParms; each parameter
        ' gets limits of -1E+119 and 1E+119 and a FixedBound of 1.
        For _termIndex = 1 To _fitState.FPT.NumParms
            _upperBoundVector(_termIndex) = -1.0E+119
            _altVector(_termIndex) = 1.0E+119

            _fitState.FPT.FixedBound(_termIndex) = 1.0
        Next _termIndex
    End Sub

    Private Sub ClearState()
    End Sub

    Private Sub ReadObservations()
        _termCount = 2
        ReDim _valueTypes(_termCount)
        _valueTypes(1).VarNo = _dfNumerator
        _valueTypes(2).VarNo = _selectedIndex
        _nonEmptyRowCount = ProcDataHelpers.GetNonEmptyRowCount()
        ' The row count becomes the largest last-filled row among the tracked variables; it is a
        ' row span, so it can exceed the complete rows RunLinearFit keeps.
        _seriesCount = ProcDataHelpers.FindLastFilledRow(_selectedIndex, _nonEmptyRowCount)
        For _termIndex = 1 To _termCount
            _dimensionLimit = ProcDataHelpers.FindLastFilledRow(_valueTypes(_termIndex).VarNo, _nonEmptyRowCount)
            If _dimensionLimit > _seriesCount Then
                _seriesCount = _dimensionLimit
            End If
        Next _termIndex

        'Load the dimensioning variable array.
        _sampleCounter = 1
        ' A one-element column list holding dfNumerator; reading it back leaves dfNumerator
        ' unchanged.
        ReDim _printColumns(_sampleCounter)
        _sampleCounter = 0
        _printColumns(1) = _dfNumerator
        _dfNumerator = _printColumns(1)
        With _fitState.FPT
            .LabX = ProcDataHelpers.FormatValueLabel(_printRow, 0, 0, _dfNumerator)
        End With
        _fitState.FPT.NumObs = _seriesCount

        ' Fewer than two rows sets the error message and leaves NumObs at that value.
        If _fitState.FPT.NumObs < 2 Then
            _errorMessage = StringTable.ReadString(954796)
            Exit Sub
        End If
    End Sub

End Class
End Namespace
