' Computes fitted values, residuals and interval bounds for each observation of a rational model
' whose terms are stored in _termExponents and coefficients in _solutionVector, then stores or
' prints them. ComputeSlopeEstimate evaluates the model for the row loaded into _rowDelta, and the
' per-row routines load that row from the observation arrays before calling it.
' ComputePredictionError takes numeric derivatives through the same evaluator to size the
' interval, and ComputePredictionBounds turns that into back-transformed bounds shared through
' fields. -1.7E+308 marks a missing value throughout, and every step passes it on instead of
' computing with it.
Namespace Reporting

    Partial Friend NotInheritable Class ParameterOptimizer

        ''' <summary>
        ''' Loads the row at _obsCursor, predicts it, and records the residual on the transformed
        ''' scale in _responseVector and the residual on the back-transformed scale in _upperBounds.
        ''' A missing measure or a missing back-transformed prediction makes both entries missing.
        ''' </summary>
        Private Sub UpdateObservationState()
            If _termOrder(1) > 0 Then
                _rowDelta(1) = _xValues(_obsCursor)
            End If
            If _termOrder(2) > 0 Then
                _rowDelta(2) = _yValues(_obsCursor)
            End If
            If _termOrder(3) > 0 Then
                _rowDelta(3) = _xSquares(_obsCursor)
            End If
            If _termOrder(4) > 0 Then
                _rowDelta(4) = _yPowers(_obsCursor)
            End If
            ' Slot 5 holds the measure; ComputeSlopeEstimate reads only slots 1 to 4.
            _rowDelta(5) = _obsMeasures(_obsCursor)
            ComputeSlopeEstimate()
            _aicValue = FitRoutines.BackTransformY(_plotParams.YTransNo, _sigmaSquared)
            If _obsMeasures(_obsCursor) = -1.7E+308 Or _aicValue = -1.7E+308 Then
                _upperBounds(_obsCursor) = -1.7E+308
                _responseVector(_obsCursor) = -1.7E+308
            Else
                _responseVector(_obsCursor) = _obsMeasures(_obsCursor) - _sigmaSquared
                _upperBounds(_obsCursor) = -1.7E+308
                If _aicValue <> -1.7E+308 Then
                    If _aicValue <> -1.7E+308 Then
                        _upperBounds(_obsCursor) = _residuals(_obsCursor) - _aicValue
                    Else
                        _upperBounds(_obsCursor) = -1.7E+308
                    End If
                End If
            End If
            ' _zeroCount is 1 only while ComputeSumsOfSquares runs its loop, so fitted values are
            ' saved in _lowerBounds only during that pass.
            If _zeroCount = 1 Then
                _lowerBounds(_obsCursor) = _aicValue
            End If
        End Sub

        ''' <summary>
        ''' Evaluates numerator divided by denominator for the loaded row. The numerator starts at
        ''' coefficient 1 and the denominator at 1.0. Each column from 2 to NumParms contributes the
        ''' product of _rowDelta(k) raised to |exponent|, for k from 1 to 4. Exponents outside 1 to
        ''' 5 leave the factor at 1. The term goes to the numerator when row 0 of _termExponents is
        ''' non-negative, otherwise to the denominator. For example, coefficients 3 and 2 with a
        ''' numerator term x=4 give 3+2*4=11 over 1.
        ''' </summary>
        Private Sub ComputeSlopeEstimate()
            _sumY = _solutionVector(1)
            _fitStdErr = 1.0
            For _pivotColumn = 2 To _plotParams.NumParms
                _hypothesisValue = 1.0
                _termCount = _pivotColumn - 1
                For _termLoopIndex = 1 To 4
                    _termExponent = Math.Abs(_termExponents(_termLoopIndex, _termCount))
                    Select Case _termExponent
                        Case 1
                            _hypothesisValue *= _rowDelta(_termLoopIndex)
                        Case 2 To 5
                            _hypothesisValue *= _rowDelta(_termLoopIndex) ^ _termExponent
                    End Select
                Next
                If _termExponents(0, _termCount) >= 0 Then
                    _sumY += _hypothesisValue * _solutionVector(_pivotColumn)
                Else
                    _fitStdErr += _hypothesisValue * _solutionVector(_pivotColumn)
                End If
            Next
            ' A zero denominator gives the missing marker instead of dividing.
            If Math.Abs(_fitStdErr) > 0.0 Then
                _sigmaSquared = _sumY / _fitStdErr
            Else
                _sigmaSquared = -1.7E+308
            End If
        End Sub

        ''' <summary>
        ''' Stores fitted value, lower bound, upper bound and residual for each observation into the
        ''' active output items 1 to 4, keyed by _obsIndexList. Nothing is stored when setting up
        ''' the storage failed or the storage is inactive.
        ''' </summary>
        Private Sub PrintResults()
            InitializeReportHeaders()
            If _errorMessage <> "" Then
                Exit Sub
            End If
            If Not GlobalSettings.CurrentProcDataStorage.Active Then
                Exit Sub
            End If
            For _obsCursor = 1 To _plotParams.NumObs
                ComputePredictionBounds()
                ' Checks for cancellation every 100 rows, keeping long runs interruptible.
                If _obsCursor Mod 100 = 0 Then
                    ChartHelpers.PollForCancel()
                End If
                For _loopIndex = 1 To GlobalSettings.CurrentProcDataStorage.NumItemsAvailable
                    If GlobalSettings.CurrentProcDataStorage.ItemIsActive(_loopIndex) Then
                        Select Case _loopIndex
                            Case 1
                                ProcDataHelpers.StoreDouble(_aicValue, _obsIndexList(_obsCursor), _loopIndex, 0)
                            Case 2
                                ProcDataHelpers.StoreDouble(_lambdaMax, _obsIndexList(_obsCursor), _loopIndex, 0)
                            Case 3
                                ProcDataHelpers.StoreDouble(_lastError, _obsIndexList(_obsCursor), _loopIndex, 0)
                            Case 4
                                ProcDataHelpers.StoreDouble(_meanValue, _obsIndexList(_obsCursor), _loopIndex, 0)
                        End Select
                    End If
                Next
            Next
            ProcDataHelpers.WriteReportHeader(_outputPanel, _reportWriter, "")
        End Sub

        ''' <summary>
        ''' Only label slots 2 and 3 are filled; the rest stay Nothing. A storage form error is
        ''' copied to _errorMessage, which makes PrintResults stop.
        ''' </summary>
        Private Sub InitializeReportHeaders()
            Dim labels(4) As String
            labels(2) = StringTable.ReadString(935436)
            labels(3) = StringTable.ReadString(935471)
            GlobalSettings.CurrentProcDataStorage.InitializeStorage(New Integer() {112, 113, 114, 115}, Nothing, 1, "", "", 116, 117, 118, 119, 120, 121, 122, 123, labels, Nothing, Nothing, _panelObjects, "")
            If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then
                _errorMessage = GlobalSettings.CurrentProcDataStorage.FormError
            End If
        End Sub

        ''' <summary>
        ''' Builds the interval for the row at _obsCursor. The half-width is TV times the width from
        ''' ComputePredictionError. For example, prediction 10, TV 2 and width 1.5 give 13 and 7
        ''' before back-transformation.
        ''' </summary>
        Private Sub ComputePredictionBounds()
            If _termOrder(1) > 0 Then
                _rowDelta(1) = _xValues(_obsCursor)
            End If
            If _termOrder(2) > 0 Then
                _rowDelta(2) = _yValues(_obsCursor)
            End If
            If _termOrder(3) > 0 Then
                _rowDelta(3) = _xSquares(_obsCursor)
            End If
            If _termOrder(4) > 0 Then
                _rowDelta(4) = _yPowers(_obsCursor)
            End If
            _rowDelta(5) = _obsMeasures(_obsCursor)
            ComputePredictionError()
            _sigmaSquared = _weightedSS
            If _sigmaSquared <> -1.7E+308 Then
                _residualBase = _plotParams.TV * _boundWidth
                _lastError = _sigmaSquared + _residualBase
                _lambdaMax = _sigmaSquared - _residualBase
                _aicValue = FitRoutines.BackTransformY(_plotParams.YTransNo, _sigmaSquared)
                _lambdaMax = FitRoutines.BackTransformY(_plotParams.YTransNo, _lambdaMax)
                _lastError = FitRoutines.BackTransformY(_plotParams.YTransNo, _lastError)
                ' When _lowIndex is non-zero, all three values also go through ApplyBiasTransform
                ' using Sgm2 and LogSgm2.
                If _lowIndex <> 0 Then
                    _aicValue = FitRoutines.ApplyBiasTransform(_plotParams.YTransNo, _aicValue, _plotParams.Sgm2, _plotParams.LogSgm2)
                    _lambdaMax = FitRoutines.ApplyBiasTransform(_plotParams.YTransNo, _lambdaMax, _plotParams.Sgm2, _plotParams.LogSgm2)
                    _lastError = FitRoutines.ApplyBiasTransform(_plotParams.YTransNo, _lastError, _plotParams.Sgm2, _plotParams.LogSgm2)
                End If
                ' Back-transformation can reverse the order of the bounds, so the swap keeps
                ' _lambdaMax as the lower one and _lastError as the upper one.
                If _lastError < _lambdaMax Then
                    SpecialFunctions.Swap(_lastError, _lambdaMax)
                End If
                If Not (_residuals(_obsCursor) = -1.7E+308) And Not (_sigmaSquared = -1.7E+308) Then
                    _meanValue = _residuals(_obsCursor) - _aicValue
                Else
                    _meanValue = -1.7E+308
                End If
            Else
                _meanValue = -1.7E+308
                _lastError = -1.7E+308
                _lambdaMax = -1.7E+308
            End If
        End Sub

        ''' <summary>
        ''' Forward-difference gradient of the prediction for each parameter with non-zero weight.
        ''' The parameter is stepped, the row is re-evaluated, and the parameter is restored.
        ''' Gradient entries stay 0 for unweighted parameters or when either prediction is missing.
        ''' </summary>
        Private Sub ComputePredictionError()
            ComputeSlopeEstimate()
            _weightedSS = _sigmaSquared
            If _plotParams.NumParms > 0 Then
                For _loopCounterC = 1 To _plotParams.NumParms
                    _workVector(_loopCounterC) = 0.0
                    If _weightVector(_loopCounterC) <> 0.0 Then
                        If _weightedSS <> -1.7E+308 Then
                            _lambdaStep = _solutionVector(_loopCounterC)
                            ' The step grows with the parameter's size. With _stepScale 0.001 and
                            ' a parameter of 2, the step is 0.001*(2+0.001)=0.002001.
                            _stepSize = _stepScale * (Math.Abs(_lambdaStep) + _stepScale)
                            _solutionVector(_loopCounterC) = _solutionVector(_loopCounterC) + _stepSize
                            ComputeSlopeEstimate()
                            If _sigmaSquared <> -1.7E+308 Then
                                _workVector(_loopCounterC) = (_sigmaSquared - _weightedSS) / _stepSize
                            End If
                            _solutionVector(_loopCounterC) = _lambdaStep
                        End If
                    End If
                Next
                ' The width is SdErr*sqrt(1 + g'Hg), using the gradient g and _hessianMatrix. With
                ' no parameters it falls back to SdErr alone.
                _sdError = 1.0
                For _passCount = 1 To _plotParams.NumParms
                    For _loopCounterC = 1 To _plotParams.NumParms
                        _sdError += _workVector(_loopCounterC) * _workVector(_passCount) * _hessianMatrix(_passCount, _loopCounterC)
                    Next
                Next
                _boundWidth = _plotParams.SdErr * Math.Sqrt(_sdError)
            Else
                _boundWidth = _plotParams.SdErr
            End If
        End Sub

        ''' <summary>
        ''' One pass over all rows fills _responseVector through UpdateObservationState. Non-missing
        ''' rows add to the count, the squared-residual total, the sum of measures and the sum of
        ''' squared measures. The corrected total is sumsq - sum^2/n. For example, measures 1, 2 and
        ''' 3 give 14 - 36/3 = 2.
        ''' </summary>
        Private Sub ComputeSumsOfSquares()
            _plotParams.SSError = 0.0
            _plotParams.CantCompute = 0
            _plotParams.NumNmObs = 0
            _totalSS = 0.0
            _bicValue = 0.0
            _zeroCount = 1
            For _obsCursor = 1 To _plotParams.NumObs
                UpdateObservationState()
                If _obsCursor Mod 50 = 0 Then
                    ChartHelpers.PollForCancel()
                End If
                If _responseVector(_obsCursor) <> -1.7E+308 Then
                    _plotParams.NumNmObs += 1
                    _plotParams.SSError += _responseVector(_obsCursor) * _responseVector(_obsCursor)
                    _bicValue += _obsMeasures(_obsCursor)
                    _totalSS += _obsMeasures(_obsCursor) * _obsMeasures(_obsCursor)
                End If
            Next
            ' Resetting to 0 stops later UpdateObservationState calls from overwriting
            ' _lowerBounds.
            _zeroCount = 0
            ' With no usable rows the corrected total is set to 0 instead of dividing by zero.
            If _plotParams.NumNmObs > 0 Then
                _plotParams.CtotalSS = _totalSS - _bicValue * _bicValue / _plotParams.NumNmObs
            Else
                _plotParams.CtotalSS = 0.0
            End If
        End Sub

        ''' <summary>
        ''' Writes one report row per observation: index, observed, fitted, lower, upper and
        ''' residual. The section is skipped when _countF is 0.
        ''' </summary>
        Private Sub WriteResultTable()
            If _countF = 0 Then
                Exit Sub
            End If
            AutoReportModule.WriteSectionList(144, 15, _sectionCount, _sections)
            _errorObsCount = 0
            For _obsCursor = 1 To _plotParams.NumObs
                ' The header is written once, before the first row; setting _rowCount to 1 keeps
                ' it from repeating.
                If _rowCount = 0 Then
                    _rowCount = 1
                    AutoReportModule.SetReportTitleOnly(_uiLabels(15), 0, _reportWriter)
                    ' The confidence level label is 100*(1-Alpha), for example 95 for Alpha 0.05.
                    _modelText = Format(100.0 * (1.0 - _plotParams.Alpha), StringTable.ReadString(921559)) & StringTable.ReadString(29421)
                    AutoReportModule.Invoke(_uiLabels(27), 0, "", 0, _uiLabels(26), 0, _uiLabels(29) & StringTable.ReadString(50523) & _modelText, 0, _uiLabels(35) & StringTable.ReadString(50523) & _modelText, 0, _reportWriter)
                    AutoReportModule.Invoke(_uiLabels(28), 0, ProcDataHelpers.FormatValueLabel(_sampleSize, 0, 0, _varIndex), 0, _uiLabels(34), 0, _uiLabels(34), 0, _uiLabels(34), 0, _uiLabels(33), 0, _reportWriter)
                End If
                ' Recomputes the bounds here because the values appended below come from the
                ' fields this call sets.
                ComputePredictionBounds()
                AutoReportModule.AppendValues(_obsIndexList(_obsCursor), 0, _residuals(_obsCursor), _printDecimals, _aicValue, _printDecimals, _lambdaMax, _printDecimals, _lastError, _printDecimals, _meanValue, _printDecimals, _reportWriter, "", 0)
            Next
            AutoReportModule.ApplyKeepTogetherLayout(_reportWriter, MatrixPrintHelpers.Defaults.Left, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

    End Class

End Namespace
