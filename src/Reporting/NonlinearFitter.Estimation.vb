' Computes fitted values, residuals and interval bounds for a rational model whose numerator and
' denominator are sums of parameter-weighted powers of the predictor. ComputeLeastSquares
' evaluates the model at the slot named by _observationIndex, and the other routines drive it by
' setting that index and reading the shared _finalValue field. ComputeSummaryStats walks the
' observations to get the residual sum of squares and the corrected total. RunEstimation walks
' them through ProcessObservation, which puts each row's predictor into scratch slot 0, gets a
' numerical-gradient standard error and stores the back-transformed fit, bounds and residual. The
' value -1.7E+308 marks a missing or uncomputable result throughout and is passed on rather than
' used in arithmetic.
Namespace Reporting
    Partial Friend NotInheritable Class NonlinearFitter

        ''' <summary>
        ''' Leaves the model value in _finalValue, or the missing marker when the predictor at
        ''' _observationIndex is missing, so ComputeLeastSquares never runs on the marker.
        ''' </summary>
        Private Sub EvaluateObjective()
            If _targetVector(_observationIndex) = -1.7E+308 Then
                _finalValue = -1.7E+308
                Exit Sub
            End If
            ComputeLeastSquares()
        End Sub

        ''' <summary>
        ''' For observation _observationIndex, sets _previousValue to the transformed-scale residual
        ''' (observed _xVector minus model) and stores it in _responseVector. _weightVector gets the
        ''' model minus the observed value after both are back-transformed, so its sign is the
        ''' opposite. A missing input leaves markers in these fields instead.
        ''' </summary>
        Private Sub ComputeResidual()
            _fitIndex = 0
            If _targetVector(_observationIndex) = -1.7E+308 Then
                _fitIndex = 1
            End If
            If _fitIndex = 1 Then
                _finalValue = -1.7E+308
                _previousValue = -1.7E+308
                _responseVector(_observationIndex) = -1.7E+308
                _weightVector(_observationIndex) = -1.7E+308
                ' _parameterVector is written only here, on the missing-predictor path.
                _parameterVector(_observationIndex) = -1.7E+308
                Exit Sub
            End If
            ComputeLeastSquares()
            ' A zero denominator in ComputeLeastSquares also lands here, through the marker it
            ' puts in _finalValue.
            If _xVector(_observationIndex) = -1.7E+308 Or _finalValue = -1.7E+308 Then
                _previousValue = -1.7E+308
                _predictedValue = -1.7E+308
                _weightVector(_observationIndex) = -1.7E+308
                _responseVector(_observationIndex) = -1.7E+308
            Else
                _previousValue = _xVector(_observationIndex) - _finalValue
                _responseVector(_observationIndex) = _previousValue
                ' _predictedValue is reused: first it holds the back-transformed fit, then the
                ' back-transformed observation. If either back-transform fails, _weightVector
                ' stays missing.
                _predictedValue = FitRoutines.BackTransformY(_fitState.FPT.YTransNo, _finalValue)
                _weightVector(_observationIndex) = -1.7E+308
                If _predictedValue <> -1.7E+308 Then
                    _weightVector(_observationIndex) = _predictedValue
                    _predictedValue = FitRoutines.BackTransformY(_fitState.FPT.YTransNo, _xVector(_observationIndex))
                    If _predictedValue <> -1.7E+308 Then
                        _weightVector(_observationIndex) = _weightVector(_observationIndex) - _predictedValue
                    Else
                        _weightVector(_observationIndex) = -1.7E+308
                    End If
                End If
            End If
            ' _gradientCount is 1 only inside ComputeSummaryStats' loop, so only that pass records
            ' the back-transformed observation (or the marker) into _scaleVector. The early exit
            ' above skips this step.
            If _gradientCount = 1 Then
                _scaleVector(_observationIndex) = _predictedValue
            End If
        End Sub

        ''' <summary>
        ''' Evaluates numerator over denominator. The numerator starts at Beta(1) and the
        ''' denominator at 1, and each further parameter k joins one of them as Model1(k-1) says.
        ''' Codes 1 and 6 multiply the predictor, and codes 2-5 and 7-10 multiply design-matrix rows
        ''' 2 to 5, which ProcessObservation fills with powers of the predictor for slot 0. Example:
        ''' Beta = {2, 3, 0.5}, Model1(1) = 1, Model1(2) = 6 and predictor 2 give (2 + 3·2)/(1 +
        ''' 0.5·2) = 4.
        ''' </summary>
        Private Sub ComputeLeastSquares()
            _wValue = _fitState.FPT.Beta(1)
            _xValue = 1.0
            For _countA = 2 To _fitState.FPT.NumParms
                Select Case _fitState.FPT.Model1(_countA - 1)
                    Case 1
                        _wValue += _targetVector(_observationIndex) * _fitState.FPT.Beta(_countA)
                    Case 2
                        _wValue += _designMatrix(2, _observationIndex) * _fitState.FPT.Beta(_countA)
                    Case 3
                        _wValue += _designMatrix(3, _observationIndex) * _fitState.FPT.Beta(_countA)
                    Case 4
                        _wValue += _designMatrix(4, _observationIndex) * _fitState.FPT.Beta(_countA)
                    Case 5
                        _wValue += _designMatrix(5, _observationIndex) * _fitState.FPT.Beta(_countA)
                    Case 6
                        _xValue += _targetVector(_observationIndex) * _fitState.FPT.Beta(_countA)
                    Case 7
                        _xValue += _designMatrix(2, _observationIndex) * _fitState.FPT.Beta(_countA)
                    Case 8
                        _xValue += _designMatrix(3, _observationIndex) * _fitState.FPT.Beta(_countA)
                    Case 9
                        _xValue += _designMatrix(4, _observationIndex) * _fitState.FPT.Beta(_countA)
                    Case 10
                        _xValue += _designMatrix(5, _observationIndex) * _fitState.FPT.Beta(_countA)
                End Select
            Next
            ' A denominator of exactly zero yields the missing marker instead of a division; any
            ' nonzero denominator, however small, is divided.
            If Math.Abs(_xValue) > 0.0 Then
                _finalValue = _wValue / _xValue
            Else
                _finalValue = -1.7E+308
            End If
        End Sub

        ''' <summary>
        ''' Stops without output if storage setup reported an error or the storage is inactive.
        ''' </summary>
        Private Sub RunEstimation()
            ConfigureProcedure()
            If _errorMessage <> "" Then
                Exit Sub
            End If
            If Not GlobalSettings.CurrentProcDataStorage.Active Then
                Exit Sub
            End If
            For _dataRowCount = 1 To _fitState.FPT.NumObs
                ProcessObservation()
                ' Cancellation is polled once every 100 rows.
                If _dataRowCount Mod 100 = 0 Then
                    ChartHelpers.PollForCancel()
                End If
                ' Item 1 receives the fit, item 2 the lower bound, item 3 the upper bound and item
                ' 4 the residual. Only active items are written, and other item numbers are
                ' ignored.
                For _termIndex = 1 To GlobalSettings.CurrentProcDataStorage.NumItemsAvailable
                    If GlobalSettings.CurrentProcDataStorage.ItemIsActive(_termIndex) Then
                        Select Case _termIndex
                            Case 1
                                ProcDataHelpers.StoreDouble(_finalValue, _dataRowCount, _termIndex, 0)
                            Case 2
                                ProcDataHelpers.StoreDouble(_minimumRadius, _dataRowCount, _termIndex, 0)
                            Case 3
                                ProcDataHelpers.StoreDouble(_critValue, _dataRowCount, _termIndex, 0)
                            Case 4
                                ProcDataHelpers.StoreDouble(_penaltyValue, _dataRowCount, _termIndex, 0)
                        End Select
                    End If
                Next
            Next
            ProcDataHelpers.WriteReportHeader(_panelForm, _heState, "")
        End Sub

        Private Sub ConfigureProcedure()
            Dim itemLabels(4) As String
            itemLabels(2) = StringTable.ReadString(935436)
            itemLabels(3) = StringTable.ReadString(935471)
            ' Only label slots 2 and 3 are filled; the others stay Nothing. Any setup error text
            ' is copied to _errorMessage, which RunEstimation checks.
            GlobalSettings.CurrentProcDataStorage.InitializeStorage(New Integer() {92, 93, 94, 95}, Nothing, 1, "", "", 96, 97, 98, 99, 100, 101, 102, 103, itemLabels, Nothing, Nothing, _panelObjects, "")
            If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then
                _errorMessage = GlobalSettings.CurrentProcDataStorage.FormError
            End If
        End Sub

        Private Sub ProcessObservation()
            ' _lowerLimit holds the observed response on the original scale and is used for the
            ' residual below.
            _lowerLimit = FitRoutines.BackTransformY(_fitState.FPT.YTransNo, _xVector(_dataRowCount))
            If _targetVector(_dataRowCount) <> -1.7E+308 Then
                _observationIndex = 0
                ' The row's predictor is copied into scratch slot 0 and _observationIndex is set
                ' to 0, so the shared routines evaluate this row; rows start at 1, which leaves
                ' slot 0 free. Powers 2 to MaxPower are then filled: predictor 3 with MaxPower 3
                ' gives 9 and 27.
                _targetVector(0) = _targetVector(_dataRowCount)
                _pivotValue = _targetVector(_observationIndex)
                For _jacobianRows = 2 To _fitState.FPT.MaxPower
                    _pivotValue *= _targetVector(_observationIndex)
                    _designMatrix(_jacobianRows, _observationIndex) = _pivotValue
                Next
                ComputeGradientAndError()
                ' The unperturbed fit is read from _errorValue, because the gradient loop leaves
                ' its last perturbed evaluation in _finalValue.
                _finalValue = _errorValue
                ' _sumValue, the back-transformed predictor, is set here but not stored by
                ' RunEstimation.
                _sumValue = FitRoutines.BackTransformY(_fitState.FPT.XTransNo, _targetVector(_dataRowCount))
                If _finalValue <> -1.7E+308 Then
                    ' The half-width is TV times the standard error: fit 10, TV 2 and bound 0.5
                    ' give bounds 9 and 11 before back-transformation.
                    _lastValue = _fitState.FPT.TV * _boundValue
                    _critValue = _finalValue + _lastValue
                    _minimumRadius = _finalValue - _lastValue
                    _finalValue = FitRoutines.BackTransformY(_fitState.FPT.YTransNo, _finalValue)
                    _minimumRadius = FitRoutines.BackTransformY(_fitState.FPT.YTransNo, _minimumRadius)
                    _critValue = FitRoutines.BackTransformY(_fitState.FPT.YTransNo, _critValue)
                    ' When _pendingCount is nonzero, all three values are further adjusted by
                    ' ApplyBiasTransform using Sgm2 and LogSgm2.
                    If _pendingCount <> 0 Then
                        _finalValue = FitRoutines.ApplyBiasTransform(_fitState.FPT.YTransNo, _finalValue, _fitState.FPT.Sgm2, _fitState.FPT.LogSgm2)
                        _minimumRadius = FitRoutines.ApplyBiasTransform(_fitState.FPT.YTransNo, _minimumRadius, _fitState.FPT.Sgm2, _fitState.FPT.LogSgm2)
                        _critValue = FitRoutines.ApplyBiasTransform(_fitState.FPT.YTransNo, _critValue, _fitState.FPT.Sgm2, _fitState.FPT.LogSgm2)
                    End If
                    ' A decreasing back-transform can reverse the bounds, so they are swapped to
                    ' keep lower ≤ upper.
                    If _critValue < _minimumRadius Then
                        SpecialFunctions.Swap(_critValue, _minimumRadius)
                    End If
                    ' The residual on the original scale is observed minus fitted, and it is
                    ' missing if either value is.
                    If Not (_lowerLimit = -1.7E+308) And Not (_finalValue = -1.7E+308) Then
                        _penaltyValue = _lowerLimit - _finalValue
                    Else
                        _penaltyValue = -1.7E+308
                    End If
                Else
                    _penaltyValue = -1.7E+308
                    _critValue = -1.7E+308
                    _minimumRadius = -1.7E+308
                End If
            Else
                _sumValue = -1.7E+308
                _critValue = -1.7E+308
                _minimumRadius = -1.7E+308
                _penaltyValue = -1.7E+308
                _finalValue = -1.7E+308
            End If
        End Sub

        ''' <summary>
        ''' Computes the base model value into _errorValue and a forward-difference gradient for
        ''' each parameter. It then sets _boundValue = SdErr·sqrt(1 + gᵀ·CorrInv·g).
        ''' </summary>
        Private Sub ComputeGradientAndError()
            EvaluateObjective()
            _errorValue = _finalValue
            If _fitState.FPT.NumParms > 0 Then
                For _tempIndexA = 1 To _fitState.FPT.NumParms
                    _fitState.FPT.Gradient(_tempIndexA) = 0.0
                    ' Parameters with FixedBound 0 keep gradient 0, as do all parameters when the
                    ' base value is missing, so they add nothing to the quadratic form.
                    If _fitState.FPT.FixedBound(_tempIndexA) <> 0.0 Then
                        If _errorValue <> -1.7E+308 Then
                            _lambdaValue = _fitState.FPT.Beta(_tempIndexA)
                            ' The step scales with the parameter's size but stays positive at
                            ' zero: DerivStep 0.001 and Beta 2 give 0.001·2.001 = 0.002001.
                            _stepDelta = _fitState.FPT.DerivStep * (Math.Abs(_lambdaValue) + _fitState.FPT.DerivStep)
                            _fitState.FPT.Beta(_tempIndexA) = _fitState.FPT.Beta(_tempIndexA) + _stepDelta
                            EvaluateObjective()
                            If _finalValue <> -1.7E+308 Then
                                _fitState.FPT.Gradient(_tempIndexA) = (_finalValue - _errorValue) / _stepDelta
                            End If
                            ' Beta must be restored, because later evaluations and the other
                            ' parameters read the same array.
                            _fitState.FPT.Beta(_tempIndexA) = _lambdaValue
                        End If
                    End If
                Next
                _lowerTol = 1.0
                For _countC = 1 To _fitState.FPT.NumParms
                    For _tempIndexA = 1 To _fitState.FPT.NumParms
                        _lowerTol += _fitState.FPT.Gradient(_tempIndexA) * _fitState.FPT.Gradient(_countC) * _fitState.FPT.CorrInv(_countC, _tempIndexA)
                    Next
                Next
                _boundValue = _fitState.FPT.SdErr * Math.Sqrt(_lowerTol)
            Else
                ' With no parameters, the bound is just SdErr.
                _boundValue = _fitState.FPT.SdErr
            End If
        End Sub

        ''' <summary>
        ''' Recomputes fit statistics over all observations. SSError sums the squared transformed
        ''' residuals, NumNmObs counts the non-missing ones, and CtotalSS is the corrected total sum
        ''' of squares of the observed responses.
        ''' </summary>
        Private Sub ComputeSummaryStats()
            _fitState.FPT.SSError = 0.0
            _fitState.FPT.CantCompute = 0
            _fitState.FPT.NumNmObs = 0
            _totalSumSquares = 0.0
            _upperLimit = 0.0
            ' Turns on _scaleVector capture in ComputeResidual. It is reset to 0 after the loop so
            ' other callers do not write that vector.
            _gradientCount = 1
            For _observationIndex = 1 To _fitState.FPT.NumObs
                ' Cancellation is polled every 50 observations.
                If _observationIndex Mod 50 = 0 Then
                    ChartHelpers.PollForCancel()
                End If
                ComputeResidual()
                If _previousValue <> -1.7E+308 Then
                    _fitState.FPT.NumNmObs = _fitState.FPT.NumNmObs + 1
                    _fitState.FPT.SSError = _fitState.FPT.SSError + _previousValue * _previousValue
                    _upperLimit += _xVector(_observationIndex)
                    _totalSumSquares += _xVector(_observationIndex) * _xVector(_observationIndex)
                End If
            Next
            _gradientCount = 0
            If _fitState.FPT.NumNmObs > 0 Then
                ' This is Σy² − (Σy)²/n: responses 1, 2 and 3 give 14 − 36/3 = 2. With no usable
                ' observations, CtotalSS keeps its previous value.
                _fitState.FPT.CtotalSS = _totalSumSquares - _upperLimit * _upperLimit / _fitState.FPT.NumNmObs
            End If
        End Sub
    End Class
End Namespace
