' Fits model parameters by a Marquardt-style damped least-squares iteration with per-parameter
' bounds, working entirely through shared class fields. Each pass builds forward-difference
' gradients for every observation and accumulates a packed lower-triangular normal matrix and a
' gradient vector. It then adds damping to a saved copy of that matrix, solves it by Cholesky and
' takes a step clipped to the bounds. A lower sum of squares rescales the damping and rebuilds the
' equations at the new point. A failed factorization, an uphill direction or a higher sum of
' squares grows the damping and retries, and the weight array serves both as a mask and as markers
' for parameters held at a bound.
Namespace Reporting
Partial Friend NotInheritable Class ParameterOptimizer

    Private Sub RunIterations()

        '   Marquardt Algorithm
        '   -------------------
        _decimalScale = 10
        ' The packed triangle size is p(p+1)/2, so 3 parameters give an NM of 6. Arrays are used
        ' from index 1, so element 0 stays unused.
        _plotParams.NM = CInt(_plotParams.NumParms * (_plotParams.NumParms + 1) / 2)
        ReDim _normalMatrix(_plotParams.NM)
        ReDim _prevSolution(_plotParams.NM)
        ReDim _directionVector(_plotParams.NumParms)
        ReDim _workVector(_plotParams.NumParms)
        ReDim _gradientVector(_plotParams.NumParms)
        ComputeSumsOfSquares()

        _reportWriter.FirstSectionTitle = 1
        ' Fewer usable observations than parameters leaves the system underdetermined, so the
        ' routine stops with an error before any iteration.
        If _plotParams.NumNmObs < _plotParams.NumParms Then
            _errorMessage = GlobalSettings.UpdateMessages(588)
            Exit Sub
        End If

        '   Loop back here to try new lambda
        '   --------------------------------
