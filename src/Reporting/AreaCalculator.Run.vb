' Fits conditional logistic models for the primary cell and copies the fit statistics back onto
' it, either for the full model or through a forward term search. With SearchMethod 0 the whole
' model is fitted once, and when Turn is set each term is also refitted with its columns left out,
' so its log-likelihood can be stored on the term. With any other SearchMethod, terms are added
' one per step for as long as the log-likelihood improves, and every accepted move is logged in
' PoissonDetails and PoissonSummaries. With SearchMethod 2 each step also tries swapping terms.
' All fits share _subModel as their template and go through ModelFitting.FitConditionalLogistic,
' which may write ErrorText on PrimaryCell.
Option Strict Off
Option Explicit On

Imports System
Namespace Reporting
Partial Friend NotInheritable Class AreaCalculator

	Private Sub Run()

        Dim jjj As Integer
        jjj = 0
        ' Design labels are built before either branch, so every later fit sees the same model
        ' layout.
        ModelBuilder2.BuildDesignLabels(jjj, PrimaryCell.NumRows, PrimaryCell.Quantity, PrimaryCell.Model)
        If PrimaryCell.SearchMethod = 0 Then
            '    The null model is evaluated next.
            _subModel.SavePred = 1
            ' Predictions, Hessian and coefficients are kept only for this fit and for the final
            ' refit of the search branch; exploratory fits turn them off.
            _subModel.SaveHessian = 1
            _subModel.SaveBeta = 1
            _subModel.Model = StringTable.ReadString(1193458)
            ModelFitting.FitConditionalLogistic(ObservedValues, PrimaryCell, _subModel, Panel)
            ' An error from the fit ends Run before any statistic is copied, so PrimaryCell keeps
            ' no partial results.
            If Len(PrimaryCell.ErrorText) > 0 Then Exit Sub
            PrimaryCell.NumIterations = _subModel.Iterations
            PrimaryCell.LogLike = _subModel.LogLike
            PrimaryCell.LogLikeSat = _subModel.LogLikeSat
            If PrimaryCell.LogLike > PrimaryCell.LogLikeNull Then
                ' The pseudo R-squared is the share of the gap from the null to the saturated
                ' log-likelihood that this fit closes. For example, with LogLikeNull -100, LogLike
                ' -80 and LogLikeSat -50, the result is 20 / 50 = 0.4. A fit no better than the
                ' null gets 0.
                PrimaryCell.PseudoRSquared = Math.Abs(PrimaryCell.LogLikeNull - PrimaryCell.LogLike) / Math.Abs(PrimaryCell.LogLikeSat - PrimaryCell.LogLikeNull)
            Else
                PrimaryCell.PseudoRSquared = 0.0#
            End If
            PrimaryCell.ConEps = _subModel.ConEps
            PrimaryCell.Message = _subModel.Message
            PrimaryCell.IError = _subModel.IError
            SummarizeNullModel()
            If Len(PrimaryCell.ErrorText) > 0 Then Exit Sub
            If Turn Then
                ' Starting at 1 + Intercept skips term 1 when an intercept is present, so the
                ' intercept is never dropped.
                For Handle = 1 + PrimaryCell.Model.Intercept To PrimaryCell.Model.NumTerms
                    ChartHelpers.PollForCancel()
                    SecondarySubModel = _subModel.Clone()
                    ReDim SecondarySubModel.IXD(PrimaryCell.Model.NumXs)
                    Version = 0
                    ' IXD lists the X columns whose df entry belongs to any other term, packed
                    ' from index 1. For example, with 5 Xs where term 2 owns Xs 3 and 4, IXD
                    ' becomes 1, 2, 5 and NumActiveXs is 3.
                    For [Step] = 1 To PrimaryCell.Model.NumXs
                        If Not PrimaryCell.Model.df([Step]).Term = Handle Then
                            Version = Version + 1
                            SecondarySubModel.IXD(Version) = [Step]
                        End If
                    Next [Step]
                    SecondarySubModel.NumActiveXs = Version
                    SecondarySubModel.SavePred = 0
                    SecondarySubModel.SaveHessian = 0
                    SecondarySubModel.SaveBeta = 0
                    SecondarySubModel.Model = StringTable.ReadString(1193497) & PrimaryCell.Model.Terms(Handle).Name
                    ModelFitting.FitConditionalLogistic(ObservedValues, PrimaryCell, SecondarySubModel, Panel)
                    ' Each term stores the log-likelihood of the model fitted without it, for
                    ' comparison with the full LogLike.
                    PrimaryCell.Model.Terms(Handle).LogLike = SecondarySubModel.LogLike
                Next Handle
            End If
            ' In this branch every X counts as active, and the array is indexed by X rather than
            ' by term.
            ReDim PrimaryCell.ActiveTerms(PrimaryCell.Model.NumXs)
            For [Step] = 1 To PrimaryCell.Model.NumXs
                PrimaryCell.ActiveTerms([Step]) = 1
            Next [Step]
            '    Fit step-up models, in a manner similar to forward regression.
        Else
            ' In the search branch ActiveTerms is indexed by term, and a value of 1 marks a term
            ' already in the model.
            ReDim PrimaryCell.ActiveTerms(PrimaryCell.Model.NumTerms)
                ' MaxTerms is capped at the number of terms, so the step loop and PoissonSummaries
                ' never go past the model.
                If PrimaryCell.MaxTerms > PrimaryCell.Model.NumTerms Then PrimaryCell.MaxTerms = PrimaryCell.Model.NumTerms
                ' PoissonDetails starts with room for 100 entries and grows by 50 whenever Mode
                ' passes that capacity.
                Attempt = 100
                Mode = 0
                ReDim PoissonDetails(Attempt)
                ReDim PoissonSummaries(PrimaryCell.MaxTerms + 1)
                SecondarySubModel = _subModel.Clone()
                SecondarySubModel.SavePred = 0
                SecondarySubModel.SaveHessian = 0
                SecondarySubModel.SaveBeta = 0
                If PrimaryCell.Model.Intercept = 1 Then
                    PoissonSummaries(1).NumTerms = 1
                    PoissonSummaries(1).NumXs = 1
                    PrimaryCell.ActiveTerms(1) = 1
                End If
                ' The start value is close to the lowest Double, so the first fitted candidate
                ' always counts as an improvement. LowerBound is never reset between steps, so a
                ' candidate must beat the best log-likelihood found so far.
                LowerBound = -1.7E+308
                For Severity = 1 + PrimaryCell.Model.Intercept To PrimaryCell.MaxTerms
                    RowCount = 0
                    ' IXD is refilled with the columns of the currently active terms, and Column
                    ' receives how many were written. Candidates are appended after that position.
                    ModelFitting.BuildActiveDfIndex(PrimaryCell.Model, SecondarySubModel.IXD, PrimaryCell.ActiveTerms, Column)
                    Section = 0
                    For Handle = 1 + PrimaryCell.Model.Intercept To PrimaryCell.Model.NumTerms
                        If ModelFitting.IsTermSubsetActive(Handle, PrimaryCell.HierarchyMode, PrimaryCell.Model, PrimaryCell.ActiveTerms) = 1 Then
                            Version = Column
                            ' Slots left by the previous candidate are zeroed before the next one
                            ' is written. For example, with Column 3, a previous 2-df term leaves
                            ' IXD(4) and IXD(5) at 0, and a 1-df candidate then writes IXD(4) and
                            ' sets NumActiveXs to 4.
                            If Section > 0 Then
                                For Columns = 1 To Section
                                    Version = Version + 1
                                    SecondarySubModel.IXD(Version) = 0
                                Next Columns
                            End If
                            Version = Column
                            Section = PrimaryCell.Model.Terms(Handle).NumDF
                            For Columns = 1 To Section
                                Version = Version + 1
                                SecondarySubModel.IXD(Version) = PrimaryCell.Model.Terms(Handle).df(Columns)
                            Next Columns
                            SecondarySubModel.NumActiveXs = Version
                            ModelFitting.FitConditionalLogistic(ObservedValues, PrimaryCell, SecondarySubModel, Panel)
                            If PrimaryCell.Model.Intercept = 1 Then
                                ' The intercept-only model is logged once, as entry 1, using
                                ' LogLikeNull. This happens the first time a candidate is fitted.
                                If Mode = 0 Then
                                    Mode = 1
                                    PoissonDetails(Mode).Action = 1
                                    PoissonDetails(Mode).Varin = 1
                                    PoissonDetails(Mode).LogLike = PrimaryCell.LogLikeNull
                                    PoissonDetails(Mode).MX = 1
                                    PoissonDetails(Mode).NumTerms = 1
                                    PoissonSummaries(1).LogLike = PrimaryCell.LogLikeNull
                                    PoissonSummaries(1).NumTerms = 1
                                    PoissonSummaries(1).NumXs = 1
                                End If
                            End If
                            If LowerBound < SecondarySubModel.LogLike Then
                                LowerBound = SecondarySubModel.LogLike
                                RowCount = Handle
                                PoissonSummaries(Severity).LogLike = SecondarySubModel.LogLike
                                PoissonSummaries(Severity).NumTerms = Severity
                                PoissonSummaries(Severity).NumXs = SecondarySubModel.NumActiveXs
                                ' The best candidate of this step is kept as a clone, so later
                                ' fits that reuse SecondarySubModel cannot change it.
                                TertiarySubModel = SecondarySubModel.Clone()
                            End If
                        End If
                    Next Handle
                    ' When no candidate improves on LowerBound, the search stops and the working
                    ' model falls back to the best one kept.
                    If RowCount = 0 Then
                        SecondarySubModel = TertiarySubModel.Clone()
                        Exit For
                    End If
                    Mode = Mode + 1
                    If Mode > Attempt Then
                        Attempt = Attempt + 50
                        ReDim Preserve PoissonDetails(Attempt)
                    End If
                    PoissonDetails(Mode).Action = 1
                    PoissonDetails(Mode).Varin = RowCount
                    PoissonDetails(Mode).LogLike = LowerBound
                    PoissonDetails(Mode).MX = TertiarySubModel.NumActiveXs
                    PoissonDetails(Mode).NumTerms = Severity
                    ' The winning term becomes active, so it is part of the base columns from the
                    ' next step on.
                    PrimaryCell.ActiveTerms(RowCount) = 1
                    SecondarySubModel = TertiarySubModel.Clone()
                    ' Swapping is tried only with SearchMethod 2 and only when more than Intercept
                    ' + 1 columns are active.
                    If SecondarySubModel.NumActiveXs > PrimaryCell.Model.Intercept + 1 And PrimaryCell.SearchMethod = 2 Then
                        Do
                            Tick = 0
                            For Code = 1 + PrimaryCell.Model.Intercept To PrimaryCell.Model.NumTerms
                                If ModelFitting.CanAddTerm(Code, PrimaryCell.HierarchyMode, PrimaryCell.Model, PrimaryCell.ActiveTerms) = 1 Then
                                    Halt = 0
                                    ' Term Code is taken out tentatively, and each other term that
                                    ' IsTermSubsetActive accepts is tried in its place.
                                    PrimaryCell.ActiveTerms(Code) = 0
                                    For Iterations = 1 + PrimaryCell.Model.Intercept To PrimaryCell.Model.NumTerms
                                        If ModelFitting.IsTermSubsetActive(Iterations, PrimaryCell.HierarchyMode, PrimaryCell.Model, PrimaryCell.ActiveTerms) = 1 And Not Iterations = Code Then
                                            PrimaryCell.ActiveTerms(Iterations) = 1
                                            ModelFitting.BuildActiveDfIndex(PrimaryCell.Model, SecondarySubModel.IXD, PrimaryCell.ActiveTerms, Column)
                                            SecondarySubModel.NumActiveXs = Column
                                            ModelFitting.FitConditionalLogistic(ObservedValues, PrimaryCell, SecondarySubModel, Panel)
                                            ' A replacement is kept only if it beats LowerBound.
                                            ' It is logged as action 2 with Varin and VarOut, and
                                            ' Tick requests another full pass.
                                            If LowerBound < SecondarySubModel.LogLike Then
                                                TertiarySubModel = SecondarySubModel.Clone()
                                                LowerBound = SecondarySubModel.LogLike
                                                Halt = Iterations
                                                Tick = 1
                                                PoissonSummaries(Severity).LogLike = SecondarySubModel.LogLike
                                                PoissonSummaries(Severity).NumTerms = Severity
                                                PoissonSummaries(Severity).NumXs = SecondarySubModel.NumActiveXs
                                                Mode = Mode + 1
                                                If Mode > Attempt Then
                                                    Attempt = Attempt + 50
                                                    ReDim Preserve PoissonDetails(Attempt)
                                                End If
                                                PoissonDetails(Mode).Action = 2
                                                PoissonDetails(Mode).Varin = Iterations
                                                PoissonDetails(Mode).VarOut = Code
                                                PoissonDetails(Mode).LogLike = SecondarySubModel.LogLike
                                                PoissonDetails(Mode).MX = SecondarySubModel.NumActiveXs
                                                PoissonDetails(Mode).NumTerms = Severity
                                                Exit For
                                            Else
                                                ' A rejected replacement is removed again, and the
                                                ' working model is restored from the best clone.
                                                PrimaryCell.ActiveTerms(Iterations) = 0
                                                SecondarySubModel = TertiarySubModel.Clone()
                                            End If
                                        End If
                                    Next Iterations
                                    ' When no replacement was accepted, Code goes back into the
                                    ' model.
                                    If Halt = 0 Then PrimaryCell.ActiveTerms(Code) = 1
                                End If
                            Next Code
                        Loop While Tick = 1
                    End If
                    SecondarySubModel.LLBest = LowerBound
                Next Severity
                ' The best model found is refitted with predictions, Hessian and coefficients
                ' kept, and it becomes _subModel for the report.
                SecondarySubModel = TertiarySubModel.Clone()
                SecondarySubModel.SavePred = 1
                SecondarySubModel.SaveHessian = 1
                SecondarySubModel.SaveBeta = 1
                ModelFitting.FitConditionalLogistic(ObservedValues, PrimaryCell, SecondarySubModel, Panel)
                _subModel = SecondarySubModel.Clone()
                PrimaryCell.NumIterations = _subModel.Iterations
                PrimaryCell.LogLike = _subModel.LogLike
                PrimaryCell.LogLikeSat = _subModel.LogLikeSat
                ' Uses the same pseudo R-squared rule as the single-fit branch. This path does not
                ' check ErrorText before copying the statistics.
                If PrimaryCell.LogLikeNull < PrimaryCell.LogLike Then
                    PrimaryCell.PseudoRSquared = Math.Abs(PrimaryCell.LogLikeNull - PrimaryCell.LogLike) / Math.Abs(PrimaryCell.LogLikeSat - PrimaryCell.LogLikeNull)
                Else
                    PrimaryCell.PseudoRSquared = 0.0#
                End If
                PrimaryCell.ConEps = _subModel.ConEps
                PrimaryCell.Message = _subModel.Message
                PrimaryCell.IError = _subModel.IError
        End If
        If PrimaryCell.ReportCounts = 1 Then
            ' The count limit is read from panel object 148 as a number, and CInt rounds it to the
            ' nearest integer.
            PrimaryCell.CountLimit = CInt(SpecialFunctions.ToDouble2(PanelObjects(148).V(0)))
            ModelFitting.CountObservedOutcomes(PrimaryCell, _subModel, ObservedValues, Panel)
        End If


    End Sub
End Class
End Namespace
