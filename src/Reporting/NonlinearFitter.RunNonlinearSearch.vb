' Fits parameter values with a damped least squares search in the Levenberg-Marquardt style,
' keeping each parameter between the limits in _upperBoundVector and _altVector. Each outer pass
' evaluates residuals, forms forward-difference derivatives for every observation, and accumulates
' a gradient and a packed lower-triangular normal matrix. An inner loop then damps the diagonal by
' the trust radius, solves by Cholesky, clips the step to the limits, and accepts it only if
' SSError falls below the pass's starting SumSquares; otherwise it shrinks the radius and retries.
' The steps share state through fields: FixedBound codes (0 skipped, 1 free, -1 and -2 held at a
' limit), Beta, the trust radius and the iteration count.
Namespace Reporting
    Partial Friend NotInheritable Class NonlinearFitter

        Private Sub RunNonlinearSearch()

            ' Purpose: Runs the bounded, damped least squares search for the parameter estimates.
            '          Each iteration builds numeric derivatives, forms the packed normal matrix,
            '          solves for a search direction, limits the step to the parameter bounds,
            '          and shrinks the trust radius until the error sum of squares improves.

            _derivPrecision = 10
            ' Size of a packed lower triangle for NumParms unknowns, n(n+1)/2; for 3 parameters
            ' this is 6. The arrays below are used from index 1, so index 0 stays unused.
            _fitState.FPT.NM = CInt(_fitState.FPT.NumParms * (_fitState.FPT.NumParms + 1) / 2)
            ReDim _normalMatrix(_fitState.FPT.NM)
            ReDim _workVector(_fitState.FPT.NM)
            ReDim _directionVector(_fitState.FPT.NumParms)
            ReDim _fitState.FPT.Gradient(_fitState.FPT.NumParms)
            ReDim _stepGradient(_fitState.FPT.NumParms)
            ' Sets the SSError that the first pass copies into SumSquares as its baseline. It also
            ' runs before the observation check that follows.
            ComputeSummaryStats()

            ' Not enough observations to estimate the parameters
            If _fitState.FPT.NumNmObs < _fitState.FPT.NumParms Then
                ' The method stops before any iteration. The caller sees only _errorMessage, and
                ' Beta keeps its incoming values.
                _errorMessage = GlobalSettings.UpdateMessages(588)
                Return
            End If

            While True
                ' Runs at the start of every outer pass, including the first. The radius is
                ' multiplied by the growth factor and divided by the shrink factor. A radius of 1
                ' with factors 2 and 0.5 becomes 4, so an accepted step loosens the damping for
                ' the next pass.
                _trustRadius = _radiusGrowFactor * _trustRadius / _radiusShrinkFactor
                ChartHelpers.PollForCancel()
                ' Freezes this pass's starting error. The accept test near the end compares the
                ' trial SSError against it.
                _fitState.FPT.SumSquares = _fitState.FPT.SSError
                WriteParameterEstimates()
                ChartHelpers.PollForCancel()
                ' ReDim without Preserve gives zero-filled arrays. The gradient and normal matrix
                ' must start from zero because both are accumulated with += over the observations.
                ReDim _fitState.FPT.Gradient(_fitState.FPT.NumParms)
                ReDim _normalMatrix(_fitState.FPT.NM)
                _gradientCount = 0

                ' Compute the residuals
                For _observationIndex = 1 To _fitState.FPT.NumObs
                    ' ComputeResidual reads _observationIndex as its observation selector, so it
                    ' must only be called inside loops that set that field.
                    ComputeResidual()
                Next
                ChartHelpers.PollForCancel()

                ' Compute the numeric derivatives and accumulate the normal matrix
                _fitState.FPT.DerivStep = _derivPrecision * Math.Sqrt(_convergenceTol)
                ' The difference step scales with the square root of the tolerance. With a
                ' tolerance of 1E-8 and precision 10 it is 1E-3.
                For _observationIndex = 1 To _fitState.FPT.NumObs
                    If _observationIndex Mod 50 = 0 Then
                        ChartHelpers.PollForCancel()
                    End If
                    ' The response and weight are saved here because ComputeResidual overwrites
                    ' _responseVector for this observation (the next test reads it). They are
                    ' restored after the parameter loop.
                    _observedValue = _responseVector(_observationIndex)
                    _observedWeight = _weightVector(_observationIndex)
                    For _paramIndex = 1 To _fitState.FPT.NumParms
                        If _fitState.FPT.FixedBound(_paramIndex) <> 0 Then
                            _savedBeta = _fitState.FPT.Beta(_paramIndex)
                            ' A relative step that stays nonzero when Beta is zero. With DerivStep
                            ' 1E-3 and Beta 2, the step is 1E-3 * 2.001 = 0.002001.
                            _stepDelta = _fitState.FPT.DerivStep * (Math.Abs(_savedBeta) + _fitState.FPT.DerivStep)
                            _fitState.FPT.Beta(_paramIndex) = _fitState.FPT.Beta(_paramIndex) + _stepDelta
                            ComputeResidual()
                            ' Observations whose value equals -1.7E+308, before or after the
                            ' perturbation, get a zero derivative instead of a difference.
                            If Not (_responseVector(_observationIndex) = -1.7E+308) And Not (_observedValue = -1.7E+308) Then
                                _stepGradient(_paramIndex) = (_observedValue - _previousValue) / _stepDelta
                            Else
                                _stepGradient(_paramIndex) = 0
                            End If
                            ' Beta is restored before the next parameter is perturbed, so each
                            ' derivative changes only one parameter.
                            _fitState.FPT.Beta(_paramIndex) = _savedBeta
                        End If
                    Next
                    ' _previousValue carries this observation's unperturbed value into the
                    ' gradient sum below.
                    _previousValue = _observedValue
                    _responseVector(_observationIndex) = _observedValue
                    _weightVector(_observationIndex) = _observedWeight
                    If _responseVector(_observationIndex) <> -1.7E+308 Then
                        For _innerIndex = 1 To _fitState.FPT.NumParms
                            ' Gradient collects minus the sum of derivative times residual over
                            ' the usable observations.
                            _fitState.FPT.Gradient(_innerIndex) = _fitState.FPT.Gradient(_innerIndex) - _stepGradient(_innerIndex) * _previousValue
                            ' Row i of the packed lower triangle starts after i(i-1)/2 entries.
                            ' For i = 3 the offset is 3, so the row fills entries 4 to 6 and ends
                            ' on the diagonal.
                            _packedIndex = CInt(_innerIndex * (_innerIndex - 1) / 2)
                            For _colScanIndex = 1 To _innerIndex
                                _normalMatrix(_packedIndex + _colScanIndex) = _normalMatrix(_packedIndex + _colScanIndex) + _stepGradient(_innerIndex) * _stepGradient(_colScanIndex)
                            Next
                        Next
                    End If
                Next

                ' Report the iteration in the notes
                _iterationCount = _iterationCount + 1
                StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, GlobalSettings.UpdateMessages(589) & StringTable.ReadString(50523) & CStr(_iterationCount))
                ChartHelpers.PollForCancel()

                ' Save the normal matrix and the starting parameter values
                For _innerIndex = 1 To _fitState.FPT.NM
                    ' The undamped matrix is kept in _workVector so that each retry in the inner
                    ' loop can rebuild _normalMatrix with a different damping.
                    _workVector(_innerIndex) = _normalMatrix(_innerIndex)
                Next
                For _innerIndex = 1 To _fitState.FPT.NumParms
                    ' _startBeta is the base point for every trial step in this pass, so failed
                    ' trials never accumulate.
                    _startBeta(_innerIndex) = _fitState.FPT.Beta(_innerIndex)
                Next

                ' Release parameters that are moving away from their bounds
                For _innerIndex = 1 To _fitState.FPT.NumParms
                    If _fitState.FPT.FixedBound(_innerIndex) < 0 Then
                        ' A parameter held at a limit is freed only when the search direction
                        ' -Gradient points away from that limit. For -1 the factor is +0.5, so a
                        ' positive gradient frees it. For -2 the factor is -0.5, so a negative
                        ' gradient frees it. Otherwise its gradient is zeroed.
                        If (_fitState.FPT.FixedBound(_innerIndex) + 1.5) * _fitState.FPT.Gradient(_innerIndex) > 0 Then
                            _fitState.FPT.FixedBound(_innerIndex) = 1
                            If _verboseMode = 1 Then
                                AutoReportModule.WriteRow3(StringTable.ReadString(954924) & _labelLines(_innerIndex), 0, _heState, False, False, "", StringTable.ReadString(50523), 0)
                            End If
                        Else
                            _fitState.FPT.Gradient(_innerIndex) = 0
                        End If
                    End If
                Next

                Do
                    ChartHelpers.PollForCancel()

                    ' Build the damped normal matrix and the search direction
                    For _innerIndex = 1 To _fitState.FPT.NumParms
                        ' i(i+1)/2 is the diagonal position of row i. For i = 3 that is 6.
                        _packedIndex = CInt(_innerIndex * (_innerIndex + 1) / 2)
                        ' Only the diagonal is damped, so a larger radius shortens the step and
                        ' turns it toward the gradient. The off-diagonal terms below are copied
                        ' unchanged from the saved matrix.
                        _normalMatrix(_packedIndex) = _workVector(_packedIndex) * (1 + _trustRadius) + _marquardtLambda * _trustRadius
                        _directionVector(_innerIndex) = -_fitState.FPT.Gradient(_innerIndex)
                        If _innerIndex > 1 Then
                            _lowerIndex = _innerIndex - 1
                            For _termIndex = 1 To _lowerIndex
                                _normalMatrix(_packedIndex - _termIndex) = _workVector(_packedIndex - _termIndex)
                            Next
                        End If
                    Next

                    ' Cleared before each decomposition so that a failure from an earlier retry
                    ' does not carry over.
                    _fitState.FPT.CantCompute = 0
                    FitRoutines.CholeskyDecompose(_fitState.FPT.NumParms, _fitState.FPT.CantCompute, _constraintValue, _fitState.FPT.FixedBound, _normalMatrix)
                    ' A failed decomposition takes no step. Control falls to the radius shrink at
                    ' the bottom and retries with heavier damping.
                    If _fitState.FPT.CantCompute <> 0 Then
                        If _verboseMode = 1 Then
                            AutoReportModule.WriteRow3(_reportLabels(48), 0, _heState, False, False, "", StringTable.ReadString(50523), 0)
                        End If
                    Else
                        FitRoutines.SolveCholesky(_fitState.FPT.NumParms, _fitState.FPT.NM, _constraintValue, _fitState.FPT.FixedBound, _normalMatrix, _directionVector)

                        ' Directional derivative along the search direction
                        _directionalDerivative = 0
                        For _innerIndex = 1 To _fitState.FPT.NumParms
                            ' Parameters that are not free (FixedBound other than 1) keep their
                            ' value. Their direction is zeroed before the directional derivative
                            ' is summed.
                            If _fitState.FPT.FixedBound(_innerIndex) <> 1 Then
                                _directionVector(_innerIndex) = 0
                            End If
                            _directionalDerivative += _fitState.FPT.Gradient(_innerIndex) * _directionVector(_innerIndex)
                        Next

                        ' A positive directional derivative is not accepted as a descent
                        ' direction, so the step is skipped and the radius shrinks.
                        If _directionalDerivative <= 0 Then

                            ' Limit the step length so that no parameter leaves its bounds
                            _initialStep = 1
                            _stepLength = _initialStep
                            ' A falling parameter is checked against _upperBoundVector and a
                            ' rising one against _altVector. The ratio of distance to step size is
                            ' computed through logarithms and capped at 1.7E+308, so a huge ratio
                            ' cannot overflow Exp. With a start of 2, an _altVector of 3 and a
                            ' direction of 4, the ratio is 0.25.
                            For _innerIndex = 1 To _fitState.FPT.NumParms
                                If _directionVector(_innerIndex) < 0 Then
                                    _absoluteDistance = Math.Abs(_upperBoundVector(_innerIndex) - _startBeta(_innerIndex))
                                    _absoluteStep = Math.Abs(_directionVector(_innerIndex))
                                    ' A parameter already sitting on its limit gives a ratio of 0,
                                    ' so the step length becomes 0 for every parameter.
                                    If _absoluteDistance = 0 Then
                                        _boundRatio = 0
                                    Else
                                        _logNumerator = Math.Log(_absoluteDistance)
                                        If _absoluteStep = 0 Then
                                            _logDenominator = -1.7E+308
                                        Else
                                            _logDenominator = Math.Log(_absoluteStep)
                                        End If
                                        If _logNumerator - _logDenominator < 400 Then
                                            _boundRatio = Math.Exp(_logNumerator - _logDenominator)
                                        Else
                                            _boundRatio = 1.7E+308
                                        End If
                                    End If
                                    _boundRatio = _boundRatio * Math.Sign(_directionVector(_innerIndex)) * Math.Sign(_upperBoundVector(_innerIndex) - _startBeta(_innerIndex))
                                ElseIf _directionVector(_innerIndex) > 0 Then
                                    _absoluteDistance = Math.Abs(_altVector(_innerIndex) - _startBeta(_innerIndex))
                                    _absoluteStep = Math.Abs(_directionVector(_innerIndex))
                                    If _absoluteDistance = 0 Then
                                        _boundRatio = 0
                                    Else
                                        _logNumerator = Math.Log(_absoluteDistance)
                                        If _absoluteStep = 0 Then
                                            _logDenominator = -1.7E+308
                                        Else
                                            _logDenominator = Math.Log(_absoluteStep)
                                        End If
                                        If _logNumerator - _logDenominator < 400 Then
                                            _boundRatio = Math.Exp(_logNumerator - _logDenominator)
                                        Else
                                            _boundRatio = 1.7E+308
                                        End If
                                    End If
                                    _boundRatio = _boundRatio * Math.Sign(_directionVector(_innerIndex)) * Math.Sign(_altVector(_innerIndex) - _startBeta(_innerIndex))
                                End If
                                If _directionVector(_innerIndex) <> 0 AndAlso _stepLength >= _boundRatio Then
                                    _stepLength = _boundRatio
                                End If
                            Next

                            If _stepLength < _initialStep AndAlso _verboseMode = 1 Then
                                AutoReportModule.WriteRow3(StringTable.ReadString(954961) & CStr(CSng(_stepLength)) & StringTable.ReadString(955002), 0, _heState, False, False, "", StringTable.ReadString(50523), 0)
                            End If

                            ' Take the step and count the parameters that did not change
                            _boundHitCount = 0
                            ' Parameters with FixedBound 0 are left untouched. All others move
                            ' from _startBeta by the clipped step.
                            For _innerIndex = 1 To _fitState.FPT.NumParms
                                If _fitState.FPT.FixedBound(_innerIndex) <> 0 Then
                                    _fitState.FPT.Beta(_innerIndex) = _startBeta(_innerIndex) + _stepLength * _directionVector(_innerIndex)
                                    ' The comparison is done in single precision after adding 10.
                                    ' A change too small to show there counts as no change. For
                                    ' example, 1 becoming 1.0000001 compares 11.0000001 with 11 as
                                    ' equal, so the value is reset.
                                    If CSng(_fitState.FPT.Beta(_innerIndex) + _derivPrecision) = CSng(_startBeta(_innerIndex) + _derivPrecision) Then
                                        _fitState.FPT.Beta(_innerIndex) = _startBeta(_innerIndex)
                                        _boundHitCount = _boundHitCount + 1
                                    End If
                                End If
                            Next

                            ' Converged: no parameter changed
                            If _boundHitCount = _fitState.FPT.NumParms - _fitState.FPT.NumParmsNotMasked Then
                                If _verboseMode = 1 Then
                                    AutoReportModule.AddBottomInfo1Parts(_reportLabels(22), 0, _heState, 0)
                                End If
                                _iterationCount = _iterationCount - 1
                                Return
                            End If

                            ' Maximum number of iterations reached
                            If _iterationCount > _maxIterations Then
                                For _innerIndex = 1 To _fitState.FPT.NumParms
                                    _fitState.FPT.Beta(_innerIndex) = _startBeta(_innerIndex)
                                Next
                                _iterationCount = _iterationCount - 1
                                If _verboseMode = 1 Then
                                    AutoReportModule.AddBottomInfo1Parts(_reportLabels(23), 0, _heState, 0)
                                End If
                                Return
                            End If

                            ' Evaluates SSError at the trial Beta. A failure here ends the search
                            ' with an error message.
                            ComputeSummaryStats()
                            If _fitState.FPT.CantCompute <> 0 Then
                                _errorMessage = GlobalSettings.UpdateMessages(590)
                                Return
                            End If

                            ' The step improved the fit: check the bounds and start the next iteration
                            If _fitState.FPT.SSError < _fitState.FPT.SumSquares Then
                                For _innerIndex = 1 To _fitState.FPT.NumParms
                                    If _fitState.FPT.FixedBound(_innerIndex) > 0 Then
                                        ' The tolerance grows with the limit's size. With a
                                        ' tolerance of 1E-8 and a limit of 100, Beta counts as at
                                        ' the limit within about 1E-6.
                                        If _fitState.FPT.Beta(_innerIndex) - _upperBoundVector(_innerIndex) <= _convergenceTol * (Math.Abs(_upperBoundVector(_innerIndex)) + _convergenceTol) Then
                                            If _verboseMode = 1 Then
                                                AutoReportModule.WriteRow3(_reportLabels(24) & StringTable.ReadString(50523) & _labelLines(_innerIndex), 0, _heState, False, False, "", StringTable.ReadString(50523), 0)
                                            End If
                                            _fitState.FPT.FixedBound(_innerIndex) = -2
                                        End If
                                        If _altVector(_innerIndex) - _fitState.FPT.Beta(_innerIndex) <= _convergenceTol * (Math.Abs(_altVector(_innerIndex)) + _convergenceTol) Then
                                            If _verboseMode = 1 Then
                                                AutoReportModule.WriteRow3(_reportLabels(25) & StringTable.ReadString(50523) & _labelLines(_innerIndex), 0, _heState, False, False, "", StringTable.ReadString(50523), 0)
                                            End If
                                            _fitState.FPT.FixedBound(_innerIndex) = -1
                                        End If
                                    End If
                                Next
                                ' Starts a new outer pass, which grows the radius and
                                ' re-linearizes around the accepted Beta.
                                Continue While
                            End If
                        End If
                    End If

                    ' The step failed: shrink the trust radius and try again
                    _trustRadius *= _radiusShrinkFactor
                    If _trustRadius <= 0 Then
                        ' The reset keeps the radius positive if it has shrunk to zero or below,
                        ' so the damping never vanishes.
                        _trustRadius = _convergenceTol
                    End If
                Loop
            End While

        End Sub

    End Class
End Namespace
