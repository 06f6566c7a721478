Option Strict Off
Option Explicit On

Imports System.Math

Namespace Reporting
Partial Module HistogramAxis

    Public Sub PrepareScatterPlot(ByRef spl As LegendStructures.SpInParmsType, ByRef xyData() As LegendStructures.PlotArrayType, ByRef inString As String)
        'Calls subroutine Render

        Dim splCopy As Object = spl.Clone       'Copy passed structure to local structure.

        Dim plotIn As LegendStructures.ScatterPlotInType 'Create local variables for passing to Render.
        plotIn.ScatterParms = DirectCast(splCopy, LegendStructures.SpInParmsType)  'Cast object type variable to structure for return.
        ' Array Clone copies only the array, so Render can replace or reorder entries without
        ' touching the caller's xyData.
        plotIn.XYData = DirectCast(xyData.Clone(), LegendStructures.PlotArrayType()) 'Copy passed arrays to local arrays
        plotIn.InString = inString
        Dim histo As New HistogramType 'Create local structure for passing to Render.
        histo.LoadFromText(inString)
        Dim worker As New System.ComponentModel.BackgroundWorker()
        Call Render(plotIn, histo, worker)


    End Sub

    Public Sub DrawHistogramBorders(ByVal histo As HistogramType, ByVal xyData() As LegendStructures.PlotArrayType, ByRef graphic As Drawing.Graphics)
        'Calls subroutines DrawDotBorder and DrawBoxBorder

        Dim i As Integer, j As Integer                          'Counters.
        Dim numRows As Integer                                  'Number of rows in data file.

        Dim sortIdx() As Integer                                'array of sorted pointers.
        Dim xTemp() As Double                                   'Temporary array for sorting X values.

        Dim iGroupRow() As Integer

        Dim dotGroups As LegendStructures.SymbolGroupsStructure
        Dim boxGroups As LegendStructures.SymbolGroupsStructure

        numRows = histo.PlotDataSet.PointCount                           'Number of rows in 2-DIMENSIONAL array.
        ' The arrays are built only when one of the horizontal borders is on, and the draws below
        ' use them.
        If histo.BorderDotHort.Active + histo.BorderBoxHort.Active <> 0 Then
            ReDim xTemp(numRows), sortIdx(numRows), iGroupRow(numRows)          'Reserve memory for array.
            For i = 1 To numRows                                'Counter for moving X values to temp array.
                ' Converts plotted X back to data units with axis 2's scale before sorting.
                xTemp(i) = PlotFormFactory.UnscaleValue(xyData(i).X, histo.Axis(2).Scale, histo.Axis(2).LogBaseId) 'Move X values to temp array.
                iGroupRow(i) = xyData(i).Group                  'Group associated with each X value.
            Next i                                              'Next iteration of loop.
            Call ArraySorter.ArgSortDoubles(numRows, xTemp, sortIdx)               'Sort array.
            For j = 1 To numRows                                'Fill GroupRow array in sorted order to match X values.
                ' After this loop iGroupRow(j) is the group of the j-th smallest X, matching
                ' sortIdx. Index 0 of each array is unused.
                iGroupRow(j) = xyData(sortIdx(j)).Group         'Associated group variable.
            Next j
        End If

        Select Case histo.BorderDotHort.Active
            Case 1, 2
                histo.BorderDotHort.N = histo.PlotDataSet.PointCount
                histo.BorderDotHort.XMin = histo.Axis(3).Ref.Minimum
                histo.BorderDotHort.XMax = histo.Axis(3).Ref.Maximum
                histo.BorderDotHort.Bound1 = histo.Meta.AxisLoc(0)
                histo.BorderDotHort.Bound2 = histo.Meta.AxisLoc(1)
                Call BorderRenderer.DrawDotBorder(histo.BorderDotHort, histo.Meta, xTemp, sortIdx, iGroupRow, dotGroups, graphic)
        End Select

        Select Case histo.BorderBoxHort.Active
            Case 1, 2
                histo.BorderBoxHort.GroupType = 1
                histo.BorderBoxHort.N = histo.PlotDataSet.PointCount
                histo.BorderBoxHort.NumGroups = histo.PlotDataSet.NumGroups
                histo.BorderBoxHort.XMin = histo.Axis(3).Ref.Minimum
                histo.BorderBoxHort.XMax = histo.Axis(3).Ref.Maximum
                histo.BorderBoxHort.Bound1 = histo.Meta.AxisLoc(0)
                histo.BorderBoxHort.Bound2 = histo.Meta.AxisLoc(1)
                Call BorderRenderer.DrawBoxBorder(histo.BorderBoxHort, histo.Meta, xTemp, sortIdx, iGroupRow, boxGroups, graphic)
        End Select


    End Sub

    Public Sub ComputeDensityTrace(ByVal parms As HistoParmsType, ByVal xData() As Double, ByVal xRank() As Integer, ByVal iGroupRow() As Integer, ByRef denData As LegendStructures.DensityTraceType)
        'Computes density values for points.

        Dim numRows As Integer                                  'Number of rows in density data file.

        Dim iGroup As Integer                                   'Group counter.
        Dim xValue As Double                                    'X-Value for density curve.
        Dim lXmax As Double                                     'Value of XMax from ComputeMeta.
        Dim lXmin As Double                                     'Value of XMin from ComputeMeta.
        Dim kXRange As Double                                   'Difference between XMax and XMin.
        Dim kXStep As Double                                    'Step size for X values for density calcs.
        Dim kWindow As Double                                   'Window used for density calcs.
        Dim kWindow1 As Double                                  'Half of the window used for density calcs.
        Dim tTemp As Double                                     'Difference between X-bar and data value in relation to window size.
        Dim tDen As Double                                      'Kernel weight of a data value.
        Dim iPi As Double                                       'Constant 2*PI.
        Dim iMaxDen As Double                                   'Distance between the quartiles.
        Dim iGroupLow As Integer                                'Number of groups.

        Dim iGroupNum As Integer                                'Number of rows in data file with one particular group number.

        Dim iGroupRowTemp() As Integer

        Dim kDensity() As Double
        Dim kDensity1() As Double
        Dim c1 As Integer
        Dim c2 As Integer
        Dim FromTail As Integer
        Dim FromHead As Integer
        Dim Temp1 As Double
        Dim Temp2 As Double
        Dim C3 As Integer
        Dim DenScale As Double
        Dim HalfSum As Double
        Dim j1 As Integer
        Dim k1 As Integer             'Counters.

        numRows = parms.N                  'Set new values using old betters names.
        iGroupLow = parms.NumGroups        'Move NumGroup to iGroupLow for use in loop.

        denData.TraceDone = 0

        ' Resized before the early exits, so a caller always gets a cleared array, with TraceDone
        ' left at 0, when there are fewer than 2 rows or no X range.
        ReDim denData.XY(iGroupLow, denData.NumDensities)

        ReDim iGroupRowTemp(numRows)

        If numRows < 2 Then Exit Sub                  'Check that at least 2 rows are present.

        lXmin = denData.XMin : lXmax = denData.XMax
        kXRange = lXmax - lXmin                       'calculate difference between XMax and XMin.
        If kXRange = 0 Then Exit Sub                  'If no difference, leave the subroutine.
        ' Density points span XMin to XMax inclusive; e.g. XMin 0, XMax 10 and 11 densities give a
        ' step of 1 and points 0, 1, ..., 10.
        kXStep = kXRange / (denData.NumDensities - 1) 'calculate X value step size.
        denData.MaxDensity = 0                        'Set density max value to zero for checking later.
        denData.DSum = 0

        iPi = 2 * 3.14159265358979      'iPi value.
        Dim iGroupLowLower As Integer = 1
        ' No groups means one pass as group 0 over all rows. Otherwise groups run from 1, and row
        ' 0 of XY stays empty.
        If iGroupLow = 0 Then iGroupLowLower = 0
        For iGroup = iGroupLowLower To iGroupLow  '  each group one at a time (if at least 1 active)
            iGroupNum = 0
            If iGroup = 0 Then    'Loop through all data that has no group values.
                iGroupNum = numRows
                For j1 = 1 To numRows    'Counter for going through data.
                    ' Group 0 takes every rank in order. For real groups only the first iGroupNum
                    ' entries of iGroupRowTemp are valid, as the array is reused across groups.
                    iGroupRowTemp(j1) = xRank(j1)
                Next j1
            Else
                For k1 = 1 To numRows    'Counter for going through data.
                    If iGroupRow(k1) = iGroup Then    'Found a row in data file with the proper group index.
                        iGroupNum += 1                 'Count each row found.
                        iGroupRowTemp(iGroupNum) = xRank(k1)
                    End If
                Next k1                      'Look at the next row in data file.
            End If

            If denData.DensityPercent > 0 Then
                ' A fixed window as a share of the X range; e.g. 5 percent of a range of 40 gives
                ' a window of 2.
                kWindow = kXRange * denData.DensityPercent / 100
            Else
                ' Positions near 0.75 and 0.25 of (n + 1) in the group's sorted order pick the two
                ' values whose difference sets the window.
                FromTail = CInt(SpecialFunctions.CountCombinations(SpecialFunctions.Add(0.75 * (iGroupNum + 1), 1), iGroupNum))
                FromHead = CInt(SpecialFunctions.CountCombinations(SpecialFunctions.Add(0.25 * (iGroupNum + 1), 1), iGroupNum))

                iMaxDen = SpecialFunctions.Add(xData(iGroupRowTemp(FromTail)) - xData(iGroupRowTemp(FromHead)), 1)
                ' The window grows as n to the power 0.2; e.g. 32 rows give 32 ^ 0.2 = 2, so the
                ' window is 1.34 times the spread found above.
                kWindow = 0.67 * iMaxDen * (iGroupNum ^ (0.2))

            End If

            kWindow1 = kWindow / 2                   'Set new values using old betters names.

            ReDim kDensity(denData.NumDensities), kDensity1(denData.NumDensities)     'Reserve memory for arrays.
            For x1 As Integer = 1 To denData.NumDensities               'Counter for finding density curve points.
                If x1 = 1 Then
                    xValue = lXmin                  'Set initial X position to Minimum value.
                Else
                    xValue += kXStep                'Increment X position by KXStep.
                End If
                denData.XY(iGroup, x1).knot = xValue              'Move x value to Density array.

                kDensity(x1) = xValue - kWindow1             'Set initial low density value.
                kDensity1(x1) = xValue + kWindow1            'Set initial high density value.
            Next x1

            ' Both indices restart for each group because iGroupRowTemp is refilled per group.
            c2 = 1               'Lowest index where a data value is greater 
            ' than the upper bound of current 
            ' window on the Density Estimation curve.
            c1 = 1               'Lowest index where a data value is greater 
            ' than, or equal to the lower bound of  
            ' the appropriate window on the
            ' Density Estimation curve for which  the
            ' density value is yet to be calculated. 
            ' C1 interacts with C2 so that for any
            ' given value of X (Density Estimate 
            ' prediction curve), the appropriate index 
            ' of Y (data) can be found to define the
            ' lowest Y value within the given window.

            For x1 As Integer = 1 To denData.NumDensities   'Counter for going through number of density curve points.
                ' This sweep assumes xData, read through iGroupRowTemp, rises in X order, which
                ' xRank must supply. c1 and c2 only move forward across the density points, so
                ' unsorted ranks would skip data.
                Do While kDensity(x1) > xData(iGroupRowTemp(c1))
                    c1 += 1                 'If C1 exceeds the largest index of
                    ' Y (data), it is set to the largest index.
                    If c1 > iGroupNum Then
                        c1 = iGroupNum
                        Exit Do
                    End If
                Loop
                Do While (kDensity1(x1) >= xData(iGroupRowTemp(c2))) And (c2 < iGroupNum)
                    c2 += 1                       'If C2 exceeds the largest index of
                    ' Y (data), it is set to the largest index.
                    If c2 > iGroupNum Then
                        c2 = iGroupNum
                        Exit Do
                    End If
                Loop
                For C3 = c1 To c2
                    Temp2 = xData(iGroupRowTemp(C3))
                    ' The c1 to c2 span can hold one value outside the window. c2 stops on the
                    ' first value above the upper bound, and c1 is clamped to the last row even
                    ' when that row is below the lower bound, so this test drops those values.
                    If ((Temp2 >= kDensity(x1)) AndAlso (Temp2 <= kDensity1(x1))) Then
                        Temp1 = denData.XY(iGroup, x1).knot     'Density Estimate X value set to temp1.
                        tTemp = (Temp1 - Temp2) / kWindow
                        If Abs(tTemp) < 0.5 Then
                            ' Raised cosine kernel with full width kWindow: weight 2 at the
                            ' centre, 1 a quarter window away and 0 at the edge, since 1 + Cos(2π
                            ' × 0.5) = 0.
                            tDen = 1 + Cos(iPi * tTemp)

                        Else

                            tDen = 0
                        End If
                        ' Adds onto zero because the ReDim of denData.XY above clears every Y
                        ' before any group is processed.
                        denData.XY(iGroup, x1).sdens += tDen

                    End If
                Next C3

                If denData.Wide = -1 Then
                    If denData.MaxDensity < denData.XY(iGroup, x1).sdens Then
                        denData.MaxDensity = denData.XY(iGroup, x1).sdens
                        denData.MaxXDensity = denData.XY(iGroup, x1).knot
                    End If
                Else
                    If x1 = 1 Then
                        denData.DSum = 0
                    Else
                        Temp1 = denData.XY(iGroup, x1 - 1).sdens
                        Temp2 = denData.XY(iGroup, x1).sdens
                        If (Temp1 > Temp2) Then
                            SpecialFunctions.Swap(Temp1, Temp2)
                        End If
                        ' Mean of the two heights, making this a trapezoid rule; e.g. heights 2
                        ' and 4 with a step of 0.5 add 1.5 to DSum.
                        HalfSum = ((Temp2 - Temp1) / 2 + Temp1)

                        denData.DSum = denData.DSum + HalfSum * kXStep
                    End If
                End If
            Next x1

            If denData.Wide <> -1 Then
                If denData.DSum > 0 Then
                    ' Scales the curve so its area equals iGroupNum × Wide × ScaleFactor(0); e.g.
                    ' 20 rows, area 5, Wide 0.5 and factor 1 give a scale of 2. A zero area leaves
                    ' the whole curve at 0.
                    DenScale = iGroupNum / denData.DSum * denData.Wide * parms.ScaleFactor(0)
                Else

                    DenScale = 0
                End If
                ' From here DSum is a plain sum of the scaled heights, not an area.
                denData.DSum = 0
                For j1 = 1 To denData.NumDensities
                    denData.XY(iGroup, j1).sdens *= DenScale
                    denData.DSum += denData.XY(iGroup, j1).sdens
                    If denData.MaxDensity < denData.XY(iGroup, j1).sdens Then
                        denData.MaxDensity = denData.XY(iGroup, j1).sdens
                        denData.MaxXDensity = denData.XY(iGroup, j1).knot
                    End If
                Next j1

            Else

                ' MaxDensity is not reset between groups, so each group is divided by the largest
                ' raw height found in it and in earlier groups, not by its own peak.
                If denData.MaxDensity > 0 Then
                    For k1 = 1 To denData.NumDensities   'Look at the next integer.
                        denData.XY(iGroup, k1).sdens = denData.XY(iGroup, k1).sdens / denData.MaxDensity
                    Next k1
                End If

            End If

        Next iGroup

        ' Only reached after every group is done; any early exit leaves TraceDone at 0.
        denData.TraceDone = -1

    End Sub

    Public Sub DrawHistogram(ByVal parms As HistoParmsType, ByVal meta As LegendStructures.MetaType, ByVal xData() As Double, ByVal xRank() As Integer, ByVal iGroupRow() As Integer, ByRef graphic As Drawing.Graphics)
        'Plots the borders of each cell if the histogram/density display is
        'in a single color with faces all on one side of the lines.

        Dim xRatio As Double                                'Ratio of length of X Axis to X Range.
        Dim yRatio As Double                                'Ratio of length of Y Axis to Y Range.
        Dim iVertBarMax As Integer                          'Upper bound of face of vertical bars.
        Dim iVertBarMin As Integer                          'Lower bound of face of vertical bars.

        Dim points() As Point                               'Array containing the X and Y coordinates of lines in a histogram.
        Dim pointCount As Integer                           'Index of the last value in array points.
        Dim iPointMax As Integer

        Dim iStart() As Integer                             'Array of indices for beginning of each group.
        Dim iTemp() As Integer                              'Array of number of data points in each group
        Dim FirstY As Integer                               'Y value of the base line of the histogram.
        Dim lineGroup As LegendStructures.LineGroupsStructure 'Temp line for drawing.

        If parms.N < 1 Then Return                          'Check that at least 1 variable has N > 0.
        ' Forced to 1, so only the vertical layout below runs.
        parms.VertHort = 1

        Dim X1 As Double = Math.Abs(meta.Max(meta.XAxisIndex) - meta.Min(meta.XAxisIndex)) 'Range of X values.
        ' A zero range is replaced by 1 to avoid dividing by zero, so the X1 > 0 and X2 > 0 tests
        ' below always pass.
        If X1 = 0 Then X1 = 1 'Handle degenerate case.
        Dim X2 As Double = Math.Abs(meta.Max(meta.YAxisIndex) - meta.Min(meta.YAxisIndex)) 'Range of Y values.
        If X2 = 0 Then X2 = 1  'Handle degenerate case.
        Dim DeltaXPixBy As Double                           'Delta-X in pixels
        Dim DeltaYPixBy As Double                           'Delta-Y in pixels
        Dim MaxTemp As Integer                              'Size of the point array.

        Dim Histo1 As Integer
        Dim Temp1 As Integer
        Dim YBarMax As Integer
        Dim YBarMin As Integer

        Dim value As Integer
        Dim Line As Integer

        Dim yBorderEnd1 As Integer    'Y pixel of end-lines of border vert (bot and top)
        Dim yBorderEnd2 As Integer    'Y pixel of end-lines of border vert (bot and top)

        Dim NumberThings As Integer    'Max Number of bins (x2).

        Dim histoculative(,) As Integer
        Dim Histoculative1(,) As Integer
        Dim borderPen As System.Drawing.Pen

        Dim LineStyle As Integer

        With parms
            Select Case .VertHort
                Case 1
                    .TopEdge = meta.AxisLoc(2)          'Sets the Top edge of the plot frame (pixels) 
                    .BottomEdge = meta.AxisLoc(3)       'Sets the Bottom edge of the plot frame (pixels) 
                    .LeftEdge = meta.AxisLoc(0)         'Sets the Left edge of the plot frame (pixels) 
                    .RightEdge = meta.AxisLoc(1)        'Sets the Right edge of the plot frame (pixels)

                    DeltaYPixBy = Math.Abs(.TopEdge - .BottomEdge)
                    DeltaXPixBy = Math.Abs(.RightEdge - .LeftEdge)
                    If X2 > 0 Then
                        ' E.g. a 300-pixel plot height over a Y range of 60 gives 5 pixels per
                        ' count.
                        yRatio = DeltaYPixBy / X2   'Set ratio of Length of Y Axis to Range of Y Values.
                    Else
                        yRatio = 0   'Set ratio of Length of Y Axis to Range of Y Values.
                    End If
                    If X1 > 0 Then
                        xRatio = DeltaXPixBy / X1  'Set ratio of Length of X Axis to Range of X Values.
                    Else
                        xRatio = 0
                    End If
                    yBorderEnd2 = .TopEdge
                    yBorderEnd1 = .BottomEdge

                    Temp1 = 1
                    ' Temp1 is the first group index drawn: 0 for a single ungrouped series, 1
                    ' when groups are active.
                    If .NumGroupsActive = 0 Then Temp1 = 0

                    Select Case .InteriorLines
                        Case 0

                            ' Each row holds two columns per bin: index b for the bin's
                            ' upper-bound pixel and b + NumBins for its lower-bound pixel.
                            NumberThings = .NumBins * 2
                            ReDim histoculative(.NumGroupsActive, NumberThings)
                            ReDim Histoculative1(.NumGroupsActive, NumberThings)
                            'Fill the bars first.
                            For Histo1 = 1 To .NumBins

                                ReDim iTemp(.NumGroupsActive), iStart(.NumGroupsActive)
                                If Temp1 = 0 Then
                                    iStart(0) = 0
                                Else
                                    For Line = Temp1 To .NumGroupsActive
                                        iTemp(Line) = .Bins(Line, Histo1).Count
                                    Next Line

                                    ' Groups are drawn in the order this sort returns for the
                                    ' bin's counts, so overlapping fills are layered by count.
                                    Call ArraySorter.ArgSortInts(1, .NumGroupsActive, iTemp, iStart)
                                End If

                                For value = Temp1 To .NumGroupsActive
                                    Line = iStart(value)
                                    ' Horizontal pixel of the bin edge: LeftEdge + (value − X
                                    ' minimum) × xRatio; e.g. LeftEdge 50, minimum 0, ratio 2 and
                                    ' edge 60 give 170. Assigning the Double to an Integer rounds
                                    ' to nearest, ties to even.
                                    YBarMax = .LeftEdge + (.Bins(Line, Histo1).Upper - meta.Min(meta.XAxisIndex)) * xRatio  'Set the maximum values for Vertical faces
                                    YBarMin = .LeftEdge + (.Bins(Line, Histo1).Lower - meta.Min(meta.XAxisIndex)) * xRatio  'Set the minimum values for Vertical faces

                                    Select Case .Faces
                                        Case 0


                                            Select Case .Position
                                                Case 0
                                                    ' Faces and Position choose the baseline: bars hang
                                                    ' from the top edge or rise from the bottom edge,
                                                    ' and Faces 1 swaps the two. FirstY keeps that
                                                    ' baseline for the outline.
                                                    iVertBarMax = yBorderEnd2 + (.Bins(Line, Histo1).Count * yRatio)

                                                    iVertBarMin = yBorderEnd2 + 0
                                                    FirstY = yBorderEnd2

                                                Case 1
                                                    iVertBarMax = yBorderEnd1 - 0

                                                    iVertBarMin = yBorderEnd1 - (.Bins(Line, Histo1).Count * yRatio)

                                                    FirstY = yBorderEnd1

                                            End Select
                                        Case 1


                                            Select Case .Position
                                                Case 0

                                                    iVertBarMax = yBorderEnd1 - 0

                                                    iVertBarMin = yBorderEnd1 - (.Bins(Line, Histo1).Count * yRatio)

                                                    FirstY = yBorderEnd1
                                                Case 1

                                                    iVertBarMax = yBorderEnd2 + 0

                                                    iVertBarMin = yBorderEnd2 + (.Bins(Line, Histo1).Count * yRatio)

                                                    FirstY = yBorderEnd2
                                            End Select
                                    End Select

                                    histoculative(Line, Histo1) = YBarMax

                                    Histoculative1(Line, Histo1) = iVertBarMax
                                    histoculative(Line, Histo1 + .NumBins) = YBarMin

                                    Histoculative1(Line, Histo1 + .NumBins) = iVertBarMin

                                    'END OF STORAGE LOOP
                                    If .Histo.ActiveFill Then
                                        Call AxisHelper.FillRectangle(.Histo.FillG.Group(0).Transparency, .Histo.FillG.Group(0).Fill, YBarMax, YBarMin, iVertBarMax, iVertBarMin, graphic)
                                    End If

                                Next value


                            Next Histo1
                            'Done filling Histogram. Now borders.

                            MaxTemp = .NumBins * 4

                            For Line = Temp1 To .NumGroupsActive
                                pointCount = -1

                                ' Room for four points per bin, more than the three added each
                                ' time; trimmed to pointCount before drawing.
                                ReDim points(MaxTemp)

                                For Histo1 = 1 To .NumBins

                                    ' Here YBarMax takes the lower-bound pixel and YBarMin the
                                    ' upper-bound one, the reverse of the fill loop.
                                    YBarMax = histoculative(Line, Histo1 + .NumBins) 'Set the maximum values for Vertical faces
                                    YBarMin = histoculative(Line, Histo1) 'Set the minimum values for Vertical faces

                                    Select Case .Position
                                        Case 0

                                            Select Case .Faces
                                                Case 0
                                                    ' Every Position and Faces combination picks the
                                                    ' stored bar tip, so the outline follows the bar
                                                    ' ends rather than the baseline.
                                                    iVertBarMax = Histoculative1(Line, Histo1)

                                                    iVertBarMin = Histoculative1(Line, Histo1)
                                                Case 1

                                                    iVertBarMax = Histoculative1(Line, Histo1 + .NumBins)

                                                    iVertBarMin = Histoculative1(Line, Histo1 + .NumBins)
                                            End Select

                                        Case 1

                                            Select Case .Faces
                                                Case 0
                                                    iVertBarMax = Histoculative1(Line, Histo1 + .NumBins)

                                                    iVertBarMin = Histoculative1(Line, Histo1 + .NumBins)

                                                Case 1

                                                    iVertBarMax = Histoculative1(Line, Histo1 + .NumBins)

                                                    iVertBarMin = Histoculative1(Line, Histo1 + .NumBins)

                                            End Select
                                    End Select

                                    ' Builds one stepped outline per group. The first bin starts
                                    ' at the baseline, each later bin steps from the previous tip
                                    ' (iPointMax) to its own, and the last bin drops back to the
                                    ' baseline. Select Case takes the first match, so a single
                                    ' bin adds its closing baseline point in the first-bin branch.
                                    Select Case Histo1
                                        Case 1
                                            Call BorderRenderer.AddPolylinePoint(pointCount, YBarMax, FirstY, points) 'Coordinate for left edge of each group line
                                            Call BorderRenderer.AddPolylinePoint(pointCount, YBarMax, iVertBarMax, points)
                                            Call BorderRenderer.AddPolylinePoint(pointCount, YBarMin, iVertBarMin, points)
                                            If .NumBins = 1 Then Call BorderRenderer.AddPolylinePoint(pointCount, YBarMin, FirstY, points)
                                        Case .NumBins
                                            Call BorderRenderer.AddPolylinePoint(pointCount, YBarMax, iVertBarMax, points)
                                            Call BorderRenderer.AddPolylinePoint(pointCount, YBarMin, iVertBarMin, points)
                                            Call BorderRenderer.AddPolylinePoint(pointCount, YBarMin, FirstY, points)
                                        Case Else
                                            Call BorderRenderer.AddPolylinePoint(pointCount, YBarMax, iPointMax, points)
                                            Call BorderRenderer.AddPolylinePoint(pointCount, YBarMax, iVertBarMax, points)
                                            Call BorderRenderer.AddPolylinePoint(pointCount, YBarMin, iVertBarMin, points)
                                    End Select


                                    ' Carries this bin's tip into the next bin's step, so bins
                                    ' must run left to right for the outline to join.
                                    iPointMax = iVertBarMax

                                Next Histo1

                                If pointCount > 0 Then
                                    If .Histo.ActiveLine Then
                                        ReDim Preserve points(pointCount)

                                        lineGroup = .Histo.Border.Line.Clone
                                        borderPen = New System.Drawing.Pen(Drawing.Color.Black, 1)
                                        Call PlotRenderer3.DrawLineSegment(0, .LeftEdge, .RightEdge, .TopEdge, .BottomEdge, lineGroup, borderPen)
                                        Call AxisHelper.DrawBrokenPolyline(.VertHort, FirstY, pointCount, points, borderPen, graphic)
                                        ' A new pen is made for each group, so it is disposed here
                                        ' before the next one.
                                        borderPen.Dispose()

                                    End If
                                End If
                            Next Line

                        Case 1
                            For Line = Temp1 To .NumGroupsActive
                                Histo1 = Line
                                ' HistoType 2 passes 1 for every group to
                                ' DrawGroupedDirectionalLine instead of the group's own index.
                                If .HistoType = 2 Then Histo1 = 1
                                For value = 1 To .NumBins

                                    YBarMax = .LeftEdge + (.Bins(Line, value).Upper - meta.Min(meta.XAxisIndex)) * xRatio 'Set the maximum values for Vertical faces
                                    YBarMin = .LeftEdge + (.Bins(Line, value).Lower - meta.Min(meta.XAxisIndex)) * xRatio 'Set the minimum values for Vertical faces



                                    Select Case .Faces
                                        Case 0


                                            Select Case .Position
                                                Case 0
                                                    ' Stacked bars: each group spans from the total of
                                                    ' the groups before it (GroupCumBefore) to the total
                                                    ' through itself (GroupCum); e.g. counts 3 then 5
                                                    ' make the second bar span 3 to 8.
                                                    iVertBarMax = yBorderEnd2 + (.Bins(Line, value).GroupCum * yRatio)

                                                    iVertBarMin = yBorderEnd2 + (.Bins(Line, value).GroupCumBefore * yRatio)
                                                Case 1
                                                    iVertBarMax = yBorderEnd1 - (.Bins(Line, value).GroupCumBefore * yRatio)

                                                    iVertBarMin = yBorderEnd1 - (.Bins(Line, value).GroupCum * yRatio)
                                            End Select

                                        Case 1


                                            Select Case .Position
                                                Case 0

                                                    iVertBarMax = yBorderEnd1 - (.Bins(Line, value).GroupCumBefore * yRatio)

                                                    iVertBarMin = yBorderEnd1 - (.Bins(Line, value).GroupCum * yRatio)
                                                Case 1

                                                    iVertBarMax = yBorderEnd2 + (.Bins(Line, value).GroupCumBefore * yRatio)

                                                    iVertBarMin = yBorderEnd2 + (.Bins(Line, value).GroupCum * yRatio)

                                            End Select
                                    End Select

                                    If .Histo.ActiveFill Then
                                        Call AxisHelper.FillRectangle(.Histo.FillG.Group(0).Transparency, .Histo.FillG.Group(0).Fill, YBarMax, YBarMin, iVertBarMax, iVertBarMin, graphic)
                                    End If

                                    If .Histo.ActiveLine Then
                                        LineStyle = BorderRenderer.ComputeLineStyle(.VertHort, .Position, .Faces)

                                        Call AxisHelper.DrawGroupedDirectionalLine(Histo1, YBarMax, YBarMin, iVertBarMax, iVertBarMin, LineStyle, .Histo.Border.Line, graphic)
                                    End If

                                Next value
                            Next Line
                    End Select

            End Select

        End With
    End Sub

End Module
End Namespace
