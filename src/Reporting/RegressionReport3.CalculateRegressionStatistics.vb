' Computes the statistics of a one-predictor linear regression from a prepared cross-product
' matrix. It also reads one data row's X, Y, frequency and weight, computes a weighted rank
' correlation with averaged tied ranks, and sets up the labels of the regression output panel.
' CalculateRegressionStatistics fills a LinRegType in place, so its matrix, means, sample count
' and degrees of freedom must be loaded first. It then writes coefficients, sums of squares, fit
' measures, two alternative lines, tests and limits. Throughout, -1.7E+308 marks a value that
' could not be computed.
Option Explicit On

Namespace Reporting
Partial Module RegressionReport3
    ''' <summary>
    ''' Fills reg in place. limitType 0 takes the limits from Alpha, and any other value takes them
    ''' from AlphaCL. Rows and columns 0, 1 and 2 of CrossProductMatrix are used as the constant, X
    ''' and Y. With an intercept the fit inverts the upper-left 2x2 block; through the origin
    ''' (NoIntercept = 1) a scalar reciprocal suffices.
    ''' </summary>
    Public Sub CalculateRegressionStatistics(ByRef reg As RegressionTypes.LinRegType, Optional limitType As Integer = 0)
        'This is the main computational subroutine.
        If reg.DegreesOfFreedom > 0.0 Then
            If limitType = 0 Then
                ' Abs keeps the t critical value positive whichever tail ComputeQuantile returns.
                ' It sets the width of the coefficient limits after the loop below.
                reg.TCrit = Math.Abs(DistributionFunctions.ComputeQuantile(reg.Alpha / 2.0, reg.DegreesOfFreedom))
                ' Fcrit is the square root of twice an F quantile with 2 and DegreesOfFreedom
                ' degrees of freedom, the form of the Working-Hotelling band multiplier.
                reg.Fcrit = Math.Sqrt(Math.Abs(2.0 * DistributionFunctions.FQuantile(1.0 - reg.Alpha / 2.0, 2.0, reg.DegreesOfFreedom)))
            Else
                reg.TCrit = Math.Abs(DistributionFunctions.ComputeQuantile(reg.AlphaCL / 2.0, reg.DegreesOfFreedom))
                reg.Fcrit = Math.Sqrt(Math.Abs(2.0 * DistributionFunctions.FQuantile(1.0 - reg.AlphaCL / 2.0, 2.0, reg.DegreesOfFreedom)))
            End If
        Else
            ' With no residual degrees of freedom there is no quantile, so both critical values
            ' are zero and any limits computed later collapse onto the estimates.
            reg.TCrit = 0.0
            reg.Fcrit = 0.0
        End If
        ' The intercept never gets a standardized coefficient here; -1.7E+308 is the not-available
        ' marker.
        reg.StdBeta(0) = -1.7E+308
        ' Number of estimated coefficients: 2 with an intercept, 1 through the origin. For
        ' example, 10 rows with an intercept give 8 and 7 in the next two fields.
        reg.PValue2 = 2 - reg.NoIntercept
        reg.PowerNoncentrality = reg.SampleCount - reg.PValue2
        reg.PowerNoncentralityAlt = reg.SampleCount - reg.PValue2 - 1
        Dim varX As Double
        Dim varY As Double
        Dim covXY As Double
        Dim slope As Double

        If reg.NoIntercept = 0 Then
            reg.Determinant = reg.CrossProductMatrix(0, 0) * reg.CrossProductMatrix(1, 1) - reg.CrossProductMatrix(0, 1) * reg.CrossProductMatrix(1, 0) 'Determinant
            ' GlobalSettings.ChartScale serves as the near-zero threshold here and in the later
            ' tests. If the determinant does not exceed it, no fit field is recomputed and reg
            ' keeps whatever values it already held.
            If reg.Determinant > GlobalSettings.ChartScale Then
                ' The inverse of [[a,b],[c,d]] is [[d,-b],[-c,a]] divided by the determinant.
                reg.InverseCrossProductMatrix(0, 0) = reg.CrossProductMatrix(1, 1) / reg.Determinant
                reg.InverseCrossProductMatrix(1, 1) = reg.CrossProductMatrix(0, 0) / reg.Determinant
                reg.InverseCrossProductMatrix(0, 1) = -reg.CrossProductMatrix(0, 1) / reg.Determinant
                ' A cross-product matrix is symmetric, so the lower off-diagonal entry just copies
                ' the upper one.
                reg.InverseCrossProductMatrix(1, 0) = reg.InverseCrossProductMatrix(0, 1)    'symmetry
                'Calculate regression coefficients
                reg.Beta(0) = reg.InverseCrossProductMatrix(0, 0) * reg.CrossProductMatrix(0, 2) + reg.InverseCrossProductMatrix(0, 1) * reg.CrossProductMatrix(1, 2)
                ' Worked case: if the matrix holds sums over the points (1,2), (2,3) and (3,5),
                ' then c00=3, c01=6, c11=14, c02=10, c12=23 and c22=38. The determinant is 6,
                ' giving Beta(0)=1/3 and Beta(1)=1.5.
                reg.Beta(1) = reg.InverseCrossProductMatrix(0, 1) * reg.CrossProductMatrix(0, 2) + reg.InverseCrossProductMatrix(1, 1) * reg.CrossProductMatrix(1, 2)
                'Calculate SSM
                reg.ModelSumOfSquaresM = reg.CrossProductMatrix(0, 2) / reg.CrossProductMatrix(0, 0) * reg.CrossProductMatrix(0, 2)
                ' Under the same reading, ModelSumOfSquaresM is (sum of Y)^2/n, the part of Y's
                ' raw sum of squares due to the mean: 100/3 in the example. Rounding can push it
                ' below zero, so it is clamped.
                If reg.ModelSumOfSquaresM < 0.0 Then
                    reg.ModelSumOfSquaresM = 0.0
                End If
                ' Corrected total sum of squares: 38 - 33.33 = 4.67 in the example.
                reg.TotalSumOfSquaresAlt = reg.CrossProductMatrix(2, 2) - reg.ModelSumOfSquaresM
                If reg.TotalSumOfSquaresAlt < 0.0 Then
                    reg.TotalSumOfSquaresAlt = 0.0
                End If
                ' Residual sum of squares Y'Y - b'X'Y: 38 - 10/3 - 34.5 = 1/6 in the example. It
                ' is clamped because cancellation can leave a tiny negative.
                reg.ErrorSumOfSquares = reg.CrossProductMatrix(2, 2) - reg.Beta(0) * reg.CrossProductMatrix(0, 2) - reg.Beta(1) * reg.CrossProductMatrix(1, 2)
                If reg.ErrorSumOfSquares < 0.0 Then
                    reg.ErrorSumOfSquares = 0.0
                End If
                ' The regression sum of squares is what the fit removed from the corrected total:
                ' 4.5, so RSquared = 4.5/4.67, about 0.964.
                reg.RegressionSumOfSquares = reg.TotalSumOfSquaresAlt - reg.ErrorSumOfSquares
                If reg.TotalSumOfSquaresAlt > 0.0 Then
                    reg.RSquared = reg.RegressionSumOfSquares / reg.TotalSumOfSquaresAlt
                Else
                    ' When all Y values are equal there is nothing to explain, and this is
                    ' reported as a perfect fit.
                    reg.RSquared = 1.0
                End If
                ' The correlation takes its sign from the slope because RSquared alone loses it.
                reg.Corr = Math.Sign(reg.Beta(1)) * Math.Sqrt(Math.Abs(reg.RSquared))
                If reg.DegreesOfFreedom > 0.0 Then
                    ' Everything up to the inner Else needs residual degrees of freedom. Without
                    ' them only MeanSquaredError is reset and the other fields keep earlier
                    ' values.
                    reg.MeanSquaredError = reg.ErrorSumOfSquares / reg.DegreesOfFreedom
                    reg.RootMSE = Math.Sqrt(Math.Abs(reg.MeanSquaredError))
                    ' CoefficientOfVariation is set only when Y's mean is not near zero; otherwise
                    ' it keeps its earlier value.
                    If Math.Abs(reg.Mean(2)) > GlobalSettings.ChartScale Then
                        reg.CoefficientOfVariation = reg.RootMSE / reg.Mean(2)
                    End If
                    reg.MSEtotal = reg.TotalSumOfSquaresAlt / reg.DegreesOfFreedomTotal
                    If reg.DegreesOfFreedomTotal > 0.0 Then
                        ' Adjusted R squared, 1 - (1 - R^2)*dfTotal/df, stored as an absolute
                        ' value. With dfTotal 2 and df 1, the example gives 1 - 0.036*2, about
                        ' 0.93.
                        reg.RBar = Math.Abs(1.0 - (1.0 - reg.RSquared) * reg.DegreesOfFreedomTotal / reg.DegreesOfFreedom)
                    End If
                    reg.StdDevY = Math.Sqrt(Math.Abs(reg.MSEtotal))
                    ' Corrected sum of squares of X, c11 - c01^2/c00, is 14 - 36/3 = 2 in the
                    ' example. Dividing by dfTotal 2 then gives a standard deviation of 1.
                    reg.StdDevX = reg.CrossProductMatrix(1, 1) - reg.CrossProductMatrix(0, 1) / reg.CrossProductMatrix(0, 0) * reg.CrossProductMatrix(0, 1)
                    reg.StdDevX = Math.Sqrt(Math.Abs(reg.StdDevX / reg.DegreesOfFreedomTotal))
                    ' The coefficient covariance is the inverse cross-product matrix scaled by
                    ' MSE. Its diagonal is forced non-negative so the square roots below are
                    ' defined.
                    reg.VarianceCovariance(0, 0) = Math.Abs(reg.InverseCrossProductMatrix(0, 0) * reg.MeanSquaredError)
                    reg.VarianceCovariance(1, 1) = Math.Abs(reg.InverseCrossProductMatrix(1, 1) * reg.MeanSquaredError)
                    reg.VarianceCovariance(0, 1) = reg.InverseCrossProductMatrix(0, 1) * reg.MeanSquaredError
                    reg.VarianceCovariance(1, 0) = reg.InverseCrossProductMatrix(1, 0) * reg.MeanSquaredError
                    reg.SeBeta(0) = Math.Sqrt(Math.Abs(reg.VarianceCovariance(0, 0)))
                    reg.SeBeta(1) = Math.Sqrt(Math.Abs(reg.VarianceCovariance(1, 1)))
                    If reg.StdDevY > 0.0 Then
                        ' Regresses X on Y, with slope r*sx/sy through the means. It then rewrites
                        ' x = c + d*y as y = -c/d + x/d, so this second line can be drawn on the
                        ' same Y-against-X axes. A zero slope is left uninverted.
                        reg.SlopeXOnY(1) = reg.Corr * reg.StdDevX / reg.StdDevY
                        reg.SlopeXOnY(0) = reg.Mean(1) - reg.Mean(2) * reg.SlopeXOnY(1)
                        If reg.SlopeXOnY(1) <> 0.0 Then
                            reg.SlopeXOnY(1) = 1.0 / reg.SlopeXOnY(1)
                            reg.SlopeXOnY(0) = -reg.SlopeXOnY(0) * reg.SlopeXOnY(1)
                        End If
                    Else
                        ' With no spread in Y, the X-on-Y line degenerates to the constant mean of
                        ' X.
                        reg.SlopeXOnY(1) = 0.0
                        reg.SlopeXOnY(0) = reg.Mean(1)
                    End If

                    ' Orthogonal (major-axis) slope, (sy^2 - sx^2 + sqrt((sy^2 - sx^2)^2 +
                    ' 4*sxy^2)) / (2*sxy), passed through the means. The n-1 divisors cancel in
                    ' the ratio. Only a near-zero cross term AdjustedX(3) matters, and then the
                    ' marker is stored instead of dividing by it.
                    If Math.Abs(reg.AdjustedX(3)) > GlobalSettings.ChartScale Then
                        varY = reg.AdjustedX(4) / (reg.SampleCount - 1.0)
                        varX = reg.AdjustedX(2) / (reg.SampleCount - 1.0)
                        covXY = reg.AdjustedX(3) / (reg.SampleCount - 1.0)

                        slope = varY - varX + Math.Sqrt(Math.Abs((varY - varX) ^ 2.0 + 4.0 * covXY ^ 2.0))

                        slope = slope / (2.0 * covXY)

                        reg.SlopeYOnX(1) = slope
                        reg.SlopeYOnX(0) = reg.Mean(2) - reg.SlopeYOnX(1) * reg.Mean(1)
                    Else
                        reg.SlopeYOnX(0) = -1.7E+308
                        reg.SlopeYOnX(1) = -1.7E+308
                    End If

                    If reg.StdDevY > 0.0 Then
                        ' Standardized slope b1*sx/sy is 1.5*1/1.528, about 0.98, in the example,
                        ' the same as Corr.
                        reg.StdBeta(1) = reg.Beta(1) * reg.StdDevX / reg.StdDevY
                    End If
                Else
                    ' With no residual degrees of freedom MSE is zero, which later yields an F
                    ' ratio of zero.
                    reg.MeanSquaredError = 0.0
                End If
            End If
        Else
            ' Through the origin the system is the single entry c11, so its reciprocal is the
            ' inverse and the slope is c12/c11.
            reg.Determinant = reg.CrossProductMatrix(1, 1)
            If reg.Determinant > GlobalSettings.ChartScale Then
                reg.InverseCrossProductMatrix(1, 1) = 1.0 / reg.Determinant
                reg.Beta(0) = 0
                reg.Beta(1) = reg.InverseCrossProductMatrix(1, 1) * reg.CrossProductMatrix(1, 2)
                reg.ModelSumOfSquaresM = 0.0
                ' Without an intercept the total is the uncorrected Y'Y, so RSquared is measured
                ' about zero rather than about the mean.
                reg.TotalSumOfSquaresAlt = reg.CrossProductMatrix(2, 2)
                reg.ErrorSumOfSquares = reg.CrossProductMatrix(2, 2) - reg.Beta(1) * reg.CrossProductMatrix(1, 2)
                reg.RegressionSumOfSquares = reg.TotalSumOfSquaresAlt - reg.ErrorSumOfSquares
                If reg.TotalSumOfSquaresAlt > 0.0 Then
                    reg.RSquared = reg.RegressionSumOfSquares / reg.TotalSumOfSquaresAlt
                Else
                    reg.RSquared = 1.0
                End If
                If reg.DegreesOfFreedom > 0.0 Then
                    reg.MeanSquaredError = reg.ErrorSumOfSquares / reg.DegreesOfFreedom
                    reg.RootMSE = Math.Sqrt(Math.Abs(reg.MeanSquaredError))
                    If Math.Abs(reg.Mean(2)) > GlobalSettings.ChartScale Then
                        reg.CoefficientOfVariation = reg.RootMSE / reg.Mean(2)
                    End If
                    If reg.DegreesOfFreedomTotal > 0.0 Then
                        reg.RBar = Math.Abs(1.0 - (1.0 - reg.RSquared) * reg.DegreesOfFreedomTotal / reg.DegreesOfFreedom)
                    End If
                    reg.MSEtotal = reg.TotalSumOfSquaresAlt / reg.DegreesOfFreedomTotal
                    reg.StdDevY = Math.Sqrt(Math.Abs(reg.MSEtotal))
                    ' Uses the raw sum of squares of X, matching the uncentered model.
                    reg.StdDevX = reg.CrossProductMatrix(1, 1)
                    reg.StdDevX = Math.Sqrt(Math.Abs(reg.StdDevX / reg.DegreesOfFreedomTotal))
                    If reg.StdDevY > 0.0 Then
                        reg.StdBeta(1) = reg.Beta(1) * reg.StdDevX / reg.StdDevY
                    End If
                    reg.VarianceCovariance(1, 1) = reg.InverseCrossProductMatrix(1, 1) * reg.MeanSquaredError
                    reg.SeBeta(1) = Math.Sqrt(Math.Abs(reg.VarianceCovariance(1, 1)))
                    If reg.StdDevY > 0.0 Then
                        ' X regressed on Y through the origin has slope c12/c22. Inverting it
                        ' expresses that line as Y against X.
                        reg.SlopeXOnY(1) = reg.CrossProductMatrix(1, 2) / reg.CrossProductMatrix(2, 2)
                        If reg.SlopeXOnY(1) <> 0.0 Then
                            reg.SlopeXOnY(1) = 1.0 / reg.SlopeXOnY(1)
                        End If
                    Else
                        reg.SlopeXOnY(1) = 0.0
                    End If

                    ' Same orthogonal-slope formula on raw second moments about zero. The
                    ' SampleCount divisors cancel again, and SlopeYOnX(0) is not set on this path.
                    If Math.Abs(reg.CrossProductMatrix(1, 2)) > GlobalSettings.ChartScale Then
                        varY = reg.CrossProductMatrix(2, 2) / reg.SampleCount
                        varX = reg.CrossProductMatrix(1, 1) / reg.SampleCount
                        covXY = reg.CrossProductMatrix(1, 2) / reg.SampleCount

                        slope = varY - varX + Math.Sqrt(Math.Abs((varY - varX) ^ 2.0 + 4.0 * covXY ^ 2.0))

                        slope = slope / (2.0 * covXY)

                        reg.SlopeYOnX(1) = slope
                    Else
                        reg.SlopeYOnX(1) = -1.7E+308
                    End If

                Else
                    reg.MeanSquaredError = 0.0
                End If
            End If
        End If
        ' Per-coefficient t tests and limits, with index 0 the intercept and 1 the slope. A
        ' non-positive standard error fills every result with the marker.
        For k As Integer = 0 To 1
            If reg.SeBeta(k) > 0.0 Then
                reg.TValue(k) = reg.Beta(k) / reg.SeBeta(k)
                reg.Power(k) = DistributionFunctions.ComputeRangeProbability(0, reg.TValue(k), reg.DegreesOfFreedom, reg.Alpha)
                ' Two-sided p-value from the Student t CDF at |t|. The decision text is chosen by
                ' comparing it with Alpha, even when the limits used AlphaCL.
                reg.TProb(k) = 2.0 * (1.0 - DistributionFunctions.StudentTCdf(Math.Abs(reg.TValue(k)), reg.DegreesOfFreedom))
                If reg.TProb(k) <= reg.Alpha Then
                    reg.Decision(k) = StringTable.ReadString(202321)
                Else
                    reg.Decision(k) = StringTable.ReadString(202328)
                End If
                ' Limits are the estimate plus or minus TCrit times its standard error.
                reg.BetaLCL(k) = reg.Beta(k) - reg.TCrit * reg.SeBeta(k)
                reg.BetaUCL(k) = reg.Beta(k) + reg.TCrit * reg.SeBeta(k)
            Else
                reg.BetaLCL(k) = -1.7E+308
                reg.BetaUCL(k) = -1.7E+308
                reg.TValue(k) = -1.7E+308
                reg.TProb(k) = -1.7E+308
                reg.Power(k) = -1.7E+308
            End If
        Next
        ' Through the origin the intercept has no standardized value or standard error. This runs
        ' after the loop, so it overrides whatever SeBeta(0) held.
        If reg.NoIntercept = 1 Then
            reg.StdBeta(0) = -1.7E+308
            reg.SeBeta(0) = -1.7E+308
        End If
        If reg.MeanSquaredError > 0.0 Then
            ' F ratio for the single regression degree of freedom, SSR/MSE, is 4.5/(1/6) = 27 in
            ' the example. FProb is its upper-tail probability.
            reg.FRatio = reg.RegressionSumOfSquares / reg.MeanSquaredError
            reg.FProb = 1.0 - DistributionFunctions.FDistributionCdf(reg.FRatio, 1.0, reg.DegreesOfFreedom)
        Else
            ' Zero MSE, from a perfect fit or no residual degrees of freedom, gives F = 0 instead
            ' of a division by zero; FProb is still taken from the CDF at zero.
            reg.FRatio = 0.0
            reg.FProb = 1.0 - DistributionFunctions.FDistributionCdf(reg.FRatio, 1.0, reg.DegreesOfFreedom)
        End If
    End Sub

    ''' <summary>
    ''' Loads one row and returns its X, Y, frequency and weight through ByRef arguments. A
    ''' frequency or weight index of 0 or below means that column is absent, and its value defaults
    ''' to 1. rowXY(1) and rowXY(2) receive X and Y.
    ''' </summary>
    Public Sub ReadRegressionInputs(ByRef row As Integer, ByRef numVars As Integer, ByRef rowValues() As Values.ValueType, ByRef rowData() As Object, ByRef xIndex As Integer, ByRef yIndex As Integer, ByRef freqIndex As Integer, ByRef weightIndex As Integer, ByRef xValue As Double, ByRef yValue As Double, ByRef frequency As Double, ByRef weight As Double, ByRef rowXY() As Double)
        Dim loadStatus As Integer
        ProcDataHelpers.LoadRowValuesOrBlank(row, numVars, rowValues, rowData, loadStatus)
        xValue = CDbl(rowData(xIndex))
        yValue = CDbl(rowData(yIndex))
        rowXY(1) = xValue
        rowXY(2) = yValue
        If freqIndex > 0 Then
            frequency = CDbl(rowData(freqIndex))
            If frequency < 0.0 Then
                frequency = 0.0
            End If
            ' Int floors the already non-negative count, so 2.7 becomes 2 and 0.4 becomes 0.
            frequency = Int(frequency)
        Else
            frequency = 1.0
        End If
        If weightIndex > 0 Then
            weight = CDbl(rowData(weightIndex))
            If weight < 0.0 Then
                weight = 0.0
            End If
        Else
            weight = 1.0
        End If
        ' Weight and frequency are zeroed together, so a row dropped by either is dropped by both.
        ' For example, frequency 0.4 floors to 0 and then clears the weight.
        If weight = 0.0 Then
            frequency = 0.0
        End If
        If frequency = 0.0 Then
            weight = 0.0
        End If
    End Sub

    ''' <summary>
    ''' Spearman-style correlation: ranks X and Y separately and gives tied values the average of
    ''' their positions. It then returns the weighted Pearson correlation of the two rank vectors in
    ''' correlation. Arrays are 1-based up to nRows. Weights affect only the means and moments, not
    ''' the ranks, and weightVar = 0 gives every row weight 1.
    ''' </summary>
    Public Sub CalculateRankCorrelation(ByRef nRows As Integer, ByRef weightVar As Integer, ByRef xValues() As Double, ByRef yValues() As Double, ByRef weights() As Double, ByRef correlation As Double)
        Dim SumWX2 As Double, SumWY2 As Double
        Dim RankX(),
            RankY(),
            RankOrder() As Integer

        ReDim RankX(nRows),
        RankY(nRows),
        RankOrder(nRows)
        Dim i As Integer, l As Integer
        Dim SumWX As Double, SumWY As Double
        Dim XTies As Double  'number of observations already ranked on X
        Dim YTies As Double  'number of observations already ranked on Y
        Dim Temp(),
            RnkY() As Double

        ReDim Temp(nRows),
        RnkY(nRows)
        ' RankX(i) and RankY(i) are used below as the original index of the i-th smallest value.
        ArraySorter.ArgSortDoubles(nRows, xValues, RankX)
        ArraySorter.ArgSortDoubles(nRows, yValues, RankY)
        Dim TempWX As Double, TempWY As Double
        Dim SumXX As Double, SumXY As Double, SumYY As Double
        Dim NXTies As Double, NYTies As Double
        Dim Wt As Double
        Dim XRank As Double, YRank As Double
        Dim XLastScore As Double, YLastScore As Double
        Dim StartRankX As Integer, EndRankX As Integer
        Dim StartRankY As Integer, EndRankY As Integer
        ArraySorter.ArgSortInts(0, nRows, RankY, RankOrder)
        ChartHelpers.PollForCancel()
        'Reset working variables.
        XLastScore = -1.7E+308
        ' The lowest-double start values keep the first score from matching a previous one.
        ' EndRankX and EndRankY of -1 make the first flush loops empty.
        YLastScore = -1.7E+308
        EndRankX = -1
        EndRankY = -1
        StartRankX = 1
        StartRankY = 1
        SumWX = 0.0
        SumWY = 0.0
        SumWX2 = 0.0
        SumWY2 = 0.0
        TempWX = 0.0
        NXTies = 0.0
        TempWY = 0.0
        NYTies = 0.0
        XTies = 0.0
        YTies = 0.0
        'Loop through the sorted score lists.
        For i = 1 To nRows
            'Is this score a duplicate of the last?
            If XLastScore = xValues(RankX(i)) Then
                'Yes
                EndRankX = i     'track the end rank of the tied scores
                ' TempWX adds up the positions of the tied run and NXTies counts them; XTies + 1
                ' is the current 1-based position. Sorted X of 5, 7, 7, 9 gives run sums 1, 2+3
                ' and 4, so the ranks are 1, 2.5, 2.5 and 4.
                TempWX = TempWX + XTies + 1.0
                NXTies += 1
                XTies += 1
            Else
                'Put all observations in the tied set the average rank.
                For l = StartRankX To EndRankX
                    ' A new value closes the previous run. Each member gets the run's average
                    ' position, and its weight feeds the weighted rank sum and the total weight
                    ' used for the mean.
                    Temp(RankX(l)) = TempWX / NXTies

                    'Use the specified weighting variable.
                    If weightVar = 0 Then
                        Wt = 1.0
                    Else
                        Wt = weights(RankX(l))
                    End If
                    SumWX += Wt * Temp(RankX(l))
                    SumWX2 += Wt
                Next
                'Start a new set of tied scores.
                StartRankX = i
                EndRankX = i
                ' Opens a new run at the current position.
                TempWX = XTies + 1.0
                NXTies = 1.0
                XTies += 1
                XLastScore = xValues(RankX(i))
            End If
            'Is this X value the last one?
            If i = nRows Then
                'Yes, put all observations in the tied set the average rank.
                For l = StartRankX To EndRankX
                    ' The last row closes the final run, which the new-value branch never reaches.
                    Temp(RankX(l)) = TempWX / NXTies
                    If weightVar = 0 Then
                        Wt = 1.0
                    Else
                        Wt = weights(RankX(l))
                    End If
                    SumWX += Wt * Temp(RankX(l))
                    SumWX2 += Wt
                Next
            End If
            'Is this score a duplicate of the last?
            If YLastScore = yValues(RankY(i)) Then
                'Yes
                EndRankY = i     'track the end rank of the tied scores
                ' Same tie averaging for Y, stored in RnkY by original index.
                TempWY = TempWY + 1.0 + YTies
                NYTies += 1
                YTies += 1
            Else
                'Put all observations in the tied set the average rank.
                For l = StartRankY To EndRankY
                    RnkY(RankY(l)) = TempWY / NYTies

                    'Use the specified weighting variable.
                    If weightVar = 0 Then
                        Wt = 1.0
                    Else
                        Wt = weights(RankY(l))
                    End If
                    SumWY += Wt * RnkY(RankY(l))
                    SumWY2 += Wt
                Next

                'Start a new set of tied scores.
                StartRankY = i
                EndRankY = i
                TempWY = YTies + 1.0
                NYTies = 1.0
                YTies += 1
                YLastScore = yValues(RankY(i))
            End If

            'Is this score the last one?
            If i = nRows Then
                'Put all observations in the tied set the average rank.
                For l = StartRankY To EndRankY
                    RnkY(RankY(l)) = TempWY / NYTies

                    'Use the specified weighting variable.
                    If weightVar = 0 Then
                        Wt = 1.0
                    Else
                        Wt = weights(RankY(l))
                    End If
                    SumWY += Wt * RnkY(RankY(l))
                    SumWY2 += Wt
                Next
            End If
        Next
        'Calculate the Pearson correlation of the ranks.
        If SumWX2 > 0.0 Then
            ' Turns the weighted rank sums into weighted mean ranks. A non-positive total weight
            ' leaves the sums unscaled.
            SumWX = SumWX / SumWX2
        End If
        If SumWY2 > 0.0 Then
            SumWY = SumWY / SumWY2
        End If
        SumXX = 0.0
        SumYY = 0.0
        SumXY = 0.0
        For i = 1 To nRows
            If weightVar = 0 Then
                Wt = 1.0
            Else
                Wt = weights(i)
            End If
            ' Temp and RnkY are indexed by original row, so they pair directly with weights(i).
            XRank = Temp(i) - SumWX
            YRank = RnkY(i) - SumWY
            SumXX += XRank * XRank * Wt
            SumYY += YRank * YRank * Wt
            SumXY += XRank * YRank * Wt
        Next
        ' If either rank vector has no weighted spread, for example when all X are tied, the
        ' product is near zero and the result is 0 rather than a division by zero.
        If Math.Abs(SumYY * SumXX) >= 0.000001 Then
            correlation = SumXY / Math.Sqrt(SumXX * SumYY)
        Else
            correlation = 0.0
        End If
    End Sub

    ''' <summary>
    ''' Builds row labels (ItemStr) and output labels (OutStr) for a 24-item panel from string-table
    ''' text and the Y and X variable names. It then passes them, with the panel ids, to
    ''' CurrentProcDataStorage.InitializeStorage.
    ''' </summary>
    Public Sub FillRegressionOutputPanel(ByVal yIndex As Integer, ByVal regData As RegressionTypes.LinRegType, ByRef panel() As Reporting2.PanelObjType)
        Dim UseVars() As Integer
        ReDim UseVars(24)
        Dim XName As String
        Dim YName As String
        Dim ItemStr() As String
        Dim OutStr() As String
        ' Every item uses one variable except item 18, which uses two when the model has an
        ' intercept.
        For itemNo As Integer = 1 To 24
            Select Case itemNo
                Case 18
                    If regData.NoIntercept = 0 Then
                        UseVars(itemNo) = 2
                    Else
                        UseVars(itemNo) = 1
                    End If
                Case Else
                    UseVars(itemNo) = 1
            End Select
        Next
        YName = regData.YVars(yIndex).VarName
        ' Only Vars(1) is read, because the panel covers a single predictor.
        XName = regData.Vars(1).VarName
        ReDim ItemStr(24)
        ReDim OutStr(24)
        ' Items 1-7 are labelled with Y and 8-12 with X. Items 13-17, 19, 20 and 24 get no text,
        ' and 21-23 get an item label but no output label.
        ItemStr(1) = StringTable.ReadString(1050160) & YName
        OutStr(1) = StringTable.ReadString(1050181) & YName
        ItemStr(2) = StringTable.ReadString(1167848) & YName & StringTable.ReadString(1167855)
        OutStr(2) = StringTable.ReadString(1167866) & YName & StringTable.ReadString(1167931)
        ItemStr(3) = StringTable.ReadString(1167942) & YName & StringTable.ReadString(1167855)
        OutStr(3) = StringTable.ReadString(1167951) & YName & StringTable.ReadString(1167931)
        ItemStr(4) = StringTable.ReadString(1168032) & YName & StringTable.ReadString(1167855)
        OutStr(4) = StringTable.ReadString(1168041) & YName & StringTable.ReadString(1167931)
        ItemStr(5) = StringTable.ReadString(1167848) & YName & StringTable.ReadString(1168122)
        OutStr(5) = StringTable.ReadString(1168131) & YName & StringTable.ReadString(1168192)
        ItemStr(6) = StringTable.ReadString(1167942) & YName & StringTable.ReadString(1168122)
        OutStr(6) = StringTable.ReadString(1168215) & YName & StringTable.ReadString(1168192)
        ItemStr(7) = StringTable.ReadString(1168032) & YName & StringTable.ReadString(1168122)
        OutStr(7) = StringTable.ReadString(1168292) & YName & StringTable.ReadString(1168192)
        ItemStr(8) = StringTable.ReadString(1050160) & XName
        OutStr(8) = StringTable.ReadString(1050181) & XName
        ItemStr(9) = StringTable.ReadString(1167942) & XName & StringTable.ReadString(1167855)
        OutStr(9) = StringTable.ReadString(1167951) & XName & StringTable.ReadString(1167931)
        ItemStr(10) = StringTable.ReadString(1168032) & XName & StringTable.ReadString(1167855)
        OutStr(10) = StringTable.ReadString(1168041) & XName & StringTable.ReadString(1167931)
        ItemStr(11) = StringTable.ReadString(1167942) & XName & StringTable.ReadString(1168122)
        OutStr(11) = StringTable.ReadString(1168215) & XName & StringTable.ReadString(1168192)
        ItemStr(12) = StringTable.ReadString(1168032) & XName & StringTable.ReadString(1168122)
        OutStr(12) = StringTable.ReadString(1168292) & XName & StringTable.ReadString(1168192)
        ItemStr(18) = StringTable.ReadString(1168369) & XName
        ' The output label for item 18 starts with panel 150's output caption.
        OutStr(18) = panel(150).LblCaptionOut & StringTable.ReadString(437982) & XName
        ' With an intercept, both labels of item 18 get an extra leading part, matching the two
        ' variables it uses.
        If UseVars(18) = 2 Then
            ItemStr(18) = StringTable.ReadString(1168386) _
             & ItemStr(18)
            OutStr(18) = panel(150).LblCaptionOut _
             & StringTable.ReadString(1168423) & OutStr(18)
        End If
        ItemStr(21) = StringTable.ReadString(1168448)
        ItemStr(22) = StringTable.ReadString(1168463)
        ItemStr(23) = StringTable.ReadString(1168490)
        With GlobalSettings.CurrentProcDataStorage
            ' The 24 panel ids run from 132 to 156 without 146, one for each item.
            .InitializeStorage(New Integer() {132, 133, 134, 135, 136, 137, 138, 139, 140, 141, 142, 143, 144, 145, 147, 148, 149, 150, 151, 152, 153, 154, 155, 156}, UseVars, regData.YCount, StringTable.ReadString(566546) & YName, StringTable.ReadString(566546) & YName, 160, 161, 162, 163, 164, 165, 166, 167, ItemStr, OutStr, Nothing, panel, "")
        End With
        ' A storage error is copied into regData.FormError.
        If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then
            regData.FormError = GlobalSettings.CurrentProcDataStorage.FormError
        End If
    End Sub
End Module
End Namespace
