Option Strict Off
Option Explicit On

Namespace Reporting
Partial Friend NotInheritable Class LifeDataAnalyzer
	
	Private Sub ComputeRowStatistics()
		
		StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, _messageTable(51))
		
		ReDim _rowValues(_valueColumnCount)
		_rowCount = ProcDataHelpers.GetNonEmptyRowCount()
		
		_runningTotal = 0
		
		' The arrays are sized for every non-empty row as an upper bound. They are trimmed to
		' _validCount once the loop ends.
		ReDim _rowInfos(_rowCount)
		ReDim _designMatrix(_regressionResults.Nx1, _rowCount)
		
		ReDim _rowTimes(_rowCount)
		If _regressionResults.IntervalVar > 0 Then
			ReDim _rowIntervalUpper(_rowCount)
		Else
			ReDim _rowIntervalUpper(1)
		End If
		
		'Redimension statistical arrays to the number of points
		ReDim _rowWeights(_rowCount)
		ReDim _rowStressLevels(_rowCount)
		
		'Initialize counts
		_validCount = 0
		_validRowCount = 0
		_regressionResults.NumRowsMissing = 0
		_regressionResults.NumRowsFail = 0
		_regressionResults.NumRowsCensor = 0
		_regressionResults.NumIntCensorRows = 0
		_regressionResults.NumLeftCensorRows = 0
		_regressionResults.SumCensorCount = 0
		_regressionResults.SumFailedCount = 0
		_regressionResults.SumIntCensorCount = 0
		_regressionResults.SumLeftCensorCount = 0
		' These near-limit Double values make the first real value replace each extreme. A type
		' with no rows keeps its sentinel.
		_regressionResults.MinStress = 1.7E+308
		_regressionResults.MaxStress = -1.7E+308
		_regressionResults.TMax = -1.7E+308
		_regressionResults.TMaxFail = -1.7E+308
		_regressionResults.TMaxCensor = -1.7E+308
		_regressionResults.TMin = 1.7E+308
		_regressionResults.TMinFail = 1.7E+308
		_regressionResults.TMinCensor = 1.7E+308
		
		_regressionResults.TMaxICensor = -1.7E+308
		_regressionResults.TMaxLCensor = -1.7E+308
		_regressionResults.TMinICensor = 1.7E+308
		_regressionResults.TMinLCensor = 1.7E+308
		
		'Initialize the sum vector
		ReDim _regressionResults.Ave(_lastParamIndex)
		
		' Every 50 rows the loop polls for cancel and reports progress.
		For _rowIndex = 1 To _rowCount
			
			'Display row number in the notes panel every 50 observations
			If (_rowIndex Mod 50) = 0 Then
				ChartHelpers.PollForCancel()
				StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(946235) & _rowIndex)
			End If
			
			If FilterEvaluator.CanShowRow(_rowIndex, True) Then
				
				'Convert the current row of data into arrays of values for the analysis.
				ProcDataHelpers.LoadRowValuesOrBlank(_rowIndex, _groupVarIndex, _variableSpecs, _rowValues, _rowsInGroup)
				
				_rowsInGroup = 0
				
				_skipRowFlag = 0
				
				_hasMissingFlag = 0
				
				' The time variable is spec 1, so predictors start at spec 2. Any missing
				' predictor drops the whole row.
				For _varIndex = 1 To _predictorCount
					If _variableSpecs(_varIndex + 1).IsMissing Then
						_hasMissingFlag = 1
						Exit For
					End If
				Next 
				
				If _hasMissingFlag = 0 Then
					
					_validCount = _validCount + 1
					' Column 1 of the design matrix is the constant intercept term.
					_designMatrix(1, _validCount) = 1.0#
					
					_rowInfos(_validCount).Key = _rowIndex
					
					For _varIndex = 1 To _predictorCount
						_designMatrix(_varIndex + 1, _validCount) = _rowValues(_variableSpecs(_varIndex + 1).VarNo)
					Next 
					
					
					' The raw stress is captured before the transform below, so MinStress and
					' MaxStress stay in the original units.
					_rowStressLevels(_validCount) = _designMatrix(2, _validCount)
					
					If _rowStressLevels(_validCount) < _regressionResults.MinStress Then
						_regressionResults.MinStress = _rowStressLevels(_validCount)
					End If
					If _rowStressLevels(_validCount) > _regressionResults.MaxStress Then
						_regressionResults.MaxStress = _rowStressLevels(_validCount)
					End If
					
					If _regressionResults.StressVar > 0 Then
						_designMatrix(2, _validCount) = CensoredLikelihood.ComputeLogRatio(_designMatrix(2, _validCount), _regressionResults.StressA, _regressionResults.StressB, _regressionResults.LogFlag)
					End If
					
					If _statusVarIndex = 0 Then
						'There is no censoring variable, so this observation must be exact
						_rowInfos(_validCount).Column = 1
					Else
						' The status is trimmed before it is compared with the failure and
						' left-censor codes. A blank status counts as exact.
						_statusText = Trim(_rowValues(_statusVarIndex))
						If _statusText = "" Then
							'The censoring value is blank, so this observation must be exact
							_rowInfos(_validCount).Column = 1
						Else
							If _statusText = _regressionResults.CFail Then
								_rowInfos(_validCount).Column = 1
								
							ElseIf _statusText = _regressionResults.CLeft Then 
								'Left censor value
								_rowInfos(_validCount).Column = 2
							Else
								'Treat any other value as exact
								_rowInfos(_validCount).Column = 1
							End If
						End If
					End If
					
					'Check to see if the time variable is missing or 0 in this row
					If Not _variableSpecs(1).IsMissing Then
						_timeValue = _rowValues(_variableSpecs(1).VarNo)
						' A zero time becomes _zeroReplacement. If that is still zero or negative,
						' the row is skipped, so only positive times are kept.
						If _timeValue = 0 Then
							_timeValue = _zeroReplacement
						End If
						If _timeValue <= 0 Then
							_skipRowFlag = 1
						End If
					Else
						_skipRowFlag = 1
					End If
					
					If _skipRowFlag = 0 Then
						_rowTimes(_validCount) = _timeValue
					Else
						' A skipped row still keeps its slot at _validCount so all per-row arrays
						' stay aligned. The -1.7E+308 time marks it as unusable.
						_rowTimes(_validCount) = -1.7E+308
					End If
					
					If _rowInfos(_validCount).Column = 3 Then
						If _skipRowFlag = 0 Then
							If _regressionResults.IntervalVar > 0 Then
								_intervalValue = _rowValues(_regressionResults.IntervalVar)
								If _intervalValue = 0 Then
									_intervalValue = _zeroReplacement
								End If
								If _intervalValue = 0 Then _rowInfos(_validCount).Column = 2
								If _intervalValue < 0 Then _skipRowFlag = 1
							Else
								_skipRowFlag = 1
							End If
						End If
					End If
					
					If _rowInfos(_validCount).Column = 3 Then
						
						If _skipRowFlag = 0 Then
							_rowIntervalUpper(_validCount) = _intervalValue
							
							' Equal bounds make this an exact observation. Otherwise the bounds
							' are swapped so _rowTimes holds the larger one. Example: time 5 and
							' interval 8 become _rowTimes 8 and _rowIntervalUpper 5.
							If _rowTimes(_validCount) = _rowIntervalUpper(_validCount) Then
								_rowInfos(_validCount).Column = 1
								
							ElseIf _rowTimes(_validCount) < _rowIntervalUpper(_validCount) Then 
								_intervalValue = _rowTimes(_validCount)
								_rowTimes(_validCount) = _rowIntervalUpper(_validCount)
								_rowIntervalUpper(_validCount) = _intervalValue
							End If
						Else
							_rowTimes(_validCount) = -1.7E+308
							
							_rowIntervalUpper(_validCount) = -1.7E+308
						End If
					End If
					
					If _skipRowFlag = 0 Then
						If _weightVarIndex = 0 Then
							_caseWeight = 1
						Else
							_caseWeight = _rowValues(_weightVarIndex)
							'Check for invalid frequency variable value
							If _caseWeight < 1 Then
								_caseWeight = 0
								_rowTimes(_validCount) = -1.7E+308
								_skipRowFlag = 1
							End If
						End If
					Else
						_caseWeight = 0.0#
					End If
					
					_rowInfos(_validCount).Value8 = _caseWeight
					
					_rowWeights(_validCount) = _caseWeight
					If _skipRowFlag = 0 Then
						If _regressionResults.TMax < _rowTimes(_validCount) Then
							_regressionResults.TMax = _rowTimes(_validCount)
						End If
						If _regressionResults.TMin > _rowTimes(_validCount) Then
							_regressionResults.TMin = _rowTimes(_validCount)
						End If
						
						'Accumulate other statistics and max, min values
						Select Case _rowInfos(_validCount).Column
							
							Case 0
								'**************************Count censored observations
								'************Add this row count to the cumulative sum count
								_regressionResults.NumRowsCensor = _regressionResults.NumRowsCensor + 1
								'************Accumulate the censor count
								_regressionResults.SumCensorCount = _regressionResults.SumCensorCount + _caseWeight
								'************Check to see if this is the largest censor time so far
								If _regressionResults.TMaxCensor < _rowTimes(_validCount) Then _regressionResults.TMaxCensor = _rowTimes(_validCount)
								'************Check to see if this is the smallest censor time so far
								If _regressionResults.TMinCensor > _rowTimes(_validCount) Then _regressionResults.TMinCensor = _rowTimes(_validCount)
							Case 1
								'**************************Count failed observations
								
								'************Add this row count to the cumulative sum count
								_regressionResults.NumRowsFail = _regressionResults.NumRowsFail + 1
								
								'************Accumulate the weighted sums of the variables
								For _varIndex = 1 To _regressionResults.Nx1
									' Spec 1 is the time variable, so Ave(1) collects the weighted
									' time and Ave(2..Nx1) the predictors, all taken from the raw
									' row values.
									_regressionResults.Ave(_varIndex) = _regressionResults.Ave(_varIndex) + (_caseWeight * _rowValues(_variableSpecs(_varIndex).VarNo))
								Next 
								
								'************Count the number of failures.
								_regressionResults.SumFailedCount = _regressionResults.SumFailedCount + _caseWeight
								'************Check to see if this is the largest failure time so far
								If _regressionResults.TMaxFail < _rowTimes(_validCount) Then _regressionResults.TMaxFail = _rowTimes(_validCount)
								'************Check to see if this is the smallest failure time so far
								If _regressionResults.TMinFail > _rowTimes(_validCount) Then _regressionResults.TMinFail = _rowTimes(_validCount)
							Case 2
								'**************************Count left censored observations
								'************Add this row count to the cumulative sum count
								_regressionResults.NumLeftCensorRows = _regressionResults.NumLeftCensorRows + 1
								
								'************Accumulate the weighted sums of the variables
								For _varIndex = 1 To _regressionResults.Nx1
									_regressionResults.Ave(_varIndex) = _regressionResults.Ave(_varIndex) + (_caseWeight * _rowValues(_variableSpecs(_varIndex).VarNo))
								Next 
								
								'************Count the number of left censored values.
								_regressionResults.SumLeftCensorCount = _regressionResults.SumLeftCensorCount + _caseWeight
								'************Check to see if this is the largest time so far
								If _regressionResults.TMaxLCensor < _rowTimes(_validCount) Then _regressionResults.TMaxLCensor = _rowTimes(_validCount)
								'************Check to see if this is the smallest time so far
								If _regressionResults.TMinLCensor > _rowTimes(_validCount) Then _regressionResults.TMinLCensor = _rowTimes(_validCount)
							Case 3
								'**************************Count interval censored observations
								'************Add this row count to the cumulative sum count
								_regressionResults.NumIntCensorRows = _regressionResults.NumIntCensorRows + 1
								'************Accumulate the weighted sums of the variables
								For _varIndex = 1 To _regressionResults.Nx1
									_regressionResults.Ave(_varIndex) = _regressionResults.Ave(_varIndex) + (_caseWeight * _rowValues(_variableSpecs(_varIndex).VarNo))
								Next 
								
								'************Count the number of interval censored values.
								_regressionResults.SumIntCensorCount = _regressionResults.SumIntCensorCount + _caseWeight
								'************Check to see if this is the largest time so far
								If _regressionResults.TMaxICensor < _rowTimes(_validCount) Then _regressionResults.TMaxICensor = _rowTimes(_validCount)
								'************Check to see if this is the smallest time so far
								If _regressionResults.TMinICensor > _rowTimes(_validCount) Then _regressionResults.TMinICensor = _rowTimes(_validCount)
								
								'************Check to see if this is the largest time so far
								If _regressionResults.TMaxICensor < _rowIntervalUpper(_validCount) Then _regressionResults.TMaxICensor = _rowIntervalUpper(_validCount)
								'************Check to see if this is the smallest time so far
								If _regressionResults.TMinICensor > _rowIntervalUpper(_validCount) Then _regressionResults.TMinICensor = _rowIntervalUpper(_validCount)
								
								' Both interval bounds count toward the overall time range.
								If _regressionResults.TMax < _rowIntervalUpper(_validCount) Then _regressionResults.TMax = _rowIntervalUpper(_validCount)
								If _regressionResults.TMin > _rowIntervalUpper(_validCount) Then _regressionResults.TMin = _rowIntervalUpper(_validCount)
							Case Else
						End Select
					Else
						' Rows dropped after passing the predictor check are counted as missing,
						' and they still hold a slot in the arrays.
						_regressionResults.NumRowsMissing = _regressionResults.NumRowsMissing + 1
						_validRowCount = _validRowCount + 1
					End If
					
				Else 'This row is missing a value
					_regressionResults.NumRowsMissing = _regressionResults.NumRowsMissing + 1
				End If
			End If
		Next
		
		ChartHelpers.PollForCancel()
		
		' Fewer usable rows than the Nx1 model terms cannot support the fit. The arrays keep their
		' full _rowCount size on this early exit, so callers must check _errorMessage before using
		' them.
		If _validCount < _regressionResults.Nx1 Then
			
			_errorMessage = _messageTable(15)
			
			Exit Sub
		End If
		
		' Right-censored rows add no failure information, so at least Nx1 rows must be failures,
		' left-censored or interval-censored.
		If _regressionResults.NumRowsFail + _regressionResults.NumIntCensorRows + _regressionResults.NumLeftCensorRows < _regressionResults.Nx1 Then
			
			_errorMessage = _messageTable(15)
			
			Exit Sub
		End If
		
		'************Compute the average over the failed and censored values
		'Count the number of failures.
		_timeValue = _regressionResults.SumFailedCount + _regressionResults.SumIntCensorCount + _regressionResults.SumLeftCensorCount
		'************If the count is not 0 then
		If _timeValue > 0 Then
			
			For _varIndex = 1 To _regressionResults.Nx1
				_regressionResults.Ave(_varIndex) = _regressionResults.Ave(_varIndex) / _timeValue
			Next 
		End If
		
		
		' ReDim Preserve can only change the last dimension, so the design matrix keeps Nx1 rows
		' and trims only its columns.
		ReDim Preserve _rowInfos(_validCount)
		ReDim Preserve _designMatrix(_regressionResults.Nx1, _validCount)
		ReDim Preserve _rowTimes(_validCount)
		' Without an interval variable this array was sized to 1 and is not resized.
		If _regressionResults.IntervalVar > 0 Then
			ReDim Preserve _rowIntervalUpper(_validCount)
		End If
		ReDim Preserve _rowWeights(_validCount)
		
		' This runs last because it needs the final TMax.
		SpecParser.ParseIntervals(_panelObjects(11).V(0), _regressionResults.TMax, _regressionResults.NumRelTimes, _regressionResults.RelTimes)
		
	End Sub
End Class
End Namespace
