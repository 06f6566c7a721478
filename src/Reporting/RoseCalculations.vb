' Computes circular statistics for grouped angle data and draws rose diagrams from them.
' ComputeRoseStatistics accumulates per-group sums from the rows into DataPoint records and
' derives mean directions, resultant lengths, confidence limits and several tests. It then calls
' ComputeCircularRankTest and ComputeTestStatistics once for all active groups, written at index
' 0, and once for each pair of groups. BuildRoseGrid bins points into equal-width sectors for each
' group, with sector totals in row 0. DrawRosePlot turns those grids into screen polygons, symbols
' and lines, using ComputeSinCosOffsets for every angle. The value -1.7E+308 is shared throughout
' as the marker for a result that was not computed or a value that is absent.
Namespace Reporting
Module RoseCalculations
    ''' <summary>
    ''' Pools the observations of the groups named in groupList and ranks them, giving tied values
    ''' their average rank. It turns each rank into an equally spaced angle, sums cosines and sines
    ''' per group, and returns twice the sum of (C²+S²)/n with a chi-square upper-tail probability
    ''' on 2g−2 degrees of freedom. All arrays are 1-based: groupList(k) is a group id that indexes
    ''' groupCounts and the first dimension of values.
    ''' </summary>
    Public Sub ComputeCircularRankTest(ByRef numGroups As Integer, ByRef groupList() As Integer, ByRef groupCounts() As Integer, ByRef values(,) As Double, ByRef statistic As Double, ByRef probability As Double)
        ' Both outputs are set to the sentinel before any early exit, so a caller can tell that
        ' the test was skipped: fewer than two groups, or at most one pooled observation.
        statistic = -1.7E+308
        probability = -1.7E+308
        If numGroups < 2 Then Exit Sub
        Dim sumCos() As Double
        Dim df As Double, angleFactor As Double
        Dim grp As Integer, k As Integer, groupOf() As Integer, tie As Integer, pos As Integer, order() As Integer
        Dim lastValue As Double
        Dim total As Integer = 0
        Dim count As Integer, tieCount As Integer
        Dim ranks() As Double
        Dim idx As Integer
        Dim sumSin() As Double
        Dim tieSum As Double
        Dim sorted() As Double
        ' Only groups named in groupList are counted, so a pair call with numGroups = 2 pools just
        ' those two rows of values.
        For k = 1 To numGroups
            grp = groupList(k)
            total += groupCounts(grp)
        Next k
        If total <= 1 Then Exit Sub
        ReDim sorted(total)
        ReDim order(total)
        ReDim groupOf(total)
        pos = 0
        ' Flattens the selected groups into one list. order starts as the identity, and groupOf
        ' stores the list position k rather than the raw group id, which matches how sumCos and
        ' sumSin are indexed below.
        For k = 1 To numGroups
            grp = groupList(k)
            count = groupCounts(grp)
            For idx = 1 To count
                pos += 1
                sorted(pos) = values(grp, idx)
                order(pos) = pos
                groupOf(pos) = k
            Next idx
        Next k
        ' The ranking loop reads sorted(order(pos)) as the pos-th smallest value, so after this
        ' call order must give ascending order while sorted keeps the input positions.
        ArraySorter.ArgSortDoubles(total, sorted, order)
        ReDim ranks(total)
        ' Starts one below the smallest value, so the first element can never match and always
        ' opens a new run; tieCount and tieSum start at 0.
        lastValue = sorted(order(1)) - 1
        ' Example: the values 3, 5, 5, 8 sit at sorted positions 1 to 4. At pos 3 the value
        ' matches, so tieCount becomes 2 and tieSum 5. At pos 4 the run closes, and rank 2.5 goes
        ' to both 5s, giving ranks 1, 2.5, 2.5, 4.
        For pos = 1 To total
            ranks(order(pos)) = pos
            If sorted(order(pos)) = lastValue Then
                tieCount += 1
                tieSum += pos
                ' A run that reaches the last element includes the current pos, so the offsets run
                ' 0 to tieCount−1. In the Else branch the current pos already starts a new run, so
                ' the offsets run 1 to tieCount.
                If pos = total Then
                    If tieCount > 1 Then
                        tieSum /= tieCount
                        For tie = 0 To tieCount - 1
                            ranks(order(pos - tie)) = tieSum
                        Next tie
                    End If
                End If
            Else
                If tieCount > 1 Then
                    tieSum /= tieCount
                    For tie = 1 To tieCount
                        ranks(order(pos - tie)) = tieSum
                    Next tie
                End If
                ' The current position opens a new run of length 1, and its own position seeds the
                ' running sum of ranks.
                tieCount = 1
                lastValue = sorted(order(pos))
                tieSum = pos
            End If
        Next pos
        ' Maps a rank r to the angle 2πr/N. With N = 4, rank 2.5 becomes about 3.93 rad and rank 4
        ' becomes 2π.
        angleFactor = 6.28318530717958 / total
        ReDim sumCos(numGroups)
        ReDim sumSin(numGroups)
        For pos = 1 To total
            ranks(pos) *= angleFactor
            grp = groupOf(pos)
            ' Each group is indexed by its position in groupList, which was recorded in groupOf
            ' during flattening.
            sumCos(grp) += Math.Cos(ranks(pos))
            sumSin(grp) += Math.Sin(ranks(pos))
        Next pos
        statistic = 0
        For grp = 1 To numGroups
            ' grp here is a list position, so the group size is looked up through groupList(grp)
            ' rather than directly.
            statistic += (sumCos(grp) * sumCos(grp) + sumSin(grp) * sumSin(grp)) / groupCounts(groupList(grp))
        Next grp
        ' Degrees of freedom are 2g−2, for example 2 for a pair of groups.
        df = 2 * numGroups - 2
        ' Adding the statistic to itself gives the factor of 2 in front of the sum.
        statistic += statistic
        probability = 1 - DistributionFunctions.ChiSquareCdf(statistic, df)
    End Sub

    ''' <summary>
    ''' Tests whether the groups in groupList share a mean direction and whether they share a
    ''' concentration. It reads per-group summaries that ComputeRoseStatistics has already placed in
    ''' stats: DfNumerator and Power as the sums of cosines and sines, Minimum as the resultant
    ''' length R, Range2 as the mean resultant length, and Observations. Results go into the rose
    ''' arrays at pairIndex, which the caller must already have sized.
    ''' </summary>
    Public Sub ComputeTestStatistics(ByRef pairIndex As Integer, ByRef numGroups As Integer, ByRef groupList() As Integer, ByRef stats() As AnalysisModels.DataPoint, ByRef rose As AnalysisModels.RoseType)
        ' All four results start at the sentinel, so any early exit or failed guard below leaves
        ' them marked as not computed.
        rose.FTest(pairIndex) = -1.7E+308
        rose.FTestProb(pairIndex) = -1.7E+308
        rose.KappaTest(pairIndex) = -1.7E+308
        rose.KappaProb(pairIndex) = -1.7E+308
        If numGroups < 2 Then Exit Sub
        Dim rootFactor As Double
        Dim sumCos As Double
        Dim correction As Double
        Dim status As Integer
        Dim fValue As Double, withinTerm As Double, transformed As Double
        Dim grp As Integer, k As Integer
        Dim kappaCorrected As Double, kappaEstimate As Double
        Dim total As Integer = 0
        sumCos = 0
        Dim resultant As Double, meanLength As Double
        Dim sumSin As Double = 0
        Dim sumLogs As Double, sumLengths As Double, sumInverse As Double, sumWeights As Double, sumWeighted As Double, sumWeightedSq As Double, logTerm As Double, dfWithin As Double, weight As Double
        ' Pools the cosine and sine sums and the observation counts across the listed groups only.
        For k = 1 To numGroups
            grp = groupList(k)
            With stats(grp)
                total = CInt(total + .Observations)
                sumCos += .DfNumerator
                sumSin += .Power
            End With
        Next k
        If total <= 1 Then Exit Sub
        ' R is the pooled resultant length scaled by rose.Factor, and meanLength = R/N chooses the
        ' branch of the concentration test below.
        resultant = Math.Sqrt(sumCos * sumCos + sumSin * sumSin) * rose.Factor
        meanLength = resultant / total
        ' Fills kappaEstimate and kappaCorrected from N and the pooled mean length. Only
        ' kappaEstimate is used afterwards, both as a guard and inside the F correction.
        Call DistributionFunctions.ComputeBiasCorrection(CDbl(total), meanLength, kappaEstimate, kappaCorrected)
        sumLengths = 0
        sumLogs = 0
        sumInverse = 0
        sumWeightedSq = 0
        sumWeights = 0
        sumWeighted = 0
        status = 0
        rootFactor = Math.Sqrt(0.375)
        ' The second pass adds the group resultant lengths into sumLengths and builds the sums for
        ' the concentration test. status records the last problem found: 3 for an empty group, 2
        ' for fewer than 5 observations, 1 for a non-positive weight. A nonzero status blocks only
        ' the concentration test, not the F test.
        For k = 1 To numGroups
            grp = groupList(k)
            With stats(grp)
                If .Observations > 0 Then
                    sumLengths += .Minimum
                    If .Observations >= 5 Then
                        ' The pooled mean length, not the group's own value, decides which
                        ' transformation every group uses, so all groups in one call are treated
                        ' the same way.
                        If meanLength < 0.45 Then
                            ' Example: a group with 8 observations gets the weight (8−4)·4/3 ≈
                            ' 5.33.
                            weight = (.Observations - 4) * 4 / 3
                            ' Doubles the group mean resultant length and scales it by √0.375
                            ' before the arcsine is taken.
                            transformed = rootFactor * (.Range2 + .Range2)
                            transformed = SpecialFunctions.ArcSin(transformed)
                            sumWeights += weight
                            sumWeighted += weight * transformed
                            sumWeightedSq += weight * transformed * transformed
                        ElseIf meanLength <= 0.7 Then
                            weight = (.Observations - 3) / 0.797449
                            transformed = SpecialFunctions.HyperbolicFunction(4, (.Range2 - 1.089) / 0.258)
                            sumWeights += weight
                            sumWeighted += weight * transformed
                            sumWeightedSq += weight * transformed * transformed
                        Else
                            ' transformed holds n−1 and weight holds (n−R_i)/(n−1). For example, n
                            ' = 10 and R_i = 9.1 give a weight of 0.1.
                            transformed = .Observations - 1
                            weight = (.Observations - .Minimum) / transformed
                            ' A zero or negative ratio would make the logarithm undefined, so such
                            ' a group sets status 1 instead of adding to the sums.
                            If weight > 0 Then
                                sumInverse += 1 / transformed
                                sumLogs += transformed * Math.Log(Math.Abs(weight))
                            Else
                                status = 1
                            End If
                        End If
                    Else
                        status = 2
                    End If
                Else
                    status = 3
                End If
            End With
        Next k
        ' The F test needs at least g+1 observations and a nonzero kappa estimate. Every operand
        ' of the non-short-circuit And is safe to evaluate.
        If total >= numGroups + 1 And numGroups > 1 And kappaEstimate <> 0 Then
            ' The between term is (ΣR_i − R)/(g−1) and the within term is (N − ΣR_i)/(N−g).
            ' Example: g = 2, N = 20, ΣR_i = 16 and R = 15 give 1 and 4/18, so F is 4.5 before
            ' correction.
            fValue = (sumLengths - resultant) / (numGroups - 1)
            withinTerm = (total - sumLengths) / (total - numGroups)
            If withinTerm > 0 Then
                fValue /= withinTerm
                ' The ratio is multiplied by a factor of 1 plus a term inversely proportional to
                ' kappaEstimate, which is why a zero estimate is excluded above.
                rose.FTest(pairIndex) = fValue * (1 + 0.375 / kappaEstimate)
                ' Upper-tail probability from the F distribution with g−1 and N−g degrees of
                ' freedom.
                rose.FTestProb(pairIndex) = 1 - DistributionFunctions.FDistributionCdf(rose.FTest(pairIndex), numGroups - 1, total - numGroups)
            End If
        End If
        ' The concentration test runs only when every listed group passed its checks in the loop
        ' above.
        If status = 0 Then
            If meanLength < 0.45 Then
                If sumWeights > 0 Then
                    ' The weighted sum of squares of the transformed values about their weighted
                    ' mean, Σwt² − (Σwt)²/Σw, is referred to chi-square with g−1 degrees of
                    ' freedom.
                    rose.KappaTest(pairIndex) = sumWeightedSq - sumWeighted * sumWeighted / sumWeights
                    rose.KappaProb(pairIndex) = 1 - DistributionFunctions.ChiSquareCdf(rose.KappaTest(pairIndex), numGroups - 1)
                End If
            ElseIf meanLength <= 0.7 Then
                If sumWeights > 0 Then
                    rose.KappaTest(pairIndex) = sumWeightedSq - sumWeighted * sumWeighted / sumWeights
                    rose.KappaProb(pairIndex) = 1 - DistributionFunctions.ChiSquareCdf(rose.KappaTest(pairIndex), numGroups - 1)
                End If
            Else
                ' For a high pooled mean length, the test compares the log of the pooled within
                ' value (N−ΣR_i)/(N−g), multiplied by its degrees of freedom, with the sum of the
                ' group log terms.
                dfWithin = total - numGroups
                If dfWithin > 0 Then
                    logTerm = (total - sumLengths) / dfWithin
                    If logTerm > 0 Then
                        logTerm = dfWithin * Math.Log(logTerm) - sumLogs
                        ' The divisor 1 + (Σ1/(n_i−1) − 1/(N−g))/(3(g−1)) scales the log
                        ' difference before the chi-square lookup.
                        correction = sumInverse - 1 / dfWithin
                        correction = correction / (numGroups - 1) / 3
                        rose.KappaTest(pairIndex) = logTerm / (1 + correction)
                        rose.KappaProb(pairIndex) = 1 - DistributionFunctions.ChiSquareCdf(rose.KappaTest(pairIndex), numGroups - 1)
                    End If
                End If
            End If
        End If
    End Sub

    'Degree set to 0 to 360.
    Public Function CompassToDegrees(ByRef value As Double, ByRef compassText As String, ByRef unitType As Integer) As Double
        Dim degrees As Double
        ' unitType selects the input unit. 1 is radians, 2 doubles the value, 4, 5 and 6 scale so
        ' that 24, 7 and 12 units make a full turn, and any other value is taken as degrees.
        ' Example: unitType 4 with value 6 gives 90.
        Select Case unitType
            Case 1
                degrees = value / 3.14159265358979 * 180
            Case 2
                degrees = value + value
            Case 3
                ' For unitType 3 the numeric value is ignored. The text is compared with strings
                ' read from the string table and mapped to one of 16 sectors 22.5 degrees apart.
                ' Several table strings share a sector, and text that matches none gives 0.
                Select Case compassText
                    Case StringTable.ReadString(193410)
                        degrees = 0
                    Case StringTable.ReadString(1365543), StringTable.ReadString(570977), StringTable.ReadString(1365550)
                        degrees = 22.5
                    Case StringTable.ReadString(570972), StringTable.ReadString(1365557)
                        degrees = 45
                    Case StringTable.ReadString(570965), StringTable.ReadString(1365562), StringTable.ReadString(1365569)
                        degrees = 67.5
                    Case StringTable.ReadString(526926)
                        degrees = 90
                    Case StringTable.ReadString(1365576), StringTable.ReadString(570984), StringTable.ReadString(1365583)
                        degrees = 112.5
                    Case StringTable.ReadString(570991), StringTable.ReadString(1365590)
                        degrees = 135
                    Case StringTable.ReadString(570996), StringTable.ReadString(1365595), StringTable.ReadString(1365602)
                        degrees = 157.5
                    Case StringTable.ReadString(181898)
                        degrees = 180
                    Case StringTable.ReadString(571003), StringTable.ReadString(1365609), StringTable.ReadString(1365616)
                        degrees = 202.5
                    Case StringTable.ReadString(423047), StringTable.ReadString(1365623)
                        degrees = 225
                    Case StringTable.ReadString(1365628), StringTable.ReadString(571010), StringTable.ReadString(1365635)
                        degrees = 247.5
                    Case StringTable.ReadString(435369)
                        degrees = 270
                    Case StringTable.ReadString(1365642), StringTable.ReadString(570946), StringTable.ReadString(1365649)
                        degrees = 292.5
                    Case StringTable.ReadString(570953), StringTable.ReadString(1365656)
                        degrees = 315
                    Case StringTable.ReadString(570958), StringTable.ReadString(1365661), StringTable.ReadString(1365668)
                        degrees = 337.5
                    Case Else
                        degrees = 0
                End Select
            Case 4
                degrees = value * 15
            Case 5
                degrees = value / 7 * 360
            Case 6
                degrees = value * 30
            Case Else
                degrees = value
        End Select
        ' Wraps the result into range, so 370 becomes 10 and −30 becomes 330. The test is strictly
        ' greater than 360, so exactly 360 is kept as 360.
        While degrees > 360
            degrees -= 360
        End While
        While degrees < 0
            degrees += 360
        End While
        CompassToDegrees = degrees
    End Function

    'To convert to degrees 0 to 360 degrees
    'And then to output units (1 to 6)
    Public Function ConvertAngleUnits(ByRef inputUnits As Integer, ByRef angle As Double, ByRef outputUnits As Integer) As Double
        Dim degrees As Double, result As Double
        ' The sentinel passes straight through, so a missing value is never scaled or wrapped into
        ' a valid-looking angle.
        If angle = -1.7E+308 Then
            result = -1.7E+308
        Else
            If inputUnits = 0 Then
                degrees = angle
            Else
                degrees = angle / 3.14159265358979 * 180
            End If
            While degrees > 360
                degrees -= 360
            End While
            While degrees < 0
                degrees += 360
            End While
            Select Case outputUnits
                Case 1
                    result = degrees / 180 * 3.14159265358979
                Case 2
                    result = degrees / 2
                Case 3
                    result = degrees
                Case 4
                    result = degrees / 15
                Case 5
                    result = degrees * 7 / 360
                Case 6
                    result = degrees / 30
                Case Else
                    ' Output units outside 1 to 6 return plain degrees, as unit 3 does.
                    result = degrees
            End Select
        End If
        ConvertAngleUnits = result
    End Function

    ''' <summary>
    ''' Writes fallback into target only when mode is 0 and selector is 0 or 1. Every other
    ''' combination leaves target as it was.
    ''' </summary>
    Public Sub ApplyFallbackValue(ByRef mode As Integer, ByRef selector As Integer, ByRef fallback As Double, ByRef other As Double, ByRef target As Double)
        If mode = 0 Then
            Select Case selector
                Case 0
                    target = fallback
                Case 1
                    target = fallback
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Builds a grid whose rows 1 to numGroups hold per-group sector counts and whose row 0 holds
    ''' sector totals. It returns the largest single cell in maxGroup and the largest sector total
    ''' in maxTotal, optionally rounded up to an axis tick. Sectors are equal slices of 360 degrees,
    ''' centred at width/2 + (pos−1)·width.
    ''' </summary>
    Public Sub BuildRoseGrid(ByRef numPoints As Integer, ByRef numGroups As Integer, ByRef numPositions As Integer, ByRef maxTotal As Integer, ByRef maxGroup As Integer, ByRef roundUp As Integer, ByRef minValue As Double, ByRef maxValue As Double, ByRef points() As AnalysisModels.RoseDataType, ByRef grid(,) As AnalysisModels.RoseDataType, ByRef clockwise As Integer, ByRef offset As Double)
        ' ReDim gives a fresh grid on every call, so the counts accumulated below, including the
        ' totals in row 0, start from zero.
        ReDim grid(numGroups, numPositions)
        Dim valueScale As Double, degToRad As Double
        Dim grp As Integer, pos As Integer, bin As Integer, k As Integer
        Dim halfWidth As Double
        ' Example: 12 positions give a width of 30 and centres at 15, 45, 75 and so on.
        Dim width As Double = 360 / numPositions
        halfWidth = width / 2
        ' valueScale maps a sector's degree linearly onto minValue to maxValue, so 0 degrees
        ' corresponds to minValue and 360 to maxValue.
        valueScale = (maxValue - minValue) / 360
        degToRad = 3.14159265358979 / 180
        Dim degree As Double, tickMax As Double, tickMin As Double
        For grp = 1 To numGroups
            ' Geometry is computed once for row 1. The other group rows are filled from Clone of
            ' row 1's cells instead of being recomputed, and row 0 is only used for totals here.
            If grp = 1 Then
                For pos = 1 To numPositions
                    With grid(grp, pos)
                        .Degree = width / 2 + (pos - 1) * width
                        .Radian = .Degree * degToRad
                        ' The sine and cosine are taken from the radian value with rotation and
                        ' direction applied, and they are stored for use when drawing.
                        Call ComputeSinCosOffsets(.Radian, clockwise, offset, .Sin, .Cos, .SinOff, .CosOff)
                        .Value = .Degree * valueScale + minValue
                    End With
                Next pos
            Else
                For pos = 1 To numPositions
                    grid(grp, pos) = CType(grid(1, pos).Clone, AnalysisModels.RoseDataType)
                Next pos
            End If
        Next grp
        For k = 1 To numPoints
            degree = points(k).Degree
            grp = points(k).Group
            ' The last sector is the default, so a degree above the final upper boundary still
            ' lands in a bin.
            bin = numPositions
            ' This finds the first sector whose upper edge (centre + halfWidth) is at least the
            ' degree, so the edges are inclusive. With a width of 30, a degree of 30 goes to bin 1
            ' and 31 goes to bin 2.
            For pos = 1 To numPositions
                If degree <= grid(1, pos).Degree + halfWidth Then
                    bin = pos
                    Exit For
                End If
            Next pos
            ' Each point adds its own Count, not 1, to the cell of the group it names. That group
            ' number indexes the first dimension of the grid directly.
            grid(grp, bin).Count += points(k).Count
        Next k
        maxTotal = 0
        maxGroup = 0
        For pos = 1 To numPositions
            For grp = 1 To numGroups
                ' Row 0 collects the sum over groups for each sector while the per-cell maximum is
                ' tracked in the same pass.
                grid(0, pos).Count += grid(grp, pos).Count
                If grid(grp, pos).Count > maxGroup Then maxGroup = grid(grp, pos).Count
            Next grp
            If grid(0, pos).Count > maxTotal Then maxTotal = grid(0, pos).Count
        Next pos
        ' With roundUp = 1, both maxima are replaced by the upper tick that ComputeAxisTicks
        ' returns, so the plot's scale ends on a tick. The variable degree is reused here only as
        ' scratch input.
        If roundUp = 1 Then
            degree = maxGroup
            Call CurveFitting.ComputeAxisTicks(0, degree, tickMin, tickMax, 0)
            maxGroup = CInt(tickMax)
            degree = maxTotal
            Call CurveFitting.ComputeAxisTicks(0, degree, tickMin, tickMax, 0)
            maxTotal = CInt(tickMax)
        End If
    End Sub

    ''' <summary>
    ''' Fills stats with one record per group, leaving index 0 for pooled sums, and computes
    ''' circular descriptive statistics, confidence limits and single-group tests. It then runs the
    ''' multi-group tests for all active groups together and for each pair. Further passes add
    ''' goodness-of-fit statistics, and when requested, pairwise correlations between the angle
    ''' columns in angles. The DataPoint fields are reused as general holders, so their names do not
    ''' describe their contents; the code below shows what each one holds.
    ''' </summary>
    Public Sub ComputeRoseStatistics(ByRef rose As AnalysisModels.RoseType, ByRef angles(,) As Double, ByRef data() As AnalysisModels.RoseDataType, ByRef stats() As AnalysisModels.DataPoint, ByRef corr(,) As AnalysisModels.CellValue)
        ReDim stats(rose.NumGroups)
        Dim devI As Double, devJ As Double, ratio As Double, alphaComp As Double, angle2 As Double, kappaLower As Double, cosI As Double, cosJ As Double, kappaUpper As Double, dMin As Double, dMax As Double
        Dim grp As Integer, first As Integer, second As Integer, k As Integer
        Dim bessel0 As Double, a1 As Double, a2 As Double, a3 As Double, a4 As Double
        Dim pairIndex As Integer, row As Integer
        Dim kappa As Double
        Dim radians(,) As Double
        Dim maxCount As Integer = 0
        Dim count As Double
        Dim activeGroups As Integer
        Dim counts() As Integer
        Dim diff As Double, expected As Double, cosDiff As Double, halfWidth As Double, rbar As Double
        Dim cosValue As Double, cosOffset As Double, sinValue As Double, sinOffset As Double
        Dim sumCos2 As Double, sinI As Double, sinJ As Double, sumSin2 As Double, sumCdf As Double, meanDir As Double, sumSq As Double, sumFrac As Double
        Dim groupList() As Integer
        Dim varCosAdj As Double, covTerm As Double, varCos As Double, varSin As Double, varTerm As Double
        Dim sorted() As Double
        Dim zCos As Double, zSin As Double, zSquared As Double, zHalf As Double
        Dim factor As Double, scale As Double
        ' The first pass accumulates per group. DfNumerator and Power sum the cosines and sines,
        ' SumSquares and BetaValue sum Cos0 and Sin0, Observations sums the counts, and MeanSquare
        ' and Delta sum the cosine and sine of the doubled angle.
        For row = 1 To rose.N
            grp = data(row).Group
            With stats(grp)
                .DfNumerator += data(row).Cos
                .Power += data(row).Sin
                .SumSquares += data(row).Cos0
                .BetaValue += data(row).Sin0
                .Observations += data(row).Count
                If maxCount < .Observations Then maxCount = CInt(.Observations)
                ' The angle is doubled before the call, and only the plain sine and cosine it
                ' returns are used. The rotated values are discarded.
                Call ComputeSinCosOffsets(data(row).Radian * 2, rose.ClockWise, rose.Offset, sinValue, cosValue, sinOffset, cosOffset)
                .MeanSquare += cosValue
                .Delta += sinValue
            End With
        Next row
        activeGroups = 0
        ' Example for one group: sums of cosines 3 and sines 4 over n = 10 with Factor 1 give R =
        ' 5 and Range2 = 0.5. Kappa is then 0.5, Lambda4 = √(2 ln 2) ≈ 1.18, and the mean
        ' direction is atan2(0.4, 0.3) ≈ 0.93 rad.
        For grp = 1 To rose.NumGroups
            With stats(grp)
                If .Observations > 0 Then
                    activeGroups += 1
                    ' Minimum holds the group resultant length R, scaled by rose.Factor, and the
                    ' pooled cosine, sine and count sums are built up in stats(0).
                    .Minimum = Math.Sqrt(.DfNumerator * .DfNumerator + .Power * .Power) * rose.Factor
                    stats(0).DfNumerator += .DfNumerator
                    stats(0).Power += .Power
                    stats(0).Observations += .Observations
                    .DfDenominator = .DfNumerator / .Observations
                    .Cutoff = .Power / .Observations
                    .SumSquares = .SumSquares / .Observations
                    .BetaValue = .BetaValue / .Observations
                    ' Spread is the scaled length of the mean Cos0 and Sin0 vector, computed after
                    ' those sums have been turned into means.
                    .Spread = Math.Sqrt(.SumSquares * .SumSquares + .BetaValue * .BetaValue) * rose.Factor
                    ' Statistic holds the group mean direction, from the mean sine and mean
                    ' cosine.
                    .Statistic = CDbl(SpecialFunctions.ArcTan2(.Cutoff, .DfDenominator))
                    .Range2 = .Minimum / .Observations
                    .Variance2 = .Range2
                    .Kappa = 1 - .Range2
                    ' Kappa = 1 − Range2, so Kappa < 1 means Range2 > 0. This keeps the logarithm
                    ' below finite.
                    If .Kappa < 1 Then
                        .Lambda4 = Math.Sqrt(Math.Abs(2 * Math.Log(1 - .Kappa)))
                    Else
                        .Lambda4 = 0
                    End If
                    .MeanSquare = .MeanSquare / .Observations
                    .Delta = .Delta / .Observations
                    ' Center is the length of the mean doubled-angle vector, and CriticalValue is
                    ' its direction.
                    .Center = Math.Sqrt(.MeanSquare * .MeanSquare + .Delta * .Delta) * rose.Factor
                    .CriticalValue = CDbl(SpecialFunctions.ArcTan2(.Delta, .MeanSquare))
                    .Denominator = (1 - .Center) / (2 * .Range2 * .Range2)
                    .StatisticLimit.SE = Math.Sqrt(Math.Abs(.Denominator / .Observations))
                    ' zHalf uses the quantile at (1 − CAlpha)/2, and zSquared squares the quantile
                    ' at CAlpha. Neither depends on the group.
                    zHalf = Math.Abs(DistributionFunctions.NormalQuantile((1 - rose.CAlpha) / 2))
                    zSquared = Math.Abs(DistributionFunctions.NormalQuantile(rose.CAlpha)) ^ 2
                    Call ComputeSinCosOffsets(.Statistic + .Statistic, rose.ClockWise, rose.Offset, sinValue, cosValue, sinOffset, cosOffset)
                    ' cosDiff projects the doubled-angle mean onto twice the mean direction. It
                    ' feeds the variance n(1−cosDiff)/(4R²), which replaces the standard error set
                    ' two lines above.
                    cosDiff = cosValue * .MeanSquare + sinValue * .Delta
                    varTerm = .Observations * (1 - cosDiff) / (4 * .Minimum * .Minimum)
                    .StatisticLimit.SE = Math.Sqrt(Math.Abs(varTerm + varTerm))
                    halfWidth = .StatisticLimit.SE * zHalf
                    .StatisticLimit.Value = DistributionFunctions.WrapToTwoPi(.Statistic)
                    ' The arcsine needs an argument in −1 to 1. Outside that range the limits are
                    ' set to the sentinel rather than wrapped.
                    If Math.Abs(halfWidth) <= 1 Then
                        halfWidth = SpecialFunctions.ArcSin(halfWidth)
                        .StatisticLimit.Lower = DistributionFunctions.WrapToTwoPi(.Statistic - halfWidth)
                        .StatisticLimit.Upper = DistributionFunctions.WrapToTwoPi(.Statistic + halfWidth)
                    Else
                        .StatisticLimit.Lower = -1.7E+308
                        .StatisticLimit.Upper = -1.7E+308
                    End If
                    ' This second interval uses one of two formulas for the cosine of its
                    ' half-width, depending on whether Range2 is at most about 2/3. Either result
                    ' must lie in −1 to 1 before its arccosine is taken.
                    If .Range2 <= 0.666667 Then
                        halfWidth = 2 * .Minimum * .Minimum - .Observations * zHalf * zHalf
                        halfWidth = Math.Sqrt(halfWidth * 2 * .Observations / (4 * .Observations - zHalf * zHalf)) / .Minimum
                    Else
                        halfWidth = .Observations * .Observations - (.Observations * .Observations - .Minimum * .Minimum) * Math.Exp(zSquared / .Observations)
                        halfWidth = Math.Sqrt(Math.Abs(halfWidth)) / .Minimum
                    End If
                    .CriticalLimit.Value = .StatisticLimit.Value
                    If Math.Abs(halfWidth) <= 1 Then
                        .CriticalLimit.Upper = DistributionFunctions.WrapToTwoPi(.Statistic + SpecialFunctions.ArcCos(halfWidth))
                        .CriticalLimit.Lower = DistributionFunctions.WrapToTwoPi(.Statistic - SpecialFunctions.ArcCos(halfWidth))
                    Else
                        .CriticalLimit.Upper = -1.7E+308
                        .CriticalLimit.Lower = -1.7E+308
                    End If
                    ' Fills Effect and Residual from n and Range2. Residual is reported as the
                    ' value of EffectLimit, and Effect is used later as kappa in the fit tests.
                    Call DistributionFunctions.ComputeBiasCorrection(.Observations, .Range2, .Effect, .Residual)
                    .EffectLimit.Value = .Residual
                    ' Limits are produced only when Residual exceeds 2. Each bound applies
                    ' (1+√(1+3x))/(4x) to the quantity obtained by dividing n(1−Range2) by a
                    ' TruncatedMean value at α/2 or 1−α/2.
                    If .Residual > 2 Then
                        alphaComp = 1 - rose.CAlpha
                        kappaLower = .Observations * (1 - .Range2) / DistributionFunctions.TruncatedMean(alphaComp / 2, .Observations - 1)
                        kappaUpper = .Observations * (1 - .Range2) / DistributionFunctions.TruncatedMean(1 - alphaComp / 2, .Observations - 1)
                        .EffectLimit.Lower = (1 + Math.Sqrt(1 + 3 * kappaLower)) / (4 * kappaLower)
                        .EffectLimit.Upper = (1 + Math.Sqrt(1 + 3 * kappaUpper)) / (4 * kappaUpper)
                    Else
                        .EffectLimit.Lower = -1.7E+308
                        .EffectLimit.Upper = -1.7E+308
                    End If
                    ' Epsilon and Lift compare the doubled-angle moment with twice the mean
                    ' direction, divided by Kappa^1.5 and Kappa² respectively. The value 9999
                    ' marks them undefined when Range2 is 0 or when Kappa is not positive.
                    If .Kappa < 1 Then
                        Call ComputeSinCosOffsets(.CriticalValue - .Statistic - .Statistic, rose.ClockWise, rose.Offset, sinValue, cosValue, sinOffset, cosOffset)
                        .Epsilon = .Center * sinValue
                        If .Kappa > 0 Then
                            .Epsilon = .Epsilon / Math.Abs(.Kappa) ^ 1.5
                        Else
                            .Epsilon = 9999
                        End If
                        .Lift = .Center * cosValue - .Range2 ^ 4
                        If .Kappa > 0 Then
                            .Lift = .Lift / (.Kappa * .Kappa)
                        Else
                            .Lift = 9999
                        End If
                    Else
                        .Epsilon = 9999
                        .Lift = 9999
                    End If
                    .HypoSecond.Value = -1.7E+308
                    .HypoSecond.Prob = -1.7E+308
                    ' HypoSecond uses the ratio of Bessel orders 1 and 0 at Residual. The value
                    ' n·Residual/ratio·BetaValue² is tested on chi-square with 1 degree of
                    ' freedom, and a zero ratio leaves the sentinel.
                    ratio = DistributionFunctions.ModifiedBesselFunction(0, .Residual)
                    If ratio <> 0 Then
                        ratio = DistributionFunctions.ModifiedBesselFunction(1, .Residual) / ratio
                        If ratio <> 0 Then
                            .HypoSecond.Value = .Observations * .Residual / ratio * .BetaValue * .BetaValue
                            .HypoSecond.Prob = 1 - DistributionFunctions.ChiSquareCdf(.HypoSecond.Value, 1)
                        End If
                    End If
                    .HypoFourth.Value = -1.7E+308
                    .HypoFourth.Prob = -1.7E+308
                    If .Observations > 1 Then
                        ' HypoFourth divides (Spread − SumSquares) by (1−Spread)/(n−1) and refers
                        ' the result to F with 1 and n−1 degrees of freedom when it is positive.
                        ratio = (1 - .Spread) / (.Observations - 1)
                        If ratio <> 0 Then
                            ratio = (.Spread - .SumSquares) / ratio
                            If ratio > 0 Then
                                .HypoFourth.Value = ratio
                                .HypoFourth.Prob = 1 - DistributionFunctions.FDistributionCdf(.HypoFourth.Value, 1, .Observations - 1)
                            End If
                        End If
                    End If
                    .HypoFirst.Value = -1.7E+308
                    .HypoFirst.Prob = -1.7E+308
                    ' HypoFirst switches formula at a mean Cos0 of 2/3. The lower range uses a
                    ' scaled difference of squares, and the upper range uses a log ratio times
                    ' 2n³/(n²+3n+n²·SumSquares²). Both are tested on chi-square with 1 degree of
                    ' freedom.
                    If .SumSquares <= 2 / 3 Then
                        ratio = 2 - .SumSquares * .SumSquares
                        If ratio <> 0 Then
                            .HypoFirst.Value = 4 * .Observations * (.Spread * .Spread - .SumSquares * .SumSquares) / ratio
                            .HypoFirst.Prob = 1 - DistributionFunctions.ChiSquareCdf(.HypoFirst.Value, 1)
                        End If
                    Else
                        ratio = 1 - .Spread * .Spread
                        If ratio <> 0 Then
                            ratio = (1 - .SumSquares * .SumSquares) / ratio
                            If ratio > 0 Then
                                factor = .Observations * .Observations + 3 * .Observations + .Observations * .SumSquares * (.Observations * .SumSquares)
                                factor = 2 * .Observations * .Observations * .Observations / factor
                                .HypoFirst.Value = factor * Math.Log(ratio)
                                .HypoFirst.Prob = 1 - DistributionFunctions.ChiSquareCdf(.HypoFirst.Value, 1)
                            End If
                        End If
                    End If
                    .HypoThird.Value = -1.7E+308
                    .HypoThird.Prob = -1.7E+308
                    ' HypoThird measures how far the mean direction is from rose.Theta0R:
                    ' (sin(mean − Theta0R)·√(n·Residual·Spread))² on chi-square with 1 degree of
                    ' freedom.
                    ratio = .Observations * .Residual * .Spread
                    If ratio > 0 Then
                        ratio = Math.Sin(.Statistic - rose.Theta0R) * Math.Sqrt(ratio)
                        If ratio <> 0 Then
                            .HypoThird.Value = ratio * ratio
                            .HypoThird.Prob = 1 - DistributionFunctions.ChiSquareCdf(.HypoThird.Value, 1)
                        End If
                    End If
                    .HypoFifth.Value = -1.7E+308
                    .HypoFifth.Prob1 = -1.7E+308
                    .HypoFifth.Prob2 = -1.7E+308
                    ' HypoFifth is computed only when rose.Kappa0 is positive. Prob1 is the lower
                    ' chi-square tail with n−1 degrees of freedom and Prob2 is its complement.
                    If rose.Kappa0 > 0 Then
                        ratio = 1 / rose.Kappa0 + 0.375 / rose.Kappa0 / rose.Kappa0
                        .HypoFifth.Value = 2 * .Observations * (1 - .Range2) / ratio
                        .HypoFifth.Prob1 = DistributionFunctions.ChiSquareCdf(.HypoFifth.Value, .Observations - 1)
                        .HypoFifth.Prob2 = 1 - .HypoFifth.Prob1
                    End If
                End If
            End With
        Next grp
        ' Example: 4 active groups give 6 pairs. Slot 0 of each result array is kept for the test
        ' on all groups together.
        rose.NumPairs = CInt((activeGroups * (activeGroups - 1)) / 2)
        ReDim rose.USProb(rose.NumPairs), rose.USValue(rose.NumPairs), rose.KappaTest(rose.NumPairs), rose.KappaProb(rose.NumPairs), rose.FTest(rose.NumPairs), rose.FTestProb(rose.NumPairs)
        ' counts(0) holds the overall total, and each group's angles are stored in its own row of
        ' radians in data order.
        ReDim counts(activeGroups)
        ReDim radians(activeGroups, maxCount)
        For row = 1 To rose.N
            grp = data(row).Group
            counts(grp) += 1
            counts(0) += 1
            radians(grp, counts(grp)) = data(row).Radian
        Next row
        Call MatrixPrintHelpers.SortRowsByLength(activeGroups, counts, radians)
        ' groupList starts as 1 to activeGroups for the all-groups call. The pair loop then
        ' overwrites only entries 1 and 2, which is enough because pair calls pass numGroups = 2.
        ' The overall call must therefore come first.
        ReDim groupList(activeGroups)
        For grp = 1 To activeGroups
            groupList(grp) = grp
        Next grp
        ComputeCircularRankTest(activeGroups, groupList, counts, radians, rose.USValue(0), rose.USProb(0))
        ComputeTestStatistics(0, activeGroups, groupList, stats, rose)
        pairIndex = 0
        ' Pairs are numbered in order (1,2), (1,3) … (2,3) …, so with 3 groups, index 1 is (1,2),
        ' 2 is (1,3) and 3 is (2,3).
        For first = 1 To activeGroups - 1
            For second = first + 1 To activeGroups
                pairIndex += 1
                groupList(1) = first
                groupList(2) = second
                ComputeCircularRankTest(2, groupList, counts, radians, rose.USValue(pairIndex), rose.USProb(pairIndex))
                ComputeTestStatistics(pairIndex, 2, groupList, stats, rose)
            Next second
        Next first
        ' A uniformity test on each group's angles as fractions of a full turn. Margin is the
        ' spread of the deviations of the empirical distribution, rescaled by √n + 0.155 +
        ' 0.24/√n, and Theta is a centred sum of squares with small-sample factors. Alpha6 and
        ' Omega are reset here and again in the next loop.
        For grp = 1 To rose.NumGroups
            count = stats(grp).Observations
            stats(grp).Alpha6 = -1.7E+308
            stats(grp).Omega = -1.7E+308
            If count > 0 Then
                meanDir = stats(grp).Statistic
                kappa = stats(grp).Effect
                ReDim sorted(CInt(count))
                k = 0
                sumFrac = 0
                For row = 1 To rose.N
                    If grp = data(row).Group Then
                        k += 1
                        ' Dividing by 2π turns an angle into a fraction of the circle, which the
                        ' comparison with k/n below relies on.
                        sorted(k) = data(row).Radian / 6.28318530717958
                        sumFrac += sorted(k)
                    End If
                Next row
                Call ArraySorter.SortLeadingDoubles(CInt(count), sorted)
                sumFrac /= count
                dMax = -1.7E+308
                dMin = 1.7E+308
                sumSq = 0
                For k = 1 To CInt(count)
                    ' Example: n = 4 with sorted fractions 0.1, 0.3, 0.6, 0.9 gives deviations
                    ' −0.15, −0.2, −0.15, −0.1. So dMax = −0.1, dMin = −0.2, and Margin = 0.35 ×
                    ' 2.275 ≈ 0.80.
                    diff = sorted(k) - k / count
                    If dMax < diff Then dMax = diff
                    If dMin > diff Then dMin = diff
                    ' The centred term subtracts the mean fraction and adds 0.5, so a uniform
                    ' sample contributes little to sumSq.
                    diff = sorted(k) - (k - 0.5) / count - sumFrac + 0.5
                    sumSq += diff * diff
                Next k
                stats(grp).Margin = (dMax - dMin + 1 / count) * (Math.Sqrt(count) + 0.155 + 0.24 / Math.Sqrt(count))
                stats(grp).Bias = DistributionFunctions.ExpLogQuantile(stats(grp).Margin)
                sumSq += 1 / (12 * count)
                sumSq = (sumSq - 0.1 / count + 0.1 / (count * count)) * (1 + 0.8 / count)
                stats(grp).Theta = sumSq
                stats(grp).Phi = DistributionFunctions.ComplementaryCdfApprox(sumSq)
            End If
        Next grp
        ' Compares each group with a fitted distribution centred on its mean direction, using
        ' Effect as kappa. The fitted fraction of each sorted deviation is compared with
        ' (2k−1)/(2n). Alpha6 subtracts n(mean fraction − 0.5)², adds 1/(12n), and is turned into
        ' a probability by table lookup on the value and kappa.
        For grp = 1 To rose.NumGroups
            count = stats(grp).Observations
            stats(grp).Alpha6 = -1.7E+308
            stats(grp).Omega = -1.7E+308
            If count > 0 Then
                meanDir = stats(grp).Statistic
                kappa = stats(grp).Effect
                ReDim sorted(CInt(count))
                k = 0
                For row = 1 To rose.N
                    If grp = data(row).Group Then
                        k += 1
                        sorted(k) = data(row).Radian - meanDir
                    End If
                Next row
                Call ArraySorter.SortLeadingDoubles(CInt(count), sorted)
                sumSq = 0
                sumCdf = 0
                For k = 1 To CInt(count)
                    expected = (2 * k - 1) / (2 * count)
                    diff = DistributionFunctions.ComputeCircularFraction(0, sorted(k), 0, kappa)
                    sumCdf += diff
                    sumSq += (diff - expected) * (diff - expected)
                Next k
                sumCdf /= count
                stats(grp).Alpha6 = sumSq - count * (sumCdf - 0.5) * (sumCdf - 0.5) + 1 / (12 * count)
                stats(grp).Omega = DistributionFunctions.LookupTabulatedPValue(stats(grp).Alpha6, kappa)
            End If
        Next grp
        ' Tests the second harmonic about the mean direction. Sums of cos and sin of 2(θ − mean)
        ' are standardised with Bessel ratios a1 to a4 at kappa, and Ratio = zc² + zs² is tested
        ' on chi-square with 2 degrees of freedom.
        For grp = 1 To rose.NumGroups
            count = stats(grp).Observations
            stats(grp).Ratio = -1.7E+308
            stats(grp).Numerator = -1.7E+308
            If count > 0 Then
                meanDir = stats(grp).Statistic
                kappa = stats(grp).Effect
                sumCos2 = 0
                sumSin2 = 0
                For row = 1 To rose.N
                    If grp = data(row).Group Then
                        angle2 = (data(row).Radian - meanDir) * 2
                        sumCos2 += Math.Cos(angle2)
                        sumSin2 += Math.Sin(angle2)
                    End If
                Next row
                bessel0 = DistributionFunctions.ModifiedBesselFunction(0, kappa)
                ' Each division below is guarded by a check for zero, and when a guard fails Ratio
                ' and Numerator stay at the sentinel.
                If bessel0 <> 0 Then
                    a1 = DistributionFunctions.ModifiedBesselFunction(1, kappa) / bessel0
                    a2 = DistributionFunctions.ModifiedBesselFunction(2, kappa) / bessel0
                    a3 = DistributionFunctions.ModifiedBesselFunction(3, kappa) / bessel0
                    a4 = DistributionFunctions.ModifiedBesselFunction(4, kappa) / bessel0
                    covTerm = (a3 + a1) / 2 - a1 * a2
                    varCos = (a2 + 1) / 2 - a1 * a1
                    If varCos <> 0 And a2 <> 0 Then
                        varCosAdj = (1 + a4) / 2 - a2 * a2 - covTerm / varCos * covTerm
                        varSin = (1 - a4) / 2 - (a1 - a3) * (a1 - a3) / (1 - a2)
                        If varSin <> 0 And varCosAdj <> 0 Then
                            zCos = (sumCos2 - count * a2) / Math.Sqrt(Math.Abs(varCosAdj * count))
                            zSin = sumSin2 / Math.Sqrt(Math.Abs(varSin * count))
                            stats(grp).Ratio = zCos * zCos + zSin * zSin
                            stats(grp).Numerator = 1 - DistributionFunctions.ChiSquareCdf(stats(grp).Ratio, 2)
                        End If
                    End If
                End If
            End If
        Next grp
        ' Maximum is 2nR̄², with its chi-square probability on 2 degrees of freedom in Median.
        ' Quartile1 applies a small-sample adjustment. Example: n = 10 and R̄ = 0.5 give 5, and
        ' the adjusted value is 5 × 0.95 + 0.0625 × 10/2 ≈ 5.06.
        For grp = 1 To rose.NumGroups
            count = stats(grp).Observations
            stats(grp).Maximum = -1.7E+308
            stats(grp).Median = -1.7E+308
            stats(grp).Quartile1 = -1.7E+308
            stats(grp).Quartile3 = -1.7E+308
            If count > 0 Then
                rbar = stats(grp).Range2
                stats(grp).Maximum = 2 * count * rbar * rbar
                stats(grp).Median = 1 - DistributionFunctions.ChiSquareCdf(stats(grp).Maximum, 2)
                stats(grp).Quartile1 = stats(grp).Maximum * (1 - 1 / (count + count)) + rbar * rbar * rbar * rbar * count / 2
                stats(grp).Quartile3 = 1 - DistributionFunctions.ChiSquareCdf(stats(grp).Quartile1, 2)
            End If
        Next grp
        ' Correlates angle columns over rows in which both angles are present. Pass 1 finds each
        ' pair's mean directions, pass 2 sums products of sine deviations, and the last pass forms
        ' a correlation with a normal test. The sentinel marks a missing angle.
        If rose.NRowsAll > 0 And rose.ShowCorr Then
            ReDim corr(rose.NumYs, rose.NumYs)
            ' Each corr cell counts and sums only the rows in which both of its columns are
            ' present, so every pair gets its own sample.
            For row = 1 To rose.NRowsAll
                For first = 1 To rose.NumYs - 1
                    If angles(first, row) <> -1.7E+308 Then
                        sinI = Math.Sin(angles(first, row))
                        cosI = Math.Cos(angles(first, row))
                        For second = 2 To rose.NumYs
                            If angles(second, row) <> -1.7E+308 Then
                                sinJ = Math.Sin(angles(second, row))
                                cosJ = Math.Cos(angles(second, row))
                                With corr(first, second)
                                    .Sample += 1
                                    .Shrinkage += sinI
                                    .Weighted += sinJ
                                    .Within += cosI
                                    .Between += cosJ
                                End With
                            End If
                        Next second
                    End If
                Next first
            Next row
            ' At least 2 shared rows are needed. Unweighted becomes the mean direction of the
            ' first column and Expected that of the second, both taken over the pair's own rows.
            For first = 1 To rose.NumYs - 1
                For second = 2 To rose.NumYs
                    With corr(first, second)
                        If .Sample >= 2 Then
                            .Within /= .Sample
                            .Between /= .Sample
                            .Shrinkage /= .Sample
                            .Weighted /= .Sample
                            .Unweighted = CDbl(SpecialFunctions.ArcTan2(.Shrinkage, .Within))
                            .Expected = CDbl(SpecialFunctions.ArcTan2(.Weighted, .Between))
                        End If
                    End With
                Next second
            Next first
            For row = 1 To rose.NRowsAll
                For first = 1 To rose.NumYs - 1
                    If angles(first, row) <> -1.7E+308 Then
                        For second = 2 To rose.NumYs
                            With corr(first, second)
                                If angles(second, row) <> -1.7E+308 And .Sample >= 2 Then
                                    ' Deviations are sines of the differences from each column's
                                    ' pair-specific mean direction. ModelTerm collects the
                                    ' products of their squares for the scale of the test.
                                    devI = Math.Sin(angles(first, row) - .Unweighted)
                                    devJ = Math.Sin(angles(second, row) - .Expected)
                                    .Adjusted += devI * devJ
                                    .ErrorTerm += devI * devI
                                    .Total += devJ * devJ
                                    .ModelTerm += devI * devI * devJ * devJ
                                End If
                            End With
                        Next second
                    End If
                Next first
            Next row
            For first = 1 To rose.NumYs - 1
                For second = 2 To rose.NumYs
                    With corr(first, second)
                        If .Sample >= 2 And .ModelTerm > 0 Then
                            ' Pooled is set here and then recomputed after averaging. The final
                            ' value is mean(sᵢsⱼ)/√(mean sᵢ² · mean sⱼ²).
                            .Pooled = .Adjusted / Math.Sqrt(.ModelTerm)
                            .Total /= .Sample
                            .ErrorTerm /= .Sample
                            .ModelTerm /= .Sample
                            .Adjusted /= .Sample
                            .Pooled = .Adjusted / Math.Sqrt(.Total * .ErrorTerm)
                            ' The scale is √(n · mean sᵢ² · mean sⱼ² / mean(sᵢ²sⱼ²)). Observed =
                            ' scale × Pooled is referred to the normal distribution for a
                            ' two-sided p-value.
                            scale = .Total * .ErrorTerm / .ModelTerm * .Sample
                            scale = Math.Sqrt(Math.Abs(scale))
                            .Observed = scale * .Pooled
                            .Deviation = 2 * (1 - DistributionFunctions.NormalCdf(Math.Abs(.Observed)))
                        Else
                            .Pooled = -1.7E+308
                            .Observed = -1.7E+308
                            .Deviation = -1.7E+308
                        End If
                    End With
                Next second
            Next first
        End If
    End Sub

    ''' <summary>
    ''' Returns the plain sine and cosine of radian, plus values rotated by offset for drawing. With
    ''' clockwise = 0 the offset is added. Otherwise it is subtracted and the sine is negated
    ''' through sin(2π − x), which mirrors the direction. Example: π/2 with offset 0 and clockwise 1
    ''' gives sinOffset −1 and cosOffset 0.
    ''' </summary>
    Public Sub ComputeSinCosOffsets(ByRef radian As Double, ByRef clockwise As Integer, ByRef offset As Double, ByRef sinValue As Double, ByRef cosValue As Double, ByRef sinOffset As Double, ByRef cosOffset As Double)
        Dim shifted As Double
        If clockwise = 0 Then
            sinValue = Math.Sin(radian)
            cosValue = Math.Cos(radian)
            shifted = radian + offset
            sinOffset = Math.Sin(shifted)
            cosOffset = Math.Cos(shifted)
        Else
            sinValue = Math.Sin(radian)
            cosValue = Math.Cos(radian)
            shifted = radian - offset
            sinOffset = Math.Sin(6.28318530717958 - shifted)
            cosOffset = Math.Cos(shifted)
        End If
    End Sub

    ''' <summary>
    ''' Copies settings from panel objects into the axis, one group per index, and each group is
    ''' applied only when its index is positive. V(0) and V(1) supply colour and width, or an active
    ''' flag.
    ''' </summary>
    Public Sub ApplyAxisParameters(ByRef axis As LegendStructures.AxisParmsType, ByRef panelObjects() As Reporting2.PanelObjType, ByRef colorIndex As Integer, ByRef activeIndex As Integer, ByRef majorIndex As Integer, ByRef majorActiveIndex As Integer, ByRef minorActiveIndex As Integer, ByRef minorIndex As Integer)
        If colorIndex > 0 Then
            axis.Width = CInt(panelObjects(colorIndex).V(1)) : axis.Color = CInt(panelObjects(colorIndex).V(0))
        End If
        If activeIndex > 0 Then
            axis.Active = CInt(panelObjects(activeIndex).V(0))
            axis.Line.Active = CInt(panelObjects(activeIndex).V(0))
        End If
        ' Any nonzero active value becomes exactly 1, whether it came from the panel or was
        ' already on the axis.
        If axis.Active <> 0 Then
            axis.Active = 1
        End If
        If majorIndex > 0 Then
            axis.GridMajor.Color = CInt(panelObjects(majorIndex).V(0))
            axis.GridMajor.Width = CInt(panelObjects(majorIndex).V(1))
        End If
        If majorActiveIndex > 0 Then
            axis.GridMajor.Active = CInt(panelObjects(majorActiveIndex).V(0))
        End If
        If minorActiveIndex > 0 Then

        End If
        If minorIndex > 0 Then
            axis.GridMinor.Color = CInt(panelObjects(minorIndex).V(0))
            axis.GridMinor.Width = CInt(panelObjects(minorIndex).V(1))
        End If
    End Sub

    ''' <summary>
    ''' section chooses one block of plot setup. Case 1 copies the default title style, case 2 sets
    ''' axis label and side flags, case 3 sizes the legend, case 4 resets layout and font, case 5
    ''' resets the group symbols, and case 7 resets the plot index.
    ''' </summary>
    Public Sub ApplyPlotStyle(ByRef section As Integer, ByRef plot As LegendStructures.ScatterPlotType, ByRef canvas As Integer, ByRef symbols() As LegendStructures.SymType, ByRef font As LegendStructures.FontType, ByRef fontIndex As Integer, ByRef labelText As String, ByRef subs As LegendStructures.SPSubsType)
        Dim k As Integer, grp As Integer, labelFlag As Integer
        Select Case section
            Case 1
                plot.Legend.NumGroups = plot.PD.NumGroups
                plot.Labs.Title1(2).Color = GlobalSettings.CharacterWidths(0) : plot.Labs.Title1(2).Font = GlobalSettings.DefaultFontType
                ' Title1(2) is styled first so that it can be copied into the other title slots.
                plot.Labs.Title2(2) = plot.Labs.Title1(2)
                plot.Labs.Title2(3) = plot.Labs.Title1(2)
                plot.Labs.Title1(3) = plot.Labs.Title1(2)
                plot.Legend.Label.Font.FontName = GlobalSettings.DefaultFontType.FontName
            Case 2
                AxisScaling.ClearStringsBySelector(plot.Axis(3).PositionLabel, plot.Axis(2).Label.Text, plot.Axis(3).Label.Text)
                AxisScaling.ClearStringsBySelector(plot.Axis(0).PositionLabel, plot.Axis(1).Label.Text, plot.Axis(0).Label.Text)
                AxisScaling.SetAxisSideFlags(plot.Axis(3).Line.Active, plot.Axis(3).Ref.Active, plot.Meta.ShowAxis(3), plot.Meta.ShowAxis(2))
                AxisScaling.SetAxisSideFlags(plot.Axis(0).Line.Active, plot.Axis(0).Ref.Active, plot.Meta.ShowAxis(0), plot.Meta.ShowAxis(1))
            Case 3
                If GlobalSettings.UpdateRetryCount = 0 Then
                    If plot.Legend.NumGroups > 0 Then
                        ' The legend length starts from the label text and grows to the longest
                        ' symbol text, capped at 6 characters. Example: 4 characters at font size
                        ' 10 give (4+2) × 10 × 39 = 2340.
                        plot.Meta.LegendLength = Len(plot.Legend.Label.Text)
                        For k = 1 To plot.Legend.NumGroups
                            If plot.Meta.LegendLength < Len(symbols(k).Text) Then plot.Meta.LegendLength = Len(symbols(k).Text)
                        Next k
                        If plot.Meta.LegendLength > 6 Then plot.Meta.LegendLength = 6
                        plot.Meta.LegendLength = (plot.Meta.LegendLength + 2) * plot.Legend.Label.Font.Size * 39
                    End If
                End If
            Case 4
                Call AxisScaling.ClearLabelParams(0, canvas, labelFlag, plot.Meta.RightEdge, plot.Meta.Bottom, labelText)
                Call ChartRenderer2.ResetScatterPlotLayout(canvas, plot)
                ' The font size is derived from the first symbol's radius. For example, a radius
                ' of 140 gives 140/42 × 3 = 10.
                font.FontName = GlobalSettings.DefaultFontType.FontName : font.Size = CInt(symbols(1).Radius / 42 * 3)
                Call AxisScaling.ApplyFontSize(font, fontIndex)
                GlobalSettings.HeaderText = "" : GlobalSettings.FooterText = "" : GlobalSettings.NoteText = ""
            Case 5
                For grp = 1 To plot.PD.NumGroups
                    With symbols(grp)
                        ' Every group symbol receives the same font index and has its pen and
                        ' brush reset.
                        .Fontnum = fontIndex
                        Call AxisScaling.ResetPen(.PN)
                        Call ChartRenderer2.ResetBrushStyle(.Brsh)
                    End With
                Next grp
            Case 6

            Case 7
                Call AxisScaling.ResetScatterPlotIndex(canvas, plot)
        End Select
    End Sub

    Public Sub HandlePanelEvent(ByRef eventType As Integer, ByRef index As Integer, ByRef objectIndex As Integer, ByRef panelObjects() As Reporting2.PanelObjType, ByRef plot As LegendStructures.ScatterPlotType, ByRef axisInfo As Reporting2.AxisInfo)

    End Sub

    ''' <summary>
    ''' Draws the rose diagram onto canvas in layers: the major grid circle, the radial spokes with
    ''' angle labels, then stacked symbols, petals or percent bars chosen by rose.PlotObjects, and
    ''' finally the mean-direction lines. Every point maps a data coordinate v to a device value as
    ''' (v − min)·factor + AxisLoc, and ComputeSinCosOffsets applies rotation and direction
    ''' throughout.
    ''' </summary>
    Public Sub DrawRosePlot(ByRef canvas As Integer, ByRef circleData(,) As AnalysisModels.RoseDataType, ByRef petalData(,) As AnalysisModels.RoseDataType, ByRef rose As AnalysisModels.RoseType, ByRef plot As LegendStructures.ScatterPlotType, ByRef symbols() As LegendStructures.SymType, ByRef panel As ZENDEZO.PanelFrm)
        plot.PD.XMin = plot.Axis(3).Ref.Minimum : plot.PD.XMax = plot.Axis(3).Ref.Maximum : plot.PD.YMin = plot.Axis(0).Ref.Minimum : plot.PD.YMax = plot.Axis(0).Ref.Maximum
        Dim startAngle As Double, endAngle As Double, halfPetal As Double, groupWidth As Double
        Dim textFlag As Integer
        Dim points() As LegendStructures.PointApiType
        Dim angleStep As Double, angle As Double
        Dim stackCount As Integer
        Dim barCos As Double, barCosOff As Double, gridCos As Double, gridCosOff As Double
        Dim dx1 As Integer, dx2 As Integer, dy1 As Integer, dy2 As Integer
        Dim xMask As String, yMask As String
        Dim grp As Integer, hAlign As Integer, k As Integer
        Dim radiusStep As Double, innerRadius As Double
        Dim pos As Integer, labelFont As Integer, radialFont As Integer, numPoints As Integer, pen As Integer
        Dim radius As Double, barSin As Double, barSinOff As Double, gridSin As Double, gridSinOff As Double
        Dim label As String
        Dim vAlign As Integer, centerX As Integer, x1 As Integer, x2 As Integer
        Dim xRange As Double = plot.PD.XMax - plot.PD.XMin
        ' A range below ChartScale is replaced with 1, so the scale factors below never divide by
        ' zero.
        If Math.Abs(xRange) < GlobalSettings.ChartScale Then xRange = 1
        Dim centerY As Integer, y1 As Integer, y2 As Integer
        Dim yRange As Double = plot.PD.YMax - plot.PD.YMin
        If Math.Abs(yRange) < GlobalSettings.ChartScale Then yRange = 1
        ' The factors are device units per data unit. The Y factor uses AxisLoc(2) − AxisLoc(3),
        ' so the direction of the y-axis follows those two locations.
        plot.Xfactor = (1 / xRange) * (plot.Meta.AxisLoc(1) - plot.Meta.AxisLoc(0)) : plot.Yfactor = (1 / yRange) * (plot.Meta.AxisLoc(2) - plot.Meta.AxisLoc(3))
        GlobalSettings.ResultDecimals = 0
        Call ChartHelpers.PollForCancel()
        If plot.Axis(0).GridMajor.Active Then
            ' The circle is drawn as 600 segments of 0.6 degrees. The last point lands at 2π,
            ' which closes the circle at its starting angle.
            numPoints = 600 : ReDim points(numPoints) : angleStep = 1 / numPoints * 2 * 3.14159265358979
            For pos = 1 To numPoints
                angle = pos * angleStep
                'Get Sin and Cos with offset factored
                Call ComputeSinCosOffsets(angle, rose.ClockWise, rose.Offset, gridSin, gridCos, gridSinOff, gridCosOff)
                With points(pos)
                    'Need to subtract XMin and YMin for MinMax routine
                    .X = CInt((gridCosOff * rose.RoseRadius - plot.PD.XMin) * plot.Xfactor + plot.Meta.AxisLoc(0))
                    .Y = CInt((gridSinOff * rose.RoseRadius - plot.PD.YMin) * plot.Yfactor + plot.Meta.AxisLoc(3))
                End With
            Next pos
            pen = AxisScaling.CreatePen(plot.Axis(0).GridMajor.Color, 0, plot.Axis(0).GridMajor.Width)
            Call AxisScaling.ResetPointApi(canvas, points, numPoints, 0, pen, 0)
        End If
        'Set values for plotting choice
        If plot.Axis(0).GridMinor.Active Then
            numPoints = 600
            ReDim points(numPoints)
            Select Case rose.PlotObjects
                Case 2, 4
                    radius = rose.RoseRadius - rose.HistoRadius
                    radiusStep = rose.HistoRadius
                Case Else
                    radius = rose.RoseRadius
                    radiusStep = 0
            End Select
            angleStep = 1 / numPoints * 2 * 3.14159265358979
            pen = AxisScaling.CreatePen(plot.Axis(0).GridMinor.Color, 0, plot.Axis(0).GridMinor.Width)
        End If
        If plot.Axis(0).Line.Active > 0 Then
            ' Line.Active is used as the number of spokes; for example, 8 gives spokes 45 degrees
            ' apart, each with a label.
            numPoints = plot.Axis(0).Line.Active : ReDim points(numPoints) : angleStep = 1 / numPoints * 2 * 3.14159265358979
            pen = AxisScaling.CreatePen(plot.Axis(0).Color, 0, plot.Axis(0).Width)
            'Change from spreadsheet font to circular font for angle labels
            Call AxisScaling.ApplyFontSize(plot.Axis(0).Ref.Label.Font, labelFont)
            Call AxisScaling.ApplyFontSize(plot.Axis(1).Ref.Label.Font, radialFont)
            xMask = CurveFitting.BuildNumberMask(plot.Axis(0).Ref.DecimalsIn, plot.Axis(0).Ref.Characters, True)
            yMask = CurveFitting.BuildNumberMask(plot.Axis(1).Ref.DecimalsIn, plot.Axis(1).Ref.Characters, True)
            Select Case rose.PlotObjects
                Case 2, 4
                    radius = rose.RoseRadius - rose.HistoRadius
                    radiusStep = rose.HistoRadius
                Case Else
                    radius = rose.RoseRadius
                    radiusStep = 0
            End Select
            For pos = 1 To numPoints
                angle = pos * angleStep
                Call ComputeSinCosOffsets(angle, rose.ClockWise, rose.Offset, gridSin, gridCos, gridSinOff, gridCosOff)
                Select Case rose.PlotObjects
                    ' In the histogram modes 2 and 4, spokes start at the inner HistoRadius circle
                    ' so they do not cross the bars. In the other modes they start at the centre.
                    Case 2, 4
                        'Draw lines from inner radius
                        x1 = CInt((gridCosOff * rose.HistoRadius - plot.PD.XMin) * plot.Xfactor + plot.Meta.AxisLoc(0))
                        y1 = CInt((gridSinOff * rose.HistoRadius - plot.PD.YMin) * plot.Yfactor + plot.Meta.AxisLoc(3))
                    Case Else
                        x1 = CInt(-plot.PD.XMin * plot.Xfactor + plot.Meta.AxisLoc(0))
                        y1 = CInt(-plot.PD.YMin * plot.Yfactor + plot.Meta.AxisLoc(3))
                End Select
                x2 = CInt((gridCosOff * rose.RoseRadius - plot.PD.XMin) * plot.Xfactor + plot.Meta.AxisLoc(0))
                y2 = CInt((gridSinOff * rose.RoseRadius - plot.PD.YMin) * plot.Yfactor + plot.Meta.AxisLoc(3))
                Call AxisScaling.ClearLineParams(canvas, x1, y1, x2, y2, pen, plot.Axis(0).Color)
                'Plot angle labels in circular font
                angle = pos * angleStep
                Call ComputeSinCosOffsets(angle, rose.ClockWise, rose.Offset, gridSin, gridCos, gridSinOff, gridCosOff)
                ' Labels sit at RoseRadius × CircleRefPosition along the same rotated direction as
                ' the spoke.
                x2 = CInt((gridCosOff * rose.RoseRadius * rose.CircleRefPosition - plot.PD.XMin) * plot.Xfactor + plot.Meta.AxisLoc(0))
                y2 = CInt((gridSinOff * rose.RoseRadius * rose.CircleRefPosition - plot.PD.YMin) * plot.Yfactor + plot.Meta.AxisLoc(3))
                ' Labels interpolate from Deg0 to Deg360. The final spoke, at 2π, is labelled Deg0
                ' so that the start and end values do not both print. Example: Deg0 0, Deg360 360
                ' and 8 spokes give 90 at pos 2.
                If pos < numPoints Then
                    label = ListSamples.FormatNumberValue(rose.Deg0 + (rose.Deg360 - rose.Deg0) * pos / numPoints, xMask)
                Else
                    label = ListSamples.FormatNumberValue(rose.Deg0, xMask)
                End If
                ' Alignment is chosen from the unrotated angle, before Offset or ClockWise is
                ' applied, so the bands describe positions in that unrotated frame.
                If angle > 3.1730085801256878 And angle < 6.2203534541077845 Then
                    vAlign = 0
                Else
                    vAlign = 2
                End If
                If angle > 1.4959965017094237 And angle <= 4.712388980384685 Then
                    hAlign = 1
                Else
                    hAlign = 0
                End If
                Call AxisScaling.ClearTextLayout(canvas, label, x2, y2, plot.Axis(0).Ref.Label.Color, textFlag, labelFont, hAlign, vAlign)
            Next pos
        End If
        'Plot circular histogram counts
        If rose.PlotObjects = 0 Or rose.PlotObjects = 3 Or rose.PlotObjects = 4 Then
            ' Each unit of count stacks one symbol further out from RoseRadius, and the step is
            ' chosen so that a stack of MaxCount reaches radius 1. Example: RoseRadius 0.6 and
            ' MaxCount 8 give a step of 0.05.
            radiusStep = (1 - rose.RoseRadius) / rose.MaxCount
            For pos = 1 To rose.NumPositions
                stackCount = 0
                ' Stacks continue across groups within a sector, so later groups' symbols sit
                ' outside earlier ones.
                For grp = 1 To rose.NumGroups
                    For k = 1 To circleData(grp, pos).Count
                        stackCount += 1
                        radius = stackCount * radiusStep + rose.RoseRadius
                        x1 = CInt((circleData(grp, pos).CosOff * radius - plot.PD.XMin) * plot.Xfactor + plot.Meta.AxisLoc(0))
                        y1 = CInt((circleData(grp, pos).SinOff * radius - plot.PD.YMin) * plot.Yfactor + plot.Meta.AxisLoc(3))
                        Call ChartRenderer2.DrawSymbol(canvas, x1, y1, symbols(grp), 60)
                    Next k
                Next grp
            Next pos
        End If
        'Plot rose petals
        If rose.PlotObjects = 1 Or rose.PlotObjects = 3 Then
            ' A petal is a closed four-point polygon: centre, two outer corners, centre.
            numPoints = 4 : ReDim points(numPoints) : x1 = CInt(-plot.PD.XMin * plot.Xfactor + plot.Meta.AxisLoc(0)) : y1 = CInt(-plot.PD.YMin * plot.Yfactor + plot.Meta.AxisLoc(3))
            ' With GroupType 1, groups sit side by side inside each petal. Each gets an equal
            ' angular slice, and its radius is proportional to Count/MaxPGCount. Example: 12
            ' petals and 3 groups give halfPetal = 15 degrees and a 10-degree slice per group.
            If rose.GroupType = 1 Then
                radiusStep = rose.RoseRadius / rose.MaxPGCount
                'Get petal gap in radians only
                halfPetal = 3.14159265358979 / rose.NumPetals : groupWidth = halfPetal / rose.NumGroups * 2
                'Do for each petal
                For pos = 1 To rose.NumPetals
                    'Get first radians for petal
                    startAngle = petalData(1, pos).Radian - halfPetal
                    'Do for each group
                    For grp = 1 To rose.NumGroups
                        radius = petalData(grp, pos).Count * radiusStep
                        endAngle = startAngle + groupWidth
                        points(1).X = x1 : points(1).Y = y1
                        points(4).X = x1 : points(4).Y = y1
                        Call ComputeSinCosOffsets(startAngle, rose.ClockWise, rose.Offset, barSin, barCos, barSinOff, barCosOff)
                        points(2).X = CInt((barCosOff * radius - plot.PD.XMin) * plot.Xfactor + plot.Meta.AxisLoc(0))
                        points(2).Y = CInt((barSinOff * radius - plot.PD.YMin) * plot.Yfactor + plot.Meta.AxisLoc(3))
                        Call ComputeSinCosOffsets(endAngle, rose.ClockWise, rose.Offset, barSin, barCos, barSinOff, barCosOff)
                        points(3).X = CInt((barCosOff * radius - plot.PD.XMin) * plot.Xfactor + plot.Meta.AxisLoc(0))
                        points(3).Y = CInt((barSinOff * radius - plot.PD.YMin) * plot.Yfactor + plot.Meta.AxisLoc(3))
                        startAngle = endAngle
                        Call AxisScaling.ResetPointApi(canvas, points, numPoints, 1, symbols(grp).PN.Pen, symbols(grp).Brsh.Brush)
                    Next grp
                Next pos
            Else
                ' Otherwise groups stack outward by cumulative count. PetalSpace scales the
                ' half-width, and from the second group on, each band's inner edge reuses the
                ' previous band's outer corners.
                radiusStep = rose.RoseRadius / rose.MaxPCount
                halfPetal = 3.14159265358979 / rose.NumPetals * rose.PetalSpace
                For pos = 1 To rose.NumPetals
                    stackCount = 0
                    For grp = 1 To rose.NumGroups
                        stackCount += petalData(grp, pos).Count
                        radius = stackCount * radiusStep
                        startAngle = petalData(grp, pos).Radian + halfPetal
                        endAngle = petalData(grp, pos).Radian - halfPetal
                        If grp > 1 Then
                            points(1).X = points(2).X : points(1).Y = points(2).Y : points(4).X = points(3).X : points(4).Y = points(3).Y
                        Else
                            points(1).X = x1 : points(1).Y = y1 : points(4).X = x1 : points(4).Y = y1
                        End If
                        Call ComputeSinCosOffsets(startAngle, rose.ClockWise, rose.Offset, barSin, barCos, barSinOff, barCosOff)
                        points(2).X = CInt((barCosOff * radius - plot.PD.XMin) * plot.Xfactor + plot.Meta.AxisLoc(0))
                        points(2).Y = CInt((barSinOff * radius - plot.PD.YMin) * plot.Yfactor + plot.Meta.AxisLoc(3))
                        Call ComputeSinCosOffsets(endAngle, rose.ClockWise, rose.Offset, barSin, barCos, barSinOff, barCosOff)
                        points(3).X = CInt((barCosOff * radius - plot.PD.XMin) * plot.Xfactor + plot.Meta.AxisLoc(0))
                        points(3).Y = CInt((barSinOff * radius - plot.PD.YMin) * plot.Yfactor + plot.Meta.AxisLoc(3))
                        Call AxisScaling.ResetPointApi(canvas, points, numPoints, 1, symbols(grp).PN.Pen, symbols(grp).Brsh.Brush)
                    Next grp
                Next pos
            End If
        End If
        'Plot circular histogram percents
        If rose.PlotObjects = 2 Or rose.PlotObjects = 4 Then
            ' Percent bars are closed five-point polygons rising from the HistoRadius circle, with
            ' point 5 repeating point 1 to close the shape.
            numPoints = 5 : ReDim points(numPoints) : x1 = CInt(-plot.PD.XMin * plot.Xfactor + plot.Meta.AxisLoc(0)) : y1 = CInt(-plot.PD.YMin * plot.Yfactor + plot.Meta.AxisLoc(3))
            radiusStep = (rose.RoseRadius - rose.HistoRadius) / rose.MaxPCount
            innerRadius = rose.HistoRadius
            halfPetal = 3.14159265358979 / rose.NumPetals
            For pos = 1 To rose.NumPetals
                stackCount = 0
                For grp = 1 To rose.NumGroups
                    stackCount += petalData(grp, pos).Count
                    radius = innerRadius
                    startAngle = petalData(grp, pos).Radian + halfPetal
                    endAngle = petalData(grp, pos).Radian - halfPetal
                    Call ComputeSinCosOffsets(startAngle, rose.ClockWise, rose.Offset, barSin, barCos, barSinOff, barCosOff)
                    points(1).X = CInt((barCosOff * radius - plot.PD.XMin) * plot.Xfactor + plot.Meta.AxisLoc(0))
                    points(1).Y = CInt((barSinOff * radius - plot.PD.YMin) * plot.Yfactor + plot.Meta.AxisLoc(3))
                    Call ComputeSinCosOffsets(endAngle, rose.ClockWise, rose.Offset, barSin, barCos, barSinOff, barCosOff)
                    points(2).X = CInt((barCosOff * radius - plot.PD.XMin) * plot.Xfactor + plot.Meta.AxisLoc(0))
                    points(2).Y = CInt((barSinOff * radius - plot.PD.YMin) * plot.Yfactor + plot.Meta.AxisLoc(3))
                    'Get plot value
                    Call ComputeSinCosOffsets(petalData(grp, pos).Radian, rose.ClockWise, rose.Offset, barSin, barCos, barSinOff, barCosOff)
                    centerX = CInt((barCosOff * radius - plot.PD.XMin) * plot.Xfactor + plot.Meta.AxisLoc(0))
                    centerY = CInt((barSinOff * radius - plot.PD.YMin) * plot.Yfactor + plot.Meta.AxisLoc(3))
                    ' The offsets are measured from the centre of the bar's inner edge. They are
                    ' reused for the outer edge so the bar keeps a constant width rather than
                    ' widening like a wedge.
                    dx1 = points(1).X - centerX : dx2 = points(2).X - centerX
                    dy1 = points(1).Y - centerY : dy2 = points(2).Y - centerY
                    ' From the second group on, the base of the bar becomes the previous bar's
                    ' outer corners, so the bars stack.
                    If grp > 1 Then
                        points(1) = points(4)
                        points(2) = points(3)
                    End If
                    'Most outer corner
                    radius = radiusStep * stackCount + innerRadius
                    Call ComputeSinCosOffsets(petalData(grp, pos).Radian, rose.ClockWise, rose.Offset, barSin, barCos, barSinOff, barCosOff)
                    centerX = CInt((barCosOff * radius - plot.PD.XMin) * plot.Xfactor + plot.Meta.AxisLoc(0))
                    centerY = CInt((barSinOff * radius - plot.PD.YMin) * plot.Yfactor + plot.Meta.AxisLoc(3))
                    ' The offsets are negated, so corner 3 falls on corner 2's side and corner 4
                    ' on corner 1's side, which keeps the polygon from crossing itself.
                    points(3).X = centerX - dx1 : points(3).Y = centerY - dy1
                    points(4).X = centerX - dx2 : points(4).Y = centerY - dy2
                    points(5).X = points(1).X : points(5).Y = points(1).Y
                    Call AxisScaling.ResetPointApi(canvas, points, numPoints, 1, symbols(grp).PN.Pen, symbols(grp).Brsh.Brush)
                Next grp
            Next pos
        End If
        'Plot circular means
        If rose.ShowMeans > 0 Then
            ' Each group's mean is drawn as a line out to 95% of RoseRadius along the direction in
            ' column 0 of its circleData row. A symbol of size ShowMeans marks the tip.
            x2 = 0 : y2 = 0
            For grp = 1 To rose.NumGroups
                Call ComputeSinCosOffsets(circleData(grp, 0).Radian, rose.ClockWise, rose.Offset, barSin, barCos, barSinOff, barCosOff)
                Select Case rose.PlotObjects
                    Case 2, 4
                        x1 = CInt((barCosOff * rose.HistoRadius - plot.PD.XMin) * plot.Xfactor + plot.Meta.AxisLoc(0))
                        y1 = CInt((barSinOff * rose.HistoRadius - plot.PD.YMin) * plot.Yfactor + plot.Meta.AxisLoc(3))
                    Case Else
                        x1 = CInt(-plot.PD.XMin * plot.Xfactor + plot.Meta.AxisLoc(0))
                        y1 = CInt(-plot.PD.YMin * plot.Yfactor + plot.Meta.AxisLoc(3))
                End Select
                x2 = CInt((barCosOff * rose.RoseRadius * 0.95 - plot.PD.XMin) * plot.Xfactor + plot.Meta.AxisLoc(0))
                y2 = CInt((barSinOff * rose.RoseRadius * 0.95 - plot.PD.YMin) * plot.Yfactor + plot.Meta.AxisLoc(3))
                Call ChartRenderer2.DrawSymbol(canvas, x2, y2, symbols(grp), rose.ShowMeans)
                Call AxisScaling.ClearLineParams(canvas, x1, y1, x2, y2, symbols(grp).PN.Pen, plot.Axis(0).Color)
            Next grp
        End If
        ' The plot index is updated only after every layer has been drawn.
        Call AxisScaling.UpdatePlotIndex(canvas, plot)
    End Sub
End Module
End Namespace
