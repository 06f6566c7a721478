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
				For _historyIndex = 1 + _context.Model.Intercept To _context.Model.NumTerms
					Call ChartHelpers.PollForCancel() '6/28/05
					' Each dropped-term fit works on a clone, so _subModel stays the full model.
					_secondarySubModel = CType(_subModel.Clone(), PRSubModelType)
					_secondarySubModel.IXD = New Integer(_context.Model.NumXs) {}
					_tickCount = 0
					For CurrentVar = 1 To _context.Model.NumXs
						If _context.Model.df(CurrentVar).Term <> _historyIndex Then
							_tickCount += 1
							_secondarySubModel.IXD(_tickCount) = CurrentVar
						End If
					Next CurrentVar
					_secondarySubModel.NumActiveXs = _tickCount

					Call ModelFitter.FitPanelModel(_context, _secondarySubModel, Entries, _owningPanel)
					_context.Model.Terms(_historyIndex).LogLike = _secondarySubModel.LogLike
				Next
			End If
			Call ModelFitter.FitPanelModel(_context, _subModel, Entries, _owningPanel)

			' If the fit failed, the context is left without iterations, log-likelihood or
			' headers.
			If Len(_context.ErrorMessage) > 0 Then
				Exit Sub
			End If

			_context.Iterations = _subModel.Iterations
			_context.LogLike = _subModel.LogLike
			WriteHeaders() 'Changed RENLEVO 2019 June 11, 2018
			If Len(_context.ErrorMessage) > 0 Then
				Exit Sub
			End If

			ReDim _context.PXLT(_context.Model.NumXs)
			For CurrentVar = 1 To _context.Model.NumXs
				_context.PXLT(CurrentVar) = 1
			Next CurrentVar
		Else
			' In search mode PXLT flags terms, while in the no-search branch it flags columns.
			ReDim _context.PXLT(_context.Model.NumTerms)
			If _context.MaxTerms > _context.Model.NumTerms Then
				_context.MaxTerms = _context.Model.NumTerms
			End If

			_minIndex = 100 'Was 10 before 12/30/97, Was 50 before 6/23/02
			_gridRows = 0
			_poisDetResults = New PoisSSDetType(_minIndex) {}
			_poisSumResults = New PoisSSSumType(_context.MaxTerms + 1) {}

			_secondarySubModel = CType(_subModel.Clone(), PRSubModelType)

			If _context.Model.Intercept <> 0 Then
				_context.PXLT(1) = 1
				_subModel.IXD(1) = 1
				_poisSumResults(1).NumTerms = 1
				_poisSumResults(1).NumXs = 1
				_poisSumResults(1).LogLike = _context.LLINT
			End If

			' This is not reset per step, so a candidate must beat the best log-likelihood so far.
			' The search stops at the first step where no term raises it.
			_meanValue = -1.7E+308
			For _sampleIndex = _context.Model.Intercept + 1 To _context.MaxTerms
				_columnCount = 0
				Call ModelFitting.BuildActiveDfIndex(_context.Model, _secondarySubModel.IXD, _context.PXLT, _labelHeight)
				_marginLeft = 0

				For _historyIndex = _context.Model.Intercept + 1 To _context.Model.NumTerms
					If ModelFitting.IsTermSubsetActive(_historyIndex, _context.HierarchyType, _context.Model, _context.PXLT) <> 1 Then
						Continue For
					End If

					' _marginLeft still holds the previous candidate's df count. Its slots after
					' the included columns are zeroed before this candidate's columns are written
					' there.
					_tickCount = _labelHeight
					If _marginLeft > 0 Then
						For _seedValue = 1 To _marginLeft
							_tickCount += 1
							_secondarySubModel.IXD(_tickCount) = 0
						Next _seedValue
					End If

					_tickCount = _labelHeight
					_marginLeft = _context.Model.Terms(_historyIndex).NumDF
					For _seedValue = 1 To _marginLeft
						_tickCount += 1
						_secondarySubModel.IXD(_tickCount) = _context.Model.Terms(_historyIndex).df(_seedValue)
					Next _seedValue
					_secondarySubModel.NumActiveXs = _tickCount

					Call ModelFitter.FitPanelModel(_context, _secondarySubModel, Entries, _owningPanel)

					' The intercept-only row is written once, as log row 1, before any added term
					' is logged.
					If _context.Model.Intercept = 1 Then 'Bug fix 6-16-2005
						If _gridRows = 0 Then 'Bug fix 6-16-2005
							_gridRows = 1
							_poisDetResults(_gridRows).Action = 1
							_poisDetResults(_gridRows).Varin = 1
							_poisDetResults(_gridRows).LogLike = _context.LLINT
							_poisDetResults(_gridRows).MX = 1
							_poisDetResults(_gridRows).NumTerms = 1
							_poisSumResults(1).LogLike = _context.LLINT
							_poisSumResults(1).NumTerms = 1
							_poisSumResults(1).NumXs = 1
						End If
					End If

					If _meanValue < _secondarySubModel.LogLike Then
						_meanValue = _secondarySubModel.LogLike
						_columnCount = _historyIndex
						_poisSumResults(_sampleIndex).LogLike = _secondarySubModel.LogLike
						_poisSumResults(_sampleIndex).NumTerms = _sampleIndex
						_poisSumResults(_sampleIndex).NumXs = _secondarySubModel.NumActiveXs
						_tertiarySubModel = CType(_secondarySubModel.Clone(), PRSubModelType) 'Bug fix 6-16-2005
					End If
				Next

				' No term improved the fit, so the best model so far is restored and adding stops.
				If _columnCount = 0 Then
					_secondarySubModel = CType(_tertiarySubModel.Clone(), PRSubModelType)
					Exit For
				End If

				_gridRows = _gridRows + 1
				' The step log grows 50 rows at a time whenever it fills.
				If _gridRows > _minIndex Then
					_minIndex = _minIndex + 50
					ReDim Preserve _poisDetResults(_minIndex)
				End If

				_poisDetResults(_gridRows).Action = 1
				_poisDetResults(_gridRows).Varin = _columnCount
				_poisDetResults(_gridRows).LogLike = _meanValue
				_poisDetResults(_gridRows).MX = _tertiarySubModel.NumActiveXs
				_poisDetResults(_gridRows).NumTerms = _sampleIndex

				_rowCount = _columnCount
				_context.PXLT(_columnCount) = 1
				_secondarySubModel = CType(_tertiarySubModel.Clone(), PRSubModelType)

				If _secondarySubModel.NumActiveXs > _context.Model.Intercept + 1 Then
					'Look for terms to drop
					If _context.SearchType = PRSearchType.ForwardWithSwitching Then
						' Each drop candidate is tried against every eligible term. The first swap
						' that beats the best log-likelihood is kept and logged as Action 2. The
						' loop ends because every repeat needs a strictly higher log-likelihood.
						Do
							_legendRows = 0
							For _yAxisIndex = _context.Model.Intercept + 1 To _context.Model.NumTerms
								If ModelFitting.CanAddTerm(_yAxisIndex, _context.HierarchyType, _context.Model, _context.PXLT) <> 1 Then
									Continue For
								End If

								_legendColumns = 0
								_context.PXLT(_yAxisIndex) = 0 'Set to drop term
								For _columnIndex = _context.Model.Intercept + 1 To _context.Model.NumTerms
									If ModelFitting.IsTermSubsetActive(_columnIndex, _context.HierarchyType, _context.Model, _context.PXLT) <> 1 Then
										Continue For
									End If
									If _columnIndex = _yAxisIndex Then Continue For
									_context.PXLT(_columnIndex) = 1 'Set to add term back to model
									Call ModelFitting.BuildActiveDfIndex(_context.Model, _secondarySubModel.IXD, _context.PXLT, _labelHeight)
									_secondarySubModel.NumActiveXs = _labelHeight
									Call ModelFitter.FitPanelModel(_context, _secondarySubModel, Entries, _owningPanel)

									If _meanValue < _secondarySubModel.LogLike Then
										_tertiarySubModel = CType(_secondarySubModel.Clone(), PRSubModelType)
										_meanValue = _secondarySubModel.LogLike
										_legendColumns = _columnIndex
										_legendRows = 1
										_poisSumResults(_sampleIndex).LogLike = _secondarySubModel.LogLike
										_poisSumResults(_sampleIndex).NumTerms = _sampleIndex
										_poisSumResults(_sampleIndex).NumXs = _secondarySubModel.NumActiveXs
										_gridRows = _gridRows + 1
										If _gridRows > _minIndex Then
											_minIndex = _minIndex + 50
											ReDim Preserve _poisDetResults(_minIndex)
										End If
										_poisDetResults(_gridRows).Action = 2
										_poisDetResults(_gridRows).Varin = _columnIndex
										_poisDetResults(_gridRows).VarOut = _yAxisIndex
										_poisDetResults(_gridRows).LogLike = _secondarySubModel.LogLike
										_poisDetResults(_gridRows).MX = _secondarySubModel.NumActiveXs
										_poisDetResults(_gridRows).NumTerms = _sampleIndex
										Exit For
									End If
									_context.PXLT(_columnIndex) = 0 'Returns term to being dropped from model
									' After a failed swap, the best model is restored so the next
									' fit starts from its columns.
									_secondarySubModel = CType(_tertiarySubModel.Clone(), PRSubModelType)
								Next _columnIndex

								' No swap improved the fit, so the dropped term is put back.
								If _legendColumns = 0 Then _context.PXLT(_yAxisIndex) = 1 'Set to add term back to model
							Next _yAxisIndex
						Loop While _legendRows = 1
					End If
				End If

				_secondarySubModel.LLBest = _meanValue
			Next _sampleIndex
			' The best model is refit so the reported iterations and log-likelihood come from it.
			_secondarySubModel = CType(_tertiarySubModel.Clone(), PRSubModelType)

			Call ModelFitter.FitPanelModel(_context, _secondarySubModel, Entries, _owningPanel)

			_subModel = CType(_secondarySubModel.Clone(), PRSubModelType)
			_subModel.LLBest = _meanValue

			_context.Iterations = _subModel.Iterations
			_context.LogLike = _subModel.LogLike

			'Error Corrections - RENLEVO 2019 - Sept 23, 2016
			If _context.LLINT < _context.LL0 Then
				' Pseudo R-squared is the best log-likelihood's gain over the intercept-only fit,
				' scaled by the LL0 gap. For example, LLINT = -120, LL0 = -80 and LLBest = -100
				' give 20 / 40 = 0.5. The guard keeps the denominator positive; otherwise the
				' value is 0.
				_context.PseudoRSquared = Math.Abs((_subModel.LLBest - _context.LLINT) / Math.Abs(_context.LL0 - _context.LLINT))
			Else
				_context.PseudoRSquared = 0.0#
			End If
		End If
	End Sub
#End Region

End Class
End Namespace
