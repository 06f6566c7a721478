' Turns packed triangular inputs into per-variable results. ComputeCoefficients diagonalises a
' scaled block, whitens its vectors, diagonalises a transformed difference matrix and combines
' both vector sets into _matrix. BuildDesignMatrix forms the coefficient and gradient tables over
' active sections and then calls CountRecombinants. Loop counters and the packed positions written
' by MapTriangularIndex are class fields that both methods share.
Namespace Reporting
Partial Friend NotInheritable Class BeliefPropagator

#Region " Variables "

#End Region

#Region " Methods "

	Private Sub ComputeCoefficients()
		StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, _messages(88))

		' Gets into _maxPage and _colCount the bounds of the packed triangle for ActiveCount
		' variables, which size _covarianceMatrix each time it is reallocated.
		MatrixPrintHelpers.MapTriangularIndexSafe(ActiveCount, (ActiveCount), _maxPage, _colCount)

		If SelectedCount < ActiveCount Then
			_minDim = SelectedCount
		Else
			_minDim = ActiveCount
		End If

		' ReDim without Preserve zeroes every element, which the later accumulation into _matrix
		' relies on.
		ReDim _axisTicks(ActiveCount)
		ReDim _matrix(ActiveCount, ActiveCount)
		ReDim _covarianceMatrix(_maxPage, _colCount)
		ReDim _plotMatrix(ActiveCount, ActiveCount)

		'Fill the packed work matrix with the scaled terms
		For SectionIndex = 1 To ActiveCount
			' Only j ≥ i is visited because the packed array holds one triangle, and _indexMap
			' turns active positions into indices of _expectedMatrix.
			For _colIndex = SectionIndex To ActiveCount
				MatrixPrintHelpers.MapTriangularIndex(_indexMap(SectionIndex), _indexMap(_colIndex), _baseRow, _fontSize)
				MatrixPrintHelpers.MapTriangularIndex(SectionIndex, _colIndex, _legendIndex, _labelFontSize)
				_covarianceMatrix(_legendIndex, _labelFontSize) = _expectedMatrix(_baseRow, _fontSize) / _normalizer
			Next _colIndex
		Next SectionIndex

		MatrixPrintHelpers.EigenDecomposition(ActiveCount, 0, _covarianceMatrix, _axisTicks, _plotMatrix)

		' Reallocating clears the packed array so it can act as a zeroed accumulator.
		ReDim _covarianceMatrix(_maxPage, _colCount)

		For SectionIndex = 1 To ActiveCount
			For _colIndex = 1 To ActiveCount
				' Columns whose value exceeds ChartScale are divided by its square root, so a
				' value of 4 halves the column. The others are zeroed, which also avoids a root
				' of, or division by, zero.
				If _axisTicks(_colIndex) > GlobalSettings.ChartScale Then
					_plotMatrix(SectionIndex, _colIndex) = _plotMatrix(SectionIndex, _colIndex) / System.Math.Sqrt(_axisTicks(_colIndex))
				Else
					_plotMatrix(SectionIndex, _colIndex) = 0.0 'kill perfect collinearity vars
				End If
			Next _colIndex
		Next SectionIndex

		' Builds the upper triangle of Pᵀ·D·P, where P is the scaled _plotMatrix and D is
		' (_covariance − _expectedMatrix)/_divisor at mapped indices. _accumulator holds (D·P)(d,
		' j).
		For SectionIndex = 1 To ActiveCount
			For _colIndex = SectionIndex To ActiveCount
				MatrixPrintHelpers.MapTriangularIndex(SectionIndex, _colIndex, _legendIndex, _labelFontSize)

				For _dotCount = 1 To ActiveCount
					_accumulator = 0.0

					For _innerIndex = 1 To ActiveCount
						MatrixPrintHelpers.MapTriangularIndex(_indexMap(_dotCount), _indexMap(_innerIndex), _pageMarginLeft, _pageMarginBottom)

						_accumulator = _accumulator + _plotMatrix(_innerIndex, _colIndex) * _
						   ((_covariance(_pageMarginLeft, _pageMarginBottom) - _expectedMatrix(_pageMarginLeft, _pageMarginBottom)) / _divisor)
					Next _innerIndex

					_covarianceMatrix(_legendIndex, _labelFontSize) = _covarianceMatrix(_legendIndex, _labelFontSize) + _
						_plotMatrix(_dotCount, SectionIndex) * _accumulator
				Next _dotCount
			Next _colIndex
		Next SectionIndex

		ReDim _inverseMatrix(ActiveCount, ActiveCount)

		MatrixPrintHelpers.EigenDecomposition(ActiveCount, 0, _covarianceMatrix, _axisTicks, _inverseMatrix)

		ReDim _covarianceMatrix(0, 0)  'ok now kill this temp array

		' _matrix becomes _plotMatrix · _inverseMatrix, relying on its zeroed start.
		For SectionIndex = 1 To ActiveCount
			For _colIndex = 1 To ActiveCount
				For _innerIndex = 1 To ActiveCount
					_matrix(SectionIndex, _colIndex) = _matrix(SectionIndex, _colIndex) + _plotMatrix(SectionIndex, _innerIndex) * _
						_inverseMatrix(_innerIndex, _colIndex)
				Next _innerIndex
			Next _colIndex
		Next SectionIndex

		' Row 0 is minus each column's dot product with row 0 of _designMatrix, so design 2 and 1
		' against entries 0.5 and 3 give −4.
		For SectionIndex = 1 To ActiveCount
			_currentValue2 = 0.0
			For _innerIndex = 1 To ActiveCount
				_currentValue2 = _currentValue2 + _designMatrix(0, _indexMap(_innerIndex)) * _matrix(_innerIndex, SectionIndex)
			Next _innerIndex
			_matrix(0, SectionIndex) = -_currentValue2
		Next SectionIndex

		ReDim _plotMatrix(0, 0)
		ReDim _inverseMatrix(0, 0)

		' _plotAlpha sums the rescaled values and _gamma multiplies 1/(1+v), so values 1 and 3
		' give 4 and 0.125. Values under ChartScale add nothing.
		_plotAlpha = 0.0
		_gamma = 1.0
		For SectionIndex = 1 To ActiveCount
			If _axisTicks(SectionIndex) < GlobalSettings.ChartScale Then
				_axisTicks(SectionIndex) = 0.0
			Else
				_axisTicks(SectionIndex) = _axisTicks(SectionIndex) * _divisor / _normalizer
			End If
			_plotAlpha = _plotAlpha + _axisTicks(SectionIndex)
			_gamma = _gamma * (1.0 - _axisTicks(SectionIndex) / (1.0 + _axisTicks(SectionIndex)))
		Next SectionIndex
	End Sub

	Private Sub BuildDesignMatrix()
		StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, _messages(89))
		ReDim _coefficientsTable(GroupCount, SectionCount)

		' For each active section, sums CapacityMatrix at packed (s, c) times _rightMatrix over
		' active c. Inactive sections stay zero.
		For SectionIndex = 1 To SectionCount

			If _activeFlags(SectionIndex) = 1 Then

				For _innerIndex = 1 To SelectedCount

					For _colIndex = 1 To SectionCount

						If _activeFlags(_colIndex) = 1 Then

							MatrixPrintHelpers.MapTriangularIndex(SectionIndex, _colIndex, _legendIndex, _labelFontSize)

							_coefficientsTable(_innerIndex, SectionIndex) = _coefficientsTable(_innerIndex, SectionIndex) + _
								CapacityMatrix(_legendIndex, _labelFontSize) * _rightMatrix(_innerIndex, _colIndex)

						End If

					Next _colIndex

				Next _innerIndex
			End If
		Next SectionIndex

		' Returning sets the message-30 header, skips the division by ElementCounts(0), leaves the
		' tables partly built and skips CountRecombinants.
		If ElementCounts(0) < 1 Then
			_headerText = _messages(30)
			Return
		End If

		' Column 0 starts at the element share, so 30 of 120 gives 0.25, then subtracts each
		' active coefficient times row 0 of _designMatrix.
		For _innerIndex = 1 To SelectedCount
			_coefficientsTable(_innerIndex, 0) = ElementCounts(_innerIndex) / ElementCounts(0)

			For _colIndex = 1 To SectionCount
				If _activeFlags(_colIndex) = 1 Then
					_coefficientsTable(_innerIndex, 0) = _coefficientsTable(_innerIndex, 0) - _coefficientsTable(_innerIndex, _colIndex) * _designMatrix(0, _colIndex)
				End If
			Next _colIndex
		Next _innerIndex

		' Row GroupCount starts at 1.0 in column 0 and at 0 elsewhere, then loses the sum of rows
		' 1 to SelectedCount. Shares 0.25 and 0.5 leave 0.25.
		_coefficientsTable(GroupCount, 0) = 1.0

		For SectionIndex = 0 To SectionCount
			If SectionIndex = 0 Or _activeFlags(SectionIndex) = 1 Then
				For _colIndex = 1 To SelectedCount
					_coefficientsTable(GroupCount, SectionIndex) = _coefficientsTable(GroupCount, SectionIndex) - _coefficientsTable(_colIndex, SectionIndex)
				Next _colIndex
			End If
		Next SectionIndex

		ReDim _gradientMatrix(GroupCount, SectionCount)
		For SectionIndex = 1 To SectionCount

			If _activeFlags(SectionIndex) = 1 Then

				For _innerIndex = 1 To GroupCount

					For _colIndex = 1 To SectionCount

						If _activeFlags(_colIndex) = 1 Then

							MatrixPrintHelpers.MapTriangularIndex(SectionIndex, _colIndex, _legendIndex, _labelFontSize)

							_gradientMatrix(_innerIndex, SectionIndex) = _gradientMatrix(_innerIndex, SectionIndex) + _
								_inputMatrix(_legendIndex, _labelFontSize) * _designMatrix(_innerIndex, _colIndex)

						End If
					Next _colIndex
				Next _innerIndex
			End If
		Next SectionIndex

		If ElementCounts(0) < 1 Then
			_headerText = _messages(30)
			Return
		End If

		' Column 0 gets minus half the row's sum of gradient times design, so one active column
		' with 4 and 3 gives −6.
		For _innerIndex = 1 To GroupCount
			For _colIndex = 1 To SectionCount
				If _activeFlags(_colIndex) = 1 Then
					_gradientMatrix(_innerIndex, 0) = _gradientMatrix(_innerIndex, 0) - _gradientMatrix(_innerIndex, _colIndex) * _designMatrix(_innerIndex, _colIndex) / 2.0
				End If
			Next _colIndex
		Next _innerIndex

		CountRecombinants()
	End Sub

#End Region

End Class
End Namespace
