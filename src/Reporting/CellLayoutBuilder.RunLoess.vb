' Builds derived columns in _derivatives from per-row data, with -1.7E+308 marking a missing value
' and arrays indexed from 1 to _itemIndex. The centering routines take the mean of the non-missing
' _inputs into _humidity and write offsets from it. The sampling routines shuffle candidate rows
' by sorting one random key per row, then keep the first _stepCount. RunLoess reads a y and an x
' variable from the parsed input line and fits a LOESS value at each complete row's x. _loopIndex
' is a shared counter, so these routines must not call each other inside their loops.
#Region "Imports"

Imports Microsoft.VisualBasic.CompilerServices
#End Region

Namespace Reporting
Friend NotInheritable Partial Class CellLayoutBuilder

#Region "Variable Computations"

	Private Sub CenterValues()
		'Subtracts the mean of the non-missing values from each value.
		_humidity = 0
		_revisionNumber = 0
		For _loopIndex = 1 To _itemIndex
			If _inputs(_loopIndex) <> -1.7E+308 Then
				_humidity += _inputs(_loopIndex)
				_revisionNumber += 1
			End If
		Next
		If _revisionNumber > 0 Then
			_humidity /= _revisionNumber
		End If
		' Missing positions stay missing instead of becoming offsets from the mean.
		For _loopIndex = 1 To _itemIndex
			If _inputs(_loopIndex) = -1.7E+308 Then
				_derivatives(_loopIndex) = -1.7E+308
			Else
				_derivatives(_loopIndex) = _inputs(_loopIndex) - _humidity
			End If
		Next
	End Sub

	Private Sub CenterAndTransform()
		'Subtracts the mean of the non-missing values and applies a Math function to the result.
		_humidity = 0
		_revisionNumber = 0
		For _loopIndex = 1 To _itemIndex
			If _inputs(_loopIndex) <> -1.7E+308 Then
				_humidity += _inputs(_loopIndex)
				_revisionNumber += 1
			End If
		Next
		If _revisionNumber > 0 Then
			_humidity /= _revisionNumber
		End If
		For _loopIndex = 1 To _itemIndex
			If _inputs(_loopIndex) = -1.7E+308 Then
				_derivatives(_loopIndex) = -1.7E+308
			Else
				' The Math method is named by a string table entry and called by late binding on
				' the centered value.
				_derivatives(_loopIndex) = NewLateBinding.LateGet(Nothing, GetType(Math), StringTable.ReadString(181927), New Object() {_inputs(_loopIndex) - _humidity}, Nothing, Nothing, Nothing)
			End If
		Next
	End Sub

	Private Sub CompactValues()
		'Keeps only values that differ from their predecessor and fills the rest with missing values.
		CollectValidValues()
		' Relies on CollectValidValues having set _channelIndex and filled _derivatives from index
		' 0 upward.
		Dim compacted(_channelIndex) As Object
		Dim count As Integer = 0
		Dim k As Integer
		For k = 1 To _channelIndex
			' Comparing as strings drops a value equal to the one before it, so a run of 3, 3, 5
			' after a different value keeps 3 and 5.
			If CStr(_derivatives(k)) <> CStr(_derivatives(k - 1)) Then
				count += 1
				compacted(count) = _derivatives(k)
			End If
		Next
		For _loopIndex = 1 To count
			_derivatives(_loopIndex) = compacted(_loopIndex)
		Next
		' The slots freed by dropped repeats are marked missing.
		For _loopIndex = count + 1 To _itemIndex
			_derivatives(_loopIndex) = -1.7E+308
		Next
	End Sub

	Private Sub FillFromSelection(ByVal mode As Integer)
		'Selects a random subset of the valid rows.
		'Mode 0 copies the selected values, mode 1 flags the selected rows with 1 and the others with 0.
		_stepCount = CInt(SpecialFunctions.ParseDouble(_languageCode))
		_channelIndex = 0
		Dim validRows(_itemIndex) As Integer
		Dim randomKeys() As Double
		Dim order() As Integer
		For _loopIndex = 1 To _itemIndex
			' _isReadOnly here flags a row as unusable: a missing number, an empty string or any
			' non-numeric, non-string type.
			_isReadOnly = False
			Select Case VarType(_inputs(_loopIndex))
				Case VariantType.Short, VariantType.Integer, VariantType.Single, VariantType.Double, VariantType.Currency, VariantType.Date
					If _inputs(_loopIndex) = -1.7E+308 Then
						_isReadOnly = True
					End If
				Case VariantType.String
					If _inputs(_loopIndex) = "" Then
						_isReadOnly = True
					End If
				Case Else
					_isReadOnly = True
			End Select
			If Not _isReadOnly Then
				_channelIndex += 1
				validRows(_channelIndex) = _loopIndex
			End If
		Next
		ReDim Preserve validRows(_channelIndex)
		ReDim randomKeys(_channelIndex)
		ReDim order(0)
		For _loopIndex = 1 To _channelIndex
			randomKeys(_loopIndex) = TextBuilder.NextDouble()
		Next
		' Sorting random keys gives a random order of the valid rows, so the first _stepCount
		' entries of order form a random sample.
		ArraySorter.ArgSortDoubles(_channelIndex, randomKeys, order)
		' Caps the sample at the number of valid rows, so asking for 10 of 6 takes all 6.
		_stepCount = Math.Min(_stepCount, _channelIndex)
		Select Case mode
			Case 0
				For _loopIndex = 1 To _stepCount
					_derivatives(_loopIndex) = _inputs(validRows(order(_loopIndex)))
				Next
			' Mode 1 writes nothing to rows that failed the validity check, so they keep their
			' earlier contents.
			Case 1
				For _loopIndex = 1 To _stepCount
					_derivatives(validRows(order(_loopIndex))) = 1
				Next
				For _loopIndex = _stepCount + 1 To _channelIndex
					_derivatives(validRows(order(_loopIndex))) = 0
				Next
		End Select
	End Sub

	Private Sub PrepareVariables()
		'Flags a random subset of the rows that are not completely empty.
		_stepCount = CInt(SpecialFunctions.ParseDouble(_languageCode))
		Dim columnCount As Integer = ProcDataHelpers.GetNonEmptyColumnCount()
		Dim validRows() As Integer
		Dim missingCount, rowCount As Integer
		Dim randomKeys() As Double
		Dim order() As Integer
		Dim vars(columnCount) As Values.ValueType
		ReDim validRows(_itemIndex)
		rowCount = 0
		Dim row As Integer
		For _index = 1 To columnCount
			vars(_index).VarNo = _index
			vars(_index).InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
		Next
		For row = 1 To _itemIndex
			ProcDataHelpers.LoadRowValuesOrBlank(row, columnCount, vars, _sourceValues, missingCount)
			' A row counts unless every column is blank.
			If missingCount < columnCount Then
				rowCount += 1
				validRows(rowCount) = row
			End If
		Next
		ReDim randomKeys(rowCount)
		ReDim order(0)
		For _loopIndex = 1 To rowCount
			randomKeys(_loopIndex) = TextBuilder.NextDouble()
		Next
		ArraySorter.ArgSortDoubles(rowCount, randomKeys, order)
		_stepCount = Math.Min(_stepCount, rowCount)
		' ReDim without Preserve discards earlier results, so only the chosen rows are 1 and the
		' loop below sets every other row to 0, e.g. 3 ones and 7 zeros for 10 rows.
		ReDim _derivatives(_itemIndex)
		For _loopIndex = 1 To _stepCount
			_derivatives(validRows(order(_loopIndex))) = 1
		Next
		For _loopIndex = 1 To _itemIndex
			If _derivatives(_loopIndex) <> 1 Then
				_derivatives(_loopIndex) = 0
			End If
		Next
	End Sub

