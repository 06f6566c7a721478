' Moves single cases between clusters to lower the within-cluster sum of squares, in two kinds of
' pass over all cases. RecomputeLinkages weighs each case's removal cost against the cheapest
' addition cost over the groups it must consider, and hands any move to ApplyUpdate.
' IterateClusters tests only each case's closest group against its recorded runner-up. The methods
' share fields: group means in _sumMatrix, group sizes, weight factors, and the no-move counters
' that moves reset. Values equal to -1.7E+308 are skipped, and distances are rescaled by
' _variableCount over the count of values present.
Namespace Reporting
Partial Friend NotInheritable Class StatsReport
	''' <summary>
	''' Repeats passes that test only moving a case from ClosestGroup to NextGroup, and returns once
	''' _caseCount steps in a row pass with no move; the While condition stays true because
	''' _stepCount only counts up or is reset to zero.
	''' </summary>
	Private Sub IterateClusters()
		_stepCount = 0
		_recordCount = 0
		While _stepCount > -999
			
			For _caseIndex = 1 To _caseCount
				'Update the Working display
				If _caseIndex Mod 1000 = 0 Then
					' Every 1000 cases the loop checks for cancellation and appends a progress
					' line to the notes box.
					ChartHelpers.PollForCancel()
					StyleMapper.AppendLine(_reportForm.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_caseIndex) & StringTable.ReadString(1157407) & CStr(_totalPages) & StringTable.ReadString(1157418) & CStr(_clusterCount))
				End If
				_stepCount = _stepCount + 1
				_recordCount = _recordCount + 1
				StandardizeValues()
				_firstGroup = _caseRecords(_caseIndex).ClosestGroup
				_secondGroup = _caseRecords(_caseIndex).NextGroup

				' A case alone in its group is never moved, so no group is emptied.
				If _groupSizes2(_firstGroup) <> 1 Then
					' _assignedSegment holds the step at which a group last changed plus
					' _caseCount, so the stored Criterion is recomputed only if the first group
					' changed within the last _caseCount steps.
					If _recordCount <= _assignedSegment(_firstGroup) Then
						'compute error sum of squares for present location of column
						_groupDistance = 0.0R
						_presentCount = 0
						For _currentVar = 1 To _variableCount 'loop over points for error sum of squares
							If _dataRow(_currentVar) <> -1.7E+308 Then
								_presentCount = _presentCount + 1
								_pairDifference = _dataRow(_currentVar) - _sumMatrix(_firstGroup, _currentVar)
								_groupDistance = _groupDistance + _pairDifference * _pairDifference
							End If
						Next
						' Example: 4 variables with 3 present and a sum of 6 gives 6 / 3 * 4 = 8.
						_groupDistance = _groupDistance / _presentCount * _variableCount
						' _weightRatio is size / (size - 1), so Criterion is the drop in sum of
						' squares from removing the case.
						_caseRecords(_caseIndex).Criterion = _groupDistance * _weightRatio(_firstGroup)
					End If
					If _recordCount < _assignedSegment(_firstGroup) _
						Or _recordCount < _assignedSegment(_secondGroup) Then
						'get an upper bound on error sum of squares using the updating formulas
						_thresholdValue = _caseRecords(_caseIndex).Criterion / _dampingFactor(_secondGroup)
						_candidateDistance = 0.0R
						_presentCount = 0
						For _currentVar = 1 To _variableCount
							If _dataRow(_currentVar) <> -1.7E+308 Then
								_groupSumSquares = _dataRow(_currentVar) - _sumMatrix(_secondGroup, _currentVar)
								_candidateDistance = _candidateDistance + _groupSumSquares * _groupSumSquares
								_presentCount = _presentCount + 1
								' Once the partial sum reaches the threshold, the move cannot pay,
								' so the remaining variables are skipped.
								If _candidateDistance >= _thresholdValue Then Exit For
							End If
						Next
						_candidateDistance = _candidateDistance / _presentCount * _variableCount
						If _candidateDistance < _thresholdValue Then
							' A move restarts both no-move counters, including the one
							' RecomputeLinkages checks.
							_stepCount = 0
							_iterationCount = 0
							' These flags make RecomputeLinkages let every case consider both
							' groups.
							_activeFlags(_firstGroup) = 1
							_activeFlags(_secondGroup) = 1
							_assignedSegment(_firstGroup) = _recordCount + _caseCount
							_assignedSegment(_secondGroup) = _recordCount + _caseCount
							_leftCount = _groupSizes2(_firstGroup)
							_leftCountMinusOne = _leftCount - 1.0R
							_mergeCountRight = _groupSizes2(_secondGroup)
							_rightCountPlusOne = _mergeCountRight + 1.0R
							For _currentVar = 1 To _variableCount
								If _dataRow(_currentVar) <> -1.7E+308 Then
									' Example of the mean update: a mean of 4 over 3 cases losing
									' value 6 becomes (12 - 6) / 2 = 3, and a mean of 2 over 1
									' case gaining 6 becomes (2 + 6) / 2 = 4.
									_sumMatrix(_firstGroup, _currentVar) = (_sumMatrix(_firstGroup, _currentVar) * _leftCount - _dataRow(_currentVar)) / _leftCountMinusOne
									_sumMatrix(_secondGroup, _currentVar) = (_sumMatrix(_secondGroup, _currentVar) * _mergeCountRight + _dataRow(_currentVar)) / _rightCountPlusOne
								End If
							Next
							_groupSizes2(_firstGroup) = _groupSizes2(_firstGroup) - 1
							_groupSizes2(_secondGroup) = _groupSizes2(_secondGroup) + 1
							' The factors are rebuilt from the new sizes: a group now of size 3
							' gets _dampingFactor 0.75 and _weightRatio 1.5, and a group of size 1
							' gets _infinityValue.
							_dampingFactor(_firstGroup) = _leftCountMinusOne / _leftCount
							_weightRatio(_firstGroup) = _infinityValue
							If _leftCountMinusOne > 1.0R Then
								_weightRatio(_firstGroup) = _leftCountMinusOne / (_leftCountMinusOne - 1.0R)
							End If
							_weightRatio(_secondGroup) = _rightCountPlusOne / _mergeCountRight
							_dampingFactor(_secondGroup) = _rightCountPlusOne / (_rightCountPlusOne + 1.0R)
							' The case now sits in the second group, and its old group becomes its
							' runner-up.
							_caseRecords(_caseIndex).ClosestGroup = _secondGroup
							_caseRecords(_caseIndex).NextGroup = _firstGroup
						End If
					End If
				End If
				If _stepCount = _caseCount Then Exit Sub
			Next
		End While
		
	End Sub
	
	''' <summary>
	''' Visits each case once, recomputing its removal cost and searching the groups for a cheaper
	''' place to add it. It returns early once _caseCount cases in a row see no move, and that count
	''' carries across calls.
	''' </summary>
	Private Sub RecomputeLinkages()
		For _groupIndex = 1 To _clusterCount
			' Groups flagged by IterateClusters get a mark past every case index, so all cases in
			' this pass consider them.
			If _activeFlags(_groupIndex) = 1 Then _legendOrder(_groupIndex) = _caseCount + 1
		Next _groupIndex
		For _caseIndex = 1 To _caseCount
			'Update the Working display
			If _caseIndex Mod 1000 = 0 Then
				ChartHelpers.PollForCancel()
				StyleMapper.AppendLine(_reportForm.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_caseIndex) & StringTable.ReadString(1157407) & CStr(_totalPages) & StringTable.ReadString(1157418) & CStr(_clusterCount))
			End If
			_iterationCount = _iterationCount + 1
			StandardizeValues()
			_firstGroup = _caseRecords(_caseIndex).ClosestGroup
			_secondGroup = _caseRecords(_caseIndex).NextGroup
			' _lineStyle keeps the recorded runner-up, because _secondGroup may be replaced below.
			_lineStyle = _secondGroup
			If _groupSizes2(_firstGroup) <> 1 Then
				' A zero _assignedSegment keeps the stored Criterion.
				If _assignedSegment(_firstGroup) <> 0 Then
					'compute error sum of squares for present location of column
					_groupSumSquares = 0.0R
					_presentCount = 0
					For _currentVar = 1 To _variableCount 'loop over points for error sum of squares
						If _dataRow(_currentVar) <> -1.7E+308 Then
							_caseDifference = _dataRow(_currentVar) - _sumMatrix(_firstGroup, _currentVar)
							_groupSumSquares = _groupSumSquares + _caseDifference * _caseDifference
							_presentCount = _presentCount + 1
						End If
					Next
					_caseRecords(_caseIndex).Criterion = _groupSumSquares * _weightRatio(_firstGroup) / _presentCount * _variableCount
				End If
				'get an upper bound on error sum of squares using the updating formulas
				_groupDistance = 0.0R
				_presentCount = 0
				For _currentVar = 1 To _variableCount
					If _dataRow(_currentVar) <> -1.7E+308 Then
						_pairDifference = _dataRow(_currentVar) - _sumMatrix(_secondGroup, _currentVar)
						_groupDistance = _groupDistance + _pairDifference * _pairDifference
						_presentCount = _presentCount + 1
					End If
				Next
				' _thresholdValue starts as the cost of adding the case to its recorded runner-up.
				_thresholdValue = _groupDistance * _dampingFactor(_secondGroup) / _presentCount * _variableCount
				For _groupIndex = 1 To _clusterCount
					' A group is examined only if it or the case's own group changed since this
					' case was last visited, as held in _legendOrder.
					If _caseIndex < _legendOrder(_firstGroup) Or _caseIndex < _legendOrder(_groupIndex) Then
						If _groupIndex <> _firstGroup And _groupIndex <> _lineStyle Then
							_thresholdLimit = _thresholdValue / _dampingFactor(_groupIndex)
							_candidateSum = 0.0R
							_presentCount = 0
							For _currentVar = 1 To _variableCount
								If _dataRow(_currentVar) <> -1.7E+308 Then
									_candidateDistance = _dataRow(_currentVar) - _sumMatrix(_groupIndex, _currentVar)
									_candidateSum = _candidateSum + _candidateDistance * _candidateDistance
									_presentCount = _presentCount + 1
									If _candidateSum >= _thresholdLimit Then Exit For
								End If
							Next
							_candidateSum = _candidateSum / _presentCount * _variableCount
							If _candidateSum < _thresholdLimit Then
								_thresholdValue = _candidateSum * _dampingFactor(_groupIndex)
								_secondGroup = _groupIndex
							End If
						End If
					End If
				Next
				' A move happens only when the cheapest addition costs less than the removal;
				' otherwise the cheapest group is kept as runner-up.
				If _thresholdValue < _caseRecords(_caseIndex).Criterion Then
					ApplyUpdate()
				Else
					_caseRecords(_caseIndex).NextGroup = _secondGroup
				End If
			End If
			If _iterationCount = _caseCount Then Exit Sub
		Next
		'   zero out the flag vectors
		For _groupIndex = 1 To _clusterCount
			_activeFlags(_groupIndex) = 0
			_legendOrder(_groupIndex) = _legendOrder(_groupIndex) - _caseCount
		Next
		
	End Sub
	
	''' <summary>
	''' Moves the current case from _firstGroup to _secondGroup with the same mean and factor
	''' updates as IterateClusters, but marks both groups by case index instead of step count.
	''' </summary>
	Private Sub ApplyUpdate()
		_iterationCount = 0
		' Adding _caseCount lets the rest of this pass see both groups. After the end-of-pass
		' subtraction, the cases before this one in the next pass see them too.
		_legendOrder(_firstGroup) = _caseCount + _caseIndex
		_legendOrder(_secondGroup) = _caseCount + _caseIndex
		_assignedSegment(_firstGroup) = _caseIndex
		_assignedSegment(_secondGroup) = _caseIndex
		_leftCount = _groupSizes2(_firstGroup)
		_leftCountMinusOne = _leftCount - 1.0R
		_mergeCountRight = _groupSizes2(_secondGroup)
		_rightCountPlusOne = _mergeCountRight + 1.0R
		For _currentVar = 1 To _variableCount
			If _dataRow(_currentVar) <> -1.7E+308 Then
				_sumMatrix(_firstGroup, _currentVar) = (_sumMatrix(_firstGroup, _currentVar) * _leftCount - _dataRow(_currentVar)) / _leftCountMinusOne
				_sumMatrix(_secondGroup, _currentVar) = (_sumMatrix(_secondGroup, _currentVar) * _mergeCountRight + _dataRow(_currentVar)) / _rightCountPlusOne
			End If
		Next
		_groupSizes2(_firstGroup) = _groupSizes2(_firstGroup) - 1
		_groupSizes2(_secondGroup) = _groupSizes2(_secondGroup) + 1
		_dampingFactor(_firstGroup) = _leftCountMinusOne / _leftCount
		_weightRatio(_firstGroup) = _infinityValue
		If _leftCountMinusOne > 1.0R Then
			_weightRatio(_firstGroup) = _leftCountMinusOne / (_leftCountMinusOne - 1.0R)
		End If
		_weightRatio(_secondGroup) = _rightCountPlusOne / _mergeCountRight
		_dampingFactor(_secondGroup) = _rightCountPlusOne / (_rightCountPlusOne + 1.0R)
		' The two groups swap roles for this case, so its old group becomes its runner-up.
		_caseRecords(_caseIndex).ClosestGroup = _secondGroup
		_caseRecords(_caseIndex).NextGroup = _firstGroup
	End Sub
End Class
End Namespace
