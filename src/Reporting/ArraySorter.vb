' Sorts and ranks values held in 1-based arrays, where slot 0 is left unused and a count gives the
' last index used. Most routines do not move the caller's data; they return sortIndex, where
' sortIndex(k) is the original position of the k-th item in sorted order. RankObjectCore is the
' shared engine for object data: it splits items into missing, numeric and text groups, then emits
' missing items first, then numbers ascending, then text. The two-key routines sort by the first
' key and then re-sort each run of equal first keys by the second key inside the same index array.
' The late-bound and matrix routines use 0-based ranges, and a random-permutation builder reuses
' the arg-sort on uniform draws.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Namespace Reporting
Friend Module ArraySorter

	''' <summary>
	''' Copies the doubles into an object array and ranks them through RankObjectCore; sortIndex is
	''' not reallocated here, so the caller must supply at least count+1 slots. For example, data 5,
	''' 2, 9 in ascending order gives sortIndex 2, 1, 3 and ranks 2, 1, 3.
	''' </summary>
	Public Sub RankDoubles(ByVal direction As Integer, ByRef count As Integer, ByVal data() As Double, ByRef sortIndex() As Integer, ByRef ranks() As Integer)
		Dim objectData = CType(Array.CreateInstance(GetType(Object), count + 1), Object())
		Dim sorted = CType(Array.CreateInstance(GetType(Integer), count + 1), Integer())
		Dim firstIndex As Integer = 1

		Dim copyIndex As Integer
		Dim forwardIndex As Integer
		Dim position As Integer
		Dim backwardIndex As Integer
		Dim rankIndex As Integer

		' Slot 0 of objectData stays Nothing, and RankObjectCore never reads it.
		For copyIndex = firstIndex To count
			objectData(copyIndex) = data(copyIndex)
		Next copyIndex
		ranks = CType(Array.CreateInstance(GetType(Integer), count + 1), Integer())
		RankObjectCore(0, count, objectData, sorted, Values.DataKind.Primary)

		' direction 0 keeps the ascending order and 1 reverses it; any other value leaves
		' sortIndex as the caller passed it.
		Select Case direction
			Case 0
				For forwardIndex = 1 To count
					sortIndex(forwardIndex) = sorted(forwardIndex)
				Next forwardIndex
			Case 1
				position = 0
				For backwardIndex = count To 1 Step -1
					position = position + 1
					sortIndex(position) = sorted(backwardIndex)
				Next backwardIndex
		End Select

		' Inverts the order: ranks(i) is the 1-based position that item i takes in sortIndex.
		For rankIndex = 1 To count
			ranks(sortIndex(rankIndex)) = rankIndex
		Next rankIndex

	End Sub

	''' <summary>
	''' Sorts only elements 1..count in place, leaving slot 0 untouched; a count of zero or less
	''' does nothing.
	''' </summary>
	Public Sub SortLeadingDoubles(ByVal count As Integer, ByRef data() As Double)

		' Sort ascending

		If count > 0 Then
			Array.Sort(data, 1, count)
		End If

	End Sub

	''' <summary>
	''' Sorts a clone, so the caller's data is unchanged; the overload of Array.Sort that takes keys
	''' and items moves each sortIndex entry along with its key. For example, data 3.0, 1.0, 2.0
	''' gives sortIndex 2, 3, 1. Array.Sort is not stable, so the order of equal keys is not fixed.
	''' </summary>
	Public Sub ArgSortDoubles(ByVal count As Integer, ByVal data() As Double, ByRef sortIndex() As Integer)
		Dim initIndex As Integer
		Dim keys() As Double = New Double(0) {}

		sortIndex = CType(Array.CreateInstance(GetType(Integer), count + 1), Integer())
		keys = CType(data.Clone, Double())
		For initIndex = 1 To count
			sortIndex(initIndex) = initIndex
		Next initIndex
		' Only the range 1..count is sorted, so slot 0 of both arrays stays in place.
		Array.Sort(keys, sortIndex, 1, count)
		Array.Clear(keys, 0, keys.Length)

	End Sub

	''' <summary>
	''' Same arg-sort as ArgSortDoubles, applied to Single data; data is passed ByRef but only its
	''' clone is sorted.
	''' </summary>
	Public Sub ArgSortSingles(ByVal count As Integer, ByRef data As Single(), ByRef sortIndex() As Integer)
		Dim initIndex As Integer
		Dim keys() As Single = New Single(0) {}

		sortIndex = CType(Array.CreateInstance(GetType(Integer), count + 1), Integer())
		keys = CType(data.Clone, Single())
		For initIndex = 1 To count
			sortIndex(initIndex) = initIndex
		Next initIndex
		Array.Sort(keys, sortIndex, 1, count)
		Array.Clear(keys, 0, keys.Length)

	End Sub

	''' <summary>
	''' Arg-sorts a clone of the integers ascending; when direction is 1 the index is then reversed,
	''' and any other value keeps it ascending.
	''' </summary>
	Public Sub ArgSortInts(ByRef direction As Integer, ByVal count As Integer, ByRef data() As Integer, ByRef sortIndex() As Integer)
		Dim initIndex As Integer
		Dim reverseIndex As Integer
		Dim keys() As Integer = New Integer(0) {}
		Dim reversed() As Integer

		sortIndex = CType(Array.CreateInstance(GetType(Integer), count + 1), Integer())
		keys = CType(data.Clone, Integer())
		For initIndex = 1 To count
			sortIndex(initIndex) = initIndex
		Next initIndex

		Array.Sort(keys, sortIndex, 1, count)

		If direction = 1 Then
			reversed = CType(Array.CreateInstance(GetType(Integer), count + 1), Integer())
			For reverseIndex = 1 To count
				' Reading from the end turns an ascending 2, 3, 1 into 1, 3, 2.
				reversed(reverseIndex) = sortIndex(count - reverseIndex + 1)
			Next reverseIndex
			' sortIndex takes a clone because the next line clears reversed; if sortIndex pointed
			' at that same array, the clear would zero the result.
			sortIndex = CType(reversed.Clone, Integer())
			Array.Clear(reversed, 0, reversed.Length)
		End If
		Array.Clear(keys, 0, keys.Length)

	End Sub

	''' <summary>
	''' Sorts the characters of text in place by their AscW code, not by culture order; e.g. "cab"
	''' becomes "abc".
	''' </summary>
	Public Sub SortStringChars(ByRef text As String)
		Dim codes() As Integer
		Dim order() As Integer

		' An empty text gives length 0, so every loop below is skipped and text comes back
		' unchanged.
		Dim length As Integer = VB.Len(text)
		Dim charIndex As Integer
		Dim outIndex As Integer

		order = CType(Array.CreateInstance(GetType(Integer), length + 1), Integer())
		codes = CType(Array.CreateInstance(GetType(Integer), length + 1), Integer())

		For charIndex = 1 To length
			' AscW on a one-character substring yields a single UTF-16 code unit, so each half of
			' a surrogate pair is sorted as a separate unit.
			codes(charIndex) = VB.AscW(VB.Mid(text, charIndex, 1))
		Next charIndex

		' Direction 0 asks for ascending code order; order(k) is the position in text of the k-th
		' smallest code.
		ArgSortInts(0, length, codes, order)

		For outIndex = 1 To length
			' The Mid statement overwrites one character in place, so the string length never
			' changes.
			Mid(text, outIndex, 1) = VB.ChrW(codes(order(outIndex)))
		Next outIndex

		Array.Clear(order, 0, order.Length)
		Array.Clear(codes, 0, codes.Length)

	End Sub

	''' <summary>
	''' Sorts elements 1..count in place with ZENDEZO.OrdinalComparer, leaving slot 0 in place.
	''' </summary>
	Public Sub SortStringsOrdinal(ByRef count As Integer, ByRef data() As String)
		' Sort ordinal (case sensitive)

		Array.Sort(data, 1, count, New ZENDEZO.OrdinalComparer())

	End Sub

	''' <summary>
	''' Classifies strings as empty (Nothing or ""), numeric (IsNumeric) or text. It emits the
	''' empties in input order, then the numbers by numeric value, then the text. For example, "b",
	''' "", "10", "2", "a" with compareMode 0 gives 2, 4, 3, 5, 1.
	''' </summary>
	Public Sub RankMixedStrings(ByRef compareMode As Integer, ByRef count As Integer, ByRef data() As String, ByRef sortIndex() As Integer)
		Dim emptyIndex() As Integer
		Dim numberIndex() As Integer
		Dim textIndex() As Integer
		Dim emptyCount As Integer
		Dim numberCount As Integer
		Dim textCount As Integer
		Dim textValues() As String
		Dim numberValues() As Double
		Dim itemIndex As Integer
		Dim listIndex As Integer
		Dim position As Integer

		sortIndex = CType(Array.CreateInstance(GetType(Integer), count + 1), Integer())

		numberIndex = CType(Array.CreateInstance(GetType(Integer), count + 1), Integer())
		emptyIndex = CType(Array.CreateInstance(GetType(Integer), count + 1), Integer())
		textIndex = CType(Array.CreateInstance(GetType(Integer), count + 1), Integer())

		textValues = New String(count) {}
		numberValues = New Double(count) {}

		For itemIndex = 1 To count

			If Not (data(itemIndex) Is Nothing) Then
				' Numeric strings are ranked by value, so "2" comes before "10" even though plain
				' text comparison would place it after.
				If VB.IsNumeric(data(itemIndex)) Then

					numberCount += 1
					' Option Strict Off allows this implicit String to Double conversion;
					' IsNumeric has already accepted the string.
					numberValues(numberCount) = data(itemIndex)
					numberIndex(numberCount) = itemIndex

				ElseIf data(itemIndex) <> "" Then

					textCount += 1
					textValues(textCount) = data(itemIndex)
					textIndex(textCount) = itemIndex

				Else

					emptyCount += 1
					emptyIndex(emptyCount) = itemIndex

				End If
			Else

				emptyCount += 1
				emptyIndex(emptyCount) = itemIndex

			End If

		Next itemIndex

		position = 0

		' The empty group is never sorted, so it keeps the order of the input.
		For listIndex = 1 To emptyCount
			position = position + 1
			sortIndex(position) = emptyIndex(listIndex)
		Next listIndex

		If numberCount > 0 Then

			' numberIndex is sorted as the items array, so each original position moves with its
			' value.
			Array.Sort(numberValues, numberIndex, 1, numberCount)

			For listIndex = 1 To numberCount
				position = position + 1
				sortIndex(position) = numberIndex(listIndex)
			Next listIndex

		End If

		If textCount > 0 Then

			' compareMode 0 uses ZENDEZO.OrdinalComparer; any other value uses the default string
			' comparison of Array.Sort, which depends on the current culture.
			If compareMode = 0 Then

				Array.Sort(textValues, textIndex, 1, textCount, New ZENDEZO.OrdinalComparer())
			Else

				Array.Sort(textValues, textIndex, 1, textCount)
			End If

			For listIndex = 1 To textCount
				position = position + 1
				sortIndex(position) = textIndex(listIndex)
			Next listIndex

		End If

		Array.Clear(textIndex, 0, textIndex.Length)
		Array.Clear(numberIndex, 0, numberIndex.Length)
		Array.Clear(emptyIndex, 0, emptyIndex.Length)
		Array.Clear(textValues, 0, textValues.Length)
		Array.Clear(numberValues, 0, numberValues.Length)

	End Sub

	''' <summary>
	''' Ranks a shallow clone and writes the items back into data in sorted order. The clone is
	''' needed because data is overwritten while copy(order(i)) is still being read. Ordinal text
	''' comparison is fixed by compareMode 0.
	''' </summary>
	Public Sub SortObjectsInPlace(ByVal kind As Values.DataKind, ByRef count As Integer, ByRef data() As Object)
		Dim order() As Integer = New Integer(count) {}
		Dim copy() As Object = New Object(0) {}
		Dim itemIndex As Integer
		Dim compareMode As Integer = 0
		copy = CType(data.Clone(), Object())
		Call RankObjectCore(compareMode, count, copy, order, kind)
		For itemIndex = 1 To count
			data(itemIndex) = copy(order(itemIndex))
		Next itemIndex
		Array.Clear(order, 0, order.Length)
		Array.Clear(copy, 0, copy.Length)
	End Sub

	Public Sub RankObjects(ByRef kind As Values.DataKind, ByRef count As Integer, ByRef data() As Object, ByRef sortIndex() As Integer)
		' This is a thin wrapper with ordinal text comparison; RankObjectCore allocates sortIndex
		' itself.
		Call RankObjectCore(0, count, data, sortIndex, kind)

	End Sub

	''' <summary>
	''' Output layout: missing items in input order, then numeric items ascending, then text. Short,
	''' Integer, Single, Double, Currency and Date values count as numeric. Numeric strings also
	''' count as numeric, as do date strings when kind is Tertiary. Any other VarType, Nothing and
	''' "" go to the missing group.
	''' </summary>
	Public Sub RankObjectCore(ByRef compareMode As Integer, ByRef count As Integer, ByRef data() As Object, ByRef sortIndex() As Integer, Optional ByVal kind As Values.DataKind = Values.DataKind.Primary)
		'input:
		'compareMode = 0 sorts text ordinally, any other value uses the culture order
		'count = number of elements
		'data = array (size count) containing objects to sort
		'output:
		'sortIndex = array (size count) index array of the sort

		sortIndex = CType(Array.CreateInstance(GetType(Integer), count + 1), Integer())

		Dim numberIndex() As Integer
		Dim missingIndex() As Integer
		Dim textIndex() As Integer = New Integer(count) {}
		missingIndex = CType(Array.CreateInstance(GetType(Integer), count + 1), Integer())
		numberIndex = CType(Array.CreateInstance(GetType(Integer), count + 1), Integer())
		Dim position As Integer
		Dim missingCount As Integer
		Dim numberValues As Double()
		Dim textValues As String() = New String(count) {}
		numberValues = CType(Array.CreateInstance(GetType(Double), count + 1), Double())

		Dim itemIndex As Integer
		Dim missingListIndex As Integer
		Dim numberListIndex As Integer
		Dim textListIndex As Integer
		Dim numberCount As Integer
		Dim textCount As Integer

		For itemIndex = 1 To count

			If Not (data(itemIndex) Is Nothing) Then
				' VarType drives the grouping, so the runtime type of each element decides which
				' group it joins.
				Select Case VB.VarType(data(itemIndex))
					Case VariantType.Short, VariantType.Integer, VariantType.Single, VariantType.Double, VariantType.Currency

						numberCount += 1
						numberValues(numberCount) = CDbl(data(itemIndex))
						numberIndex(numberCount) = itemIndex

					Case VariantType.String

						' A numeric string joins the number group, so "10" and the Double 9 are
						' compared as numbers.
						If VB.IsNumeric((data(itemIndex))) Then

							numberCount += 1
							numberValues(numberCount) = CDbl(data(itemIndex))
							numberIndex(numberCount) = itemIndex

						Else

							' Only the Tertiary kind checks strings with
							' ProcDataHelpers.IsDateValue; a string that passes is placed on the
							' same numeric scale as numbers through ToOADate.
							If kind = Values.DataKind.Tertiary Then
								If ProcDataHelpers.IsDateValue(data(itemIndex)) Then
									numberCount += 1
									numberValues(numberCount) = CDate(data(itemIndex)).ToOADate
									numberIndex(numberCount) = itemIndex
								Else
									If data(itemIndex) <> "" Then
										textCount += 1
										textValues(textCount) = CStr(data(itemIndex))
										textIndex(textCount) = itemIndex
									Else
										missingCount += 1
										missingIndex(missingCount) = itemIndex
									End If
								End If

							Else

								If data(itemIndex) <> "" Then
									textCount += 1
									textValues(textCount) = CStr(data(itemIndex))
									textIndex(textCount) = itemIndex
								Else
									missingCount += 1
									missingIndex(missingCount) = itemIndex
								End If
							End If
						End If

					' Date values are turned into their OLE Automation number, so dates and plain
					' numbers are ordered against each other on one scale.
					Case VariantType.Date
						numberCount += 1
						numberValues(numberCount) = CDate(data(itemIndex)).ToOADate
						numberIndex(numberCount) = itemIndex
					Case Else

						missingCount += 1
						missingIndex(missingCount) = itemIndex
				End Select
			Else

				missingCount += 1
				missingIndex(missingCount) = itemIndex
			End If
		Next itemIndex

		' position runs through sortIndex as each group is appended, so the three groups fill
		' 1..count with no gaps.
		position = 0
		For missingListIndex = 1 To missingCount
			position += 1
			sortIndex(position) = missingIndex(missingListIndex)
		Next missingListIndex

		If numberCount > 0 Then
			' Array.Sort is not stable, so equal numbers may not keep their input order.
			Array.Sort(numberValues, numberIndex, 1, numberCount)

			For numberListIndex = 1 To numberCount
				position += 1
				sortIndex(position) = numberIndex(numberListIndex)
			Next numberListIndex
		End If


		If textCount > 0 Then
			If compareMode = 0 Then

				Array.Sort(textValues, textIndex, 1, textCount, New ZENDEZO.OrdinalComparer())

			Else
				Array.Sort(textValues, textIndex, 1, textCount)
			End If

			For textListIndex = 1 To textCount
				position += 1
				sortIndex(position) = textIndex(textListIndex)
			Next textListIndex
		End If

		Array.Clear(textIndex, 0, textIndex.Length)
		Array.Clear(numberIndex, 0, numberIndex.Length)
		Array.Clear(missingIndex, 0, missingIndex.Length)
		Array.Clear(textValues, 0, textValues.Length)
		Array.Clear(numberValues, 0, numberValues.Length)

	End Sub

	''' <summary>
	''' Ranks a copy of data(1..count) and then either keeps the order or reverses all of it.
	''' Reversing also reverses the groups, so Descending puts text first and missing items last.
	''' For example, missing, 3 and "x" give the order missing, 3, "x" ascending and "x", 3, missing
	''' descending.
	''' </summary>
	Public Sub OrderObjectsBy(ByVal sortOrder As ZENDEZO.Enums._SortOrder, ByVal compareMode As Integer, ByRef count As Integer, ByVal data() As Object, ByRef sortIndex() As Integer, Optional ByVal kind As Values.DataKind = Values.DataKind.Primary)
		Dim copyIndex As Integer
		Dim forwardIndex As Integer
		Dim position As Integer
		Dim backwardIndex As Integer

		Dim copy() As Object = New Object(count) {}
		Dim order() As Integer = New Integer(count) {}

		For copyIndex = 1 To count
			copy(copyIndex) = data(copyIndex)
		Next copyIndex
		' sortIndex is freshly allocated, so a sortOrder that matches neither case returns all
		' zeros.
		sortIndex = CType(Array.CreateInstance(GetType(Integer), count + 1), Integer())

		Call RankObjectCore(compareMode, count, copy, order, kind)

		Select Case sortOrder
			Case ZENDEZO.Enums._SortOrder.Ascending

				For forwardIndex = 1 To count
					sortIndex(forwardIndex) = order(forwardIndex)
				Next forwardIndex

			Case ZENDEZO.Enums._SortOrder.Descending

				position = 0
				For backwardIndex = count To 1 Step -1
					position = position + 1
					sortIndex(position) = order(backwardIndex)
				Next backwardIndex

		End Select

	End Sub

	''' <summary>
	''' count below 1 returns at once without touching sortIndex. Otherwise the items are arg-sorted
	''' by firstKeys, and each run of exactly equal first keys is then re-sorted by secondKeys. For
	''' example, firstKeys 1, 2, 1 with secondKeys 5, 0, 3 gives 3, 1, 2.
	''' </summary>
	Public Sub RankByTwoDoubleKeys(ByRef count As Integer, ByRef firstKeys() As Double, ByRef secondKeys() As Double, ByRef sortIndex() As Integer)
		If count < 1 Then
			Exit Sub

		End If
		sortIndex = CType(Array.CreateInstance(GetType(Integer), count + 1), Integer())

		Dim groupEnd As Integer
		Dim groupStart As Integer
		Dim position As Integer
		Dim currentKey As Double
		Dim groupKeys() As Double
		Dim groupOrder() As Integer
		Dim reordered() As Integer
		Dim groupSize As Integer

		Dim fillIndex As Integer
		Dim copyIndex As Integer
		Dim lastFillIndex As Integer
		Dim lastCopyIndex As Integer

		' groupKeys is sized for the largest possible run; ArgSortDoubles reallocates groupOrder
		' each time it is called.
		ReDim groupKeys(count)
		ReDim groupOrder(1)

		If count = 1 Then
			sortIndex(1) = 1

			Exit Sub
		End If

		' Equal first keys end up next to each other here, which the grouping walk below depends
		' on.
		Call ArgSortDoubles(count, firstKeys, sortIndex)


		For position = 1 To count

			If position = 1 Then
				currentKey = firstKeys(sortIndex(position))
				groupStart = 1
				groupEnd = 1
				groupKeys(1) = CDbl(secondKeys(sortIndex(position)))
			ElseIf firstKeys(sortIndex(position)) = currentKey Then
				groupEnd = position
				groupKeys(groupEnd - groupStart + 1) = CDbl(secondKeys(sortIndex(position)))
			Else

				groupSize = groupEnd - groupStart + 1

				If groupSize > 1 Then

					' groupKeys slots beyond groupSize may still hold values from earlier runs,
					' but only 1..groupSize is sorted.
					Call ArgSortDoubles(groupSize, groupKeys, groupOrder)

					' A separate buffer is needed because writing straight into the slice of
					' sortIndex would overwrite entries that are still to be read.
					ReDim reordered(groupSize)
					For fillIndex = 1 To groupSize
						' groupOrder holds positions inside the run, counted from 1, so groupStart
						' + groupOrder(k) - 1 turns each one into a position in sortIndex. With
						' groupStart 4 and groupOrder(1) = 2, the entry is read from sortIndex(5).
						reordered(fillIndex) = sortIndex(groupStart + groupOrder(fillIndex) - 1)

					Next fillIndex
					For copyIndex = groupStart To groupEnd
						sortIndex(copyIndex) = reordered(copyIndex - groupStart + 1)

					Next copyIndex
				End If

				' The current item opens the next run, so its second key goes into slot 1.
				groupStart = position
				groupEnd = position
				currentKey = firstKeys(sortIndex(position))
				groupKeys(1) = CDbl(secondKeys(sortIndex(position)))

			End If

			' The final run is never followed by a differing key, so it is flushed here. This runs
			' after the branch above, so the last item is already in the run.
			If position = count Then
				groupSize = groupEnd - groupStart + 1

				If groupSize > 1 Then
					Call ArgSortDoubles(groupSize, groupKeys, groupOrder)

					ReDim reordered(groupSize)
					For lastFillIndex = 1 To groupSize
						reordered(lastFillIndex) = sortIndex(groupStart + groupOrder(lastFillIndex) - 1)

					Next lastFillIndex
					For lastCopyIndex = groupStart To groupEnd
						sortIndex(lastCopyIndex) = reordered(lastCopyIndex - groupStart + 1)

					Next lastCopyIndex
				End If
			End If

		Next position
	End Sub

	''' <summary>
	''' Same run-and-resort scheme as RankByTwoDoubleKeys, applied to object keys. OrderObjectsBy,
	''' with its default kind, orders both the first keys and each run, and the two sort orders are
	''' chosen separately. Runs are found with KeysEqual instead of Double equality.
	''' </summary>
	Public Sub RankByTwoObjectKeys(ByVal firstOrder As ZENDEZO.Enums._SortOrder, ByVal secondOrder As ZENDEZO.Enums._SortOrder, ByVal compareMode As Integer, ByRef count As Integer, ByRef firstKeys() As Object, ByRef secondKeys() As Object, ByRef sortIndex() As Integer)
		Dim groupEnd As Integer
		Dim groupStart As Integer
		Dim position As Integer
		Dim copyIndex As Integer
		Dim groupKeys() As Object = New Object(0) {}
		Dim groupOrder() As Integer = New Integer(0) {}
		Dim reordered() As Integer = New Integer(0) {}
		Dim fillIndex As Integer
		Dim lastFillIndex As Integer
		Dim lastCopyIndex As Integer
		Dim groupSize As Integer
		Dim currentKey As Object

		If count < 1 Then

			Exit Sub

		End If


		' This sizes sortIndex for the count = 1 case below; for larger counts OrderObjectsBy
		' allocates it again.
		ReDim sortIndex(count)

		If count = 1 Then

			sortIndex(1) = 1

			Exit Sub

		End If


		ReDim groupKeys(count)
		ReDim groupOrder(1)

		Call OrderObjectsBy(firstOrder, compareMode, count, firstKeys, sortIndex)

		For position = 1 To count

			If position = 1 Then

				currentKey = firstKeys(sortIndex(position))
				groupStart = 1
				groupEnd = 1

				groupKeys(1) = secondKeys(sortIndex(position))
			ElseIf KeysEqual(firstKeys(sortIndex(position)), currentKey) Then

				groupEnd = position

				groupKeys(groupEnd - groupStart + 1) = secondKeys(sortIndex(position))
			Else

				groupSize = groupEnd - groupStart + 1

				If groupSize > 1 Then

					' groupKeys is passed ByVal to OrderObjectsBy, which works on its own copy, so
					' the run's keys stay in place.
					Call OrderObjectsBy(secondOrder, compareMode, groupSize, groupKeys, groupOrder)

					ReDim reordered(groupSize)
					For fillIndex = 1 To groupSize
						reordered(fillIndex) = sortIndex(groupStart + groupOrder(fillIndex) - 1)

					Next fillIndex
					For copyIndex = groupStart To groupEnd
						sortIndex(copyIndex) = reordered(copyIndex - groupStart + 1)

					Next copyIndex
				End If


				groupStart = position
				groupEnd = position

				currentKey = firstKeys(sortIndex(position))
				groupKeys(1) = secondKeys(sortIndex(position))

			End If


			' The last run is flushed here, as in RankByTwoDoubleKeys.
			If position = count Then

				groupSize = groupEnd - groupStart + 1

				If groupSize > 1 Then

					Call OrderObjectsBy(secondOrder, compareMode, groupSize, groupKeys, groupOrder)

					ReDim reordered(groupSize)
					For lastFillIndex = 1 To groupSize
						reordered(lastFillIndex) = sortIndex(groupStart + groupOrder(lastFillIndex) - 1)

					Next lastFillIndex
					For lastCopyIndex = groupStart To groupEnd
						sortIndex(lastCopyIndex) = reordered(lastCopyIndex - groupStart + 1)

					Next lastCopyIndex
				End If
			End If

		Next position

	End Sub

	''' <summary>
	''' Under Option Strict Off, = on two Objects is resolved at run time. When the operand types
	''' cannot be compared, the InvalidCastException is taken to mean the keys differ; any other
	''' exception still propagates.
	''' </summary>
	Private Function KeysEqual(ByVal left As Object, ByVal right As Object) As Boolean
		Try
			Return left = right
		Catch ex As InvalidCastException
			Return False
		End Try
	End Function

	''' <summary>
	''' Uses 0-based indexing over 0..upperIndex. source is late-bound and must expose
	''' toarray_optimized, and the array it returns is sorted together with an identity index.
	''' sortIndex(k) then gives the original position of the k-th smallest value.
	''' </summary>
	Public Sub SortLateBoundLongs(ByVal upperIndex As Long, ByRef source As Object, ByRef sortIndex() As Long)

		sortIndex = CType(Array.CreateInstance(GetType(Long), upperIndex + 1), Long())
		Dim keys As Object = source.toarray_optimized

		Dim firstIndex As Long = 0
		Dim s As Long
		For s = firstIndex To upperIndex
			sortIndex(s) = s
		Next s
		Array.Sort(keys, sortIndex, 0, upperIndex + 1)

	End Sub

	''' <summary>
	''' Same as SortLateBoundLongs but returns Integer indices; the Long loop counter is narrowed
	''' when it is used as an index.
	''' </summary>
	Public Sub SortLateBoundInts(ByVal upperIndex As Integer, ByRef source As Object, ByRef sortIndex() As Integer)
		sortIndex = CType(Array.CreateInstance(GetType(Integer), upperIndex + 1), Integer())

		Dim keys As Object = source.toarray_optimized
		Dim s As Long
		Dim firstIndex As Long = 0

		For s = firstIndex To upperIndex
			sortIndex(s) = s
		Next s

		Array.Sort(keys, sortIndex, 0, upperIndex + 1)

	End Sub

	''' <summary>
	''' Wraps each row of the late-bound 0-based table in a ZENDEZO.MultiArray and sorts those
	''' wrappers together with an identity index. The row order is whatever MultiArray defines;
	''' sortIndex(k) is the original row that sorts k-th, and table itself is not written.
	''' </summary>
	Public Sub SortMatrixRows(ByVal lastRow As Long, ByVal lastColumn As Long, ByRef table As Object, ByRef sortIndex() As Long)
		sortIndex = CType(Array.CreateInstance(GetType(Long), lastRow + 1), Long())

		Dim rowValues() As Object = New Object(lastColumn) {}
		Dim rows() As ZENDEZO.MultiArray = New ZENDEZO.MultiArray(lastRow) {}

		Dim snapshot As Object = table.toarray_optimized
		Dim columnIndex As Long
		Dim rowIndex As Long
		Dim initIndex As Long

		For initIndex = 0 To lastRow
			sortIndex(initIndex) = initIndex
		Next


		For rowIndex = 0 To lastRow

			For columnIndex = 0 To lastColumn

				' rowValues is filled again for every row before it is passed to a new MultiArray.
				rowValues(columnIndex) = table(rowIndex, columnIndex)
			Next columnIndex

			rows(rowIndex) = New ZENDEZO.MultiArray(rowValues, lastColumn)

		Next rowIndex
		Array.Sort(rows, sortIndex)

	End Sub

	''' <summary>
	''' Sorts the table's rows in place, using the same MultiArray row ordering as SortMatrixRows.
	''' order records where each sorted row came from.
	''' </summary>
	Public Sub SortMatrixColumns(ByVal lastRow As Long, ByVal lastColumn As Long, ByRef table As Object)

		Dim rowValues As Object()
		Dim rows() As ZENDEZO.MultiArray
		Dim snapshot As Object
		Dim rowIndex As Long
		Dim columnIndex As Long

		Dim order(lastRow) As Long
		rowValues = New Object(lastColumn) {}
		rows = New ZENDEZO.MultiArray(lastRow) {}
		snapshot = table.toarray_optimized

		For rowIndex = 0 To lastRow
			order(rowIndex) = rowIndex
		Next rowIndex

		'wrap each row in a MultiArray so the rows can be sorted
		For rowIndex = 0 To lastRow

			'copy the row into the row array
			For columnIndex = 0 To lastColumn
				rowValues(columnIndex) = table(rowIndex, columnIndex)
			Next columnIndex
			'make an object type array
			rows(rowIndex) = New ZENDEZO.MultiArray(rowValues, lastColumn)
		Next rowIndex
		Array.Sort(rows, order)


		' return the sorted rows to the input table
		For rowIndex = 0 To lastRow
			For columnIndex = 0 To lastColumn

				' Each output row r is copied from row order(r) of snapshot, which was taken
				' before any write to table.
				table(rowIndex, columnIndex) = snapshot(order(rowIndex), columnIndex)

			Next columnIndex

		Next rowIndex

	End Sub

	Public Sub SortLateBoundArray(ByVal upperIndex As Long, ByRef data As Object)

		' data is late-bound; only elements 0..upperIndex are sorted in place.
		Array.Sort(data, 0, upperIndex + 1)

	End Sub

	''' <summary>
	''' Arg-sorts only positions first..last of a clone, so data is unchanged. sortIndex is sized
	''' last+1, and its slots below first stay 0. For example, first 3 and last 5 fill
	''' sortIndex(3..5) only.
	''' </summary>
	Public Sub ArgSortDoubleRange(ByVal first As Integer, ByVal last As Integer, ByRef data() As Double, ByRef sortIndex() As Integer)
		'first, last are integer index values

		Dim initIndex As Integer

		sortIndex = CType(Array.CreateInstance(GetType(Integer), last + 1), Integer())

		Dim keys() As Double = CType(data.Clone, Double())

		For initIndex = first To last
			sortIndex(initIndex) = initIndex
		Next initIndex

		Array.Sort(keys, sortIndex, first, last - first + 1)

	End Sub

	''' <summary>
	''' A quicksort of index entries that never moves data and uses no recursion. larray and rarray
	''' act as a stack of pending ranges, and the pivot is chosen as the median of the first, middle
	''' and last entries. Labels 1 to 5 take the place of nested loops.
	''' </summary>
	Public Sub QuickArgSortDoubles(ByRef count As Integer, ByRef data() As Double, ByRef sortIndex() As Integer)
		'get index of sorted data: sort data low to high and put indices in sortIndex

		Const cdim As Integer = 1600
		Dim j As Integer
		Dim low As Integer
		Dim high As Integer
		Dim middle As Integer
		Dim leftPos As Integer
		Dim rightPos As Integer
		Dim stackTop As Integer
		Dim pivot As Integer
		Dim saved As Integer
		Dim larray(cdim) As Integer
		Dim rarray(cdim) As Integer

		ReDim sortIndex(count)
		For j = 1 To count
			sortIndex(j) = j
		Next j
		j = 1
		stackTop = 1
		low = j
		high = count
