' These routines move each case's group assignment between its StartIndex and EndIndex and keep
' per-group, per-variable statistics in two-dimensional arrays held as class fields. SaveMatrix
' makes a snapshot, and StoreEntry records the current cluster's results and restores that
' snapshot once the cluster count returns to _baseRowCount. ComputeSummaryTotals treats StartIndex
' as each case's group and reads every row twice: once for counts and means, with row 0 holding
' the overall figures, and once for squared deviations. All loop counters are shared class fields.
' Every 1000 cases, each loop checks for cancellation and appends progress to the notes box.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Friend NotInheritable Class StatsReport

	''' <summary>
	''' Copies each case's EndIndex into StartIndex, then snapshots _scaledMatrix into _sumMatrix so
	''' StoreEntry can restore both. Only rows 1 to _currentModel and columns 1 to _variableCount
	''' are copied.
	''' </summary>
	Private Sub SaveMatrix()

		' Setting _currentModel here fixes the row bound used by the ReDim below and by
		' StoreEntry's restore loop.
		_currentModel = _baseRowCount
		For _caseIndex = 1 To _caseCount
			' Checking for cancellation every 1000 cases keeps long runs responsive and reports
			' progress.
			If _caseIndex Mod 1000 = 0 Then
				Call ChartHelpers.PollForCancel()
				StyleMapper.AppendLine(_reportForm.RichTextBox_Notes, StringTable.ReadString(570508) & _caseIndex & StringTable.ReadString(1157407) & _totalPages & StringTable.ReadString(1157418) & _clusterCount)
			End If
			_caseRecords(_caseIndex).StartIndex = _caseRecords(_caseIndex).EndIndex
		Next _caseIndex
		Call ChartHelpers.PollForCancel()
		' ReDim without Preserve discards any earlier snapshot, and row 0 is allocated but never
		' copied.
		ReDim _sumMatrix(_currentModel, _variableCount)

		For _currentVar = 1 To _variableCount
			For _tempIndex = 1 To _currentModel
				_sumMatrix(_tempIndex, _currentVar) = _scaledMatrix(_tempIndex, _currentVar)
			Next _tempIndex
		Next _currentVar
		Call ChartHelpers.PollForCancel()
	End Sub

	Private Sub ComputeSummaryTotals()

		_currentModel = _baseRowCount
		For _caseIndex = 1 To _caseCount
			If _caseIndex Mod 1000 = 0 Then
				Call ChartHelpers.PollForCancel()
				StyleMapper.AppendLine(_reportForm.RichTextBox_Notes, StringTable.ReadString(570508) & _caseIndex)
			End If
			_caseRecords(_caseIndex).StartIndex = _caseRecords(_caseIndex).EndIndex
		Next _caseIndex

		' ReDim clears these arrays to zero so that counts and sums start fresh, and row 0
		' collects totals across all groups.
		ReDim _countMatrix(_currentModel, _variableCount), _meanMatrix(_currentModel, _variableCount), _crossMatrix(_currentModel, _variableCount)
		For _caseIndex = 1 To _caseCount
			If _caseIndex Mod 1000 = 0 Then
				Call ChartHelpers.PollForCancel()
				StyleMapper.AppendLine(_reportForm.RichTextBox_Notes, StringTable.ReadString(570508) & _caseIndex)
			End If
			' StartIndex, just copied from EndIndex, is the row this case counts toward, so it
			' must lie between 0 and _currentModel.
			_groupIndex = _caseRecords(_caseIndex).StartIndex
			Call ProcDataHelpers.LoadRowValuesOrBlank(_caseRecords(_caseIndex).Offset, _variableCount, _valuesX, _dataValues, _errorCode)
			For _currentVar = 1 To _variableCount
				_caseValue = CDbl(_dataValues(_valuesX(_currentVar).VarNo))
				' Values equal to -1.7E+308 are left out of every count, sum and deviation.
				If (_caseValue <> -1.7E+308) Then
					_countMatrix(_groupIndex, _currentVar) = _countMatrix(_groupIndex, _currentVar) + 1
					_countMatrix(0, _currentVar) = _countMatrix(0, _currentVar) + 1
					' Summation for computing the mean
					_meanMatrix(_groupIndex, _currentVar) = _meanMatrix(_groupIndex, _currentVar) + _caseValue
					_meanMatrix(0, _currentVar) = _meanMatrix(0, _currentVar) + _caseValue
				End If
			Next _currentVar
		Next _caseIndex

		' Sums become means wherever a count exists. For example, group 2 with values 3 and 5
		' gives count 2, sum 8 and mean 4, while rows with a zero count keep a zero sum.
		For _currentVar = 1 To _variableCount
			For _groupIndex = 0 To _currentModel
				If (_countMatrix(_groupIndex, _currentVar) > 0) Then
					_meanMatrix(_groupIndex, _currentVar) = _meanMatrix(_groupIndex, _currentVar) / _countMatrix(_groupIndex, _currentVar)
				End If
			Next _groupIndex
		Next _currentVar

		ReDim _sumSquaresX(_variableCount), _sumSquaresY(_variableCount)
		For _caseIndex = 1 To _caseCount
			If _caseIndex Mod 1000 = 0 Then
				Call ChartHelpers.PollForCancel()
				StyleMapper.AppendLine(_reportForm.RichTextBox_Notes, StringTable.ReadString(570508) & _caseIndex)
			End If
			_groupIndex = _caseRecords(_caseIndex).StartIndex
			Call ProcDataHelpers.LoadRowValuesOrBlank(_caseRecords(_caseIndex).Offset, _variableCount, _valuesX, _dataValues, _errorCode)
			For _currentVar = 1 To _variableCount
				_caseValue = CDbl(_dataValues(_valuesX(_currentVar).VarNo))
				If (_caseValue <> -1.7E+308) Then
					' deviationX is measured from the case's group mean and deviationY from the
					' overall mean in row 0, and both squares accumulate per variable across all
					' groups.
					_deviationX = _caseValue - _meanMatrix(_groupIndex, _currentVar)
					_deviationY = _caseValue - _meanMatrix(0, _currentVar)
					_sumSquaresX(_currentVar) = _sumSquaresX(_currentVar) + _deviationX * _deviationX
					_sumSquaresY(_currentVar) = _sumSquaresY(_currentVar) + _deviationY * _deviationY
					' This holds the per-group total of squared deviations from that group's own
					' mean.
					_crossMatrix(_groupIndex, _currentVar) = _crossMatrix(_groupIndex, _currentVar) + _deviationX * _deviationX
				End If
			Next _currentVar
		Next _caseIndex

	End Sub

	Private Sub StoreEntry()

		' Results go into slot _clusterCount, so the entry arrays must reach that index.
		_entryLabels(_clusterCount) = _defaultEndIndex
		_entryWeights(_clusterCount) = _inertiaTotal
		_entryValues(_clusterCount) = _maxSpread
		' Only at _baseRowCount is SaveMatrix undone: EndIndex takes StartIndex again, and
		' _scaledMatrix rows 1 to _currentModel are refilled from _sumMatrix, which must hold that
		' many rows.
		If _clusterCount = _baseRowCount Then
			For _caseIndex = 1 To _caseCount
				If _caseIndex Mod 1000 = 0 Then
					Call ChartHelpers.PollForCancel()
					StyleMapper.AppendLine(_reportForm.RichTextBox_Notes, StringTable.ReadString(570508) & _caseIndex)
				End If
				_caseRecords(_caseIndex).EndIndex = _caseRecords(_caseIndex).StartIndex
			Next _caseIndex
			Call ChartHelpers.PollForCancel()

			For _currentVar = 1 To _variableCount
				For _tempGroup = 1 To _currentModel
					_scaledMatrix(_tempGroup, _currentVar) = _sumMatrix(_tempGroup, _currentVar)
				Next _tempGroup
			Next _currentVar
			Call ChartHelpers.PollForCancel()
		End If

	End Sub
End Class
End Namespace
