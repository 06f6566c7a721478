' Computes diagnostics for one observation of a straight-line regression with an intercept
' coefficient Beta(0) and a slope Beta(1). regression.ResidFlag picks which group of statistics to
' produce, and -1.7E+308 marks a value as absent. The routine first blanks the outputs the chosen
' flag will write. It then runs inverse-prediction limits, then the fitted value, leverage and
' intervals, then residual-based influence measures. Later stages read values that earlier stages
' stored on result, so the block order matters, and several flags leave early. Absolute values of
' some statistics go to ModelFitting.UpdateMinMax together with a Max field of regression.
Namespace Reporting
Partial Module RegressionReport3

    ''' <summary>
    ''' Both arguments are ByRef: result receives every output, and Max fields of regression are
    ''' handed to ModelFitting.UpdateMinMax. A ResidFlag of -1 leaves result untouched.
    ''' IntervalLevel is blanked first, so it holds a leverage only if the fitted-value block below
    ''' runs.
    ''' </summary>
    Public Sub ComputeInfluenceDiagnostics(ByRef regression As RegressionTypes.LinRegType, ByRef result As RegressionTypes.LinearRegressionResult)
        If regression.ResidFlag = -1 Then Return
        result.IntervalLevel = -1.7E+308

        'CLEAR ALL UNUSED OUTPUT VARIABLES
        Select Case regression.ResidFlag
            ' Each case blanks the groups its flag will later fill, such as CenterUpperLimitType
            ' for flag 1 or LowerLimitType for flag 9. Any group whose later guard fails then
            ' reads as the sentinel instead of keeping an earlier value.
            Case 1
                result.CenterStdError = -1.7E+308

                result.CenterUpperLimitType.Lower = -1.7E+308
                result.CenterUpperLimitType.Upper = -1.7E+308
                result.CenterUpperLimitType.StdError = -1.7E+308
            Case 2
                result.CenterStdError = -1.7E+308

                result.CenterLowerLimitType.Lower = -1.7E+308
                result.CenterLowerLimitType.Upper = -1.7E+308
                result.CenterLowerLimitType.StdError = -1.7E+308
            Case 3
                result.CenterStdError = -1.7E+308

                result.IntervalMean = -1.7E+308
                result.IntervalMinimum = -1.7E+308
                result.IntervalEstimate = -1.7E+308
            Case 4
                result.IntervalMean = -1.7E+308
                result.IntervalCount = -1.7E+308
                result.IntervalLevel = -1.7E+308
                result.LowerBound = -1.7E+308
                result.CenterValue = -1.7E+308
                result.UpperBound = -1.7E+308
                result.IntervalMinimum = -1.7E+308
            Case 5
                result.IntervalEstimate = -1.7E+308
                result.IntervalCount = -1.7E+308
                result.IntervalLevel = -1.7E+308
                result.LowerBound = -1.7E+308
                result.CenterValue = -1.7E+308
                result.UpperBound = -1.7E+308
                result.IntervalValues(0) = -1.7E+308
                result.IntervalValues(1) = -1.7E+308
            Case 9
                result.IntervalOffset = -1.7E+308

                result.LowerLimitType.Lower = -1.7E+308
                result.LowerLimitType.Upper = -1.7E+308
                result.LowerLimitType.StdError = -1.7E+308
            Case 10
                result.IntervalOffset = -1.7E+308

                result.UpperLimitType.Lower = -1.7E+308
                result.UpperLimitType.Upper = -1.7E+308
                result.UpperLimitType.StdError = -1.7E+308
            Case 11
                result.CenterStdError = -1.7E+308

                result.CenterLimitType.Lower = -1.7E+308
                result.CenterLimitType.Upper = -1.7E+308
                result.CenterLimitType.StdError = -1.7E+308
            Case 12
                result.IntervalLimitType.Lower = -1.7E+308
                result.IntervalLimitType.Upper = -1.7E+308
                ' Inverse limits need a present IntervalScale and more than two samples; otherwise
                ' both limits stay at the sentinel.
                If result.IntervalScale <> -1.7E+308 And regression.SampleCount > 2 Then
                    Dim linearTerm As Double
                    Dim deltaX, constantTerm As Double
                    Dim lowerRoot, upperRoot As Double
                    Dim discriminant As Double

                    ' Solves SumSquaresXX·r² + linearTerm·r + constantTerm = 0, where deltaX is
                    ' IntervalScale measured from Mean(1). Each root is then shifted by Mean(2).
                    deltaX = result.IntervalScale - regression.Mean(1)
                    linearTerm = -2 * regression.SumSquaresXY * deltaX
                    constantTerm = deltaX * deltaX * regression.SumSquaresYY - regression.DeterminantXY * regression.TSquared
                    discriminant = linearTerm * linearTerm - 4 * regression.SumSquaresXX * constantTerm
                    ' A negative discriminant means no real roots, so both limits keep the
                    ' sentinel set above.
                    If discriminant >= 0 Then
                        discriminant = Math.Sqrt(discriminant)

                        lowerRoot = ((-linearTerm - discriminant) / (regression.SumSquaresXX + regression.SumSquaresXX)) + regression.Mean(2)
                        upperRoot = ((-linearTerm + discriminant) / (regression.SumSquaresXX + regression.SumSquaresXX)) + regression.Mean(2)
                        ' When SumSquaresXX is negative, the minus root comes out larger, so the
                        ' swap keeps Lower at or below Upper.
                        If lowerRoot > upperRoot Then
                            SpecialFunctions.Swap(upperRoot, lowerRoot)
                        End If
                        result.IntervalLimitType.Lower = lowerRoot
                        result.IntervalLimitType.Upper = upperRoot
                    End If
                End If
            ' Flag 0 computes every group, so every output is blanked here, including
            ' IntervalMaximum, which no other case clears.
            Case 0
                result.LowerBound = -1.7E+308
                result.UpperBound = -1.7E+308
                result.IntervalValues(0) = -1.7E+308
                result.IntervalValues(1) = -1.7E+308
                result.CenterValue = -1.7E+308
                result.IntervalLevel = -1.7E+308
                result.CenterStdError = -1.7E+308

                result.CenterLowerLimitType.Lower = -1.7E+308
                result.CenterLowerLimitType.Upper = -1.7E+308
                result.CenterLowerLimitType.StdError = -1.7E+308

                result.CenterUpperLimitType.Lower = -1.7E+308
                result.CenterUpperLimitType.Upper = -1.7E+308
                result.CenterUpperLimitType.StdError = -1.7E+308

                result.CenterLimitType.Lower = -1.7E+308
                result.CenterLimitType.Upper = -1.7E+308
                result.CenterLimitType.StdError = -1.7E+308

                result.IntervalMinimum = -1.7E+308
                result.IntervalMaximum = -1.7E+308
                result.IntervalMean = -1.7E+308
                result.IntervalCount = -1.7E+308
                result.IntervalEstimate = -1.7E+308
                result.IntervalOffset = -1.7E+308
                result.LowerLimitType.Lower = -1.7E+308
                result.LowerLimitType.Upper = -1.7E+308
                result.LowerLimitType.StdError = -1.7E+308
                result.UpperLimitType.Lower = -1.7E+308
                result.UpperLimitType.Upper = -1.7E+308
                result.UpperLimitType.StdError = -1.7E+308
        End Select

        'PREDICT I AND RELATED INPUT VARIABLES
        If regression.ResidFlag = 9 Or regression.ResidFlag = 0 Then
            ' IntervalSpread is the observed response. It must be present and the slope nonzero,
            ' because it is divided by Beta(1).
            If result.IntervalSpread <> -1.7E+308 And regression.Beta(1) <> 0 Then
                Dim shrinkage As Double
                Dim spreadScale As Double
                Dim tScaled, adjustedOffset, halfWidth As Double
                Dim denominator As Double
                Dim slopeVariance As Double

                ' Inverts the fitted line. For example, IntervalSpread 10, Beta(0) 2 and Beta(1) 4
                ' give IntervalOffset (10 − 2) / 4 = 2.
                result.IntervalOffset = (result.IntervalSpread - regression.Beta(0)) / regression.Beta(1)
                ' With an intercept, C11 − C01²/C00 removes the intercept column's share; without
                ' one, the raw C11 entry is used.
                If regression.NoIntercept = 0 Then
                    slopeVariance = regression.CrossProductMatrix(1, 1) - regression.CrossProductMatrix(0, 1) * regression.CrossProductMatrix(0, 1) / regression.CrossProductMatrix(0, 0)
                Else
                    slopeVariance = regression.CrossProductMatrix(1, 1)
                End If
                ' Abs keeps Sqrt from returning NaN if MeanSquaredError is negative.
                spreadScale = Math.Sqrt(Math.Abs(regression.MeanSquaredError))
                ' tScaled = TCrit·s/Beta(1), and shrinkage g = tScaled²/slopeVariance. The limits
                ' are (x0 − g·Mean(1) ± tScaled·sqrt((1−g)/n + (x0−Mean(1))²/slopeVariance)) /
                ' (1−g).
                tScaled = regression.TCrit / regression.Beta(1) * spreadScale
                shrinkage = tScaled * tScaled / slopeVariance
                adjustedOffset = result.IntervalOffset - shrinkage * regression.Mean(1)
                halfWidth = (1 - shrinkage) / regression.SampleCount + Math.Pow(result.IntervalOffset - regression.Mean(1), 2) / slopeVariance
                halfWidth = tScaled * Math.Sqrt(Math.Abs(halfWidth))
                denominator = 1 - (shrinkage)
                result.LowerLimitType.Lower = (adjustedOffset - halfWidth) / (denominator)
                result.LowerLimitType.Upper = (adjustedOffset + halfWidth) / (denominator)
                ' A negative Beta(1) makes tScaled and halfWidth negative, and g above 1 makes the
                ' denominator negative. Either reverses the pair, so they are swapped.
                If result.LowerLimitType.Lower > result.LowerLimitType.Upper Then SpecialFunctions.Swap(result.LowerLimitType.Lower, result.LowerLimitType.Upper)
            End If
        End If

        ' Flag 10 repeats the flag 9 computation into UpperLimitType. The only change is that the
        ' (1−g)/n term is multiplied by (n+1), which widens the interval for one new response.
        ' With n = 9 and g = 0.1, the term grows from 0.1 to 1.0.
        If regression.ResidFlag = 10 Or regression.ResidFlag = 0 Then
            If result.IntervalSpread <> -1.7E+308 And regression.Beta(1) <> 0 Then
                Dim shrinkage As Double
                Dim spreadScale As Double
                Dim tScaled, adjustedOffset, halfWidth As Double
                Dim denominator As Double
                Dim slopeVariance As Double

                result.IntervalOffset = (result.IntervalSpread - regression.Beta(0)) / regression.Beta(1)
                If regression.NoIntercept = 0 Then
                    slopeVariance = regression.CrossProductMatrix(1, 1) - regression.CrossProductMatrix(0, 1) * regression.CrossProductMatrix(0, 1) / regression.CrossProductMatrix(0, 0)
                Else
                    slopeVariance = regression.CrossProductMatrix(1, 1)
                End If
                spreadScale = Math.Sqrt(Math.Abs(regression.MeanSquaredError))
                tScaled = regression.TCrit / regression.Beta(1) * spreadScale
                shrinkage = tScaled * tScaled / slopeVariance
                adjustedOffset = result.IntervalOffset - shrinkage * regression.Mean(1)
                halfWidth = (1 - shrinkage) / regression.SampleCount * (regression.SampleCount + 1) + Math.Pow(result.IntervalOffset - regression.Mean(1), 2) / slopeVariance
                halfWidth = tScaled * Math.Sqrt(Math.Abs(halfWidth))
                denominator = 1 - (shrinkage)
                result.UpperLimitType.Lower = (adjustedOffset - halfWidth) / (denominator)
                result.UpperLimitType.Upper = (adjustedOffset + halfWidth) / (denominator)
                If result.UpperLimitType.Lower > result.UpperLimitType.Upper Then SpecialFunctions.Swap(result.UpperLimitType.Lower, result.UpperLimitType.Upper)
            End If
        End If

        ' Runs for every flag except 9 and 10, including 3, 4, 5 and 12. Those four skip the
        ' interval blocks and go straight to the residual stage.
        If result.IntervalScale <> -1.7E+308 And regression.ResidFlag <> 9 And regression.ResidFlag <> 10 Then

            'PREDICT YHAT AND RELATED INPUT
            result.CenterStdError = regression.Beta(0) + regression.Beta(1) * result.IntervalScale
            result.CenterLowerBound = regression.SlopeXOnY(0) + regression.SlopeXOnY(1) * result.IntervalScale
            If regression.SlopeYOnX(0) <> -1.7E+308 And regression.SlopeYOnX(1) <> -1.7E+308 Then
                result.CenterUpperBound = regression.SlopeYOnX(0) + regression.SlopeYOnX(1) * result.IntervalScale
            Else
                result.CenterUpperBound = -1.7E+308
            End If
            Dim baseLeverage As Double

            'COMPUTE THE LEVERAGE
            If regression.NoIntercept = 0 Then
                result.IntervalLevel = regression.InverseCrossProductMatrix(0, 0) + 2 * result.IntervalScale * regression.InverseCrossProductMatrix(0, 1) + result.IntervalScale * result.IntervalScale * regression.InverseCrossProductMatrix(1, 1)
                baseLeverage = result.IntervalLevel
            Else
                result.IntervalLevel = result.IntervalScale * result.IntervalScale * regression.InverseCrossProductMatrix(1, 1)
                baseLeverage = result.IntervalLevel
            End If
            ' baseLeverage keeps the unweighted value for the intervals. IntervalLevel is
            ' multiplied by the weight IntervalRatio when that weight is positive, and the
            ' residual measures use it. A weight of 2 turns 0.08 into 0.16.
            If result.IntervalRatio > 0 Then result.IntervalLevel = result.IntervalLevel * result.IntervalRatio

            ' MaxHat is only updated when HMinMax is zero.
            If regression.HMinMax = 0 Then ModelFitting.UpdateMinMax(Math.Abs(result.IntervalLevel), regression.MaxHat)
            Dim residualWeight As Double
            ' residualWeight is 1 − weighted leverage, 0.84 in the example. Divisions by it below
            ' are guarded against zero, and Cook's D requires it to be positive.
            residualWeight = 1 - result.IntervalLevel

            ' Interval for the mean response: standard error sqrt(MSE·h), plus or minus TCrit
            ' times that error.
            If regression.ResidFlag = 0 Or regression.ResidFlag = 1 Then
                result.CenterUpperLimitType.StdError = Math.Sqrt(Math.Abs(regression.MeanSquaredError * baseLeverage))
                result.CenterUpperLimitType.Upper = result.CenterStdError + regression.TCrit * result.CenterUpperLimitType.StdError
                result.CenterUpperLimitType.Lower = result.CenterStdError - regression.TCrit * result.CenterUpperLimitType.StdError
            End If

            ' Adding 1 to the leverage covers a single new observation. With MSE 4 and h 0.08, the
            ' error grows from 0.566 to 2.078.
            If regression.ResidFlag = 0 Or regression.ResidFlag = 2 Then
                result.CenterLowerLimitType.StdError = Math.Sqrt(Math.Abs(regression.MeanSquaredError * (baseLeverage + 1)))
                result.CenterLowerLimitType.Upper = result.CenterStdError + regression.TCrit * result.CenterLowerLimitType.StdError
                result.CenterLowerLimitType.Lower = result.CenterStdError - regression.TCrit * result.CenterLowerLimitType.StdError
            End If

            ' Uses the same standard error as the mean interval but multiplies it by Fcrit instead
            ' of TCrit.
            If regression.ResidFlag = 0 Or regression.ResidFlag = 11 Then
                result.CenterLimitType.StdError = Math.Sqrt(Math.Abs(regression.MeanSquaredError * baseLeverage))
                result.CenterLimitType.Upper = result.CenterStdError + regression.Fcrit * result.CenterLimitType.StdError
                result.CenterLimitType.Lower = result.CenterStdError - regression.Fcrit * result.CenterLimitType.StdError
            End If
            ' Flags 1, 2 and 11 need nothing beyond their interval.
            If regression.ResidFlag = 1 Or regression.ResidFlag = 2 Or regression.ResidFlag = 11 Then Exit Sub

            'COMPUTE THE RESIDUALS AND RELATED INPUT VARIABLES
            If result.IntervalSpread <> -1.7E+308 Then
                ' Raw residual: observed response minus fitted value.
                result.IntervalMean = result.IntervalSpread - result.CenterStdError
                ModelFitting.UpdateMinMax(Math.Abs(result.IntervalMean), regression.MaxResid)
                ' The remaining measures need PowerNoncentrality at or above the
                ' GlobalSettings.ChartScale threshold and a nonzero residualWeight.
                ' IntervalMaximum is e/(1−h), and IntervalEstimate is the standardized residual
                ' e/sqrt((1−h)·MSE).
                If regression.PowerNoncentrality >= GlobalSettings.ChartScale And residualWeight <> 0 Then
                    result.IntervalMaximum = result.IntervalMean / residualWeight
                    If regression.MeanSquaredError > GlobalSettings.ChartScale Then result.IntervalEstimate = result.IntervalMean / Math.Sqrt(Math.Abs(residualWeight * regression.MeanSquaredError)) : ModelFitting.UpdateMinMax(Math.Abs(result.IntervalEstimate), regression.MaxStdResid)

                    'COMPUTE THE STUDENTIZED RESIDUALS AND RELATED INPUT VARIABLES
                    If result.IntervalRatio > 0 Then
                        If regression.PowerNoncentralityAlt > 0 Then
                            result.IntervalMinimum = (regression.PowerNoncentrality * regression.MeanSquaredError - result.IntervalRatio * Math.Pow(result.IntervalMean, 2) / residualWeight) / regression.PowerNoncentralityAlt
                        Else
                            result.IntervalMinimum = 0
                        End If
                    End If

                    ' Flag 3 ends after the standardized residual and IntervalMinimum.
                    If regression.ResidFlag = 3 Then Exit Sub
                    ' Studentized residual: e/sqrt(IntervalMinimum·(1−h)). It and every statistic
                    ' after it need IntervalMinimum above the threshold.
                    If result.IntervalMinimum > GlobalSettings.ChartScale Then
                        result.IntervalCount = result.IntervalMean / Math.Sqrt(Math.Abs(result.IntervalMinimum * residualWeight))
                        ModelFitting.UpdateMinMax(Math.Abs(result.IntervalCount), regression.MaxRstudent)

                        'COMPUTE DFFITS AND RELATED INPUT VARIABLES
                        result.CenterValue = result.IntervalCount * Math.Sqrt(Math.Abs(result.IntervalLevel / residualWeight))
                        ModelFitting.UpdateMinMax(Math.Abs(result.CenterValue), regression.MaxDffits)
                        ' (IntervalMinimum/MSE) raised to PValue2, then divided by (1−h).
                        If regression.MeanSquaredError > GlobalSettings.ChartScale Then result.UpperBound = Math.Pow(result.IntervalMinimum / regression.MeanSquaredError, regression.PValue2) / residualWeight

                        'COMPUTE COOKS D
                        If residualWeight > 0 And regression.MeanSquaredError > 0 Then
                            result.LowerBound = result.IntervalRatio / regression.PValue2 / regression.MeanSquaredError * result.IntervalLevel * Math.Pow(result.IntervalMean / residualWeight, 2)
                            ModelFitting.UpdateMinMax(Math.Abs(result.LowerBound), regression.MaxCooksD)
                        End If

                        'COMPUTE DFBETAS AND RELATED COVARIANCE MATRIX
                        If regression.ResidFlag = 5 Or regression.ResidFlag = 0 Then
                            Dim scaleFactor As Double
                            Dim reducedCross(,) As Double
                            Dim reducedInverse(,) As Double
                            Dim determinant, weightedScale As Double
                            Dim interceptShift, slopeShift As Double

                            ' The bounds give a 3×3 cross-product array, whose index 2 pairs with
                            ' the response, and a 2×2 inverse.
                            ReDim reducedCross(2, 2)
                            ReDim reducedInverse(1, 1)

                            ' Subtracts this observation's weighted terms from each cross-product
                            ' entry, leaving the sums for the data without it.
                            weightedScale = result.IntervalRatio * result.IntervalScale
                            reducedCross(1, 1) = regression.CrossProductMatrix(1, 1) - weightedScale * result.IntervalScale
                            reducedCross(1, 2) = regression.CrossProductMatrix(1, 2) - weightedScale * result.IntervalSpread

                            ' The closed-form 2×2 inverse is used only when the determinant
                            ' exceeds the threshold. Otherwise interceptShift and slopeShift keep
                            ' their default 0.
                            If regression.NoIntercept = 0 Then
                                reducedCross(0, 0) = regression.CrossProductMatrix(0, 0) - result.IntervalRatio
                                reducedCross(0, 1) = regression.CrossProductMatrix(0, 1) - weightedScale
                                reducedCross(0, 2) = regression.CrossProductMatrix(0, 2) - result.IntervalRatio * result.IntervalSpread
                                reducedCross(1, 0) = reducedCross(0, 1)
                                reducedCross(2, 0) = reducedCross(0, 2)
                                determinant = reducedCross(0, 0) * reducedCross(1, 1) - reducedCross(0, 1) * reducedCross(1, 0)
                                If determinant > GlobalSettings.ChartScale Then
                                    reducedInverse(0, 0) = reducedCross(1, 1) / determinant
                                    reducedInverse(1, 1) = reducedCross(0, 0) / determinant
                                    reducedInverse(0, 1) = -reducedCross(0, 1) / determinant
                                    reducedInverse(1, 0) = reducedInverse(0, 1)
                                    ' Coefficients refitted without this observation: reduced
                                    ' inverse times the reduced cross-products with the response.
                                    interceptShift = reducedInverse(0, 0) * reducedCross(0, 2) + reducedInverse(0, 1) * reducedCross(1, 2)
                                    slopeShift = reducedInverse(0, 1) * reducedCross(0, 2) + reducedInverse(1, 1) * reducedCross(1, 2)
                                End If
                            Else
                                ' Without an intercept, the fit reduces to a single slope from one
                                ' scalar division.
                                determinant = reducedCross(1, 1)
                                If determinant > GlobalSettings.ChartScale Then
                                    reducedInverse(1, 1) = 1 / determinant
                                    interceptShift = 0
                                    slopeShift = reducedInverse(1, 1) * reducedCross(1, 2)
                                End If
                            End If

                            ' DFBETAS = (b − refitted b)/sqrt(IntervalMinimum·inverse diagonal
                            ' entry). Only the slope's value is passed to MaxDFBeta; the
                            ' intercept's is not.
                            If regression.NoIntercept = 0 Then
                                scaleFactor = Math.Sqrt(Math.Abs(result.IntervalMinimum * regression.InverseCrossProductMatrix(0, 0)))
                                If scaleFactor > GlobalSettings.ChartScale Then result.IntervalValues(0) = (regression.Beta(0) - interceptShift) / scaleFactor
                            End If
                            scaleFactor = Math.Sqrt(Math.Abs(result.IntervalMinimum * regression.InverseCrossProductMatrix(1, 1)))
                            If scaleFactor > GlobalSettings.ChartScale Then
                                result.IntervalValues(1) = (regression.Beta(1) - slopeShift) / scaleFactor
                                ModelFitting.UpdateMinMax(Math.Abs(result.IntervalValues(1)), regression.MaxDFBeta)
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

End Module
End Namespace
