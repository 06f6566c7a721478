' Recodes one text variable row by row from a criteria string held in _errorMessage2.
' EvaluateCriteria strips the string's outer wrapper and splits it at a separator into a target
' variable and a list of bracketed groups. It checks that the delimiter counts agree and has
' ParseLine turn each group into an entry of _items. It then either records the column indices
' (when _isEnabled) or walks the row range, tests each row's value against the items in order, and
' writes the first match's result to the first output variable. Any validation failure sets
' _errorMessage and returns early.
Namespace Reporting
	Partial Friend NotInheritable Class CellLayoutBuilder

		Private Sub EvaluateCriteria()

			Dim itemNo As Integer

			_authorName = ""
			InitializeSingleVariable()
			' Drops the first seven characters, then the next line drops the last one and trims;
			' for a 20-character string this keeps characters 8 through 19.
			_errorMessage2 = Microsoft.VisualBasic.Right(_errorMessage2, Len(_errorMessage2) - 7)
			_errorMessage2 = Trim(Microsoft.VisualBasic.Left(_errorMessage2, Len(_errorMessage2) - 1))
			' A position below 2 means the separator is absent or has no name before it.
			_threadCount = InStr(_errorMessage2, Values.SecondaryText)
			If _threadCount < 2 Then
				_errorMessage = GlobalSettings.UpdateMessages(508)
				Exit Sub
			End If
			' The upper-cased text before the separator names the variable being recoded.
			_remainder = Trim(UCase(Microsoft.VisualBasic.Left(_errorMessage2, _threadCount - 1)))
			ListSamples.RemoveAllOccurrences(_remainder, StringTable.ReadString(50523))
			ReDim _columnVariables(1)
			InputParser.ParseTokens(_remainder, _clusterIndex, _columnVariables, _lastVarIndex, _errorMessage)
			' The target text must parse to exactly one variable.
			If _clusterIndex <> 1 Then
				_errorMessage = GlobalSettings.UpdateMessages(509) + StringTable.ReadString(50523) + _remainder
				Exit Sub
			End If
			_columnVariables(1).InternalType = ZENDEZO.Enums._InternalType.Text
			_queueDepth = Len(_errorMessage2)
			' When the separator is the last character, no criteria follow it.
			If _queueDepth = _threadCount Then
				_errorMessage = GlobalSettings.UpdateMessages(510)
				Exit Sub
			End If
			_errorMessage2 = Trim(Microsoft.VisualBasic.Right(_errorMessage2, _queueDepth - _threadCount))
			' Wraps the criteria in delimiters only when it neither starts with the opening one
			' nor ends with the closing one.
			If Microsoft.VisualBasic.Left(_errorMessage2, 1) <> StringTable.ReadString(37525) And Microsoft.VisualBasic.Right(_errorMessage2, 1) <> StringTable.ReadString(37224) Then
				_errorMessage2 = StringTable.ReadString(37525) + _errorMessage2 + StringTable.ReadString(37224)
			End If
			_errorMessage2 = Replace(_errorMessage2, Values.PrimaryText, StringTable.ReadString(1420566), 1, -1, CompareMethod.Binary)
			' The three counts returned here must agree, and at least one group must exist, before
			' any group is parsed.
			ListSamples.RemoveAndCount(_errorMessage2, StringTable.ReadString(241810), _loopIndex)
			ListSamples.RemoveAndCount(_errorMessage2, StringTable.ReadString(37525), _attemptCount)
			ListSamples.RemoveAndCount(_errorMessage2, StringTable.ReadString(37224), _flatIndex)
			If _attemptCount <> _flatIndex Then
				_errorMessage = GlobalSettings.UpdateMessages(511)
				Exit Sub
			End If
			If _flatIndex <> _loopIndex Then
				_errorMessage = GlobalSettings.UpdateMessages(512)
				Exit Sub
			End If
			If _attemptCount <= 0 Then
				_errorMessage = GlobalSettings.UpdateMessages(513)
				Exit Sub
			End If

			ReDim _items(_attemptCount)
			InputParser.InitializeCells(_attemptCount, _items)
			_priorityLevel = 0
			' Each pass cuts the text up to and including the next closing delimiter and hands it
			' to ParseLine, which reports failure through _errorMessage; a position of 2 or less
			' means the group is too short.
			For _currentIndex = 1 To _attemptCount
				_sequenceNumber = InStr(_errorMessage2, StringTable.ReadString(37224))
				If _sequenceNumber > 2 Then
					_line = Microsoft.VisualBasic.Left(_errorMessage2, _sequenceNumber)
					ParseLine()
					If Len(_errorMessage) > 0 Then
						Exit Sub
					End If
					' After the last group nothing is trimmed, so the final _errorMessage2 keeps
					' that group.
					If _currentIndex < _attemptCount Then
						_errorMessage2 = Trim(Microsoft.VisualBasic.Right(_errorMessage2, Len(_errorMessage2) - _sequenceNumber))
					End If
				Else
					_errorMessage = GlobalSettings.UpdateMessages(514) + StringTable.ReadString(50523) + _errorMessage2
					Exit Sub
				End If
			Next _currentIndex

			' In this mode only the column indices are recorded, and no row data is read or
			' written.
			If _isEnabled Then
				IndexCount = _clusterIndex
				ReDim ColumnIndices(IndexCount)
				For _index = 1 To IndexCount
					ColumnIndices(_index) = _columnVariables(_index).VarNo
				Next _index
				Exit Sub
			End If

			' Layout stays suspended for the whole row loop, and no exit occurs before
			' ResumeLayout at the end.
			AppHost.Forms.GetActiveForm().GetSpread().SuspendLayout()
			_priorityLevel += 1
			ReDim Preserve _buffer(_priorityLevel)
			_buffer(_priorityLevel) = _columnVariables(1)
			' _lineSpacing ends as the smallest last filled row across buffered variables; with
			' last rows 120 and 95 it becomes 95, so rows past 95 count as missing.
			_lineSpacing = _itemIndex
			ReDim _offsetTable(_lastVarIndex)
			For _index = 1 To _priorityLevel
				_varNumber = _buffer(_index).VarNo
				_offsetTable(_varNumber) = ProcDataHelpers.FindLastFilledRow(_varNumber, _elementCount)
				If _index = 1 Then
					_lineSpacing = _offsetTable(_varNumber)
				ElseIf _offsetTable(_varNumber) < _lineSpacing Then
					_lineSpacing = _offsetTable(_varNumber)
				End If
			Next _index
			ReDim _cellValues(_pairCount)
			ReDim _derivatives(_lastVarIndex)
			_columnCount = _outputVariables(1).VarNo
			For _loopIndex = _modeFlags To _countOffset
				ProcDataHelpers.LoadRowValuesOrBlank(_loopIndex, _priorityLevel, _buffer, _sourceValues, _lastIndex)
				' Slot 0 holds the current row number, so item data can refer to it as variable 0.
				_derivatives(0) = _loopIndex
				For _rowLimit = 1 To _priorityLevel
					_derivatives(_buffer(_rowLimit).VarNo) = _sourceValues(_buffer(_rowLimit).VarNo)
					' Rows past the shortest variable, or variables flagged missing, get the
					' sentinel -1.7E+308 that later tests treat as no value.
					If _loopIndex > _lineSpacing Or _buffer(_rowLimit).IsMissing Then
						_derivatives(_buffer(_rowLimit).VarNo) = -1.7E+308
					End If
				Next _rowLimit
				_pageOffset = _columnVariables(1).VarNo
				_pendingState = _derivatives(_pageOffset)
				' _endIndex is -1 for a numeric value and 0 otherwise, and _startIndex is 0 for
				' empty text or the sentinel; so (_endIndex And _startIndex) is nonzero only for a
				' present number.
				_endIndex = CInt(IsNumeric(_pendingState))
				If CBool(Not _endIndex) Then
					If _pendingState = "" Then
						_startIndex = 0
					Else
						_startIndex = -1
					End If
				Else
					If _pendingState = -1.7E+308 Then
						_startIndex = 0
					Else
						_startIndex = -1
					End If
				End If
				' The unmatched fallback defaults to the current value unless a code-2 item
				' replaces it.
				_previousValue = _derivatives(_pageOffset)
				' Items are tested in order and the first one whose two flags are both set wins.
				For itemNo = 1 To _attemptCount
					_bufferLength = 0
					_flushInterval = 0
					' A one-part item sets both flags at once: codes 0 and 4/5 compare
					' numerically, 1 and 6/7 need any present value, and 3 matches a missing
					' value.
					If _items(itemNo).Length = 1 Then
						Select Case _items(itemNo).Indexes(1)
							Case 0
								If (_endIndex And _startIndex) <> 0 Then
									If _items(itemNo).Items(1) = SpecialFunctions.ToDouble2(_pendingState) Then
										_bufferLength = 1
										_flushInterval = 1
									End If
								End If
							Case 1
								If _startIndex <> 0 Then
									If _items(itemNo).Items(1) = _pendingState Then
										_bufferLength = 1
										_flushInterval = 1
									End If
								End If
							Case 2
								Select Case _items(itemNo).Start
									Case 0
										_previousValue = _items(itemNo).Data
									Case 1
										_previousValue = _items(itemNo).Data
									Case 2
										_previousValue = _derivatives(CInt(_items(itemNo).Data))
									Case Else
										_previousValue = -1.7E+308
								End Select
							Case 3
								If _endIndex <> 0 Then
									If _pendingState = -1.7E+308 Then
										_bufferLength = 1
										_flushInterval = 1
									End If
								Else
									If _pendingState = "" Then
										_bufferLength = 1
										_flushInterval = 1
									End If
								End If
							Case 4
								If (_endIndex And _startIndex) <> 0 Then
									If _pendingState <= _items(itemNo).Items(1) Then
										_bufferLength = 1
										_flushInterval = 1
									End If
								End If
							Case 5
								If (_endIndex And _startIndex) <> 0 Then
									If SpecialFunctions.ToDouble2(_pendingState) >= _items(itemNo).Items(1) Then
										_bufferLength = 1
										_flushInterval = 1
									End If
								End If
							Case 6
								If _startIndex <> 0 Then
									If _pendingState <= _items(itemNo).Items(1) Then
										_bufferLength = 1
										_flushInterval = 1
									End If
								End If
							Case 7
								If _startIndex <> 0 Then
									If _pendingState >= _items(itemNo).Items(1) Then
										_bufferLength = 1
										_flushInterval = 1
									End If
								End If
						End Select
					Else
						' A two-part item is an inclusive range, with Indexes(1) setting the low
						' flag and Indexes(2) the high flag; with bounds 10 and 20 a value of 15
						' sets both.
						Select Case _items(itemNo).Indexes(1)
							Case 0
								If (_endIndex And _startIndex) <> 0 Then
									If _items(itemNo).Items(1) <= SpecialFunctions.ToDouble2(_pendingState) Then _bufferLength = 1
								End If
							Case 1
								If _startIndex <> 0 Then
									If _items(itemNo).Items(1) <= _pendingState Then _bufferLength = 1
								End If
							Case 3
								If _pendingState = "" Then _bufferLength = 1
						End Select
						Select Case _items(itemNo).Indexes(2)
							Case 0
								If (_endIndex And _startIndex) <> 0 Then
									If _items(itemNo).Items(2) >= SpecialFunctions.ToDouble2(_pendingState) Then _flushInterval = 1
								End If
							Case 1
								If _startIndex <> 0 Then
									If _items(itemNo).Items(2) >= _pendingState Then _flushInterval = 1
								End If
							Case 3
								If _pendingState = "" Then _flushInterval = 1
						End Select
					End If
					If _flushInterval = 1 And _bufferLength = 1 Then
						' Start 0 or 1 returns Data itself, 2 returns the current row's value of
						' the variable numbered by Data, and anything else returns the sentinel.
						Select Case _items(itemNo).Start
							Case 0
								_lastValue2 = _items(itemNo).Data
							Case 1
								_lastValue2 = _items(itemNo).Data
							Case 2
								_lastValue2 = _derivatives(CInt(_items(itemNo).Data))
							Case Else
								_lastValue2 = -1.7E+308
						End Select
						Exit For
					End If
				Next itemNo
				' With no match, a present value takes the fallback, while a missing one passes
				' through unchanged.
				If _flushInterval = 0 Or _bufferLength = 0 Then
					If _startIndex <> 0 Then
						_lastValue2 = _previousValue
					Else
						_lastValue2 = _pendingState
					End If
				End If
				' The result goes into the slot of the first output variable before the row is
				' written back.
				_sourceValues(_columnCount) = _lastValue2
				ProcDataHelpers.UpdateRows((_loopIndex), 1, _outputVariables, _sourceValues)
				' The status line is refreshed only every 1000 rows.
				If _loopIndex Mod 1000 = 0 Then
					ProcDataHelpers.SetStatusMessage(StringTable.ReadString(1420571) & CStr(_outputVariables(1).VarNo) & StringTable.ReadString(464791) & CStr(_loopIndex), False, True)
				End If
			Next _loopIndex
			AppHost.Forms.GetActiveForm().GetSpread().ResumeLayout()

		End Sub

	End Class
End Namespace
