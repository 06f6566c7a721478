' Collects the filtered cases and computes each variable's mean and sample standard deviation,
' then ranks the kept cases by squared standardized distance and copies evenly spaced cases into
' _sumMatrix as starting group centres. The two methods share class fields: PrepareStatistics
' fills _caseRecords, _caseCount, _means and _stdDevs, which EvaluateSubsets then reads, so it
' must run first. Either method reports a failure by setting _errorText and exiting early, leaving
' later results unfilled.
Namespace Reporting
Partial Friend NotInheritable Class StatsReport

   Private Sub PrepareStatistics()

      'Collects the usable cases and computes the mean and standard deviation of each variable.

      StyleMapper.AppendLine(_reportForm.RichTextBox_Notes, _messages(34))
      ' A case is kept only when the _errorCode from loading its row is at most this limit; for
      ' example, 20 percent of 10 variables gives 2.
      _countLimit = _percentage * _variableCount / 100.0#
      ReDim _validCounts(_variableCount)
      ReDim _maxValues(_variableCount)
      ReDim _minValues(_variableCount)
      For _currentVar = 1 To _variableCount
         ' -1.7E+308 also marks a blank value, so starting the maximum there and the minimum at
         ' its opposite lets any real value replace them.
         _maxValues(_currentVar) = -1.7E+308
         _minValues(_currentVar) = 1.7E+308
      Next
      ReDim _dataValues(_maxVarNo)
      _caseCount = 0
      ReDim _caseRecords(_lastCase)
      For _caseIndex = _firstCase To _lastCase
         ' Every 1000 cases the loop checks for cancellation and writes a progress note.
         If _caseIndex Mod 1000 = 0 Then
            ChartHelpers.PollForCancel()
            StyleMapper.AppendLine(_reportForm.RichTextBox_Notes, StringTable.ReadString(570508) & _caseIndex)
         End If
         If FilterEvaluator.CanShowRow(_caseIndex, True) Then
            ProcDataHelpers.LoadRowValuesOrBlank(_caseIndex, _targetIndex, _valuesX, _dataValues, _errorCode)
            If _errorCode <= _countLimit Then
               _caseCount += 1
               ' Kept cases are packed from index 1, and Offset keeps the original case number so
               ' the second pass can reload the same row.
               _caseRecords(_caseCount).Offset = _caseIndex
               _caseRecords(_caseCount).Padding = _errorCode
               If _labelColumn > 0 Then
                  _caseLabel = CStr(_dataValues(_labelColumn))
                  ' An empty label falls back to the case number as the caption.
                  If _caseLabel > "" Then
                     _caseRecords(_caseCount).Caption = ProcDataHelpers.FormatValue(_caseLabel, _labelColumn)
                  Else
                     _caseRecords(_caseCount).Caption = Format(_caseIndex, "")
                  End If
               Else
                  _caseRecords(_caseCount).Caption = Format(_caseIndex, "")
               End If
               For _currentVar = 1 To _variableCount
                  _caseNumber = CDbl(_dataValues(_valuesX(_currentVar).VarNo))
                  ' Blank values are skipped, so each variable has its own valid count and may end
                  ' with fewer values than _caseCount.
                  If _caseNumber <> -1.7E+308 Then
                     ' This adds to whatever _means already holds, so it must start at zero.
                     ' The same holds for _stdDevs.
                     _means(_currentVar) = _means(_currentVar) + _caseNumber
                     _validCounts(_currentVar) = _validCounts(_currentVar) + 1
                     If _caseNumber < _minValues(_currentVar) Then
                        _minValues(_currentVar) = _caseNumber
                     End If
                     If _caseNumber > _maxValues(_currentVar) Then
                        _maxValues(_currentVar) = _caseNumber
                     End If
                  End If
               Next
            End If
         End If
      Next
      ChartHelpers.PollForCancel()

      'means
      For _currentVar = 1 To _variableCount
         ' Each variable needs at least _lastIndex valid values; otherwise the loop exits with
         ' _means only partly divided.
         If _validCounts(_currentVar) < _lastIndex Then
            _errorText = _messages(41)
            Exit Sub
         End If
         _means(_currentVar) = _means(_currentVar) / _validCounts(_currentVar)
      Next

      'sums of squared deviations
      For _caseIndex = 1 To _caseCount
         If _caseIndex Mod 1000 = 0 Then
            ChartHelpers.PollForCancel()
            StyleMapper.AppendLine(_reportForm.RichTextBox_Notes, StringTable.ReadString(570508) & _caseIndex & StringTable.ReadString(1157407) & _totalPages & StringTable.ReadString(1157418) & _clusterCount)
         End If
         ProcDataHelpers.LoadRowValuesOrBlank(_caseRecords(_caseIndex).Offset, _variableCount, _valuesX, _dataValues, _errorCode)
         For _currentVar = 1 To _variableCount
            _caseNumber = CDbl(_dataValues(_valuesX(_currentVar).VarNo))
            If _caseNumber <> -1.7E+308 Then
               ' This uses the means finished by the previous loop, so _stdDevs first holds the
               ' sum of squared residuals.
               _residual = _caseNumber - _means(_currentVar)
               _stdDevs(_currentVar) = _stdDevs(_currentVar) + _residual * _residual
            End If
         Next
      Next
      ChartHelpers.PollForCancel()

      'standard deviations
      _degreesOfFreedom = 0.0#
      For _currentVar = 1 To _variableCount
         _deviation = _stdDevs(_currentVar)
         ' A zero sum means the variable is constant; converting to Single also turns sums too
         ' small for Single into zero.
         If CSng(_deviation) = 0 Then
            _errorText = _messages(42) & StringTable.ReadString(50523) & _variableLabels(_valuesX(_currentVar).VarNo) & StringTable.ReadString(50523) & _messages(43)
            Exit Sub
         End If
         ' Dividing by n - 1 gives the sample variance: a sum of 8 over 5 values gives 2, and the
         ' square root gives about 1.414.
         _deviation /= _validCounts(_currentVar) - 1
         _deviation = Math.Sqrt(_deviation)
         _stdDevs(_currentVar) = _deviation
         ' This adds n - 1 for every variable; for example, variables with 5 and 4 values add up
         ' to 7.
         _degreesOfFreedom = _degreesOfFreedom + _validCounts(_currentVar) - 1
      Next
      ReDim _scaledMatrix(_lastIndex, _variableCount)
   End Sub


   Private Sub EvaluateSubsets()

      'Ranks the cases by their squared standardized distance and picks
      '   evenly spaced cases as the starting group centres.

      Dim sortOrder(_caseCount) As Integer
      Dim distances(_caseCount) As Double

      For _caseIndex = 1 To _caseCount
         If _caseIndex Mod 1000 = 0 Then
            ChartHelpers.PollForCancel()
            StyleMapper.AppendLine(_reportForm.RichTextBox_Notes, StringTable.ReadString(570508) & _caseIndex & StringTable.ReadString(1157407) & _totalPages & StringTable.ReadString(1157418) & _clusterCount)
         End If
         StandardizeValues()
         _totalSum = 0.0#
         For _currentVar = 1 To _variableCount
            _chiSquare = _dataRow(_currentVar)
            ' One blank standardized value marks the whole case as blank, and the search after
            ' sorting skips cases marked this way.
            If _chiSquare = -1.7E+308 Then
               _totalSum = -1.7E+308
               Exit For
            End If
            _totalSum += _chiSquare * _chiSquare
         Next
         distances(_caseIndex) = _totalSum
         ' With more than one page, each complete case's distance is replaced by
         ' TextBuilder.NextDouble(), so the ordering then follows those values instead.
         If _totalPages > 1 AndAlso _totalSum <> -1.7E+308 Then
            distances(_caseIndex) = TextBuilder.NextDouble()
         End If
      Next
      ChartHelpers.PollForCancel()
      ArraySorter.ArgSortDoubles(_caseCount, distances, sortOrder)

      'first case without missing values
      _groupIndex = 1
      _unusedCounter = 0
      For _rowOffset = 1 To _caseCount
         If distances(sortOrder(_rowOffset)) <> -1.7E+308 Then
            _unusedCounter = _rowOffset
            Exit For
         End If
      Next
      ChartHelpers.PollForCancel()
      ' The run fails when no case is complete or when fewer than _lastIndex + 1 sorted cases
      ' remain from the first complete one.
      If _unusedCounter = 0 OrElse _unusedCounter > _caseCount - _lastIndex Then
         _errorText = _messages(44)
         Exit Sub
      End If

      For _groupIndex = 1 To _clusterCount
         ChartHelpers.PollForCancel()
         ' With a first complete position of 1, 100 cases and 4 groups, group 2 takes position 26
         ' and group 3 takes 51; group 4 is forced to 100 and group 1 to 1.
         _tempCounter = CInt(_unusedCounter + (_groupIndex - 1) * (_caseCount - _unusedCounter + 1) / _clusterCount)
         If _groupIndex = _clusterCount Then
            _tempCounter = _caseCount
         End If
         If _groupIndex = 1 Then
            _tempCounter = _unusedCounter
         End If
         ' The chosen case's standardized values become that group's row in _sumMatrix.
         _caseIndex = sortOrder(_tempCounter)
         StandardizeValues()
         For _currentVar = 1 To _variableCount
            _sumMatrix(_groupIndex, _currentVar) = _dataRow(_currentVar)
         Next
      Next
   End Sub

End Class
End Namespace
