' Fits a Deming regression for one plot group, optionally reweighting it until the coefficients
' settle, and estimates its uncertainty by leave-one-out jackknife. The usual order is a full fit,
' then EstimateJackknifeErrors, then ComputeInferenceStats. EstimateJackknifeErrors refits a fresh
' clone once per deleted row through ComputeGroupEstimates or RunIterativeFit and stores each
' refit's coefficients in JackBeta. ComputeInferenceStats and the prediction routines later read
' JackBeta and BetaSE from the same Reg.Group(PlotIndex). Rows are 1-based, so a DeletedXRow of 0
' means no row is left out. Beta(0) is the intercept, Beta(1) the slope and Beta(2) the difference
' of the means, and -1.7E+308 marks missing or failed values.
Option Strict Off
Option Explicit On

Namespace Reporting
Module DemingJackknife
    ''' <summary>
    ''' Means come from the running sums SumY, SumX and SumWeights, so those sums must already match
    ''' the current Weights. A deleted row's contribution is subtracted rather than everything being
    ''' re-summed: with SumY=30, SumWeights=3 and a deleted row of weight 1 and y 12,
    ''' YMean=(30-12)/(3-1)=9.
    ''' </summary>
    Friend Sub ComputeGroupEstimates(ByVal PlotIndex As Integer, ByRef Reg As RegressionTypes.DemingRegType, Optional ByVal DeletedXRow As Integer = 0) 'Calculates the Deming Regression
        Dim i As Integer

        With Reg.Group(PlotIndex)

            If DeletedXRow = 0 Then
                .YMean = .SumY / .SumWeights
                .XMean = .SumX / .SumWeights
            Else
                .YMean = (.SumY - .Weights(DeletedXRow) * .YData(DeletedXRow)) / (.SumWeights - .Weights(DeletedXRow))
                .XMean = (.SumX - .Weights(DeletedXRow) * .XData(DeletedXRow)) / (.SumWeights - .Weights(DeletedXRow))
            End If

            ' Lambda is set after the means because the non-replicate error variance is derived
            ' from YMean and XMean.
            EstimateLambda(PlotIndex, Reg, DeletedXRow)

            .VarianceYY = 0
            .VarianceXX = 0
            .VarianceXY = 0

            ' The deleted row is skipped so these sums of squares match the leave-one-out means.
            ' They are left unnormalised, and the slope formula uses them only as ratios.
            For i = 1 To .SampleCount
                If i <> DeletedXRow Then
                    .VarianceYY = .VarianceYY + .Weights(i) * ((.YData(i) - .YMean) ^ 2)
                    .VarianceXX = .VarianceXX + .Weights(i) * ((.XData(i) - .XMean) ^ 2)
                    .VarianceXY = .VarianceXY + .Weights(i) * ((.YData(i) - .YMean) * (.XData(i) - .XMean))
                End If
            Next i

            'Calculate All Regression Parameters and R2
            If .VarianceXY <> 0 And .Lambda <> 0 Then
                ' Closed-form Deming slope. For example, Lambda=1, VarianceXX=VarianceYY=10 and
                ' VarianceXY=5 give (10-10+Sqrt(0+4*25))/(2*5)=1.
                .Beta(1) = (.Lambda * .VarianceYY - .VarianceXX + Math.Sqrt((.VarianceXX - .Lambda * .VarianceYY) ^ 2 + 4 * .Lambda * .VarianceXY ^ 2)) / (2 * .Lambda * .VarianceXY)
            Else
                ' A zero cross-product or zero Lambda would divide by zero, so the slope gets the
                ' sentinel and BetaError is raised, which makes RunIterativeFit stop.
                .Beta(1) = -1.7E+308
                .BetaError = True
            End If

            If .Beta(1) <> -1.7E+308 Then
                ' The fitted line passes through the weighted means.
                .Beta(0) = .YMean - .Beta(1) * .XMean
            Else
                .Beta(0) = -1.7E+308
                .BetaError = True
            End If

            ' Beta(2) depends only on the means, not on the slope, so it stays defined even when
            ' the slope fails.
            .Beta(2) = .YMean - .XMean

            If .VarianceYY > 0 And .VarianceXX > 0 Then
                .Corr = .VarianceXY / Math.Sqrt(.VarianceYY * .VarianceXX)
            Else
                ' Correlation is undefined when either variance is zero, so the sentinel is
                ' stored.
                .Corr = -1.7E+308
            End If

        End With

    End Sub
    ''' <summary>
    ''' Does one fit with the current weights, then loops. Each pass recomputes per-point weights
    ''' from the fitted points, rebuilds the sums, refits and copies the new Betas back. The loop
    ''' stops when all three Betas move less than ConvergenceZero or Iters passes MaxIters. Iters is
    ''' not reset here, so the caller must zero it first.
    ''' </summary>
    Friend Sub RunIterativeFit(ByVal PlotIndex As Integer, ByRef Reg As RegressionTypes.DemingRegType, Optional ByVal DeletedXRow As Integer = 0) 'Iterates Deming Regression

        Dim Converged As Boolean
        Dim i As Integer

        With Reg.Group(PlotIndex)
            ComputeGroupEstimates(PlotIndex, Reg, DeletedXRow)

            If .BetaError Then
                Exit Sub
            End If

            Dim TempConvCriteria(2) As Double
            Dim TempReg As RegressionTypes.DemingRegType
            ' The clone receives the new weights and sums, so Reg's own weights stay unchanged
            ' until the loop ends; each pass copies back only the Betas.
            TempReg = Reg.Clone

            Do
                .Iters = .Iters + 1
                If .Iters > Reg.MaxIters Then
                    Exit Do
                End If

                TempReg.Group(PlotIndex).SumWeights = 0
                TempReg.Group(PlotIndex).SumY = 0
                TempReg.Group(PlotIndex).SumX = 0

                For i = 1 To .SampleCount
                    ' The clone's Beta is the latest refit, and the group's Lambda is passed
                    ' explicitly.
                    ComputeFittedValues(i, TempReg.Group(PlotIndex), .Lambda)

                    ' Each weight is the inverse square of a Lambda-weighted average of the fitted
                    ' X and Y. For example, Xhat=4, Yhat=6 and Lambda=1 give an average of 5 and a
                    ' weight of 1/25=0.04.
                    TempReg.Group(PlotIndex).Weights(i) = ((TempReg.Group(PlotIndex).Xhat(i) + .Lambda * TempReg.Group(PlotIndex).Yhat(i)) / (1 + .Lambda)) ^ -2

                    TempReg.Group(PlotIndex).SumWeights = TempReg.Group(PlotIndex).SumWeights + TempReg.Group(PlotIndex).Weights(i)
                    ' Every row is summed, including a deleted one, because ComputeGroupEstimates
                    ' removes that row's contribution from the sums itself.
                    TempReg.Group(PlotIndex).SumY = TempReg.Group(PlotIndex).SumY + (.YData(i) * TempReg.Group(PlotIndex).Weights(i))
                    TempReg.Group(PlotIndex).SumX = TempReg.Group(PlotIndex).SumX + (.XData(i) * TempReg.Group(PlotIndex).Weights(i))
                Next i

                ComputeGroupEstimates(PlotIndex, TempReg, DeletedXRow)

                For i = 0 To 2

                    ' Convergence is measured as the absolute change of each coefficient between
                    ' passes.
                    TempConvCriteria(i) = Math.Abs(.Beta(i) - TempReg.Group(PlotIndex).Beta(i))
                    .Beta(i) = TempReg.Group(PlotIndex).Beta(i)

                Next i

                Converged = TempConvCriteria(0) < Reg.ConvergenceZero And TempConvCriteria(1) < Reg.ConvergenceZero And TempConvCriteria(2) < Reg.ConvergenceZero
            Loop Until Converged

            ' Weights are copied back only after the loop. An early exit on BetaError leaves the
            ' original weights in place.
            .Weights = TempReg.Group(PlotIndex).Weights

        End With

    End Sub
    ''' <summary>
    ''' Needs the full-data Beta already in the group. For each row i it refits a fresh clone
    ''' without i and records the pseudo-value n*Beta-(n-1)*Beta(-i). For example, n=4, Beta=2 and a
    ''' refit of 2.1 give 8-6.3=1.7. The standard error is then Sqrt(variance of the pseudo-values /
    ''' n). Jack_X, Jack_Y and Jack_R hold pseudo-values of Beta(0), Beta(1) and Beta(2)
    ''' respectively.
    ''' </summary>
    Friend Sub EstimateJackknifeErrors(ByVal PlotIndex As Integer, ByRef Reg As RegressionTypes.DemingRegType) 'Performs Jackknife Deming Regression
        Dim Jack_R() As Double
        Dim Jack_X() As Double
        Dim Jack_Y() As Double
        Dim SumX As Double 'Sums
        Dim SumY As Double
        Dim SumR As Double
        Dim JackPseudoValues_X As Double 'Average Pseudo-Values
        Dim JackPseudoValues_Y As Double
        Dim JackPseudoValues_R As Double
        Dim JackVariance_X As Double
        Dim JackSS_X As Double
        Dim JackVariance_Y As Double
        Dim JackSS_Y As Double
        Dim JackVariance_R As Double
        Dim JackSS_R As Double
        Dim i As Integer

        With Reg.Group(PlotIndex)
            ' Sized to SampleCount so indices match the 1-based rows; index 0 is unused.
            ReDim Jack_R(.SampleCount)
            ReDim Jack_X(.SampleCount)
            ReDim Jack_Y(.SampleCount)
            SumX = 0
            SumY = 0
            SumR = 0
            JackSS_X = 0
            JackSS_Y = 0
            JackSS_R = 0

            For i = 1 To .SampleCount
                ' A new clone for each row keeps one deletion's refit from carrying into the next.
                Dim RegTemp As RegressionTypes.DemingRegType = Reg.Clone

                ChartHelpers.PollForCancel()

                'Refit with row i left out
                Select Case Reg.Reg_Type

                    ' Any other Reg_Type leaves the clone's Betas equal to the full fit, so every
                    ' pseudo-value equals Beta and the standard errors come out zero.
                    Case RegressionTypes.RegressionKind.Ordinary
                        ComputeGroupEstimates(PlotIndex, RegTemp, i)

                    Case RegressionTypes.RegressionKind.Weighted
                        ' The clone inherits the full fit's iteration count, so it is zeroed to
                        ' give each deletion the full MaxIters budget.
                        RegTemp.Group(PlotIndex).Iters = 0
                        RunIterativeFit(PlotIndex, RegTemp, i)

                End Select

                'Perform Uncertainty Analytics
                .JackBeta(0, i) = RegTemp.Group(PlotIndex).Beta(0)
                .JackBeta(1, i) = RegTemp.Group(PlotIndex).Beta(1)
                .JackBeta(2, i) = RegTemp.Group(PlotIndex).Beta(2)

                Jack_X(i) = .SampleCount * .Beta(0) - (.SampleCount - 1) * .JackBeta(0, i)
                SumX = SumX + Jack_X(i)

                Jack_Y(i) = .SampleCount * .Beta(1) - (.SampleCount - 1) * .JackBeta(1, i)
                SumY = SumY + Jack_Y(i)

                Jack_R(i) = .SampleCount * .Beta(2) - (.SampleCount - 1) * .JackBeta(2, i)
                SumR = SumR + Jack_R(i)
            Next i

            JackPseudoValues_R = SumR / .SampleCount
            JackPseudoValues_X = SumX / .SampleCount
            JackPseudoValues_Y = SumY / .SampleCount

            For i = 1 To .SampleCount
                JackSS_X = JackSS_X + (Jack_X(i) - JackPseudoValues_X) ^ 2
                JackSS_Y = JackSS_Y + (Jack_Y(i) - JackPseudoValues_Y) ^ 2
                JackSS_R = JackSS_R + (Jack_R(i) - JackPseudoValues_R) ^ 2
            Next i

            'Uncertainty analytics
            JackVariance_R = JackSS_R / (.SampleCount - 1) 'Jackknife Variance
            JackVariance_X = JackSS_X / (.SampleCount - 1)
            JackVariance_Y = JackSS_Y / (.SampleCount - 1)
            .BetaSE(0) = Math.Sqrt(JackVariance_X / .SampleCount) 'Standard Error
            .BetaSE(1) = Math.Sqrt(JackVariance_Y / .SampleCount)
            .BetaSE(2) = Math.Sqrt(JackVariance_R / .SampleCount)

        End With

    End Sub
    ''' <summary>
    ''' Derives the X and Y error variances and sets Lambda to their ratio. With summarized input,
    ''' the squared deviations of each row's replicates from that row's value are pooled and divided
    ''' by the total replicate degrees of freedom, the sum of count-1. For example, replicates 4 and
    ''' 6 around a value of 5 add 2 to the sum and 1 to the degrees of freedom. A row with a single
    ''' replicate adds its squared deviation but no degrees of freedom.
    ''' </summary>
    Friend Sub EstimateLambda(ByVal PlotIndex As Integer, ByRef Reg As RegressionTypes.DemingRegType, Optional ByVal DeletedXRow As Integer = 0)
        'Computes Lambda
        Dim i As Integer
        Dim j As Integer

        With Reg.Group(PlotIndex)
            'Get Measurement Error Data
            If Reg.Y_InputType = RegressionTypes.InputSource.Summarized Then
                .ErrorVarianceY = 0
                Dim ReplFreq As Integer = 0
                Dim RepCount As Integer

                For j = 1 To .SampleCount
                    If j <> DeletedXRow Then
                        RepCount = 0

                        For i = 1 To Reg.NumYVars

                            ' Replicate cells holding the sentinel are treated as missing and
                            ' skipped.
                            If .YMatrix(i, j) <> -1.7E+308 Then
                                .ErrorVarianceY = .ErrorVarianceY + ((.YMatrix(i, j) - .YData(j)) ^ 2)
                                RepCount = RepCount + 1
                            End If

                        Next i

                        If RepCount > 1 Then
                            ReplFreq = ReplFreq + RepCount - 1
                        End If

                    End If
                Next j

                ' When there are no replicate degrees of freedom, the raw sum of squares is kept
                ' undivided.
                If ReplFreq > 0 Then .ErrorVarianceY = .ErrorVarianceY / ReplFreq

            Else
                ' During a deletion refit, the error variance copied from the full fit is kept, so
                ' only summarized input varies per jackknife row.
                If DeletedXRow = 0 Then
                    .ErrorVarianceY = ComputeMeasErrorVariance(Reg.Y_MeasErrorInputType, Reg.Y_MeasError, .YMean)
                End If
            End If

            If Reg.X_InputType = RegressionTypes.InputSource.Summarized Then
                .ErrorVarianceX = 0
                Dim ReplFreq As Integer = 0
                Dim RepCount As Integer

                For j = 1 To .SampleCount
                    If j <> DeletedXRow Then
                        RepCount = 0

                        For i = 1 To Reg.NumXVars
                            If .XMatrix(i, j) <> -1.7E+308 Then
                                .ErrorVarianceX = .ErrorVarianceX + ((.XMatrix(i, j) - .XData(j)) ^ 2)
                                RepCount = RepCount + 1
                            End If
                        Next i

                        If RepCount > 1 Then
                            ReplFreq = ReplFreq + RepCount - 1
                        End If

                    End If
                Next j

                If ReplFreq > 0 Then .ErrorVarianceX = .ErrorVarianceX / ReplFreq
            Else
                If DeletedXRow = 0 Then
                    .ErrorVarianceX = ComputeMeasErrorVariance(Reg.X_MeasErrorInputType, Reg.X_MeasError, .XMean)
                End If
            End If

            'Calculate Lambda
            If .ErrorVarianceX > 0 And .ErrorVarianceY > 0 Then
                .Lambda = .ErrorVarianceX / .ErrorVarianceY
            Else
                .Lambda = 1
            End If
        End With
    End Sub
    ''' <summary>
    ''' Jackknife standard error of the predicted Y at eX. Each row's refit prediction from JackBeta
    ''' becomes a pseudo-value n*Yfull-(n-1)*Yrefit, so JackBeta must be filled by
    ''' EstimateJackknifeErrors first.
    ''' </summary>
    Friend Function ComputeJackknifePredictionSE(ByVal eX As Double, ByRef Group As RegressionTypes.DemingRegGroupType) As Double 'Calculates Standard Error of Predicted Y
        Dim JackXY(CInt(Group.SampleCount)) As Double
        Dim i As Integer
        Dim YPred_Temp As Double
        Dim JackYPred_Temp As Double
        Dim JackYPSum As Double
        Dim JackPredVar As Double
        Dim JackPredSS As Double
        Dim JackYPAverage As Double

        With Group

            JackYPSum = 0
            JackPredSS = 0
            YPred_Temp = .Beta(0) + .Beta(1) * eX 'Predicted Y with All points

            For i = 1 To .SampleCount
                JackYPred_Temp = .JackBeta(0, i) + .JackBeta(1, i) * eX
                JackXY(i) = .SampleCount * YPred_Temp - (.SampleCount - 1) * JackYPred_Temp
                JackYPSum = JackYPSum + JackXY(i)
            Next i

            JackYPAverage = JackYPSum / .SampleCount

            For i = 1 To .SampleCount
                JackPredSS = JackPredSS + (JackXY(i) - JackYPAverage) ^ 2
            Next i

            JackPredVar = JackPredSS / (.SampleCount - 1)
            ' Standard error is Sqrt(pseudo-value variance / n).
            ComputeJackknifePredictionSE = Math.Sqrt(JackPredVar / .SampleCount)

        End With

    End Function
    ''' <summary>
    ''' Projects point PtIndex onto the current line and fills its residuals. The sentinel default
    ''' for Lam means the group's own Lambda is used. For example, Beta(0)=0, Beta(1)=1, Lambda=1
    ''' and point (2,4) give a raw residual of 2, Xhat=2+2/2=3 and Yhat=4-2/2=3.
    ''' </summary>
    Friend Sub ComputeFittedValues(ByVal PtIndex As Integer, ByRef Group As RegressionTypes.DemingRegGroupType, Optional ByVal Lam As Double = -1.7E+308)
        Dim Lambda As Double

        If Lam <> -1.7E+308 Then
            Lambda = Lam
        Else
            Lambda = Group.Lambda
        End If

        With Group
            .RawYResid(PtIndex) = .YData(PtIndex) - (.Beta(0) + .Beta(1) * .XData(PtIndex))

            .Xhat(PtIndex) = .XData(PtIndex) + Lambda * .Beta(1) * .RawYResid(PtIndex) / (1 + Lambda * .Beta(1) ^ 2)
            .Yhat(PtIndex) = .YData(PtIndex) - (.RawYResid(PtIndex) / (1 + Lambda * .Beta(1) ^ 2))

            .XResid(PtIndex) = .XData(PtIndex) - .Xhat(PtIndex)
            .YResid(PtIndex) = .YData(PtIndex) - .Yhat(PtIndex)

            ' The weighted residual takes the sign of the raw vertical residual and a magnitude
            ' from the current Weights, so it reflects whichever weights the group holds at call
            ' time.
            .WeightedResid(PtIndex) = If(.RawYResid(PtIndex) < 0, -1, 1) * Math.Sqrt(.Weights(PtIndex) * (.XResid(PtIndex) ^ 2 + Lambda * .YResid(PtIndex) ^ 2))
        End With


    End Sub
    Friend Sub ComputePredictionInterval(ByVal PtIndex As Integer, ByVal XValue As Double, ByRef PredValue As Double, ByRef PredSE As Double, ByRef PredLCL As Double, ByRef PredUCL As Double, ByRef Group As RegressionTypes.DemingRegGroupType)
        PredValue = Group.Beta(0) + Group.Beta(1) * XValue 'Predicted Y

        PredSE = ComputeJackknifePredictionSE(XValue, Group)
        ' A symmetric interval that uses TValue_CI, which ComputeInferenceStats must have set
        ' beforehand.
        PredLCL = PredValue - Group.TValue_CI * PredSE
        PredUCL = PredValue + Group.TValue_CI * PredSE


    End Sub
    ''' <summary>
    ''' Turns BetaSE into confidence limits, t-statistics and two-sided p-values, then fills
    ''' prediction intervals at each data X and at each requested XPredVals entry.
    ''' </summary>
    Friend Sub ComputeInferenceStats(ByVal PlotIndex As Integer, ByRef Reg As RegressionTypes.DemingRegType) 'Calculates Uncertainty Analytics
        Dim i As Integer

        With Reg.Group(PlotIndex)
            'Calculate t-value for ConfInt
            Select Case Reg.Deming_DF_Type
                Case RegressionTypes.DegreesOfFreedomKind.Standard
                    ' Other Deming_DF_Type values leave DegreesOfFreedom unchanged.
                    .DegreesOfFreedom = .SampleCount - 1

                Case RegressionTypes.DegreesOfFreedomKind.Adjusted
                    .DegreesOfFreedom = .SampleCount - 2
            End Select

            ' The upper quantile at 1-Alpha/2 gives a two-sided interval; for example,
            ' Alpha_CI=0.05 asks for the 0.975 point.
            .TValue_CI = DistributionFunctions.ComputeQuantile(1 - Reg.Alpha_CI / 2, .DegreesOfFreedom)

            'Calculate Betas
            For i = 0 To 2
                .BetaLCL(i) = .Beta(i) - (.TValue_CI * .BetaSE(i))
                .BetaUCL(i) = .Beta(i) + (.TValue_CI * .BetaSE(i))
            Next i

            .TStat(0) = .Beta(0) / .BetaSE(0)
            ' The slope is tested against 1 and the other two coefficients against 0.
            .TStat(1) = (.Beta(1) - 1) / .BetaSE(1)
            .TStat(2) = .Beta(2) / .BetaSE(2)

            For i = 0 To 2
                ' Doubling the lower-tail probability of -|t| gives a two-sided p-value.
                .PValue(i) = DistributionFunctions.StudentTCdf(-Math.Abs(.TStat(i)), .DegreesOfFreedom) * 2
            Next i

            'Calculate PredLev Y's at each X Level
            For i = 1 To .SampleCount
                ComputePredictionInterval(i, .XData(i), .YPred_Data(i), .YPredSE_Data(i), .YPredLCL_Data(i), .YPredUCL_Data(i), Reg.Group(PlotIndex))
                ' Fitted values and residuals are refreshed with the final Beta, the final weights
                ' and the group's Lambda.
                ComputeFittedValues(i, Reg.Group(PlotIndex))
            Next i

            'Calculate PredLev Y's at each extra X
            ReDim .YPred_X(Reg.NumXPredVals)
            ReDim .YPredSE_X(Reg.NumXPredVals)
            ReDim .YPredLCL_X(Reg.NumXPredVals)
            ReDim .YPredUCL_X(Reg.NumXPredVals)

            For i = 1 To Reg.NumXPredVals
                ComputePredictionInterval(i, Reg.XPredVals(i), .YPred_X(i), .YPredSE_X(i), .YPredLCL_X(i), .YPredUCL_X(i), Reg.Group(PlotIndex))
            Next i
        End With

    End Sub
    ''' <summary>
    ''' Converts the Err setting into an error variance. None squares Err, Known uses Err as given,
    ''' and Estimated scales Err by Yi before squaring, so Err=0.05 and Yi=20 give 1. Any other mode
    ''' returns 0, which makes EstimateLambda fall back to Lambda=1.
    ''' </summary>
    Friend Function ComputeMeasErrorVariance(ByVal e As RegressionTypes.MeasErrorMode, ByVal Err As Double, ByVal Yi As Double) As Double
        Dim RetValue As Double

        Select Case e
            Case RegressionTypes.MeasErrorMode.None
                RetValue = Err ^ 2
            Case RegressionTypes.MeasErrorMode.Known
                RetValue = Err
            Case RegressionTypes.MeasErrorMode.Estimated
                RetValue = (Err * Yi) ^ 2
        End Select

        Return RetValue

    End Function
End Module
End Namespace
