' Computes sample percentiles and interquartile ranges from numeric data, using an integer method
' code to choose how a fractional rank becomes a value. The Percentile overloads read ranked data
' through an order array, where order(k) gives the element of values used as rank k.
' InterpolatedPercentile and QuartileRange index values directly by rank, so those values must
' already be in rank order. InterpolatedValue and InterpolatedQuartileRange work on grouped data:
' bounds holds cumulative counts, and a DuplicateChecker lookup turns a rank into a values index.
' FillPercentiles runs the unweighted Percentile overload over a list of fractions; all ranks are
' 1-based.
Namespace Reporting
Module StatisticsCalc

    ''' <summary>
    ''' Maps fraction to a 1-based rank with one of five rules and reads values through order. Only
    ''' codes 1 to 5 produce a value; any other code returns the initial 0. Example, count 10 and
    ''' fraction 0.25: method 1 gives position 2.75, which blends ranks 2 and 3 with weight 0.75;
    ''' method 2 gives 2.5; method 3 gives Fix(3.0) = rank 3.
    ''' </summary>
    Function Percentile(ByVal method As Integer, ByVal fraction As Double, ByVal count As Integer, ByVal values() As Double, ByVal order() As Integer) As Double
        Dim weight As Double
        Dim lowerPos As Double
        Dim upperPos As Double
        Dim lowerIndex As Integer
        Dim upperIndex As Integer
        Dim size As Double
        Dim position As Double
        Percentile = 0
        size = count
        Select Case method
            Case 1, 2, 4, 5
                If method = 1 Then
                    ' Method 1 scales by n+1, so high fractions can pass the last rank; the cap
                    ' pins them to rank n. With fraction 0.95 and n 10, 10.45 becomes 10, the
                    ' upper rank is capped at 10 as well, and the weight is 0, giving rank 10.
                    position = fraction * (size + 1)
                    If position > size Then position = size
                Else
                    position = fraction * size
                End If
                ' Fix truncates toward zero, so a position below 1 yields 0. Both ranks are then
                ' forced to 1, which keeps the lookups inside the 1-based order array.
                lowerPos = Fix(position)
                If lowerPos < 1 Then
                    lowerPos = 1
                    upperPos = 1
                Else
                    upperPos = lowerPos + 1
                    If upperPos > size Then upperPos = size
                End If
                lowerIndex = lowerPos
                upperIndex = upperPos
                ' When lowerPos was raised to 1, position can be smaller than it, which gives a
                ' negative weight; clamping it to 0 means rank 1 is returned unblended.
                weight = position - lowerPos
                If weight < 0 Then weight = 0
                Select Case method
                    Case 4
                        ' Method 4 returns the lower rank only when the position is a whole number
                        ' and otherwise steps up. For example, 2.5 returns rank 3.
                        If weight = 0 Then
                            Percentile = values(order(lowerIndex))
                        Else
                            Percentile = values(order(upperIndex))
                        End If
                    Case 5
                        ' Method 5 averages two neighbours on a whole-number position. For
                        ' example, fraction 0.5 with n 10 gives position 5, which averages ranks 5
                        ' and 6; a fractional position takes the upper rank.
                        If weight = 0 Then
                            Percentile = (values(order(lowerIndex)) + values(order(upperIndex))) / 2
                        Else
                            Percentile = values(order(upperIndex))
                        End If
                    Case 1, 2
                        ' Linear blend: with weight 0.75 between ranks 2 and 3, the result is 0.25
                        ' times the rank-2 value plus 0.75 times the rank-3 value.
                        Percentile = (1 - weight) * values(order(lowerIndex)) + weight * values(order(upperIndex))
                    Case 3
                End Select
            Case 3
                ' Method 3 rounds fraction*n half-up through Fix(x + 0.5) and clamps it to 1..n.
                ' For example, 0.3 with n 10 gives Fix(3.5) = rank 3.
                lowerPos = Fix(fraction * size + 0.5)
                If lowerPos < 1 Then lowerPos = 1
                If lowerPos > size Then lowerPos = size
                lowerIndex = lowerPos
                Percentile = values(order(lowerIndex))
        End Select
    End Function

    ''' <summary>
    ''' Same rules as the unweighted overload, but a nonzero weighted value measures positions in
    ''' total weight rather than in element count. The result is left at its default of 0 for method
    ''' codes outside 1 to 5.
    ''' </summary>
    Function Percentile(ByVal method As Integer, ByVal fraction As Double, ByVal count As Integer, ByVal values() As Double, ByVal order() As Integer, ByVal weighted As Integer, ByVal cumulativeWeights As Double()) As Double
        Dim weight As Double
        Dim lowerPos As Double
        Dim upperPos As Double
        Dim lowerRun As Integer
        Dim upperRun As Integer
        Dim lowerIndex As Integer
        Dim upperIndex As Integer
        Dim size As Double
        Dim position As Double
        If weighted = 0 Then
            size = count
        Else
            ' cumulativeWeights is read at count, so its entry there is the total used to scale
            ' the fraction.
            size = cumulativeWeights(count)
        End If
        ' find the lower (floor)- and upper (ceil)-index and intermediate weights
        Select Case method
            Case 1, 2, 4, 5
                If method = 1 Then
                    position = fraction * (size + 1)
                    If position > size Then position = size
                Else
                    position = fraction * size
                End If
                ' x = floor(x) + frac(x)
                lowerPos = Fix(position)
                If lowerPos < 1 Then
                    lowerPos = 1
                    upperPos = 1
                Else
                    upperPos = lowerPos + 1
                    If upperPos > size Then upperPos = size
                End If
                ' For a positive weighted value, the weight positions are converted to ranks:
                ' FindLastBelow's result plus one becomes the rank, capped at count so that a
                ' position at the total weight still hits the last element.
                If weighted > 0 Then
                    lowerRun = DuplicateChecker.FindLastBelow(count, cumulativeWeights, lowerPos)
                    upperRun = DuplicateChecker.FindLastBelow(count, cumulativeWeights, upperPos)
                    lowerIndex = lowerRun + 1
                    If lowerIndex > count Then lowerIndex = count
                    upperIndex = upperRun + 1
                    If upperIndex > count Then upperIndex = count
                Else
                    lowerIndex = lowerPos
                    upperIndex = upperPos
                End If
                weight = position - lowerPos
                If weight < 0 Then weight = 0
                Select Case method
                    Case 4
                        If weight = 0 Then
                            Percentile = values(order(lowerIndex))
                        Else
                            Percentile = values(order(upperIndex))
                        End If
                    Case 5
                        If weight = 0 Then
                            Percentile = (values(order(lowerIndex)) + values(order(upperIndex))) / 2
                        Else
                            Percentile = values(order(upperIndex))
                        End If
                    Case 1, 2
                        Percentile = (1 - weight) * values(order(lowerIndex)) + weight * values(order(upperIndex))
                End Select
            Case 3
                lowerPos = Fix(fraction * size + 0.5)
                upperPos = 1
                If lowerPos < 1 Then lowerPos = 1
                If lowerPos > size Then lowerPos = size
                If weighted > 0 Then
                    lowerRun = DuplicateChecker.FindLastBelow(count, cumulativeWeights, lowerPos)
                    upperRun = DuplicateChecker.FindLastBelow(count, cumulativeWeights, upperPos)
                    lowerIndex = lowerRun + 1
                    If lowerIndex > count Then lowerIndex = count
                    upperIndex = upperRun + 1
                    If upperIndex > count Then upperIndex = count
                Else
                    lowerIndex = lowerPos
                    upperIndex = upperPos
                End If
                ' Method 3 reads only lowerIndex; the rounded position goes through the same
                ' weight-to-rank mapping as the other methods.
                Percentile = values(order(lowerIndex))
        End Select
    End Function

    ''' <summary>
    ''' Applies the same five position rules as Percentile, but to values that are already in rank
    ''' order and indexed 1..count directly, with no order array. A method code outside 1 to 5
    ''' returns the default 0.
    ''' </summary>
    Function InterpolatedPercentile(ByVal method As Integer, ByVal fraction As Double, ByVal count As Integer, ByRef values() As Double) As Double
        Dim weight As Double
        Dim lowerPos As Double
        Dim upperPos As Double
        Dim lowerIndex As Integer
        Dim upperIndex As Integer
        Dim size As Double
        Dim position As Double
        size = count
        Select Case method
            Case 1, 2, 4, 5
                If method = 1 Then
                    position = fraction * (size + 1)
                    If position > size Then position = size
                Else
                    position = fraction * size
                End If
                ' x = floor(x) + frac(x)
                lowerPos = Fix(position)
                If lowerPos < 1 Then
                    lowerPos = 1
                    upperPos = 1
                Else
                    upperPos = lowerPos + 1
                    If upperPos > size Then upperPos = size
                End If
                lowerIndex = lowerPos
                upperIndex = upperPos
                weight = position - lowerPos
                If weight < 0 Then weight = 0
                If method = 4 Then
                    If weight = 0 Then
                        InterpolatedPercentile = values(lowerIndex)
                    Else
                        InterpolatedPercentile = values(upperIndex)
                    End If
                Else
                    If method = 5 Then
                        If weight = 0 Then
                            InterpolatedPercentile = (values(lowerIndex) + values(upperIndex)) / 2
                        Else
                            InterpolatedPercentile = values(upperIndex)
                        End If
                    Else
                        ' Reached by methods 1 and 2 only, because 4 and 5 are handled above.
                        InterpolatedPercentile = (1 - weight) * values(lowerIndex) + weight * values(upperIndex)
                    End If
                End If
            Case 3
                lowerPos = Fix(fraction * size + 0.5)
                If lowerPos < 1 Then lowerPos = 1
                If lowerPos > size Then lowerPos = size
                lowerIndex = lowerPos
                InterpolatedPercentile = values(lowerIndex)
        End Select
    End Function

    ''' <summary>
    ''' Computes the upper-minus-lower quartile of the grouped entries first..last. bounds holds
    ''' cumulative counts, so bounds(first - 1) must exist and the difference is the number of
    ''' ranked items. Each quartile position is (size-1)*p + 1. For example, size 10 gives 3.25 and
    ''' 7.75, blending ranks 3 and 4 with weight 0.25 and ranks 7 and 8 with weight 0.75.
    ''' </summary>
    Function InterpolatedQuartileRange(ByRef first As Integer, ByRef last As Integer, ByRef values() As Double, ByRef bounds() As Integer) As Double
        ' get interquartile range - the range of values between lower quartile (first) and 
        ' upper quartile (third)
        '
        ' the lower quartile (first) equals the sample p-quantile with p = 1/4
        ' the upper quartile (third) equals the sample p-quantile with p = 3/4
        Dim lowerQuartile As Double
        Dim upperQuartile As Double
        Dim range As Double
        Dim upperPos As Double
        Dim upperWeight As Double
        Dim lowerFloorIndex As Integer
        Dim lowerCeilIndex As Integer
        Dim upperFloorIndex As Integer
        Dim upperCeilIndex As Integer
        Dim upperFloor As Integer
        Dim lowerPos As Double
        Dim upperCeil As Integer
        Dim size As Integer
        Dim lowerWeight As Double
        Dim lowerFloor As Integer
        Dim lowerCeil As Integer
        ' get lower- and upper-index and intermediate weights for lower quartile=25%-percentile
        size = bounds(last) - bounds(first - 1)
        lowerPos = (size - 1) * 0.25 + 1
        lowerFloor = Int(lowerPos)
        ' -Int(-x) is the ceiling, because Int floors. For example, 3.25 gives floor 3 and ceiling
        ' 4, and a whole position gives equal floor and ceiling.
        lowerCeil = -Int(-lowerPos)
        ' FindRunEnd's result is used as the values index directly here, with no +1 as in
        ' InterpolatedValue.
        lowerFloorIndex = DuplicateChecker.FindRunEnd(first, last, bounds, lowerFloor)
        lowerCeilIndex = DuplicateChecker.FindRunEnd(first, last, bounds, lowerCeil)
        upperPos = (size - 1) * 0.75 + 1
        upperFloor = Int(upperPos)
        upperCeil = -Int(-upperPos)
        upperFloorIndex = DuplicateChecker.FindRunEnd(first, last, bounds, upperFloor)
        upperCeilIndex = DuplicateChecker.FindRunEnd(first, last, bounds, upperCeil)
        ' because first and third quartile are calculated separately,
        ' the general p-quantile calculation method is split here in two parts
        '
        ' get lower quartile = 25%-percentile
        lowerWeight = lowerPos - lowerFloor
        ' The 1e-10 threshold treats floating residue in the fractional part as zero, so a whole
        ' position reads a single value instead of blending.
        If lowerWeight > 0.0000000001 Then
            lowerQuartile = (1 - lowerWeight) * values(lowerFloorIndex) + lowerWeight * values(lowerCeilIndex)
        Else
            lowerQuartile = values(lowerFloorIndex)
        End If
        ' get upper quartile = 75%-percentile
        upperWeight = upperPos - upperFloor
        If upperWeight > 0.0000000001 Then
            upperQuartile = (1 - upperWeight) * values(upperFloorIndex) + upperWeight * values(upperCeilIndex)
        Else
            upperQuartile = values(upperFloorIndex)
        End If
        ' compute quartile difference
        range = upperQuartile - lowerQuartile
        InterpolatedQuartileRange = range
    End Function

    ''' <summary>
    ''' Returns the difference between values at ranks near 75% and 25% of count+1, reading values
    ''' directly by rank; a count of 0 or 1 gives 0.
    ''' </summary>
    Function QuartileRange(ByRef count As Integer, ByRef values() As Double) As Double
        Dim upperIndex As Integer
        Dim lowerIndex As Integer
        Select Case count
            Case 0, 1
                QuartileRange = 0
            Case Else
                ' first take the 75% percentile
                upperIndex = 0.75 * (count + 1)
                ' keep the indices between 1 and count
                If upperIndex < 1 Then upperIndex = 1
                If upperIndex > count Then upperIndex = count
                'now take the 25% percentile
                lowerIndex = 0.25 * (count + 1)
                If lowerIndex < 1 Then lowerIndex = 1
                If lowerIndex > count Then lowerIndex = count
                QuartileRange = values(upperIndex) - values(lowerIndex)
        End Select
    End Function

    ''' <summary>
    ''' Fills results(1..fractionCount) with the percentile of each fraction, ranking values through
    ''' order.
    ''' </summary>
    Sub FillPercentiles(ByRef count As Integer, ByRef values() As Double, ByRef order() As Integer, ByRef method As Integer, ByRef fractionCount As Integer, ByRef fractions() As Double, ByRef results() As Double)
        Dim noWeights() As Double
        Dim index As Integer
        ' ReDim noWeights(1) makes a two-element placeholder. With weighted passed as 0,
        ' Percentile never reads it; it only satisfies the weighted overload's signature.
        ReDim noWeights(1)
        For index = 1 To fractionCount
            ' Exact fractions 1 and 0 return the highest and lowest ranked values directly,
            ' whatever the method code, even a code that Percentile would turn into 0.
            If (fractions(index) = 1) Then
                results(index) = values(order(count))
            ElseIf (fractions(index) = 0) Then
                results(index) = values(order(1))
            Else
                results(index) = Percentile(method, fractions(index), count, values, order, 0, noWeights)
            End If
        Next
        Array.Clear(noWeights, 0, noWeights.Length)
    End Sub

    Sub ApplyScatterPlot(ByRef row As Integer, ByRef column As Integer, ByRef series As Integer, ByRef plotType As LegendStructures.ScatterPlotType)
    End Sub

    ''' <summary>
    ''' Grouped version of InterpolatedPercentile: bounds(count) is the total number of ranked
    ''' items, and positions are in those units. Each rank is mapped by FindRunEnd over entries
    ''' 1..count, and the result plus one is used as the values index, capped at count.
    ''' </summary>
    Function InterpolatedValue(ByRef method As Integer, ByRef fraction As Double, ByRef count As Integer, ByRef values() As Double, ByRef bounds() As Integer) As Double
        Dim weight As Double
        ' Positions are Integer here, so the capped upper position is stored as a whole number,
        ' matching the integer rank FindRunEnd is given.
        Dim lowerPos As Integer
        Dim upperPos As Integer
        Dim lowerRun As Integer
        Dim upperRun As Integer
        Dim lowerIndex As Integer
        Dim upperIndex As Integer
        Dim size As Double
        Dim position As Double
        Dim start As Integer
        size = bounds(count)
        Select Case method
            Case 1, 2, 4, 5
                If method = 1 Then
                    position = fraction * (size + 1)
                    If position > size Then position = size
                Else
                    position = fraction * size
                End If
                ' x = floor(x) + frac(x)
                lowerPos = Fix(position)
                If lowerPos < 1 Then
                    lowerPos = 1
                    upperPos = 1
                Else
                    upperPos = lowerPos + 1
                    If upperPos > size Then
                        upperPos = size
                    End If
                End If
                ' start is reassigned to 1 before each lookup, so each search is given the first
                ' entry as its starting point.
                start = 1
                lowerRun = DuplicateChecker.FindRunEnd(start, count, bounds, lowerPos)
                start = 1
                upperRun = DuplicateChecker.FindRunEnd(start, count, bounds, upperPos)
                lowerIndex = 1 + lowerRun
                If lowerIndex > count Then lowerIndex = count
                upperIndex = 1 + upperRun
                If upperIndex > count Then upperIndex = count
                weight = position - lowerPos
                If weight < 0 Then weight = 0
                If method = 4 Then
                    If weight = 0 Then
                        InterpolatedValue = values(lowerIndex)
                    Else
                        InterpolatedValue = values(upperIndex)
                    End If
                Else
                    If method = 5 Then
                        If weight = 0 Then
                            InterpolatedValue = (values(lowerIndex) + values(upperIndex)) / 2
                        Else
                            InterpolatedValue = values(upperIndex)
                        End If
                    Else
                        ' Methods 1 and 2 fall through to this linear blend between the two mapped
                        ' entries.
                        InterpolatedValue = (1 - weight) * values(lowerIndex) + weight * values(upperIndex)
                    End If
                End If
            Case 3
                upperPos = 1
                lowerPos = Fix(fraction * size + 0.5)
                If lowerPos < 1 Then lowerPos = 1
                If lowerPos > size Then lowerPos = size
                start = 1
                lowerRun = DuplicateChecker.FindRunEnd(start, count, bounds, lowerPos)
                start = 1
                upperRun = DuplicateChecker.FindRunEnd(start, count, bounds, upperPos)
                lowerIndex = 1 + lowerRun
                If lowerIndex > count Then lowerIndex = count
                upperIndex = 1 + upperRun
                If upperIndex > count Then upperIndex = count
                ' Method 3 returns the entry containing the rounded rank.
                InterpolatedValue = values(lowerIndex)
        End Select
    End Function

End Module
End Namespace
