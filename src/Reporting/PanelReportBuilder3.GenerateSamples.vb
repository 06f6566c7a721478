' Builds cluster samples for the current panel entry and assigns individual rows to categories.
' GenerateSamples parses positive group sizes from text and chooses how many clusters of each size
' to take so that their member total approaches the entry's bvar target. It then shuffles the
' chosen clusters and, when _resultFlag is 1, writes their members into the entry's ID, datael,
' tag and cluster arrays. AssignGroups and AssignPairedGroups each call InitializeStates first and
' then map each row's _weights value to a category. All three work through shared fields such as
' _panelSettings, _currentIndex and _allocations.
Namespace Reporting
Partial Friend NotInheritable Class PanelReportBuilder3

	Private Sub GenerateSamples()
		Dim groupSize, total As Integer
		Dim order(0) As Integer
		Dim groupValue As Integer
		Dim cumProb() As Double
		Dim itemPos As Integer
		Dim groupKeys(), groupSizes() As Integer
		Dim randoms(0) As Double
		Dim tokenIdx, cumIdx As Integer
		Dim savedValues(), savedCounts() As Integer
		Dim chosenCell As Integer
		Dim draw As Double
		Dim savedRowTotal, cellIdx As Integer
		Dim fits As Boolean
		Dim newTotal, checkIdx, previousRowTotal, srcIdx, probIdx, allocIdx As Integer
		Dim orderPos, firstCell, currentCell As Integer
		Dim tokenPos, normIdx, rowIdx, groupIdx, repIdx, drawIdx, sortIdx, clusterIdx As Integer
		Dim itemCount As Integer
		Dim ids(), labels() As String
		Dim memberIdx, caseIdx, freqIdx, valueIdx, fillIdx As Integer

		_normalizedText = _inputText
		' If the upper-cased input contains a stored marker string, the whole input is replaced by
		' another stored text before it is split.
		If InStr(UCase(_normalizedText), StringTable.ReadString(1311758)) > 0 Then
			_normalizedText = StringTable.ReadString(461739)
		End If

		_cellTotal = SeriesModule.NormalizeAndSplit(_normalizedText, _tokens)
		ReDim _values(_cellTotal), _counts(_cellTotal)
		_rowTotal = 0

		' Only tokens that parse to a positive number are kept, packed from index 1. Each count is
		' the value times the entry's ratio, rounded by CInt: a value of 3 with ratio 1.5 gives
		' 4.5, which rounds to 4.
		For tokenIdx = 1 To _cellTotal
			If SpecialFunctions.ToDouble2(_tokens(tokenIdx)) > 0 Then
				_rowTotal = _rowTotal + 1
				_values(_rowTotal) = CInt(SpecialFunctions.ToDouble2(_tokens(tokenIdx)))
				_counts(_rowTotal) = CInt(_panelSettings.pk(_currentIndex).ratio * _values(_rowTotal))
			End If
		Next

		' Both sorts start at index 1 and cover _rowTotal slots, so slot 0 stays unused.
		Array.Sort(_values, 1, _rowTotal)
		Array.Sort(_counts, 1, _rowTotal)

		' If no token was positive, the routine sets an error message and stops before any
		' allocation.
		If _rowTotal = 0 Then
			_errorMessage = StringTable.ReadString(1311767)
			Exit Sub
		End If

		ReDim Preserve _values(_rowTotal)
		ReDim Preserve _counts(_rowTotal)
		ReDim _allocations(_rowTotal)
		ReDim cumProb(_rowTotal)

		' Builds an equal-weight cumulative table. With 4 sizes it holds 0.25, 0.5, 0.75 and 1.0.
		For cumIdx = 1 To _rowTotal
			cumProb(cumIdx) = cumProb(cumIdx - 1) + 1 / _rowTotal
		Next

		_totalAllocated = 0
		_isConverged = False

		Select Case _samplingMode
			Case SamplingMode.Standard
				' Snapshots the full size list so the loop can restore it after trimming rejected
				' sizes.
				savedRowTotal = _rowTotal
				savedValues = CType(_values.Clone(), Integer())
				savedCounts = CType(_counts.Clone(), Integer())
				total = 0
				_cellTotal = 0

				Do
					draw = TextBuilder.NextUniform()
					For cellIdx = 1 To _rowTotal
						If draw <= cumProb(cellIdx) Then
							chosenCell = cellIdx
							groupValue = _values(cellIdx)
							groupSize = _counts(cellIdx)
							Exit For
						End If
					Next

					' With _repeatFlag 1, a draw is rejected when it would leave a nonzero gap to
					' bvar that no size fits into. Example: bvar 10, total 6, sizes 3 and 5.
					' Drawing 3 leaves a gap of 1, so 3 is removed. Drawing 5 overshoots, so 5 is
					' removed too. That empties the list and triggers the restore below.
					If _repeatFlag = 1 Then
						fits = True
						newTotal = total + groupSize
						If newTotal <> _panelSettings.pk(_currentIndex).bvar Then
							For checkIdx = 1 To _rowTotal
								If _panelSettings.pk(_currentIndex).bvar - newTotal >= _counts(checkIdx) Then
									fits = False
									Exit For
								End If
							Next
						Else
							fits = False
						End If

						If fits Then
							_isConverged = True
							previousRowTotal = _rowTotal
							_rowTotal = 0
							For srcIdx = 1 To previousRowTotal
								If _counts(srcIdx) <> groupSize Then
									_rowTotal = _rowTotal + 1
									_values(_rowTotal) = _values(srcIdx)
									_counts(_rowTotal) = _counts(srcIdx)
								End If
							Next
							ReDim Preserve _values(_rowTotal)
							ReDim Preserve _counts(_rowTotal)
							' When every size has been rejected, the full list comes back and
							' _repeatFlag is cleared, so every later draw is accepted.
							If _rowTotal = 0 Then
								_rowTotal = savedRowTotal
								_values = CType(savedValues.Clone(), Integer())
								_counts = CType(savedCounts.Clone(), Integer())
								_repeatFlag = 0
								_isConverged = False
							End If
							ReDim cumProb(_rowTotal)
							For probIdx = 1 To _rowTotal
								cumProb(probIdx) = cumProb(probIdx - 1) + 1 / _rowTotal
							Next
							Continue Do
						End If
					End If

					' On an accepted draw the full list is restored for the next draw. The cluster
					' is then counted in the first slot whose count equals groupSize.
					_rowTotal = savedRowTotal
					_values = CType(savedValues.Clone(), Integer())
					_counts = CType(savedCounts.Clone(), Integer())
					_totalAllocated = _totalAllocated + 1
					For allocIdx = 1 To _rowTotal
						If groupSize = _counts(allocIdx) Then
							_allocations(allocIdx) += 1
							Exit For
						End If
					Next
					total = total + groupSize
					' The loop ends once the total reaches or passes bvar, so Standard mode can
					' overshoot.
					If total >= _panelSettings.pk(_currentIndex).bvar Then
						Exit Do
					End If
				Loop

			Case SamplingMode.Compact, SamplingMode.Wide
				ReDim _probabilities(_rowTotal)
				_cellTotal = SeriesModule.NormalizeAndSplit(_formulaText, _tokens)
				_probabilitySum = 0

				' Reads one weight per size from _formulaText. A missing or non-positive entry
				' copies the previous weight, and the first defaults to 1. Tokens "2, 0" for three
				' sizes give 2, 2, 2, which normalize to 1/3 each.
				For tokenPos = 1 To _rowTotal
					If tokenPos <= _cellTotal Then
						If SpecialFunctions.ToDouble2(_tokens(tokenPos)) > 0 Then
							_probabilities(tokenPos) = SpecialFunctions.ToDouble2(_tokens(tokenPos))
						ElseIf tokenPos = 1 Then
							_probabilities(tokenPos) = 1
						Else
							_probabilities(tokenPos) = _probabilities(tokenPos - 1)
						End If
					Else
						_probabilities(tokenPos) = If(tokenPos = 1, 1, _probabilities(tokenPos - 1))
					End If
					_probabilitySum += _probabilities(tokenPos)
				Next

				If _probabilitySum <> 1 Then
					For normIdx = 1 To _rowTotal
						_probabilities(normIdx) = _probabilities(normIdx) / _probabilitySum
					Next
				End If

				total = 0
				For rowIdx = 1 To _rowTotal
					' The starting cluster count is bvar times the size's share divided by the
					' size. With bvar 100, share 0.5 and size 8 this is 6.25, rounded to 6
					' clusters, or 48 members.
					_allocations(rowIdx) = CInt(_panelSettings.pk(_currentIndex).bvar * _probabilities(rowIdx) / _counts(rowIdx))
					_totalAllocated = _totalAllocated + _allocations(rowIdx)
					total = total + _allocations(rowIdx) * _counts(rowIdx)
				Next

				ArraySorter.ArgSortInts(0, _rowTotal, _counts, order)
				orderPos = 1
				firstCell = order(orderPos)
				currentCell = firstCell

				' Each pass drops clusters of currentCell while the total exceeds bvar, then adds
				' clusters of firstCell (the first index in order) until bvar is reached. If that
				' overshoots and _repeatFlag is 1, the next size in order is tried.
				Do
					If _allocations(currentCell) > 0 Then
						Do While total > _panelSettings.pk(_currentIndex).bvar AndAlso _allocations(currentCell) > 0
							_allocations(currentCell) -= 1
							_totalAllocated = _totalAllocated - 1
							total = total - _counts(currentCell)
						Loop
					End If

					Do While total < _panelSettings.pk(_currentIndex).bvar
						_allocations(firstCell) += 1
						_totalAllocated = _totalAllocated + 1
						total = total + _counts(firstCell)
					Loop

					If total <= _panelSettings.pk(_currentIndex).bvar OrElse _repeatFlag <> 1 Then
						Exit Do
					End If

					_isConverged = True
					orderPos = orderPos + 1
					If orderPos > order.GetUpperBound(0) Then
						Exit Do
					End If
					currentCell = order(orderPos)
				Loop

				' Any overshoot left at this point means the target was not met exactly.
				If total > _panelSettings.pk(_currentIndex).bvar Then
					_isConverged = False
				End If
		End Select

		' Expands the per-size allocations into one 1-based entry per cluster.
		ReDim groupSizes(_totalAllocated)
		ReDim groupKeys(_totalAllocated)
		itemPos = 0

		For groupIdx = 1 To _rowTotal
			For repIdx = 1 To _allocations(groupIdx)
				itemPos = itemPos + 1
				groupSizes(itemPos) = _counts(groupIdx)
				groupKeys(itemPos) = _values(groupIdx)
			Next
		Next

		ReDim _sortedGroups(_totalAllocated)
		ReDim _sortedKeys(_totalAllocated)
		ReDim randoms(_totalAllocated)

		' Shuffles the clusters by arg-sorting one uniform key per cluster.
		For drawIdx = 1 To _totalAllocated
			randoms(drawIdx) = TextBuilder.NextUniform()
		Next

		ArraySorter.QuickArgSortDoubles(_totalAllocated, randoms, order)

		For sortIdx = 1 To _totalAllocated
			_sortedGroups(sortIdx) = groupSizes(order(sortIdx))
			_sortedKeys(sortIdx) = groupKeys(order(sortIdx))
		Next

		' With _sortFlag 1, an overshoot turns off writing the results.
		If _sortFlag = 1 AndAlso total > _panelSettings.pk(_currentIndex).bvar Then
			_resultFlag = 0
		End If

		With _panelSettings.pk(_currentIndex)
			If _resultFlag = 1 Then
				' The target is replaced by the achieved total before ReSize is called.
				.bvar = total
				.ReSize()
				_cellTotal = 0
				total = 0

				For clusterIdx = 1 To _totalAllocated
					_panelSettings.clusterCount = _panelSettings.clusterCount + 1
					groupSize = _sortedGroups(clusterIdx)
					groupValue = _sortedKeys(clusterIdx)
					total = total + groupSize
					ReDim randoms(groupSize)

					' Shuffles member order inside each cluster in the same way.
					For memberIdx = 1 To groupSize
						randoms(memberIdx) = TextBuilder.NextUniform()
					Next

					ArraySorter.QuickArgSortDoubles(groupSize, randoms, order)
					ReDim ids(groupSize)
					ReDim labels(groupSize)
					itemCount = 0

					' Lists each case's value and label reps(case) times groupValue times, in case
					' order. The shuffled order then picks them into member slots.
					For caseIdx = 1 To .bcase
						For freqIdx = 1 To CInt(.reps(caseIdx))
							For valueIdx = 1 To groupValue
								itemCount = itemCount + 1
								ids(itemCount) = .value(caseIdx)
								labels(itemCount) = .descr(caseIdx)
							Next
						Next
					Next

					' _cellTotal keeps counting across clusters, so rows are numbered over the
					' whole entry. Each row is tagged with the running clusterCount.
					For fillIdx = 1 To groupSize
						_cellTotal = _cellTotal + 1
						.ID(_cellTotal) = ids(order(fillIdx))
						.datael(_cellTotal) = labels(order(fillIdx))
						.tag(_cellTotal) = _cellTotal
						.cluster(_cellTotal) = _panelSettings.clusterCount
					Next
				Next

				.nclusters = _totalAllocated
				' Stores cluster counts per size slot, not the size of each cluster.
				.clustersize = CType(_allocations.Clone(), Integer())
				.exact = _isConverged
			End If
		End With

	End Sub


	Private Sub AssignGroups()
		Dim e3 As Double()
		Dim l3 As Double
		Dim t1, u1, p1 As Integer

		InitializeStates()
		With _panelSettings.pk(_currentIndex)
			ReDim e3(.bcase)
			l3 = 0

			' e3 holds cumulative frequencies. Frequencies 0.2, 0.5 and 0.3 give 0.2, 0.7 and 1.0.
			For t1 = 1 To .bcase
				.max(t1) = 0
				l3 = l3 + .freq(t1)
				e3(t1) = l3
			Next

			For u1 = 1 To .bvar
				For p1 = 1 To .bcase
					' A row goes to the first category whose cumulative bound reaches its weight,
					' so a weight of 0.65 picks category 2. Setting p1 past .bcase ends the inner
					' loop, and max counts rows per category.
					If _weights(u1) <= e3(p1) Then
						.ID(u1) = .value(p1)
						.datael(u1) = .descr(p1)
						.max(p1) = .max(p1) + 1
						p1 = .bcase + 1
					End If
				Next
				.tag(u1) = u1
			Next
		End With

	End Sub

	''' <summary>
	''' Splits rows between two categories. The threshold is 0.5 while the counts tie, otherwise
	''' _biasedCoinProb or its complement depending on which category leads.
	''' </summary>
	Private Sub AssignPairedGroups()
		Dim d2 As Double
		Dim l3 As Integer
        InitializeStates()
        With _panelSettings.pk(_currentIndex)
            For l3 = 1 To .bvar
                If .max(1) = .max(2) Then
                    d2 = 0.5
                ElseIf .max(1) > .max(2) Then
                    d2 = _biasedCoinProb
                Else
                    d2 = (1 - _biasedCoinProb)
                End If

                ' A weight at or above the threshold goes to category 1. With _biasedCoinProb 0.7
                ' and category 1 ahead, a weight of 0.6 goes to category 2.
                If _weights(l3) >= d2 Then
                    .ID(l3) = .value(1)
                    .datael(l3) = .descr(1)
                    .max(1) = (.max(1) + 1)
                Else
                    .ID(l3) = .value(2)
                    .datael(l3) = .descr(2)
                    .max(2) = (.max(2) + 1)
                End If

                _panelSettings.pk(_currentIndex).tag(l3) = l3
            Next
        End With

    End Sub

End Class
End Namespace
