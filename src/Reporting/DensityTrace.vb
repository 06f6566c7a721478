Namespace Reporting
Module DensityTrace
    ''' <summary>
    ''' Fills cells(1..NumDensities) with an averaged shifted histogram, and fills MaxDensity, DSum
    ''' and mode on trace. Arrays are read from index 1, and order(1..lastObs) must list
    ''' observations by ascending value.
    ''' </summary>
    Public Sub ComputeDensity(ByRef lastObs As Integer, ByRef values() As Double, ByRef order() As Integer, ByRef cells() As LogLinearModels.DataCell, ByRef trace As LegendStructures.DensityTraceType, ByRef mode As Double)

REM ****************************************************************************
REM * Computes average shifted histogram density-display
REM * reference -  Scott 1992, Multivariate density estimation
REM *
REM * INPUT     lastObs  index of last observation
REM *           values   value of variable to trace
REM *           order    index of observations in ascending order
REM *           trace    density parameters for histogram
REM *
REM * OUTPUT    MaxDensity   value of maximum density
REM *           DSum         sum of total density after weighting by
REM *                        the sample size and wide (not computed
REM *                        when wide = -1)
REM *           mode     location of mode
REM *           sdens()  return of estimated density value - either
REM *                    weighted by sample size and wide, or scaled
REM *                    to a maximum of 1 when wide = -1.
REM ****************************************************************************

	    Dim n As Int32, dataRange As Double, knotStep As Double, halfWidth As Double, upper As Int32
	    Dim idx As Int32, lower As Int32, c As Double, res As Double, sum As Double
	    Dim quartileRange As Double, knot() As Object, c1 As Double, leftTail As Int32, rightTail As Int32, inlt() As Object
	    Dim lt As Double, knot1 As Double, knot2 As Double, right As Double, rght As Double, mw As Double

	    ' TraceDone stays 0 on every early exit and becomes -1 only after a full run.
	    trace.TraceDone = CLng(0)
        ' ReDim empties the cells, so each sdens sum starts from zero.
        ReDim cells(trace.NumDensities)
        ReDim knot(trace.NumDensities), inlt(trace.NumDensities)

REM **** check that there are enough observations to plot.

	    If lastObs < 2 Then Exit Sub

REM **** check that the minimum and maximum values are different.

        knot1 = values(order(1))
        knot2 = values(order(lastObs))
	    dataRange = knot2 - knot1
	    If dataRange = 0 Then Exit Sub

REM **** check bin size

	    If trace.DensityPercent > 0 Then
		    rght = dataRange * trace.DensityPercent / 100
	    Else
	        ' For lastObs = 10 the indices are CInt(8.25) = 8 and CInt(2.75) = 3.
	        rightTail = CInt(0.75 * (lastObs + 1))
		    If rightTail < 1 Then rightTail = 1
		    If rightTail > lastObs Then rightTail = lastObs
		    leftTail = CInt(0.25 * (lastObs + 1))
		    If leftTail < 1 Then rightTail = 1
		    If leftTail > lastObs Then leftTail = lastObs
	        quartileRange = values(order(rightTail)) - values(order(leftTail))
	        If quartileRange = 0 Then quartileRange = 1
		    ' Width is 0.67 * quartile range * n^0.2. For a range of 4 and n = 32, that is 0.67 *
		    ' 4 * 2 = 5.36.
		    rght = (0.67 * quartileRange) * (lastObs ^ (0.2))
	    End If

REM ******   loop through interval lookup table and count the points in each interval
	    knotStep = dataRange / (trace.NumDensities - 1)
        ' This starts one step below the minimum, so cells(1) sits on the minimum and the last
        ' cell on the maximum.
        cells(0).knot = knot1 - knotStep
	    halfWidth = rght / 2
        For n = 1 To trace.NumDensities 'intervals
            cells(n).knot = cells(n - 1).knot + knotStep
            knot(n) = cells(n).knot - halfWidth
            inlt(n) = cells(n).knot + halfWidth
        Next n
	    lower = 1
	    upper = 1
	    trace.MaxDensity = 0

	    trace.DSum = 0 'area under curve, either 1 or nxr, use for scalling
        c1 = 6.28318530717958
        For n = 1 To trace.NumDensities 'for each interval
            '   checking the range of values in this interval
            While knot(n) > values(order(lower))
                lower = lower + 1
            End While
            While inlt(n) >= values(order(upper)) And upper < lastObs
                upper = upper + 1
            End While
            For idx = lower To upper 'for all values in this range
                c = values(order(idx))
                If c >= knot(n) Then '   check for values in this interval
                    If c <= inlt(n) Then
                        res = (cells(n).knot - c) / rght
                        If Math.Abs(res) < 0.5 Then
                            ' The kernel is 1 + cos(2*pi*res). It weighs 2 at the knot and falls
                            ' to 0 at half a width away.
                            sum = 1 + Math.Cos(c1 * res)
                        Else
                            sum = 0
                        End If
                        cells(n).sdens = cells(n).sdens + sum
                    End If
                End If
            Next idx

            if trace.Wide = - 1 then '     (*un-weighted density plot*)
                ' Strict < keeps the lowest knot when peaks tie.
                if trace.MaxDensity < cells(n).sdens then
		            trace.MaxDensity = cells(n).sdens
		            mode = cells(n).knot
                End If
            else
                if n = 1 then
                    trace.DSum = 0
                else
                    lt = cells(n - 1).sdens
                    right = cells(n).sdens
                if lt > right then
                    call SpecialFunctions.Swap(lt, right)
                End If
                ' This adds the trapezoid area between neighbouring cells. Heights 2 and 4 with
                ' step 0.5 give 1.5.
                trace.DSum = trace.DSum + (knotStep * (((right - lt) / 2) + lt))
                End If
            end if

        Next n 'next interval

        ''**** finish up by scaling data

        if trace.Wide <> - 1 then
            if trace.DSum > 0 then
                ' This scales the area to lastObs * Wide. With 100 observations, area 25 and Wide
                ' 2, mw is 8.
                mw = (lastObs / trace.DSum * trace.Wide)
            else
                mw = 0
            end if
            ' From here DSum is the plain sum of the scaled heights, not an area.
            trace.DSum = 0
            for n = 1 to trace.NumDensities
                cells(n).sdens = cells(n).sdens * mw
                trace.DSum= trace.DSum + cells(n).sdens
                    if trace.MaxDensity < cells(n).sdens then
                        trace.MaxDensity = cells(n).sdens
                        mode = cells(n).knot
                    end if
            next n
        else
            if trace.MaxDensity > 0 then
                for n = 1 to trace.NumDensities
                    cells(n).sdens = (cells(n).sdens / trace.MaxDensity)
                next n
            end if
        end if

	    trace.TraceDone = CLng(-1)
        System.Array.Clear(knot, 0, knot.Length)
	    System.Array.Clear(inlt, 0, inlt.Length)

    End Sub
End Module
End Namespace
