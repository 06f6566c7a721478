' Prepares the model and makes the first pass over the data for a weighted straight-line
' regression report. InitializeModel reads a list of four-character panel indices into
' OneHotColumns, using the sign of each entry to record whether that panel object was zero. It
' then sets or clears panel options according to the mode stored in panel object 27.
' BuildRegressionSums walks each row that passes the filter and sorts it into one of four groups:
' missing X, prediction only, invalid weight, or complete. Complete rows are added into raw
' weighted cross-products and into running weighted means and deviation sums. The method finishes
' either by setting FormError or by filling in the symmetric matrix and the degrees of freedom.
Namespace Reporting

Partial Friend NotInheritable Class RegressionReport7

	Private Sub InitializeModel( _
	ByRef linReg As RegressionTypes.LinRegType, _
	ByRef panelObjects As Reporting2.PanelObjType() _
	)
		Dim position As Integer
		Dim variableIndex As Integer
		Dim codes As String
		codes = StringTable.ReadString(981476)
		codes = codes & StringTable.ReadString(981557)
		codes = codes & StringTable.ReadString(981646)
		' Each code is exactly four characters, so the count is the joined length divided by four
		' and rounded; a 12-character string gives 3 codes.
		linReg.OneHotCount = System.Math.Round(Len(codes) / 4.0#)

		' The upper bound is OneHotCount, and the loops start at 1, so slot 0 is never filled.
		linReg.OneHotColumns = New Integer(linReg.OneHotCount) {}

		linReg.AllRows = Math.Abs(panelObjects(15).V(0))
		For position = 1 To linReg.OneHotCount
			' For position 2 this reads characters 5 to 8 and converts them with Val.
			variableIndex = Val(Mid(codes, (position - 1) * 4 + 1, 4)) 'variableIndex=variable index
			' A negative entry means the panel object was zero on entry; the later loops take
			' Math.Abs, so the sign only stores that fact and never changes which object is
			' addressed.
			If panelObjects(variableIndex).V(0) = 0 Then
				linReg.OneHotColumns(position) = -variableIndex
			Else
				linReg.OneHotColumns(position) = variableIndex
			End If
		Next

		' Mode 1 turns on every listed object. Modes 2 to 4 turn them off and switch on their own
		' sets of report options. Any other value leaves the panel unchanged.
		Select Case panelObjects(27).V(0)
			Case 1 'Regression
				For position = 1 To linReg.OneHotCount
					panelObjects(Math.Abs(linReg.OneHotColumns(position))).V(0) = 1
				Next
			Case 2 'Correlation Matrix
				For position = 1 To linReg.OneHotCount
					panelObjects(Math.Abs(linReg.OneHotColumns(position))).V(0) = 0
				Next
				panelObjects(16).V(0) = 1 'Standardized coefficients
				panelObjects(41).V(0) = 1 'print column names
				panelObjects(21).V(0) = 1 'Coefficients of Determination
				panelObjects(42).V(0) = 1 ' sampel sizes
				panelObjects(30).V(0) = 1 'Graphs
				panelObjects(31).V(0) = 1
				' In this mode the AllRows value taken from panel object 15 and NRandTest are both
				' reset to zero.
				linReg.AllRows = 0
				linReg.NRandTest = 0
			Case 3	'Coefficient of Multiple Determination - R2
				For position = 1 To linReg.OneHotCount
					panelObjects(Math.Abs(linReg.OneHotColumns(position))).V(0) = 0
				Next
				panelObjects(16).V(0) = 1 'Standardized coefficients
				panelObjects(41).V(0) = 1 'print column names
				panelObjects(17).V(0) = 1 'ANOVA table
				panelObjects(18).V(0) = 1 'ANOVA Assumptions
				panelObjects(21).V(0) = 1 'Coefficients of Determination
				panelObjects(22).V(0) = 1 'Confidence and Prediction Intervals
				panelObjects(23).V(0) = 1 'Individual Confidence Intervals
				panelObjects(35).V(0) = 1 'Variance-Covariance Matrix
				panelObjects(42).V(0) = 1 ' sampel sizes
			Case 4	'Coefficient of Partial Determination
				For position = 1 To linReg.OneHotCount
					panelObjects(Math.Abs(linReg.OneHotColumns(position))).V(0) = 0
				Next
				panelObjects(16).V(0) = 1 'Standardized coefficients
				panelObjects(41).V(0) = 1 'print column names
				panelObjects(21).V(0) = 1 'Coefficients of Determination
				panelObjects(23).V(0) = 1 'Individual Confidence Intervals
				panelObjects(35).V(0) = 1 'Variance-Covariance Matrix
				panelObjects(36).V(0) = 1 'partial eta squared
				panelObjects(37).V(0) = 1 ' partial omega squared
				panelObjects(40).V(0) = 1 ' partial roh squared
				panelObjects(42).V(0) = 1 ' sampel sizes
				panelObjects(43).V(0) = 1 'VIF
				panelObjects(47).V(0) = 1 'amplified standard error
				panelObjects(48).V(0) = 1 'amplified confidence intervals
		End Select
	End Sub

	Private Sub BuildRegressionSums()
		_linReg.Warning = ""
		'Initialize
		ReDim _dataCells(_linReg.MaxColUsed)
		' RowUsed and RowComplete are sized for every row but filled from index 1 in row order, so
		' only the first NRowsUsed entries are meaningful.
		ReDim _linReg.RowUsed(_linReg.Nrows)

		For Index = 1 To _linReg.VariableCount
			' The extreme starting values let the first complete row's value replace both bounds.
			_linReg.Min(Index) = 1.7E+308
			_linReg.Max(Index) = -1.7E+308
		Next

		_linReg.NRowsUsed = 0
		_linReg.NPredOnly = 0
		_linReg.NRowsEst = 0
		_linReg.NumFMiss = 0
		_linReg.NumXMiss = 0
		_linReg.SampleCount = 0
		_linReg.SumWeights = 0

		'One pass regression algorithm
		ReDim _yValues(2)
		' The first complete row needs a different update because there are no earlier deviations
		' to correct.
		_isFirstRow = 1

		' This array is sized for the worst case and trimmed to NRowsEst after the loop.
		ReDim _plotPoints(_linReg.Nrows)

		ReDim _linReg.RowComplete(_linReg.Nrows)

		For _currentRowNumber = 1 To _linReg.Nrows

			StyleMapper.AppendLineEvery(500, _currentRowNumber, _panel.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_currentRowNumber))
			' Rows rejected by the filter are not counted in any tally.
			If FilterEvaluator.CanShowRow(_currentRowNumber, True) Then

				RegressionReport3.ReadRegressionInputs((_currentRowNumber), _linReg.CountInModel, _linReg.ValueDescriptors, _dataCells, _linReg.XVariableIndex, _linReg.YVariableIndex, _linReg.FVariableIndex, _linReg.WarningValue, _currentRow.IntervalScale, _currentRow.IntervalSpread, _currentRow.IntervalStdError, _currentRow.IntervalRatio, _yValues)

				' The value -1.7E+308 marks a missing value. A row without X cannot be estimated,
				' and it is kept in RowUsed only when it has a Y.
				If _currentRow.IntervalScale = -1.7E+308 Then
					'Missing X - Can't be used for either prediction or estimation.
					_linReg.NumXMiss = _linReg.NumXMiss + 1
					If _currentRow.IntervalSpread <> -1.7E+308 Then
						'Only roll call if observation to be predicted
						_linReg.NRowsUsed = _linReg.NRowsUsed + 1
						_linReg.RowUsed(_linReg.NRowsUsed) = _currentRowNumber
						_linReg.RowComplete(_linReg.NRowsUsed) = 0
					End If
				Else
					_linReg.NRowsUsed = _linReg.NRowsUsed + 1
					_linReg.RowComplete(_linReg.NRowsUsed) = 0
					_linReg.RowUsed(_linReg.NRowsUsed) = _currentRowNumber
					' A row with X but no Y is kept for prediction only.
					If _currentRow.IntervalSpread = -1.7E+308 Then
						_linReg.NPredOnly = _linReg.NPredOnly + 1
					ElseIf _currentRow.IntervalStdError <= 0 Or _currentRow.IntervalRatio <= 0 Then
						_linReg.NumFMiss = _linReg.NumFMiss + 1
					Else
						_linReg.RowComplete(_linReg.NRowsUsed) = 1
						_linReg.NRowsEst = _linReg.NRowsEst + 1
						With _plotPoints(_linReg.NRowsEst)
							.Text = _currentRowNumber.ToString
							.X = _currentRow.IntervalScale
							.Y = _currentRow.IntervalSpread
							.F = _currentRow.IntervalStdError
							.W = _currentRow.IntervalRatio
							.Row = _currentRowNumber
							.Group = 1
						End With
						' The row weight is the product of IntervalRatio and IntervalStdError, and
						' SampleCount sums IntervalStdError alone.
						_currentWeight = _currentRow.IntervalRatio * _currentRow.IntervalStdError
						_linReg.CrossProductMatrix(0, 0) = _linReg.CrossProductMatrix(0, 0) + _currentWeight
						_linReg.CrossProductMatrix(0, 1) = _linReg.CrossProductMatrix(0, 1) + _currentWeight * _currentRow.IntervalScale
						_linReg.CrossProductMatrix(0, 2) = _linReg.CrossProductMatrix(0, 2) + _currentWeight * _currentRow.IntervalSpread
						_linReg.CrossProductMatrix(1, 1) = _linReg.CrossProductMatrix(1, 1) + _currentWeight * _currentRow.IntervalScale * _currentRow.IntervalScale
						_linReg.CrossProductMatrix(1, 2) = _linReg.CrossProductMatrix(1, 2) + _currentWeight * _currentRow.IntervalScale * _currentRow.IntervalSpread
						_linReg.CrossProductMatrix(2, 2) = _linReg.CrossProductMatrix(2, 2) + _currentWeight * _currentRow.IntervalSpread * _currentRow.IntervalSpread
						_linReg.SampleCount = _linReg.SampleCount + _currentRow.IntervalStdError
						_previousWeight = _linReg.SumWeights
						_linReg.SumWeights = _linReg.SumWeights + _currentWeight
						For Index = 1 To 2
							If _yValues(Index) < _linReg.Min(Index) Then _linReg.Min(Index) = _yValues(Index)
							If _yValues(Index) > _linReg.Max(Index) Then _linReg.Max(Index) = _yValues(Index)
							' This is a weighted one-pass update. With weight 2 and value 3, then
							' weight 1 and value 6: the mean goes 3 then 4, and AdjustedX(2) gains
							' 2*1*(6-3)=6, which equals 2*(3-4)^2+1*(6-4)^2. The mean is updated
							' only after the deviation products, so those products use the
							' previous means.
							If _isFirstRow = 0 Then
								_meanAdjustment = _currentWeight * (_yValues(Index) - _linReg.Mean(Index)) / _linReg.SumWeights
								_weightedDelta = _previousWeight * _meanAdjustment
								For _innerIndex = Index To 2
									' Index pairs (1,1), (1,2) and (2,2) map to AdjustedX slots 2,
									' 3 and 4.
									_axIndex = Index + _innerIndex
									_linReg.AdjustedX(_axIndex) = _linReg.AdjustedX(_axIndex) + _weightedDelta * (_yValues(_innerIndex) - _linReg.Mean(_innerIndex))
								Next
							Else
								' Here SumWeights equals this row's weight, so the mean becomes
								' the row's value whatever Mean held before.
								_meanAdjustment = _currentWeight * (_yValues(Index) - _linReg.Mean(Index)) / _linReg.SumWeights
							End If
							_linReg.Mean(Index) = _linReg.Mean(Index) + _meanAdjustment
						Next
						_isFirstRow = 0
					End If
				End If
			End If
		Next


		'Finish up
		'trim array
		ReDim Preserve _plotPoints(_linReg.NRowsEst)

		' If either deviation sum falls below ChartScale, the method stops with FormError set. The
		' lower matrix half, the RowUsed trim and the degrees of freedom are then left as they
		' were.
		If _linReg.AdjustedX(2) < GlobalSettings.ChartScale Then
			_linReg.FormError = StringTable.ReadString(981735)
			Exit Sub
		End If

		If _linReg.AdjustedX(4) < GlobalSettings.ChartScale Then
			_linReg.FormError = StringTable.ReadString(981834)
			Exit Sub
		End If

		'Make Covariance Matrix Symmetric
		_linReg.CrossProductMatrix(1, 0) = _linReg.CrossProductMatrix(0, 1)
		' Only the upper triangle is accumulated in the loop, so the lower triangle is copied from
		' it here.
		_linReg.CrossProductMatrix(2, 0) = _linReg.CrossProductMatrix(0, 2)
		_linReg.CrossProductMatrix(2, 1) = _linReg.CrossProductMatrix(1, 2)

		'Trim array NRowsUsed
		If _linReg.NRowsUsed > 0 Then ReDim Preserve _linReg.RowUsed(_linReg.NRowsUsed)

		' With SampleCount 10 and NoIntercept 0, this gives 8, and the total is 9.
		_linReg.DegreesOfFreedom = _linReg.SampleCount + _linReg.NoIntercept - 2
		_linReg.DegreesOfFreedomTotal = _linReg.DegreesOfFreedom + 1
	End Sub

End Class


End Namespace
