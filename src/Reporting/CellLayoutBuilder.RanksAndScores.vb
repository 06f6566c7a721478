' Turns the 1-based column in _inputs (count _itemIndex) into derived values in _derivatives:
' rolling means, a sorted copy of the valid values, ranks with tied values averaged, per-position
' coefficients, normal scores of ranks, and standard scores. Across all these methods, -1.7E+308
' marks a missing number. Each rank method first walks _inputs in the order given by _indexTable
' and marks every leading missing entry as missing. It stores the first valid sorted position in
' _delaySeconds. NormalizeRanks depends on ComputeRanks leaving _indexTable and _delaySeconds
' filled.
Namespace Reporting
Partial Friend NotInheritable Class CellLayoutBuilder

    Private Sub ComputeRollingMean()
        ' The window length is parsed from _languageCode; it must be at most one less than the
        ' item count, or only _errorMessage is set and _derivatives is left untouched.
        _stepCount = CInt(SpecialFunctions.ParseDouble(_languageCode))
        If _stepCount > _itemIndex - 1 Then
            _errorMessage = GlobalSettings.UpdateMessages(547) '"Duration cannot be greater than number of periods."
            Exit Sub
        End If

        ' Positions 1 to window-1 have no full window and stay missing; position window is
        ' overwritten by the loop below.
        For _loopIndex = 1 To _stepCount
            _derivatives(_loopIndex) = -1.7E+308
        Next

        For _loopIndex = _stepCount To _itemIndex

            _gainLevel = 0.0#
            _bankIndex = 0
            ' Averages only the present values in the window ending at _loopIndex, e.g. window 3
            ' over 2, 4, missing gives (2+4)/2 = 3; a window with nothing present yields missing.
            For _index = 1 To _stepCount
                _lastValue = _inputs(_loopIndex - _index + 1)
                If _inputs(_loopIndex - _index + 1) <> -1.7E+308 Then
                    _bankIndex += 1
                    _gainLevel += _lastValue
                End If
            Next _index

            If _bankIndex > 0 Then
                _gainLevel /= _bankIndex
            Else
                _gainLevel = -1.7E+308
            End If
            _derivatives(_loopIndex) = _gainLevel
        Next
    End Sub

    Private Sub CollectValidValues()
        ' Sorts _inputs in place, so any later method that reads _inputs sees the sorted order.
        Call ArraySorter.SortObjectsInPlace(_buffer(1).DataType, _itemIndex, _inputs)
        _channelIndex = 0
        For _loopIndex = 1 To _itemIndex
            _isReadOnly = False
            ' _isReadOnly serves as a "missing" flag: a numeric or date sentinel, an empty string,
            ' or any other variant type counts as missing.
            Select Case VarType(_inputs(_loopIndex))
                Case VariantType.Short, VariantType.Integer, VariantType.Single, VariantType.Double, _
            VariantType.Currency, VariantType.Date
                    If _inputs(_loopIndex) = -1.7E+308 Then _isReadOnly = True
                Case VariantType.String
                    If _inputs(_loopIndex) = "" Then _isReadOnly = True
                Case Else
                    _isReadOnly = True
            End Select
            If Not _isReadOnly Then
                _channelIndex += 1
                ' Valid values are packed from position 1 upward, keeping the sorted order.
                _derivatives(_channelIndex) = _inputs(_loopIndex)
            End If
        Next

        ' The remaining tail is filled with missing so that every item position gets a value.
        For _loopIndex = _channelIndex + 1 To _itemIndex
            _derivatives(_loopIndex) = -1.7E+308
        Next
    End Sub

    Private Sub ComputeRanks()   ''Step 1.

        ReDim _indexTable(_itemIndex)
        ' _indexTable(k) receives the _inputs position that holds the k-th value in ranked order.
        Call ArraySorter.RankObjectCore(CInt(_buffer(1).DataType), _itemIndex, _inputs, _indexTable, Values.DataKind.Primary)

        _delaySeconds = 0
        For _loopIndex = 1 To _itemIndex
            _slotIndex = _indexTable(_loopIndex)

            _isReadOnly = False
            Select Case VarType(_inputs(_slotIndex))
                Case VariantType.Short, VariantType.Integer, VariantType.Single, VariantType.Double, _
            VariantType.Currency, VariantType.Date
                    If _inputs(_slotIndex) = -1.7E+308 Then _isReadOnly = True
                Case VariantType.String
                    If _inputs(_slotIndex) = "" Then _isReadOnly = True
                Case Else
                    _isReadOnly = True
            End Select
            If Not _isReadOnly Then
                _delaySeconds = _loopIndex
                Exit For
            End If
            _derivatives(_slotIndex) = -1.7E+308
        Next

        ' When no value is valid, every entry has already been set to missing and no ranks are
        ' given.
        If _delaySeconds <= 0 Then Exit Sub
        For _loopIndex = _delaySeconds To _itemIndex
            ' Ranks start at 1 from the first valid sorted position, e.g. _delaySeconds = 3 gives
            ' the item at sorted position 3 rank 1.
            _derivatives(_indexTable(_loopIndex)) = _loopIndex - _delaySeconds + 1
        Next

        For _loopIndex = _delaySeconds To _itemIndex - 1
            _slotIndex = _indexTable(_loopIndex)
            _lastValue = _inputs(_slotIndex)
            _bankIndex = 0
            _frameCount = 0
            ' Extends _bankIndex over the run of following sorted entries that are equal to
            ' _lastValue.
            Do While _frameCount = 0
                If _loopIndex + _bankIndex + 1 <= _itemIndex Then
                    If Not DuplicateChecker.ValuesEqual(_buffer(1).DataType, _inputs(_indexTable(_loopIndex + _bankIndex + 1)), _lastValue) Or _indexTable(_loopIndex + _bankIndex + 1) > _itemIndex Then
                        _frameCount = 1
                    Else
                        _bankIndex += 1
                    End If
                Else
                    _frameCount = 1
                End If
            Loop
            If _bankIndex > 0 Then
                ' Averaging the first and last ranks of a run equals the mean of its consecutive
                ' ranks, e.g. ties at ranks 2 and 3 both get 2.5.
                _offsetX = (_derivatives(_slotIndex) + _derivatives(_indexTable(_loopIndex + _bankIndex))) / 2
                For _laneIndex = _loopIndex To _loopIndex + _bankIndex
                    _derivatives(_indexTable(_laneIndex)) = _offsetX
                Next
                ' Moves the loop index past the run so that the tied entries are not handled
                ' again.
                _loopIndex += _bankIndex
            End If
        Next
    End Sub

    Private Sub ComputeRankAverages()
        Dim count As Integer
        Dim coefficients() As Double
        Dim position As Integer
        Dim mean As Double
        ReDim _indexTable(_itemIndex)
        Call ArraySorter.RankObjectCore(CInt(_buffer(1).DataType), _itemIndex, _inputs, _indexTable, Values.DataKind.Primary)

        _delaySeconds = 0
        For _loopIndex = 1 To _itemIndex
            _slotIndex = _indexTable(_loopIndex)

            _isReadOnly = False
            Select Case VarType(_inputs(_slotIndex))
                Case VariantType.Short, VariantType.Integer, VariantType.Single, VariantType.Double, _
            VariantType.Currency, VariantType.Date
                    If _inputs(_slotIndex) = -1.7E+308 Then _isReadOnly = True
                Case VariantType.String
                    If _inputs(_slotIndex) = "" Then _isReadOnly = True
                Case Else
                    _isReadOnly = True
            End Select
            If Not _isReadOnly Then
                _delaySeconds = _loopIndex
                Exit For
            End If
            _derivatives(_slotIndex) = -1.7E+308
        Next

        If _delaySeconds > 0 Then

            ' count is the number of valid values, and coefficient k belongs to the k-th valid
            ' sorted position.
            count = _itemIndex - _delaySeconds + 1
            DistributionFunctions.ComputeCoefficients(count, coefficients)
            position = 0
            For _loopIndex = _delaySeconds To _itemIndex
                position += 1
                _derivatives(_indexTable(_loopIndex)) = coefficients(position)
            Next _loopIndex

            position = 0
            For _loopIndex = _delaySeconds To _itemIndex - 1
                ' position stays in step with _loopIndex and is also advanced inside the tie loop,
                ' because _loopIndex jumps over each run.
                position += 1

                _slotIndex = _indexTable(_loopIndex)
                _lastValue = _inputs(_slotIndex)
                mean = coefficients(position)

                _bankIndex = 0
                _frameCount = 0
                Do While _frameCount = 0
                    If _loopIndex + _bankIndex + 1 <= _itemIndex Then
                        If Not DuplicateChecker.ValuesEqual(_buffer(1).DataType, _inputs(_indexTable(_loopIndex + _bankIndex + 1)), _lastValue) Or _indexTable(_loopIndex + _bankIndex + 1) > _itemIndex Then
                            _frameCount = 1
                        Else
                            _bankIndex += 1
                            position += 1
                            mean += coefficients(position)
                        End If
                    Else
                        _frameCount = 1
                    End If
                Loop
                If _bankIndex > 0 Then
                    ' Tied entries share the arithmetic mean of their coefficients; e.g. a run of
                    ' two sums two coefficients and divides by 2.
                    _offsetX = mean / (_bankIndex + 1)
                    For _laneIndex = _loopIndex To _loopIndex + _bankIndex
                        _derivatives(_indexTable(_laneIndex)) = _offsetX
                    Next
                    _loopIndex += _bankIndex
                End If
            Next _loopIndex
        End If
    End Sub

    Private Sub NormalizeRanks()
        ComputeRanks()
        ' Equals the valid count plus one, so each rank r maps to r/(n+1), which lies strictly
        ' between 0 and 1; e.g. for 3 valid values, ranks 1, 2, 3 become 0.25, 0.5, 0.75 before
        ' NormalQuantile.
        _tiltAngle = _itemIndex - _delaySeconds + 2
        If _delaySeconds > 0 Then
            For _loopIndex = _delaySeconds To _itemIndex
                _weightFactor = _derivatives(_indexTable(_loopIndex)) / (_tiltAngle)
                _derivatives(_indexTable(_loopIndex)) = DistributionFunctions.NormalQuantile(_weightFactor)
            Next
        End If

        ' Resizes _indexTable, discarding the ranking order, once the scores have been written.
        ReDim _indexTable(_lastVarIndex)
    End Sub

    Private Sub ComputeStandardScores()
        _humidity = 0.0#
        _pressure = 0.0#
        _revisionNumber = 0
        For _loopIndex = 1 To _itemIndex
            If _inputs(_loopIndex) <> -1.7E+308 Then
                _humidity += _inputs(_loopIndex)
                _revisionNumber += 1
            End If
        Next
        ' Mean of the present values only; the divide is skipped when none are present.
        If _revisionNumber > 0 Then _humidity /= _revisionNumber

        For _loopIndex = 1 To _itemIndex
            If _inputs(_loopIndex) <> -1.7E+308 Then
                _temperature = _inputs(_loopIndex) - _humidity
                _pressure += (_temperature * _temperature)
            End If
        Next
        ' Sample standard deviation with divisor n-1; _ratio is only recomputed when at least two
        ' values are present. E.g. 2, 4, 6 gives mean 4 and squared deviations 4+0+4=8, so
        ' sqrt(8/2) = 2, and the scores are -1, 0, 1.
        If _revisionNumber > 1 Then _ratio = Math.Sqrt(_pressure / (_revisionNumber - 1))

        For _loopIndex = 1 To _itemIndex
            If _inputs(_loopIndex) = -1.7E+308 Then
                _derivatives(_loopIndex) = -1.7E+308
            ElseIf _ratio > 0.0# Then
                _derivatives(_loopIndex) = (_inputs(_loopIndex) - _humidity) / _ratio
            Else
                _derivatives(_loopIndex) = 0
            End If
        Next
    End Sub

End Class
End Namespace
