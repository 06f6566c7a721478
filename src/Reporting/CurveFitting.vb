' Turns report columns into scatter-plot input and supplies the axis, number-format and
' curve-fitting arithmetic for such plots. BuildScatterPlotInput drops rows that lack x or y and
' passes the packed points to the plot dialog, while ComputeAxisTicks, ComputeNiceRange and the
' mask builders pick axis ends and formats. Curves take three paths. BuildLoessIntervals calls
' ComputeLoessValue at each grid x, which in turn calls SolveLocalRegression; FitPolynomialCurve
' solves least squares in GetTriangularIndex storage; and FitSmoothingCurve gets knot slopes
' through InitFitWorkspace and evaluates them through SplitKnotIntervals and FitCubicSegment. Most
' arrays start at index 1, and -1.7E+308 marks missing input or a failed result.
Namespace Reporting
    Module CurveFitting
        ''' <summary>
        ''' Shared by every caller and only ever increased here. Because it starts at 10, the first
        ''' generated name carries 11, and each call advances it at least once.
        ''' </summary>
        Public UniqueNameCounter As Integer = 10

        ''' <summary>
        ''' Builds a candidate path from baseName, the next counter value and a fixed string-table
        ''' suffix through PlotFormFactory.BuildResourcePath. While PathHelper.IsEmptyName returns
        ''' non-zero for that candidate, it keeps advancing the counter and rebuilding, and it
        ''' returns the first candidate that gets 0. For example, with the counter at 10 and the
        ''' candidate for 11 rejected, the result is built from 12 and the counter is left at 12.
        ''' </summary>
        Public Function GenerateUniqueName(ByVal baseName As String) As String

            UniqueNameCounter = UniqueNameCounter + 1
            Dim fileName As String = PlotFormFactory.BuildResourcePath(baseName & UniqueNameCounter.ToString & StringTable.ReadString(280128))
            Do While PathHelper.IsEmptyName(fileName) <> 0
                UniqueNameCounter = UniqueNameCounter + 1
                fileName = PlotFormFactory.BuildResourcePath(baseName & UniqueNameCounter.ToString & StringTable.ReadString(280128))
            Loop

            Return fileName

        End Function

        Public Function GetScatterPlotInfo( _
    ByRef makeInfo As Reporting2.ScatPlotMakeType, _
    ByRef plotIn As Reporting2.ScatPlotInType, _
    ByRef scatterPlot As LegendStructures.ScatterPlotType, _
    ByRef panelObjects() As Reporting2.PanelObjType, _
    ByRef xValues() As Object, _
    ByRef yValues() As Object, _
    ByRef radiusValues() As Double, _
    ByRef groupValues() As Integer, _
    ByRef rowLabels() As String, _
    ByRef title As String, _
    ByRef xLabel As String, _
    ByRef yLabel As String, _
    ByRef groupNames() As String, _
    ByRef panel As ZENDEZO.PanelFrm) As String

        End Function

        ''' <summary>
        ''' Copies the report's labels, group names and panel display switches into a parameter
        ''' block. It then filters the x/y columns down to rows where both values are present and
        ''' hands the packed points to PlotRenderer3.ShowScatterPlotDialog. Nothing is shown when
        ''' NumRows is below 1 or when no row survives the filter.
        ''' </summary>
        Public Sub BuildScatterPlotInput(ByRef makeInfo As Reporting2.ScatPlotMakeType, ByRef plotIndex As Integer, ByRef messages() As String, ByRef panelObject As Reporting2.PanelObjType, ByRef editInteractive As Integer, ByRef xValues() As Object, ByRef yValues() As Object, ByRef radiusValues() As Double, ByRef groupValues() As Integer, ByRef rowLabels() As String, ByRef xLabel As String, ByRef yLabel As String, ByRef groupLabel As String, ByRef groupNames() As String, ByRef panel As ZENDEZO.PanelFrm)

            Dim plotParms As LegendStructures.SpInParmsType
            Dim radius As Object
            Dim validCount As Integer
            Dim xMissing As Integer
            Dim points() As LegendStructures.PlotArrayType
            Dim yMissing As Integer
            Dim row As Integer

            If makeInfo.NumRows < 1 Then Exit Sub

            plotParms.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
            plotParms.EditInteractive = editInteractive
            plotParms.Overlay = 0

            plotParms.NumGroups = makeInfo.NumGroups
            plotParms.NumRows = makeInfo.NumRows
            ' The radius column is marked as a plotting variable only when the report has one;
            ' otherwise RadiusVar keeps its default.
            If makeInfo.RadiusActive <> 0 Then plotParms.RadiusVar = 1
            If makeInfo.RadiusActive <> 0 Then plotParms.ShowRadiusPct = 1

            ' Sized NumGroups + 1 so that names sit at indices 1..NumGroups, matching the group
            ' numbers stored in each point. groupNames must hold at least that many entries.
            ReDim plotParms.GroupName(plotParms.NumGroups)

            Dim group As Integer
            For group = 1 To makeInfo.NumGroups
                plotParms.GroupName(group) = groupNames(group)
            Next group

            plotParms.Labels.LabelX = xLabel
            plotParms.Labels.LabelY = yLabel
            plotParms.Labels.LabelZ = makeInfo.ZLab
            plotParms.Labels.GroupLabel = groupLabel
            ' The combined title is the y label, then a fixed joining text from the string table,
            ' then the x label. It is reused below as OutMsg.
            plotParms.Labels.LabelT = plotParms.Labels.LabelY & StringTable.ReadString(566694) & plotParms.Labels.LabelX
            plotParms.Labels.TextLabel1 = ""
            plotParms.Labels.TextLabel2 = makeInfo.Title2
            plotParms.Labels.LabelS = makeInfo.SLab
            plotParms.Labels.LabelM = makeInfo.MLab
            plotParms.Labels.YVar = plotParms.Labels.LabelY
            plotParms.Labels.XVar = plotParms.Labels.LabelX
            plotParms.Labels.LoadVariableInfo(makeInfo.XVarNo, makeInfo.YVarNo, 0)

            plotParms.DataLabelVar = 0
            plotParms.OutMsg = plotParms.Labels.LabelT
            ' The panel object supplies these four display switches, so ShowRadiusPct ends with
            ' the panel's value, set after the RadiusActive step above.
            plotParms.PlotSubType = panelObject.PlotSubType
            plotParms.ShowRadiusPct = panelObject.ShowRadiusPct
            plotParms.ShowAlpha = panelObject.ShowAlpha
            plotParms.ShowNoInt = panelObject.ShowNoInt

            ' Sized for the case where every row is valid. Only indices 1..validCount are filled,
            ' and validCount becomes the row count handed to the dialog.
            ReDim points(plotParms.NumRows)
            validCount = 0

            For row = 1 To plotParms.NumRows
                xMissing = 0
                yMissing = 0
                ' A row is dropped when either value is an empty string or equals -1.7E+308.
                ' String values are checked only for length, so non-empty text is kept. Example:
                ' rows 1 to 4 with row 2's y empty produce points 1 to 3 from rows 1, 3 and 4.
                If VarType(yValues(row)) = VariantType.String Then
                    If Len(yValues(row)) = 0 Then yMissing = 1
                ElseIf yValues(row) = -1.7E+308 Then
                    yMissing = 1
                End If
                If VarType(xValues(row)) = VariantType.String Then
                    If Len(xValues(row)) = 0 Then xMissing = 1
                ElseIf xValues(row) = -1.7E+308 Then
                    xMissing = 1
                End If
                If yMissing = 0 AndAlso xMissing = 0 Then
                    validCount = validCount + 1
                    points(validCount).X = xValues(row)
                    points(validCount).Y = yValues(row)
                    points(validCount).Group = 1

                    ' GroupsActive is compared with -1, the value of True in VB, so only that
                    ' exact value uses the group column. Any other value puts every point in group
                    ' 1.
                    If makeInfo.GroupsActive = -1 Then
                        points(validCount).Group = groupValues(row)
                    Else
                        points(validCount).Group = 1
                    End If

                    If makeInfo.RadiusActive <> 0 Then
                        radius = radiusValues(row)
                        points(validCount).Z = radius
                    End If

                    ' Without row labels, the point text is the original row number, not the
                    ' packed index. In the example above, the third point is therefore labelled 4.
                    If makeInfo.RowLabelsActive <> 0 Then
                        points(validCount).Text = rowLabels(row)
                    Else
                        points(validCount).Text = row.ToString
                    End If

                    points(validCount).W = 1.0#
                    points(validCount).F = 1.0#
                End If
            Next row

            ' The dialog sees only the packed rows: NumRows is overwritten with validCount, and
            ' panelObject.V(0) is passed along with the caller's plot index and message list.
            If validCount > 0 Then
                plotParms.NumRows = validCount
                PlotRenderer3.ShowScatterPlotDialog(plotParms, points, plotIndex, messages, panelObject.V(0), panel)
            End If

        End Sub

        ''' <summary>
        ''' Leaves an increasing pair unchanged, swaps an inverted pair, and widens a zero-width
        ''' pair to a unit interval centred on the value, so 3 and 3 become 2.5 and 3.5. The order
        ''' of the two assignments matters because high is computed from the already lowered low.
        ''' </summary>
        Public Sub EnsureOrderedRange(ByRef low As Double, ByRef high As Double)
            If low > high Then
                SpecialFunctions.Swap(low, high)
            ElseIf low = high Then
                low = low - 0.5
                high = low + 1.0#
            End If
        End Sub

        ''' <summary>
        ''' Repairs an empty or inverted range in a way chosen by mode. Mode 1 moves only high up
        ''' and mode 2 moves only low down. Mode 3 swaps an inverted pair and extends a zero-width
        ''' one upward, and any other mode behaves like EnsureOrderedRange. A range that is already
        ''' increasing passes through every mode unchanged.
        ''' </summary>
        Public Sub AdjustAxisRange(ByRef low As Double, ByRef high As Double, ByVal mode As Integer)

            Select Case mode
                Case 1
                    ' Mode 1 doubles a positive low to get the new high, so low 4 with high 2
                    ' gives high 8. A negative low gives high 0 (low -4 gives 0), and a zero low
                    ' takes its high from SpecialFunctions.Add of 1 and the absolute value of
                    ' high.
                    If low >= high Then
                        If low = 0.0# Then
                            high = SpecialFunctions.Add(1.0#, System.Math.Abs(high))
                        Else
                            high = low + System.Math.Abs(low)
                        End If
                    End If

                Case 2
                    ' Mode 2 mirrors mode 1 from the high side: high 4 gives low 0 and high -4
                    ' gives low -8. A zero high takes its low from
                    ' SpecialFunctions.CountCombinations of -1 and minus the absolute value of
                    ' high.
                    If high <= low Then
                        If high = 0.0# Then
                            low = SpecialFunctions.CountCombinations(-1.0#, -System.Math.Abs(high))
                        Else
                            low = high - System.Math.Abs(high)
                        End If
                    End If

                Case 3
                    ' Mode 3 reaches the extension only when the two ends are exactly equal. Low 5
                    ' and high 5 become 5 to 10, while low 7 and high 5 are simply swapped to 5 to
                    ' 7.
                    If low > high Then
                        SpecialFunctions.Swap(low, high)
                    ElseIf low = high Then
                        If low = 0.0# Then
                            high = SpecialFunctions.Add(1.0#, System.Math.Abs(high))
                        Else
                            high = low + System.Math.Abs(low)
                        End If
                    End If

                Case Else
                    If low > high Then
                        SpecialFunctions.Swap(low, high)
                    ElseIf low = high Then
                        low = low - 0.5
                        high = low + 1.0#
                    End If
            End Select

        End Sub

        ''' <summary>
        ''' Works in the offset delta = x - x1, with width h = x2 - x1 and secant s = (y2 - y1)/h.
        ''' It builds the cubic y1 + slope1·delta + quad·delta² + cubic·delta³, whose value and
        ''' slope match both ends. Example: x1 0, x2 2, y1 0, y2 4, slope1 0 and slope2 4 give s 2,
        ''' d1 -1, d2 1, quad 1 and cubic 0, so the segment is delta², and x = 1 yields value 1 and
        ''' slope 2. SplitKnotIntervals calls this for each run of points it assigns to a knot
        ''' interval.
        ''' </summary>
        Public Sub FitCubicSegment(ByRef x1 As Double, ByRef x2 As Double, ByRef y1 As Double, ByRef y2 As Double, ByRef slope1 As Double, ByRef slope2 As Double, ByRef count As Integer, ByRef start As Integer, ByRef xEval() As Double, ByRef yEval() As Double, ByRef slopeEval() As Double, ByRef extrapolated() As Integer, ByRef errorCode As Integer)
            Dim quad As Double
            Dim quad2 As Double
            Dim cubic As Double
            Dim cubic3 As Double
            Dim d1 As Double
            Dim d2 As Double
            Dim secant As Double
            ' Evaluates the cubic through (x1, y1) and (x2, y2) with end slopes
            ' slope1 and slope2, and its first derivative, at the points
            ' xEval(start) to xEval(start + count - 1).
            ' The cubic is continued beyond the interval; points to the left are
            ' counted in extrapolated(1), points to the right in extrapolated(2).

            ' If error, sets errorCode = -1 if count < 1, errorCode = -2 if x1 = x2

            Dim width As Double
            Dim delta As Double
            Dim upper As Double
            Dim lower As Double

            ' Both error exits return before extrapolated is cleared, so on -1 or -2 the counters
            ' keep whatever the caller passed in.
            If count < 1 Then
                errorCode = -1
                Exit Sub
            End If
            width = x2 - x1
            If width = 0.0# Then
                GoTo ZeroWidth
            End If
            errorCode = 0
            extrapolated(1) = 0
            extrapolated(2) = 0
            ' lower and upper bound the interval in delta units whichever way the ends are
            ' ordered. For x1 5 and x2 3 they are -2 and 0, and only offsets outside that span
            ' count as extrapolated.
            If width < 0.0# Then
                lower = width
            Else
                lower = 0.0#
            End If
            If width > 0.0# Then
                upper = width
            Else
                upper = 0.0#
            End If
            secant = (y2 - y1) / width
            ' d1 and d2 are each end slope's excess over the secant, divided by h. quad and cubic
            ' follow from making the cubic meet y2 and slope2 at delta = h. quad2 and cubic3 are
            ' the derivative's coefficients, precomputed outside the loop.
            d1 = (slope1 - secant) / width
            d2 = (slope2 - secant) / width
            quad = -(d1 + d1 + d2)
            quad2 = quad + quad
            cubic = (d1 + d2) / width
            cubic3 = cubic + cubic + cubic
            Dim k As Integer
            ' Fills only indices start..start + count - 1 of yEval and slopeEval, so each segment
            ' writes its own run of a shared output array. Both value and slope are evaluated in
            ' nested (Horner) form.
            For k = start To count + start - 1
                ' value, first derivative and count of extrapolations
                delta = xEval(k) - x1
                yEval(k) = y1 + delta * (slope1 + delta * (quad + delta * cubic))
                slopeEval(k) = slope1 + delta * (quad2 + delta * cubic3)
                ' The comparisons are strict, so a point lying exactly on either end counts as
                ' inside the segment.
                If delta < lower Then
                    extrapolated(1) = extrapolated(1) + 1
                End If
                If delta > upper Then
                    extrapolated(2) = extrapolated(2) + 1
                End If
            Next k
            Exit Sub
ZeroWidth:
            errorCode = -2
        End Sub

        ''' <summary>
        ''' Scales value and returns two integer bounds that differ only when the fractional part of
        ''' value·scale is below 0.25. For example, 2.1 gives 2 and 3, while 2.3 gives 3 and 3. Int
        ''' rounds toward negative infinity, so -0.5 gives Int(0.25) = 0 and Int(0.5) = 0.
        ''' </summary>
        Public Sub GetIntegerBounds(ByVal value As Double, ByVal scale As Double, ByRef lowBound As Integer, ByRef highBound As Integer)
            Dim low As Double
            Dim high As Double

            low = value * scale + 0.75
            high = value * scale + 1.0#

            lowBound = Int(low)
            highBound = Int(high)
        End Sub


        ''' <summary>
        ''' Integer-scale overload. The scale is widened to Double before the arithmetic, so results
        ''' match the Double overload for the same numbers.
        ''' </summary>
        Public Sub GetIntegerBounds(ByVal value As Double, ByVal scale As Integer, ByRef lowBound As Integer, ByRef highBound As Integer)
            Dim factor As Double = scale
            Dim low As Double = value * factor + 0.75
            Dim high As Double = value * factor + 1.0#


            lowBound = Int(low)
            highBound = Int(high)
        End Sub

        ''' <summary>
        ''' Indices are 1-based, and an n-by-n triangle occupies 1..n(n+1)/2 in row order. So (1,1)
        ''' is 1, (2,1) is 2, (2,2) is 3 and (3,2) is (9 - 3)\2 + 2 = 5. Swapping row and column
        ''' gives the same index. FitPolynomialCurve stores its symmetric cross-product matrix this
        ''' way.
        ''' </summary>
        Public Sub GetTriangularIndex(ByRef row As Integer, ByRef col As Integer, ByRef index As Integer)
            '  This function finds the index of element l(row,col) where
            '  the lower triangular part of a symmetric matrix
            '  is stored rowwise in a one dimensional array.
            '  =========================== Parameters =========================
            '   row     the row of l for which the index is required
            '   col     the column of l for which the index is required.
            '   index   the index of element l(row,col).

            If row >= col Then
                '  l(row,col) is in the lower triangle
                '  part of the matrix
                index = (row * row - row) \ 2 + col
            Else
                '  l(row,col) is in the upper triangle
                '  part of the matrix
                index = (col * col - col) \ 2 + row
            End If

        End Sub

        ''' <summary>
        ''' Copies axis.Ref.DataMaxNice and DataMinNice into InMax and InMin. Range reads the two
        ''' fields just set, so 0 and 50 give 50, and an inverted pair would give a negative Range.
        ''' </summary>
        Public Sub CopyAxisRange(ByRef refNumbers As LegendStructures.MetaRefNumbersType, ByRef axis As LegendStructures.AxisParmsType)

            '  Get reference numbers
            refNumbers.InMax = axis.Ref.DataMaxNice
            refNumbers.InMin = axis.Ref.DataMinNice
            refNumbers.Range = refNumbers.InMax - refNumbers.InMin

        End Sub

        ''' <summary>
        ''' Returns the local-regression estimate at loess.X from the loess.Q data points nearest to
        ''' it. It returns -1.7E+308 when N is not positive, N is below 3, Q is below 1, or no data
        ''' x lies on one side of loess.X, so it never extrapolates. The estimate comes from
        ''' SolveLocalRegression with tricube distance weights. It is refined NumIters times with
        ''' robustness weights and then evaluated at loess.X.
        ''' </summary>
        Public Function ComputeLoessValue(ByRef loess As ColorPalette.LoessType, ByRef xs() As Double, ByRef ys() As Double) As Double

            Dim intercept As Double
            Dim linear As Double
            Dim quadratic As Double
            Dim distances() As Double
            Dim maxDistance As Double
            Dim minDistance As Double
            Dim order() As Integer
            Dim residualOrder() As Integer
            Dim iteration As Integer
            Dim k As Integer
            Dim dataIndex As Integer
            Dim result As Double = -1.7E+308

            If loess.N > 0 Then
                ReDim distances(loess.N)

                Dim hasRight As Integer
                Dim hasLeft As Integer
                Dim residuals() As Double
                Dim scale As Double
                Dim robustWeight As Double
                Dim weight As Double
                Dim xValue As Double
                ' weights and residuals are indexed by neighbour rank 1..Q, not by data index.
                ' order(k) maps rank k back into xs and ys.
                Dim weights(loess.Q) As Double
                ReDim residuals(loess.Q)

                If loess.N < 3 Or loess.Q < 1 Then
                    result = -1.7E+308
                    Return result
                End If

                '  Calculate weights
                hasLeft = 0
                hasRight = 0
                ' hasLeft and hasRight record whether any data x lies at or below loess.X and at
                ' or above it. A data x equal to loess.X sets both.
                For k = 1 To loess.N
                    distances(k) = System.Math.Abs(loess.X - xs(k))
                    If loess.X >= xs(k) Then hasLeft = 1
                    If loess.X <= xs(k) Then hasRight = 1
                Next k

                If hasLeft = 0 Or hasRight = 0 Then
                    result = -1.7E+308
                    Return result
                End If

                ArraySorter.ArgSortDoubles(loess.N, distances, order)
                ' Relies on ArraySorter.ArgSortDoubles filling order with indices in ascending
                ' distance, so order(1) is the nearest point and order(Q) the Q-th nearest. Q must
                ' not exceed N. The Q-th distance sets the scale, which gives that farthest
                ' neighbour weight 0.
                maxDistance = distances(order(loess.Q))
                minDistance = distances(order(1))
                For k = 1 To loess.Q
                    ' Tricube weight (1 - (d/dmax)³)³: a neighbour at half the maximum distance
                    ' gets (1 - 0.125)³ ≈ 0.67. When all Q neighbours are at the same distance, or
                    ' all are at distance 0, the division is avoided and each weight is 1.
                    If maxDistance = 0.0# Or maxDistance = minDistance Then
                        weight = 1.0#
                    Else
                        weight = distances(order(k)) / maxDistance

                        weight = 1.0# - weight * weight * weight

                        weight = weight * weight * weight
                    End If

                    '      Tricube weight of the neighborhood point
                    weights(k) = weight
                Next k

                '  Compute initial fits = initial estimate
                SolveLocalRegression(loess.Q, loess.P, xs, ys, weights, order, intercept, linear, quadratic)

                ' Now compute any robust iterations to downweight effects of outliers
                If loess.NumIters > 0 Then
                    ' Each robust pass recomputes the absolute residuals of the Q neighbours from
                    ' the current fit and sets the scale to 6 times their median. It then
                    ' multiplies bisquare weights into the existing weights, so downweighting
                    ' accumulates across passes rather than restarting from the tricube weights.
                    For iteration = 1 To loess.NumIters
                        ReDim residuals(loess.Q)
                        For k = 1 To loess.Q
                            dataIndex = order(k)
                            xValue = xs(dataIndex)

                            ' Leaving out the quadratic term when its coefficient is 0 gives the
                            ' same residual. The linear branch of SolveLocalRegression always
                            ' returns c = 0.
                            If quadratic <> 0.0# Then
                                residuals(k) = System.Math.Abs(ys(dataIndex) - intercept - linear * xValue - quadratic * xValue * xValue)
                            Else
                                residuals(k) = System.Math.Abs(ys(dataIndex) - intercept - linear * xValue)
                            End If
                        Next k

                        ArraySorter.ArgSortDoubles(loess.Q, residuals, residualOrder)

                        ' The median rank is CInt((Q + 1)/2), and CInt rounds halves to even, so Q
                        ' = 5 gives rank 3 and Q = 4 gives 2.5, which rounds to 2. With residuals
                        ' 0.1, 0.2, 0.4, 1.0 and 3.0, the scale is 6 × 0.4 = 2.4.
                        scale = residuals(residualOrder(CInt((loess.Q + 1) / 2.0#))) * 6.0#

                        '    If the scale is zero, then everything is fit exactly.
                        If (scale > 0.0#) Then
                            '      Compute robustness weights
                            For k = 1 To loess.Q
                                ' Bisquare weight (1 - u²)², with u = residual/scale and weight 0
                                ' once u reaches 1. A residual of 1.2 with scale 2.4 gives (1 -
                                ' 0.25)² = 0.5625. Any residual of at least six median residuals
                                ' removes the point from later fits.
                                robustWeight = residuals(k) / scale
                                If robustWeight < 1.0# Then
                                    robustWeight = 1.0# - robustWeight * robustWeight
                                    robustWeight = robustWeight * robustWeight
                                Else
                                    robustWeight = 0.0#
                                End If

                                weights(k) = weights(k) * robustWeight
                            Next k
                        End If

                        '   Compute new fits based on adjusted weights
                        SolveLocalRegression(loess.Q, loess.P, xs, ys, weights, order, intercept, linear, quadratic)
                    Next iteration
                End If

                ' Both branches give the same value when quadratic is 0. Either way, the
                ' coefficients from the last SolveLocalRegression call are evaluated at loess.X.
                If quadratic = 0.0# Then
                    'put point on line determined by neighborhood
                    result = intercept + linear * loess.X
                Else
                    result = intercept + linear * loess.X + quadratic * loess.X * loess.X
                End If
            End If

            Return result

        End Function

        ''' <summary>
        ''' Weighted least squares over the neighbourhood. Degree 2 fits a + b·x + c·x²; any other
        ''' degree fits a + b·x with c forced to 0. Both branches centre x, and x², on their
        ''' weighted means before forming sums, then recover a from the means. Sums at or below the
        ''' tolerance fall back to simpler fits instead of dividing. No usable weight gives a = b =
        ''' c = 0, and a singular quadratic system drops c, and b as well if the x spread is also
        ''' tiny.
        ''' </summary>
        Public Sub SolveLocalRegression(ByRef count As Integer, ByRef degree As Integer, ByRef xs() As Double, ByRef ys() As Double, ByRef weights() As Double, ByRef indices() As Integer, ByRef a As Double, ByRef b As Double, ByRef c As Double)
            ' Fit local polynomial regression for the points in a neighborhood
            ' Calculate the constant, first, and second regression coefficients
            ' for the neighborhood points and the given weights
            '   count   = neighborhood size
            '   degree  = discrete power (1 => linear regression, 2 => quad reg)
            '   xs      = independent data variables
            '   ys      = dependent data variables
            '   weights = weight of each neighborhood point
            '   indices = index into data arrays for points in the neighborhood
            '   a       = constant polynomial regression coefficient
            '   b       = linear polynomial regression coefficient
            '   c       = quadratic polynomial regression coefficient
            Dim tolerance As Double
            ' GlobalSettings.ChartScale doubles as the zero tolerance. It is floored at 1e-20, so
            ' a zero or negative setting still catches an exact zero before any division.
            tolerance = GlobalSettings.ChartScale
            If (tolerance < 1.0E-20) Then tolerance = 1.0E-20
            Dim det As Double
            Dim k As Integer
            Dim index As Integer
            Dim sumW As Double
            Dim w As Double
            Dim wx As Double
            Dim xv As Double
            Dim suu As Double
            Dim suv As Double
            Dim meanX As Double
            Dim suy As Double
            Dim v As Double
            Dim svv As Double
            Dim meanX2 As Double
            Dim svy As Double
            Dim yv As Double
            Dim meanY As Double

            If (degree = 2) Then
                meanX = 0.0#
                meanX2 = 0.0#
                meanY = 0.0#
                sumW = 0.0#
                For k = 1 To count
                    index = indices(k)
                    w = weights(k)
                    xv = xs(index)
                    yv = ys(index)
                    wx = w * xv
                    meanX = meanX + wx
                    meanX2 = meanX2 + (wx * xv)
                    meanY = meanY + (w * yv)
                    sumW = sumW + w
                Next k
                If (sumW <= tolerance) Then
                    a = 0.0#
                    b = 0.0#
                    c = 0.0#
                Else
                    meanY = meanY / sumW
                    meanX = meanX / sumW
                    meanX2 = meanX2 / sumW
                    suu = 0.0#
                    suv = 0.0#
                    svv = 0.0#
                    suy = 0.0#
                    svy = 0.0#
                    For k = 1 To count
                        index = indices(k)
                        w = weights(k)
                        xv = xs(index) - meanX
                        v = xs(index) * xs(index) - meanX2
                        yv = ys(index) - meanY
                        suu = suu + (w * xv * xv)
                        suv = suv + (w * xv * v)
                        svv = svv + (w * v * v)
                        suy = suy + (w * xv * yv)
                        svy = svy + (w * v * yv)
                    Next k
                    ' Cramer's rule on the centred 2×2 normal equations for b and c. det = suu·svv
                    ' - suv² falls to the tolerance when x and x² are nearly collinear over the
                    ' weighted points.
                    det = (suu * svv) - (suv * suv)
                    If (det <= tolerance) Then
                        If (suu <= tolerance) Then
                            a = meanY
                            b = 0.0#
                            c = 0.0#
                        Else
                            c = 0.0#
                            If (System.Math.Abs(suu) <= tolerance) Then
                                a = meanY
                                b = 0.0#
                            Else
                                b = suy / suu
                                a = meanY - (b * meanX)
                            End If
                        End If
                    Else
                        ' Once b and c are known, a follows from requiring the fit to pass through
                        ' the weighted means (meanX, meanX2, meanY).
                        b = ((svv * suy) - (suv * svy)) / det
                        c = ((suu * svy) - (suv * suy)) / det
                        a = meanY - (b * meanX) - (c * meanX2)
                    End If
                End If
            Else
                'calculate linear regression
                c = 0.0#
                meanX = 0.0#
                meanY = 0.0#
                sumW = 0.0#
                For k = 1 To count
                    index = indices(k)
                    w = weights(k)
                    xv = xs(index)
                    yv = ys(index)
                    meanX = meanX + (w * xv)
                    meanY = meanY + (w * yv)
                    sumW = sumW + w
                Next k
                If (sumW <= tolerance) Then
                    a = 0.0#
                    b = 0.0#
                Else
                    meanY = meanY / sumW
                    meanX = meanX / sumW
                    suu = 0.0#
                    suy = 0.0#
                    ' Linear case: points (0,1), (1,3) and (2,5) at weight 1 give meanX 1 and
                    ' meanY 3, then suu 2 and suy 4, so b = 2 and a = 3 - 2·1 = 1.
                    For k = 1 To count
                        index = indices(k)
                        w = weights(k)
                        xv = xs(index) - meanX
                        yv = ys(index) - meanY
                        wx = w * xv
                        suu = suu + (wx * xv)
                        suy = suy + (wx * yv)
                    Next k

                    ' A weighted x spread at or below the tolerance, for example all neighbours at
                    ' one x, gives a flat line at the weighted mean of y.
                    If (suu <= tolerance) Then
                        a = meanY
                        b = 0.0#
                    Else
                        b = suy / suu
                        a = meanY - (b * meanX)
                    End If
                End If
            End If

        End Sub

        ''' <summary>
        ''' Derives the neighbourhood size Q from Frac and N, then calls ComputeLoessValue at
        ''' NumIntervals equally spaced x values from XMin to XMax. Each successful result is stored
        ''' in xOut and yOut from index 1, while failed points are skipped, so the outputs are
        ''' compacted. The unused tail is padded with the last success, so slots 1..NumIntervals are
        ''' all written.
        ''' </summary>
        Public Sub BuildLoessIntervals(ByVal loess As ColorPalette.LoessType, ByVal xs() As Double, ByVal ys() As Double, ByRef xOut() As Double, ByRef yOut() As Double, ByRef errorCode As Integer)
            Dim point As Integer
            Dim k As Integer
            '  Computes the loess smooth at each of a set of equally-spaced intervals
            '  between loess.XMin and loess.XMax.
            '  Note: It is assumed that both the x and y variables are sorted into ascending order with respect to x
            '  ==== Parameters =====
            '   xs, ys -> data to be smoothed
            '   xOut <- values of independent variable for smoothed values
            '   yOut <- values of dependent variable for smoothed values

            loess.Q = Int(loess.Frac * loess.N) + 1

            'q must be between 3 and n
            If (loess.Q < 3) Then loess.Q = 3
            ' Q is Int(Frac·N) + 1, clamped to 3..N with the upper clamp applied last. Frac 0.3
            ' with N 20 gives Q = 7. With N = 2, Q ends at 2, and every ComputeLoessValue call
            ' then returns the sentinel because N is below 3.
            If (loess.Q > loess.N) Then loess.Q = loess.N

            errorCode = 0

            ' At least two intervals are required so that stepSize never divides by zero and both
            ' XMin and XMax are evaluated.
            If loess.NumIntervals < 2 Then loess.NumIntervals = 2
            ReDim xOut(loess.NumIntervals)
            ReDim yOut(loess.NumIntervals)

            'evaluate loess at equal intervals between xmin and xmax

            Dim smoothValue As Double
            Dim stepSize As Double
            Dim found As Integer
            Dim xMax As Double
            Dim xMin As Double
            xMax = loess.XMax
            xMin = loess.XMin
            stepSize = (xMax - xMin) / (loess.NumIntervals - 1)
            found = 0
            ' XMin 0, XMax 4 and 5 intervals give stepSize 1 and x = 0, 1, 2, 3, 4.
            For point = 1 To loess.NumIntervals
                ' find the value of x to calculate smooth y for
                ' make sure we get exactly xmax for the last value
                If point = 1 Then
                    loess.X = xMin
                ElseIf point = loess.NumIntervals Then
                    loess.X = xMax
                Else
                    ' Accumulating stepSize can drift through rounding, so only the interior
                    ' points use it and the last point is set from XMax directly.
                    loess.X = loess.X + stepSize
                End If

                'get smooth value using local regression
                smoothValue = ComputeLoessValue(loess, xs, ys)
                ' A sentinel from ComputeLoessValue drops that x entirely. With failures at x = 0
                ' and x = 4 in the example above, outputs 1 to 3 hold x = 1, 2, 3, and slots 4 and
                ' 5 repeat x = 3.
                If smoothValue <> -1.7E+308 Then
                    found = found + 1
                    xOut(found) = loess.X
                    yOut(found) = smoothValue
                End If
            Next point

            ' Padding repeats the last successful pair. If nothing succeeded, found is 0 and index
            ' 0 is copied into every slot.
            If found < loess.NumIntervals Then
                For k = found + 1 To loess.NumIntervals
                    xOut(k) = xOut(found)
                    yOut(k) = yOut(found)
                Next k
            End If

        End Sub

        ''' <summary>
        ''' Sorts the points by x and smooths the reordered y values in three passes. The first two
        ''' are trimmed running means from SmoothRunningMean, and the third is a 1/4, 1/2, 1/4
        ''' weighted average of each interior point with its neighbours. xSorted and ySmooth are
        ''' resized and filled only when there are enough points. On failure, errorCode is 1 and
        ''' both arrays are left as they came in.
        ''' </summary>
        Public Sub SmoothSeries(ByRef count As Integer, ByRef sampleSize As Integer, ByVal xs() As Double, ByVal ys() As Double, ByRef xSorted() As Double, ByRef ySmooth() As Double, ByRef errorCode As Integer)
            Dim order() As Integer
            Dim ySorted() As Double
            '  =========================== Parameters ===========================
            '   count      <- total size of samples
            '   sampleSize <- size of the sets used for smoothing
            '   xs         <- x values
            '   ys         <- y values
            '   xSorted    -> sorted x values
            '   ySmooth    -> smoothed y values
            '   errorCode  -> error flag  errorCode=1 means that there are too few points
            Dim windowSize As Integer
            Dim k As Integer

            windowSize = sampleSize
            ' A sampleSize over 10000 is divided by 10000 until it is at most 10000, for example
            ' 50000 gives a window of 5.
            Do While windowSize > 10000
                ' The division truncates, and a size that falls to 0 or 1 (for example, 15000
                ' becomes 1) is raised to 2 by the next step.
                windowSize = Int(windowSize / 10000.0#)
            Loop

            'make sure the window holds at least 2 samples
            If windowSize < 2 Then windowSize = 2

            'make sure we have enough points for the number of samples desired
            If count < windowSize + 1 Then
                'not enough points for the smoothing
                'so we will set error and skip the remainder of the calculations
                errorCode = 1
                Exit Sub
            End If

            ' Reached only when count exceeds a window of at least 2, so there are at least 3
            ' points. SmoothRunningMean needs that many because its first window always reads
            ' positions 1 to 3.
            ReDim xSorted(count)
            ReDim ySmooth(count)
            ReDim order(count)
            ReDim ySorted(count)

            'first sort the values so we can split them up
            ArraySorter.ArgSortDoubles(count, xs, order)

            'store the sorted values
            For k = 1 To count
                ' order maps each sorted rank to an original index, so xSorted and ySorted are
                ' built through it and each y stays paired with its x.
                xSorted(k) = xs(order(k))
                ySorted(k) = ys(order(k))

                'create the temp array for smoothing
                ySmooth(k) = ySorted(k)
            Next k

            'smooth the values by taking trimmed means of the sets
            SmoothRunningMean(count, windowSize, ySmooth, ySorted)
            ' SmoothRunningMean writes into ySorted, so its result is copied back into ySmooth
            ' before the second pass reads it. After the second pass, ySorted holds the smoothed
            ' series and ySmooth a copy of it.
            For k = 1 To count
                ySmooth(k) = ySorted(k)
            Next k
            SmoothRunningMean(count, windowSize, ySmooth, ySorted)
            For k = 1 To count
                ySmooth(k) = ySorted(k)
            Next k

            'average over a set of three to smooth
            For k = 2 To count - 1
                ySmooth(k) = 0.25 * ySorted(k - 1) + 0.5 * ySorted(k) + 0.25 * ySorted(k + 1)
            Next k
        End Sub

        ''' <summary>
        ''' For each position k, averages values over a window low..high after removing the window's
        ''' minimum and maximum. A two-element window uses a plain mean, and a single element is
        ''' copied. The window starts at 1..3 and widens by one per step up to maxWindow until it
        ''' reaches the end, then narrows by one per step. low moves forward only once k passes half
        ''' the width. count must be at least 3, because the first window reads values(3) unchecked.
        ''' </summary>
        Public Sub SmoothRunningMean(ByVal count As Integer, ByVal maxWindow As Integer, ByRef values() As Double, ByRef smoothed() As Double)
            'This function smooths the data by averaging the values of a
            'moving window (without its minimum and maximum)
            '
            ' count     - the number of elements overall
            ' maxWindow - the largest number of elements in each window
            ' values    - values to be smoothed
            ' smoothed  - smoothed values
            Dim low As Integer
            Dim setLength As Integer 'the number of elements in the current set
            Dim high As Integer 'the high position of the current set
            Dim setCount As Integer  ' the number of values within the current set
            Dim windowSize As Integer
            Dim total As Double
            Dim value As Double
            Dim maxValue As Double
            Dim minValue As Double
            Dim k As Integer
            Dim p As Integer

            low = 1 ' start the first element at position 1
            windowSize = 3
            high = windowSize

            For k = 1 To count
                ' go through each value of the current set and find the sum, min and max
                total = 0.0#
                minValue = 1.7E+308
                maxValue = -1.7E+308
                '  the count of values currently in this set
                setCount = 0

                For p = low To high
                    setCount = setCount + 1
                    'get the next value
                    value = values(p)

                    'add this value to the sum
                    total = total + value

                    'see how it changes the minimum inside the set
                    If minValue > value Then minValue = value

                    'see how it changes the maximum inside the set
                    If maxValue < value Then maxValue = value
                Next p

                ' calculate the current length of this set
                setLength = high - low + 1

                ' Only one minimum and one maximum are removed even when they repeat, so the
                ' window 1, 1, 5, 5 averages to (12 - 1 - 5)/2 = 3.
                If setLength > 2 Then
                    ' take the minimum and the maximum out of the average
                    smoothed(k) = (total - minValue - maxValue) / (setCount - 2)
                ElseIf setLength = 2 Then
                    smoothed(k) = total / 2.0#
                Else
                    smoothed(k) = total
                End If

                'calculate the new bounds for the current set
                If high < count Then
                    'grow the window up to its largest size
                    If windowSize < maxWindow Then windowSize = windowSize + 1
                Else
                    'after being at the end of the array it is time
                    'to start narrowing the window size
                    windowSize = windowSize - 1
                    If windowSize < 1 Then windowSize = 1
                End If

                ' Trace with count 5 and maxWindow 3: positions 1 to 5 are smoothed from windows
                ' 1–3, 1–3, 1–3, 2–4 and 3–5. low starts moving only once k exceeds Int(3/2 + 0.5)
                ' = 2.
                If k > Int(windowSize / 2.0# + 0.5) Then
                    low = low + 1
                End If

                'upper bound
                high = low + windowSize - 1
                ' high is clipped to count and windowSize is then reset to the actual length, so
                ' the narrowing near the end starts from the clipped width.
                If high > count Then
                    high = count
                End If

                'length of set
                windowSize = high - low + 1
            Next k

        End Sub

        ''' <summary>
        ''' For scaleType 1 or less this is ComputeNiceRange. Otherwise it returns whole-number
        ''' exponents from SpecialFunctions.Log10: axisMin is the floor of the log of minValue and
        ''' axisMax the ceiling of the log of maxValue, so 3 and 450 give 0 and 3. A non-positive
        ''' maxValue gives the span -5 to 0. A non-positive minValue makes lowLog equal highLog - 5
        ''' when maxValue is at most 1, and 0 otherwise.
        ''' </summary>
        Public Sub ComputeAxisTicks(ByVal minValue As Double, ByVal maxValue As Double, ByRef axisMin As Double, ByRef axisMax As Double, ByVal scaleType As Integer)

            Dim power As Integer
            Dim highLog As Double
            Dim lowLog As Double
            ' Either input at magnitude 1.7E+308, of either sign, makes the axis a default of 0 to
            ' 1.
            If (System.Math.Abs(minValue) = System.Math.Abs(-1.7E+308)) Or (System.Math.Abs(maxValue) = System.Math.Abs(-1.7E+308)) Then
                axisMin = 0.0#
                axisMax = 1.0#
                Exit Sub
            End If

            If scaleType <= 1 Then
                ComputeNiceRange(minValue, maxValue, axisMin, axisMax)
            Else
                If maxValue > 0.0# Then
                    highLog = SpecialFunctions.Log10(maxValue)
                    If minValue > 0.0# Then
                        lowLog = SpecialFunctions.Log10(minValue)
                    Else
                        If (highLog <= 0.0#) Then
                            lowLog = highLog - 5.0#
                        Else
                            lowLog = 0.0#
                        End If
                    End If
                Else
                    highLog = 0.0#
                    lowLog = -5.0#
                End If

                ' Int floors toward negative infinity, so a lowLog of -1.2 gives -2 and 0.48 gives
                ' 0. The separate zero branch yields the same 0.
                If lowLog < 0.0# Then
                    power = Int(lowLog)
                ElseIf lowLog = 0.0# Then
                    power = 0
                Else
                    power = Int(lowLog)
                End If
                axisMin = power

                ' Each branch rounds highLog up to an integer: Fix(-1.3) is -1, and
                ' Abs(Int(-2.65)) is 3.
                If highLog < 0.0# Then
                    power = Fix(highLog)
                ElseIf highLog = 0.0# Then
                    power = 0
                Else
                    power = System.Math.Abs(Int(-highLog))
                End If
                axisMax = power
            End If
        End Sub

        ''' <summary>
        ''' Same as the other overload, except that the logs use base baseOffset + 2 through
        ''' SpecialFunctions.LogBase. baseOffset 0 gives base 2, so values 3 to 40 give exponents 1
        ''' to 6.
        ''' </summary>
        Public Sub ComputeAxisTicks(ByVal minValue As Double, ByVal maxValue As Double, ByRef axisMin As Double, ByRef axisMax As Double, ByVal scaleType As Integer, ByVal baseOffset As Integer)
            Dim power As Integer
            Dim highLog As Double
            Dim lowLog As Double
            Dim logBaseValue As Double
            If (System.Math.Abs(minValue) = System.Math.Abs(-1.7E+308)) Or (System.Math.Abs(maxValue) = System.Math.Abs(-1.7E+308)) Then
                axisMin = 0.0#
                axisMax = 1.0#
                Exit Sub
            End If

            If scaleType <= 1 Then
                ComputeNiceRange(minValue, maxValue, axisMin, axisMax)
            Else
                logBaseValue = baseOffset + 2
                If maxValue > 0.0# Then
                    highLog = SpecialFunctions.LogBase(maxValue, logBaseValue)
                    If minValue > 0.0# Then
                        lowLog = SpecialFunctions.LogBase(minValue, logBaseValue)
                    Else
                        If (highLog <= 0.0#) Then
                            lowLog = highLog - 5.0#
                        Else
                            lowLog = 0.0#
                        End If
                    End If
                Else
                    highLog = 0.0#
                    lowLog = -5.0#
                End If

                If lowLog < 0.0# Then
                    power = Int(lowLog)
                ElseIf lowLog = 0.0# Then
                    power = 0
                Else
                    power = Int(lowLog)
                End If
                axisMin = power

                If highLog < 0.0# Then
                    power = Fix(highLog)
                ElseIf highLog = 0.0# Then
                    power = 0
                Else
                    power = System.Math.Abs(Int(-highLog))
                End If
                axisMax = power
            End If
        End Sub


        ''' <summary>
        ''' Expands the range to multiples of a rounded step chosen for about four intervals. The
        ''' span is rounded up to 1, 2, 5 or 10 times a power of ten. The step is a quarter of that
        ''' span, rounded to the nearest such value, and the ends are floored and ceiled to step
        ''' multiples. Example: 3 and 47 give span 44, rounded to 50, then step 12.5, rounded to 10,
        ''' and an axis from 0 to 50.
        ''' </summary>
        Public Sub ComputeNiceRange(ByVal minValue As Double, ByVal maxValue As Double, ByRef axisMin As Double, ByRef axisMax As Double)
            Dim stepSize As Double
            Dim tickCount As Integer
            Dim range As Double
            If (System.Math.Abs(minValue) = System.Math.Abs(-1.7E+308)) Or (System.Math.Abs(maxValue) = System.Math.Abs(-1.7E+308)) Then
                axisMin = 0.0#
                axisMax = 1.0#
                Exit Sub
            End If

            ' Identical values are widened before rounding. A value in 0..1 becomes 0 to 1, and
            ' any other value v becomes v - 1 to v + 1, so 5 and 5 give span 2, step 0.5 and an
            ' axis from 4 to 6.
            If minValue = maxValue Then 'only the same number
                Dim ifzeroone As Boolean = False
                If minValue >= 0.0# And minValue <= 1.0# Then
                    If maxValue >= 0.0# And maxValue <= 1.0# Then
                        ifzeroone = True
                    End If
                End If


                If ifzeroone Then
                    axisMin = 0.0#
                    axisMax = 1.0#
                Else
                    axisMin = minValue - 1.0#
                    axisMax = minValue + 1.0#
                End If
            Else
                If minValue > 0.0# Then
                    axisMin = minValue
                ElseIf minValue < 0.0# Then
                    axisMin = minValue
                Else
                    axisMin = 0.0#
                End If

                If maxValue > 0.0# Then
                    axisMax = maxValue
                ElseIf maxValue < 0.0# Then
                    axisMax = maxValue
                Else
                    axisMax = 0.0#
                End If
            End If

            ' Zero-width guard. A range at 0 becomes -0.5 to 0.5, and a non-zero value is spread
            ' by 1% each way. For a negative value that spread inverts the pair, and the swap
            ' below puts it back in order.
            If axisMax = axisMin Then
                If axisMax = 0.0# Then
                    axisMax = 0.5
                    axisMin = -0.5
                Else
                    axisMax = 1.01 * axisMin
                    axisMin = 0.99 * axisMin
                End If
            End If

            If axisMax < axisMin Then
                SpecialFunctions.Swap(axisMin, axisMax)
            End If
            tickCount = 5
            ' RoundToNiceStep takes a log, so it needs a positive span; the widening and swap
            ' above ensure axisMax is above axisMin.
            range = RoundToNiceStep(axisMax - axisMin, 0)
            stepSize = RoundToNiceStep(range / (tickCount - 1), 1)
            axisMin = System.Math.Floor(axisMin / stepSize) * stepSize
            axisMax = System.Math.Ceiling(axisMax / stepSize) * stepSize
        End Sub


        ''' <summary>
        ''' Splits value into fraction × 10^exponent, with the fraction from 1 up to 10, and
        ''' replaces the fraction by 1, 2, 5 or 10. Mode 1 rounds to the nearest of these (below 1.5
        ''' gives 1, below 3 gives 2, below 7 gives 5). Any other mode rounds up to the first one at
        ''' or above the fraction. Example: 25 is 2.5 × 10^1, giving 20 in mode 1 and 50 otherwise.
        ''' value must be positive for the log.
        ''' </summary>
        Public Function RoundToNiceStep(ByVal value As Double, ByVal mode As Integer) As Double
            Dim exponent As Integer
            Dim fraction As Double
            Dim niceFraction As Double
            exponent = System.Math.Floor(SpecialFunctions.Log10(value))
            'leading part of the number
            fraction = value / (10 ^ exponent)

            If mode = 1 Then
                If fraction < 1.5 Then
                    niceFraction = 1.0#
                ElseIf fraction < 3.0# Then
                    niceFraction = 2.0#
                ElseIf fraction < 7.0# Then
                    niceFraction = 5.0#
                Else
                    niceFraction = 10.0#
                End If
            Else
                If fraction <= 1.0# Then
                    niceFraction = 1.0#
                ElseIf fraction <= 2.0# Then
                    niceFraction = 2.0#
                ElseIf fraction <= 5.0# Then
                    niceFraction = 5.0#
                Else
                    niceFraction = 10.0#
                End If
            End If

            Return niceFraction * (10 ^ exponent)

        End Function
        ''' <summary>
        ''' Returns a Format mask about 13 characters wide, built from '#' placeholders, fixed
        ''' pieces from the string table and a run of '0' digits. With decimals 0, the digit count
        ''' follows the magnitude of value, more for smaller values: 12 gives 1, 3 gives 3 and 0.05
        ''' gives 5. Otherwise decimals - 1 digits are used. separatorMode -1 picks the first of two
        ''' alternative middle pieces.
        ''' </summary>
        Public Function BuildNumberFormat(ByVal value As Double, ByVal decimals As Integer, ByVal separatorMode As Integer) As String
            Dim width As Integer
            Dim mask As String
            Dim digits As Integer
            width = 13 ' 0-9, ., Sign, 'e+123', thousands sep

            ' Thresholds are checked from the largest down, so 5 itself falls to the branch for
            ' values of at least 1 and gets 3 digits. Values below 1e-7, including 0, match no
            ' branch and keep digits at its initial 0.
            If decimals = 0 Then
                value = System.Math.Abs(value)

                If value >= 20.0# Then
                    digits = 0
                ElseIf value >= 10.0# Then
                    digits = 1
                ElseIf value > 5.0# Then
                    digits = 2
                ElseIf value >= 1.0# Then
                    digits = 3
                ElseIf value >= 0.1 Then
                    digits = 4
                ElseIf value >= 0.01 Then
                    digits = 5
                ElseIf value >= 0.001 Then
                    digits = 6
                ElseIf value >= 0.0001 Then
                    digits = 7
                ElseIf value >= 0.00001 Then
                    digits = 8
                ElseIf value >= 0.000001 Then
                    digits = 9
                ElseIf value >= 0.0000001 Then
                    digits = 10
                End If
            Else
                digits = decimals - 1
            End If

            If digits >= 0 Then 'regular string
                ' Mask shape depends on the digit count. With 0 digits it is 12 '#' and a
                ' string-table piece. With 1 to 11 digits it is (11 - digits) '#', a chosen piece
                ' and that many '0's, so 3 digits give 8 '#' and '000'. With exactly 12 digits it
                ' is a fixed piece and 12 '0's, and with more it is 13 '#'.
                If digits = 0 Then
                    If width > 1 Then
                        mask = New String("#"c, width - 1) & StringTable.ReadString(5922)
                    Else
                        mask = StringTable.ReadString(5922)
                    End If
                ElseIf digits + 1 < width Then
                    If separatorMode = -1 Then
                        mask = New String("#"c, width - digits - 2) & StringTable.ReadString(260363)
                    Else
                        mask = New String("#"c, width - digits - 2) & StringTable.ReadString(566705)
                    End If
                    mask = mask & New String("0"c, digits)
                ElseIf digits + 1 = width Then 'just enough digits
                    mask = StringTable.ReadString(201514) & New String("0"c, digits)
                Else
                    mask = New String("#"c, width)
                End If

            Else
                mask = StringTable.ReadString(566710)
                mask = StringTable.ReadString(566731)
                mask = StringTable.ReadString(566752)
            End If

            Return mask
        End Function

        ''' <summary>
        ''' Formats value through VB's Format. When the mask ends with one particular string-table
        ''' suffix, value is divided by 100 first, so 25 is formatted as 0.25.
        ''' </summary>
        Public Function FormatAxisValue(ByVal value As Double, ByVal formatText As String) As String
            Dim result As String
            result = ""
            If formatText.EndsWith(StringTable.ReadString(29421)) Then 'percent
                result = Format(value / 100.0#, formatText)
            Else
                result = Format(value, formatText)
            End If

            Return result
        End Function

        ''' <summary>
        ''' Builds the same masks as the second half of BuildNumberFormat, but takes the digit count
        ''' and width directly and picks the middle piece with a Boolean; True matches separatorMode
        ''' -1 there. With width 10 and 2 digits, the mask is 6 '#', the chosen piece and '00'.
        ''' </summary>
        Public Function BuildNumberMask(ByVal digits As Integer, ByVal width As Integer, ByVal useSeparator As Boolean) As String
            Dim mask As String

            If digits >= 0 Then 'regular string
                If digits = 0 Then
                    If width > 1 Then
                        mask = New String("#"c, width - 1) & StringTable.ReadString(5922)
                    Else
                        mask = StringTable.ReadString(5922)
                    End If
                ElseIf digits + 1 < width Then
                    If useSeparator Then
                        mask = New String("#"c, width - digits - 2) & StringTable.ReadString(260363)
                    Else
                        mask = New String("#"c, width - digits - 2) & StringTable.ReadString(566705)
                    End If
                    mask = mask & New String("0"c, digits)
                ElseIf digits + 1 = width Then 'just enough digits
                    mask = StringTable.ReadString(201514) & New String("0"c, digits)
                Else
                    mask = New String("#"c, width)
                End If
            Else
                mask = StringTable.ReadString(566710)
                mask = StringTable.ReadString(566731)
                mask = StringTable.ReadString(566752)
            End If

            Dim result As String = mask
            mask = ""

            Return result
        End Function
        ''' <summary>
        ''' Takes count points xs(1..count) and their count - 1 first divided differences in diffs.
        ''' It completes the divided-difference table in place and evaluates the nested Newton sum
        ''' at xs(count). After the loops, diffs(k) holds the difference of order count - k over
        ''' xs(k..count). Example: for y = x² at knots 0, 1, 2, the 9-argument overload passes xs =
        ''' (2, 1, 0) and diffs = (3, 1). That gives diffs(1) = (1 - 3)/(0 - 2) = 1 and result 1 +
        ''' 1·(0 - 1) = 0, the slope of x² at 0.
        ''' </summary>
        Public Sub ComputeSplineCoefficients(ByRef count As Integer, ByRef xs() As Double, ByRef diffs() As Double, ByRef errorCode As Integer, ByRef result As Double)
            Dim k As Object
            Dim order As Integer

            '  Interpolating polynomial in Newton form.
            '  ========================== Parameters =========================
            '   count     -> number of data points
            '   xs        -> abscissa of the data points
            '   diffs     -> first divided differences of the data points;
            '                overwritten by the divided difference table
            '   errorCode <- error flag (0 for normal return, -1 if error)
            '   result    <- value obtained by evaluating the Newton form polynomial

            ' If count < 3, then flag an error and return.
            If count < 3 Then
                ' Fewer than three points leave no table to build, so result is zeroed and -1
                ' returned. The 9-argument caller turns that into -9.
                errorCode = -1
                result = 0.0#
                Exit Sub
            End If

            '  Divided difference table
            '  (diffs(k) is a diagonal of the table)

            For order = 2 To count - 1
                For k = 1 To count - order
                    diffs(k) = (diffs(k + 1) - diffs(k)) / (xs(k + order) - xs(k))
                Next k
            Next order

            '  Evaluate the Newton form polynomial

            result = diffs(1)

            For k = 2 To count - 1
                result = diffs(k) + result * (xs(count) - xs(k))
            Next k

            errorCode = 0

        End Sub
        ''' <summary>
        ''' Reorders its arguments for SplitKnotIntervals, and errorCode comes back from there
        ''' unchanged.
        ''' </summary>
        Public Sub FitSplineSegments(ByRef matrixSize As Integer, ByRef numKnots As Integer, ByRef xKnots() As Double, ByRef yKnots() As Double, ByRef slopes() As Double, ByRef count As Integer, ByRef xNew() As Double, ByRef yNew() As Double, ByRef slopeNew() As Double, ByRef errorCode As Integer)
            SplitKnotIntervals(numKnots, xKnots, yKnots, slopes, matrixSize, count, xNew, yNew, slopeNew, errorCode)
        End Sub
        ''' <summary>
        ''' Works only for fitType 2. It asks the 9-argument ComputeSplineCoefficients for knot
        ''' slopes with end condition 0, a not-a-knot condition, at both ends. For any other
        ''' fitType, slopes and errorCode are left as the caller supplied them. endValues are never
        ''' read, because condition 0 ignores them.
        ''' </summary>
        Public Sub InitFitWorkspace(ByRef count As Integer, ByRef xs() As Double, ByRef ys() As Double, ByRef slopes() As Double, ByRef fitType As Integer, ByRef size As Integer, ByRef matrixSize As Integer, ByRef errorCode As Integer)
            '  Determines the spline slopes at the given points (xs(k), ys(k)),
            '  k = 1, ... , count, with xs strictly increasing.
            '   count      -> number of datapoints
            '   xs         -> abscissas of the datapoints
            '   ys         -> ordinates of the datapoints
            '   slopes     <- slopes of the spline at the datapoints
            '   fitType    -> the slopes are computed when fitType = 2
            '   size       -> size of the work arrays
            '   errorCode  <- error code

            Dim endConditions(2) As Integer
            Dim endValues(2) As Double

            endConditions(1) = 0 '  left end condition
            endConditions(2) = 0 '  right end condition

            If fitType = 2 Then
                ComputeSplineCoefficients(endConditions, endValues, count, xs, ys, slopes, matrixSize, size, errorCode)
            End If


        End Sub
        ''' <summary>
        ''' Walks the knot intervals from the second knot onward. Each interval gets the run of xNew
        ''' points that starts at startIndex and ends before the first point at or beyond its right
        ''' knot, and FitCubicSegment evaluates that run in place. The last interval also takes
        ''' every remaining point. Example: knots 0, 1, 2 with xNew 0, 0.5, 1, 1.5, 2 send points
        ''' 1–2 to [0, 1] and points 3–5 to [1, 2]. Points before the first knot or after the last
        ''' one are extrapolated and counted in errorCode.
        ''' </summary>
        Public Sub SplitKnotIntervals(ByRef numKnots As Integer, ByRef xKnots() As Double, ByRef yKnots() As Double, ByRef slopes() As Double, ByRef matrixSize As Integer, ByRef count As Integer, ByRef xNew() As Double, ByRef yNew() As Double, ByRef slopeNew() As Double, ByRef errorCode As Integer)
            'Evaluates the cubic spline given by the knots (xKnots, yKnots) and
            'their slopes at the points xNew(1) to xNew(count), which must be increasing.
            '   yNew      <- values of the spline
            '   slopeNew  <- first derivatives of the spline
            '   errorCode <- 0 if all points are within the knot range,
            '                the number of extrapolated points otherwise,
            '                -5 if an error occurred
            Dim segmentError As Integer
            Dim scan As Integer
            Dim pointIndex As Integer
            Dim knot As Integer
            Dim startIndex As Integer
            Dim segmentCount As Integer
            Dim extrapolated(2) As Integer

            errorCode = 0

            'start with the first new point
            startIndex = 1

            'start comparison at knot 2
            knot = 2

            Do
                ' Every new point has been assigned, so the remaining knots need no work.
                If startIndex > count Then Exit Sub

                'find the first new point at or beyond the current knot
                For pointIndex = startIndex To count
                    If xNew(pointIndex) >= xKnots(knot) Then
                        GoTo FoundPoint
                    End If
                Next pointIndex
                ' No remaining point reaches the current knot, so the run extends to the end of
                ' xNew.
                pointIndex = count + 1
                GoTo ScanDone

FoundPoint:
                ' the last segment also takes the points beyond the last knot
                If knot = numKnots Then pointIndex = count + 1

ScanDone:
                'number of new points to be evaluated in this segment
                segmentCount = pointIndex - startIndex

                ' An empty run, where the next point is already at or past this knot, moves on to
                ' the next knot without moving startIndex.
                If segmentCount <> 0 Then
                    Call FitCubicSegment(xKnots(knot - 1), xKnots(knot), yKnots(knot - 1), yKnots(knot), slopes(knot - 1), slopes(knot), segmentCount, startIndex, xNew, yNew, slopeNew, extrapolated, segmentError)
                    If segmentError < 0 Then
                        errorCode = -5
                        Exit Sub
                    End If

                    ' On an inner interval, every point of the run lies below the right knot. A
                    ' count here can therefore come only from knots out of order, and it is
                    ' treated as an error. On the last interval, points beyond the final knot are
                    ' extrapolation and are added to errorCode.
                    If extrapolated(2) <> 0 Then  ' points to the right of the segment
                        If knot < numKnots Then GoTo OutOfRange
                        errorCode = errorCode + extrapolated(2)
                    End If

                    ' Points left of the interval are counted as extrapolation on the first
                    ' interval. Further on, they mean xNew decreased. The routine then finds the
                    ' first such point and backs knot up to the interval containing it, and the
                    ' loop's knot + 1 lands on that interval's right knot.
                    If extrapolated(1) <> 0 Then  ' points to the left of the segment
                        If knot <= 2 Then
                            errorCode = errorCode + extrapolated(1)
                        Else
                            ' find the first point below the previous knot
                            For scan = startIndex To pointIndex - 1
                                If xNew(scan) < xKnots(knot - 1) Then
                                    GoTo FoundLeft
                                End If
                            Next scan
                            GoTo OutOfRange
FoundLeft:
                            pointIndex = scan

                            ' go back to the knot interval holding that point
                            For scan = 1 To knot - 1
                                If xNew(pointIndex) < xKnots(scan) Then Exit For
                            Next scan
                            If scan - 1 > 1 Then
                                knot = scan - 1
                            Else
                                knot = 1
                            End If

                        End If

                    End If

                    ' The next run starts where this one stopped, or at the first out-of-order
                    ' point after a backtrack.
                    startIndex = pointIndex
                End If

                'the next knot
                knot = knot + 1
            Loop While knot <= numKnots
            Exit Sub

' Reached when an inner interval has points beyond its right knot, or when a backtrack finds no
' point left of the previous knot.
OutOfRange:
            errorCode = -5
        End Sub
        ''' <summary>
        ''' Solves for the knot slopes m(1..count) of a cubic spline with a continuous second
        ''' derivative. Each interior row k is h(k+1)·m(k-1) + 2(h(k) + h(k+1))·m(k) + h(k)·m(k+1) =
        ''' 3(h(k)·δ(k+1) + h(k+1)·δ(k)), where h(k) and δ(k) are the width and secant of the
        ''' interval ending at xs(k). End condition 0 is not-a-knot, 1 takes endValues as the end
        ''' slope, 2 as the end second derivative, and 3 or more fits a polynomial through that many
        ''' end points. Errors: -3 for non-increasing xs, -9 for a polynomial failure, -8 for a zero
        ''' pivot.
        ''' </summary>
        Public Sub ComputeSplineCoefficients(ByRef endConditions() As Integer, ByRef endValues() As Double, ByRef count As Integer, ByRef xs() As Double, ByRef ys() As Double, ByRef slopes() As Double, ByRef matrixSize As Integer, ByRef size As Integer, ByRef errorCode As Integer)
            '  This subroutine sets up and solves the tridiagonal system of equations
            '  that determines the slopes of the spline at the knots.

            Dim endSlope As Double
            Dim factor As Double

            Dim leftEnd As Integer
            Dim rightEnd As Integer
            Dim src As Integer
            Dim k As Integer
            Dim last As Integer
            Dim diffValues() As Double
            ' h and delta start as widths and secants, but are reused in place as the
            ' superdiagonal and diagonal of the eliminated system. Index 1 of each is filled by
            ' the left end condition.
            Dim h(size) As Object
            Dim delta(size) As Object

            ReDim diffValues(3)

            Dim diffPoints(4) As Double

            '  The abscissas must be strictly increasing
            For k = 2 To count
                If xs(k) <= xs(k - 1) Then
                    errorCode = -3
                    Exit Sub
                End If
            Next k

            '  End conditions
            leftEnd = endConditions(1)
            rightEnd = endConditions(2)

            errorCode = 0

            For k = 2 To count
                h(k) = xs(k) - xs(k - 1)
                delta(k) = (ys(k) - ys(k - 1)) / h(k)
            Next k

            ' An end condition that asks for more points than exist falls back to not-a-knot.
            If leftEnd > count Then
                leftEnd = 0
            End If

            If rightEnd > count Then
                rightEnd = 0
            End If

            '  ============ Construct the first equation of tridiagonal system =============
            If leftEnd = 1 Or leftEnd = 2 Then  '  given end value
                slopes(1) = endValues(1)
            ElseIf leftEnd > 2 Then     '  end slope from an interpolating polynomial
                ' Points are taken from the left end in reverse, so the Newton evaluation in the
                ' 5-argument overload lands on xs(1). diffValues(k) is the secant between the k-th
                ' and (k+1)-th of these points.
                For k = 1 To leftEnd
                    src = leftEnd - k + 1
                    diffPoints(k) = xs(src)
                    If k < leftEnd Then diffValues(k) = CDbl(delta(src))
                Next k

                Call ComputeSplineCoefficients(leftEnd, diffPoints, diffValues, errorCode, endSlope)
                slopes(1) = endSlope

                If errorCode <> 0 Then
                    errorCode = -9
                    Exit Sub
                End If

                ' Once its slope is known, this end is handled as a given slope, so the
                ' elimination below only meets conditions 0, 1 and 2.
                leftEnd = 1
            End If

            '  ============ Construct the last equation of tridiagonal system ==============
            If rightEnd = 1 Or rightEnd = 2 Then
                slopes(count) = endValues(2)
            ElseIf rightEnd > 2 Then
                ' The right end uses the last rightEnd points in natural order, so the evaluation
                ' lands on xs(count). delta(src + 1) is the secant between the k-th and (k+1)-th
                ' of these points.
                For k = 1 To rightEnd
                    src = count - rightEnd + k
                    diffPoints(k) = xs(src)
                    If k < rightEnd Then diffValues(k) = CDbl(delta(src + 1))
                Next k

                Call ComputeSplineCoefficients(rightEnd, diffPoints, diffValues, errorCode, endSlope)
                slopes(count) = endSlope

                If errorCode <> 0 Then
                    errorCode = -9
                    Exit Sub
                End If

                rightEnd = 1
            End If

            '  ======================= Set up tridiagonal system ======================
            If leftEnd = 0 Then
                ' Left not-a-knot row. With only two points it becomes m(1) + m(2) = 2δ(2), and
                ' together with the matching right row both slopes become δ(2), a straight line.
                ' Otherwise delta(1), h(1) and slopes(1) hold the diagonal, superdiagonal and
                ' right side built from the first two intervals.
                If count = 2 Then
                    delta(1) = 1
                    h(1) = 1
                    slopes(1) = 2 * delta(2)
                Else
                    delta(1) = h(3)
                    h(1) = h(2) + h(3)
                    slopes(1) = ((h(2) + 2 * h(1)) * delta(2) * h(3) + h(2) * h(2) * delta(3)) / h(1)
                End If
            ElseIf leftEnd = 1 Then
                ' A given slope becomes the trivial row 1·m(1) + 0·m(2) = slopes(1), so back
                ' substitution leaves it unchanged.
                delta(1) = 1
                h(1) = 0
            Else
                ' Given second derivative y″ = endValues(1): the row is 2·m(1) + m(2) = 3δ(2) -
                ' (h(2)/2)·y″, and slopes(1) still holds y″ when the right side is formed.
                delta(1) = 2
                h(1) = 1
                slopes(1) = 3 * delta(2) - 0.5 * h(2) * slopes(1)
            End If

            last = count - 1
            If last > 1 Then
                For k = 2 To last
                    If delta(k - 1) = 0 Then GoTo Singular
                    ' Forward elimination removes m(k-1) from row k with factor -h(k+1)/diag(k-1),
                    ' and a zero diagonal ends with -8. The right side must be formed before the
                    ' next line overwrites delta(k), because it still needs the secant there.
                    ' δ(k+1) is likewise read before its own turn comes.
                    factor = -h(k + 1) / delta(k - 1)
                    '   Forward elimination of the tridiagonal system
                    slopes(k) = factor * slopes(k - 1) + 3 * (h(k) * delta(k + 1) + h(k + 1) * delta(k))
                    delta(k) = factor * h(k - 1) + 2 * (h(k) + h(k + 1))
                Next k
            End If
            '  ================= Last Gaussian elimination equation of
            '                    tridiagonal system ======================
            If rightEnd <> 1 Then
                If rightEnd = 0 Then
                    ' Two points with both ends not-a-knot: row 1 already reads m(1) + m(2) =
                    ' 2δ(2), so m(2) = δ(2) is set directly and elimination is skipped.
                    If count = 2 And leftEnd = 0 Then
                        slopes(2) = delta(2)
                        GoTo BackSubstitute
                    ElseIf count = 2 Or count = 3 And leftEnd = 0 Then
                        slopes(count) = 2 * delta(count)
                        delta(count) = 1

                        If delta(count - 1) = 0 Then GoTo Singular
                        factor = -1 / delta(count - 1)
                    Else
                        ' Right not-a-knot row for four or more points, or for three points with a
                        ' different left end. factor briefly holds the span of the last two
                        ' intervals. The secant of interval count - 1 is rebuilt from ys because
                        ' elimination has already overwritten delta(count - 1).
                        factor = h(count - 1) + h(count)
                        slopes(count) = ((h(count) + 2.0# * factor) * delta(count) * h(count - 1) + (h(count) ^ 2) * (ys(count - 1) - ys(count - 2)) / h(count - 1)) / factor
                        If delta(count - 1) = 0 Then GoTo Singular
                        factor = -factor / delta(count - 1)
                        delta(count) = h(count - 1)
                    End If

                Else
                    ' Given second derivative at the right end: m(count-1) + 2·m(count) =
                    ' 3δ(count) + (h(count)/2)·y″. The subdiagonal is 1, so factor is
                    ' -1/diag(count - 1).
                    slopes(count) = 3 * delta(count) + 0.5 * h(count) * slopes(count)
                    delta(count) = 2
                    If delta(count - 1) = 0 Then GoTo Singular
                    factor = -1 / delta(count - 1)
                End If
                ' Common final step for the right-end cases: eliminate m(count-1) from the last
                ' row, then solve that row for m(count).
                delta(count) = factor * h(count - 1) + delta(count)

                If delta(count) = 0 Then
                    GoTo Singular
                Else
                    slopes(count) = (factor * slopes(count - 1) + slopes(count)) / delta(count)
                End If
            End If

' Back substitution runs from count - 1 down to 1, with h(k) as the superdiagonal. With a given
' right slope (condition 1), slopes(count) is never changed and feeds straight in.
BackSubstitute:
            '   === Back substitution =====
            For k = last To 1 Step -1
                If delta(k) = 0 Then GoTo Singular
                slopes(k) = (slopes(k) - h(k) * slopes(k + 1)) / delta(k)
            Next k

            Exit Sub

Singular:
            errorCode = -8
        End Sub

        ''' <summary>
        ''' Fits a least-squares polynomial of degree lineInfo.Option1, capped at count - 1, through
        ''' the points whose x and y both differ from -1.7E+308. It evaluates the result on
        ''' gridCount equally spaced x from xMin to xMax. It accumulates centred cross products of
        ''' x, x², …, x^degree and y in one pass, eliminates on that lower-triangular matrix, solves
        ''' for the slopes, and takes the intercept from the means. Near-zero variances or pivots,
        ''' judged against GlobalSettings.ChartScale, reduce the fit to fewer terms or a constant.
        ''' </summary>
        Public Sub FitPolynomialCurve(ByRef count As Integer, ByVal gridCount As Integer, ByRef lineInfo As LegendStructures.LineType, ByRef xMin As Double, ByRef xMax As Double, ByRef xs() As Double, ByRef ys() As Double, ByRef gridX() As Double, ByRef gridY() As Double, ByRef errorCode As Integer)
            Dim factor As Double
            Dim reduced() As Double
            Dim normal() As Double
            Dim coefficients() As Object
            Dim diagIndex As Integer
            Dim lastIndex As Integer
            Dim index As Integer
            Dim otherIndex As Integer
            Dim pivotIndex As Integer
            Dim row As Integer
            Dim col As Integer
            Dim k As Integer
            Dim termCount As Integer
            Dim total As Integer
            Dim value As Double
            Dim deviation As Double
            Dim increment As Double
            Dim gridStep As Double
            Dim xValue As Double
            Dim degree As Integer
            degree = lineInfo.Option1

            errorCode = 0
            If count < 3 Then
                errorCode = -1
                Exit Sub
            End If

            ' More coefficients than points would leave the system singular, so 4 points cap a
            ' requested degree of 5 at 3.
            If degree > count - 1 Then degree = count - 1

            ReDim coefficients(degree)

            termCount = degree + 1
            ' Storage for a lower triangle of termCount rows, which needs termCount(termCount +
            ' 1)/2 entries. Degree 2 gives termCount 3 and 6 entries, indexed 1..6 through
            ' GetTriangularIndex.
            total = CInt(termCount * (termCount - 1) / 2.0# + termCount)

            Dim means() As Double
            Dim terms() As Double

            ReDim normal(total) 'normal matrix stored as a lower triangle
            ReDim means(termCount)
            ReDim reduced(total)

            ReDim terms(termCount)

            ' terms(0) is the constant 1 that seeds the powers. Only terms(1..termCount), the
            ' powers of x followed by y, enter the sums.
            terms(0) = 1.0#

            total = 0

            For k = 1 To count
                ' total is reused as the count of valid points, so rows with a missing x or y
                ' neither count nor contribute.
                If Not (xs(k) = -1.7E+308) And Not (ys(k) = -1.7E+308) Then
                    total = total + 1
                    xValue = xs(k)
                    For col = 1 To degree
                        terms(col) = terms(col - 1) * xValue
                    Next col

                    terms(termCount) = ys(k)

                    ' update the means and the sums of cross products
                    For col = 1 To termCount
                        ' One-pass update of means and centred cross products. For the n-th valid
                        ' point, each entry gains (n - 1)/n · (a - mean_a)(b - mean_b), using the
                        ' means from before this point; that is why means(col) changes only after
                        ' its column's inner loop. For x = 0, 1, 2 and y = 1, 3, 5, this ends with
                        ' means 1 and 3, an x variance sum of 2 and an x-y sum of 4.
                        value = terms(col)
                        If total > 1 Then
                            increment = (value - means(col)) / total
                            deviation = (total - 1.0#) * increment
                            For row = col To termCount
                                GetTriangularIndex(row, col, index)
                                normal(index) = normal(index) + deviation * (terms(row) - means(row))
                            Next row
                        Else
                            increment = (value - means(col)) / total
                        End If
                        means(col) = means(col) + increment
                    Next col
                End If
            Next k


            ' Fewer valid points than the degree gives an all-zero polynomial, including the
            ' constant term.
            If total < degree Then
                For col = 0 To degree
                    coefficients(col) = 0
                Next col
            Else
                ' lastIndex is the index of the bottom-right entry, the variance sum of y, and it
                ' bounds the copy into reduced below.
                diagIndex = termCount
                'index of the last diagonal element
                GetTriangularIndex(termCount, diagIndex, lastIndex)

                'find any diagonal element that is close to zero
                For col = 1 To termCount
                    diagIndex = col
                    GetTriangularIndex(col, diagIndex, index)
                    ' Any variable whose variance sum is below GlobalSettings.ChartScale, y
                    ' included, reduces the fit to the constant mean of y.
                    If normal(index) < GlobalSettings.ChartScale Then
                        For row = 1 To degree
                            coefficients(row) = 0
                        Next row
                        coefficients(0) = means(termCount)
                        GoTo EvaluateGrid
                    End If
                Next col

                ' The elimination works on this copy, so normal keeps the raw sums.
                For col = 0 To lastIndex
                    reduced(col) = normal(col)
                Next col

                'eliminate row by row
                For row = 2 To termCount
                    ' Symmetric Gaussian elimination in lower-triangular storage. For each earlier
                    ' pivot k, the entries from row's diagonal down lose factor times pivot k's
                    ' column, where factor = reduced(row,k)/reduced(k,k). A pivot at or below
                    ' ChartScale is set to 0 with factor 0, so that power drops out of the fit.
                    For k = 1 To row - 1    'do every row up to the diagonal
                        diagIndex = k
                        GetTriangularIndex(k, diagIndex, pivotIndex)
                        If reduced(pivotIndex) <= GlobalSettings.ChartScale Then
                            reduced(pivotIndex) = 0.0#
                            factor = 0.0#
                        Else
                            GetTriangularIndex(row, k, otherIndex)
                            factor = reduced(otherIndex) / reduced(pivotIndex)
                        End If

                        For col = row To termCount
                            GetTriangularIndex(col, row, index)
                            GetTriangularIndex(col, k, otherIndex)
                            reduced(index) = reduced(index) - reduced(otherIndex) * factor
                        Next col

                    Next k
                Next row

                '   Solve linear system by backward substitution.
                For col = degree To 1 Step -1
                    ' Each coefficient is its remaining cross product with y over its pivot, minus
                    ' the contributions of the higher coefficients already found. A zeroed pivot
                    ' leaves the coefficient at 0.
                    diagIndex = col
                    'index for diagonal element
                    GetTriangularIndex(col, diagIndex, pivotIndex)
                    coefficients(col) = 0
                    If reduced(pivotIndex) <= GlobalSettings.ChartScale Then
                        reduced(pivotIndex) = 0.0#
                    Else
                        GetTriangularIndex(termCount, col, index)
                        coefficients(col) = reduced(index) / reduced(pivotIndex)
                        If col <> degree Then
                            For row = col + 1 To degree
                                GetTriangularIndex(row, col, index)
                                coefficients(col) = coefficients(col) - coefficients(row) * reduced(index) / reduced(pivotIndex)
                            Next row
                        End If
                    End If
                Next col

                ' Centred slopes leave the intercept to be recovered as the mean of y minus the
                ' sum of mean(x^j)·b_j; the example's b = 2 gives 3 - 1·2 = 1. Coefficients
                ' smaller in magnitude than ChartScale are zeroed before they enter that sum.
                coefficients(0) = means(termCount)

                For col = 1 To degree
                    If System.Math.Abs(coefficients(col)) < GlobalSettings.ChartScale Then
                        coefficients(col) = 0
                    End If
                    coefficients(0) = coefficients(0) - means(col) * coefficients(col)
                Next col

                ReDim normal(0)
                ReDim means(0)
                ReDim reduced(0)
                ReDim terms(0)
            End If

EvaluateGrid:

            'compute the estimated y values over an equally spaced grid
            ReDim gridX(gridCount)
            ReDim gridY(gridCount)

            ' gridCount must be at least 2 for the step. The grid starts one step below xMin so
            ' the first increment lands exactly on it, and the polynomial is evaluated in nested
            ' form from the highest coefficient down.
            gridStep = (xMax - xMin) / (gridCount - 1)
            xValue = xMin - gridStep

            For k = 1 To gridCount
                xValue = xValue + gridStep
                gridX(k) = xValue
                'compute polynomial at xValue for regression model
                value = coefficients(degree)
                For col = degree - 1 To 0 Step -1
                    value = coefficients(col) + xValue * value
                Next col
                gridY(k) = value
            Next k


            ReDim coefficients(0)
        End Sub

        ''' <summary>
        ''' Parses whichever of the two texts is non-empty through SpecialFunctions.ParseDouble, and
        ''' adds 1 to flags for low and 2 for high, so both together give 3. flags is only added to,
        ''' so it must start at 0 for the sum to read that way. An empty text leaves its bound
        ''' untouched.
        ''' </summary>
        Public Sub ParseOptionalBounds(ByRef lowText As String, ByRef highText As String, ByRef low As Double, ByRef high As Double, ByRef flags As Integer)
            If lowText > "" Then
                low = SpecialFunctions.ParseDouble(lowText)
                flags = flags + 1
            End If
            If highText > "" Then
                high = SpecialFunctions.ParseDouble(highText)
                flags = flags + 2
            End If
        End Sub
        ''' <summary>
        ''' Maps the fraction from TextBuilder.NextDouble linearly onto low..high, so a fraction of
        ''' 0.25 with low 10 and high 20 gives 12.5. A low above high maps onto the reversed span.
        ''' </summary>
        Public Function RandomBetween(ByVal low As Double, ByVal high As Double) As Double
            Return low + TextBuilder.NextDouble() * (high - low)
        End Function
        ''' <summary>
        ''' Runs the spline path end to end. It sorts by x, merges equal x values into their average
        ''' point, lays out the grid, gets knot slopes from InitFitWorkspace, and evaluates them
        ''' with FitSplineSegments into gridY. Those two calls report into the local fitError.
        ''' </summary>
        Public Sub FitSmoothingCurve(ByVal count As Integer, ByVal gridCount As Integer, ByVal fitType As Integer, ByVal xs() As Double, ByVal ys() As Double, ByRef gridX() As Double, ByRef gridY() As Double, ByRef errorCode As Integer)

            ' Fits a spline through the data (y values of points with equal x
            ' values are averaged) and evaluates it at gridCount equally spaced
            ' points between the smallest and the largest x value.
            ' ====================== Parameters =========================
            '     count     -> number of datapoints
            '     gridCount -> number of grid points
            '     fitType   -> type of the fit
            '     xs        -> abscissas of the datapoints
            '     ys        -> ordinates of the datapoints
            '     gridX     <- grid points
            '     gridY     <- fitted values at the grid points
            '     errorCode <- error flag  (= 0 => no error)
            '                      (= 1 => count < 3)
            '                      (= -1 => fewer than 3 distinct x values)

            'return error condition
            errorCode = 0
            Dim n As Integer = count
            If n < 3 Then
                errorCode = 1
                Exit Sub
            End If
            ' Sized from count; after merging, only 1..distinctCount of xDistinct and yDistinct
            ' hold data.
            Dim order(n) As Integer
            Dim xDistinct(n) As Double
            Dim yDistinct(n) As Double
            Dim gridSlope() As Double
            Dim slopes() As Double
            Dim groupSize As Double
            Dim previousX As Double
            Dim xHigh As Double
            Dim xLow As Double
            Dim gridStep As Double
            Dim gridValue As Double
            Dim k As Integer
            Dim sourceIndex As Integer
            Dim distinctCount As Integer
            Dim workSize As Integer
            Dim matrixSize As Integer
            Dim fitError As Integer

            'sort the x values into ascending order
            ArraySorter.ArgSortDoubles(n, xs, order)

            ' collect the distinct x values; the y values of points with
            ' equal x values are averaged
            distinctCount = 1
            groupSize = 0
            ' Sums each run of equal x values after sorting and divides it when the next distinct
            ' x appears, or at the last point for a final run. Example: x 1, 1, 2, 3 with y 2, 4,
            ' 5, 6 gives (1, 3), (2, 5) and (3, 6). A final run of one point needs no division,
            ' which is why that division depends on groupSize exceeding 1.
            For k = 1 To n
                sourceIndex = order(k)

                If k > 1 Then
                    If xs(sourceIndex) = previousX Then      ' equal to previous point
                        xDistinct(distinctCount) = xDistinct(distinctCount) + xs(sourceIndex)
                        yDistinct(distinctCount) = yDistinct(distinctCount) + ys(sourceIndex)
                        groupSize = groupSize + 1
                        If k = n Then
                            If groupSize > 1 Then
                                xDistinct(distinctCount) = xDistinct(distinctCount) / groupSize
                                yDistinct(distinctCount) = yDistinct(distinctCount) / groupSize
                            End If
                        End If
                    Else
                        'found the next distinct x value; average the previous group
                        xDistinct(distinctCount) = xDistinct(distinctCount) / groupSize
                        yDistinct(distinctCount) = yDistinct(distinctCount) / groupSize

                        groupSize = 1
                        distinctCount = distinctCount + 1
                        xDistinct(distinctCount) = xs(sourceIndex)
                        yDistinct(distinctCount) = ys(sourceIndex)
                    End If
                Else
                    'initialize with the lowest pair
                    groupSize = 1
                    xDistinct(distinctCount) = xs(sourceIndex)
                    yDistinct(distinctCount) = ys(sourceIndex)
                End If
                previousX = xs(sourceIndex)
            Next k

            'make sure there are at least three distinct points left
            If distinctCount < 3 Then
                errorCode = -1
                Exit Sub
            End If

            n = distinctCount

            ReDim gridX(gridCount)
            ReDim gridY(gridCount)
            ReDim gridSlope(gridCount)
            ReDim slopes(n)

            ' Sorting and merging make xDistinct strictly increasing, which the slope solver
            ' requires, and its two ends set the grid range.
            xHigh = xDistinct(distinctCount)
            xLow = xDistinct(1)

            If xHigh = xLow Then
                'if the end points are the same then error
                errorCode = -1
                Exit Sub
            End If

            'equally spaced grid from the smallest to the largest x value
            gridStep = (xHigh - xLow) / (gridCount - 1)
            ' gridCount must be at least 2 for the step; starting one step below xLow makes the
            ' first grid point land exactly on it.
            gridValue = xLow - gridStep
            For k = 1 To gridCount
                gridValue = gridValue + gridStep
                gridX(k) = gridValue
            Next k

            ' workSize sizes the solver's h and delta arrays, which are indexed up to n.
            workSize = 2 * n + 10
            InitFitWorkspace(n, xDistinct, yDistinct, slopes, fitType, workSize, matrixSize, fitError)

            'evaluate the spline at the grid points
            FitSplineSegments(matrixSize, n, xDistinct, yDistinct, slopes, gridCount, gridX, gridY, gridSlope, fitError)

        End Sub

        ''' <summary>
        ''' Adds a video button beside referenceButton in panel and a video submenu under
        ''' parentMenu. The button and the first submenu item both open the charts help, and the
        ''' other six items each open one help target. The panel switches to grow-and-shrink
        ''' auto-sizing to fit the extra button, and BringToFront moves the button in the panel's
        ''' docking order. Any exception is caught and ignored, so anything added before a failure
        ''' stays in place.
        ''' </summary>
        Friend Sub AddVideoMenuItems(ByRef panel As Panel, ByRef referenceButton As RenlevoControls.ButtonOrange, ByRef parentMenu As ToolStripMenuItem)
            Dim topSeparator As ToolStripSeparator
            Dim videoMenu As ToolStripMenuItem
            Dim tipsItem As ToolStripMenuItem
            Dim chartsItem As ToolStripMenuItem
            Dim formulasItem As ToolStripMenuItem
            Dim tablesItem As ToolStripMenuItem
            Dim dataImportItem As ToolStripMenuItem
            Dim scriptingItem As ToolStripMenuItem
            Dim macrosItem As ToolStripMenuItem
            Dim firstSeparator As ToolStripSeparator
            Dim secondSeparator As ToolStripSeparator
            Dim videoButton As RenlevoControls.ButtonOrange
            Try
                videoButton = New RenlevoControls.ButtonOrange
                With videoButton
                    .Image = ImageResources.Video_Small
                    .Dock = referenceButton.Dock
                    .Width = referenceButton.Width
                    .TabStop = False
                    panel.Controls.Add(videoButton)
                    panel.AutoSize = True
                    panel.AutoSizeMode = AutoSizeMode.GrowAndShrink
                    .BringToFront()
                    AddHandler .Click, AddressOf OpenChartsHelp
                End With

                'Create the menu for the button
                videoMenu = New ToolStripMenuItem(StringTable.ReadString(276875))
                chartsItem = New ToolStripMenuItem(StringTable.ReadString(289356), ImageResources.Video_Small)
                AddHandler chartsItem.Click, AddressOf OpenChartsHelp
                Dim index As Integer = videoMenu.DropDownItems.Add(chartsItem)

                firstSeparator = New ToolStripSeparator
                index = videoMenu.DropDownItems.Add(firstSeparator)

                tablesItem = New ToolStripMenuItem(StringTable.ReadString(289490), ImageResources.Video_Small)
                AddHandler tablesItem.Click, AddressOf OpenTablesHelp
                index = videoMenu.DropDownItems.Add(tablesItem)

                formulasItem = New ToolStripMenuItem(StringTable.ReadString(289628), ImageResources.Video_Small)
                AddHandler formulasItem.Click, AddressOf OpenFormulasHelp
                index = videoMenu.DropDownItems.Add(formulasItem)

                dataImportItem = New ToolStripMenuItem(StringTable.ReadString(289748), ImageResources.Video_Small)
                AddHandler dataImportItem.Click, AddressOf OpenDataImportHelp
                index = videoMenu.DropDownItems.Add(dataImportItem)

                scriptingItem = New ToolStripMenuItem(StringTable.ReadString(289854), ImageResources.Video_Small)
                AddHandler scriptingItem.Click, AddressOf OpenScriptingHelp
                index = videoMenu.DropDownItems.Add(scriptingItem)

                macrosItem = New ToolStripMenuItem(StringTable.ReadString(289948), ImageResources.Video_Small)
                AddHandler macrosItem.Click, AddressOf OpenMacrosHelp
                index = videoMenu.DropDownItems.Add(macrosItem)

                secondSeparator = New ToolStripSeparator
                index = videoMenu.DropDownItems.Add(secondSeparator)

                tipsItem = New ToolStripMenuItem(StringTable.ReadString(277157), ImageResources.Video_Small)
                AddHandler tipsItem.Click, AddressOf OpenTipsHelp
                index = videoMenu.DropDownItems.Add(tipsItem)

                'first line of the menu is a separator
                topSeparator = New ToolStripSeparator
                ' A separator goes into parentMenu before the submenu so the video entries stand
                ' apart from the menu's existing items.
                index = parentMenu.DropDownItems.Add(topSeparator)

                index = parentMenu.DropDownItems.Add(videoMenu)
            Catch ex As Exception
            End Try

        End Sub
        ''' <summary>
        ''' Each of these handlers ignores its sender and event data and passes one fixed HelpTarget
        ''' to HelpMenuHandlers.OpenHelpTarget. This one is shared by the video button and the
        ''' charts item.
        ''' </summary>
        Private Sub OpenChartsHelp(ByVal sender As Object, ByVal e As EventArgs)
            HelpMenuHandlers.OpenHelpTarget(HelpMenuHandlers.HelpTarget.Charts)
        End Sub
        Private Sub OpenTablesHelp(ByVal sender As Object, ByVal e As EventArgs)
            HelpMenuHandlers.OpenHelpTarget(HelpMenuHandlers.HelpTarget.Tables)
        End Sub
        Private Sub OpenFormulasHelp(ByVal sender As Object, ByVal e As EventArgs)
            HelpMenuHandlers.OpenHelpTarget(HelpMenuHandlers.HelpTarget.Formulas)
        End Sub
        Private Sub OpenDataImportHelp(ByVal sender As Object, ByVal e As EventArgs)
            HelpMenuHandlers.OpenHelpTarget(HelpMenuHandlers.HelpTarget.DataImport)
        End Sub
        Private Sub OpenScriptingHelp(ByVal sender As Object, ByVal e As EventArgs)
            HelpMenuHandlers.OpenHelpTarget(HelpMenuHandlers.HelpTarget.Scripting)
        End Sub
        Private Sub OpenMacrosHelp(ByVal sender As Object, ByVal e As EventArgs)
            HelpMenuHandlers.OpenHelpTarget(HelpMenuHandlers.HelpTarget.Macros)
        End Sub
        Private Sub OpenTipsHelp(ByVal sender As Object, ByVal e As EventArgs)
            HelpMenuHandlers.OpenHelpTarget(HelpMenuHandlers.HelpTarget.Tips)
        End Sub

    End Module
End Namespace