1:		If low >= high Then GoTo 4
2:		leftPos = low
		' CInt rounds halves to even, so low 1 and high 4 give middle 2, while low 1 and high 6
		' give middle 4.
		middle = CInt((high + low) / 2)
		pivot = sortIndex(middle)
		' These swaps order the entries at low, middle and high by value. That also gives
		' sentinels: the value at low stops the right-hand scan and the value at high stops the
		' left-hand scan before either runs past the range.
		If data(sortIndex(low)) > data(pivot) Then
			'if elements are out of order, interchange the element at index low with the one at index middle
			sortIndex(middle) = sortIndex(low)
			sortIndex(low) = pivot
			pivot = sortIndex(middle)
		End If
		rightPos = high
		If data(sortIndex(high)) < data(pivot) Then
			sortIndex(middle) = sortIndex(high)
			sortIndex(high) = pivot
			pivot = sortIndex(middle)
			If data(sortIndex(low)) > data(pivot) Then
				sortIndex(middle) = sortIndex(low)
				sortIndex(low) = pivot
				pivot = sortIndex(middle)
			End If
		End If
3:
		' pivot holds an original index rather than a slot, so moving sortIndex entries during the
		' scans does not change the pivot value data(pivot).
		rightPos = rightPos - 1
		If data(sortIndex(rightPos)) > data(pivot) Then GoTo 3
		saved = sortIndex(rightPos)
		Do
			leftPos = leftPos + 1
		Loop While data(sortIndex(leftPos)) < data(pivot)
		' While the two scans have not crossed, the out-of-place pair is swapped and scanning
		' resumes.
		If leftPos < rightPos Then
			sortIndex(rightPos) = sortIndex(leftPos)
			sortIndex(leftPos) = saved
			GoTo 3
		End If
		' The larger part is pushed on the stack and the smaller part is handled next, which keeps
		' the number of pending ranges within the cdim stack slots.
		If (rightPos - low) > (high - leftPos) Then
			larray(stackTop) = low
			rarray(stackTop) = rightPos
			low = leftPos
			stackTop = stackTop + 1
			GoTo 5
		End If
		larray(stackTop) = leftPos
		rarray(stackTop) = high
		high = rightPos
		stackTop = stackTop + 1
		GoTo 5
