Namespace Reporting
''' <summary>
''' All arrays are used from index 1, and element 0 is unused. Coefficients are ordered alpha, beta,
''' gamma.
''' </summary>
Module SmoothingModel


    ''' <summary>
    ''' Builds Winters' starting level, trend and season factors from the whole series, reading
    ''' data(1) to data(seriesLength).
    ''' </summary>
    Public Sub InitializeSeasonalSmoothing(ByRef seasonType As Integer, ByRef seriesLength As Integer, ByRef seasonLength As Integer, ByRef alpha As Double, ByRef beta As Double, ByRef gamma As Double, ByRef level As Double, ByRef previousLevel As Double, ByRef trend As Double, ByRef previousTrend As Double, ByRef seasonal() As Double, ByRef data() As Double)
        'INPUT
        ' seasonType     Additive or multiplicative seasonality (0=Add,1=Mult)
        ' seriesLength   length of series
        ' seasonLength   length of seasonality
        ' alpha          alpha parameter of procedure
        ' beta           beta parameter of procedure
        ' gamma          gamma parameter of procedure
        ' data           array of data values
        'OUTPUT
        ' level, previousLevel   initial value of the smoothed level
        ' trend, previousTrend   initial value of the smoothed trend
        ' seasonal               initial seasonality array

        'DECLARATIONS
        Dim baseValue As Double
        'integer array
        Dim counts(0) As Integer
        Dim span As Integer, periodTotal As Integer, seasonIndex As Integer
        'real array
        Dim seasonRaw(0) As Double
        Dim factorSum As Double
        Dim k As Integer
        Dim periodMean(0) As Double
        Dim firstMean As Double, lastMean As Double
        Dim period As Integer

        ' Each period holds up to seasonLength values, and the +4 leaves room for a partial last
        ' period after CInt rounding. Example: 10 values with seasonLength 4 give CInt(2.5) = 2
        ' and size 6, with periods 1 to 3 used.
        ReDim periodMean(CInt(seriesLength / seasonLength + 4))
        ReDim counts(CInt(seriesLength / seasonLength + 4))

        'INITIAL SEASONALITY
        period = 0
        ' Starting at seasonLength makes the first value wrap to season index 1 and period 1, so
        ' periods and season indexes are both 1-based.
        seasonIndex = seasonLength
        firstMean = 0
        lastMean = 0
        'sum first and last season lengths
        For k = 1 To seasonLength
            firstMean = firstMean + data(k)
            lastMean = lastMean + data(seriesLength - k + 1)
        Next k
        firstMean = firstMean / seasonLength
        lastMean = lastMean / seasonLength
        'average of each season period
        For k = 1 To seriesLength
            seasonIndex = seasonIndex + 1
            If seasonIndex > seasonLength Then
                seasonIndex = 1
                period = period + 1
            End If
            periodMean(period) = periodMean(period) + data(k)
            counts(period) = counts(period) + 1
        Next k
        periodTotal = period
        For period = 1 To periodTotal
            If counts(period) > 0 Then
                periodMean(period) = periodMean(period) / counts(period)
            End If
        Next period
        'INITIAL TREND
        span = seriesLength - seasonLength
        ' Slope between the means of the first and last season windows, whose centers are
        ' seriesLength - seasonLength apart, so seriesLength must exceed seasonLength. Example: 24
        ' values, seasonLength 12, and means 100 and 112 give a trend of 1 per step.
        previousTrend = (lastMean - firstMean) / span
        trend = previousTrend
        'INITIAL CONSTANT PROCESS VALUE
        previousLevel = firstMean - seasonLength * previousTrend / 2
        level = previousLevel
        'INITIAL SEASONALITY FACTORS
        ReDim seasonRaw(seriesLength)
        ReDim seasonal(seasonLength)
        ReDim counts(seasonLength)
        period = 0
        seasonIndex = seasonLength
        For k = 1 To seriesLength
            seasonIndex = seasonIndex + 1
            If seasonIndex > seasonLength Then
                seasonIndex = 1
                period = period + 1
            End If
            ' The period mean is placed at position (seasonLength + 1) / 2, so each position is
            ' shifted by the trend times its distance from there. Example: seasonLength 4, trend 2
            ' and season index 1 give base = mean - 1.5 * 2 = mean - 3.
            baseValue = periodMean(period) - ((seasonLength + 1) / 2 - seasonIndex) * previousTrend
            If seasonType = 0 Then
                'additive seasonality
                seasonRaw(k) = data(k) - baseValue
            Else
                'multiplicative seasonality
                If baseValue <> 0 Then
                    seasonRaw(k) = data(k) / baseValue
                End If
            End If
            seasonal(seasonIndex) = seasonal(seasonIndex) + seasonRaw(k)
            counts(seasonIndex) = counts(seasonIndex) + 1
        Next k
        factorSum = 0
        For seasonIndex = 1 To seasonLength
            If counts(seasonIndex) > 0 Then
                seasonal(seasonIndex) = seasonal(seasonIndex) / counts(seasonIndex)
                factorSum = factorSum + seasonal(seasonIndex)
            End If
        Next seasonIndex
        'make multiplicative season factors average to one
        If seasonType = 1 Then
            ' Rescales the multiplicative factors so they sum to seasonLength, i.e. average 1.
            ' Example: 4 factors summing to 3.8 are each multiplied by 4 / 3.8 ≈ 1.053. Additive
            ' factors are left as averaged.
            factorSum = seasonLength / factorSum
            If factorSum <> 0 Then
                For seasonIndex = 1 To seasonLength
                    seasonal(seasonIndex) = seasonal(seasonIndex) * factorSum
                Next seasonIndex
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the average one-step-ahead error of the model at the given coefficients.
    ''' </summary>
    Public Function CalculateError(ByRef parameterCount As Integer, ByRef signedSeasonLength As Integer, ByRef errorType As Integer, ByRef coefficients() As Double, ByRef seriesLength As Integer, ByRef data() As Double) As Double
        'INPUT
        ' parameterCount       2 = Holt's, 3 = Winters'
        ' signedSeasonLength   Length of seasonality (negative selects multiplicative seasonality)
        ' errorType            1 = MSE, 2 = MAD, otherwise mean absolute percent error
        ' coefficients         Coefficients of the curve, current values
        ' seriesLength         Length of series
        ' data                 Array of data values
        'OUTPUT
        ' average one step ahead forecast error
        'DECLARATIONS
        Dim level, previousLevel, trend, previousTrend, gamma As Double
        Dim seasonType As Integer
        Dim alpha, beta As Double
        Dim seasonal(0) As Double
        Dim total, forecastError, percentError As Double
        Dim index, seasonLength, seasonIndex, nextSeasonIndex As Integer

        ' The sign of the season length carries the seasonality type, with negative selecting
        ' multiplicative.
        If signedSeasonLength < 0 Then
            seasonType = 1
        Else
            seasonType = 0
        End If
        seasonLength = Math.Abs(signedSeasonLength)
        alpha = coefficients(1)
        beta = coefficients(2)
        If parameterCount > 2 Then
            gamma = coefficients(3)
        End If
        For index = 1 To parameterCount
            If coefficients(index) < 0 Or coefficients(index) > 1 Then
                'invalid coefficient, return a huge value
                CalculateError = 1.7E+308
                Exit Function
            End If
        Next index
        total = 0
        CalculateError = 0
        Select Case parameterCount

            Case 2
                'Holt's: run backwards through the series to get starting values
                previousLevel = data(seriesLength - 1)
                previousTrend = data(seriesLength - 1) - data(seriesLength)
                For index = seriesLength To 1 Step -1
                    level = alpha * data(index) + (1 - alpha) * (previousLevel + previousTrend)
                    trend = beta * (level - previousLevel) + (1 - beta) * previousTrend
                    previousLevel = level
                    previousTrend = trend
                Next index
                'must re-set as the true trend
                previousTrend = -previousTrend
                For index = 1 To (seriesLength - 1)
                    level = alpha * data(index) + (1 - alpha) * (previousLevel + previousTrend)
                    trend = beta * (level - previousLevel) + (1 - beta) * previousTrend
                    previousLevel = level
                    previousTrend = trend
                    'error (actual - one step ahead forecast)
                    forecastError = data(index + 1) - (level + trend)
                    Select Case errorType

                        Case 1
                            'mse
                            total = total + forecastError * forecastError
                        Case 2
                            'mad
                            total = total + Math.Abs(forecastError)
                        Case Else
                            'percent error
                            If data(index + 1) = 0 Then
                                percentError = 0
                            Else
                                percentError = Math.Abs(100 * forecastError / data(index + 1))
                            End If
                            total = total + percentError
                    End Select
                Next index

            Case 3
                'Winters' with either multiplicative or additive seasonality
                InitializeSeasonalSmoothing(seasonType, seriesLength, seasonLength, alpha, beta, gamma, level, previousLevel, trend, previousTrend, seasonal, data)
                'error (actual - forecast) of the first value
                If seasonType = 0 Then
                    'additive
                    forecastError = data(1) - (level + trend + seasonal(1))
                Else
                    'multiplicative
                    forecastError = data(1) - (level + trend) * seasonal(1)
                End If
                ' The first value is forecast from the initial level and trend, so Winters' counts
                ' an error for every value.
                Select Case errorType

                    Case 1
                        'mse
                        total = total + forecastError * forecastError
                    Case 2
                        'mad
                        total = total + Math.Abs(forecastError)
                    Case Else
                        'percent error
                        If data(1) = 0 Then
                            percentError = 0
                        Else
                            percentError = Math.Abs(100 * forecastError / data(1))
                        End If
                        total = total + percentError
                End Select
                For index = 1 To (seriesLength - 1)
                    'seasonal index of the current and the next value
                    seasonIndex = ((index - 1) Mod seasonLength) + 1
                    nextSeasonIndex = (index Mod seasonLength) + 1
                    If seasonType = 0 Then
                        'additive
                        level = alpha * (data(index) - seasonal(seasonIndex)) + (1 - alpha) * (previousLevel + previousTrend)
                        trend = beta * (level - previousLevel) + (1 - beta) * previousTrend
                        ' The factor is updated after the level. The forecast below reads the next
                        ' slot, which is this same slot only when seasonLength is 1.
                        seasonal(seasonIndex) = gamma * (data(index) - level) + (1 - gamma) * seasonal(seasonIndex)
                        previousLevel = level
                        previousTrend = trend
                        'one step ahead forecast error
                        forecastError = data(index + 1) - (level + trend + seasonal(nextSeasonIndex))
                    Else
                        'multiplicative
                        If seasonal(seasonIndex) <> 0 Then
                            level = alpha * (data(index) / seasonal(seasonIndex)) + (1 - alpha) * (previousLevel + previousTrend)
                        End If
                        trend = beta * (level - previousLevel) + (1 - beta) * previousTrend
                        seasonal(seasonIndex) = gamma * (data(index) / level) + (1 - gamma) * seasonal(seasonIndex)
                        previousLevel = level
                        previousTrend = trend
                        'one step ahead forecast error
                        forecastError = data(index + 1) - (level + trend) * seasonal(nextSeasonIndex)
                    End If

                    Select Case errorType

                        Case 1
                            'mse
                            total = total + forecastError * forecastError
                        Case 2
                            'mad
                            total = total + Math.Abs(forecastError)
                        Case Else
                            'percent error
                            If data(index + 1) = 0 Then
                                percentError = 0
                            Else
                                percentError = Math.Abs(100 * forecastError / data(index + 1))
                            End If
                            total = total + percentError
                    End Select
                Next index

        End Select
        ' Mean over seriesLength. A parameterCount other than 2 or 3 sums nothing and returns 0.
        CalculateError = total / seriesLength
    End Function

#Region "Subroutine Minimize_Power"

    'Nelder-Mead simplex search for the smoothing constants
    'input   parameterCount       2 = Holt's, 3 = Winters'
    '        signedSeasonLength   length of seasonality (negative for multiplicative)
    '        errorType            type of error MSE, MAD or percent error
    '        seriesLength         length of series
    '        data()               array of data values
    'output  iterations           number of function evaluations used
    '        alpha, beta, gamma   best coefficients found
    '
    Public Sub OptimizeParameters(ByRef parameterCount As Integer, ByRef signedSeasonLength As Integer, ByRef iterations As Integer, ByRef errorType As Integer, ByRef seriesLength As Integer, ByRef data() As Double, ByRef alpha As Double, ByRef beta As Double, ByRef gamma As Double)
        'DECLARATIONS
        Dim tolerance As Double
        Dim vertex As Integer, worst As Integer, best As Integer, secondWorst As Integer, maxIterations As Integer, coefficient As Integer, row As Integer, column As Integer
        Dim vertexCount As Integer = parameterCount + 1
        'array for simplex method
        Dim simplex(vertexCount, parameterCount) As Double
        Dim coefficientSum(parameterCount) As Double
        Dim spread As Double
        Dim sum As Double
        Dim vertexCoefficients(parameterCount) As Double
        Dim vertexError(vertexCount) As Double
        Dim worstError As Double, swap As Double, trialError As Double

        'convergence tolerance
        tolerance = 1.0E-09
        'maximum iterations
        maxIterations = 1000

        ' Starting vertices are corners inside [0,1], so none starts at the penalty error. For 2
        ' parameters they are (0,1), (0,0), (1,0); for 3 they are (0,0,0.1), (0,0,0), (0.5,0,0),
        ' (0,0.5,0). Row 0 and column 0 are unused.
        Select Case parameterCount
            Case 1
                simplex(2, 1) = 0.5
            Case 2
                simplex(1, 2) = 1.0
                simplex(3, 1) = 1.0
            Case 3
                simplex(1, 3) = 0.1
                simplex(3, 1) = 0.5
                simplex(4, 2) = 0.5
        End Select
        'error at each vertex of the initial simplex
        For vertex = 1 To vertexCount
            For coefficient = 1 To parameterCount
                vertexCoefficients(coefficient) = simplex(vertex, coefficient)
            Next coefficient

            Select Case parameterCount

                Case 2
                    vertexError(vertex) = CalculateError(parameterCount, signedSeasonLength, errorType, vertexCoefficients, seriesLength, data)
                Case 3
                    vertexError(vertex) = CalculateError(parameterCount, signedSeasonLength, errorType, vertexCoefficients, seriesLength, data)
            End Select

        Next vertex
        iterations = 0
        ' The outer loop only resums the coefficients. The inner loop keeps them current through
        ' ReflectSimplexVertex until a shrink.
        Do While True
            'sum the coefficients of all vertices
            For column = 1 To parameterCount
                sum = 0
                For row = 1 To vertexCount
                    sum = sum + simplex(row, column)
                Next row
                coefficientSum(column) = sum
            Next column

            Do
                'determine the best, the worst and the second worst vertex
                best = 1
                ' worst and secondWorst are seeded from the first two vertices so they start out
                ' different. best uses <=, so on ties the last such vertex wins.
                If vertexError(1) > vertexError(2) Then
                    worst = 1
                    secondWorst = 2
                Else
                    worst = 2
                    secondWorst = 1
                End If
                For vertex = 1 To vertexCount
                    If vertexError(vertex) <= vertexError(best) Then best = vertex
                    If vertexError(vertex) > vertexError(worst) Then
                        secondWorst = worst
                        worst = vertex
                    ElseIf vertexError(vertex) > vertexError(secondWorst) AndAlso vertex <> worst Then
                        secondWorst = vertex
                    End If
                Next vertex

                'convergence check
                spread = 2 * Math.Abs(vertexError(worst) - vertexError(best)) / (Math.Abs(vertexError(worst)) + Math.Abs(vertexError(best)))
                If spread < tolerance Then
                    'move the best vertex to the first position
                    swap = vertexError(1)
                    vertexError(1) = vertexError(best)
                    vertexError(best) = swap
                    For column = 1 To parameterCount
                        swap = simplex(1, column)
                        simplex(1, column) = simplex(best, column)
                        simplex(best, column) = swap
                    Next column
                    alpha = simplex(1, 1)
                    If parameterCount >= 2 Then beta = simplex(1, 2)
                    If parameterCount >= 3 Then
                        gamma = simplex(1, 3)
                    End If
                    Exit Sub
                End If
                If iterations >= maxIterations Then
                    'too many iterations
                    alpha = simplex(best, 1)
                    If parameterCount >= 2 Then beta = simplex(best, 2)
                    If parameterCount >= 3 Then
                        gamma = simplex(best, 3)
                    End If
                    Exit Sub
                End If
                ' iterations counts error evaluations. It adds 2 for a reflection plus an
                ' expansion or contraction. One is taken back below when only the reflection was
                ' evaluated, and a shrink adds one per non-best vertex.
                iterations = iterations + 2
                'reflect the worst vertex through the opposite face
                trialError = ReflectSimplexVertex(simplex, vertexError, coefficientSum, parameterCount, signedSeasonLength, worst, -1.0, errorType, seriesLength, data)
                ' When kept, the reflected point now sits in the worst row, so the expansion
                ' pushes on from it.
                If trialError <= vertexError(best) Then
                    'better than the best point, try an expansion
                    trialError = ReflectSimplexVertex(simplex, vertexError, coefficientSum, parameterCount, signedSeasonLength, worst, 2.0, errorType, seriesLength, data)
                ElseIf trialError >= vertexError(secondWorst) Then
                    'worse than the second worst point, try a contraction
                    worstError = vertexError(worst)
                    trialError = ReflectSimplexVertex(simplex, vertexError, coefficientSum, parameterCount, signedSeasonLength, worst, 0.5, errorType, seriesLength, data)
                    If trialError >= worstError Then
                        'contract around the best point
                        For vertex = 1 To vertexCount
                            If vertex <> best Then
                                For coefficient = 1 To parameterCount
                                    ' The midpoint is built in coefficientSum, which here serves
                                    ' as scratch space for the call below. Afterward the sums no
                                    ' longer match the simplex, so the Exit Do that follows is
                                    ' required to recompute them.
                                    coefficientSum(coefficient) = 0.5 * (simplex(vertex, coefficient) + simplex(best, coefficient))
                                    simplex(vertex, coefficient) = coefficientSum(coefficient)
                                Next coefficient
                                vertexError(vertex) = CalculateError(parameterCount, signedSeasonLength, errorType, coefficientSum, seriesLength, data)
                            End If
                        Next vertex
                        iterations = iterations + parameterCount
                        'recompute the coefficient sums
                        Exit Do
                    End If
                Else
                    ' Only the reflection was evaluated, so one of the two counted evaluations is
                    ' taken back.
                    iterations = iterations - 1
                End If
            Loop
        Loop

    End Sub

#End Region

#Region "Subroutine Minimize_Error"

    '*********************************************************************
    'Moves a vertex of the simplex through the opposite face by the given factor
    'and keeps the new point if its error is smaller
    Public Function ReflectSimplexVertex(ByRef simplex(,) As Double, ByRef vertexError() As Double, ByRef coefficientSum() As Double, ByRef parameterCount As Integer, ByRef signedSeasonLength As Integer, ByRef vertex As Integer, ByRef factor As Double, ByRef errorType As Integer, ByRef seriesLength As Integer, ByRef data() As Double) As Double
        'DECLARATIONS
        Dim factor1, factor2 As Double
        Dim coefficient As Integer
        'array for new guess
        Dim trial(parameterCount) As Double
        Dim trialError As Double
        factor1 = (1 - factor) / parameterCount
        factor2 = factor1 - factor
        'compute the new guess
        For coefficient = 1 To parameterCount
            ' trial = centroid * (1 - factor) + vertex * factor, where the centroid of the other
            ' vertices is (coefficientSum - vertex) / parameterCount. Factor -1 reflects and 0.5
            ' contracts halfway to the centroid. Factor 2, called after a kept reflection, pushes
            ' further past the centroid. Example: vertices (0,1), (0,0), (1,0) with vertex (1,0)
            ' give centroid (0,0.5) and reflection (-1,1).
            trial(coefficient) = coefficientSum(coefficient) * factor1 - simplex(vertex, coefficient) * factor2
        Next coefficient
        'compute the new error
        trialError = CalculateError(parameterCount, signedSeasonLength, errorType, trial, seriesLength, data)
        ' A trial is kept only when strictly better than the vertex it would replace. Otherwise
        ' the simplex and sums are untouched, but the trial error is still returned.
        If trialError < vertexError(vertex) Then
            'if the new error is smaller
            'save it and update the current best guess
            vertexError(vertex) = trialError
            For coefficient = 1 To parameterCount
                ' Keeps coefficientSum equal to the column sums of the simplex without resumming,
                ' which lets the inner loop continue without the outer recompute.
                coefficientSum(coefficient) = coefficientSum(coefficient) - simplex(vertex, coefficient) + trial(coefficient)
                simplex(vertex, coefficient) = trial(coefficient)
            Next coefficient
        End If
        'return the value of the new error
        ReflectSimplexVertex = trialError
    End Function

#End Region

#Region "Subroutine Line_Search"

    'subroutine for linesearch using Brent's method.
    'it finds a local minimum of the objective function
    'in the given interval.
    'the method used is a combination of golden section search
    'and successive parabolic interpolation.
    'convergence is never much slower than that for a fibonacci search.
    'if f has a continuous second derivative which is positive at
    'the minimum (which is not at an end of the interval),
    'then convergence is superlinear, and usually of the order
    'of about 1.324...
    '        routine is a translation of the algol 60
    '        procedure given by brent, algorithms for minimization
    '        without derivatives, prentice - hall, inc. (1973).
    'INPUT
    ' method            0 = simple smoothing, otherwise Holt's
    ' boundA, boundB    ends of the interval
    ' startPoint        starting point
    'OUTPUT
    ' minimumPoint      abscissa of approximation of minimum
    ' minimumValue      value of function at minimumPoint
    '
    Public Sub MinimizeBrent(ByRef method As Integer, ByRef seriesLength As Integer, ByRef errorType As Integer, ByRef data() As Double, ByRef boundA As Double, ByRef startPoint As Double, ByRef boundB As Double, ByRef minimumPoint As Double, ByRef minimumValue As Double)
        'DECLARATIONS
        Dim stepSize As Double
        Dim lower As Double, upper As Double, golden As Double, previousStep As Double, savedStep As Double, trialValue As Double, thirdValue As Double, secondValue As Double, bestValue As Double
        Dim iteration As Integer, maxIterations As Integer
        Dim parabolaP As Double, parabolaQ As Double, parabolaR As Double, relativeTolerance As Double, tolerance1 As Double, tolerance2 As Double
        Dim trialPoint As Double, thirdPoint As Double, secondPoint As Double, bestPoint As Double, midpoint As Double
        Dim absoluteTolerance As Double

        'maximum iterations
        maxIterations = 100
        'golden ratio constant
        golden = 0.381966
        absoluteTolerance = 1.0E-10
        relativeTolerance = 1.0E-13

        ' The bounds may be given in either order.
        If boundA < boundB Then
            lower = boundA
        Else
            lower = boundB
        End If
        If boundA > boundB Then
            upper = boundA
        Else
            upper = boundB
        End If

        'second to last evaluated point
        thirdPoint = startPoint
        'last evaluated point
        secondPoint = thirdPoint
        'best point set to be the starting point
        bestPoint = thirdPoint
        previousStep = 0

        If method = 0 Then
            bestValue = ForecastErrors.SimpleSmoothingError(seriesLength, bestPoint, errorType, data)
        Else
            bestValue = ForecastErrors.HoltSmoothingError(seriesLength, bestPoint, errorType, data)
        End If

        'end of setup
        thirdValue = bestValue
        secondValue = bestValue
        ' After 100 iterations the best point so far is returned without any convergence signal.
        For iteration = 1 To maxIterations
            midpoint = 0.5 * (lower + upper)
            ' Example: at a best point of 0.5, tolerance1 ≈ 1.0005e-10.
            tolerance1 = relativeTolerance * Math.Abs(bestPoint) + absoluteTolerance
            tolerance2 = 2 * tolerance1

            'finished?
            If Math.Abs(bestPoint - midpoint) <= (tolerance2 - (0.5 * (upper - lower))) Then
                Exit For
            End If
            ' Parabolic steps are tried only after a step larger than tolerance1. The first pass
            ' always takes a golden step because previousStep starts at 0.
            If Math.Abs(previousStep) > tolerance1 Then
                'try parabolic interpolation through the three best points
                parabolaR = (bestPoint - secondPoint) * (bestValue - thirdValue)
                parabolaQ = (bestPoint - thirdPoint) * (bestValue - secondValue)
                parabolaP = (bestPoint - thirdPoint) * parabolaQ - (bestPoint - secondPoint) * parabolaR
                parabolaQ = 2 * (parabolaQ - parabolaR)
                ' q is made positive and its sign moved into p, so p / q is the step from
                ' bestPoint.
                If parabolaQ > 0 Then parabolaP = -parabolaP

                parabolaQ = Math.Abs(parabolaQ)
                savedStep = previousStep
                ' previousStep now holds the last step and savedStep the one before it, which
                ' bounds the parabolic step.
                previousStep = stepSize
                'is the parabola ok?
                If ((Math.Abs(parabolaP) >= Math.Abs(0.5 * parabolaQ * savedStep)) Or (parabolaP <= (parabolaQ * (lower - bestPoint))) Or (parabolaP >= (parabolaQ * (upper - bestPoint)))) Then
                    'no, take a golden section step
                    If bestPoint >= midpoint Then
                        ' Golden steps go into the larger of the two segments around bestPoint.
                        previousStep = lower - bestPoint
                    Else
                        previousStep = upper - bestPoint
                    End If
                    stepSize = golden * previousStep
                Else
                    'parabolic step
                    stepSize = parabolaP / parabolaQ
                    trialPoint = bestPoint + stepSize
                    'do not evaluate too close to the ends of the interval
                    If (trialPoint - lower < tolerance2) Or (upper - trialPoint < tolerance2) Then
                        If (midpoint - bestPoint) < 0 Then
                            stepSize = -Math.Abs(tolerance1)
                        Else
                            stepSize = Math.Abs(tolerance1)
                        End If
                    End If
                End If
            Else
                'golden section step
                If bestPoint >= midpoint Then
                    previousStep = lower - bestPoint
                Else
                    previousStep = upper - bestPoint
                End If
                stepSize = golden * previousStep
            End If

            'don't evaluate closer than the tolerance
            If Math.Abs(stepSize) >= tolerance1 Then
                trialPoint = bestPoint + stepSize
            Else
                If stepSize < 0 Then
                    trialPoint = bestPoint - Math.Abs(tolerance1)
                Else
                    trialPoint = bestPoint + Math.Abs(tolerance1)
                End If
            End If

            If method = 0 Then
                trialValue = ForecastErrors.SimpleSmoothingError(seriesLength, trialPoint, errorType, data)
            Else
                trialValue = ForecastErrors.HoltSmoothingError(seriesLength, trialPoint, errorType, data)
            End If

            'is the new value small enough to shrink the interval around it
            If trialValue <= bestValue Then
                If trialPoint >= bestPoint Then
                    lower = bestPoint
                Else
                    upper = bestPoint
                End If
                thirdPoint = secondPoint
                thirdValue = secondValue
                secondPoint = bestPoint
                secondValue = bestValue
                bestPoint = trialPoint
                bestValue = trialValue
            Else
                'shrink the interval on the side of the new point
                If trialPoint < bestPoint Then
                    lower = trialPoint
                Else
                    upper = trialPoint
                End If
                ' secondPoint and thirdPoint track the next-best points for the parabola. A point
                ' equal to a better one is replaced so the three stay distinct.
                If (trialValue <= secondValue) Or (secondPoint = bestPoint) Then
                    thirdPoint = secondPoint
                    thirdValue = secondValue
                    secondPoint = trialPoint
                    secondValue = trialValue
                ElseIf (trialValue <= thirdValue) Or (thirdPoint = bestPoint) Or (thirdPoint = secondPoint) Then
                    thirdPoint = trialPoint
                    thirdValue = trialValue
                End If
            End If
        Next iteration
        ' The result is always a point that was evaluated, together with its error.
        minimumPoint = bestPoint
        minimumValue = bestValue
    End Sub

#End Region

End Module
End Namespace