#End Region

#Region "Special Functions"

	Private Sub RunLoess()
		'Computes LOESS predictions of the first variable from the second variable.
		Dim fraction, iterations As Double
		Dim settings As ColorPalette.LoessType
		Dim count As Integer
		Dim degree As Double
		Dim vars() As Values.ValueType
		Dim xValues(_itemIndex) As Double
		Dim rowX() As Double
		Dim yValues(_itemIndex) As Double
		Dim fitted As Double
		count = 0
		ReDim rowX(_itemIndex)

		'Span
		fraction = SpecialFunctions.ValueToDouble(_pendingValue)
		If fraction <> -1.7E+308 Then
			' A value from 0 up to but not including 1 is used as the fraction directly. Anything
			' else is a percentage clamped to 1–100, so 25 becomes 0.25, 150 becomes 1, and 1
			' becomes 0.01.
			If fraction >= 0 And fraction < 1 Then
			Else
				fraction = Math.Max(1, fraction)
				fraction = Math.Min(100, fraction)
				fraction /= 100
			End If
			settings.Frac = fraction
		Else
			settings.Frac = 0.4
		End If

		'Degree
		degree = SpecialFunctions.ValueToDouble(_currentValue)
		If degree <> -1.7E+308 Then
			degree = Math.Max(1, degree)
			degree = Math.Min(2, degree)
			' CInt rounds, so 1.5 becomes degree 2.
			settings.P = CInt(degree)
		Else
			settings.P = 1
		End If

		'Robustness iterations
		iterations = SpecialFunctions.ValueToDouble(_defaultValue)
		If iterations <> -1.7E+308 Then
			iterations = Math.Max(0, iterations)
			iterations = Math.Min(5, iterations)
			settings.NumIters = CInt(iterations)
		Else
			settings.NumIters = 0
		End If
		settings.N = _itemIndex

		InputParser.ParseTokens(_inputLine, _trackIndex, _newTokens, _lastVarIndex, _errorMessage)
		' Exactly two variables are needed: the first is y and the second is x. Otherwise
		' _derivatives is left unchanged.
		If _trackIndex <> 2 Then
			Return
		End If

		ReDim vars(_trackIndex)
		Dim row, k As Integer
		For _index = 1 To _trackIndex
			vars(_index).VarNo = _newTokens(_index).VarNo
			vars(_index).InternalType = ZENDEZO.Enums._InternalType.Numeric
		Next
		For row = 1 To _itemIndex
			ProcDataHelpers.LoadRowValuesOrBlank(row, _trackIndex, vars, _sourceValues, _lastIndex)
			' Only rows with no blank value in either variable enter the fit. Other rows get a
			' missing x, so they get no prediction.
			If _lastIndex = 0 Then
				count += 1
				yValues(count) = CDbl(_sourceValues(vars(1).VarNo))
				xValues(count) = CDbl(_sourceValues(vars(2).VarNo))
				rowX(row) = xValues(count)
			Else
				rowX(row) = -1.7E+308
			End If
		Next
		ReDim Preserve yValues(count)
		ReDim Preserve xValues(count)

		settings.N = count
		' The neighbourhood size is floor(Frac·N)+1, kept between 3 and N. With N=20 and Frac 0.4
		' it is 9. With N=2 it is 2.
		settings.Q = CInt(Int(settings.Frac * settings.N) + 1)
		If settings.Q < 3 Then
			settings.Q = 3
		End If
		If settings.Q > settings.N Then
			settings.Q = settings.N
		End If

		'Load results
		ReDim _derivatives(_itemIndex)
		For k = 1 To _itemIndex
			If rowX(k) <> -1.7E+308 Then
				settings.X = rowX(k)
				fitted = CurveFitting.ComputeLoessValue(settings, xValues, yValues)
				' A missing fit leaves that row's element at its ReDim default.
				If fitted <> -1.7E+308 Then
					_derivatives(k) = fitted
				End If
			End If
		Next
	End Sub

#End Region

End Class
End Namespace
