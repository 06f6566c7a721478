' Refines the coefficients held in four tables by one least-squares step built from finite
' differences. BuildInfluenceMatrix nudges each coefficient named in _coefficientCodes by
' _stepSize, reruns RecursiveSmoother.SmoothAndMeasure, and stores the slopes of the response as
' rows of _transformMatrix. It then accumulates their cross products in _correlationMatrix and
' their products with _forwardVector in _productVector. ComputeFactors must run next: it
' normalises those sums, adds _stepSizeAdjust to the diagonal, inverts, and adds the steps to the
' tables, and RemoveContributions can subtract them again. All three methods share the class's
' index fields as loop counters, so none may be called from inside another's loop.
Namespace Reporting
    Partial Friend NotInheritable Class ProfileCalculator

        ''' <summary>
        ''' Solves the scaled normal equations from BuildInfluenceMatrix and adds each resulting
        ''' step to the table entry named in _coefficientCodes. All arrays are 1-based, and index 0 is left
        ''' unused.
        ''' </summary>
        Private Sub ComputeFactors()
            ' ReDim zeroes each array, which the accumulation below relies on.
            ReDim _jacobianMatrix(_coefficientCount, _coefficientCount)
            ReDim _curvatureVector(_coefficientCount)
            ReDim _momentVector(_coefficientCount)
            For _runningIndex = 1 To _coefficientCount
                ' The moment is the root of each diagonal sum, so a diagonal of 4 gives 2; a zero
                ' diagonal gives a zero moment, and the Double divisions then yield infinity or
                ' NaN rather than throwing.
                _momentVector(_runningIndex) = Math.Sqrt(_correlationMatrix(_runningIndex, _runningIndex))
                _curvatureVector(_runningIndex) = _productVector(_runningIndex) / _momentVector(_runningIndex)
            Next
            For _runningIndex = 1 To _coefficientCount
                ' After scaling, each diagonal entry would be exactly 1, so _stepSizeAdjust acts
                ' as pure damping: a larger value shrinks every step toward zero.
                _jacobianMatrix(_runningIndex, _runningIndex) = 1 + _stepSizeAdjust
                For _innerIndex = 1 To _runningIndex - 1
                    _correlationMatrix(_runningIndex, _innerIndex) = _correlationMatrix(_innerIndex, _runningIndex)
                    ' With correlations 4 and 9 on the diagonal and 3 off it, the moments are 2
                    ' and 3 and the scaled entry is 3 / (2 * 3) = 0.5.
                    _jacobianMatrix(_innerIndex, _runningIndex) = _correlationMatrix(_innerIndex, _runningIndex) / (_momentVector(_runningIndex) * _momentVector(_innerIndex))
                    _jacobianMatrix(_runningIndex, _innerIndex) = _jacobianMatrix(_innerIndex, _runningIndex)
                Next
            Next
            ' The matrix is inverted in place, so from here on _jacobianMatrix holds the inverse.
            MatrixPrintHelpers.InvertWithDeterminant(_jacobianMatrix, _coefficientCount, _referenceLimit, GlobalSettings.ChartScale)
            ' When the value returned in _referenceLimit is below GlobalSettings.ChartScale, only
            ' an error text is set. No table changes, and _coefficientSteps keeps its previous
            ' contents.
            If _referenceLimit < GlobalSettings.ChartScale Then
                _errorMessage = StringTable.ReadString(933993)
                Return
            End If
            ' Reached only when the inversion was accepted; the ReDim zeroes the steps before the
            ' sums below.
            ReDim _coefficientSteps(_coefficientCount)
            ChartHelpers.PollForCancel()
            For _runningIndex = 1 To _coefficientCount
                For _innerIndex = 1 To _coefficientCount
                    _coefficientSteps(_runningIndex) = _coefficientSteps(_runningIndex) + _jacobianMatrix(_runningIndex, _innerIndex) * _curvatureVector(_innerIndex)
                Next
                ' Dividing by the moment undoes the column scaling, returning the step to the
                ' coefficient's own units.
                _coefficientSteps(_runningIndex) = _coefficientSteps(_runningIndex) / _momentVector(_runningIndex)
                ' Each code packs group*1000 + index, so 2015 means group 2, index 15, and the
                ' index must stay below 1000. Any group other than 1, 2 or 3 goes to _seasonalMaCoefficients.
                _coefficientGroup = CInt(Int(_coefficientCodes(_runningIndex) / 1000))
                ' The index is whatever remains after removing the thousands, so 3007 decodes to
                ' group 3, index 7.
                _currentIndex = CInt(_coefficientCodes(_runningIndex) - _coefficientGroup * 1000)
                Select Case _coefficientGroup
                    Case 1
                        _arCoefficients(_currentIndex) = _arCoefficients(_currentIndex) + _coefficientSteps(_runningIndex)
                    Case 2
                        _seasonalArCoefficients(_currentIndex) = _seasonalArCoefficients(_currentIndex) + _coefficientSteps(_runningIndex)
                    Case 3
                        _maCoefficients(_currentIndex) = _maCoefficients(_currentIndex) + _coefficientSteps(_runningIndex)
                    Case Else
                        _seasonalMaCoefficients(_currentIndex) = _seasonalMaCoefficients(_currentIndex) + _coefficientSteps(_runningIndex)
                End Select
            Next
        End Sub

        ''' <summary>
        ''' Fills _transformMatrix with one row of forward-difference slopes per coefficient, then
        ''' forms the normal-equation sums that ComputeFactors reads; _forwardVector must already
        ''' hold the baseline values.
        ''' </summary>
        Private Sub BuildInfluenceMatrix()
            ReDim _transformMatrix(_coefficientCount, _matrixSize)
            For _runningIndex = 1 To _coefficientCount
                _coefficientGroup = CInt(Int(_coefficientCodes(_runningIndex) / 1000))
                _currentIndex = CInt(_coefficientCodes(_runningIndex) - _coefficientGroup * 1000)
                Select Case _coefficientGroup
                    Case 1
                        _savedCoefficient = _arCoefficients(_currentIndex)
                        ' The original value is kept in _savedCoefficient so it can be restored
                        ' exactly after the measurement.
                        _arCoefficients(_currentIndex) = _arCoefficients(_currentIndex) + _stepSize
                    Case 2
                        _savedCoefficient = _seasonalArCoefficients(_currentIndex)
                        _seasonalArCoefficients(_currentIndex) = _seasonalArCoefficients(_currentIndex) + _stepSize
                    Case 3
                        _savedCoefficient = _maCoefficients(_currentIndex)
                        _maCoefficients(_currentIndex) = _maCoefficients(_currentIndex) + _stepSize
                    Case Else
                        _savedCoefficient = _seasonalMaCoefficients(_currentIndex)
                        _seasonalMaCoefficients(_currentIndex) = _seasonalMaCoefficients(_currentIndex) + _stepSize
                End Select
                RecursiveSmoother.SmoothAndMeasure(_priorVector, _expandedVector, _backwardVector, _arCoefficients, _seasonalArCoefficients, _maCoefficients, _seasonalMaCoefficients, _seasonalPeriod, _bandOffset, _vectorLength, _matrixSize, _blockSize, _arOrder, _maOrder, _seasonalArOrder, _seasonalMaOrder, _convergedValue)
                ChartHelpers.PollForCancel()
                ' A result of -100 ends the whole method at once, so the remaining rows and the
                ' sums below are not built.
                If _convergedValue = -100 Then
                    ShowLoadError()
                    Return
                End If
                ' Restoring before the next coefficient means each row measures the effect of one
                ' coefficient alone, from the same base point.
                Select Case _coefficientGroup
                    Case 1
                        _arCoefficients(_currentIndex) = _savedCoefficient
                    Case 2
                        _seasonalArCoefficients(_currentIndex) = _savedCoefficient
                    Case 3
                        _maCoefficients(_currentIndex) = _savedCoefficient
                    Case Else
                        _seasonalMaCoefficients(_currentIndex) = _savedCoefficient
                End Select
                For _innerIndex = 1 To _matrixSize
                    ' With _stepSize 0.01, a forward value of 1.20 and a prior value of 1.17 give
                    ' a slope of (1.20 - 1.17) / 0.01 = 3.
                    _transformMatrix(_runningIndex, _innerIndex) = (_forwardVector(_innerIndex) - _priorVector(_innerIndex)) / _stepSize
                Next
            Next
            ReDim _correlationMatrix(_coefficientCount, _coefficientCount)
            ReDim _productVector(_coefficientCount)
            ' _currentIndex, used above as the decoded table index, is reused here as the loop
            ' counter over the _matrixSize positions.
            For _currentIndex = 1 To _matrixSize
                For _runningIndex = 1 To _coefficientCount
                    _productVector(_runningIndex) = _productVector(_runningIndex) + _transformMatrix(_runningIndex, _currentIndex) * _forwardVector(_currentIndex)
                    ' Only the upper triangle is summed, since the matrix is symmetric; this
                    ' roughly halves the work.
                    For _innerIndex = _runningIndex To _coefficientCount
                        _correlationMatrix(_runningIndex, _innerIndex) = _correlationMatrix(_runningIndex, _innerIndex) + _transformMatrix(_runningIndex, _currentIndex) * _transformMatrix(_innerIndex, _currentIndex)
                    Next
                Next
            Next
            ' Mirroring fills the lower triangle so later readers can index either way.
            For _runningIndex = 1 To _coefficientCount
                For _innerIndex = 1 To _runningIndex - 1
                    _correlationMatrix(_runningIndex, _innerIndex) = _correlationMatrix(_innerIndex, _runningIndex)
                Next
            Next
        End Sub

        ''' <summary>
        ''' Undoes ComputeFactors by subtracting the same _coefficientSteps through the same code
        ''' decoding. It is valid only after ComputeFactors ran to the end and _coefficientCodes has not
        ''' changed.
        ''' </summary>
        Private Sub RemoveContributions()
            ' The same decoding targets the same table entries, so each step is cancelled up to
            ' floating-point rounding.
            For _runningIndex = 1 To _coefficientCount
                _coefficientGroup = CInt(Int(_coefficientCodes(_runningIndex) / 1000))
                _currentIndex = CInt(_coefficientCodes(_runningIndex) - _coefficientGroup * 1000)
                Select Case _coefficientGroup
                    Case 1
                        _arCoefficients(_currentIndex) = _arCoefficients(_currentIndex) - _coefficientSteps(_runningIndex)
                    Case 2
                        _seasonalArCoefficients(_currentIndex) = _seasonalArCoefficients(_currentIndex) - _coefficientSteps(_runningIndex)
                    Case 3
                        _maCoefficients(_currentIndex) = _maCoefficients(_currentIndex) - _coefficientSteps(_runningIndex)
                    Case Else
                        _seasonalMaCoefficients(_currentIndex) = _seasonalMaCoefficients(_currentIndex) - _coefficientSteps(_runningIndex)
                End Select
            Next
        End Sub

    End Class
End Namespace
