' Fits a Cox proportional-hazards model to the shared Dataset and Records, running in one of two
' modes chosen by Dataset.ForAccept. When ForAccept is 0, every column is fitted at once; if
' SearchEnabled is nonzero, each term is first refitted with its own columns left out, and the
' log-likelihood is kept on that term. Any other ForAccept value runs a forward stepwise search.
' That search adds the term that most improves the log-likelihood, and when ForAccept is 2 it also
' tries swapping terms. Both paths finish the same way: FitNewtonRaphson, the pseudo-R²
' computation, then ComputeBaselineHazard followed by ComputeResiduals on CurrentModel.
Namespace Reporting

    Partial Friend NotInheritable Class CoxAnalysis

        ''' <summary>
        ''' Many names used here are class members, not locals: TrialModel, CurrentModel, BestModel,
        ''' StepNumber, StepIndex, BestLogLike and the PoissonDetails/PoissonSums arrays. Their
        ''' values after this call are visible to the rest of the class.
        ''' </summary>
        Private Sub RunModelSearch()

            Dim i As Integer
            Dim j As Integer
            Dim NumNewXs As Integer
            Dim J1 As Integer
            Dim Drop As Integer
            Dim WorkingTermNum As Integer

            If Dataset.ForAccept = 0 Then

                ' In this branch XWasUsed holds one flag per column (NumXs). In the stepwise
                ' branch it holds one flag per term (NumTerms).
                ReDim Dataset.XWasUsed(Dataset.ModelKind.NumXs)

                CurrentModel.NumActiveXs = Dataset.ModelKind.NumXs

                If SearchEnabled <> 0 Then

                    ' Drop-one pass: each term's stored LogLike becomes the fit without that term,
                    ' which can later be compared with LogLikeFull.
                    For WorkingTermNum = 1 To Dataset.ModelKind.NumTerms

                        ChartHelpers.PollForCancel()

                        'Perform a regression.
                        TrialModel = CurrentModel.Clone
                        'Now, store the XDNum in the working Data.
                        ReDim TrialModel.XDNum(Dataset.ModelKind.NumXs)
                        ' XDNum is compacted, not masked. For example, with columns 1..4 where
                        ' columns 2 and 3 belong to the working term, XDNum(1)=1, XDNum(2)=4 and
                        ' NumActiveXs=2.
                        NumNewXs = 0
                        For J1 = 1 To Dataset.ModelKind.NumXs
                            If Dataset.ModelKind.df(J1).Term <> WorkingTermNum Then
                                NumNewXs += 1
                                TrialModel.XDNum(NumNewXs) = J1
                            End If
                        Next J1
                        TrialModel.NumActiveXs = NumNewXs

                        FitNewtonRaphson(Dataset, TrialModel, Records, Panel)

                        Dataset.ModelKind.Terms(WorkingTermNum).LogLike = TrialModel.LogLike

                    Next WorkingTermNum
                End If

                ' The full fit runs after the drop-one pass, so CurrentModel ends up holding the
                ' model with all columns.
                FitNewtonRaphson(Dataset, CurrentModel, Records, Panel)

                Dataset.LogLikeFull = CurrentModel.LogLike
                Dataset.LogLike0Init = CurrentModel.LogLike0

                ' The pseudo-R² is computed only when the full model beats the null model;
                ' otherwise it is 0. Example: 100 subjects, LL0=-200 and LLfull=-190 give
                ' 1-exp(0.02*-10) ≈ 0.181.
                If Dataset.LogLike0Init < Dataset.LogLikeFull Then
                    Dataset.StatR2Init = 1 - Math.Exp((2 / (Dataset.NumFailed + Dataset.NumCensored)) * (Dataset.LogLike0Init - Dataset.LogLikeFull))
                Else
                    Dataset.StatR2Init = 0
                End If

                CoxComputation.ComputeBaselineHazard(Dataset, Records, CurrentModel, Panel)
                CoxComputation.ComputeResiduals(Dataset, Records, CurrentModel, Panel)

                ' When LookupForAccept is non-empty, the method returns here. Iterations and the
                ' all-used flags below are then left unset.
                If Len(Dataset.LookupForAccept) > 0 Then Return

                Dataset.Iterations = CurrentModel.Iterations
                ReDim Dataset.XWasUsed(Dataset.ModelKind.NumXs)
                For i = 1 To Dataset.ModelKind.NumXs
                    Dataset.XWasUsed(i) = 1
                Next i

            Else

                ReDim Dataset.XWasUsed(Dataset.ModelKind.NumTerms)

                'Simultaneously keep track of the best model of each size.
                If Dataset.StepHistoryMaxSize > Dataset.ModelKind.NumTerms Then Dataset.StepHistoryMaxSize = Dataset.ModelKind.NumTerms

                ' PoissonDetails starts with room for 100 step records and grows by 50 whenever
                ' StepIndex passes the capacity. PoissonSums has one slot per possible step plus
                ' one.
                DetailCapacity = 100
                StepIndex = 0
                ReDim PoissonDetails(DetailCapacity)
                ReDim PoissonSums(Dataset.StepHistoryMaxSize + 1)
                'We will make the most use of XDNum to track the vars used.
                TrialModel = CurrentModel.Clone

                ' The starting value sits near the most negative Double, so any real fit beats it.
                ' BestLogLike is never reset between steps. A later step therefore enters a term
                ' only if its fit beats the best log-likelihood seen so far.
                BestLogLike = -1.7E+308

                For StepNumber = 1 To Dataset.StepHistoryMaxSize

                    BestTermIndex = 0
                    ' Rebuilds TrialModel.XDNum from the terms already flagged in XWasUsed.
                    ' ActiveXCount receives the number of columns they occupy, and the candidate's
                    ' columns are appended after them.
                    Call ModelFitting.BuildActiveDfIndex(Dataset.ModelKind, TrialModel.XDNum, Dataset.XWasUsed, ActiveXCount)
                    LevelCount = 0

                    'First, Enter a Term
                    For j = 1 To Dataset.ModelKind.NumTerms

                        If ModelFitting.IsTermSubsetActive(j, Dataset.HierarchyOption, Dataset.ModelKind, Dataset.XWasUsed) = 1 Then

                            ' Clears the slots that the previous candidate appended. Example: with
                            ' ActiveXCount=3 and a previous candidate of NumDF 2, slots 4 and 5
                            ' are zeroed. A next candidate of NumDF 1 then writes slot 4 and
                            ' leaves slot 5 at 0.
                            Drop = ActiveXCount
                            If LevelCount > 0 Then
                                For InnerLoopIndex = 1 To LevelCount
                                    Drop += 1
                                    TrialModel.XDNum(Drop) = 0
                                Next InnerLoopIndex
                            End If
                            J1 = ActiveXCount
                            LevelCount = Dataset.ModelKind.Terms(j).NumDF
                            For InnerLoopIndex = 1 To LevelCount
                                J1 += 1
                                TrialModel.XDNum(J1) = Dataset.ModelKind.Terms(j).df(InnerLoopIndex)
                            Next InnerLoopIndex
                            TrialModel.NumActiveXs = J1

                            FitNewtonRaphson(Dataset, TrialModel, Records, Panel)

                            ' LogLike0Init is overwritten by every candidate fit. The final
                            ' pseudo-R² uses the value from the last fit made here.
                            Dataset.LogLike0Init = TrialModel.LogLike0

                            ' The first fit of the whole search records the null model as step 1
                            ' (Action 0). PoissonSums(1) is later overwritten by step 1's best
                            ' model.
                            If StepIndex = 0 Then
                                StepIndex = 1
                                PoissonDetails(StepIndex).Action = 0
                                PoissonDetails(StepIndex).Varin = 0
                                PoissonDetails(StepIndex).LogLike = TrialModel.LogLike0
                                PoissonDetails(StepIndex).MX = 0
                                PoissonDetails(StepIndex).NumTerms = 0

                                PoissonSums(1).LogLike = TrialModel.LogLike0
                                PoissonSums(1).NumTerms = 0
                                PoissonSums(1).NumXs = 0

                            End If

                            ' On the first step, the target term is accepted as soon as it is
                            ' reached, without comparing it with the other candidates.
                            If StepNumber = 1 And j = TargetTermIndex Then
                                'This must be the constant in a Poisson Model.
                                BestLogLike = TrialModel.LogLike
                                BestTermIndex = j
                                PoissonSums(StepNumber).LogLike = TrialModel.LogLike
                                PoissonSums(StepNumber).NumTerms = StepNumber
                                PoissonSums(StepNumber).NumXs = TrialModel.NumActiveXs
                                BestModel = TrialModel.Clone
                                Exit For
                            End If

                            ' Ties keep the earlier term, because only a strictly larger
                            ' log-likelihood replaces the best.
                            If BestLogLike < TrialModel.LogLike Then
                                BestLogLike = TrialModel.LogLike
                                BestTermIndex = j
                                PoissonSums(StepNumber).LogLike = TrialModel.LogLike
                                PoissonSums(StepNumber).NumTerms = StepNumber
                                PoissonSums(StepNumber).NumXs = TrialModel.NumActiveXs
                                BestModel = TrialModel.Clone
                            End If

                        End If
                    Next j

                    'Stop if no term could be entered.
                    If BestTermIndex = 0 Then
                        ' No candidate beat BestLogLike, so the search stops with the last
                        ' accepted model.
                        TrialModel = BestModel.Clone
                        Exit For
                    End If

                    StepIndex += 1

                    If StepIndex > DetailCapacity Then
                        DetailCapacity = DetailCapacity + 50
                        ReDim Preserve PoissonDetails(DetailCapacity)
                    End If

                    ' Action 1 marks a term entry. Varin holds the entered term and NumTerms holds
                    ' the step count.
                    PoissonDetails(StepIndex).Action = 1
                    PoissonDetails(StepIndex).Varin = BestTermIndex
                    PoissonDetails(StepIndex).LogLike = BestLogLike
                    PoissonDetails(StepIndex).MX = TrialModel.NumActiveXs
                    PoissonDetails(StepIndex).NumTerms = StepNumber

                    LastEnteredTerm = BestTermIndex
                    ' Setting this flag makes the next step's BuildActiveDfIndex include the
                    ' entered term's columns.
                    Dataset.XWasUsed(BestTermIndex) = 1

                    'Get the base model
                    TrialModel = BestModel.Clone

                    ' The swap search runs only when ForAccept is 2, more than one column is
                    ' active, and the term just entered is not the target.
                    If TrialModel.NumActiveXs > 1 And Dataset.ForAccept = 2 And BestTermIndex <> TargetTermIndex Then
                        Do
                            RetryFlag = 0
                            ' For each removable term other than the target, the code tries
                            ' replacing it with each other eligible term. A swap is kept only if
                            ' it raises BestLogLike.
                            For OuterTerm = 1 To Dataset.ModelKind.NumTerms
                                If ModelFitting.CanAddTerm(OuterTerm, Dataset.HierarchyOption, Dataset.ModelKind, Dataset.XWasUsed) = 1 And OuterTerm <> TargetTermIndex Then
                                    LastRemovedVar = 0
                                    ' The outer term is removed before the inner candidates are
                                    ' scanned, so IsTermSubsetActive judges eligibility as if it
                                    ' were absent.
                                    Dataset.XWasUsed(OuterTerm) = 0
                                    For InnerTerm = 1 To Dataset.ModelKind.NumTerms
                                        If ModelFitting.IsTermSubsetActive(InnerTerm, Dataset.HierarchyOption, Dataset.ModelKind, Dataset.XWasUsed) = 1 And InnerTerm <> OuterTerm And InnerTerm <> TargetTermIndex Then
                                            Dataset.XWasUsed(InnerTerm) = 1

                                            Call ModelFitting.BuildActiveDfIndex(Dataset.ModelKind, TrialModel.XDNum, Dataset.XWasUsed, ActiveXCount)
                                            TrialModel.NumActiveXs = ActiveXCount

                                            FitNewtonRaphson(Dataset, TrialModel, Records, Panel)

                                            ' A successful swap is logged as Action 2 with Varin
                                            ' and VarOut. The inner scan stops, leaving the outer
                                            ' term out and the inner term in. RetryFlag forces
                                            ' another full pass.
                                            If BestLogLike < TrialModel.LogLike Then
                                                BestModel = TrialModel.Clone
                                                BestLogLike = TrialModel.LogLike
                                                LastRemovedVar = InnerTerm
                                                RetryFlag = 1

                                                PoissonSums(StepNumber).LogLike = TrialModel.LogLike
                                                PoissonSums(StepNumber).NumTerms = StepNumber
                                                PoissonSums(StepNumber).NumXs = TrialModel.NumActiveXs

                                                StepIndex += 1

                                                If StepIndex > DetailCapacity Then
                                                    DetailCapacity = DetailCapacity + 50
                                                    ReDim Preserve PoissonDetails(DetailCapacity)
                                                End If

                                                PoissonDetails(StepIndex).Action = 2
                                                PoissonDetails(StepIndex).Varin = InnerTerm
                                                PoissonDetails(StepIndex).VarOut = OuterTerm
                                                PoissonDetails(StepIndex).LogLike = TrialModel.LogLike
                                                PoissonDetails(StepIndex).MX = TrialModel.NumActiveXs
                                                PoissonDetails(StepIndex).NumTerms = StepNumber

                                                Exit For

                                            End If

                                            ' On failure, the inner flag is undone and TrialModel
                                            ' is restored from BestModel, so the next candidate
                                            ' starts from the accepted state.
                                            Dataset.XWasUsed(InnerTerm) = 0
                                            TrialModel = BestModel.Clone

                                        End If

                                    Next InnerTerm

                                    ' LastRemovedVar stays 0 when no inner term improved the fit,
                                    ' and then the outer term is put back.
                                    If LastRemovedVar = 0 Then Dataset.XWasUsed(OuterTerm) = 1

                                End If
                            Next OuterTerm

                        Loop While RetryFlag = 1
                    End If

                    ' LLBest is set on TrialModel, which the next step rebuilds from.
                    TrialModel.LLBest = BestLogLike

                Next StepNumber

                ' The winning model is refitted from a clone of BestModel before it becomes
                ' CurrentModel, so the iteration count and LogLike come from this final fit.
                TrialModel = BestModel.Clone

                'Reestimate.
                FitNewtonRaphson(Dataset, TrialModel, Records, Panel)

                CurrentModel = TrialModel.Clone
                Dataset.Iterations = CurrentModel.Iterations
                'Calc new LogLikes.
                Dataset.LogLikeFull = CurrentModel.LogLike
                ' Same pseudo-R² rule as the full-model branch, using the LogLike0Init from the
                ' last candidate fit.
                If Dataset.LogLike0Init < Dataset.LogLikeFull Then
                    Dataset.StatR2Init = 1 - Math.Exp((2 / (Dataset.NumFailed + Dataset.NumCensored)) * (Dataset.LogLike0Init - Dataset.LogLikeFull))
                Else
                    Dataset.StatR2Init = 0
                End If

                ' Baseline hazard is computed before residuals, matching the order in the
                ' full-model branch.
                CoxComputation.ComputeBaselineHazard(Dataset, Records, CurrentModel, Panel)
                CoxComputation.ComputeResiduals(Dataset, Records, CurrentModel, Panel)

            End If

        End Sub

    End Class

End Namespace