4:		stackTop = stackTop - 1
		' An empty stack means every range has been finished.
		If stackTop = 0 Then Exit Sub
		low = larray(stackTop)
		high = rarray(stackTop)
5:		If (high - low) >= j Then GoTo 2
		If low = j Then GoTo 1
		low = low - 1
		Do
			low = low + 1
			If low = high Then GoTo 4
			' Insertion step: when the next entry's value is below the current one, label 7 shifts
			' entries right until its place is found.
			pivot = sortIndex(low + 1)
			If data(sortIndex(low)) <= data(pivot) Then Continue Do
			leftPos = low
7:
			sortIndex(leftPos + 1) = sortIndex(leftPos)
			leftPos = leftPos - 1

			If data(pivot) < data(sortIndex(leftPos)) Then GoTo 7

			sortIndex(leftPos + 1) = pivot
		Loop
	End Sub

	''' <summary>
	''' Fills permutation(1..count) with a random order, and method selects how it is built. Method
	''' 1 arg-sorts uniform draws and then removes every fixed point, so for count 2 or more no
	''' position keeps its own index. Method 2 produces a random cyclic shift. Any other method
	''' value returns the plain random order.
	''' </summary>
	Public Sub GenerateRandomPermutation(ByRef method As Integer, ByRef count As Integer, ByRef permutation() As Integer)

		'generates random order
		'assume array(0) cannot be used

		permutation = CType(Array.CreateInstance(GetType(Integer), count + 1), Integer())
		Dim i As Integer
		Dim found As Integer
		Dim candidate As Integer
		Dim n As Integer
		Dim otherOrder() As Integer
		Dim randomValues() As Double

		Select Case method
			Case 1

				randomValues = CType(Array.CreateInstance(GetType(Double), count + 1), Double())
				For i = 1 To count
					randomValues(i) = TextBuilder.NextUniform()
				Next i
				ArgSortDoubles(count, randomValues, permutation)

				otherOrder = CType(Array.CreateInstance(GetType(Integer), count + 1), Integer())
				For i = 1 To count
					randomValues(i) = TextBuilder.NextUniform()
				Next i
				ArgSortDoubles(count, randomValues, otherOrder)

				For i = 1 To count

					' When i is a fixed point, swapping it with another fixed point, taken in the
					' random order otherOrder, clears both. Setting i to 0 restarts the scan from
					' 1.
					If i = permutation(i) Then

						found = 0
						For n = 1 To count

							candidate = otherOrder(n)

							If candidate <> i AndAlso candidate = permutation(candidate) Then
								SpecialFunctions.Swap(permutation(i), permutation(candidate))
								i = 0
								found = 1
								Exit For
							End If
						Next n

						' If i is the only fixed point, swapping it with any other position clears
						' it without creating a new one. Because permutation(i) = i, the value
						' moved into slot i cannot equal i. With count 1 no other position exists
						' and 1 stays fixed.
						If found = 0 Then

							For n = 1 To count
								candidate = otherOrder(n)
								If candidate <> i Then
									SpecialFunctions.Swap(permutation(i), permutation(candidate))
									Exit For
								End If
							Next n
						End If
					End If
				Next i
			Case 2

				' Offset example: with count 5 and offset 2, the loop below gives 3, 4, 5, 1, 2.
				candidate = CInt(Int(TextBuilder.NextUniform() * (count - 1)) + 1)

				For i = 1 To count
					n = i + candidate
					If n > count Then
						n = n - count
					End If
					permutation(i) = n
				Next i
			Case Else
				' Arg-sorting independent uniform draws gives the order in which the random values
				' rank, which is taken as the permutation.
				randomValues = CType(Array.CreateInstance(GetType(Double), count + 1), Double())
				For i = 1 To count
					randomValues(i) = TextBuilder.NextUniform()
				Next i
				ArgSortDoubles(count, randomValues, permutation)
		End Select
	End Sub

End Module
End Namespace
