' Fits a linear least-squares model over up to four predictor columns and writes the fitted
' coefficients into the model text. CountObservations sets _plotParams.NumObs from the last filled
' row. SolveLeastSquares builds each row's term products, accumulates running means and a packed
' triangle of centered cross-products, reduces that triangle by elimination, back-substitutes the
' coefficients into _solutionVector and puts the intercept in slot 0. BuildModelLabels reads
' _solutionVector, so it needs a finished solve. Failures set _errorMessage and return early.
Namespace Reporting
Partial Friend NotInheritable Class ParameterOptimizer

    ''' <summary>
    ''' Rewrites _plotParams.Mdl in place: each parameter label wrapped in string-table entries
    ''' 37525 and 37224 is replaced by its solved coefficient inside the same delimiters. With
    ''' _printDecimals = 2 the value is first narrowed to Single, which prints fewer significant
    ''' digits.
    ''' </summary>
    Private Sub BuildModelLabels()

        For _loopIndex = 1 To _plotParams.NumParms
            If _printDecimals = 2 Then
                _plotParams.Mdl = ListSamples.ReplaceWithMode(0, _plotParams.Mdl, StringTable.ReadString(37525) & _paramLabels(_loopIndex) & StringTable.ReadString(37224), StringTable.ReadString(37525) & CStr(CSng(_solutionVector(_loopIndex))) & StringTable.ReadString(37224))
            Else
                _plotParams.Mdl = ListSamples.ReplaceWithMode(0, _plotParams.Mdl, StringTable.ReadString(37525) & _paramLabels(_loopIndex) & StringTable.ReadString(37224), StringTable.ReadString(37525) & _solutionVector(_loopIndex) & StringTable.ReadString(37224))
            End If
        Next

        ' Chr(84 + i) gives the letters U, V, W and X for positions 1 to 4. The letter for each
        ' active position is replaced by its transformed label, which is left bare when the
        ' transform number is 6 and wrapped in the delimiters otherwise.
        For _loopIndex = 1 To 4
            If _termOrder(_loopIndex) > 0 Then
                If _plotParams.Xtransnos(_loopIndex) = 6 Then
                    _plotParams.Mdl = ListSamples.ReplaceWithMode(0, _plotParams.Mdl, CStr(Chr(84 + _loopIndex)), _plotParams.LabTranXs(_loopIndex))
                Else
                    _plotParams.Mdl = ListSamples.ReplaceWithMode(0, _plotParams.Mdl, CStr(Chr(84 + _loopIndex)), StringTable.ReadString(37525) & _plotParams.LabTranXs(_loopIndex) & StringTable.ReadString(37224))
                End If
            End If
        Next

        ' A last fixed substitution between two string-table entries is applied to the whole model
        ' text.
        _plotParams.Mdl = ListSamples.ReplaceWithMode(0, _plotParams.Mdl, StringTable.ReadString(954608), StringTable.ReadString(954615))

    End Sub
    Private Sub SolveLeastSquares()
        ' n(n-1)/2 + n = n(n+1)/2 is the size of a packed symmetric triangle with its diagonal.
        ' For 4 parameters that is 6 + 4 = 10.
        NumCrossTerms = CInt((_plotParams.NumParms * (_plotParams.NumParms - 1)) / 2 + _plotParams.NumParms)
        ReDim _normalMatrix(NumCrossTerms)
        ReDim _prevSolution(_plotParams.NumParms)
        _obsUsed = 0
        _obsWeightSum = 0
        ReDim _termProducts(_plotParams.NumParms)
        For _obsCursor = 1 To _plotParams.NumObs
            ' ChartHelpers.PollForCancel is called on every 50th row, and again between the later
            ' stages.
            If _obsCursor Mod 50 = 0 Then ChartHelpers.PollForCancel()
            If _termOrder(1) > 0 Then _rowDelta(1) = _xValues(_obsCursor)
            If _termOrder(2) > 0 Then _rowDelta(2) = _yValues(_obsCursor)
            If _termOrder(3) > 0 Then _rowDelta(3) = _xSquares(_obsCursor)
            If _termOrder(4) > 0 Then _rowDelta(4) = _yPowers(_obsCursor)
            _rowDelta(5) = _obsMeasures(_obsCursor)
            If _rowRemoveFlags(_obsCursor) = 0 Then
                For _loopIndex = 1 To _totalTermCount
                    _termProducts(_loopIndex) = 1
                    For _termLoopIndex = 1 To 4
                        ' Each term is the product of the predictors raised to the absolute value
                        ' of their exponents, so an exponent of -2 squares rather than divides.
                        ' Exponent 1 skips the power operator.
                        _termExponent = Math.Abs(_termExponents(_termLoopIndex, _loopIndex))
                        If _termExponent = 1 Then
                            _termProducts(_loopIndex) = _termProducts(_loopIndex) * _rowDelta(_termLoopIndex)
                        ElseIf _termExponent <> 0 Then
                            _termProducts(_loopIndex) = _termProducts(_loopIndex) * _rowDelta(_termLoopIndex) ^ _termExponent
                        End If
                    Next

                    ' A nonzero entry in row 0 of _termExponents converts to True, and the term is
                    ' then also multiplied by the measure.
                    If _termExponents(0, _loopIndex) Then
                        _termProducts(_loopIndex) = _termProducts(_loopIndex) * _rowDelta(5)
                    End If

                Next
                ' The response goes in the last slot. Rows flagged for removal get the -1.7E+308
                ' sentinel instead, and the next test skips them.
                _termProducts(_plotParams.NumParms) = _rowDelta(5)
            Else
                _termProducts(_plotParams.NumParms) = -1.7E+308
            End If

            If _termProducts(_plotParams.NumParms) <> -1.7E+308 Then
                _obsUsed = _obsUsed + 1
                ' _obsWeightSum grows by 1 with _obsUsed, so both act as the row count n.
                _obsWeightSum = _obsWeightSum + 1
                For _loopIndex = 1 To _plotParams.NumParms
                    _yCurrent = _termProducts(_loopIndex)
                    ' One-pass update: _prevSolution holds running means and _normalMatrix sums
                    ' products of deviations. With the old mean, delta is (x - mean)/n and the
                    ' gain is (n - 1)·delta. For values 2 then 6, the second row gives delta 2 and
                    ' gain 2, adding 2·(6 - 2) = 8, the squared deviations from mean 4. Means for
                    ' later columns j are updated later in this loop, so the inner sum uses their
                    ' old values as required.
                    If _obsUsed > 1 Then
                        _deltaY = (_yCurrent - _prevSolution(_loopIndex)) / _obsWeightSum
                        _stepGain = (_obsWeightSum - 1) * _deltaY
                        For _rowCursorB = _loopIndex To _plotParams.NumParms
                            _columnIndex = FitRoutines.TriangularIndex(_rowCursorB, _loopIndex)
                            _normalMatrix(_columnIndex) = _normalMatrix(_columnIndex) + _stepGain * (_termProducts(_rowCursorB) - _prevSolution(_rowCursorB))
                        Next
                    Else
                        _deltaY = (_yCurrent - _prevSolution(_loopIndex)) / _obsWeightSum
                    End If
                    _prevSolution(_loopIndex) = _prevSolution(_loopIndex) + _deltaY
                Next
            End If
        Next

        _usedObsCount = _obsUsed
        ChartHelpers.PollForCancel()
        ReDim _solutionVector(_plotParams.NumParms)
        ReDim _workVector(NumCrossTerms)
        ReDim _cooksVector(_plotParams.NumParms)
        ' _rankResult is the packed position of the last diagonal and bounds the copy below.
        _rankResult = FitRoutines.TriangularIndex(_plotParams.NumParms, _plotParams.NumParms)

        For _loopIndex = 1 To _plotParams.NumParms
            ' A diagonal below Azero means a column, the response included, barely varies about
            ' its mean. The error names that index and the solve stops.
            If _normalMatrix(FitRoutines.TriangularIndex(_loopIndex, _loopIndex)) < _plotParams.Azero Then
                _errorMessage = StringTable.ReadString(945407) & _loopIndex & StringTable.ReadString(954620)
                Return
            End If
        Next

        ChartHelpers.PollForCancel()
        ' Elimination works on this copy, not on _normalMatrix.
        For _loopIndex = 0 To _rankResult
            _workVector(_loopIndex) = _normalMatrix(_loopIndex)
        Next

        _reduceCount = FitRoutines.TriangularIndex(_plotParams.NumParms, _plotParams.NumParms)

        ' There must be more used rows than _totalTermCount, or the error is set and nothing is
        ' solved.
        If _obsUsed < _totalTermCount + 1 Then
            _errorMessage = StringTable.ReadString(840445)
            Return
        End If

        ' Gaussian elimination on the packed matrix: each later column c has the multiple
        ' W(c,k)/W(k,k) of every earlier column k subtracted from its entries at or below c. A
        ' pivot at or below Azero is zeroed and gives ratio 0, so that term later gets a zero
        ' coefficient.
        For _columnCursor = 2 To _plotParams.NumParms
            _previousColumn = _columnCursor - 1

            For _innerCursor = 1 To _previousColumn
                _pivotIndex = FitRoutines.TriangularIndex(_innerCursor, _innerCursor)
                If _workVector(_pivotIndex) <= _plotParams.Azero Then
                    _workVector(_pivotIndex) = 0
                    _pivotRatio = 0
                Else
                    _pivotRow = FitRoutines.TriangularIndex(_columnCursor, _innerCursor)
                    _pivotRatio = _workVector(_pivotRow) / _workVector(_pivotIndex)
                End If

                For _loopIndex = _columnCursor To _plotParams.NumParms
                    _columnIndex = FitRoutines.TriangularIndex(_loopIndex, _columnCursor)
                    _innerIndex = FitRoutines.TriangularIndex(_loopIndex, _innerCursor)
                    _workVector(_columnIndex) = _workVector(_columnIndex) - _workVector(_innerIndex) * _pivotRatio
                Next
            Next
        Next

        ChartHelpers.PollForCancel()

        ' Back substitution from the last term: b(l) = (W(last, l) - sum of b(c)·W(c, l) for c >
        ' l) / W(l, l). The reduced response column serves as the right-hand side, and a zeroed
        ' pivot gives b(l) = 0.
        For _loopIndex = _totalTermCount To 1 Step -1
            _rowIndex = FitRoutines.TriangularIndex(_loopIndex, _loopIndex)
            _solutionVector(_loopIndex) = 0
            If _workVector(_rowIndex) <= _plotParams.Azero Then
                _workVector(_rowIndex) = 0
            Else
                _solutionVector(_loopIndex) = _workVector(FitRoutines.TriangularIndex(_plotParams.NumParms, _loopIndex)) / _workVector(_rowIndex)
                If _loopIndex <> _totalTermCount Then
                    _secondaryIndex = _loopIndex + 1
                    For _columnCursor = _secondaryIndex To _totalTermCount
                        _solutionVector(_loopIndex) = _solutionVector(_loopIndex) - _solutionVector(_columnCursor) * _workVector(FitRoutines.TriangularIndex(_columnCursor, _loopIndex)) / _workVector(_rowIndex)
                    Next
                End If
            End If
        Next

        ChartHelpers.PollForCancel()

        ' Fitting used deviations from the means, so the intercept is the response mean minus each
        ' term mean times its coefficient. For example, response mean 10 and one term mean 3 with
        ' coefficient 2 give 10 - 6 = 4. Coefficients below Azero in size are zeroed before they
        ' enter the sum.
        _solutionVector(0) = _prevSolution(_plotParams.NumParms)

        For _loopIndex = 1 To _totalTermCount
            If Math.Abs(_solutionVector(_loopIndex)) < _plotParams.Azero Then _solutionVector(_loopIndex) = 0
            _solutionVector(0) = _solutionVector(0) - _prevSolution(_loopIndex) * _solutionVector(_loopIndex)
        Next

        If Math.Abs(_solutionVector(0)) < _plotParams.Azero Then _solutionVector(0) = 0

        ' The work arrays are shrunk once the result is in _solutionVector.
        ReDim _normalMatrix(0)
        ReDim _prevSolution(0)
        ReDim _workVector(0)
    End Sub
    Private Sub CountObservations()

        ' NumObs becomes the latest filled row over _varIndex and each _valueTypes entry up to
        ' _maxObs, so shorter columns are read up to the longest one.
        _nonEmptyRowCount = ProcDataHelpers.GetNonEmptyRowCount()
        _lastFilledRow = ProcDataHelpers.FindLastFilledRow(_varIndex, _nonEmptyRowCount)

        For _loopIndex = 1 To _maxObs
            _variableLastRow = ProcDataHelpers.FindLastFilledRow(_valueTypes(_loopIndex).VarNo, _nonEmptyRowCount)
            If _variableLastRow > _lastFilledRow Then _lastFilledRow = _variableLastRow
        Next

        _plotParams.NumObs = _lastFilledRow
        ' Fewer than two rows sets _errorMessage.
        If _plotParams.NumObs < 2 Then
            _errorMessage = StringTable.ReadString(954796)
            Return
        End If
    End Sub
End Class
End Namespace
