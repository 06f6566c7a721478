' Builds the bin boundaries of a heat map axis from a set of observations. ComputeAxisSteps sorts
' the values, tallies each distinct value and its cumulative count, then fills plotType.X with
' NumSteps+1 boundaries spaced linearly, by rank or logarithmically according to plotType.Scaling.
' The data extremes go into X0 and X100 and the axis limits into LMin and LMax, all written back
' through plotType.
Namespace Reporting
Module HeatMapAxis

    Public Sub ComputeAxisSteps(ByRef count As Integer,
                             ByRef values() As Double,
                             ByRef plotType As Charting.HeatMapPlotType)

        Dim i As Integer
        Dim distinctCount As Integer
        Dim proportion As Double
        ' Arrays are used from index 1 to count and index 0 is unused; count must be at least 1
        ' because index 1 is read before the loop.
        Dim cumFreq(count) As Integer
        Dim stepSize As Double
        Dim distinctValues(count) As Double

        Call ArraySorter.SortLeadingDoubles(count, values)

        ' The tally relies on the sort placing equal values side by side, so 2, 2, 5 gives
        ' distinct values 2, 5 with counts 2, 1.
        distinctCount = 1                                                   'using sorted data array, calculate number
        distinctValues(distinctCount) = values(distinctCount)               'of distinct observations and number of
        cumFreq(distinctCount) = 1                                          'times each occurs
        For i = 2 To count
            If (values(i) = distinctValues(distinctCount)) Then
                cumFreq(distinctCount) = cumFreq(distinctCount) + 1
            Else
                distinctCount = distinctCount + 1
                cumFreq(distinctCount) = 1
                distinctValues(distinctCount) = values(i)
            End If
        Next i

        ' Counts become running totals, so 2, 1 becomes 2, 3, and the last entry equals count.
        For i = 2 To distinctCount                                          'calculate cumulative frequencies
            cumFreq(i) = CInt(cumFreq(i) + cumFreq(i - 1))
        Next i

        plotType.X0 = distinctValues(1)
        plotType.X100 = distinctValues(distinctCount)
        plotType.X = New Double(plotType.NumSteps) {}


        If (plotType.NumSteps > 1) Then
            Select Case (plotType.Scaling)
                Case 0                                                  'linear scaling of x values
                    stepSize = CDbl(plotType.X100 - plotType.X0) / CDbl(plotType.NumSteps)
                    ' Starting a ten-millionth of a step below the minimum keeps the smallest
                    ' value inside the first bin; with X0 0, X100 10 and NumSteps 5, stepSize is 2
                    ' and the boundaries are about 0, 2, 4, 6, 8, 10.
                    plotType.X(0) = CDbl(plotType.X0) - CDbl(stepSize / 10000000.0#)
                    For i = 1 To plotType.NumSteps
                        plotType.X(i) = plotType.X(i - 1) + stepSize
                    Next i

                    plotType.LMin = plotType.X0
                    ' Replacing the summed last boundary stops rounding in the repeated additions
                    ' from leaving it below X100.
                    plotType.X(plotType.NumSteps) = plotType.X100 + CDbl(stepSize / 10000000.0#)
                    plotType.LMax = plotType.X(plotType.NumSteps)

                Case 1                                                  'use ranked data method
                    plotType.X(0) = plotType.X0
                    For i = 1 To plotType.NumSteps
                        proportion = CDbl(i) / CDbl(plotType.NumSteps)
                        ' Each boundary is looked up at proportion i/NumSteps, from 1/NumSteps to
                        ' 1, using the distinct values and their cumulative counts.
                        plotType.X(i) = StatisticsCalc.InterpolatedValue(1, proportion, distinctCount, distinctValues, cumFreq)
                    Next i

                    stepSize = CDbl(plotType.X100 - plotType.X0) / CDbl(plotType.NumSteps)
                    plotType.LMin = plotType.X0
                    plotType.LMax = plotType.X100

                Case 2                                          'log scaling
                    plotType.LMax = 1.0#
                    ' Logarithms need positive limits: a non-positive maximum falls back to 1, and
                    ' LMin becomes the smallest positive distinct value, or half of LMax if none
                    ' exists.
                    If (plotType.X100 > 0.0#) Then plotType.LMax = plotType.X100

                    plotType.LMin = plotType.LMax / 2.0#
                    For i = 1 To distinctCount
                        If (distinctValues(i) > 0.0#) Then
                            plotType.LMin = distinctValues(i)
                            Exit For
                        End If
                    Next i
                    plotType.LMax = System.Math.Log(plotType.LMax)
                    plotType.LMin = System.Math.Log(plotType.LMin)

                    stepSize = CDbl(plotType.LMax - plotType.LMin) / CDbl(plotType.NumSteps)
                    ' Steps are equal in log space, so after the Exp loop the boundaries grow
                    ' geometrically; LMin 1, LMax 100 and NumSteps 2 give about 1, 10, 100.
                    plotType.X(0) = plotType.LMin - CDbl(stepSize / 10000000.0#)
                    For i = 1 To plotType.NumSteps
                        plotType.X(i) = plotType.X(i - 1) + stepSize
                    Next i
                    plotType.X(plotType.NumSteps) = plotType.LMax + CDbl(stepSize / 10000000.0#)
                    For i = 0 To plotType.NumSteps
                        plotType.X(i) = System.Math.Exp(CType(plotType.X(i), Double))
                    Next i

            End Select
        Else
            ' With one step, only the upper boundary is set, to the largest observed value.
            plotType.X(1) = distinctValues(distinctCount)
        End If

    End Sub
End Module
End Namespace
