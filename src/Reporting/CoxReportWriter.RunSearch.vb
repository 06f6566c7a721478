' Fits a Cox model either once with every column or by a stepwise forward search over terms, and
' stores the fit statistics in _parameters. With StepwiseDirection 0 it can first refit with each
' term left out, to record a log-likelihood per term, and then fits the full model. Otherwise each
' step adds the eligible term whose fit gives the highest log-likelihood. Each step is logged in
' _poisDetails and the best fit per step in _poisSummaries, and direction 2 then also tries
' swapping terms. Both paths end by fitting the chosen model, deriving OmegaSq, and calling
' ComputeBaselineHazard and then ComputeResiduals on _coxModel.
Imports System.Math
Namespace Reporting
Partial Friend NotInheritable Class CoxReportWriter

    ''' <summary>
    ''' _coxNullModel is the working model that each FitModel call fills in, and _coxFullModel holds
    ''' a clone of the best fit found so far; the chosen fit ends up in _coxModel.
    ''' </summary>
    Private Sub RunSearch()

        ' In this branch Active is indexed by column (1 to NumXs), while the stepwise branch
        ' indexes it by term.
        If _parameters.StepwiseDirection = 0 Then
            'Allocate the edited model

            ReDim _parameters.Active(_parameters.ModelKind.NumXs)
            _coxModel.NumActiveXs = _parameters.ModelKind.NumXs
            If _plotColumns <> 0 Then
                ' Each pass leaves out every column of one term. For example, with five columns
                ' where term 2 owns columns 3 and 4, XDNum becomes 1, 2, 5 and NumActiveXs becomes
                ' 3.
                For _termIndex = 1 To _parameters.ModelKind.NumTerms
                    ChartHelpers.PollForCancel()
                    ' The clone starts every pass from the full model, so an earlier pass's column
                    ' list never carries over.
                    _coxNullModel = CType(_coxModel.Clone(), CoxModels.CoxModelType)
                    ReDim _coxNullModel.XDNum(_parameters.ModelKind.NumXs)
                    _symbolIndex = 0
                    For _activeIndex = 1 To _parameters.ModelKind.NumXs
                        If _parameters.ModelKind.df(_activeIndex).Term <> _termIndex Then
                            _symbolIndex = _symbolIndex + 1
                            _coxNullModel.XDNum(_symbolIndex) = _activeIndex
                        End If
                    Next _activeIndex
                    _coxNullModel.NumActiveXs = _symbolIndex
                    ' The reduced fit's log-likelihood is stored on the term, which lets reports
                    ' compare it with the full fit.
                    CoxComputation.FitModel(_parameters, _coxNullModel, _regressionRows, _panel)
                    _parameters.ModelKind.Terms(_termIndex).LogLike = _coxNullModel.LogLike
                Next _termIndex
            End If
            ' The full fit runs after the per-term fits, so _coxModel keeps its own result rather
            ' than one from a reduced model.
            CoxComputation.FitModel(_parameters, _coxModel, _regressionRows, _panel)
            _parameters.LogLike = _coxModel.LogLike
            _parameters.LogLike0 = _coxModel.LogLike0
            If _parameters.LogLike0 < _parameters.LogLike Then
                ' This is a likelihood-ratio measure: with n = 100, LogLike0 = -200 and LogLike =
                ' -190, the exponent is 2/100 × (-10) = -0.2, so OmegaSq ≈ 1 - 0.819 = 0.181. A
                ' fit no better than the null gives 0.
                _parameters.OmegaSq = 1 - Math.Exp(2 / (_parameters.NumCases + _parameters.NumSummaryRows) * (_parameters.LogLike0 - _parameters.LogLike))
            Else
                _parameters.OmegaSq = 0
            End If

            CoxComputation.ComputeBaselineHazard(_parameters, _regressionRows, _coxModel, _panel)
            CoxComputation.ComputeResiduals(_parameters, _regressionRows, _coxModel, _panel)
            ' If an error was recorded, the method stops before Iterations and the labels are set.
            If Len(_parameters.ErrorMessages) > 0 Then Exit Sub

            _parameters.Iterations = _coxModel.Iterations
            BuildReportLabels()
            If Len(_parameters.ErrorMessages) > 0 Then Exit Sub

            ' After reporting, every column is flagged active, so later code sees the whole model
            ' as selected.
            ReDim _parameters.Active(_parameters.ModelKind.NumXs)
            For _activeIndex = 1 To _parameters.ModelKind.NumXs
                _parameters.Active(_activeIndex) = 1
            Next _activeIndex
        Else
            ReDim _parameters.Active(_parameters.ModelKind.NumTerms)
            ' The number of forward steps cannot exceed the number of terms, since each step adds
            ' one distinct term.
            If _parameters.TopNum > _parameters.ModelKind.NumTerms Then _parameters.TopNum = _parameters.ModelKind.NumTerms
            ' _poisDetails starts with room for 100 history rows and grows by 50 whenever
            ' _tickCount passes that capacity.
            _repeatCount = 100
            _tickCount = 0
            ReDim _poisDetails(_repeatCount)
            ReDim _poisSummaries(_parameters.TopNum + 1)
            _coxNullModel = CType(_coxModel.Clone(), CoxModels.CoxModelType)
            ' _yScale holds the best log-likelihood so far. It is not reset per step, so a step
            ' succeeds only if some candidate beats every earlier fit.
            _yScale = -1.7E+308
            For _censorCount = 1 To _parameters.TopNum
                _sampleCount = 0
                ' The code then treats _fontSize as the count of XDNum slots filled with the
                ' columns of already active terms; candidate columns are appended after them.
                ModelFitting.BuildActiveDfIndex(_parameters.ModelKind, _coxNullModel.XDNum, _parameters.Active, _fontSize)
                _decimalPlaces = 0
                For _termIndex = 1 To _parameters.ModelKind.NumTerms
                    ' Only terms that IsTermSubsetActive accepts for the current Active flags are
                    ' tried as candidates.
                    If ModelFitting.IsTermSubsetActive(_termIndex, _parameters.Hierarchy, _parameters.ModelKind, _parameters.Active) = 1 Then
                        _symbolIndex = _fontSize
                        ' _decimalPlaces still holds the previous candidate's column count, so its
                        ' slots are zeroed first. With 3 active columns, a previous 3-column
                        ' candidate and a new 2-column one, slots 4 to 6 are cleared, slots 4 and
                        ' 5 refilled, and NumActiveXs becomes 5.
                        If _decimalPlaces > 0 Then
                            For _stepCount = 1 To _decimalPlaces
                                _symbolIndex = _symbolIndex + 1
                                _coxNullModel.XDNum(_symbolIndex) = 0
                            Next _stepCount
                        End If
                        _symbolIndex = _fontSize
                        _decimalPlaces = _parameters.ModelKind.Terms(_termIndex).NumDF
                        For _stepCount = 1 To _decimalPlaces
                            _symbolIndex = _symbolIndex + 1
                            _coxNullModel.XDNum(_symbolIndex) = _parameters.ModelKind.Terms(_termIndex).df(_stepCount)
                        Next _stepCount
                        _coxNullModel.NumActiveXs = _symbolIndex
                        CoxComputation.FitModel(_parameters, _coxNullModel, _regressionRows, _panel)
                        _parameters.LogLike0 = _coxNullModel.LogLike0
                        ' The first fit of the search writes history row 1 (Action 0) and summary
                        ' row 1 from the null log-likelihood, before any term is added.
                        If _tickCount = 0 Then
                            _tickCount = 1
                            _poisDetails(_tickCount).Action = 0
                            _poisDetails(_tickCount).Varin = 0
                            _poisDetails(_tickCount).LogLike = _coxNullModel.LogLike0
                            _poisDetails(_tickCount).MX = 0
                            _poisDetails(_tickCount).NumTerms = 0
                            _poisSummaries(1).LogLike = _coxNullModel.LogLike0
                            _poisSummaries(1).NumTerms = 0
                            _poisSummaries(1).NumXs = 0
                        End If
                        ' A better candidate records its term in _sampleCount and is cloned into
                        ' _coxFullModel, which the rest of the step keeps.
                        If _yScale < _coxNullModel.LogLike Then
                            _yScale = _coxNullModel.LogLike
                            _sampleCount = _termIndex
                            _poisSummaries(_censorCount).LogLike = _coxNullModel.LogLike
                            _poisSummaries(_censorCount).NumTerms = _censorCount
                            _poisSummaries(_censorCount).NumXs = _coxNullModel.NumActiveXs
                            _coxFullModel = CType(_coxNullModel.Clone(), CoxModels.CoxModelType)
                        End If
                    End If
                Next _termIndex
                ' If no candidate improved the log-likelihood, the best model is restored and the
                ' search ends early.
                If _sampleCount = 0 Then
                    _coxNullModel = CType(_coxFullModel.Clone(), CoxModels.CoxModelType)
                    Exit For
                End If
                _tickCount = _tickCount + 1
                If _tickCount > _repeatCount Then
                    _repeatCount = _repeatCount + 50
                    ReDim Preserve _poisDetails(_repeatCount)
                End If
                ' Action 1 marks a forward addition; Varin is the added term and MX its total
                ' column count.
                _poisDetails(_tickCount).Action = 1

                _poisDetails(_tickCount).Varin = _sampleCount
                _poisDetails(_tickCount).LogLike = _yScale
                _poisDetails(_tickCount).MX = _coxNullModel.NumActiveXs
                _poisDetails(_tickCount).NumTerms = _censorCount

                _iterations = _sampleCount
                _parameters.Active(_sampleCount) = 1
                ' The working model restarts from the best fit before any swaps.
                _coxNullModel = CType(_coxFullModel.Clone(), CoxModels.CoxModelType)
                ' Swapping needs more than one active column and runs only when StepwiseDirection
                ' is 2.
                If _coxNullModel.NumActiveXs > 1 And _parameters.StepwiseDirection = 2 Then
                    Do
                        _plotRows = 0
                        For _plotCount = 1 To _parameters.ModelKind.NumTerms
                            ' Each term that CanAddTerm accepts is switched off in turn, and each
                            ' other eligible term is tried in its place.
                            If ModelFitting.CanAddTerm(_plotCount, _parameters.Hierarchy, _parameters.ModelKind, _parameters.Active) = 1 Then
                                _pageNumber = 0
                                _parameters.Active(_plotCount) = 0
                                For _bandCount = 1 To _parameters.ModelKind.NumTerms
                                    If ModelFitting.IsTermSubsetActive(_bandCount, _parameters.Hierarchy, _parameters.ModelKind, _parameters.Active) = 1 And _bandCount <> _plotCount Then
                                        _parameters.Active(_bandCount) = 1
                                        ModelFitting.BuildActiveDfIndex(_parameters.ModelKind, _coxNullModel.XDNum, _parameters.Active, _fontSize)
                                        _coxNullModel.NumActiveXs = _fontSize
                                        CoxComputation.FitModel(_parameters, _coxNullModel, _regressionRows, _panel)

                                        ' The first replacement that raises the best
                                        ' log-likelihood is kept and logged as Action 2 with the
                                        ' terms in and out; the loop over replacements then stops.
                                        If _yScale < _coxNullModel.LogLike Then
                                            _coxFullModel = CType(_coxNullModel.Clone(), CoxModels.CoxModelType)
                                            _yScale = _coxNullModel.LogLike
                                            _pageNumber = _bandCount
                                            _plotRows = 1
                                            _poisSummaries(_censorCount).LogLike = _coxNullModel.LogLike
                                            _poisSummaries(_censorCount).NumTerms = _censorCount
                                            _poisSummaries(_censorCount).NumXs = _coxNullModel.NumActiveXs
                                            _tickCount = _tickCount + 1
                                            If _tickCount > _repeatCount Then
                                                _repeatCount = _repeatCount + 50
                                                ReDim Preserve _poisDetails(_repeatCount)
                                            End If
                                            _poisDetails(_tickCount).Action = 2
                                            _poisDetails(_tickCount).Varin = _bandCount
                                            _poisDetails(_tickCount).VarOut = _plotCount
                                            _poisDetails(_tickCount).LogLike = _coxNullModel.LogLike
                                            _poisDetails(_tickCount).MX = _coxNullModel.NumActiveXs
                                            _poisDetails(_tickCount).NumTerms = _censorCount
                                            Exit For
                                        Else
                                            ' A swap that does not help is undone, and the working
                                            ' model reverts to the best fit.
                                            _parameters.Active(_bandCount) = 0
                                            _coxNullModel = CType(_coxFullModel.Clone(), CoxModels.CoxModelType)
                                        End If
                                    End If
                                Next _bandCount
                                ' When no replacement helped, the removed term is switched back
                                ' on, so Active is unchanged.
                                If _pageNumber = 0 Then _parameters.Active(_plotCount) = 1
                            End If
                        Next _plotCount
                    Loop While _plotRows = 1
                End If
                'Set Model with new loglike
                _coxNullModel.LLBest = _yScale
            Next _censorCount

            ' The best model is fitted again so that _coxModel and the reported statistics come
            ' from one final fit. LogLike0 here is the value from the last candidate fit.
            _coxNullModel = CType(_coxFullModel.Clone(), CoxModels.CoxModelType)
            CoxComputation.FitModel(_parameters, _coxNullModel, _regressionRows, _panel)
            _coxModel = CType(_coxNullModel.Clone(), CoxModels.CoxModelType)
            _parameters.Iterations = _coxModel.Iterations
            _parameters.LogLike = _coxModel.LogLike
            If _parameters.LogLike0 < _parameters.LogLike Then
                _parameters.OmegaSq = 1 - Math.Exp(2 / (_parameters.NumCases + _parameters.NumSummaryRows) * (_parameters.LogLike0 - _parameters.LogLike))
            Else
                ' As in the first branch, OmegaSq is clamped to 0 when the chosen fit does not
                ' beat the null log-likelihood.
                _parameters.OmegaSq = 0
            End If
            ' Baseline hazard is computed before residuals, matching the order in the first
            ' branch.
            CoxComputation.ComputeBaselineHazard(_parameters, _regressionRows, _coxModel, _panel)
            CoxComputation.ComputeResiduals(_parameters, _regressionRows, _coxModel, _panel)
        End If

    End Sub

End Class

End Namespace
