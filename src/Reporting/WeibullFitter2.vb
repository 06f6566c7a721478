' Fits Weibull models, with or without an estimated threshold, to grouped life data that has right
' censoring. It also derives summary statistics, nonparametric survival and hazard estimates,
' parameter limits, reliabilities, percentiles and moments. Each fitting routine works on the
' group mle.Groups(mle.ColumnCount) and on 1-based row arrays whose Censor field marks failures,
' and it returns results through ByRef arguments and the group's wPP and wMLE parameter sets.
' ComputeGroupStatistics supplies the N, counts, TMin and SigmaFailedTime that the fitters read,
' and RankRows puts censored rows after failures at equal times, which the rank regression's tie
' handling expects. EstimateThreshold repeats FitRankRegression and SolveLeastSquares over trial
' thresholds, while FitMaximumLikelihood fills wMLE for ComputeConfidenceBounds, which stores a
' covariance in F2Int and passes it to ComputeReliabilityBounds.
Namespace Reporting
Module WeibullFitter2

    ''' <summary>
    ''' Writes closed-form moments into p for the distribution chosen by t. Threshold is added to
    ''' the mean, median and mode but not to the variance. Because p is passed ByRef, the new Mean,
    ''' median, Mode and Variance reach the caller even if the parameter type is a structure.
    ''' </summary>
    Sub ComputeMomentsByType(ByRef t As Integer, ByRef p As AnalysisModels.WeibullParmsType)
        'Fill in the mean, median, mode, and variance for the three distributions in the table.
        Dim expon As Double
        Dim shape As Double
        Dim scale As Double
        'Get original parameter values.
        expon = p.Threshold.Value
        scale = p.Scale.Value
        shape = p.Shape.Value
        'Fill in the moments based on the distribution type.
        Select Case t
            ' Lognormal formulas: Shape is the location and Scale the spread of the natural log of
            ' the time above the threshold. Example: threshold 0, shape 0 and scale 1 give mean
            ' e^0.5 ≈ 1.649, median 1, mode e^-1 ≈ 0.368 and variance e·(e - 1) ≈ 4.671.
            Case 1
                p.Mean = expon + Math.Exp(shape + (scale * scale) / 2.0)
                p.median = expon + Math.Exp(shape)
                p.Mode = expon + Math.Exp(shape - scale * scale)
                p.Variance = Math.Exp(2.0 * shape + scale * scale) * (Math.Exp(scale * scale) - 1.0)
            ' The same forms in base 10: the time above the threshold is 10 raised to a normal
            ' value, and the fixed multiplier on scale*scale moves the spread into the exponent of
            ' 10.
            Case 2
                p.Mean = expon + Math.Pow(10.0, shape + (scale * scale * 2.30258509299405) / 2.0)
                p.median = expon + Math.Pow(10.0, shape)
                p.Mode = expon + Math.Pow(10.0, shape - 2.30258509299405 * scale * scale)
                ' Reuses the Mean set three lines up, so this line has to stay after it.
                p.Variance = (p.Mean - expon) * (p.Mean - expon) * (Math.Pow(10.0, 2.30258509299405 * scale * scale) - 1.0)
            ' Any other t, including 0 and negatives, is treated as symmetric: mean, median and
            ' mode all equal threshold plus Shape, and the variance is Scale squared.
            Case Else
                p.Mean = expon + shape
                p.median = expon + shape
                p.Mode = expon + shape
                p.Variance = scale * scale
        End Select
    End Sub

    ''' <summary>
    ''' Turns an order number into a cumulative probability through the F quantile at 1 - alpha,
    ''' with 2j and 2·rank degrees of freedom, where j counts the items from this rank to the end.
    ''' Rank may be fractional, as adjusted ranks are, and PlottingPosition calls this with alpha
    ''' 0.5. Example: n = 1 and rank = 1 give j = 1, and because F with equal degrees of freedom has
    ''' median 1, the result is 1/(1 + 1) = 0.5.
    ''' </summary>
    Function MedianRank(ByRef alpha As Double, ByRef rank As Double, ByRef n As Double) As Double
        'Compute the rank of the given order number using the F distribution.
        Dim f As Double
        Dim j As Double
        Dim mr As Double
        ' A rank of zero or below has no order statistic, so the position is 0 and there is no
        ' division by rank.
        If rank > 0.0# Then
            j = n - rank + 1.0#
            f = DistributionFunctions.FQuantile(1.0# - alpha, j + j, rank + rank)
            mr = 1.0# / (1.0# + j / rank * f)
        Else
            mr = 0.0#
        End If
        Return mr
    End Function

    ''' <summary>
    ''' Evaluates Weibull reliability at time x together with normal-approximation limits. It uses
    ''' the scale/shape covariance that ComputeConfidenceBounds stores in p.F2Int: element (1,1)
    ''' belongs to scale, (2,2) to shape and (1,2) to both. alpha is a count of standard deviations,
    ''' not a probability. All three results leave through the ByRef arguments upper, lower and
    ''' prob.
    ''' </summary>
    Sub ComputeReliabilityBounds(ByRef x As Double, ByRef alpha As Double, ByRef p As AnalysisModels.WeibullParmsType, ByRef upper As Double, ByRef lower As Double, ByRef prob As Double)
        Dim y As Double
        Dim shape As Double
        Dim scale As Double
        Dim a As Double
        Dim see As Double
        Dim lxi As Double
        Dim uxi As Double
        'Transform to y.
        y = x - p.Threshold.Value
        ' Times at or below the threshold, and a scale of zero or below, report reliability 1 with
        ' both limits also at 1.
        If y > 0.0# Then
            scale = p.Scale.Value
            shape = p.Shape.Value

            'Subroutine is not defined if scale is less than or equal to 0
            If scale > 0.0# Then

                'Compute intermediate results.
                a = shape * (Math.Log(y) - Math.Log(scale))
                ' a, set just above, is shape·ln(y/scale), the log of the cumulative hazard. This
                ' line and the next two build its delta-method variance, shape²·(F11/scale² +
                ' a²·F22/shape⁴ - 2a·F12/(shape²·scale)).
                see = p.F2Int(1, 1) / Math.Pow(scale, 2.0#) + a * a * p.F2Int(2, 2) / Math.Pow(shape, 4.0#)
                see = see - 2.0# * a / (shape * shape * scale) * p.F2Int(1, 2)
                see = Math.Pow(shape, 2.0#) * see
                'Compute the lower and upper limits and reliability.
                uxi = a + alpha * Math.Sqrt(Math.Abs(see))
                ' Reliability falls as a rises, so the upper limit on a (uxi) gives the lower
                ' reliability bound and lxi gives the upper one. Abs keeps the square root real if
                ' rounding leaves the variance slightly negative.
                lower = Math.Exp(-Math.Exp(uxi))
                lxi = a - alpha * Math.Sqrt(Math.Abs(see))
                upper = Math.Exp(-Math.Exp(lxi))
                ' Example: y equal to scale gives a = 0 and prob = e^-1 ≈ 0.368 for any shape.
                prob = Math.Exp(-Math.Exp(a))
            Else
                'Set the default reliability to 1.0.
                lower = 1.0#
                upper = 1.0#
                prob = 1.0#
            End If
        Else
            lower = 1.0#
            upper = 1.0#
            prob = 1.0#
        End If
    End Sub

    ''' <summary>
    ''' Scores the current wMLE parameters of group mle.ColumnCount against rows p(1..N), which must
    ''' be that group's rows. It returns the negated Weibull log-likelihood with right censoring.
    ''' Every row adds count·(y/scale)^shape, while only failed rows (Censor = 1) add count·(ln
    ''' shape - shape·ln scale + (shape - 1)·ln y). Example: one failure at y = scale = 1 with shape
    ''' 1 gives 1.
    ''' </summary>
    Function GroupLogLikelihood(ByRef mle As AnalysisModels.WeibullState, ByRef p() As AnalysisModels.WeibullRowType) As Double
        'Computes the negative log-likelihood of the group.
        Dim j As Integer
        Dim n As Integer
        Dim nc As Double
        Dim sumlogc As Double
        Dim tisum As Double
        Dim threshold As Double
        Dim shape As Double
        Dim scale As Double
        Dim y As Double
        Dim cb As Double
        n = mle.ColumnCount
        With mle.Groups(n)
            ' These guards, and the time check inside the loop, return the -1.7E+308 marker
            ' instead of a likelihood before any logarithm is taken.
            If .wMLE.Shape.Value <= 0.0# Then Return -1.7E+308
            If .wMLE.Scale.Value <= 0.0# Then Return -1.7E+308
            sumlogc = 0.0#
            tisum = 0.0#
            nc = 0.0#

            'Set initial parameters.
            threshold = .wMLE.Threshold.Value
            scale = .wMLE.Scale.Value
            shape = .wMLE.Shape.Value
            ' The loop bound comes from the group's N, not from the array length, so p must hold
            ' at least N rows starting at index 1.
            For j = 1 To mle.Groups(n).N
                With p(j)

                    'Get shifted value.
                    y = .Time - threshold

                    'Get y/b.
                    cb = y / scale

                    'Log likelihood is not defined for a negative time.
                    If y <= 0.0# Then Return -1.7E+308

                    'Accumulate values for intermediate function.
                    tisum = tisum + .Count * Math.Pow(cb, shape)
                    ' Censored rows enter only through the survival sum above; they never add to
                    ' nc or sumlogc.
                    If .Censor = 1 Then
                        nc = nc + .Count
                        sumlogc = sumlogc + .Count * Math.Log(y)
                    End If
                End With
            Next
        End With

        'Compute log-likelihood.
        Return -(-tisum + nc * (Math.Log(shape) - shape * Math.Log(scale)) + (shape - 1.0#) * sumlogc)
    End Function

    ''' <summary>
    ''' Fits wPP for group mle.ColumnCount by least squares on a probability plot, holding
    ''' wPP.Threshold fixed. The rows must be in RankRows order. For each failure it stores the log
    ''' time in Y and the plotting-position quantile in X, and EstimateThreshold later reads those
    ''' fields and Nxy. mle.Count12 chooses which variable is regressed on which.
    ''' </summary>
    Sub FitRankRegression(ByRef mle As AnalysisModels.WeibullState, ByRef p() As AnalysisModels.WeibullRowType)
        'Peform the plotting position estimates.
        'Inputs
        '   p() = the data.
        '   mle.GroupCount = method of plotting-position estimates
        'Output
        '   wPP.Shape = the plotting position estimates.
        '   wPP.Scale = the plotting position estimates.

        'Declare local variables.
        Dim beta As Double
        Dim y As Double
        Dim pp As Double
        Dim sumy As Double
        Dim sumx As Double
        Dim sumCount As Double
        Dim total As Double
        Dim rank As Double
        Dim prior As Double
        Dim skip As Integer
        Dim n As Integer
        Dim s As Integer
        Dim rows As Integer
        Dim theta As Double
        Dim meanx As Double
        Dim meany As Double
        Dim dx As Double
        Dim dy As Double
        Dim sumxy As Double
        Dim sumx2 As Double
        Dim sumy2 As Double
        n = mle.ColumnCount
        rows = mle.Groups(n).N
        total = mle.Groups(n).SumTotalCount
        sumx = 0.0#
        sumy = 0.0#

        'Initialize the regression values.
        rank = 0.0#
        prior = 0.0#
        skip = 0
        ' Nxy ends as the number of failure rows, including any whose time is not above the
        ' threshold and so get no new X or Y.
        mle.Groups(n).Nxy = 0

        'Accumulate the sums for the regression.
        For s = 1 To rows
            With p(s)
                ' Censor = 1 marks a failure. Only failures get a plotting position; a censored
                ' row only raises prior, which shrinks the later rank increments.
                If .Censor = 1 Then

                    'Increment count of failure times.
                    mle.Groups(n).Nxy += 1

                    'Compute regression values.
                    y = .Time - mle.Groups(n).wPP.Threshold.Value
                    If y > 0.0# Then
                        .Y = Math.Log(y)
                        ' Looks ahead for a censored row with the same time. Its count joins prior
                        ' now, so it leaves the risk set before this failure is ranked, and skip
                        ' stops that row from adding its count again when the loop reaches it.
                        If s + 1 <= rows AndAlso (.Time = p(s + 1).Time And p(s + 1).Censor = 0) Then
                            'A censored value equal to this failure time is counted before it.
                            prior += p(s + 1).Count
                            skip = 1
                        End If
                        ' Adjusted rank increment for censored data: (total + 1 - previous rank)
                        ' divided by one plus the items after those already in prior. With no
                        ' censoring every increment is 1. Example: total 3 with rows failure,
                        ' censored, failure gives the first failure rank 1. The censored row
                        ' raises prior to 2, and the second failure gets increment (4 - 1)/(1 + 3
                        ' - 2) = 1.5, for rank 2.5.
                        beta = (total + 1.0# - rank) / (1.0# + total - prior)
                        sumCount = sumCount + .Count
                        ' A row that stands for several identical failures moves the rank by its
                        ' whole count, and its X and Y are weighted by that count in every sum.
                        rank = rank + beta * .Count
                        ' The possibly fractional rank is read out of total, which counts censored
                        ' items as well as failures.
                        pp = PlottingPosition(mle.GroupCount, rank, total)
                        .X = DistributionFunctions.ExtremeValueQuantile(pp)
                        sumx = sumx + .X * .Count
                        sumy = sumy + .Y * .Count

                        'Count this failure among the prior rows.
                        prior += .Count
                    End If
                ElseIf skip = 0 Then
                    ' Censored rows not already taken by the look-ahead join prior here; a row
                    ' already taken only clears skip.
                    prior += .Count
                Else
                    skip = 0
                End If
            End With
        Next

        'Compute the means.
        If sumCount > 0.0# Then
            ' Count-weighted means over the failures that had a positive shifted time; with none
            ' of them, sumCount and both means stay 0.
            meanx = sumx / sumCount
            meany = sumy / sumCount
        End If

        'Compute other values.
        sumx2 = 0.0#
        sumxy = 0.0#
        sumy2 = 0.0#

        'Compute the sum of squares.
        For s = 1 To rows
            With p(s)
                ' The second pass forms centered, count-weighted sums of squares and cross
                ' products over the same failure rows.
                If .Censor = 1 Then
                    dx = .X - meanx
                    dy = .Y - meany
                    sumxy = sumxy + dx * dy * .Count
                    sumx2 = sumx2 + dx * dx * .Count
                    sumy2 = sumy2 + dy * dy * .Count
                End If
            End With
        Next
        With mle.Groups(n)
            ' Both branches read the points as Y = ln(scale) + X/shape. Regressing Y on X (Count12
            ' = 0) makes shape the reciprocal of the slope; regressing X on Y makes shape the
            ' slope itself. In both, scale is recovered from the intercept. Example: sumx2 = 4,
            ' sumxy = 2, meanx = 0 and meany = 3 give shape 2 and scale e^3 ≈ 20.09.
            If mle.Count12 = 0 Then

                'Regression of the log times on the plotting positions.
                If sumxy <> 0.0# Then .wPP.Shape.Value = sumx2 / sumxy

                'Transform to scale.
                If .wPP.Shape.Value <> 0.0# Then
                    theta = meany - 1.0# / .wPP.Shape.Value * meanx
                    .wPP.Scale.Value = Math.Exp(theta)
                End If
            ElseIf sumy2 > 0.0# Then

                'Regression of the plotting positions on the log times.
                .wPP.Shape.Value = sumxy / sumy2

                'Transform to scale.
                theta = meanx - .wPP.Shape.Value * meany
                ' Here theta is the X intercept, -shape·ln(scale), so dividing by -shape recovers
                ' ln(scale). This branch runs only when the log times have spread; otherwise wPP
                ' keeps its previous values.
                .wPP.Scale.Value = Math.Exp(-theta / .wPP.Shape.Value)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Reorders p(1..n) by time so that, at equal times, failures come before censored rows. It
    ''' argsorts the times, pushes each censored time up by half the smallest positive gap, argsorts
    ''' again, and rebuilds p from clones taken before any change. Example: times 5 (failure), 5
    ''' (censored) and 8 (failure) have smallest gap 3, so the censored 5 sorts as 6.5, between the
    ''' other two.
    ''' </summary>
    Sub RankRows(ByRef n As Integer, ByRef p() As AnalysisModels.WeibullRowType)
        'Sort the rows by time, placing censored times after failures at the same time.
        Dim i As Integer
        Dim j As Integer
        Dim gap As Double
        Dim mingap As Double
        Dim times(n) As Double
        Dim order(1) As Integer
        Dim copy(n) As AnalysisModels.WeibullRowType
        For i = 1 To n
            copy(i) = CType(p(i).Clone(), AnalysisModels.WeibullRowType)
            times(i) = p(i).Time
        Next
        ' The gap search below reads order as ascending, with times(order(1)) the smallest and
        ' times(order(n)) the largest.
        ArraySorter.ArgSortDoubles(n, times, order)

        'Find half the smallest positive gap between sorted times.
        mingap = times(order(n)) - times(order(1))
        ' mingap starts at the full range so that any positive gap can replace it; zero gaps from
        ' tied times are ignored.
        For i = 2 To n
            gap = times(order(i)) - times(order(i - 1))
            If gap > 0.0# AndAlso gap < mingap Then
                mingap = gap
            End If
        Next
        mingap = mingap / 2.0#
        ' When all times are equal, or there is a single row, no positive gap exists and a fixed
        ' shift of 0.001 is used.
        If mingap = 0.0# Then
            mingap = 0.001
        End If

        'Shift the censored times and sort again.
        For i = 1 To n
            times(i) = p(i).Time
            ' Half the smallest gap moves a censored time after every failure tied with it, yet
            ' never past the next distinct time. Only the sort key shifts: the rows keep their
            ' original Time because p is rebuilt from copy.
            If p(i).Censor = 0 Then
                times(i) = times(i) + mingap
            End If
        Next
        ArraySorter.ArgSortDoubles(n, times, order)
        For i = 1 To n
            j = order(i)
            ' The clones come from copy, taken before any reassignment, so writing p(i) cannot
            ' overwrite a row that is still to be read.
            p(i) = CType(copy(j).Clone(), AnalysisModels.WeibullRowType)
            ' SortRow records each row's position in the new time order.
            p(i).SortRow = i
        Next
        Array.Clear(copy, 0, copy.Length)
        Array.Clear(times, 0, times.Length)
    End Sub

    ''' <summary>
    ''' Maps a rank y, possibly fractional, out of n items to a cumulative probability, with t
    ''' choosing the formula; n of 0 or less gives 0. Example with y = 1 and n = 3: t = 0 gives
    ''' 0.7/3.4 ≈ 0.206, t = 2 gives 0.25, t = 3 gives 0.625/3.25 ≈ 0.192, and any unlisted t gives
    ''' 0.5/3 ≈ 0.167.
    ''' </summary>
    Function PlottingPosition(ByRef t As Integer, ByRef y As Double, ByRef n As Double) As Double
        Dim f As Double
        If n > 0.0# Then
            Select Case t
                Case 0
                    Return (y - 0.3) / (n + 0.4)
                Case 1
                    'Median rank.
                    f = 0.5
                    ' t = 1 takes the exact median rank from the F distribution rather than a
                    ' closed-form approximation.
                    Return MedianRank(f, y, n)
                Case 2
                    Return y / (n + 1.0#)
                Case 3
                    Return (y - 3.0# / 8.0#) / (n + 0.25)
                Case Else
                    Return (y - 0.5) / n
            End Select
        End If
        Return 0.0#
    End Function

    ''' <summary>
    ''' Fits y = b0 + b1·x + … + bk·x^k, with k = gc.Start, to rows 1..gc.Group5. It builds centered
    ''' sums of squares and cross products one row at a time, reduces them by Gaussian elimination
    ''' and back-substitutes. gc.Members is resized first, which zeroes it, so every early exit
    ''' leaves all coefficients at 0.
    ''' </summary>
    Sub SolveLeastSquares(ByRef gc As AnalysisModels.LeastSquaresState, ByRef x() As Double, ByRef y() As Double)
        'Compute the polynomial regression coeficients
        '
        'Input
        '  gc.Start   the degree of the polynomial
        '  gc.Group5  the number of rows
        '  x()        the vector of independent values
        '  y()        the vector of dependent values
        'Output
        '  gc.Members() The vector of coeficients
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim col As Integer
        Dim degree As Integer
        Dim nrows As Integer
        Dim ncol As Integer
        Dim size As Integer
        Dim count As Integer
        Dim index As Integer
        Dim diag As Integer
        Dim off As Integer
        Dim k1 As Integer
        Dim last As Integer
        Dim factor As Double
        Dim value As Double
        Dim delta As Double
        Dim weight As Double
        Dim xv As Double
        Dim b() As Double
        Dim sums() As Double
        Dim means() As Double
        Dim work() As Double
        Dim row() As Double
        degree = gc.Start
        nrows = gc.Group5
        ReDim b(degree)
        ReDim gc.Members(degree)

        'Error exit if there are fewer rows than coeficients.
        If degree > nrows - 1 Then
            ' At least degree + 1 rows are needed, so a quadratic needs three.
            Exit Sub
        End If
        ncol = degree + 1
        ' ncol·(ncol + 1)/2 entries hold the lower triangle of the symmetric matrix over
        ' x^1..x^degree and y. CurveFitting.GetTriangularIndex turns a (row, column) pair into a
        ' position in that packed array.
        size = CInt(ncol * (ncol - 1) / 2 + ncol)
        ReDim sums(size)
        ReDim means(ncol)
        ReDim work(size)
        ReDim row(ncol)
        ' row(0) = 1 starts the chain of powers. The constant term drops out of centered sums and
        ' is recovered from the means at the end.
        row(0) = 1.0#

        'Accumulate the centered sums of squares and cross products.
        count = 0
        For i = 1 To nrows
            ' Rows where either value is the -1.7E+308 marker are skipped and are not counted.
            If x(i) <> -1.7E+308 And y(i) <> -1.7E+308 Then
                count += 1
                xv = x(i)
                For j = 1 To degree
                    row(j) = row(j - 1) * xv
                Next
                ' The last column holds y, so the matrix carries the right-hand side along with
                ' the x powers.
                row(ncol) = y(i)
                For j = 1 To ncol
                    value = row(j)
                    ' Running update: each new row adds (count - 1)/count·(value_j -
                    ' mean_j)·(value_k - mean_k), using the means from before this row, and then
                    ' moves each mean by delta. Example for x values 1, 2 and 3: after row 2 the x
                    ' sum of squares is 0.5, and after row 3 it is 0.5 + (2/3)·1.5² = 2.
                    If count > 1 Then
                        delta = (value - means(j)) / count
                        weight = (count - 1.0#) * delta
                        For k = j To ncol
                            CurveFitting.GetTriangularIndex(k, j, index)
                            sums(index) = sums(index) + weight * (row(k) - means(k))
                        Next
                    Else
                        ' The first accepted row only sets the means, since a single point has no
                        ' spread.
                        delta = (value - means(j)) / count
                    End If
                    means(j) = means(j) + delta
                Next
            End If
        Next

        'Error exit if the number of valid cases is less than the degree.
        If count < degree Then
            Exit Sub
        End If
        col = ncol
        ' last is the position of the (ncol, ncol) entry, the end of the packed triangle.
        CurveFitting.GetTriangularIndex(ncol, col, last)

        'Error exit if a sum of squares is too small.
        For i = 1 To ncol
            ' Any column, y included, whose centered sum of squares is below
            ' GlobalSettings.ChartScale ends the fit, so a constant x or a constant y returns all
            ' zeros.
            col = i
            CurveFitting.GetTriangularIndex(i, col, index)
            If sums(index) < GlobalSettings.ChartScale Then
                Exit Sub
            End If
        Next

        'Save the squared matrix
        For i = 0 To last
            ' The elimination runs on work, so sums keeps the original cross products.
            work(i) = sums(i)
        Next

        'Reduce the matrix.
        For k = 2 To ncol
            ' Forward elimination on the lower triangle: for each earlier pivot j, column k is
            ' reduced by work(k, j)/work(j, j) times column j, down to and including the y column.
            ' A pivot at or below ChartScale is set to 0 and contributes nothing. Example for y =
            ' 2x at x = 1, 2, 3: Sxx = 2, Sxy = 4 and Syy = 8 give factor 2, and the y diagonal
            ' becomes 8 - 4·2 = 0.
            For j = 1 To k - 1
                col = j
                CurveFitting.GetTriangularIndex(j, col, diag)
                If work(diag) <= GlobalSettings.ChartScale Then
                    work(diag) = 0.0#
                    factor = 0.0#
                Else
                    CurveFitting.GetTriangularIndex(k, j, off)
                    factor = work(off) / work(diag)
                End If
                For i = k To ncol
                    CurveFitting.GetTriangularIndex(i, k, index)
                    CurveFitting.GetTriangularIndex(i, j, k1)
                    work(index) = work(index) - work(k1) * factor
                Next
            Next
        Next

        'Solve for the coeficients.
        For i = degree To 1 Step -1
            ' Back substitution from the highest power: work(ncol, i) is the reduced right-hand
            ' side for coefficient i, less the terms of the coefficients already found. In the
            ' example, b1 = 4/2 = 2.
            col = i
            CurveFitting.GetTriangularIndex(i, col, diag)
            b(i) = 0.0#
            If work(diag) <= GlobalSettings.ChartScale Then
                work(diag) = 0.0#
            Else
                CurveFitting.GetTriangularIndex(ncol, i, index)
                b(i) = work(index) / work(diag)
                If i <> degree Then
                    For j = i + 1 To degree
                        CurveFitting.GetTriangularIndex(j, i, index)
                        b(i) = b(i) - b(j) * work(index) / work(diag)
                    Next
                End If
            End If
        Next
        ' The intercept comes from the means: b0 = mean y minus the sum of mean(x^i)·b_i, which is
        ' 4 - 2·2 = 0 in the example. Coefficients smaller in size than ChartScale are zeroed
        ' before they enter it.
        b(0) = means(ncol)
        For i = 1 To degree
            If Math.Abs(b(i)) < GlobalSettings.ChartScale Then
                b(i) = 0.0#
            End If
            b(0) = b(0) - means(i) * b(i)
            gc.Members(i) = b(i)
        Next
        gc.Members(0) = b(0)
        Array.Clear(sums, 0, sums.Length)
        Array.Clear(means, 0, means.Length)
        Array.Clear(work, 0, work.Length)
        Array.Clear(row, 0, row.Length)
        Array.Clear(b, 0, b.Length)

    End Sub

    ''' <summary>
    ''' Finds the maximum likelihood shape and scale for group mle.ColumnCount with the threshold
    ''' held at wMLE.Threshold. It runs Newton iteration on the shape equation with scale profiled
    ''' out, then gets scale in closed form. mle.Epsilon is the relative-change tolerance and
    ''' mle.Sign caps the iterations. It stores and returns GroupLogLikelihood's value, or returns
    ''' 1.0E+70 with the parameters zeroed when a power would grow too large.
    ''' </summary>
    Function FitMaximumLikelihood(ByRef mle As AnalysisModels.WeibullState, ByRef p() As AnalysisModels.WeibullRowType) As Double

        'Declare local variables.
        Dim tolerance As Double
        Dim pest1 As Double
        Dim sum1 As Double
        Dim sum2 As Double
        Dim sumlnx As Double
        Dim sumf As Double
        Dim lnti As Double
        Dim oldShape As Double
        Dim n As Integer
        Dim rows As Integer
        Dim sumlnxf As Double
        Dim sumtf As Double
        Dim difference As Double
        Dim q As Double
        Dim iter As Integer
        Dim s As Integer
        Dim maxit As Integer
        Dim xp() As Double
        Dim counts() As Double
        Dim censor() As Integer
        tolerance = mle.Epsilon
        maxit = mle.Sign
        n = mle.ColumnCount
        rows = mle.Groups(n).N
        ReDim xp(rows)
        ReDim counts(rows)
        ReDim censor(rows)
        For s = 1 To rows
            With p(s)
                ' The shifted times are cached once; the logarithms taken from them need every row
                ' above the threshold.
                xp(s) = .Time - mle.Groups(n).wMLE.Threshold.Value
                counts(s) = .Count
                censor(s) = .Censor
            End With
        Next

        'Compute shape starting point.
        With mle.Groups(n)
            ' Newton starts at shape 2. difference starts at 100, so at least one pass runs
            ' whenever maxit is at least 1 and the tolerance is below 100.
            .wMLE.Shape.Value = 2.0#
            difference = 100.0#
            iter = 0
            Do While difference > tolerance And iter < maxit
                iter = iter + 1
                sumf = 0.0#
                sumlnx = 0.0#
                sumlnxf = 0.0#
                sumtf = 0.0#
                For s = 1 To rows
                    lnti = Math.Log(xp(s))
                    ' Keeps x^shape below about e^400 (roughly 5e173). Past that the fit stops
                    ' with zero parameters and the 1.0E+70 sentinel.
                    If lnti * .wMLE.Shape.Value > 400.0# Then
                        .wMLE.Scale.Value = 0.0#
                        .wMLE.Shape.Value = 0.0#
                        .wMLE.Shape.Value = 0.0#
                        Return 1.0E+70
                    End If
                    q = counts(s) * Math.Pow(xp(s), .wMLE.Shape.Value)

                    'Accumulate sums.
                    sumf = sumf + q
                    ' sumf, sumlnx and sumlnxf are count-weighted sums of x^shape times ln x
                    ' raised to the power 0, 1 and 2, and they include censored rows.
                    sumlnx = sumlnx + lnti * q
                    sumlnxf = sumlnxf + lnti * lnti * q
                    ' sumtf divided by SumFailedCount, applied after the loop, is the mean log
                    ' failure time. It is the last term of g(β) = sumlnx/sumf - 1/β - mean log
                    ' failure time, and the root of g is the estimate.
                    If censor(s) = 1 Then sumtf = sumtf + lnti * counts(s)
                Next

                'Compute first derivitive.
                pest1 = sumlnx / sumf - 1.0# / .wMLE.Shape.Value

                'Subtract 'sumtf/r' if not all censored.
                If mle.Groups(n).SumFailedCount > 0.0# Then pest1 = pest1 - sumtf / mle.Groups(n).SumFailedCount

                'Computer second derivitive.
                sum1 = sumlnx / sumf
                ' sum1 becomes g'(β) = sumlnxf/sumf - (sumlnx/sumf)² + 1/β². Example: failures at
                ' x = 1 and x = e starting from shape 2 give g = 0.881 - 0.5 - 0.5 = -0.119 and g'
                ' = 0.881 - 0.776 + 0.25 = 0.355, so the next shape is 2 + 0.119/0.355 ≈ 2.34.
                sum1 = sum1 * sum1
                sum2 = sumlnxf / sumf
                ' Shape then moves by -g/g' and is clamped to 1e-8 if it would reach zero or
                ' below. difference is the relative change against the previous shape, which is
                ' never below 1e-8.
                sum1 = sum2 - sum1 + 1.0# / (.wMLE.Shape.Value * .wMLE.Shape.Value)

                'Get old shape.
                oldShape = .wMLE.Shape.Value

                'New approximation to the shape.
                .wMLE.Shape.Value = .wMLE.Shape.Value - pest1 / sum1

                'Check for a negative shape.
                If .wMLE.Shape.Value <= 0.0# Then .wMLE.Shape.Value = 0.00000001

                'Exit the loop when the convergence criteria is satisfied.
                difference = Math.Abs((.wMLE.Shape.Value - oldShape) / oldShape)
            Loop

            'Compute the scale estimate.
            sumtf = 0.0#
            For s = 1 To rows
                ' With shape fixed, scale^shape equals the sum of count·x^shape over all rows
                ' divided by the failed count r.
                sumtf = sumtf + counts(s) * Math.Pow(xp(s), .wMLE.Shape.Value)
            Next
            If mle.Groups(n).SumFailedCount > 0.0# Then
                ' With no failures the division is skipped, and Scale keeps whatever value it held
                ' before the power step below.
                .wMLE.Scale.Value = sumtf / mle.Groups(n).SumFailedCount
            End If
            ' A value this large zeroes both parameters rather than being raised to 1/shape.
            If .wMLE.Scale.Value > 1.0E+100 Then
                'Number will cause errors.
                .wMLE.Scale.Value = 0.0#
                .wMLE.Shape.Value = 0.0#
            Else
                .wMLE.Scale.Value = .wMLE.Scale.Value ^ (1.0# / .wMLE.Shape.Value)
            End If
        End With

        'Compute log-likelihood.
        mle.Groups(n).LogLikelihood = GroupLogLikelihood(mle, p)
        ' The stored value is the negated log-likelihood that GroupLogLikelihood returns.
        Return mle.Groups(n).LogLikelihood
    End Function

    ''' <summary>
    ''' Builds standard errors and confidence limits for the wMLE fit of group mle.ColumnCount, then
    ''' for reliabilities at mle.Estimates and percentiles at mle.Predictions. abound is the normal
    ''' quantile at 1 - UpperBound/2 and multiplies every standard error. It returns at once if
    ''' scale or shape is zero or below. Everything is written into mle.Groups(n).wMLE.
    ''' </summary>
    Sub ComputeConfidenceBounds(ByRef mle As AnalysisModels.WeibullState, ByRef p() As AnalysisModels.WeibullRowType)

        Dim limit As Double
        Dim xir As Double
        Dim lnz As Double
        Dim zp As Double
        Dim zm As Double
        Dim abound As Double
        Dim gcscale As Double
        Dim scale As Double
        Dim shape As Double
        Dim tp As Double
        Dim dl2b1e As Double
        Dim dl2b2e As Double
        Dim dl2b1b2e As Double
        Dim ci As Double
        Dim wio As Double
        Dim j As Integer
        Dim i As Integer
        Dim n As Integer
        Dim param1 As Double
        Dim param4 As Double
        Dim temp As Double
        Dim y1 As Double
        Dim z As Double
        Dim lny As Double
        Dim sumPowLog2 As Double
        Dim sumPow As Double
        Dim sumPowM2 As Double
        Dim sumPowLog As Double
        Dim sumPowM1 As Double
        Dim sumLogPowM1 As Double
        Dim sumInvSq As Double
        Dim sumInv As Double
        Dim nFail As Double
        n = mle.ColumnCount

        'Compute the number of standard deviation for 1-conl/2.
        abound = DistributionFunctions.NormalQuantile(1.0# - mle.UpperBound / 2.0#)

        'Assign initial values to scale and shape parameters.
        scale = mle.Groups(n).wMLE.Scale.Value
        shape = mle.Groups(n).wMLE.Shape.Value
        tp = mle.Groups(n).wMLE.Threshold.Value

        'Cannot compute confidence limits if scale or shape is zero.
        If scale <= 0.0# Or shape <= 0.0# Then Return

        'Compute the 2nd derivitives of the log-likelihood.
        dl2b1e = 0.0#
        dl2b2e = 0.0#
        dl2b1b2e = 0.0#
        ' Accumulates the second derivatives of the log-likelihood in scale (b1) and shape (b2).
        ' Every row supplies the terms from its survival factor, and failed rows add the β/scale²,
        ' -1/β² and -1/scale terms from their density.
        For i = 1 To mle.Groups(n).N
            With p(i)

                'Compute the exponential terms and ratios.
                param1 = .Time - tp
                param4 = shape / Math.Pow(scale, 2.0#)
                temp = Math.Pow(param1 / scale, shape)
                lnz = Math.Log(param1 / scale)
                xir = temp * lnz * lnz
                If .Censor = 1 Then
                    'Accumulate values for failed times.
                    dl2b1e = dl2b1e + .Count * (param4 - temp * param4 * (shape + 1.0#))
                    dl2b2e = dl2b2e + .Count * (-1.0# / Math.Pow(shape, 2.0#) - xir)
                    dl2b1b2e = dl2b1b2e + .Count * (-1.0# / scale + temp / scale * (shape * lnz + 1.0#))
                Else
                    'Accumulate values for censored times.
                    dl2b1e = dl2b1e + .Count * (-temp * param4 * (shape + 1.0#))
                    dl2b2e = dl2b2e + .Count * -xir
                    dl2b1b2e = dl2b1b2e + .Count * (temp / scale * (shape * lnz + 1.0#))
                End If
            End With
        Next
        ' y1 is the determinant of the Hessian; a zero value leaves F2Int and the standard errors
        ' as they were.
        y1 = dl2b1e * dl2b2e - Math.Pow(dl2b1b2e, 2.0#)
        If y1 <> 0.0# Then

            'Compute the information matrix (-1.0*inverse of hessian).
            mle.Groups(n).wMLE.F2Int(1, 1) = -dl2b2e / y1
            ' F2Int is minus the inverse of [[d11, d12], [d12, d22]], that is [[-d22, d12], [d12,
            ' -d11]]/det, with (1,1) for scale and (2,2) for shape.
            mle.Groups(n).wMLE.F2Int(1, 2) = dl2b1b2e / y1
            mle.Groups(n).wMLE.F2Int(2, 1) = dl2b1b2e / y1
            mle.Groups(n).wMLE.F2Int(2, 2) = -dl2b1e / y1
            mle.Groups(n).wMLE.Shape.SE = Math.Sqrt(Math.Abs(mle.Groups(n).wMLE.F2Int(2, 2)))
            mle.Groups(n).wMLE.Scale.SE = Math.Sqrt(Math.Abs(mle.Groups(n).wMLE.F2Int(1, 1)))
        End If

        'Compute the confidence limits for the shape parameter.
        gcscale = Math.Exp(abound * Math.Sqrt(mle.Groups(n).wMLE.F2Int(2, 2)) / shape)
        ' The limits are symmetric on the log scale: shape·exp(±abound·SE/shape). Example: shape
        ' 2, SE 0.4 and abound 1.96 give a factor e^0.392 ≈ 1.48 and limits of 1.35 to 2.96.
        mle.Groups(n).wMLE.Shape.Lower = shape / gcscale
        mle.Groups(n).wMLE.Shape.Upper = shape * gcscale

        'Compute the confidence limits for the scale parameter.
        gcscale = Math.Exp(abound * Math.Sqrt(mle.Groups(n).wMLE.F2Int(1, 1)) / scale)
        ' Scale gets the same multiplicative form, using its own variance F2Int(1,1).
        mle.Groups(n).wMLE.Scale.Lower = scale / gcscale
        mle.Groups(n).wMLE.Scale.Upper = scale * gcscale

        'Compute confidence limits for the threshold parameter.
        If mle.ValueCount = 2 Then
            'Compute intermediate results needed to compute the
            'elements of the F matrix.
            z = Math.Pow(scale, shape)
            ' With ValueCount = 2 the threshold is estimated as well. Here z = scale^shape is the
            ' second parameter, and F3Int holds the negated second derivatives in shape, z and
            ' threshold. The power sums run over all rows, while the 1/y, 1/y² and failure-count
            ' terms run over failures only.
            sumPowLog2 = 0.0#
            sumPow = 0.0#
            sumPowM2 = 0.0#
            sumPowLog = 0.0#
            sumPowM1 = 0.0#
            sumLogPowM1 = 0.0#
            sumInvSq = 0.0#
            sumInv = 0.0#
            nFail = 0.0#
            For i = 1 To mle.Groups(n).N
                With p(i)
                    param1 = .Time - tp
                    lny = Math.Log(param1)
                    sumPowLog2 = sumPowLog2 + .Count * (Math.Pow(param1, shape) * lny * lny)
                    sumPow = sumPow + .Count * Math.Pow(param1, shape)
                    sumPowM2 = sumPowM2 + .Count * Math.Pow(param1, shape - 2.0#)
                    sumPowLog = sumPowLog + .Count * (Math.Pow(param1, shape) * lny)
                    sumPowM1 = sumPowM1 + .Count * Math.Pow(param1, shape - 1.0#)
                    sumLogPowM1 = sumLogPowM1 + .Count * (lny * Math.Pow(param1, shape - 1.0#))
                    If .Censor = 1 Then
                        'Terms for the failed times only.
                        sumInvSq = sumInvSq + .Count * Math.Pow(param1, -2.0#)
                        sumInv = sumInv + .Count * (1.0# / param1)
                        nFail = nFail + .Count
                    End If
                End With
            Next
            ' Only the upper triangle is formed from the sums; the lower entries are mirrored from
            ' it.
            mle.Groups(n).wMLE.F3Int(1, 1) = nFail / (shape * shape) + sumPowLog2 / z
            mle.Groups(n).wMLE.F3Int(2, 2) = 2.0# / (z * z * z) * sumPow - nFail / (z * z)
            mle.Groups(n).wMLE.F3Int(3, 3) = (shape - 1.0#) * sumInvSq + (shape * shape - shape) / z * sumPowM2
            mle.Groups(n).wMLE.F3Int(1, 2) = -sumPowLog / (z * z)
            mle.Groups(n).wMLE.F3Int(1, 3) = sumInv - sumPowM1 / z - shape * sumLogPowM1 / z
            mle.Groups(n).wMLE.F3Int(2, 3) = shape * sumPowM1 / z / z
            mle.Groups(n).wMLE.F3Int(3, 2) = mle.Groups(n).wMLE.F3Int(2, 3)
            mle.Groups(n).wMLE.F3Int(3, 1) = mle.Groups(n).wMLE.F3Int(1, 3)
            mle.Groups(n).wMLE.F3Int(2, 1) = mle.Groups(n).wMLE.F3Int(1, 2)

            'Invert the matrix.
            MatrixPrintHelpers.InvertWithDeterminant(mle.Groups(n).wMLE.F3Int, 3, y1, GlobalSettings.ChartScale)

            'Compute the standard error.
            mle.Groups(n).wMLE.Threshold.SE = Math.Sqrt(Math.Abs(mle.Groups(n).wMLE.F3Int(3, 3)))
            ' The threshold limits are symmetric, tp ± abound·SE, unlike the multiplicative shape
            ' and scale limits.
            limit = abound * mle.Groups(n).wMLE.Threshold.SE

            'Convert limits back into the original units.
            mle.Groups(n).wMLE.Threshold.Lower = tp - limit
            mle.Groups(n).wMLE.Threshold.Upper = tp + limit
        End If

        With mle.Groups(n)
            'Compute the confidence limits for the reliability.
            ReDim .wMLE.Reliability(mle.Iterations)
            For j = 1 To mle.Iterations
                ' Each entry of mle.Estimates gets a reliability and limits through
                ' ComputeReliabilityBounds, using the F2Int values stored above.
                ComputeReliabilityBounds(mle.Estimates(j), abound, mle.Groups(n).wMLE, .wMLE.Reliability(j).Upper, .wMLE.Reliability(j).Lower, .wMLE.Reliability(j).Value)
            Next

            'Compute the percentile estimates and confidence limits.
            ReDim .wMLE.Percentile(mle.DegreesOfFreedom)
            For j = 1 To mle.DegreesOfFreedom
                ' Inverts the Weibull CDF: probability p gives scale·(-ln(1 - p))^(1/shape) + tp.
                ' Example: p = 1 - e^-1 ≈ 0.632 returns scale + tp for any shape.
                .wMLE.Percentile(j).Value = scale * Math.Pow(-Math.Log(1.0# - mle.Predictions(j)), 1.0# / shape) + tp

                'Compute the number of standard deviations.
                ci = DistributionFunctions.ExtremeValueQuantile(mle.Predictions(j))

                'Compute the log(T).
                xir = Math.Log(scale) + ci / shape

                'Compute the variance of the linear function a*ln(theta)+b*ln(delta).
                'where theta=scale and delta=shape.
                wio = .wMLE.F2Int(1, 1) / Math.Pow(scale, 2.0#) + ci * ci * .wMLE.F2Int(2, 2) / Math.Pow(shape, 4.0#)
                ' This is the same delta-method variance as in ComputeReliabilityBounds, with ci
                ' in place of a and without the shape² factor. It is therefore the variance of xir
                ' = ln scale + ci/shape.
                wio = wio - 2.0# * ci / (shape * shape * scale) * .wMLE.F2Int(1, 2)

                'Compute the confidence limits.
                zm = xir - abound * Math.Sqrt(Math.Abs(wio))
                zp = xir + abound * Math.Sqrt(Math.Abs(wio))

                'Convert back to original units.
                .wMLE.Percentile(j).Lower = Math.Exp(zm) + tp
                ' The limits are formed on the log scale and tp is added after exponentiating, so
                ' both stay above the threshold.
                .wMLE.Percentile(j).Upper = Math.Exp(zp) + tp
            Next
        End With
    End Sub

    ''' <summary>
    ''' Takes the same arguments as FitRankRegression and EstimateThreshold and changes neither of
    ''' them.
    ''' </summary>
    Sub DoNothing(ByRef mle As AnalysisModels.WeibullState, ByRef p() As AnalysisModels.WeibullRowType)
    End Sub

    ''' <summary>
    ''' Chooses wPP.Threshold by bisection on the sign of the curvature of the probability plot.
    ''' After each trial threshold, FitRankRegression refits and SolveLeastSquares fits a quadratic
    ''' to the failure points. On return, wPP holds the rank-regression fit at the last threshold
    ''' tried.
    ''' </summary>
    Sub EstimateThreshold(ByRef mle As AnalysisModels.WeibullState, ByRef p() As AnalysisModels.WeibullRowType)
        'Estimate the threshold by interval halving on the curvature of the rank regression.

        'Declare local variables.
        Dim n As Integer
        Dim j As Integer
        Dim k As Integer
        Dim stage As Integer
        Dim iter As Integer
        Dim maxit As Integer
        Dim done As Integer
        Dim threshold As Double
        Dim upper As Double
        Dim lower As Double
        Dim slopeUpper As Double
        Dim slopeLower As Double
        Dim span As Double
        Dim x() As Double
        Dim y() As Double
        Dim gc As New AnalysisModels.LeastSquaresState
        ' Without threshold estimation (ValueCount other than 2), a single rank regression runs at
        ' the threshold already in wPP.
        If mle.ValueCount <> 2 Then
            FitRankRegression(mle, p)
            Return
        End If
        n = mle.ColumnCount
        ' A quadratic of Y on X; Members(2), the coefficient of the squared term, gives the
        ' curvature.
        gc.Start = 2
        ' The bracket runs from just under the smallest time down to six failure-time standard
        ' deviations below it. Example: TMin 100 and SigmaFailedTime 10 give 99.999 and 40, and a
        ' first midpoint of 69.9995.
        upper = mle.Groups(n).TMin * 0.99999
        lower = mle.Groups(n).TMin - 6.0# * mle.Groups(n).SigmaFailedTime
        threshold = upper
        stage = 1
        Do
            'Fit the model with the current threshold.
            mle.Groups(n).wPP.Threshold.Value = threshold
            ' Each pass rewrites X, Y and Nxy at the current threshold before the quadratic reads
            ' them.
            FitRankRegression(mle, p)

            'Fit a quadratic to the plotted points.
            ReDim x(mle.Groups(n).Nxy)
            ReDim y(mle.Groups(n).Nxy)
            ' The arrays are sized by the Nxy just set and filled with the failure rows in row
            ' order.
            gc.Group5 = mle.Groups(n).Nxy
            k = 0
            For j = 1 To mle.Groups(n).N
                With p(j)
                    If .Censor = 1 Then
                        k = k + 1
                        x(k) = .X
                        y(k) = .Y
                    End If
                End With
            Next
            SolveLeastSquares(gc, x, y)
            Select Case stage
                Case 1
                    'Curvature at the upper end of the interval.
                    slopeUpper = gc.Members(2)
                    threshold = lower
                    stage = 2
                Case 2
                    'Curvature at the lower end of the interval.
                    slopeLower = gc.Members(2)
                    ' Bisection starts only if the curvature is positive at the upper end and
                    ' negative at the lower end.
                    If slopeUpper > 0.0# And slopeLower < 0.0# Then
                        maxit = mle.FirstIndex
                        iter = 1
                        span = Math.Abs(slopeLower) + Math.Abs(slopeUpper)
                        threshold = (upper + lower) / 2.0#
                        stage = 3
                    Else
                        'No change of sign: use the smallest time.
                        threshold = mle.Groups(n).TMin * 0.99999
                        ' Stage 4 runs one more pass that refits at this fallback threshold and
                        ' then ends through Case Else, so wPP matches it.
                        stage = 4
                    End If
                Case 3
                    'Keep the half of the interval where the curvature changes sign.
                    If gc.Members(2) < 0.0# Then
                        ' Negative curvature at the midpoint makes it the new lower end; positive
                        ' or zero curvature makes it the new upper end.
                        lower = threshold
                    Else
                        upper = threshold
                    End If
                    If span > 0.0# Then
                        ' Stops when the bracket width, measured in SigmaFailedTime units, is
                        ' below mle.Weight4, or after mle.FirstIndex midpoints.
                        If (upper - lower) / mle.Groups(n).SigmaFailedTime < mle.Weight4 Then
                            done = 1
                        Else
                            done = 0
                        End If
                    Else
                        done = 1
                    End If
                    ' Returns before a new midpoint is chosen, so wPP keeps the fit at the last
                    ' midpoint tested.
                    If Not (iter < maxit And done = 0) Then Return
                    iter = iter + 1
                    threshold = (upper + lower) / 2.0#
                Case Else
                    Return
            End Select
        Loop
    End Sub

    ''' <summary>
    ''' Gathers the rows of group mle.ColumnCount from main into sorted and totals their counts and
    ''' times. It then walks them once to build product-limit survival with linear, log-log and
    ''' arcsine limits, plus Nelson-type cumulative hazards. Each processed row is copied back into
    ''' main, and the totals go to mle.Groups(groupNum), where the fitters read them.
    ''' </summary>
    Sub ComputeGroupStatistics(ByRef mle As AnalysisModels.WeibullState, ByRef main() As AnalysisModels.WeibullRowType, ByRef sorted() As AnalysisModels.WeibullRowType)
        'Compute the summary statistics and the nonparametric survival and hazard estimates of a group.
        Dim rows As Integer
        Dim groupNum As Integer
        Dim count As Integer
        Dim i As Integer
        Dim k As Integer
        Dim NumRowsCensor As Integer
        Dim NumRowsFail As Integer
        Dim sumfailcount As Double
        Dim sumfailtime As Double
        Dim sumrank As Double
        Dim sumcensorcount As Double
        Dim sumcensortime As Double
        Dim MeanCensorTime As Double
        Dim MeanFailTime As Double
        Dim sigma As Double
        Dim tmin As Double
        Dim tmax As Double
        Dim mincensor As Double
        Dim maxcensor As Double
        Dim minfailure As Double
        Dim maxfailure As Double
        Dim ss As Double
        Dim dev As Double
        Dim surv As Double
        Dim greenwood As Double
        Dim se As Double
        Dim expo As Double
        Dim asv As Double
        Dim asl As Double
        Dim asu As Double
        Dim cumhaz As Double
        Dim hazvar As Double
        Dim z As Double
        rows = mle.RowCount
        groupNum = mle.ColumnCount
        count = 0

        'Initialize local variables.
        sumfailcount = 0.0#
        sumfailtime = 0.0#
        sumrank = 0.0#

        'Set limits
        tmin = 1.7E+308
        tmax = -1.7E+308
        mincensor = 1.7E+308
        maxcensor = -1.7E+308
        minfailure = 1.7E+308
        maxfailure = -1.7E+308
        NumRowsFail = 0
        NumRowsCensor = 0
        ' These four start at the marker on every call and are passed to
        ' SpecialFunctions.AdjustLimit with each hazard value and limit below.
        mle.ShapeValue = -1.7E+308
        mle.ScaleValue = -1.7E+308
        mle.Hazard4 = -1.7E+308
        mle.LocationValue = -1.7E+308
        ' Sigma (smallest time) and Rho2 (largest time) carry over from group to group and are
        ' reset only when Status is 0.
        If mle.Status = 0 Then

            'Reinitialize the overall time limits.
            mle.Status = 1
            mle.Sigma = 1.7E+308
            mle.Rho2 = -1.7E+308
        End If
        WeibullFitting.InitializeWeibullRows(rows, sorted)
        For i = 1 To rows
            With main(i)
                ' Rows are taken in main's own order, and the product-limit steps below follow
                ' that order.
                If .GroupNum = groupNum Then
                    count = count + 1

                    'Save the maximum and minimum time values to be used in the plot limits.
                    If mle.Sigma > .Time Then mle.Sigma = .Time
                    If mle.Rho2 < .Time Then mle.Rho2 = .Time
                    If tmin > .Time Then tmin = .Time
                    If tmax < .Time Then tmax = .Time
                    sorted(count) = CType(main(i).Clone(), AnalysisModels.WeibullRowType)

                    'Set the order rank.
                    sorted(count).Rank = sumrank
                    ' Rank is the count of all items before this row, so sumrank minus Rank later
                    ' gives the number at risk from this row on.
                    sumrank = sumrank + .Count
                    ' Here any nonzero Censor counts as a failure, while the fitting routines test
                    ' for exactly 1.
                    If .Censor <> 0 Then
                        If minfailure > .Time Then minfailure = .Time
                        If maxfailure < .Time Then maxfailure = .Time
                        NumRowsFail = NumRowsFail + 1
                        sumfailcount = sumfailcount + .Count
                        sumfailtime = sumfailtime + .Count * .Time
                    Else
                        NumRowsCensor = NumRowsCensor + 1
                        If mincensor > .Time Then mincensor = .Time
                        If maxcensor < .Time Then maxcensor = .Time
                        sumcensorcount = sumcensorcount + .Count
                        sumcensortime = sumcensortime + .Count * .Time
                    End If
                End If
            End With
        Next
        If sumfailcount > 0.0# Then
            MeanFailTime = sumfailtime / sumfailcount
        End If
        If sumcensorcount > 0.0# Then
            MeanCensorTime = sumcensortime / sumcensorcount
        End If

        'Compute the product-limit and cumulative hazard estimates.
        ss = 0.0#
        surv = 1.0#
        greenwood = 0.0#
        cumhaz = 0.0#
        hazvar = 0.0#
        z = DistributionFunctions.NormalQuantile(1.0# - mle.UpperBound / 2.0#)
        For i = 1 To count
            With sorted(i)
                .ReverseRank = sumrank - .Rank
                If .Censor <> 0 Then
                    ' Product-limit step: survival is multiplied by 1 - failures/at risk. Example:
                    ' 2 failures among 10 at risk take survival from 1.0 to 0.8.
                    surv = surv * (1.0# - .Count / .ReverseRank)
                    dev = .Time - MeanFailTime
                    ss = ss + dev * dev * .Count
                    ' When every item at risk fails, the Greenwood term would divide by zero, so
                    ' that row's limits all get the -1.7E+308 marker; surv itself was still
                    ' updated above.
                    If .ReverseRank <> 0.0# And .ReverseRank - .Count <> 0.0# Then

                        'Linear limits using the Greenwood variance.
                        greenwood = greenwood + .Count / (.ReverseRank * (.ReverseRank - .Count))
                        ' Continuing the example: greenwood = 2/(10·8) = 0.025, se ≈ 0.158 and SE
                        ' = 0.8·0.158 ≈ 0.126. With z = 1.96 the linear limits 0.552 and 1.048
                        ' become 0.552 and 1 after clipping.
                        se = Math.Sqrt(Math.Abs(greenwood))
                        .SurvivalCL(1).SE = surv * se
                        .SurvivalCL(1).Value = surv
                        .SurvivalCL(1).Lower = surv - z * .SurvivalCL(1).SE
                        If .SurvivalCL(1).Lower <= 0.0# Then
                            .SurvivalCL(1).Lower = 0.0#
                        End If
                        .SurvivalCL(1).Upper = surv + z * .SurvivalCL(1).SE
                        If .SurvivalCL(1).Upper > 1.0# Then
                            .SurvivalCL(1).Upper = 1.0#
                        End If
                        .SurvivalCL(2).Value = .SurvivalCL(1).Value
                        .SurvivalCL(3).Value = .SurvivalCL(1).Value

                        'Log-log limits.
                        If surv > 0.0# Then
                            ' Log-log limits: with expo = exp(z·se/ln S), the bounds are
                            ' S^(1/expo) and S^expo, both inside 0 to 1 when S lies strictly
                            ' between them. A zero expo uses the fixed power 999 for the lower
                            ' bound.
                            expo = Math.Exp(z * se / Math.Log(surv))
                            If expo <> 0.0# Then
                                .SurvivalCL(2).Lower = Math.Pow(.SurvivalCL(2).Value, 1.0# / expo)
                            Else
                                .SurvivalCL(2).Lower = Math.Pow(.SurvivalCL(2).Value, 999.0#)
                            End If
                            .SurvivalCL(2).Upper = Math.Pow(.SurvivalCL(2).Value, expo)
                        End If

                        'Arcsine square root limits.
                        asv = SpecialFunctions.ArcSine(Math.Sqrt(Math.Abs(surv)))
                        ' Arcsine limits work on asin(sqrt S) ± (z/2)·se·sqrt(S/(1 - S)). They are
                        ' clipped to the angle's range of 0 to π/2 and mapped back through sin².
                        If surv < 1.0# AndAlso surv >= 0.0# Then
                            asl = asv - z / 2.0# * se * Math.Sqrt(surv / (1.0# - surv))
                            asu = asv + z / 2.0# * se * Math.Sqrt(surv / (1.0# - surv))
                            If asl > 0.0# Then
                                .SurvivalCL(3).Lower = asl
                            Else
                                .SurvivalCL(3).Lower = 0.0#
                            End If
                            If asu < 1.570796326794895 Then
                                .SurvivalCL(3).Upper = asu
                            Else
                                .SurvivalCL(3).Upper = 1.570796326794895
                            End If
                            .SurvivalCL(3).Lower = Math.Pow(Math.Sin(.SurvivalCL(3).Lower), 2.0#)
                            .SurvivalCL(3).Upper = Math.Pow(Math.Sin(.SurvivalCL(3).Upper), 2.0#)
                        End If

                        'Cumulative hazard and its limits.
                        cumhaz = cumhaz + .Count / .ReverseRank
                        ' The cumulative hazard adds failures/at risk, with variance terms (n -
                        ' d)·d/((n - 1)·n²) while n > 1. In the example H = 0.2 and the variance
                        ' is 16/900 ≈ 0.0178. Its limits are H·exp(±z·SE/H), and survival 4 is
                        ' exp(-H) with the bounds swapped.
                        If .ReverseRank > 1.0# Then
                            hazvar = hazvar + (.ReverseRank - .Count) * .Count / ((.ReverseRank - 1.0#) * Math.Pow(.ReverseRank, 2.0#))
                        End If
                        .Hazard(4).Value = cumhaz
                        .Hazard(4).SE = Math.Sqrt(Math.Abs(hazvar))
                        .Hazard(4).Lower = cumhaz * Math.Exp(-z * .Hazard(4).SE / cumhaz)
                        .Hazard(4).Upper = cumhaz * Math.Exp(z * .Hazard(4).SE / cumhaz)
                        .SurvivalCL(4).Value = Math.Exp(-.Hazard(4).Value)
                        .SurvivalCL(4).Lower = Math.Exp(-.Hazard(4).Upper)
                        .SurvivalCL(4).Upper = Math.Exp(-.Hazard(4).Lower)

                        'Cumulative hazards from the survival estimates.
                        .Hazard(1).Value = HazardRatioCalculator.NegativeLog(.SurvivalCL(1).Value)
                        ' The negative log reverses order, so each hazard's upper limit comes from
                        ' the lower survival limit and the reverse.
                        .Hazard(1).Upper = HazardRatioCalculator.NegativeLog(.SurvivalCL(1).Lower)
                        .Hazard(1).Lower = HazardRatioCalculator.NegativeLog(.SurvivalCL(1).Upper)
                        .Hazard(2).Value = HazardRatioCalculator.NegativeLog(.SurvivalCL(2).Value)
                        .Hazard(2).Upper = HazardRatioCalculator.NegativeLog(.SurvivalCL(2).Lower)
                        .Hazard(2).Lower = HazardRatioCalculator.NegativeLog(.SurvivalCL(2).Upper)
                        .Hazard(3).Value = HazardRatioCalculator.NegativeLog(.SurvivalCL(3).Value)
                        .Hazard(3).Upper = HazardRatioCalculator.NegativeLog(.SurvivalCL(3).Lower)
                        .Hazard(3).Lower = HazardRatioCalculator.NegativeLog(.SurvivalCL(3).Upper)
                        ' Values are adjusted with ScaleValue and ShapeValue, and limits with
                        ' LocationValue and Hazard4.
                        For k = 1 To 4
                            SpecialFunctions.AdjustLimit(.Hazard(k).Value, mle.ScaleValue, mle.ShapeValue)
                            SpecialFunctions.AdjustLimit(.Hazard(k).Lower, mle.LocationValue, mle.Hazard4)
                            SpecialFunctions.AdjustLimit(.Hazard(k).Upper, mle.LocationValue, mle.Hazard4)
                        Next
                    Else
                        For k = 1 To 4
                            .Hazard(k).Value = -1.7E+308
                            .Hazard(k).Lower = -1.7E+308
                            .Hazard(k).Upper = -1.7E+308
                            .SurvivalCL(k).Value = -1.7E+308
                            .SurvivalCL(k).Lower = -1.7E+308
                            .SurvivalCL(k).Upper = -1.7E+308
                        Next
                    End If
                End If
            End With
            ' Every processed row, censored or not, is written back into main at the index held in
            ' its SortRow.
            main(sorted(i).SortRow) = CType(sorted(i).Clone(), AnalysisModels.WeibullRowType)
        Next
        If sumfailcount > 1.0# Then
            ' sigma is the count-weighted sample standard deviation of the failure times; with one
            ' failure or none it stays 0.
            sigma = Math.Sqrt(ss / (sumfailcount - 1.0#))
        End If
        If count > 0 Then
            ' sorted is trimmed to this group's rows; when the group has no rows, the group fields
            ' keep their old values.
            ReDim Preserve sorted(count)
            With mle.Groups(groupNum)
                .N = count
                .SumFailedCount = sumfailcount
                .SumTotalCount = sumrank
                .SumFailedTime = sumfailtime
                .SigmaFailedTime = sigma
                .MeanFailedTime = MeanFailTime
                .TMin = tmin
                .TMax = tmax
                .TMaxCensor = maxcensor
                .TMaxFail = maxfailure
                .TMinCensor = mincensor
                .TMinFail = minfailure
                .SumCensorCount = sumcensorcount
                .SumCensorTime = sumcensortime
                .MeanCensorTime = MeanCensorTime
                .NumRowsCensor = NumRowsCensor
                .NumRowsFail = NumRowsFail
                .NumRowsTotal = NumRowsFail + NumRowsCensor
                ' The label depends on three cases: no censored count; every censored time equal
                ' and at or after the last failure; or anything else.
                If .SumCensorCount = 0.0# Then
                    .CensorType = StringTable.ReadString(193410)
                ElseIf .TMinCensor = .TMaxCensor And .TMinCensor >= .TMaxFail Then
                    .CensorType = StringTable.ReadString(181898)
                Else
                    .CensorType = StringTable.ReadString(200787)
                End If
            End With
        End If

    End Sub

    ''' <summary>
    ''' Writes Weibull moments into p when shape is positive; otherwise p is left unchanged. The
    ''' mean is threshold + scale·exp(LogGamma(1 + 1/shape)), and the variance subtracts the square
    ''' of that same factor. Example: shape 1, scale 10 and threshold 0 give median 10·ln 2 ≈ 6.93
    ''' and mode 0.
    ''' </summary>
    Sub ComputeWeibullMoments(ByRef p As AnalysisModels.WeibullParmsType)
        'Compute the mean, variance, mode, and median of the Weibull distribution.
        Dim expon As Double
        Dim w0 As Double
        Dim w1 As Double
        Dim w3 As Double
        Dim scale As Double
        Dim shape As Double
        'Compute intermediate functions.
        shape = p.Shape.Value
        scale = p.Scale.Value
        expon = p.Threshold.Value
        If shape > 0.0# Then

            'Compute the log gamma function for the mean.
            w0 = 1.0# + 1.0# / shape
            w1 = SpecialFunctions.LogGamma(w0)

            'Compute the mean.
            p.Mean = expon + scale * Math.Exp(w1)

            'Compute the log gamma function for the variance.
            w0 = 1.0# + 2.0# / shape
            w3 = SpecialFunctions.LogGamma(w0)

            'Compute the variance.
            p.Variance = scale * scale * (Math.Exp(w3) - Math.Exp(w1) * Math.Exp(w1))

            'Compute the mode.
            If shape > 1.0# Then
                ' With shape above 1 the density peaks past the threshold; otherwise the mode is
                ' the threshold itself. Example: shape 2 and scale 10 give 10·0.5^0.5 ≈ 7.07.
                p.Mode = scale * ((shape - 1.0#) / shape) ^ (1.0# / shape) + expon
            Else
                p.Mode = expon
            End If

            'Compute the median
            p.median = expon + scale * Math.Log(2.0#) ^ (1.0# / shape)
        End If
    End Sub

End Module
End Namespace
