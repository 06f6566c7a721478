' Computes fit statistics and per-observation prediction bands for a model whose prediction is a
' ratio of two weighted sums of transformed ObsY terms, with -1.7E+308 used throughout as the
' marker for a value that cannot be obtained. ComputeFitStatistics walks observations 1..NumObs
' through ComputeResidual to accumulate error and total sums of squares. WriteResults walks them
' through ComputeObservation, which evaluates the model at a scratch slot and calls
' ComputeStandardError for a gradient-based standard error. The methods share state through
' fields: CurObs selects the observation that EvaluateCurrent and ComputeModelValue read, and
' ConfidenceLevel carries each prediction back to the caller.
Namespace Reporting
Partial Friend NotInheritable Class ModelFitter2

#Region " EvaluateCurrent: "

   ''' <summary>
   ''' Marks the prediction unavailable when the current ObsY is missing, so ComputeModelValue never
   ''' passes the marker itself to TransformValue.
   ''' </summary>
   Private Sub EvaluateCurrent()
      If ObsY(CurObs) = -1.7E+308 Then
         ConfidenceLevel = -1.7E+308
         Exit Sub
      End If

      Call ComputeModelValue()
   End Sub

#End Region
#Region " ComputeResidual: "

   ''' <summary>
   ''' Computes the residual for observation CurObs on the transformed scale (PrevPredicted, also
   ''' kept in ObsPredicted) and on the back-transformed scale (ObsWeights), marking whichever
   ''' cannot be formed.
   ''' </summary>
   Private Sub ComputeResidual()
      ResultCode = 0
      If ObsY(CurObs) = -1.7E+308 Then
         ResultCode = 1
      End If

      If ResultCode = 1 Then
         ConfidenceLevel = -1.7E+308
         PrevPredicted = -1.7E+308
         ObsPredicted(CurObs) = -1.7E+308
         ObsWeights(CurObs) = -1.7E+308
         ResultBuffer(CurObs) = -1.7E+308
         Exit Sub
      End If

      Call ComputeModelValue()

      ' A missing ObsXs or an unobtainable prediction leaves no residual; ComputeFitStatistics
      ' tests PrevPredicted to skip such observations.
      If ObsXs(CurObs) = -1.7E+308 Or ConfidenceLevel = -1.7E+308 Then
         PrevPredicted = -1.7E+308
         ErrVariance = -1.7E+308
         ObsWeights(CurObs) = -1.7E+308
         ObsPredicted(CurObs) = -1.7E+308
      Else
         PrevPredicted = ObsXs(CurObs) - ConfidenceLevel
         ObsPredicted(CurObs) = PrevPredicted
         ' ObsWeights starts as the marker and becomes back-transformed prediction minus
         ' back-transformed ObsXs only when both back-transforms succeed; e.g. 5.0 and 4.2 give
         ' 0.8.
         ErrVariance = FitRoutines.BackTransformY(Fit.FPT.YTransNo, ConfidenceLevel)
         ObsWeights(CurObs) = -1.7E+308
         If ErrVariance <> -1.7E+308 Then
            ObsWeights(CurObs) = ErrVariance
            ErrVariance = FitRoutines.BackTransformY(Fit.FPT.YTransNo, ObsXs(CurObs))
            If ErrVariance <> -1.7E+308 Then
               ObsWeights(CurObs) = ObsWeights(CurObs) - ErrVariance
            Else
               ObsWeights(CurObs) = -1.7E+308
            End If
         End If
      End If

      ' ZeroCount is 1 only during the ComputeFitStatistics loop, so WorkVector is filled only
      ' then, with the back-transformed ObsXs or the marker; the early exit above leaves
      ' WorkVector untouched for a missing ObsY.
      If ZeroCount = 1 Then
         WorkVector(CurObs) = ErrVariance
      End If
   End Sub

#End Region
#Region " ComputeModelValue: "

   Private Sub ComputeModelValue()
      ' *****************************************************************************
      ' * Description  : Get the Predicted Value
      ' *                Because of involved functions the prediction
      ' *                may not be obtainable
      ' *****************************************************************************

      Dim Disturbance As Integer
      Dim NumDenom As Double

      ' TempSum is the numerator and CurrentValue the denominator, which starts at 1; parameter
      ' LineCount maps through Model1 to term column ColumnCount, columns up to 5 feeding the
      ' numerator and higher columns the denominator. Example: Beta 2, 3, 0.5 with columns 1 and 6
      ' whose transformed values are 4 and 2 gives (2+3*4)/(1+0.5*2) = 7.
      TempSum = Fit.FPT.Beta(1)

      CurrentValue = 1

      Disturbance = 0

      ' * Build Predicted from Beta times Function Value
      For LineCount = 2 To Fit.FPT.NumParms
         IterCount = LineCount - 1
         ColumnCount = Fit.FPT.Model1(IterCount)
         NumDenom = CurveModels.TransformValue(Fit.FPT.Inn(ColumnCount), _
                                ObsY(CurObs), _
                                Fit.FPT.Add(ColumnCount), Fit.FPT.Mult(ColumnCount))

         ' One failed transform marks the whole prediction, though the loop still runs to the end.
         If NumDenom = -1.7E+308 Then
            Disturbance = 1
         Else
            If ColumnCount <= 5 Then
               TempSum = TempSum + NumDenom * Fit.FPT.Beta(LineCount)
            Else
               CurrentValue = CurrentValue + NumDenom * Fit.FPT.Beta(LineCount)
            End If
         End If
      Next

      ' A zero denominator also yields the marker instead of a division.
      If (Math.Abs(CurrentValue) > 0) And Disturbance = 0 Then
         ConfidenceLevel = TempSum / CurrentValue
      Else
         ConfidenceLevel = -1.7E+308
      End If
   End Sub

#End Region
#Region " WriteResults: "

   ''' <summary>
   ''' For each observation, stores the active output items: item 1 the prediction, 2 the lower
   ''' band, 3 the upper band and 4 the observed value minus the prediction, all on the
   ''' back-transformed scale; then writes the report header.
   ''' </summary>
   Private Sub WriteResults()
      Call InitializeProcData()

      ' Nothing is stored if storage setup reported an error or output storage is inactive.
      If ErrorMessage <> "" Then
         Exit Sub
      End If

      If Not GlobalSettings.CurrentProcDataStorage.Active Then
         Exit Sub
      End If

      For SpareIndex = 1 To Fit.FPT.NumObs
         Call ComputeObservation()

         If SpareIndex Mod 100 = 0 Then
            ChartHelpers.PollForCancel()
         End If

         For TermIndex = 1 To GlobalSettings.CurrentProcDataStorage.NumItemsAvailable
            If GlobalSettings.CurrentProcDataStorage.ItemIsActive(TermIndex) Then
               Select Case TermIndex
                  Case 1
                     ProcDataHelpers.StoreDouble(ConfidenceLevel, SpareIndex, TermIndex, 0)
                  Case 2
                     ProcDataHelpers.StoreDouble(MinLambda, SpareIndex, TermIndex, 0)
                  Case 3
                     ProcDataHelpers.StoreDouble(SSScale, SpareIndex, TermIndex, 0)
                  Case 4
                     ProcDataHelpers.StoreDouble(PrevSSE, SpareIndex, TermIndex, 0)
               End Select
            End If
         Next
      Next

      ProcDataHelpers.WriteReportHeader(Panel, HeStatus, "")
   End Sub

   ''' <summary>
   ''' Only title slots 2 and 3 are filled; any storage error text is copied to ErrorMessage for
   ''' WriteResults to check.
   ''' </summary>
   Private Sub InitializeProcData()
      Dim Titles(4) As String
      Titles(2) = StringTable.ReadString(935436)
      Titles(3) = StringTable.ReadString(935471)

      With GlobalSettings.CurrentProcDataStorage
         .InitializeStorage(New Integer() {167, 168, 169, 170}, Nothing, 1, "", "", 171, 172, 173, 174, 175, 176, 177, 178, Titles, Nothing, Nothing, PanelObjects, "")
      End With

      If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then
         ErrorMessage = GlobalSettings.CurrentProcDataStorage.FormError
      End If
   End Sub

   Private Sub ComputeObservation()
      Mean = FitRoutines.BackTransformY(Fit.FPT.YTransNo, ObsXs(SpareIndex))

      If ObsY(SpareIndex) <> -1.7E+308 Then
         ' Slot 0 of ObsY and of the WorkMatrix column serves as scratch: the value and its powers
         ' 2..MaxPower go there and the model is evaluated at CurObs = 0, while
         ' ComputeFitStatistics only uses slots from 1.
         CurObs = 0
         ObsY(0) = ObsY(SpareIndex)
         Damping = ObsY(CurObs)
         For AltIndex = 2 To Fit.FPT.MaxPower
            Damping = Damping * ObsY(CurObs)
            WorkMatrix(AltIndex, CurObs) = Damping
         Next

         Call ComputeStandardError()

         ConfidenceLevel = ErrScale
         ScaleZ = FitRoutines.BackTransformY(Fit.FPT.XTransNo, ObsY(SpareIndex))

         If ConfidenceLevel <> -1.7E+308 Then
            ' The half-width is TV times the standard error on the transformed scale; e.g.
            ' prediction 10, TV 2 and ScaleFactor 1.5 give bounds 7 and 13 before
            ' back-transforming.
            ResidualPower = Fit.FPT.TV * ScaleFactor
            SSScale = ConfidenceLevel + ResidualPower
            MinLambda = ConfidenceLevel - ResidualPower
            ConfidenceLevel = FitRoutines.BackTransformY(Fit.FPT.YTransNo, ConfidenceLevel)
            MinLambda = FitRoutines.BackTransformY(Fit.FPT.YTransNo, MinLambda)
            SSScale = FitRoutines.BackTransformY(Fit.FPT.YTransNo, SSScale)

            If TermTotal <> 0 Then
               ConfidenceLevel = FitRoutines.ApplyBiasTransform(Fit.FPT.YTransNo, ConfidenceLevel, Fit.FPT.Sgm2, Fit.FPT.LogSgm2)
               MinLambda = FitRoutines.ApplyBiasTransform(Fit.FPT.YTransNo, MinLambda, Fit.FPT.Sgm2, Fit.FPT.LogSgm2)
               SSScale = FitRoutines.ApplyBiasTransform(Fit.FPT.YTransNo, SSScale, Fit.FPT.Sgm2, Fit.FPT.LogSgm2)
            End If

            ' A decreasing back-transform can reverse the bounds, so the swap keeps SSScale as the
            ' upper and MinLambda as the lower value.
            If SSScale < MinLambda Then
               SpecialFunctions.Swap(SSScale, MinLambda)
            End If

            If Not (Mean = -1.7E+308) And Not (ConfidenceLevel = -1.7E+308) Then
               PrevSSE = Mean - ConfidenceLevel
            Else
               PrevSSE = -1.7E+308
            End If
         Else
            PrevSSE = -1.7E+308
            SSScale = -1.7E+308
            MinLambda = -1.7E+308
         End If
      Else
         ScaleZ = -1.7E+308
         SSScale = -1.7E+308
         MinLambda = -1.7E+308
         PrevSSE = -1.7E+308
         ConfidenceLevel = -1.7E+308
      End If
   End Sub

#End Region
#Region " ComputeStandardError: "

   Private Sub ComputeStandardError()
      ' *****************************************************************************
      ' * Description  : Approximates the Gradient
      ' *****************************************************************************

      If (Fit.FPT.NumParms > 0) Then

         ' * Perturb the Coefficient to Get a Numerical Derivative for the Gradient
         For ColumnIndex = 1 To Fit.FPT.NumParms

            ' Parameters with FixedBound of 0, or whose base or perturbed prediction fails, keep a
            ' zero gradient and add nothing to the variance below.
            Fit.FPT.Gradient(ColumnIndex) = 0
            If (Fit.FPT.FixedBound(ColumnIndex) <> 0) Then

               '  For each parameter
               Call EvaluateCurrent()
               ' ErrScale keeps the unperturbed prediction, which ComputeObservation uses as the
               ' band centre.
               ErrScale = ConfidenceLevel

               If (ErrScale <> -1.7E+308) Then

                  ' * Perturb the Parameter
                  LambdaScale = Fit.FPT.Beta(ColumnIndex)
                  ' The step scales with the parameter's size and stays nonzero at Beta 0 for
                  ' positive DerivStep; e.g. DerivStep 0.001 and Beta 2 give 0.001*2.001 =
                  ' 0.002001.
                  [Step] = Fit.FPT.DerivStep * (Math.Abs(LambdaScale) + Fit.FPT.DerivStep)
                  Fit.FPT.Beta(ColumnIndex) = Fit.FPT.Beta(ColumnIndex) + [Step]

                  Call EvaluateCurrent()

                  ' * Estimate the Derivative
                  If ConfidenceLevel <> -1.7E+308 Then
                     Fit.FPT.Gradient(ColumnIndex) = (ConfidenceLevel - ErrScale) / [Step]
                  End If

                  ' * Restore Parameter
                  Fit.FPT.Beta(ColumnIndex) = LambdaScale
               End If

            End If
         Next

         ' * Estimate Std Error of Prediction from Gradient
         LastDenom = 1.0
         ' Builds LastDenom = 1 + g'Cg with CorrInv as C, so ScaleFactor = SdErr*sqrt(1 + g'Cg);
         ' the leading 1 adds one unit of SdErr squared to the parameter-driven part.
         For DigitCount = 1 To Fit.FPT.NumParms
            For ColumnIndex = 1 To Fit.FPT.NumParms
               LastDenom = LastDenom + (Fit.FPT.Gradient(ColumnIndex) * Fit.FPT.Gradient(DigitCount) * Fit.FPT.CorrInv(DigitCount, ColumnIndex))
            Next ColumnIndex
         Next DigitCount

         ScaleFactor = Fit.FPT.SdErr * Math.Sqrt(LastDenom)

      Else

         ' With no parameters there is no gradient, so the standard error is SdErr alone.
         Call EvaluateCurrent()
         ErrScale = ConfidenceLevel
         ScaleFactor = Fit.FPT.SdErr

      End If

   End Sub

#End Region
#Region "     ComputeFitStatistics"

   Private Sub ComputeFitStatistics()
      ' *****************************************************************************
      ' * Name         : ComputeFitStatistics
      ' * Description  : Error Sum of Squares & Corrected Total Sum of Squares
      ' *****************************************************************************

      Fit.FPT.SSError = 0

      Fit.FPT.CantCompute = 0

      Fit.FPT.NumNmObs = 0
      TotalSS = 0
      Spread = 0
      ' ZeroCount = 1 tells ComputeResidual to fill WorkVector during this pass; it is cleared
      ' after the loop.
      ZeroCount = 1

      For CurObs = 1 To Fit.FPT.NumObs
         If (CurObs Mod 50 = 0) Then
            ChartHelpers.PollForCancel()
         End If

         Call ComputeResidual()

         ' Only observations with a transformed residual count; SSError sums squared transformed
         ' residuals, while Spread and TotalSS sum ObsXs and its square.
         If PrevPredicted <> -1.7E+308 Then
            Fit.FPT.NumNmObs = Fit.FPT.NumNmObs + 1
            Fit.FPT.SSError = Fit.FPT.SSError + PrevPredicted * PrevPredicted
            Spread = Spread + ObsXs(CurObs)
            TotalSS = TotalSS + (ObsXs(CurObs) * ObsXs(CurObs))

         End If

      Next CurObs

      ZeroCount = 0

      ' Corrected total sum of squares is sum of squares minus squared sum over n; e.g. ObsXs 1,
      ' 2, 3 give 14 - 36/3 = 2. With no usable observations CtotalSS keeps its previous value.
      If (Fit.FPT.NumNmObs > 0) Then
         Fit.FPT.CtotalSS = TotalSS - Spread * Spread / Fit.FPT.NumNmObs
      End If

   End Sub

#End Region

End Class
End Namespace
