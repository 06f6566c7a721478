' Fits a regression model, either all at once or by forward stepwise selection of terms, then lays
' out and fills the per-row output storage. RunStepwiseSelection builds each candidate model by
' filling the active X index list (IXD) of a cloned sub-model and passing it to FitNewtonRaphson.
' The shared fields CurrentModel, BestModel, StepDetails and StepSummaries hold the trial model,
' the best model so far and the step log. Full-model runs call PrepareOutputTables to declare the
' output items and labels. WriteConfidenceIntervals then uses the fitted HessInv and IXD to write
' predictions, intervals and covariance, and it writes only when that storage is active.
Imports System.Math
Imports Reporting

Namespace ZENDEZO
  Partial Public NotInheritable Class GeoRegCode

    ''' <summary>
    ''' SSType 0 does a single full fit, and any other value runs stepwise selection. SSType 2 also
    ''' tries term swaps after each forward step. Results are returned through both SM and SSm.
    ''' </summary>
    Private Sub RunStepwiseSelection( _
    ByRef SSm As GeoRegSumType, _
    ByRef SM As GeoSubModelType)

      Dim J, N, K, NumVars, I As Integer
      Dim LLMax As Double

      If SSm.SSType = 0 Then

        ReDim SSm.Status(SSm.Mdl.NumXs)
        SM.NumActiveXs = SSm.Mdl.NumXs

        ' Term scan: for each non-intercept term K, this refits with every X column belonging to K
        ' dropped and stores that log-likelihood on the term. Each pass starts from a fresh clone
        ' of SM, so the full model is left untouched.
        If EnableTermScan <> 0 Then
          For K = SSm.Mdl.Intercept + 1 To SSm.Mdl.NumTerms
            ChartHelpers.PollForCancel()
            CurrentModel = CType(SM.Clone, GeoSubModelType)
            ReDim CurrentModel.IXD(SSm.Mdl.NumXs)
            NumVars = 0
            ' IXD is packed from slot 1 with the X indices whose df entry names another term. For
            ' example, 5 Xs where term K owns 2 gives NumActiveXs 3.
            For J = 1 To SSm.Mdl.NumXs
              If SSm.Mdl.df(J).Term <> K Then
                NumVars = NumVars + 1
                CurrentModel.IXD(NumVars) = J
              End If
            Next
            CurrentModel.NumActiveXs = NumVars
            FitNewtonRaphson(SSm, CurrentModel, ObservationRows, ReportPanel)
            SSm.Mdl.Terms(K).LogLike = CurrentModel.LogLike
          Next
        End If
        'Be sure coefficients are at their maximum likelihood estimates
        FitNewtonRaphson(SSm, SM, ObservationRows, ReportPanel)
        'Copy information needed to rerun the GEOREG
        If Len(SSm.FormError) > 0 Then Exit Sub
        SSm.Iterations = SM.Iterations
        SSm.LogLike = SM.LogLike
        ' Output tables are laid out only for full fits. A storage error exits before Status is
        ' set.
        PrepareOutputTables(SSm)
        If Len(SSm.FormError) > 0 Then Exit Sub

        ' Here Status is indexed by X column, not by term, and every column is marked as in the
        ' model.
        ReDim SSm.Status(SSm.Mdl.NumXs)
        For J = 1 To SSm.Mdl.NumXs
          SSm.Status(J) = 1
        Next J

      Else
        ' In stepwise mode Status is indexed by term, and a 1 marks a term already in the model.
        ' SSMaxVars is capped so the outer loop never asks for more terms than exist.
        ReDim SSm.Status(SSm.Mdl.NumTerms)
        If SSm.SSMaxVars > SSm.Mdl.NumTerms Then SSm.SSMaxVars = SSm.Mdl.NumTerms
        Dim MaxSteps As Integer
        MaxSteps = 100
        StepCount = 0
        ' StepDetails starts with room for 100 steps and grows by 50 whenever StepCount passes
        ' that. StepSummaries has one slot per model size N.
        ReDim StepDetails(MaxSteps)
        ReDim StepSummaries(SSm.SSMaxVars + 1)
        CurrentModel = CType(SM.Clone, GeoSubModelType)
        ' Step through sub-models beginning with an intercept if need be
        If SSm.Mdl.Intercept <> 0 Then
          SSm.Status(1) = 1
          SM.IXD(1) = 1
          StepSummaries(1).NumTerms = 1
          StepSummaries(1).NumXs = 1
          StepSummaries(1).LogLike = SSm.LogLike0
        End If

        ' LLMax starts near the most negative Double and is never reset between steps. Each added
        ' term must therefore beat the best log-likelihood seen so far, not just the other
        ' candidates at that step.
        LLMax = -1.7E+308
        ' N is the model size counted in terms. With an intercept the loop starts at 2, because
        ' term 1 is already in.
        For N = SSm.Mdl.Intercept + 1 To SSm.SSMaxVars
          BestTermIndex = 0
          ' Rebuilds the leading ActiveTermCount slots of IXD from the terms already in the model.
          ' Candidate columns are appended after them.
          ModelFitting.BuildActiveDfIndex(SSm.Mdl, CurrentModel.IXD, SSm.Status, ActiveTermCount)
          NumVars = 0
          For K = SSm.Mdl.Intercept + 1 To SSm.Mdl.NumTerms
            If ModelFitting.IsTermSubsetActive(K, SSm.Hierarchical, SSm.Mdl, SSm.Status) = 1 Then
              J = ActiveTermCount
              ' Zeroes the slots appended by the previous candidate so they don't linger behind a
              ' candidate with fewer degrees of freedom.
              If NumVars > 0 Then
                For I = 1 To NumVars
                  J = J + 1
                  CurrentModel.IXD(J) = 0
                Next
              End If
              J = ActiveTermCount
              ' Appends the df column indices of candidate K. NumActiveXs becomes the active count
              ' plus NumDF, e.g. 3 + 2 = 5.
              NumVars = SSm.Mdl.Terms(K).NumDF
              For I = 1 To NumVars
                J = J + 1
                CurrentModel.IXD(J) = SSm.Mdl.Terms(K).df(I)
              Next
              CurrentModel.NumActiveXs = J
              FitNewtonRaphson(SSm, CurrentModel, ObservationRows, ReportPanel)
              ' In an intercept model, the first fit also logs step 1 as the intercept-only model
              ' at LogLike0, so later steps are numbered after it.
              If SSm.Mdl.Intercept = 1 AndAlso StepCount = 0 Then
                StepCount = 1
                StepDetails(StepCount).Action = 1
                StepDetails(StepCount).VarIn = 1
                StepDetails(StepCount).LogLike = SSm.LogLike0
                StepDetails(StepCount).MX = 1
                StepDetails(StepCount).NumTerms = 1
                StepSummaries(1).LogLike = SSm.LogLike0
                StepSummaries(1).NumTerms = 1
                StepSummaries(1).NumXs = 1
              End If
              ' The comparison is strict, so on a tie the earlier K wins. The size-N summary and
              ' BestModel are overwritten each time a better candidate appears.
              If LLMax < CurrentModel.LogLike Then
                LLMax = CurrentModel.LogLike
                BestTermIndex = K
                With StepSummaries(N)
                  .LogLike = CurrentModel.LogLike
                  .NumTerms = N
                  .NumXs = CurrentModel.NumActiveXs
                  .AIC1 = CurrentModel.AIC1
                  .AICn = CurrentModel.AICn
                  .Deviance = CurrentModel.Deviance
                  .R2 = CurrentModel.R2
                End With
                BestModel = CType(CurrentModel.Clone, GeoSubModelType)
              End If
            End If
          Next
          ' No candidate beat LLMax, so selection stops early and keeps the previous best model.
          If BestTermIndex = 0 Then
            CurrentModel = CType(BestModel.Clone, GeoSubModelType)
            Exit For
          End If
          StepCount = StepCount + 1
          If StepCount > MaxSteps Then
            MaxSteps = MaxSteps + 50
            ReDim Preserve StepDetails(MaxSteps)
          End If
          With StepDetails(StepCount)
            .Action = 1
            .VarIn = BestTermIndex
            .LogLike = LLMax
            .MX = BestModel.NumActiveXs
            .NumTerms = N
          End With
          SSm.Status(BestTermIndex) = 1
          CurrentModel = CType(BestModel.Clone, GeoSubModelType)
          ' Swap phase, run only for SSType 2 and only when more than Intercept+1 X columns are
          ' active. Each term K that passes CanAddTerm is removed in turn, and each other eligible
          ' term J is tried in its place.
          If CurrentModel.NumActiveXs > SSm.Mdl.Intercept + 1 And SSm.SSType = 2 Then
            Do
              ImprovementFound = 0
              For K = SSm.Mdl.Intercept + 1 To SSm.Mdl.NumTerms
                If ModelFitting.CanAddTerm(K, SSm.Hierarchical, SSm.Mdl, SSm.Status) = 1 Then
                  I = 0
                  ' K is unmarked before the J scan so that IsTermSubsetActive judges eligibility
                  ' without it.
                  SSm.Status(K) = 0
                  For J = SSm.Mdl.Intercept + 1 To SSm.Mdl.NumTerms
                    If ModelFitting.IsTermSubsetActive(J, SSm.Hierarchical, SSm.Mdl, SSm.Status) = 1 And Not (J = K) Then
                      SSm.Status(J) = 1
                      ModelFitting.BuildActiveDfIndex(SSm.Mdl, CurrentModel.IXD, SSm.Status, ActiveTermCount)
                      CurrentModel.NumActiveXs = ActiveTermCount
                      FitNewtonRaphson(SSm, CurrentModel, ObservationRows, ReportPanel)
                      ' A swap is kept only if it beats LLMax. It is logged as action 2 with VarIn
                      ' J and VarOut K, and the J scan stops while the K scan continues from the
                      ' new model.
                      If LLMax < CurrentModel.LogLike Then
                        BestModel = CType(CurrentModel.Clone, GeoSubModelType)
                        LLMax = CurrentModel.LogLike
                        I = J
                        ImprovementFound = 1
                        With StepSummaries(N)
                          .LogLike = CurrentModel.LogLike
                          .NumTerms = N
                          .NumXs = CurrentModel.NumActiveXs
                          .AIC1 = CurrentModel.AIC1
                          .AICn = CurrentModel.AICn
                          .Deviance = CurrentModel.Deviance
                          .R2 = CurrentModel.R2
                        End With
                        StepCount = StepCount + 1
                        If StepCount > MaxSteps Then
                          MaxSteps = MaxSteps + 50
                          ReDim Preserve StepDetails(MaxSteps)
                        End If
                        With StepDetails(StepCount)
                          .Action = 2
                          .VarIn = J
                          .VarOut = K
                          .LogLike = CurrentModel.LogLike
                          .MX = CurrentModel.NumActiveXs
                          .NumTerms = N
                          .AIC1 = CurrentModel.AIC1
                          .AICn = CurrentModel.AICn
                          .Deviance = CurrentModel.Deviance
                          .R2 = CurrentModel.R2
                        End With
                        Exit For
                      Else
                        ' On rejection, J is unmarked and the trial model is reset to BestModel,
                        ' so the next J starts from the best fit.
                        SSm.Status(J) = 0
                        CurrentModel = CType(BestModel.Clone, GeoSubModelType)
                      End If
                    End If
                  Next
                  ' If no J replaced K, K goes back into the model. The Do loop repeats full
                  ' passes until one finds no swap.
                  If I = 0 Then
                    SSm.Status(K) = 1
                  End If
                End If
              Next
            Loop While ImprovementFound = 1
          End If
          CurrentModel.LLBest = LLMax
        Next
        ' Refits the winning model so SM carries its own fit, then stores LLMax as its best
        ' log-likelihood.
        CurrentModel = CType(BestModel.Clone, GeoSubModelType)
        FitNewtonRaphson(SSm, CurrentModel, ObservationRows, ReportPanel)
        SM = CType(CurrentModel.Clone, GeoSubModelType)
        SM.LLBest = LLMax
        SSm.Iterations = SM.Iterations
        SSm.LogLike = SM.LogLike
        ' R2 is the share of the possible log-likelihood gain that was achieved. For example,
        ' LogLike0 -100, LogLikeMax -60 and LLBest -70 give 30/40 = 0.75. It is set to 0 when
        ' LogLike0 is not below LogLikeMax, which also avoids dividing by zero.
        If SSm.LogLike0 < SSm.LogLikeMax Then
          SSm.R2 = Abs((SM.LLBest - SSm.LogLike0) / Abs(SSm.LogLikeMax - SSm.LogLike0))
          SM.R2 = SSm.R2
        Else
          SSm.R2 = 0.0
          SM.R2 = 0.0
        End If
      End If

    End Sub

    ''' <summary>
    ''' Declares nine output items and their column counts to the shared storage, and builds their
    ''' column labels.
    ''' </summary>
    Private Sub PrepareOutputTables(ByRef SSm As GeoRegSumType)

      Dim Col, I As Integer
      Dim YName As String
      Dim XLab(), YLab() As String
      Dim TempMat(9) As Integer
      Dim NumRes As Integer

      ' TempMat(I) is the column count for item I. Item 8 has one column per non-intercept X, item
      ' 9 one per X, and all others have one.
      For I = 1 To 9
        Select Case I
          Case 8
            TempMat(I) = SSm.Mdl.NumXs - SSm.Mdl.Intercept
          Case 9
            TempMat(I) = SSm.Mdl.NumXs
          Case Else
            TempMat(I) = 1
        End Select
      Next

      NumRes = 0
      YName = ProcDataHelpers.FormatValueLabel(NumRes, 0, 0, SSm.YVarNo)
      ReDim XLab(9)
      ReDim YLab(9)
      XLab(2) = StringTable.ReadString(1113338)
      XLab(3) = StringTable.ReadString(1113363)
      XLab(4) = StringTable.ReadString(1113390)

      ' The item 8 labels join one piece per non-intercept X, in X order.
      For Col = 1 To SSm.Mdl.NumXs - SSm.Mdl.Intercept
        XLab(8) = XLab(8) & StringTable.ReadString(989400) & SSm.Mdl.XLab(Col) & StringTable.ReadString(279731)
        YLab(8) = YLab(8) & PanelObjects(52).LblCaptionOut & StringTable.ReadString(437982) & SSm.Mdl.XLab(Col) & StringTable.ReadString(279731)
      Next

      ' The item 9 labels cover every X. With an intercept, Col - Intercept reads the model's XLab
      ' starting from index 0.
      For Col = 1 To SSm.Mdl.NumXs
        XLab(9) = XLab(9) & StringTable.ReadString(1113417) & SSm.Mdl.XLab(Col - SSm.Mdl.Intercept) & StringTable.ReadString(279731)
        YLab(9) = YLab(9) & PanelObjects(195).LblCaptionOut & StringTable.ReadString(437982) & SSm.Mdl.XLab(Col - SSm.Mdl.Intercept) & StringTable.ReadString(279731)
      Next

      ' The item list pairs with TempMat by position, so the ninth entry gets NumXs columns.
      Call GlobalSettings.CurrentProcDataStorage.InitializeStorage( _
        New Integer() {53, 57, 55, 56, 54, 58, 59, 52, 195}, _
        TempMat, 1, "", "", 281, 282, 283, 284, 285, _
        286, 287, 288, XLab, YLab, Nothing, PanelObjects, "")
      ' A storage error is copied onto SSm so the caller's FormError check halts the run.
      If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then SSm.FormError = GlobalSettings.CurrentProcDataStorage.FormError

    End Sub

    ''' <summary>
    ''' Writes results for each row, plus the coefficient covariance, into the items the storage
    ''' marks active, using the fit held in SM.
    ''' </summary>
    Private Sub WriteConfidenceIntervals( _
    ByRef SSm As GeoRegSumType, _
    ByRef SM As GeoSubModelType)

      Dim I, J, N, K As Integer
      Dim StErr As Double
      Dim UH, LH As Double

      If Not GlobalSettings.CurrentProcDataStorage.Active Then Exit Sub

      For I = 1 To SSm.NumRows.Total

        ' Cancellation is checked every 50 rows rather than on every row.
        If I Mod 50 = 0 Then
          ChartHelpers.PollForCancel()
        End If

        If SSm.NumRows.Total > 0 Then
          With ObservationRows(I)
            ' The variance is the quadratic form of the row's UpperBounds vector with HessInv,
            ' taken over the IXD columns only. Abs keeps Sqrt from seeing a slightly negative
            ' result.
            Call MatrixRoutines.SumIndexedQuadratic(SM.NumActiveXs, SM.IXD, .UpperBounds, SM.HessInv, ModelVariance)
            StErr = Sqrt(Abs(ModelVariance))
            ' The bounds scale with the prediction. For example, Upper 2, StErr 0.1 and ZAlpha
            ' 1.96 give UH 1.608 and LH 2.392.
            UH = .Upper - SSm.ZAlpha * .Upper * StErr
            LH = .Upper + SSm.ZAlpha * .Upper * StErr

            For J = 1 To GlobalSettings.CurrentProcDataStorage.NumItemsAvailable
              If GlobalSettings.CurrentProcDataStorage.ItemIsActive(J) Then
                Select Case J
                  Case 1
                    ProcDataHelpers.StoreDouble(.Upper, I, J, 0)
                  Case 2
                    ' The scaled standard error is written only for positive predictions; other
                    ' rows leave item 2 unwritten.
                    If .Upper > 0 Then
                      ProcDataHelpers.StoreDouble(.Upper * StErr, I, J, 0)
                    End If
                  Case 3
                    ProcDataHelpers.StoreDouble(UH, I, J, 0)
                  Case 4
                    ProcDataHelpers.StoreDouble(LH, I, J, 0)
                  Case 5
                    ' Items 5 to 7 get real values only for rows where Group, Mode and Flag are
                    ' all 0. Other rows get -1.7E+308.
                    If .Group = 0 And .Mode = 0 And .Flag = 0 Then
                      ProcDataHelpers.StoreDouble(.Rho, I, J, 0)
                    Else
                      ProcDataHelpers.StoreDouble(-1.7E+308, I, J, 0)
                    End If
                  Case 6
                    If .Group = 0 And .Mode = 0 And .Flag = 0 Then
                      ProcDataHelpers.StoreDouble(.Gamma, I, J, 0)
                    Else
                      ProcDataHelpers.StoreDouble(-1.7E+308, I, J, 0)
                    End If
                  Case 7
                    If .Group = 0 And .Mode = 0 And .Flag = 0 Then
                      ' Delta is computed from the first coefficient and is also saved back onto
                      ' the row.
                      .Delta = ComputeSkewCorrection(SM.Beta(0), .Upper, .Margin)
                      ProcDataHelpers.StoreDouble(.Delta, I, J, 0)
                    Else
                      ProcDataHelpers.StoreDouble(-1.7E+308, I, J, 0)
                    End If
                  Case 8
                    ' Item 8 stores the non-intercept covariates at offsets starting from 0.
                    ' Adding Intercept to N skips the intercept slot.
                    For N = 1 To SSm.Mdl.NumXs - SSm.Mdl.Intercept
                      ProcDataHelpers.StoreDouble(.UpperBounds(N + SSm.Mdl.Intercept), I, J, N - 1)
                    Next
                End Select
              End If
            Next

          End With
        End If

      Next

      'Covariance Matrix
      If GlobalSettings.CurrentProcDataStorage.ItemIsActive(9) Then
        ' Item 9 holds the full coefficient covariance. Row K goes to storage row K, and column N
        ' goes to offset N-1.
        For K = 1 To SSm.Mdl.NumXs
          For N = 1 To SSm.Mdl.NumXs
            ProcDataHelpers.StoreDouble(SM.HessInv(K, N), K, 9, N - 1)
          Next
        Next
      End If

    End Sub

  End Class
End Namespace
