' Produces per-observation fitted values, residuals and prediction limits for a rational curve fit
' whose parameters are held in Fit.FPT. ComputeEstimate evaluates the model at
' TransformedX(ObsLoopIndex), so callers set ObsLoopIndex (a row, or slot 0 as scratch) first.
' ComputeGradients wraps it with finite-difference gradients to get a prediction standard error.
' ComputeSummaryStatistics runs UpdateResiduals over every observation to build sums of squares,
' while ProcessObservations drives ComputeObservation row by row and stores the results. The value
' -1.7E+308 acts as a marker that propagates: a marked input leaves the dependent outputs marked.
Imports System.Math
Namespace Reporting
    Partial Friend NotInheritable Class NonlinearFitter2
        ''' <summary>
        ''' Keeps ComputeEstimate from running on a marked x slot; ComputeGradients uses this for
        ''' both its base and its stepped evaluation.
        ''' </summary>
        Private Sub GuardedEvaluate()
            If TransformedX(ObsLoopIndex) = -1.7E+308 Then
                Estimate = -1.7E+308
            Else
                ComputeEstimate()
            End If
        End Sub
        ''' <summary>
        ''' Stores the transformed-scale residual y − estimate in LastObsValue and ObsValues, and
        ''' BackTransformY(estimate) − BackTransformY(y) in ObsWeights. Each is the marker when
        ''' either side is. Example: transformed y 5 and estimate 4.5 give a residual of 0.5.
        ''' </summary>
        Private Sub UpdateResiduals()
            XMissing = 0
            If TransformedX(ObsLoopIndex) = -1.7E+308 Then
                XMissing = 1
            End If
            If XMissing = 1 Then
                Estimate = -1.7E+308
                LastObsValue = -1.7E+308
                ObsValues(ObsLoopIndex) = -1.7E+308
                ObsWeights(ObsLoopIndex) = -1.7E+308
                RawY(ObsLoopIndex) = -1.7E+308
                ' Leaving here means SpareVector1 is not written for this observation, even when
                ' ObsSkipped is 1.
                Exit Sub
            End If
            ComputeEstimate()
            If TransformedY(ObsLoopIndex) = -1.7E+308 Or Estimate = -1.7E+308 Then
                LastObsValue = -1.7E+308
                SpareValue9 = -1.7E+308
                ObsWeights(ObsLoopIndex) = -1.7E+308
                ObsValues(ObsLoopIndex) = -1.7E+308
            Else
                LastObsValue = TransformedY(ObsLoopIndex) - Estimate
                ObsValues(ObsLoopIndex) = LastObsValue
                SpareValue9 = FitRoutines.BackTransformY(Fit.FPT.YTransNo, Estimate)
                ObsWeights(ObsLoopIndex) = -1.7E+308
                ' SpareValue9 is reused: first it holds the back-transformed estimate, then the
                ' back-transformed y, and that second value (or the marker) is what reaches
                ' SpareVector1.
                If SpareValue9 <> -1.7E+308 Then
                    ObsWeights(ObsLoopIndex) = SpareValue9
                    SpareValue9 = FitRoutines.BackTransformY(Fit.FPT.YTransNo, TransformedY(ObsLoopIndex))
                    If SpareValue9 <> -1.7E+308 Then
                        ObsWeights(ObsLoopIndex) = ObsWeights(ObsLoopIndex) - SpareValue9
                    Else
                        ObsWeights(ObsLoopIndex) = -1.7E+308
                    End If
                End If
            End If
            ' ObsSkipped is 1 only inside ComputeSummaryStatistics' loop, so SpareVector1 is
            ' filled there and not on other calls.
            If ObsSkipped = 1 Then
                SpareVector1(ObsLoopIndex) = SpareValue9
            End If
        End Sub
        ''' <summary>
        ''' Numerator is Beta(1) plus Beta(j)·term for model indices up to 5; Denominator is 1 plus
        ''' Beta(j)·term for higher indices. Example: Beta = (2, 3, 0.5) with terms 4 (index 2) and
        ''' 2 (index 6) gives 14 / 2 = 7.
        ''' </summary>
        Private Sub ComputeEstimate()
            Numerator = Fit.FPT.Beta(1)
            Denominator = 1.0#
            Dim ExclusionFlag As Integer = 0
            Dim TermValue As Double
            For SpareInt7 = 2 To Fit.FPT.NumParms
                SpareInt8 = SpareInt7 - 1
                SpareInt6 = Fit.FPT.Model1(SpareInt8)
                TermValue = CurveModels.TransformValue(Fit.FPT.Inn(SpareInt6), TransformedX(ObsLoopIndex), Fit.FPT.Add(SpareInt6), Fit.FPT.Mult(SpareInt6))
                ' A single marked term marks the whole estimate, though the loop still finishes.
                If TermValue = -1.7E+308 Then
                    ExclusionFlag = 1
                Else
                    If SpareInt6 <= 5 Then
                        Numerator += TermValue * Fit.FPT.Beta(SpareInt7)
                    Else
                        Denominator += (TermValue * Fit.FPT.Beta(SpareInt7))
                    End If
                End If
            Next SpareInt7
            ' A zero denominator or any marked term yields the marker instead of a division.
            If Abs(Denominator) > 0 And ExclusionFlag = 0 Then
                Estimate = Numerator / Denominator
            Else
                Estimate = -1.7E+308
            End If
        End Sub
        Private Sub ProcessObservations()
            RegisterColumns()
            ' No rows are touched when column registration failed or the storage is inactive.
            If ErrorMessage <> "" Then Exit Sub
            If GlobalSettings.CurrentProcDataStorage.Active = False Then Exit Sub
            For RowNo = 1 To Fit.FPT.NumObs
                ComputeObservation()
                ' Items 1 to 4 receive the estimate, lower limit, upper limit and residual; other
                ' item numbers are not written.
                For ParamIndex = 1 To GlobalSettings.CurrentProcDataStorage.NumItemsAvailable
                    If GlobalSettings.CurrentProcDataStorage.ItemIsActive(ParamIndex) = True Then
                        If ParamIndex = 1 Then
                            ProcDataHelpers.StoreDouble(Estimate, RowNo, ParamIndex, 0)
                        ElseIf ParamIndex = 2 Then
                            ProcDataHelpers.StoreDouble(LowerLimit, RowNo, ParamIndex, 0)
                        ElseIf ParamIndex = 3 Then
                            ProcDataHelpers.StoreDouble(UpperLimit, RowNo, ParamIndex, 0)
                        ElseIf ParamIndex = 4 Then
                            ProcDataHelpers.StoreDouble(Residual, RowNo, ParamIndex, 0)
                        End If
                    End If
                Next ParamIndex
            Next RowNo
            ' Written once, after all rows are stored.
            ProcDataHelpers.WriteReportHeader(OwnerPanel, ReportSession, "")
        End Sub
        ''' <summary>
        ''' Only captions 2 and 3 are filled; the others stay Nothing. Any storage error is copied
        ''' into ErrorMessage, which ProcessObservations checks.
        ''' </summary>
        Private Sub RegisterColumns()
            Dim ColumnCaptions(4) As String
            ColumnCaptions(2) = StringTable.ReadString(935436)
            ColumnCaptions(3) = StringTable.ReadString(935471)
            GlobalSettings.CurrentProcDataStorage.InitializeStorage({167, 168, 169, 170}, Nothing, 1, "", "", 171, 172, 173, 174, 175, 176, 177, 178, ColumnCaptions, Nothing, Nothing, PanelObjects, "")
            If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then
                ErrorMessage = GlobalSettings.CurrentProcDataStorage.FormError
            End If
        End Sub
        Private Sub ComputeObservation()
            ObservedY = FitRoutines.BackTransformY(Fit.FPT.YTransNo, TransformedY(RowNo))
            If TransformedX(RowNo) <> -1.7E+308 Then
                'reset counter
                ObsLoopIndex = 0
                ' Slot 0 is scratch, so ComputeEstimate can evaluate this row without overwriting
                ' the row's own entries.
                TransformedX(0) = TransformedX(RowNo)
                PowerOfX = TransformedX(ObsLoopIndex)
                ' Sets XPowers(k, 0) = x^k from k = 2 up; for example, x = 2 with MaxPower 3 gives
                ' 4 and 8. The loop does not run when MaxPower is below 2.
                For PowerIndex = 2 To Fit.FPT.MaxPower
                    PowerOfX *= TransformedX(ObsLoopIndex)
                    XPowers(PowerIndex, ObsLoopIndex) = PowerOfX
                Next
                ComputeGradients()
                Estimate = BaseEstimate
                SpareValue8 = FitRoutines.BackTransformY(Fit.FPT.XTransNo, TransformedX(RowNo))
                If Estimate <> -1.7E+308 Then
                    ' The limits are symmetric in the transformed scale. Each end is then
                    ' back-transformed separately, so they need not stay symmetric about the
                    ' estimate.
                    HalfWidth = Fit.FPT.TV * PredictionStdErr
                    UpperLimit = Estimate + HalfWidth
                    LowerLimit = Estimate - HalfWidth
                    Estimate = FitRoutines.BackTransformY(Fit.FPT.YTransNo, Estimate)
                    LowerLimit = FitRoutines.BackTransformY(Fit.FPT.YTransNo, LowerLimit)
                    UpperLimit = FitRoutines.BackTransformY(Fit.FPT.YTransNo, UpperLimit)
                    ' The bias adjustment is applied only when _rowCount is nonzero, using Sgm2
                    ' and LogSgm2.
                    If _rowCount <> 0 Then
                        Estimate = FitRoutines.ApplyBiasTransform(Fit.FPT.YTransNo, Estimate, Fit.FPT.Sgm2, Fit.FPT.LogSgm2)
                        LowerLimit = FitRoutines.ApplyBiasTransform(Fit.FPT.YTransNo, LowerLimit, Fit.FPT.Sgm2, Fit.FPT.LogSgm2)
                        UpperLimit = FitRoutines.ApplyBiasTransform(Fit.FPT.YTransNo, UpperLimit, Fit.FPT.Sgm2, Fit.FPT.LogSgm2)
                    End If
                    ' A decreasing back-transform reverses the ends; swapping keeps LowerLimit ≤
                    ' UpperLimit.
                    If UpperLimit < LowerLimit Then
                        SpecialFunctions.Swap(UpperLimit, LowerLimit)
                    End If
                    If ObservedY <> -1.7E+308 And Estimate <> -1.7E+308 Then
                        ' The residual is taken on the original scale, after any bias adjustment.
                        Residual = ObservedY - Estimate
                    Else
                        Residual = -1.7E+308
                    End If
                Else
                    Residual = -1.7E+308
                    UpperLimit = -1.7E+308
                    LowerLimit = -1.7E+308
                End If
            Else
                SpareValue8 = -1.7E+308
                UpperLimit = -1.7E+308
                LowerLimit = -1.7E+308
                Residual = -1.7E+308
                Estimate = -1.7E+308
            End If
        End Sub
        ''' <summary>
        ''' Mirrors ComputeObservation for an x read from Fit.XVals(RowNo) and used directly as the
        ''' transformed x. It builds no power table, applies no bias adjustment and computes no
        ''' residual.
        ''' </summary>
        Private Sub ComputeFromXValue()
            Dim XValue As Object = Fit.XVals(RowNo)
            If XValue <> -1.7E+308 Then
                ObsLoopIndex = 0
                TransformedX(0) = CDbl(XValue)
                PowerOfX = TransformedX(ObsLoopIndex)
                ComputeGradients()
                Estimate = BaseEstimate
                SpareValue8 = CDbl(XValue)
                If Estimate <> -1.7E+308 Then
                    HalfWidth = Fit.FPT.TV * PredictionStdErr
                    UpperLimit = Estimate + HalfWidth
                    LowerLimit = Estimate - HalfWidth
                    Estimate = FitRoutines.BackTransformY(Fit.FPT.YTransNo, Estimate)
                    LowerLimit = FitRoutines.BackTransformY(Fit.FPT.YTransNo, LowerLimit)
                    UpperLimit = FitRoutines.BackTransformY(Fit.FPT.YTransNo, UpperLimit)
                    If UpperLimit < LowerLimit Then
                        SpecialFunctions.Swap(UpperLimit, LowerLimit)
                    End If
                Else
                    UpperLimit = -1.7E+308
                    LowerLimit = -1.7E+308
                End If
            Else
                SpareValue8 = -1.7E+308
                UpperLimit = -1.7E+308
                LowerLimit = -1.7E+308
                Estimate = -1.7E+308
            End If
        End Sub
        ''' <summary>
        ''' Takes a forward difference per parameter with step DerivStep·(|b| + DerivStep); for
        ''' example, DerivStep 0.001 and b = 2 give a step of 0.002001.
        ''' </summary>
        Private Sub ComputeGradients()
            GuardedEvaluate()
            BaseEstimate = Estimate
            If Fit.FPT.NumParms > 0 Then
                For SpareInt45 = 1 To Fit.FPT.NumParms
                    Fit.FPT.Gradient(SpareInt45) = 0.0#
                    ' Parameters with FixedBound 0, and steps whose evaluation is marked, keep
                    ' gradient 0 and add nothing to the variance.
                    If Fit.FPT.FixedBound(SpareInt45) <> 0 Then
                        If BaseEstimate <> -1.7E+308 Then
                            BetaBeforeStep = Fit.FPT.Beta(SpareInt45)
                            ParamStep = (Fit.FPT.DerivStep * (Abs(BetaBeforeStep) + Fit.FPT.DerivStep))
                            ' Beta is changed in place and restored below, so the restore must
                            ' follow every stepped evaluation.
                            Fit.FPT.Beta(SpareInt45) += ParamStep
                            GuardedEvaluate()
                            If Estimate <> -1.7E+308 Then
                                Fit.FPT.Gradient(SpareInt45) = (Estimate - BaseEstimate) / ParamStep
                            End If
                            Fit.FPT.Beta(SpareInt45) = BetaBeforeStep
                        End If
                    End If
                Next SpareInt45
                ' VarianceFactor = 1 + gᵀ·CorrInv·g. Example: one gradient of 2 with CorrInv 0.25
                ' gives 2, so the standard error is SdErr·√2.
                VarianceFactor = 1.0#
                For SpareInt12 = 1 To Fit.FPT.NumParms
                    For SpareInt45 = 1 To Fit.FPT.NumParms
                        VarianceFactor += Fit.FPT.Gradient(SpareInt45) * Fit.FPT.Gradient(SpareInt12) * Fit.FPT.CorrInv(SpareInt12, SpareInt45)
                    Next SpareInt45
                Next SpareInt12
                PredictionStdErr = Fit.FPT.SdErr * Sqrt(VarianceFactor)
            Else
                PredictionStdErr = Fit.FPT.SdErr
            End If
        End Sub
        ''' <summary>
        ''' Recomputes SSError, NumNmObs and CtotalSS from the transformed y values of every
        ''' unmarked residual.
        ''' </summary>
        Private Sub ComputeSummaryStatistics()
            Fit.FPT.SSError = 0.0#
            Fit.FPT.CantCompute = 0
            Fit.FPT.NumNmObs = 0
            BaseSumSquares = 0.0#
            SumTransformedY = 0.0#
            ' Enables the SpareVector1 recording in UpdateResiduals for this loop only.
            ObsSkipped = 1
            For ObsLoopIndex = 1 To Fit.FPT.NumObs
                ' Checks for cancellation once every 50 observations.
                If ObsLoopIndex Mod 50 = 0 Then ChartHelpers.PollForCancel()
                UpdateResiduals()
                If LastObsValue <> -1.7E+308 Then
                    Fit.FPT.NumNmObs += 1
                    Fit.FPT.SSError = Fit.FPT.SSError + LastObsValue * LastObsValue
                    SumTransformedY = SumTransformedY + TransformedY(ObsLoopIndex)
                    BaseSumSquares = BaseSumSquares + TransformedY(ObsLoopIndex) * TransformedY(ObsLoopIndex)
                End If
            Next ObsLoopIndex
            ObsSkipped = 0
            ' With no usable observations, CtotalSS keeps its previous value and the division by
            ' zero is avoided.
            If Fit.FPT.NumNmObs <= 0 Then
                Exit Sub
            End If
            ' Corrected total sum of squares. Example: y = 1, 2, 3 give 14 − 36/3 = 2.
            Fit.FPT.CtotalSS = BaseSumSquares - SumTransformedY * SumTransformedY / Fit.FPT.NumNmObs
        End Sub
    End Class
End Namespace
