' Smooths the numeric series in _inputs and leaves the result in _derivatives, reporting failures
' through _errorMessage. FitSpline fills missing entries, then repeats a running median of three
' until a pass changes nothing, splits two-point peaks and valleys, repeats both steps, and ends
' with 1/4, 1/2, 1/4 weights. Every pass reads _cellValues and writes _derivatives, so
' RefreshSlopes copies one into the other between passes.
Imports System.Math

Namespace Reporting
Partial Friend NotInheritable Class CellLayoutBuilder

#Region " Spline Fits "

	Private Sub FitSpline()
		_lastIndex2 = _itemIndex
		' Arrays are used from index 1, and the end rules in ComputeDerivatives reach four places
		' in, so fewer than five entries are rejected.
		If _lastIndex2 < 5 Then
			_errorMessage = GlobalSettings.UpdateMessages(501)
			Return
		End If
		ReDim _cellValues(_lastIndex2)
		_firstGapIndex = 0
		' The value -1.7e+308 marks a missing entry. Setting _loopIndex past the bound stops at
		' the first real value, leaving _firstGapIndex as the count of leading missing entries.
		For _loopIndex = 1 To _lastIndex2
			If _inputs(_loopIndex) <> - 1.7e+308 Then
				_lastValue = _inputs(_loopIndex)
				_loopIndex = _lastIndex2 + 1
			Else
				_firstGapIndex = _loopIndex
			End If
		Next
		' At least five positions must follow the leading gap; all-missing input also ends here.
		If _firstGapIndex > _lastIndex2 - 5 Then
			_errorMessage = GlobalSettings.UpdateMessages(502)
			Return
		End If
		If _firstGapIndex > 0 Then
			For _loopIndex = 1 To _firstGapIndex
				_inputs(_loopIndex) = _lastValue
			Next
		End If
		_gapStart = _firstGapIndex + 1
		_lastValidIndex = _lastIndex2
		' Trailing missing entries are found here and then copied from the last real value.
		Do While _inputs(_lastValidIndex) = - 1.7e+308 And _lastValidIndex > 0
			_lastValidIndex = _lastValidIndex - 1
		Loop
		If _lastValidIndex = 0 Then
			_errorMessage = GlobalSettings.UpdateMessages(503)
			Return
		End If
		If _lastValidIndex <> _lastIndex2 Then
			For _loopIndex = _lastIndex2 To _lastValidIndex + 1 Step -1
				_inputs(_loopIndex) = _inputs(_lastValidIndex)
			Next
		End If
		' Interior gaps are filled left to right with the mean of the already-filled previous
		' entry and the next real one, so 2, missing, missing, 6 becomes 2, 4, 5, 6.
		For _loopIndex = _gapStart To _lastValidIndex
			If _inputs(_loopIndex) = - 1.7e+308 Then
				_scanIndex = _loopIndex + 1
				Do While _inputs(_scanIndex) = - 1.7e+308 And _scanIndex < _lastIndex2
					_scanIndex = _scanIndex + 1
				Loop
				If _inputs(_scanIndex) = - 1.7e+308 Then
					_errorMessage = GlobalSettings.UpdateMessages(503)
					Return
				End If
				_inputs(_loopIndex) = (_inputs(_loopIndex - 1) + _inputs(_scanIndex)) / 2
			End If
		Next
		For _index = 1 To _lastIndex2
			_cellValues(_index) = _inputs(_index)
		Next
		' _gainLevel is the summed absolute change of a pass, so each loop runs medians until the
		' series stops changing before flats are split.
		ComputeSlopes()
		Do
			RefreshSlopes()
		Loop Until _gainLevel = 0.0R
		ComputeDerivatives()
		Do
			RefreshSlopes()
		Loop Until _gainLevel = 0.0R
		ComputeDerivatives()
		For _index = 1 To _lastIndex2
			_cellValues(_index) = _derivatives(_index)
		Next
		' Now Smooth the second derivatives
		For _index = 2 To _lastIndex2 - 1
			' Both endpoints keep their values.
			_derivatives(_index) = 0.25 * _cellValues(_index - 1) + 0.5 * _cellValues(_index) + 0.25 * _cellValues(_index + 1)
		Next
		' The result lives only in _derivatives; _inputs also keeps its gap-filled values.
		ReDim _cellValues(0)
	End Sub

	Private Sub RefreshSlopes()
		For _index = 1 To _lastIndex2
			_cellValues(_index) = _derivatives(_index)
		Next
		ComputeSlopes()
	End Sub

	''' <summary>
	''' Sets _cubicCoefficient to the median of _leftValue, _altitude and _curvature; for example,
	''' 3, 7, 5 gives 5.
	''' </summary>
	Private Sub LimitSlope()
		If _leftValue <= _altitude Then
			If _altitude <= _curvature Then
				_cubicCoefficient = _altitude
				Return
			End If
			If _leftValue >= _curvature Then
				_cubicCoefficient = _leftValue
				Return
			End If
			_cubicCoefficient = _curvature
			Return
		End If
		If _altitude >= _curvature Then
			_cubicCoefficient = _altitude
			Return
		End If
		If _leftValue <= _curvature Then
			_cubicCoefficient = _leftValue
			Return
		End If
		_cubicCoefficient = _curvature
		Return
	End Sub

	Private Sub ComputeSlopes()
		_leftValue = CType(_cellValues(1),double)
		_altitude = CType(_cellValues(2),double)
		' The first point takes the median of itself, its neighbour and the straight-line
		' extrapolation 3*y2-2*y3. For example, 10, 4, 6 gives extrapolation 0 and result 4.
		_curvature = CType(3 * _cellValues(2) - 2 * _cellValues(3),double)
		LimitSlope()
		_derivatives(1) = _cubicCoefficient
		For _index = 2 To _lastIndex2 - 1
			_leftValue = CType(_cellValues(_index - 1),double)
			_altitude = CType(_cellValues(_index),double)
			_curvature = CType(_cellValues(_index + 1),double)
			LimitSlope()
			_derivatives(_index) = _cubicCoefficient
		Next
		_leftValue = CType(_cellValues(_lastIndex2),double)
		_altitude = CType(_cellValues(_lastIndex2 - 1),double)
		_curvature = CType(3 * _cellValues(_lastIndex2 - 1) - 2 * _cellValues(_lastIndex2 - 2),double)
		LimitSlope()
		_derivatives(_lastIndex2) = _cubicCoefficient
		_gainLevel = 0.0R
		For _index = 1 To _lastIndex2
			_gainLevel = _gainLevel + System.Math.Abs(_cellValues(_index) - _derivatives(_index))
		Next
	End Sub

	''' <summary>
	''' Each equal adjacent pair that forms a peak or valley, rather than lying in a rising or
	''' falling run, is split. Each value becomes the median of itself, its outer neighbour and an
	''' extrapolation from the two points beyond.
	''' </summary>
	Private Sub ComputeDerivatives()
		If _cellValues(2) = _cellValues(3) Then
			If Not ((_cellValues(1) <= _cellValues(2) And _cellValues(3) <= _cellValues(4)) OrElse (_cellValues(1) >= _cellValues(2) And _cellValues(3) >= _cellValues(4))) Then
				' No point lies beyond position 1 to extrapolate from, so position 2 takes
				' position 1's value; the end case below mirrors this.
				_derivatives(2) = _cellValues(1)
				_leftValue = CType(_cellValues(3),double)
				_altitude = CType(_cellValues(4),double)
				_curvature = CType(3 * _cellValues(4) - 2 * _cellValues(5),double)
				LimitSlope()
				_derivatives(3) = _cubicCoefficient
			End If
		End If
		' These bounds keep index-2 and index+3 inside the series.
		For _index = 3 To _lastIndex2 - 3
			If _cellValues(_index) = _cellValues(_index + 1) Then
				If Not ((_cellValues(_index - 1) <= _cellValues(_index) And _cellValues(_index + 1) <= _cellValues(_index + 2)) OrElse (_cellValues(_index - 1) >= _cellValues(_index) And _cellValues(_index + 1) >= _cellValues(_index + 2))) Then
					_leftValue = CType(_cellValues(_index),double)
					_altitude = CType(_cellValues(_index - 1),double)
					_curvature = CType(3 * _cellValues(_index - 1) - 2 * _cellValues(_index - 2),double)
					LimitSlope()
					_derivatives(_index) = _cubicCoefficient
					_leftValue = CType(_cellValues(_index + 1),double)
					_altitude = CType(_cellValues(_index + 2),double)
					_curvature = CType(3 * _cellValues(_index + 2) - 2 * _cellValues(_index + 3),double)
					LimitSlope()
					_derivatives(_index + 1) = _cubicCoefficient
				End If
			End If
		Next
		If _cellValues(_lastIndex2 - 1) = _cellValues(_lastIndex2 - 2) Then
			If Not ((_cellValues(_lastIndex2) <= _cellValues(_lastIndex2 - 1) And _cellValues(_lastIndex2 - 2) <= _cellValues(_lastIndex2 - 3)) OrElse (_cellValues(_lastIndex2) >= _cellValues(_lastIndex2 - 1) And _cellValues(_lastIndex2 - 2) >= _cellValues(_lastIndex2 - 3))) Then
				_derivatives(_lastIndex2 - 1) = _cellValues(_lastIndex2)
				_leftValue = CType(_cellValues(_lastIndex2 - 2),double)
				_altitude = CType(_cellValues(_lastIndex2 - 3),double)
				_curvature = CType(3 * _cellValues(_lastIndex2 - 3) - 2 * _cellValues(_lastIndex2 - 4),double)
				LimitSlope()
				_derivatives(_lastIndex2 - 2) = _cubicCoefficient
			End If
		End If
		Return
	End Sub

#End Region ' Spline Fits

End Class
End Namespace
