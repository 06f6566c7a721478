' Fits the panel model for the report either once with every column or through a stepwise forward
' search over terms. With no search, each non-intercept term gets the log-likelihood of a fit that
' leaves out that term's columns. The full model is then fitted and its results are copied into
' _context. Otherwise terms are added one per step while the best log-likelihood strictly rises,
' optionally trading an included term for another after each step. Every accepted move is logged
' in _poisDetResults, with per-step totals in _poisSumResults, and the best fit ends up in
' _subModel.
Imports Reporting.AnalysisModels
Imports ZENDEZO

Namespace Reporting
Partial Friend NotInheritable Class LikelihoodCalculator2
#Region "Methods"

	Private Sub RunSearch()
		If _context.SearchType = PRSearchType.NoSearch Then
			_context.PXLT = New Integer(_context.Model.NumXs) {} ' 12-18-2005
			_subModel.NumActiveXs = _context.Model.NumXs
			If _pointCount <> 0 Then
				' The leave-one-term-out fits run only when _pointCount is nonzero, and starting
				' at 1 + Intercept skips the intercept term.
				For _termIndex = 1 + _context.Model.Intercept To _context.Model.NumTerms
					Call ChartHelpers.PollForCancel() '6/28/05
					' Each term works on a clone of _subModel with a new IXD, filled from slot 1
					' with every column whose term differs from _termIndex. For example, with
					' columns 1 to 4 where 3 and 4 belong to the term, IXD holds 1 and 2 and
					' NumActiveXs is 2.
					_secondarySubModel = CType(_subModel.Clone(), PRSubModelType)
					_secondarySubModel.IXD = New Integer(_context.Model.NumXs) {}
					_tickCount = 0
					For CurrentVar = 1 To _context.Model.NumXs
						If _context.Model.df(CurrentVar).Term <> _termIndex Then
							_tickCount += 1
							_secondarySubModel.IXD(_tickCount) = CurrentVar
						End If
					Next CurrentVar
					_secondarySubModel.NumActiveXs = _tickCount

					Call ModelFitter.FitPanelModel(_context, _secondarySubModel, Entries, _owningPanel)
					_context.Model.Terms(_termIndex).LogLike = _secondarySubModel.LogLike
				Next
			End If
			' An error message left by this fit or by WriteHeaders stops the method before results
			' or flags are set.
			Call ModelFitter.FitPanelModel(_context, _subModel, Entries, _owningPanel)

			If Len(_context.ErrorMessage) > 0 Then
				Exit Sub
			End If

			_context.Iterations = _subModel.Iterations
			_context.LogLike = _subModel.LogLike
			WriteHeaders() 'Changed RENLEVO 2019 June 11, 2018
			If Len(_context.ErrorMessage) > 0 Then
				Exit Sub
			End If

			' Every column is flagged 1 from index 1 up, and index 0 stays 0.
			ReDim _context.PXLT(_context.Model.NumXs)
			For CurrentVar = 1 To _context.Model.NumXs
				_context.PXLT(CurrentVar) = 1
			Next CurrentVar
		Else
			' In the search, PXLT holds one inclusion flag per term, and at most MaxTerms terms
			' can be entered.
			ReDim _context.PXLT(_context.Model.NumTerms)
			If _context.MaxTerms > _context.Model.NumTerms Then
				_context.MaxTerms = _context.Model.NumTerms
			End If

			' The detail log grows by 50 whenever _stepLogCount passes its capacity, while
			' _poisSumResults has one slot per step number.
			_stepLogCapacity = 100 'Was 10 before 12/30/97, Was 50 before 6/23/02
			_stepLogCount = 0
			_poisDetResults = New PoisSSDetType(_stepLogCapacity) {}
			_poisSumResults = New PoisSSSumType(_context.MaxTerms + 1) {}

			_secondarySubModel = CType(_subModel.Clone(), PRSubModelType)

			' With an intercept, term 1 and column 1 are fixed in the model, and summary step 1
			' records the intercept-only log-likelihood.
			If _context.Model.Intercept <> 0 Then
				_context.PXLT(1) = 1
				_subModel.IXD(1) = 1
				_poisSumResults(1).NumTerms = 1
				_poisSumResults(1).NumXs = 1
				_poisSumResults(1).LogLike = _context.LLINT
			End If

			' This is not reset between steps, so a candidate must beat the best log-likelihood of
			' all earlier steps, and that strict rise is the stopping rule.
			_bestLogLike = -1.7E+308
			For _searchStep = _context.Model.Intercept + 1 To _context.MaxTerms
				_bestTerm = 0
				' Fills IXD with the columns of the flagged terms and returns their count, and
				' each candidate's columns are then appended after them.
				Call ModelFitting.BuildActiveDfIndex(_context.Model, _secondarySubModel.IXD, _context.PXLT, _activeColumnCount)
				_termDfCount = 0

				For _termIndex = _context.Model.Intercept + 1 To _context.Model.NumTerms
					' Only terms for which IsTermSubsetActive returns 1 under the hierarchy
					' setting are tried.
					If ModelFitting.IsTermSubsetActive(_termIndex, _context.HierarchyType, _context.Model, _context.PXLT) <> 1 Then
						Continue For
					End If

					' _termDfCount still holds the previous candidate's df count. Its slots after
					' the included columns are zeroed before this candidate's columns are written
					' there.
					_tickCount = _activeColumnCount
					If _termDfCount > 0 Then
						For _dfIndex = 1 To _termDfCount
							_tickCount += 1
							_secondarySubModel.IXD(_tickCount) = 0
						Next _dfIndex
					End If

					' For example, with 3 included columns and a candidate with 2 df, slots 4 and
					' 5 receive the candidate's columns and NumActiveXs becomes 5.
					_tickCount = _activeColumnCount
					_termDfCount = _context.Model.Terms(_termIndex).NumDF
					For _dfIndex = 1 To _termDfCount
						_tickCount += 1
						_secondarySubModel.IXD(_tickCount) = _context.Model.Terms(_termIndex).df(_dfIndex)
					Next _dfIndex
					_secondarySubModel.NumActiveXs = _tickCount

					Call ModelFitter.FitPanelModel(_context, _secondarySubModel, Entries, _owningPanel)

					If _context.Model.Intercept = 1 Then 'Bug fix 6-16-2005
						' The intercept record is written once, as the first detail log entry.
						If _stepLogCount = 0 Then 'Bug fix 6-16-2005
							_stepLogCount = 1
							_poisDetResults(_stepLogCount).Action = 1
							_poisDetResults(_stepLogCount).Varin = 1
							_poisDetResults(_stepLogCount).LogLike = _context.LLINT
							_poisDetResults(_stepLogCount).MX = 1
							_poisDetResults(_stepLogCount).NumTerms = 1
							_poisSumResults(1).LogLike = _context.LLINT
							_poisSumResults(1).NumTerms = 1
							_poisSumResults(1).NumXs = 1
						End If
					End If

					' Keeps this step's best candidate, fills its summary slot and snapshots its
					' fit into _tertiarySubModel.
					If _bestLogLike < _secondarySubModel.LogLike Then
						_bestLogLike = _secondarySubModel.LogLike
						_bestTerm = _termIndex
						_poisSumResults(_searchStep).LogLike = _secondarySubModel.LogLike
						_poisSumResults(_searchStep).NumTerms = _searchStep
						_poisSumResults(_searchStep).NumXs = _secondarySubModel.NumActiveXs
						_tertiarySubModel = CType(_secondarySubModel.Clone(), PRSubModelType) 'Bug fix 6-16-2005
					End If
				Next

				' No candidate improved on _bestLogLike, so the search ends with the last best
				' snapshot.
				If _bestTerm = 0 Then
					_secondarySubModel = CType(_tertiarySubModel.Clone(), PRSubModelType)
					Exit For
				End If

				' Action 1 marks an added term, and MX is the column count of the model.
				_stepLogCount = _stepLogCount + 1
				If _stepLogCount > _stepLogCapacity Then
					_stepLogCapacity = _stepLogCapacity + 50
					ReDim Preserve _poisDetResults(_stepLogCapacity)
				End If

				_poisDetResults(_stepLogCount).Action = 1
				_poisDetResults(_stepLogCount).Varin = _bestTerm
				_poisDetResults(_stepLogCount).LogLike = _bestLogLike
				_poisDetResults(_stepLogCount).MX = _tertiarySubModel.NumActiveXs
				_poisDetResults(_stepLogCount).NumTerms = _searchStep

				_rowCount = _bestTerm
				_context.PXLT(_bestTerm) = 1
				_secondarySubModel = CType(_tertiarySubModel.Clone(), PRSubModelType)

				' Switching is tried only when more than the intercept plus one column are in the
				' model.
				If _secondarySubModel.NumActiveXs > _context.Model.Intercept + 1 Then
					'Look for terms to drop
					If _context.SearchType = PRSearchType.ForwardWithSwitching Then
						' Passes repeat while the last pass made any swap, and each accepted swap
						' strictly raises _bestLogLike.
						Do
							_swapMade = 0
							For _droppedTerm = _context.Model.Intercept + 1 To _context.Model.NumTerms
								If ModelFitting.CanAddTerm(_droppedTerm, _context.HierarchyType, _context.Model, _context.PXLT) <> 1 Then
									Continue For
								End If

								_swappedInTerm = 0
								' Each other eligible term is tried in place of the dropped one,
								' and the first replacement that beats _bestLogLike is kept and
								' ends the inner loop.
								_context.PXLT(_droppedTerm) = 0 'Set to drop term
								For _swapTerm = _context.Model.Intercept + 1 To _context.Model.NumTerms
									If ModelFitting.IsTermSubsetActive(_swapTerm, _context.HierarchyType, _context.Model, _context.PXLT) <> 1 Then
										Continue For
									End If
									If _swapTerm = _droppedTerm Then Continue For
									_context.PXLT(_swapTerm) = 1 'Set to add term back to model
									Call ModelFitting.BuildActiveDfIndex(_context.Model, _secondarySubModel.IXD, _context.PXLT, _activeColumnCount)
									_secondarySubModel.NumActiveXs = _activeColumnCount
									Call ModelFitter.FitPanelModel(_context, _secondarySubModel, Entries, _owningPanel)

									If _bestLogLike < _secondarySubModel.LogLike Then
										_tertiarySubModel = CType(_secondarySubModel.Clone(), PRSubModelType)
										_bestLogLike = _secondarySubModel.LogLike
										_swappedInTerm = _swapTerm
										_swapMade = 1
										_poisSumResults(_searchStep).LogLike = _secondarySubModel.LogLike
										_poisSumResults(_searchStep).NumTerms = _searchStep
										_poisSumResults(_searchStep).NumXs = _secondarySubModel.NumActiveXs
										_stepLogCount = _stepLogCount + 1
										If _stepLogCount > _stepLogCapacity Then
											_stepLogCapacity = _stepLogCapacity + 50
											ReDim Preserve _poisDetResults(_stepLogCapacity)
										End If
										_poisDetResults(_stepLogCount).Action = 2
										_poisDetResults(_stepLogCount).Varin = _swapTerm
										_poisDetResults(_stepLogCount).VarOut = _droppedTerm
										_poisDetResults(_stepLogCount).LogLike = _secondarySubModel.LogLike
										_poisDetResults(_stepLogCount).MX = _secondarySubModel.NumActiveXs
										_poisDetResults(_stepLogCount).NumTerms = _searchStep
										Exit For
									End If
									' A rejected replacement is unflagged, and the scratch fit is
									' reset from the best snapshot before the next try.
									_context.PXLT(_swapTerm) = 0 'Returns term to being dropped from model
									_secondarySubModel = CType(_tertiarySubModel.Clone(), PRSubModelType)
								Next _swapTerm

								' With no accepted replacement, the dropped term is put back.
								If _swappedInTerm = 0 Then _context.PXLT(_droppedTerm) = 1 'Set to add term back to model
							Next _droppedTerm
						Loop While _swapMade = 1
					End If
				End If

				_secondarySubModel.LLBest = _bestLogLike
			Next _searchStep
			' The best snapshot is refitted so that _subModel carries the selected terms, with
			' LLBest set to the best log-likelihood seen.
			_secondarySubModel = CType(_tertiarySubModel.Clone(), PRSubModelType)

			Call ModelFitter.FitPanelModel(_context, _secondarySubModel, Entries, _owningPanel)

			_subModel = CType(_secondarySubModel.Clone(), PRSubModelType)
			_subModel.LLBest = _bestLogLike

			_context.Iterations = _subModel.Iterations
			_context.LogLike = _subModel.LogLike

			'Error Corrections - RENLEVO 2019 - Sept 23, 2016
			If _context.LLINT < _context.LL0 Then
				' For example, LL0 = -50, LLINT = -100 and LLBest = -80 give |20 / 50| = 0.4.
				_context.PseudoRSquared = Math.Abs((_subModel.LLBest - _context.LLINT) / Math.Abs(_context.LL0 - _context.LLINT))
			Else
				_context.PseudoRSquared = 0.0#
			End If
		End If
	End Sub
#End Region

End Class
End Namespace
