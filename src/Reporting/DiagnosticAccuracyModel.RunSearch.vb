' Fits a conditional logistic model for PrimaryCurve, either with every term at once or by
' choosing terms step by step. When SelectionMethod is 0, it fits the full model with predictions,
' Hessian and coefficients saved, and summarizes it. When the table has columns, it then refits
' once per term with that term dropped and stores each reduced log likelihood on the term.
' Otherwise it adds, at each step, the eligible term whose fit gives the highest log likelihood,
' and with SelectionMethod 2 also swaps included terms for excluded ones while that improves the
' fit. The best submodel is refit with full output into _subModel, its statistics are copied to
' PrimaryCurve, and observed outcome counts are taken last when SaveCounts is 1.
Option Strict Off
Option Explicit On

Namespace Reporting
    Partial Friend NotInheritable Class DiagnosticAccuracyModel

        ''' <summary>
        ''' Reads PrimaryCurve, ObservationTypesAlt and OwnerPanel, and leaves the chosen fit in
        ''' _subModel and PrimaryCurve. SecondarySubModel and TertiarySubModel are class-level
        ''' working copies that this routine overwrites.
        ''' </summary>
        Private Sub RunSearch()
            'Purpose - This subroutine runs the term search for the current model.

            ModelBuilder2.BuildDesignLabels(0, PrimaryCurve.DesignCount, PrimaryCurve.MinSampleSize, PrimaryCurve.Model)

            ' A SelectionMethod of 0 fits all terms together with no search. Any other value runs
            ' forward selection, and the value 2 also enables term swapping.
            If PrimaryCurve.SelectionMethod = 0 Then

                'Fit the full model
                _subModel.SavePred = 1
                ' Only the full fit and the final refit of the search save predictions, Hessian
                ' and coefficients. The leave-one-out and candidate fits switch them off.
                _subModel.SaveHessian = 1
                _subModel.SaveBeta = 1
                _subModel.Model = StringTable.ReadString(1193458)
                ModelFitting.FitConditionalLogistic(ObservationTypesAlt, PrimaryCurve, _subModel, OwnerPanel)
                ' FitConditionalLogistic reports failure through PrimaryCurve.ErrorMessage. A
                ' non-empty message ends the routine before any fit statistics are copied.
                If Len(PrimaryCurve.ErrorMessage) > 0 Then
                    Exit Sub
                End If

                PrimaryCurve.NumIterates = _subModel.Iterations
                PrimaryCurve.LogLike = _subModel.LogLike
                PrimaryCurve.LLSat = _subModel.LogLikeSat
                ' LastNormGrad is the share of the gap between LLMin and the saturated log
                ' likelihood that the fit closes. For example, LLMin -100, LogLike -60 and LLSat
                ' -20 give 40/80 = 0.5. A fit no better than LLMin gets 0.
                If PrimaryCurve.LogLike > PrimaryCurve.LLMin Then
                    PrimaryCurve.LastNormGrad = Math.Abs(PrimaryCurve.LLMin - PrimaryCurve.LogLike) / Math.Abs(PrimaryCurve.LLSat - PrimaryCurve.LLMin)
                Else
                    PrimaryCurve.LastNormGrad = 0.0#
                End If
                PrimaryCurve.ConEps = _subModel.ConEps
                PrimaryCurve.Message = _subModel.Message
                PrimaryCurve.IError = _subModel.IError

                ' Runs only after the fit statistics are copied to PrimaryCurve, and it can also
                ' set ErrorMessage.
                ComputeModelSummary()
                If Len(PrimaryCurve.ErrorMessage) > 0 Then
                    Exit Sub
                End If

                If TableColumnCount <> 0 Then
                    'Fit each model with one term left out
                    For AxisIndex = 1 + PrimaryCurve.Model.Intercept To PrimaryCurve.Model.NumTerms
                        ' Called once per dropped term, before that term's refit.
                        ChartHelpers.PollForCancel()
                        ' Each refit starts from a fresh clone of the full-fit submodel, so it
                        ' inherits that model's settings and leaves _subModel unchanged.
                        SecondarySubModel = CType(_subModel.Clone(), RegressionMatrices.MLSubModelType)

                        ReDim SecondarySubModel.IXD(PrimaryCurve.Model.NumXs)

                        ' IXD is rebuilt as a 1-based list of the x columns whose df entry belongs
                        ' to a term other than AxisIndex, with GridRowSeven counting them. For
                        ' example, with NumXs 5 and x's 2 and 3 in the dropped term, IXD becomes
                        ' 1, 4, 5 and NumActiveXs becomes 3.
                        GridRowSeven = 0
                        For PlotOptionOne = 1 To PrimaryCurve.Model.NumXs
                            If PrimaryCurve.Model.df(PlotOptionOne).Term <> AxisIndex Then
                                GridRowSeven = GridRowSeven + 1
                                SecondarySubModel.IXD(GridRowSeven) = PlotOptionOne
                            End If
                        Next

                        SecondarySubModel.NumActiveXs = GridRowSeven
                        SecondarySubModel.SavePred = 0
                        SecondarySubModel.SaveHessian = 0
                        SecondarySubModel.SaveBeta = 0
                        ' The model label is a string-table prefix followed by the name of the
                        ' dropped term.
                        SecondarySubModel.Model = StringTable.ReadString(1193497) + PrimaryCurve.Model.Terms(AxisIndex).Name

                        ModelFitting.FitConditionalLogistic(ObservationTypesAlt, PrimaryCurve, SecondarySubModel, OwnerPanel)

                        PrimaryCurve.Model.Terms(AxisIndex).LogLike = SecondarySubModel.LogLike
                    Next
                End If

                'All terms are in the model.
                ReDim PrimaryCurve.TermsInModel(PrimaryCurve.Model.NumXs)

                ' In this branch TermsInModel is sized by x count and every x is marked in. The
                ' search branch instead sizes and indexes it by term.
                For PlotOptionOne = 1 To PrimaryCurve.Model.NumXs
                    PrimaryCurve.TermsInModel(PlotOptionOne) = 1
                Next

            Else

                ' MaxTerms is capped at NumTerms so that the step loop cannot ask for more terms
                ' than the model has.
                ReDim PrimaryCurve.TermsInModel(PrimaryCurve.Model.NumTerms)
                If PrimaryCurve.MaxTerms > PrimaryCurve.Model.NumTerms Then
                    PrimaryCurve.MaxTerms = PrimaryCurve.Model.NumTerms
                End If

                'Initialize structures
                ScaleThree = 100
                ' DetectionSpecs is a log of search steps, with GridRowFour entries used. It
                ' starts with room for ScaleThree = 100 entries and grows by 50 when full.
                ' SumSpecs holds the best fit found for each model size.
                GridRowFour = 0
                ReDim DetectionSpecs(ScaleThree)
                ReDim SumSpecs(PrimaryCurve.MaxTerms + 1)
                ' SecondarySubModel is the working candidate. Its save flags are off, so candidate
                ' fits skip predictions, Hessian and coefficients.
                SecondarySubModel = CType(_subModel.Clone(), RegressionMatrices.MLSubModelType)
                SecondarySubModel.SavePred = 0
                SecondarySubModel.SaveHessian = 0
                SecondarySubModel.SaveBeta = 0

                'Initialize using the intercept model, if desired
                If PrimaryCurve.Model.Intercept = 1 Then
                    ' With an intercept, term 1 is the intercept. It starts in the model, so the
                    ' size-1 model has one term and one x.
                    SumSpecs(1).NumTerms = 1
                    SumSpecs(1).NumXs = 1
                    PrimaryCurve.TermsInModel(1) = 1
                End If

                ' WeightTwo is the best log likelihood found so far and starts near the most
                ' negative Double, so the first candidate always beats it. It is never reset
                ' between steps, so a step records only a candidate that beats every earlier fit.
                WeightTwo = -1.7E+308

                'Add one term at a time
                For PowerTarget = PrimaryCurve.Model.Intercept + 1 To PrimaryCurve.MaxTerms
                    ' FirstGroupCount holds this step's best term. It stays 0 when no candidate
                    ' improves on WeightTwo.
                    FirstGroupCount = 0

                    ' Fills IXD with the x columns of the terms currently in the model and returns
                    ' their count in GridRowTen. Each candidate's x's are appended after that
                    ' position.
                    ModelFitting.BuildActiveDfIndex(PrimaryCurve.Model, SecondarySubModel.IXD, PrimaryCurve.TermsInModel, GridRowTen)

                    ' Evaluate all terms not in model.
                    GridRowEleven = 0
                    For AxisIndex = PrimaryCurve.Model.Intercept + 1 To PrimaryCurve.Model.NumTerms
                        ' Only terms for which IsTermSubsetActive returns 1 under the hierarchy
                        ' type are tried.
                        If ModelFitting.IsTermSubsetActive(AxisIndex, PrimaryCurve.HierarchyType, PrimaryCurve.Model, PrimaryCurve.TermsInModel) = 1 Then

                            'Clear the x's of the previous candidate
                            GridRowSeven = GridRowTen
                            ' Zeroes the slots the previous candidate wrote after GridRowTen,
                            ' because the next candidate may have fewer df. For example, with
                            ' GridRowTen 4, a 3-df candidate used slots 5 to 7; a following 1-df
                            ' candidate writes only slot 5, so slots 6 and 7 are cleared here.
                            If GridRowEleven > 0 Then
                                For LineCount = 1 To GridRowEleven
                                    GridRowSeven = GridRowSeven + 1
                                    SecondarySubModel.IXD(GridRowSeven) = 0
                                Next
                            End If

                            'Add the x's of the candidate term
                            GridRowSeven = GridRowTen
                            ' GridRowEleven keeps this candidate's df count so that the next
                            ' candidate knows how many slots to clear.
                            GridRowEleven = PrimaryCurve.Model.Terms(AxisIndex).NumDF
                            For LineCount = 1 To GridRowEleven
                                GridRowSeven = GridRowSeven + 1
                                SecondarySubModel.IXD(GridRowSeven) = PrimaryCurve.Model.Terms(AxisIndex).df(LineCount)
                            Next

                            SecondarySubModel.NumActiveXs = GridRowSeven

                            ' Fit it
                            ModelFitting.FitConditionalLogistic(ObservationTypesAlt, PrimaryCurve, SecondarySubModel, OwnerPanel)

                            ' If first term to add, save as step 1
                            If PrimaryCurve.Model.Intercept = 1 AndAlso GridRowFour = 0 Then
                                ' On the first candidate fit with an intercept, the intercept-only
                                ' model is logged as step 1 with LLMin as its log likelihood.
                                ' Setting GridRowFour to 1 makes this happen only once.
                                GridRowFour = 1
                                DetectionSpecs(GridRowFour).Action = 1
                                DetectionSpecs(GridRowFour).Varin = 1
                                DetectionSpecs(GridRowFour).LogLike = PrimaryCurve.LLMin
                                DetectionSpecs(GridRowFour).MX = 1
                                DetectionSpecs(GridRowFour).NumTerms = 1
                                SumSpecs(1).LogLike = PrimaryCurve.LLMin
                                SumSpecs(1).NumTerms = 1
                                SumSpecs(1).NumXs = 1
                            End If

                            ' If the log likelihood is better, save everything
                            If WeightTwo < SecondarySubModel.LogLike Then
                                ' Only a strictly higher log likelihood replaces the best, so ties
                                ' keep the earlier term. TertiarySubModel keeps a clone because
                                ' the next candidate overwrites SecondarySubModel.
                                WeightTwo = SecondarySubModel.LogLike
                                FirstGroupCount = AxisIndex
                                SumSpecs(PowerTarget).LogLike = SecondarySubModel.LogLike
                                SumSpecs(PowerTarget).NumTerms = PowerTarget
                                SumSpecs(PowerTarget).NumXs = SecondarySubModel.NumActiveXs
                                TertiarySubModel = CType(SecondarySubModel.Clone(), RegressionMatrices.MLSubModelType)
                            End If
                        End If
                    Next

                    ' If there is no best term anymore then quit.
                    If FirstGroupCount = 0 Then
                        ' With no improving term, the working model is restored from the best
                        ' clone and the search stops early.
                        SecondarySubModel = CType(TertiarySubModel.Clone(), RegressionMatrices.MLSubModelType)
                        Exit For
                    End If

                    ' GridRowFour is the next free entry in the step log, which grows by 50
                    ' entries once it passes ScaleThree.
                    GridRowFour = GridRowFour + 1
                    If GridRowFour > ScaleThree Then
                        ScaleThree = ScaleThree + 50
                        ReDim Preserve DetectionSpecs(ScaleThree)
                    End If

                    ' Action 1 records an added term: Varin is the term, MX is its model's x count
                    ' and NumTerms is the step's model size.
                    DetectionSpecs(GridRowFour).Action = 1
                    DetectionSpecs(GridRowFour).Varin = FirstGroupCount
                    DetectionSpecs(GridRowFour).LogLike = WeightTwo
                    DetectionSpecs(GridRowFour).MX = TertiarySubModel.NumActiveXs
                    DetectionSpecs(GridRowFour).NumTerms = PowerTarget
                    ' The winning term is marked in, and the working model restarts from the best
                    ' clone, whose IXD already holds that model's x's.
                    PrimaryCurve.TermsInModel(FirstGroupCount) = 1
                    SecondarySubModel = CType(TertiarySubModel.Clone(), RegressionMatrices.MLSubModelType)

                    ' Swap terms while the log likelihood improves
                    If SecondarySubModel.NumActiveXs > PrimaryCurve.Model.Intercept + 1 And PrimaryCurve.SelectionMethod = 2 Then
                        Do
                            ' Any accepted swap sets CountOffset to 1, so full passes repeat until
                            ' one pass accepts no swap.
                            CountOffset = 0

                            For GridRowThree = PrimaryCurve.Model.Intercept + 1 To PrimaryCurve.Model.NumTerms
                                ' Each term for which CanAddTerm returns 1 is taken out and
                                ' replaced in turn by each other eligible term.
                                If ModelFitting.CanAddTerm(GridRowThree, PrimaryCurve.HierarchyType, PrimaryCurve.Model, PrimaryCurve.TermsInModel) = 1 Then
                                    ' Take the term out and try each other term in its place
                                    CountLimit = 0
                                    PrimaryCurve.TermsInModel(GridRowThree) = 0

                                    For DetectionCount = PrimaryCurve.Model.Intercept + 1 To PrimaryCurve.Model.NumTerms
                                        If ModelFitting.IsTermSubsetActive(DetectionCount, PrimaryCurve.HierarchyType, PrimaryCurve.Model, PrimaryCurve.TermsInModel) = 1 And DetectionCount <> GridRowThree Then
                                            PrimaryCurve.TermsInModel(DetectionCount) = 1

                                            ' IXD is rebuilt from TermsInModel on every trial, so
                                            ' it reflects both the removal and the addition.
                                            ModelFitting.BuildActiveDfIndex(PrimaryCurve.Model, SecondarySubModel.IXD, PrimaryCurve.TermsInModel, GridRowTen)
                                            SecondarySubModel.NumActiveXs = GridRowTen

                                            ' Fit it
                                            ModelFitting.FitConditionalLogistic(ObservationTypesAlt, PrimaryCurve, SecondarySubModel, OwnerPanel)

                                            ' If log likelihood is better, keep the swap
                                            If WeightTwo < SecondarySubModel.LogLike Then
                                                ' The first swap that beats WeightTwo is kept. The
                                                ' removed term stays out, the new term stays in, and
                                                ' the Action 2 entry logs both, with VarOut as the
                                                ' removed term.
                                                TertiarySubModel = CType(SecondarySubModel.Clone(), RegressionMatrices.MLSubModelType)
                                                WeightTwo = SecondarySubModel.LogLike
                                                CountLimit = DetectionCount
                                                CountOffset = 1

                                                SumSpecs(PowerTarget).LogLike = SecondarySubModel.LogLike
                                                SumSpecs(PowerTarget).NumTerms = PowerTarget
                                                SumSpecs(PowerTarget).NumXs = SecondarySubModel.NumActiveXs

                                                GridRowFour = GridRowFour + 1
                                                If GridRowFour > ScaleThree Then
                                                    ScaleThree = ScaleThree + 50
                                                    ReDim Preserve DetectionSpecs(ScaleThree)
                                                End If

                                                DetectionSpecs(GridRowFour).Action = 2
                                                DetectionSpecs(GridRowFour).Varin = DetectionCount
                                                DetectionSpecs(GridRowFour).VarOut = GridRowThree
                                                DetectionSpecs(GridRowFour).LogLike = SecondarySubModel.LogLike
                                                DetectionSpecs(GridRowFour).MX = SecondarySubModel.NumActiveXs
                                                DetectionSpecs(GridRowFour).NumTerms = PowerTarget
                                                ' Stops trying replacements for this removed term
                                                ' once a swap is accepted.
                                                Exit For ' we can quit now
                                            End If

                                            ' A rejected replacement is undone, and the working
                                            ' model is restored from the best clone.
                                            PrimaryCurve.TermsInModel(DetectionCount) = 0
                                            SecondarySubModel = CType(TertiarySubModel.Clone(), RegressionMatrices.MLSubModelType)
                                        End If
                                    Next

                                    'No swap found, so put the term back
                                    If CountLimit = 0 Then
                                        ' CountLimit stays 0 when no replacement was kept, so the
                                        ' removed term is put back.
                                        PrimaryCurve.TermsInModel(GridRowThree) = 1
                                    End If
                                End If
                            Next
                        Loop While CountOffset = 1
                    End If

                    ' Stores this step's best log likelihood on the working submodel.
                    SecondarySubModel.LLBest = WeightTwo
                Next

                'Refit the best model and save its results
                SecondarySubModel = CType(TertiarySubModel.Clone(), RegressionMatrices.MLSubModelType)
                ' The best model found is refit with full output saved and only then copied into
                ' _subModel, so _subModel never holds a candidate fit.
                SecondarySubModel.SavePred = 1
                SecondarySubModel.SaveHessian = 1
                SecondarySubModel.SaveBeta = 1
                ModelFitting.FitConditionalLogistic(ObservationTypesAlt, PrimaryCurve, SecondarySubModel, OwnerPanel)

                _subModel = CType(SecondarySubModel.Clone(), RegressionMatrices.MLSubModelType)

                PrimaryCurve.NumIterates = _subModel.Iterations
                PrimaryCurve.LogLike = _subModel.LogLike
                PrimaryCurve.LLSat = _subModel.LogLikeSat
                ' Uses the same LLMin-to-saturated ratio as the full-model branch.
                If PrimaryCurve.LLMin < PrimaryCurve.LogLike Then
                    PrimaryCurve.LastNormGrad = Math.Abs(PrimaryCurve.LLMin - PrimaryCurve.LogLike) / Math.Abs(PrimaryCurve.LLSat - PrimaryCurve.LLMin)
                Else
                    PrimaryCurve.LastNormGrad = 0.0#
                End If
                PrimaryCurve.ConEps = _subModel.ConEps
                PrimaryCurve.Message = _subModel.Message
                PrimaryCurve.IError = _subModel.IError

            End If

            If PrimaryCurve.SaveCounts = 1 Then
                ' The count column comes from the first value of panel object 148, converted to
                ' Integer. Outcomes are then counted against the final _subModel.
                PrimaryCurve.CountColumn = CInt(SpecialFunctions.ToDouble2(PanelObjects(148).V(0)))
                ModelFitting.CountObservedOutcomes(PrimaryCurve, _subModel, ObservationTypesAlt, OwnerPanel)
            End If

        End Sub

    End Class
End Namespace
