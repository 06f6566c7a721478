' Fits Cox models for the report in one of two ways, chosen by _dataSet.Method. With Method 0 it
' fits the full model, plus one model per dropped term when OutlierCount is nonzero; any other
' Method runs a forward stepwise search over terms. Every fit goes through
' CoxComputation.FitModel, and its likelihoods are then read back from the model object that was
' passed in. The stepwise path asks ModelFitting which terms may enter and keeps term membership
' in _dataSet.LastStepInModel. It logs each entry and swap in PoissonDetails and each step's best
' likelihood in PoissonSummaries, and both paths finish with ComputeBaselineHazard and
' ComputeResiduals on _model.
Namespace Reporting

    Partial Friend NotInheritable Class AnalysisState

        Private Sub RunSubsetSearch()

            ' A search is made at the end of the stepwise to see if a higher likelihood
            ' can be reached if an X is removed and then later put back in.

            If _dataSet.Method = 0 Then
                ' No selection -- fit the full model and each model with one term removed

                ReDim _dataSet.LastStepInModel(_dataSet.ModelKind.NumXs)

                _model.NumActiveXs = _dataSet.ModelKind.NumXs '  Start with Full Model
                ' The drop-one fits run only when OutlierCount is nonzero. Each one stores, in
                ' term DisplayMode's LogLike, the likelihood of the model without that term.
                If OutlierCount <> 0 Then
                    For DisplayMode = 1 To _dataSet.ModelKind.NumTerms
                        ChartHelpers.PollForCancel()
                        ReducedCoxModel = _model.Clone()

                        ReDim ReducedCoxModel.XDNum(_dataSet.ModelKind.NumXs)
                        ' XDNum is rebuilt from scratch, listing in order every X whose owning
                        ' term differs from DisplayMode. For example, if Xs 1 to 4 belong to terms
                        ' 1,1,2,3 and DisplayMode is 1, XDNum becomes 3,4 and FontSize ends at 2.
                        FontSize = 0
                        For PlotWidth = 1 To _dataSet.ModelKind.NumXs
                            If _dataSet.ModelKind.df(PlotWidth).Term <> DisplayMode Then
                                FontSize = FontSize + 1
                                ReducedCoxModel.XDNum(FontSize) = PlotWidth
                            End If
                        Next PlotWidth
                        ReducedCoxModel.NumActiveXs = FontSize

                        Call CoxComputation.FitModel(_dataSet, ReducedCoxModel, _records, _panel)
                        _dataSet.ModelKind.Terms(DisplayMode).LogLike = ReducedCoxModel.LogLike
                    Next DisplayMode
                End If
                ' Fit the Full Model
                Call CoxComputation.FitModel(_dataSet, _model, _records, _panel)
                _dataSet.LogLikeFullModel = _model.LogLike

                ' Fit the null model
                _dataSet.LogLike0 = _model.LogLike0

                ' Compute Likelihood Ratio test of null Model
                If _dataSet.LogLike0 < _dataSet.LogLikeFullModel Then
                    ' For example, with DF0 + DFE = 100 and LogLike0 ten below LogLikeFullModel,
                    ' this gives 1 - exp(-0.2), about 0.181.
                    _dataSet.PValue0 = 1.0# - System.Math.Exp(2 / (_dataSet.DF0 + _dataSet.DFE) * (_dataSet.LogLike0 - _dataSet.LogLikeFullModel))
                Else
                    _dataSet.PValue0 = 0.0# ' Else, just set to 0 as a default value for compute statement below
                End If

                Call CoxComputation.ComputeBaselineHazard(_dataSet, _records, _model, _panel)

                Call CoxComputation.ComputeResiduals(_dataSet, _records, _model, _panel)

                ' Either of the two calls above can set ErrorMessage; if one does, the method
                ' returns before Iterations and the panel labels are set.
                If Len(_dataSet.ErrorMessage) > 0 Then Exit Sub
                _dataSet.Iterations = _model.Iterations ' Record # Iterations

                Call SetupPanelLabels()

                If Len(_dataSet.ErrorMessage) > 0 Then Exit Sub

                ' Set sequence to step 1, order added terms will be put in model
                ReDim _dataSet.LastStepInModel(_dataSet.ModelKind.NumXs)
                ' In this path every X is marked as in the model from step 1, and the array is
                ' sized by NumXs, whereas the stepwise path sizes it by NumTerms.
                For PlotWidth = 1 To _dataSet.ModelKind.NumXs
                    _dataSet.LastStepInModel(PlotWidth) = 1
                Next

                ' **** step 2-n, Sequentially add terms to model ****
            Else ' Forward Selection

                ReDim _dataSet.LastStepInModel(_dataSet.ModelKind.NumTerms)
                ' There can be no more steps than there are terms to enter.
                If _dataSet.NumStepsInOutput > _dataSet.ModelKind.NumTerms Then _dataSet.NumStepsInOutput = _dataSet.ModelKind.NumTerms
                ' WindowSize is the current capacity of PoissonDetails, which grows in blocks of
                ' 50 as entries are logged.
                WindowSize = 100
                PoissonCount = 0

                ReDim PoissonDetails(WindowSize)
                ReDim PoissonSummaries(_dataSet.NumStepsInOutput + 1)

                ReducedCoxModel = _model.Clone()

                ' Shrinkage holds the best likelihood seen so far and starts near the lowest
                ' Double, so the first fit always beats it. It is never reset between steps, so a
                ' term entering at a later step must beat the best result of all earlier steps and
                ' swaps.
                Shrinkage = -1.7E+308

                ' CensorCount is the step number, and each step adds at most one term.
                For CensorCount = 1 To _dataSet.NumStepsInOutput
                    ' IterationCount records the best term found in this step; 0 means none
                    ' improved on Shrinkage.
                    IterationCount = 0
                    ' Fit each model

                    Call ModelFitting.BuildActiveDfIndex(_dataSet.ModelKind, ReducedCoxModel.XDNum, _dataSet.LastStepInModel, Precision)

                    ' Precision is used as the number of XDNum entries for terms already in the
                    ' model, and DecimalPlaces counts the slots the previous candidate wrote after
                    ' that position.
                    DecimalPlaces = 0
                    For DisplayMode = 1 To _dataSet.ModelKind.NumTerms

                        If ModelFitting.IsTermSubsetActive(DisplayMode, _dataSet.Hierarchy, _dataSet.ModelKind, _dataSet.LastStepInModel) = 1 Then
                            ' Add Term
                            FontSize = Precision
                            ' Clearing the previous candidate's slots keeps stale indices from
                            ' outliving a shorter df list. For example, with Precision 3 and a
                            ' previous candidate of 2 df, slots 4 and 5 are zeroed; a 1-df
                            ' candidate then writes slot 4 and NumActiveXs becomes 4.
                            If DecimalPlaces > 0 Then
                                For MaxLevel = 1 To DecimalPlaces
                                    FontSize = FontSize + 1
                                    ReducedCoxModel.XDNum(FontSize) = 0
                                Next
                            End If
                            FontSize = Precision
                            DecimalPlaces = _dataSet.ModelKind.Terms(DisplayMode).NumDF
                            For MaxLevel = 1 To DecimalPlaces
                                FontSize = FontSize + 1
                                ReducedCoxModel.XDNum(FontSize) = _dataSet.ModelKind.Terms(DisplayMode).df(MaxLevel)
                            Next

                            ReducedCoxModel.NumActiveXs = FontSize

                            Call CoxComputation.FitModel(_dataSet, ReducedCoxModel, _records, _panel)

                            ' This is overwritten on every fit, so the final PValue0 uses the
                            ' LogLike0 of the last fit made in the search.
                            _dataSet.LogLike0 = ReducedCoxModel.LogLike0

                            ' The very first fit also logs the null model as entry 1 with Action 0
                            ' and no terms.
                            If PoissonCount = 0 Then
                                PoissonCount = 1
                                PoissonDetails(PoissonCount).Action = 0
                                PoissonDetails(PoissonCount).Varin = 0
                                PoissonDetails(PoissonCount).LogLike = ReducedCoxModel.LogLike0
                                PoissonDetails(PoissonCount).MX = 0

                                PoissonDetails(PoissonCount).NumTerms = 0
                                PoissonSummaries(1).LogLike = ReducedCoxModel.LogLike0
                                PoissonSummaries(1).NumTerms = 0
                                PoissonSummaries(1).NumXs = 0
                            End If

                            ' The comparison is strict, so on a tie the earlier term is kept.
                            If Shrinkage < ReducedCoxModel.LogLike Then
                                ' Find Best Term to add
                                Shrinkage = ReducedCoxModel.LogLike ' Remember best likelihood at this step.
                                IterationCount = DisplayMode ' Remember best term to add at this step
                                PoissonSummaries(CensorCount).LogLike = ReducedCoxModel.LogLike ' Record LogLikelihood at this step.
                                PoissonSummaries(CensorCount).NumTerms = CensorCount
                                PoissonSummaries(CensorCount).NumXs = ReducedCoxModel.NumActiveXs

                                ' Remember best step so far
                                FullCoxModel = ReducedCoxModel.Clone()
                            End If
                        End If
                    Next DisplayMode

                    ' When no candidate improves the likelihood, the best model is restored and
                    ' the search stops, possibly before NumStepsInOutput steps.
                    If IterationCount = 0 Then
                        ReducedCoxModel = FullCoxModel.Clone()
                        Exit For
                    End If

                    PoissonCount = PoissonCount + 1
                    ' ReDim Preserve keeps the logged entries; for example, the 101st entry grows
                    ' capacity to 150.
                    If PoissonCount > WindowSize Then
                        WindowSize = WindowSize + 50
                        ReDim Preserve PoissonDetails(WindowSize)
                    End If
                    'Record results for this step
                    PoissonDetails(PoissonCount).Action = 1
                    PoissonDetails(PoissonCount).Varin = IterationCount
                    PoissonDetails(PoissonCount).LogLike = Shrinkage
                    ' Mx = # of Active Tfact's and Covars's
                    PoissonDetails(PoissonCount).MX = ReducedCoxModel.NumActiveXs
                    PoissonDetails(PoissonCount).NumTerms = CensorCount

                    SampleCount = IterationCount

                    ' Marking the chosen term makes the ModelFitting helpers treat it as included
                    ' from the next step on.
                    _dataSet.LastStepInModel(IterationCount) = 1

                    ' ReducedCoxModel still holds the last candidate tried, so work resumes from a
                    ' copy of the best fit.
                    ReducedCoxModel = FullCoxModel.Clone()

                    ' For Method 2 only, each included term that CanAddTerm accepts is taken out
                    ' in turn and replaced by another eligible term if that raises the likelihood.
                    ' Passes repeat while any swap was accepted.
                    If ReducedCoxModel.NumActiveXs > 1 And _dataSet.Method = 2 Then
                        Do
                            LegendPosition = 0
                            For XTickCount = 1 To _dataSet.ModelKind.NumTerms
                                If ModelFitting.CanAddTerm(XTickCount, _dataSet.Hierarchy, _dataSet.ModelKind, _dataSet.LastStepInModel) = 1 Then
                                    ColorIndex = 0
                                    _dataSet.LastStepInModel(XTickCount) = 0
                                    For ReportYear = 1 To _dataSet.ModelKind.NumTerms
                                        ' Only terms that become eligible once XTickCount is out
                                        ' are tried, and XTickCount itself is never put back this
                                        ' way.
                                        If ModelFitting.IsTermSubsetActive(ReportYear, _dataSet.Hierarchy, _dataSet.ModelKind, _dataSet.LastStepInModel) = 1 And ReportYear <> XTickCount Then
                                            _dataSet.LastStepInModel(ReportYear) = 1

                                            Call ModelFitting.BuildActiveDfIndex(_dataSet.ModelKind, ReducedCoxModel.XDNum, _dataSet.LastStepInModel, Precision)

                                            ReducedCoxModel.NumActiveXs = Precision

                                            Call CoxComputation.FitModel(_dataSet, ReducedCoxModel, _records, _panel)

                                            ' An accepted swap is logged with Action 2, Varin as
                                            ' the term brought in and VarOut as the term removed.
                                            ' No further replacements are then tried for this
                                            ' XTickCount, which stays out.
                                            If Shrinkage < ReducedCoxModel.LogLike Then
                                                FullCoxModel = ReducedCoxModel.Clone()
                                                Shrinkage = ReducedCoxModel.LogLike
                                                ColorIndex = ReportYear
                                                LegendPosition = 1
                                                PoissonSummaries(CensorCount).LogLike = ReducedCoxModel.LogLike
                                                PoissonSummaries(CensorCount).NumTerms = CensorCount
                                                PoissonSummaries(CensorCount).NumXs = ReducedCoxModel.NumActiveXs
                                                'remember step
                                                PoissonCount = PoissonCount + 1
                                                If PoissonCount > WindowSize Then
                                                    WindowSize = WindowSize + 50
                                                    ReDim Preserve PoissonDetails(WindowSize)
                                                End If
                                                PoissonDetails(PoissonCount).Action = 2
                                                PoissonDetails(PoissonCount).Varin = ReportYear
                                                PoissonDetails(PoissonCount).VarOut = XTickCount
                                                PoissonDetails(PoissonCount).LogLike = ReducedCoxModel.LogLike
                                                PoissonDetails(PoissonCount).MX = ReducedCoxModel.NumActiveXs
                                                PoissonDetails(PoissonCount).NumTerms = CensorCount
                                                Exit For
                                            Else
                                                ' A rejected replacement is undone in both the
                                                ' membership array and the working model.
                                                _dataSet.LastStepInModel(ReportYear) = 0 ' Put it back out
                                                ReducedCoxModel = FullCoxModel.Clone()
                                            End If
                                        End If
                                    Next ReportYear

                                    ' If no replacement was accepted, the removed term returns to
                                    ' the model.
                                    If ColorIndex = 0 Then
                                        _dataSet.LastStepInModel(XTickCount) = 1 ' Put it back in
                                    End If
                                End If
                            Next XTickCount
                        Loop While LegendPosition = 1
                    End If
                    ' The working model carries the best likelihood reached so far into the next
                    ' step.
                    ReducedCoxModel.LLBest = Shrinkage
                Next CensorCount ' for last Model

                ' Compute the final Step which was the BestStep
                ReducedCoxModel = FullCoxModel.Clone()

                ' The best model found is refitted so that _model holds a fresh fit of exactly
                ' that set of Xs.
                Call CoxComputation.FitModel(_dataSet, ReducedCoxModel, _records, _panel)

                _model = ReducedCoxModel.Clone()

                _dataSet.Iterations = _model.Iterations ' Record # Iterations
                _dataSet.LogLikeFullModel = _model.LogLike

                If _dataSet.LogLike0 < _dataSet.LogLikeFullModel Then
                    _dataSet.PValue0 = 1.0# - System.Math.Exp(2 / (_dataSet.DF0 + _dataSet.DFE) * (_dataSet.LogLike0 - _dataSet.LogLikeFullModel))
                Else
                    _dataSet.PValue0 = 0.0# ' Else, just set to 0 as a default value for compute statement below
                End If

                ' Unlike the Method 0 path, this path does not check ErrorMessage after these
                ' calls.
                Call CoxComputation.ComputeBaselineHazard(_dataSet, _records, _model, _panel)
                Call CoxComputation.ComputeResiduals(_dataSet, _records, _model, _panel)

            End If ' End of Method
        End Sub

    End Class
End Namespace