TryNewLambda:

        ' Re-entered after each accepted step, where the damping term _convergenceTol is rescaled
        ' by _decayFactor / _shrinkFactor; the loop end multiplies it by _shrinkFactor instead.
        _convergenceTol = _decayFactor * _convergenceTol / _shrinkFactor

        ChartHelpers.PollForCancel()
        ' The sum of squares at the current parameters is kept as the baseline that a trial step
        ' must beat in the acceptance test below.
        _plotParams.SumSquares = _plotParams.SSError

        '   Normal equations
        '   ----------------
        WriteSummaryRow()

        ' The gradient vector and normal matrix are rebuilt from zero at every new linearization
        ' point.
        ReDim _workVector(_plotParams.NumParms)
        ReDim _normalMatrix(_plotParams.NM)
        _zeroCount = 0
        For _obsCursor = 1 To _plotParams.NumObs
            If _obsCursor Mod 100 = 0 Then ChartHelpers.PollForCancel()
            UpdateObservationState()
        Next _obsCursor
        ChartHelpers.PollForCancel()

        ' Forward-difference step: with _decimalScale 10 and a _tolerance of 1E-8, _stepScale is
        ' 1E-3, so a parameter of 2 is nudged by 1E-3 * (2 + 1E-3), about 0.002.
        _stepScale = _decimalScale * System.Math.Sqrt(_tolerance)
        For _obsCursor = 1 To _plotParams.NumObs
            If _obsCursor Mod 50 = 0 Then ChartHelpers.PollForCancel()

            ' The unperturbed values for this observation are saved here and restored after the
            ' parameter loop, since the perturbed UpdateObservationState calls below may change
            ' these entries.
            _currentY = _responseVector(_obsCursor)
            _previousY = _upperBounds(_obsCursor)

            For _paramCursor = 1 To _plotParams.NumParms
                ' Parameters with weight 0 get no difference quotient.
                If _weightVector(_paramCursor) = 0 Then Continue For
                _tempValue = _solutionVector(_paramCursor)
                _stepSize = _stepScale * (System.Math.Abs(_tempValue) + _stepScale)
                _solutionVector(_paramCursor) = _solutionVector(_paramCursor) + _stepSize
                UpdateObservationState()
                ' -1.7E+308 marks a response that could not be evaluated; if either end is
                ' missing, the derivative is set to zero rather than to a huge quotient.
                If Not (_responseVector(_obsCursor) = -1.7E+308 Or _currentY = -1.7E+308) Then
                    _gradientVector(_paramCursor) = (_currentY - _responseVector(_obsCursor)) / _stepSize
                Else
                    _gradientVector(_paramCursor) = 0.0#
                End If
                ' The parameter is restored exactly, so each later column is differenced about the
                ' same point.
                _solutionVector(_paramCursor) = _tempValue
            Next _paramCursor

            _responseVector(_obsCursor) = _currentY
            _upperBounds(_obsCursor) = _previousY

            ' Only evaluable observations contribute. Row c of the lower triangle starts after
            ' c(c-1)/2 packed entries, so for c = 3 the entries go to slots 4, 5 and 6, with slot
            ' 6 being the diagonal.
            If _responseVector(_obsCursor) <> -1.7E+308 Then
                For _columnCursor = 1 To _plotParams.NumParms
                    _workVector(_columnCursor) = _workVector(_columnCursor) - _gradientVector(_columnCursor) * _responseVector(_obsCursor)
                    _packedIndex = CInt(_columnCursor * (_columnCursor - 1) / 2)
                    For _innerCursor = 1 To _columnCursor
                        _normalMatrix(_packedIndex + _innerCursor) = _normalMatrix(_packedIndex + _innerCursor) + _gradientVector(_columnCursor) * _gradientVector(_innerCursor)
                    Next _innerCursor
                Next _columnCursor
            End If

        Next _obsCursor

        _reportCounter = _reportCounter + 1
        StyleMapper.AppendLine(_outputPanel.RichTextBox_Notes, GlobalSettings.UpdateMessages(589) + _
                StringTable.ReadString(50523) + CStr(_reportCounter))

        '   NM - No. of parameters squared = 1/2 p(p+1). Copy the (upper triangular)
        '   normal matrix (in upper triangular form) to avoid spoiling the Hessian.
        For _columnCursor = 1 To _plotParams.NM
            ' Each retry in the loop below rebuilds the damped matrix from this undamped copy, so
            ' the costly gradient passes run only once per linearization point.
            _prevSolution(_columnCursor) = _normalMatrix(_columnCursor)
        Next _columnCursor
        '   Save current parameters
        For _columnCursor = 1 To _plotParams.NumParms
            ' _deltaVector holds the base point from which every trial step and every rollback is
            ' taken.
            _deltaVector(_columnCursor) = _solutionVector(_columnCursor)
        Next _columnCursor
        '   Set to do gmoves where param masked
        For _columnCursor = 1 To _plotParams.NumParms
            ' Negative weights mark a parameter held at a bound: -2 after reaching _oldSolution
            ' and -1 after reaching _upperLimit, both set at the acceptance test. Adding 1.5 gives
            ' -0.5 or 0.5, so a -2 parameter is released when its _workVector entry is negative
            ' and a -1 parameter when it is positive; otherwise its entry is zeroed.
            If _weightVector(_columnCursor) < 0 Then
                If (_weightVector(_columnCursor) + 1.5) * _workVector(_columnCursor) > 0 Then
                    '   Neg G same as setting Mask(J) to 1
                    _weightVector(_columnCursor) = 1
                    If _verboseFlag = 1 Then AutoReportModule.WriteRow3(StringTable.ReadString(954924) + _paramLabels(_columnCursor), 0, _reportWriter, False, False, "", StringTable.ReadString(50523), 0)
                Else
                    _workVector(_columnCursor) = 0
                End If
            End If
        Next _columnCursor

        ChartHelpers.PollForCancel()

        '   NORMALIZE MATRIX BY DIAGONALS
        '   -----------------------------
        Do
            ChartHelpers.PollForCancel()
            For _columnCursor = 1 To _plotParams.NumParms
                ' c(c+1)/2 is the diagonal slot of row c, and the c-1 slots just before it hold
                ' that row's off-diagonals, which are copied unchanged.
                _packedIndex = CInt(_columnCursor * (_columnCursor + 1) / 2)
                ' For damping, the diagonal is scaled by 1 + lambda and _ridgeLambda * lambda is
                ' added, so a zero diagonal still turns positive when _ridgeLambda is positive.
                _normalMatrix(_packedIndex) = _prevSolution(_packedIndex) * (1 + _convergenceTol) + _ridgeLambda * _convergenceTol
                '   Set up right-hand side vector for the solution
                _directionVector(_columnCursor) = -_workVector(_columnCursor)
                If _columnCursor > 1 Then
                    _shiftedIndex = _columnCursor - 1
                    For _loopIndex = 1 To _shiftedIndex
                        _normalMatrix(_packedIndex - _loopIndex) = _prevSolution(_packedIndex - _loopIndex)
                    Next _loopIndex
                End If
            Next _columnCursor

            ' The flag is cleared before each factorization, so a nonzero value afterwards
            ' reflects only this attempt.
            _plotParams.CantCompute = 0

            '   Find parameter increments
            '   --------------------------------------------
            FitRoutines.CholeskyDecompose(_plotParams.NumParms, _plotParams.CantCompute, _ssTemp, _weightVector, _normalMatrix)

            ChartHelpers.PollForCancel()

            ' A failed factorization is only reported; control falls through to the damping
            ' increase at the loop end and retries.
            If _plotParams.CantCompute <> 0 Then
                If _verboseFlag = 1 Then AutoReportModule.WriteRow3(_uiLabels(48), 0, _reportWriter, False, False, "", StringTable.ReadString(50523), 0)
            Else
                FitRoutines.SolveCholesky(_plotParams.NumParms, _plotParams.NM, _ssTemp, _weightVector, _normalMatrix, _directionVector)
                ChartHelpers.PollForCancel()

                '   Solution succeeded. Check if convergence obtained.
                _predictedValue = 0.0#
                For _columnCursor = 1 To _plotParams.NumParms
                    ' Only parameters with weight 1 move, while masked and bound-held ones get a
                    ' zero step.
                    If _weightVector(_columnCursor) <> 1 Then _directionVector(_columnCursor) = 0.0#
                    _predictedValue = _predictedValue + _workVector(_columnCursor) * _directionVector(_columnCursor)
                Next _columnCursor

                '   _predictedValue = -Deriv*Delta, must be <= 0.
                If _predictedValue <= 0.0# Then
                    ' The step length starts as a full step of 1 and is cut to the smallest
                    ' candidate, so no moving parameter passes its bound.
                    _initialStep = 1.0#
                    _bestStep = _initialStep
                    For _columnCursor = 1 To _plotParams.NumParms
                        If _directionVector(_columnCursor) < 0 Then
                            ' For a downward move, the candidate is the distance to the lower
                            ' bound _oldSolution divided by the step size. It is computed in logs,
                            ' so a ratio beyond e^400 is capped at 1.7E+308. Example: base 2,
                            ' bound 1 and direction -4 give 0.25, which lands exactly on 1.
                            _absDiff = Math.Abs(_oldSolution(_columnCursor) - _deltaVector(_columnCursor))
                            _absStep = Math.Abs(_directionVector(_columnCursor))
                            If _absDiff = 0.0# Then
                                _candidateStep = 0
                            Else
                                _logNumerator = Math.Log(_absDiff)
                                If _absStep = 0.0# Then
                                    _logDenominator = -1.7E+308
                                Else
                                    _logDenominator = Math.Log(_absStep)
                                End If
                                If _logNumerator - _logDenominator < 400.0# Then
                                    _candidateStep = Math.Exp(_logNumerator - _logDenominator)
                                Else
                                    _candidateStep = 1.7E+308
                                End If
                            End If
                            ' The sign product is +1 while the base point lies inside the bound
                            ' and becomes negative when it lies beyond it.
                            _candidateStep = _candidateStep * System.Math.Sign(_directionVector(_columnCursor)) * System.Math.Sign(_oldSolution(_columnCursor) - _deltaVector(_columnCursor))
                        ElseIf _directionVector(_columnCursor) > 0 Then
                            ' An upward move uses the same ratio, measured against _upperLimit.
                            _absDiff = Math.Abs(_upperLimit(_columnCursor) - _deltaVector(_columnCursor))
                            _absStep = Math.Abs(_directionVector(_columnCursor))
                            If _absDiff = 0.0# Then
                                _candidateStep = 0
                            Else
                                _logNumerator = Math.Log(_absDiff)
                                If _absStep = 0.0# Then
                                    _logDenominator = -1.7E+308
                                Else
                                    _logDenominator = Math.Log(_absStep)
                                End If
                                If _logNumerator - _logDenominator < 400.0# Then
                                    _candidateStep = Math.Exp(_logNumerator - _logDenominator)
                                Else
                                    _candidateStep = 1.7E+308
                                End If
                            End If
                            _candidateStep = _candidateStep * System.Math.Sign(_directionVector(_columnCursor)) * System.Math.Sign(_upperLimit(_columnCursor) - _deltaVector(_columnCursor))
                        End If
                        If _directionVector(_columnCursor) <> 0.0# AndAlso _bestStep >= _candidateStep Then _bestStep = _candidateStep
                    Next _columnCursor
                    If _bestStep < _initialStep Then
                        If _verboseFlag = 1 Then AutoReportModule.WriteRow3(StringTable.ReadString(954961) + CStr(CSng(_bestStep)) + StringTable.ReadString(955002), 0, _reportWriter, False, False, "", StringTable.ReadString(50523), 0)
                    End If

                    '   Get new parameters (new PTO set in SS if smaller)
                    '   -------------------------------------------------
                    _maskedCount = 0
                    For _columnCursor = 1 To _plotParams.NumParms
                        If _weightVector(_columnCursor) = 0 Then Continue For
                        _solutionVector(_columnCursor) = _deltaVector(_columnCursor) + _bestStep * _directionVector(_columnCursor)
                        ' The values are compared in single precision after adding _decimalScale
                        ' (10), so a change below roughly 1E-6 vanishes and the parameter counts
                        ' as unchanged.
                        If CSng(_solutionVector(_columnCursor) + _decimalScale) = CSng(_deltaVector(_columnCursor) + _decimalScale) Then
                            '   Change in the parameter is negligible, so ignore change.
                            _solutionVector(_columnCursor) = _deltaVector(_columnCursor)
                            _maskedCount = _maskedCount + 1
                        End If
                    Next _columnCursor
                    ChartHelpers.PollForCancel()

                    ' The fit stops when the count of unchanged parameters equals NumParms -
                    ' NumParmsNotMasked, and the pass counter is decremented before leaving.
                    If _maskedCount = _plotParams.NumParms - _plotParams.NumParmsNotMasked Then
                        If _verboseFlag = 1 Then AutoReportModule.AddBottomInfo1Parts(_uiLabels(22), 0, _reportWriter, 0)
                        _reportCounter = _reportCounter - 1
                        Exit Sub
                    End If

                    ' At the pass limit, the trial step is discarded and the base parameters are
                    ' restored before leaving.
                    If _reportCounter > _maxPasses Then
                        For _columnCursor = 1 To _plotParams.NumParms
                            _solutionVector(_columnCursor) = _deltaVector(_columnCursor)
                        Next _columnCursor
                        _reportCounter = _reportCounter - 1
                        If _verboseFlag = 1 Then AutoReportModule.AddBottomInfo1Parts(_uiLabels(23), 0, _reportWriter, 0)
                        Exit Sub
                    End If

                    '   Check for convergence to lower SS
                    '   ---------------------------------
                    ComputeSumsOfSquares()
                    ' ComputeSumsOfSquares reports failure through CantCompute, which ends the fit
                    ' with an error.
                    If _plotParams.CantCompute <> 0 Then
                        _errorMessage = GlobalSettings.UpdateMessages(590)
                        Exit Sub
                    End If

                    '   Check for change in parameters after convergence to
                    '   lower SS to ensure parameters change
                    '   -----------------------------------------------------------
                    If _plotParams.SSError < _plotParams.SumSquares Then
                        ' After an accepted step, parameters within _tolerance * (|bound| +
                        ' _tolerance) of a bound are marked -2 for the lower bound or -1 for the
                        ' upper bound, for release by the sign test above. The equations are then
                        ' rebuilt at the new point.
                        For _columnCursor = 1 To _plotParams.NumParms
                            If _weightVector(_columnCursor) <= 0 Then Continue For
                            If _solutionVector(_columnCursor) - _oldSolution(_columnCursor) <= _tolerance * (Math.Abs(_oldSolution(_columnCursor)) + _tolerance) Then
                                If _verboseFlag = 1 Then AutoReportModule.WriteRow3(_uiLabels(24) + StringTable.ReadString(50523) + _paramLabels(_columnCursor), 0, _reportWriter, False, False, "", StringTable.ReadString(50523), 0)
                                _weightVector(_columnCursor) = -2
                            End If
                            If _upperLimit(_columnCursor) - _solutionVector(_columnCursor) <= _tolerance * (Math.Abs(_upperLimit(_columnCursor)) + _tolerance) Then
                                If _verboseFlag = 1 Then AutoReportModule.WriteRow3(_uiLabels(25) + StringTable.ReadString(50523) + _paramLabels(_columnCursor), 0, _reportWriter, False, False, "", StringTable.ReadString(50523), 0)
                                _weightVector(_columnCursor) = -1
                            End If
                        Next _columnCursor
                        GoTo TryNewLambda
                    End If
                End If
            End If

            ' With no improvement, an uphill direction or a failed factorization, the damping
            ' grows and the retry starts again from the saved matrix; a nonpositive product resets
            ' it to _tolerance.
            _convergenceTol = _convergenceTol * _shrinkFactor
            If _convergenceTol <= 0 Then _convergenceTol = _tolerance
        Loop
    End Sub

End Class
End Namespace
