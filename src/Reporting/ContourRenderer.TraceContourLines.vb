Option Strict Off
Option Explicit On

Namespace Reporting
Partial Module ContourRenderer

    ''' <summary>
    ''' Fills zLevels(1..NumGroups) and updates NumGroups; element 0 is unused. Automatic mode
    ''' spaces levels between the axis limits, custom mode sorts the entered list, and both then
    ''' drop levels outside the data range.
    ''' </summary>
    Private Sub ComputeZLevels(ByRef zLevels() As Double, ByRef plot As ContourPlotType)

        'Purpose: This routine checks the end points

        'When Z Slice Type = Auto, use these end points to determine the contour levels
        'When Z Slice Type = Custom, compare these end points to the custom slices and eliminate values not in range
        Dim i As Integer
        Dim n As Integer
        Dim min As Double
        Dim max As Double
        Dim Diff As Double
        Dim k As Integer
        Dim min2 As Double
        Dim max2 As Double
        Dim IndexSort() As Integer
        Dim StoredSlices() As Double
        Dim StoredSlices2() As Double
        Dim n2 As Integer
        Dim j As Integer

        If plot.PlotData.ZSliceType = ZSliceMode.Automatic Then

            max = plot.ZAxis.Ref.Maximum
            min = plot.ZAxis.Ref.Minimum
            ' -1.7E+308 marks a hold that was not entered. A hold whose value equals it is treated
            ' as unset.
            min2 = -1.7E+308
            max2 = -1.7E+308

            If Len(Trim(plot.ZAxis.Ref.MinHold)) > 0 Then
                min2 = SpecialFunctions.ToDouble2(plot.ZAxis.Ref.MinHold)
                min = SpecialFunctions.Add(min2, plot.ZAxis.Ref.DataMinNice)
            End If
            If Len(Trim(plot.ZAxis.Ref.MaxHold)) > 0 Then
                max2 = SpecialFunctions.ToDouble2(plot.ZAxis.Ref.MaxHold)
                max = SpecialFunctions.CountCombinations(max2, plot.ZAxis.Ref.DataMaxNice)
            End If

            If min2 <> -1.7E+308 Or max2 <> -1.7E+308 Then

                Diff = max - min

                If min2 <> -1.7E+308 And max2 = -1.7E+308 Then
                    'You know the min but not the max

                    'Calc default NumGroups
                    plot.PlotData.NumGroups = plot.PlotData.ZSlices + 1

                    n = plot.PlotData.NumGroups
                    ReDim zLevels(n)

                    zLevels(1) = min  'Min was just adjusted for MinHold

                    For k = 2 To n
                        ' With min 0, max 10 and ZSlices 4, n is 5 and the levels are 0, 2.5, 5,
                        ' 7.5, 10. The final slot is then set to max again.
                        zLevels(k) = min + Diff / (n - 1) * (k - 1)
                    Next k

                    zLevels(n) = max  'This is the same as the MaxHold entry or the maximum graphed data

                ElseIf min2 = -1.7E+308 And max2 <> -1.7E+308 Then
                    'You know the max but not the min

                    'Calc default NumGroups
                    plot.PlotData.NumGroups = plot.PlotData.ZSlices + 1

                    n = plot.PlotData.NumGroups
                    ReDim zLevels(n)

                    zLevels(1) = min 'This is the same as the MinHold entry or the minimum graphed data

                    For k = 2 To n - 1
                        zLevels(k) = min + Diff / (n - 1) * (k - 1)
                    Next k

                    zLevels(n) = max  'Max was just adjusted for MaxHold

                Else
                    'Both Min and MaxHold are set

                    'When MinHold and MaxHold are both set, then we should just set the
                    'number of groups in the contour plot equal to the number of Z slices.
                    plot.PlotData.NumGroups = plot.PlotData.ZSlices

                    n = plot.PlotData.NumGroups
                    ReDim zLevels(n)

                    zLevels(1) = min

                    For i = 2 To n
                        zLevels(i) = min + Diff / (n - 1) * (i - 1)
                    Next i
                End If

            Else
                'Neither min nor max is set
                'Calc default NumGroups
                plot.PlotData.NumGroups = plot.PlotData.ZSlices + 1

                Diff = max - min

                n = plot.PlotData.NumGroups
                ReDim zLevels(n)

                For i = 1 To n
                    ' Here the step is Diff/n, so the top level stops one step below max. With min
                    ' 0, max 10 and ZSlices 4, this gives 0, 2, 4, 6, 8. The hold branches divide
                    ' by n-1 instead and do reach max.
                    zLevels(i) = min + (i - 1) / n * Diff
                Next i

            End If

            'Alternatively, if you specified your own custom slices
        Else

            Dim ContourS As String
            Dim specType As String

            ContourS = plot.CustomContourVals
            specType = StringTable.ReadString(533686)

            ' n2 and StoredSlices come back from this call, and StoredSlices is read from index 1.
            Call SeriesModule.ResolveValueSpec(ContourS, specType, Double.MinValue, Double.MaxValue, n2, StoredSlices, "")

            'Store the number of groups
            plot.PlotData.NumGroups = n2
            n = plot.PlotData.NumGroups
            'Prepare Arrays
            ReDim IndexSort(n)

            ReDim zLevels(n)

            'Initialize temporary array for sorting
            ReDim StoredSlices2(n)
            For i = 1 To n
                zLevels(i) = StoredSlices(i)
            Next i

            ' IndexSort receives the ascending order. Copying through StoredSlices2 is needed
            ' because rewriting zLevels in place would overwrite values that are still to be read.
            ArraySorter.ArgSortDoubles(n, zLevels, IndexSort)

            'Arrange z slice values in ascending order
            For i = 1 To n
                StoredSlices2(i) = zLevels(IndexSort(i))
            Next i

            For i = 1 To n
                zLevels(i) = StoredSlices2(i)
            Next i

            ' Shrinking the temporary arrays releases their storage once the sorted values are in
            ' zLevels.
            ReDim IndexSort(0)
            ReDim StoredSlices(0)
            ReDim StoredSlices2(0)

        End If

        'Now eliminate any slice values that are outside the range of the data.
        'If the first contour value is not above the low value then drop it and
        'subtract one from N
        If plot.PlotData.NumGroups > 0 Then
            ' Levels equal to DataMin or DataMax are also dropped, so the remaining levels lie
            ' strictly inside the data range.
            Do While zLevels(1) <= plot.ZAxis.Ref.DataMin
                plot.PlotData.NumGroups = plot.PlotData.NumGroups - 1
                For j = 1 To plot.PlotData.NumGroups
                    zLevels(j) = zLevels(j + 1)
                Next j

                ' The shift must come before the shrink, otherwise the last kept value would be
                ' cut off.
                ReDim Preserve zLevels(plot.PlotData.NumGroups)

                ' Stopping at zero keeps the loop condition from reading zLevels(1) after the
                ' array has shrunk to element 0 only.
                If plot.PlotData.NumGroups >= 1 Then
                Else
                    Exit Do
                End If
            Loop

            'Now do the same for the maximum end of the slider
            Do While plot.PlotData.NumGroups > 0 AndAlso zLevels(plot.PlotData.NumGroups) >= plot.ZAxis.Ref.DataMax
                plot.PlotData.NumGroups = plot.PlotData.NumGroups - 1

                ReDim Preserve zLevels(plot.PlotData.NumGroups)

                If plot.PlotData.NumGroups >= 1 Then
                Else
                    Exit Do
                End If
            Loop
        End If
    End Sub

    ''' <summary>
    ''' Splits each grid cell into four triangles around its centre and emits a segment wherever a
    ''' level crosses a triangle. zGrid is read at indexes 0..XSlices and 0..YSlices, so xValues and
    ''' yValues need one more entry than the slice counts.
    ''' </summary>
    Private Sub TraceContourLines(ByVal xValues() As Double, ByVal yValues() As Double, ByVal zGrid(,) As Double, ByVal levels() As Double, ByRef plot As ContourPlotType)

        'Purpose: Main section of code to plot the ESP contour plot
        Dim caseType As Integer
        Dim NumTriangle(,,) As Integer
        Dim counter As Integer

        Dim corner As Integer
        Dim maxVal As Double
        Dim zLevel As Double
        Dim minVal As Double

        Dim xi As Integer

        Dim wa As Double
        Dim wb As Double
        Dim denom As Double
        Dim D1 As Double
        Dim D2 As Double

        Dim F1 As Double
        Dim F2 As Double
        Dim VY As Double
        Dim TX() As Double
        Dim TY() As Double

        Dim x As Integer
        Dim y As Integer
        Dim t As Integer
        Dim p As Integer
        Dim IU As Integer
        Dim IV As Integer
        Dim IW As Integer
        Dim LL() As Integer
        Dim M() As Double

        Dim k1 As Integer
        Dim k0 As Integer
        Dim k2 As Integer
        Dim MM As Integer
        Dim NN As Integer
        Dim lev As Integer
        Dim yi As Integer

        If plot.PlotData.NumGroups > 0 Then

            ReDim NumTriangle(2, 2, 2)
            NN = plot.PlotData.XSlices
            MM = plot.PlotData.YSlices

            counter = 0

            ' The table is read one character per entry in IU, IV, IW nesting order, so entry (IU,
            ' IV, IW) comes from character 9*IU + 3*IV + IW + 1. The three indexes are the classes
            ' of a triangle's vertices.
            For IU = 0 To 2
                For IV = 0 To 2
                    For IW = 0 To 2
                        counter = counter + 1
                        NumTriangle(IU, IV, IW) = SpecialFunctions.ToDouble2(Mid(StringTable.ReadString(566328), counter, 1))
                    Next IW
                Next IV
            Next IU

            ReDim TX(4), LL(4), TY(4), M(4)

            ' Corner offsets: corner k1+1 sits at (x + I2(k1), y + J2(k1)), giving corners 1 to 4
            ' at (x,y), (p,y), (p,t), (x,t). Corner 0 is the cell centre.
            Dim I2(3) As Integer
            Dim J2(3) As Integer
            I2(1) = 1
            I2(2) = 1
            J2(2) = 1
            J2(3) = 1
            For y = MM - 1 To 0 Step -1
                t = y + 1
                For x = 0 To NN - 1
                    p = x + 1

                    'Calc the minimum value in box
                    If zGrid(x, y) < zGrid(x, t) Then
                        minVal = zGrid(x, y)
                    Else
                        minVal = zGrid(x, t)
                    End If
                    If zGrid(p, y) < minVal Then minVal = zGrid(p, y)
                    If zGrid(p, t) < minVal Then minVal = zGrid(p, t)

                    'Calc the maximum value in box
                    If zGrid(x, y) > zGrid(x, t) Then
                        maxVal = zGrid(x, y)
                    Else
                        maxVal = zGrid(x, t)
                    End If
                    If zGrid(p, y) > maxVal Then maxVal = zGrid(p, y)
                    If zGrid(p, t) > maxVal Then maxVal = zGrid(p, t)

                    ' This quick reject relies on levels being ascending, so levels(1) is the
                    ' lowest and levels(NumGroups) the highest.
                    If maxVal >= levels(1) And minVal <= levels(plot.PlotData.NumGroups) Then

                        For lev = 1 To plot.PlotData.NumGroups

                            zLevel = levels(lev)
                            If zLevel >= minVal And zLevel <= maxVal Then

                                ' Counting down fills corners 4 to 1 before corner 0, because the
                                ' centre value is the average of the four offsets already stored.
                                ' TX holds each vertex value minus the level, TY its x coordinate
                                ' and M its y coordinate.
                                For corner = 4 To 0 Step -1
                                    If corner > 0 Then
                                        k1 = corner - 1
                                        yi = y + J2(k1)
                                        xi = x + I2(k1)
                                        TX(corner) = zGrid(xi, yi) - zLevel
                                        TY(corner) = xValues(xi)
                                        M(corner) = yValues(yi)
                                    End If
                                    If corner = 0 Then
                                        ' For example, corner offsets 1, 3, -1 and 5 give a centre
                                        ' offset of 2.
                                        TX(0) = (TX(1) + TX(2) + TX(3) + TX(4)) / 4
                                        TY(0) = (xValues(x) + xValues(p)) / 2
                                        M(0) = (yValues(y) + yValues(t)) / 2

                                    End If
                                    ' Class 2 means above the level, 0 below and 1 exactly on it.
                                    If TX(corner) > 0 Then
                                        LL(corner) = 2
                                    ElseIf TX(corner) < 0 Then
                                        LL(corner) = 0
                                    Else
                                        LL(corner) = 1
                                    End If
                                Next corner

                                For corner = 1 To 4
                                    k1 = corner
                                    k0 = 0
                                    ' Wrapping 5 to 1 closes the fan, so the fourth triangle uses
                                    ' corners 4 and 1.
                                    k2 = corner + 1
                                    If k2 = 5 Then k2 = 1
                                    ' The triangle is (corner k1, centre, corner k2). Its vertex
                                    ' classes pick one of cases 0 to 9.
                                    caseType = NumTriangle(LL(k1), LL(k0), LL(k2))
                                    VY = zLevel
                                    Select Case caseType
                                        Case 0

                                        Case 1
                                            ' Cases 1 to 3 lie along a triangle edge whose two
                                            ' vertices are exactly on the level, so no
                                            ' interpolation is needed.
                                            F1 = TY(k1)
                                            F2 = M(k1)
                                            D1 = TY(k0)
                                            D2 = M(k0)


                                        Case 2
                                            F1 = TY(k0)
                                            F2 = M(k0)
                                            D1 = TY(k2)
                                            D2 = M(k2)


                                        Case 3
                                            F1 = TY(k2)
                                            F2 = M(k2)
                                            D1 = TY(k1)
                                            D2 = M(k1)


                                        Case 4
                                            wa = TX(k2)
                                            wb = TX(k0)
                                            denom = wa - wb
                                            ' Linear zero crossing between two vertices. With
                                            ' TX(k2)=3, TX(k0)=-1, TY(k0)=0 and TY(k2)=4, D1 =
                                            ' (3*0 + 1*4)/(3+1) = 1, where the value passes the
                                            ' level. The denominator is nonzero whenever the two
                                            ' offsets have opposite signs.
                                            D1 = (wa * TY(k0) - wb * TY(k2)) / denom
                                            D2 = (wa * M(k0) - wb * M(k2)) / denom
                                            F1 = TY(k1)
                                            F2 = M(k1)


                                        Case 5
                                            wa = TX(k1)
                                            wb = TX(k2)
                                            denom = wa - wb
                                            D1 = (wa * TY(k2) - wb * TY(k1)) / denom
                                            D2 = (wa * M(k2) - wb * M(k1)) / denom
                                            F1 = TY(k0)
                                            F2 = M(k0)

                                        Case 6
                                            wa = TX(k0)
                                            wb = TX(k1)
                                            denom = wa - wb
                                            D1 = (wa * TY(k1) - wb * TY(k0)) / denom
                                            D2 = (wa * M(k1) - wb * M(k0)) / denom
                                            F1 = TY(k2)
                                            F2 = M(k2)

                                        Case 7
                                            wa = TX(k0)
                                            wb = TX(k1)
                                            denom = wa - wb
                                            ' Cases 7 to 9 cut two edges, so both ends of the
                                            ' segment are interpolated. The k0 offset is reused as
                                            ' wa for the second edge.
                                            F1 = (wa * TY(k1) - wb * TY(k0)) / denom
                                            F2 = (wa * M(k1) - wb * M(k0)) / denom
                                            wb = TX(k2)
                                            denom = wb - wa
                                            D1 = (wb * TY(k0) - wa * TY(k2)) / denom
                                            D2 = (wb * M(k0) - wa * M(k2)) / denom


                                        Case 8
                                            wa = TX(k2)
                                            wb = TX(k0)
                                            denom = wa - wb
                                            F1 = (wa * TY(k0) - wb * TY(k2)) / denom
                                            F2 = (wa * M(k0) - wb * M(k2)) / denom
                                            wb = TX(k1)
                                            denom = wb - wa
                                            D1 = (wb * TY(k2) - wa * TY(k1)) / denom
                                            D2 = (wb * M(k2) - wa * M(k1)) / denom

                                        Case 9
                                            wa = TX(k1)
                                            wb = TX(k2)
                                            denom = wa - wb
                                            F1 = (wa * TY(k2) - wb * TY(k1)) / denom
                                            F2 = (wa * M(k2) - wb * M(k1)) / denom
                                            wb = TX(k0)
                                            denom = wb - wa
                                            D1 = (wb * TY(k1) - wa * TY(k0)) / denom
                                            D2 = (wb * M(k1) - wa * M(k0)) / denom
                                    End Select

                                    ' Case 0 emits nothing. F1, F2, D1 and D2 keep values from an
                                    ' earlier pass and must not be used then.
                                    If caseType <> 0 Then AddContourPoint(F1, F2, D1, D2, VY, levels, plot)

                                Next corner

                            End If
                        Next lev

                    End If

                Next x
            Next y

        End If

    End Sub

    ''' <summary>
    ''' Returns labels(1..labelCount), ascending in both modes.
    ''' </summary>
    Private Sub ComputeLabelValues(ByRef labels() As Double, ByRef plot As ContourPlotType, ByVal minValue As Double, ByVal maxValue As Double, ByRef labelCount As Integer)

        'Purpose: Determine the labels that will appear on the color scale
        'Can also be used to select the contour labels for the inside of the contour plot
        Dim LabelTD As Double
        Dim LabelTL As Double
        Dim LabelMin As Double
        Dim LabelMax As Double
        Dim i1 As Integer
        Dim LabelSpacing As Double
        Dim i2 As Integer
        Dim specType As String

        Dim IndexT() As Integer
        Dim TempLabelArray() As Double
        Dim TempLabelArray2() As Double
        Dim i3 As Integer
        Dim J3 As Integer

        If plot.GradientLegend.LabelType = 0 Then

            'Default number of labels
            labelCount = plot.GradientLegend.LabelNumber

            ReDim labels(labelCount)

            LabelTD = -1.7E+308
            LabelTL = -1.7E+308

            LabelMin = minValue
            LabelMax = maxValue

            If Len(Trim(plot.GradientLegend.LabelNumberMin)) > 0 Then
                LabelTD = SpecialFunctions.ToDouble2(plot.GradientLegend.LabelNumberMin)
                LabelMin = SpecialFunctions.Add(LabelTD, minValue)
            End If

            If Len(Trim(plot.GradientLegend.LabelNumberMax)) > 0 Then
                LabelTL = SpecialFunctions.ToDouble2(plot.GradientLegend.LabelNumberMax)
                LabelMax = SpecialFunctions.CountCombinations(LabelTL, maxValue)
            End If

            LabelSpacing = (LabelMax - LabelMin)

            ' A single label goes to the midpoint. Otherwise the labels include both ends: with
            ' min 0, max 10 and a count of 3, they are 0, 5, 10. A count of 0 leaves only element
            ' 0.
            If labelCount = 1 Then
                labels(1) = LabelMin + LabelSpacing / 2
            Else
                For i1 = 1 To labelCount
                    labels(i1) = LabelMin + LabelSpacing * (i1 - 1) / (labelCount - 1)
                Next i1
            End If

        Else

            Dim Temp1 As String
            Temp1 = plot.GradientLegend.LabelList
            specType = StringTable.ReadString(533686)

            Call SeriesModule.ResolveValueSpec(Temp1, specType, Double.MinValue, Double.MaxValue, labelCount, TempLabelArray, "")

            ReDim IndexT(labelCount)
            ReDim labels(labelCount)
            ReDim TempLabelArray2(labelCount)

            For i2 = 1 To labelCount
                labels(i2) = TempLabelArray(i2)
            Next i2

            ' The copy goes through TempLabelArray2 for the same reason as the level sort, since
            ' an in-place rewrite would overwrite unread values.
            ArraySorter.ArgSortDoubles(labelCount, labels, IndexT)
            For i3 = 1 To labelCount
                TempLabelArray2(i3) = labels(IndexT(i3))
            Next i3

            For J3 = 1 To labelCount
                labels(J3) = TempLabelArray2(J3)
            Next J3
            ReDim IndexT(0)
            ReDim TempLabelArray(0)
            ReDim TempLabelArray2(0)
        End If

    End Sub

    Private Sub AddContourPoint(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal zValue As Double, ByVal levels() As Double, ByRef plot As ContourPlotType)

        Dim groupIdx As Integer
        Dim k As Integer
        Dim xs() As Double
        Dim ys() As Double

        groupIdx = 0
        For k = 1 To plot.PlotData.NumGroups
            ' zValue is copied from levels, so an exact match is expected. With duplicate levels,
            ' the first matching index wins.
            If zValue = levels(k) Then
                groupIdx = k
                Exit For
            End If
        Next k
        If groupIdx = 0 Then
            ' When no level matches, the point falls back to the first or last group.
            If zValue < levels(1) Then
                groupIdx = 1
            Else
                groupIdx = plot.PlotData.NumGroups
            End If
        End If
        ReDim xs(2)
        ReDim ys(2)
        xs(1) = x1
        xs(2) = x2
        ys(1) = y1
        ys(2) = y2
        For k = 1 To 2
            If xs(k) > plot.Axis(2).Ref.Maximum Then
                xs(k) = plot.Axis(2).Ref.Maximum
            ElseIf xs(k) < plot.Axis(2).Ref.Minimum Then
                xs(k) = plot.Axis(2).Ref.Minimum
            End If
            If ys(k) > plot.Axis(0).Ref.Maximum Then
                ys(k) = plot.Axis(0).Ref.Maximum
            ElseIf ys(k) < plot.Axis(0).Ref.Minimum Then
                ys(k) = plot.Axis(0).Ref.Minimum
            End If
        Next k
        Call MergeSegment(xs(1), ys(1), xs(2), ys(2), groupIdx, levels(groupIdx), plot.ContourStyle)

    End Sub

    Private Sub MergeSegment(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal groupNum As Integer, ByVal zValue As Double, ByRef polylines As ContourPolylineSet)

        'Arguments: (x1,y1),(x2,y2) form line segment; groupNum: index of contour level; zValue: value of the level for this segment

        Dim k As Integer
        Dim startSet As Integer
        Dim startMode As MergeMode
        Dim endSet As Integer
        Dim endMode As MergeMode

        For k = 1 To polylines.Count

            With polylines.Groups(k)
                ' Enabled doubles as the closed flag, so only lines still open accept new points.
                If .Enabled = False Then     'Only check active lines

                    'Add endpoint to start
                    If startSet = 0 Then

                        'If endpoint is at start of an active line then
                        If AreEqual(x1, .Values(1)) And AreEqual(y1, .Weights(1)) Then
                            startMode = MergeMode.Solid
                            startSet = k
                        ElseIf AreEqual(x1, .Values(.GroupIndex)) And AreEqual(y1, .Weights(.GroupIndex)) Then
                            startMode = MergeMode.Hatched
                            startSet = k
                        End If

                    End If
                    If endSet = 0 Then

                        'If endpoint is at start of an active line then
                        If AreEqual(x2, .Values(1)) And AreEqual(y2, .Weights(1)) Then
                            endMode = MergeMode.Solid
                            endSet = k
                        ElseIf AreEqual(x2, .Values(.GroupIndex)) And AreEqual(y2, .Weights(.GroupIndex)) Then
                            endMode = MergeMode.Hatched
                            endSet = k
                        End If

                    End If

                    ' The first open line matching each end wins, and later lines are not checked.
                    If startSet > 0 And endSet > 0 Then Exit For

                End If
            End With
        Next k

        'If neither point was associated with an existing set then start a new set
        If startSet = 0 And endSet = 0 Then

            'Create new set and insert it.
            Call AddSegment(groupNum, zValue, polylines)

            'Add start coordinates
            With polylines.Groups(polylines.Count)
                ' Both points use Solid, so x1 is inserted first and then pushed to position 2 by
                ' x2. The new line therefore runs (x2,y2), (x1,y1).
                Call AppendPoint(MergeMode.Solid, x1, y1, .GroupIndex, .Values, .Weights) 'Add starting point (x1,y1)

                'Add end coordinates
                Call AppendPoint(MergeMode.Solid, x2, y2, .GroupIndex, .Values, .Weights) 'Add ending point (x2,y2)
            End With

            'If one of the points was associated with an existing set then
        ElseIf startSet > 0 And endSet = 0 Then

            'Adding end point to the set that holds the start point
            Call AppendPoint(startMode, x2, y2, polylines.Groups(startSet).GroupIndex, polylines.Groups(startSet).Values, polylines.Groups(startSet).Weights)

        ElseIf startSet = 0 And endSet > 0 Then

            'Adding start point to the set that holds the end point
            Call AppendPoint(endMode, x1, y1, polylines.Groups(endSet).GroupIndex, polylines.Groups(endSet).Values, polylines.Groups(endSet).Weights)

        ElseIf startSet > 0 And endSet > 0 Then

            'If same start and end set or IDs are same then we have a closed loop,
            'in which case we just set the closed flag for this set.
            If startSet = endSet Then 'Closed Set

                'Set closed flag
                polylines.Groups(startSet).Enabled = True
            Else 'Different sets must be combined.

                ' The modes tell which end of each of the two lines was matched.
                Call MergePolylines(startSet, startMode, endSet, endMode, polylines)

            End If
        End If

    End Sub

    ''' <summary>
    ''' Arrays are 1-based and pointCount grows by one per call. Solid shifts every point right, so
    ''' each insert at the start costs one move per existing point.
    ''' </summary>
    Private Sub AppendPoint(ByVal mode As MergeMode, ByVal x As Double, ByVal y As Double, ByRef pointCount As Integer, ByRef xs() As Double, ByRef ys() As Double)

        'Purpose: This is a common routine for adding and inserting nodes into a set
        'Arguments: mode: If Solid then insert the new node at the start of the set, otherwise add it at the end
        Dim k As Integer

        pointCount += 1

        ' The resize must come before the shift so that slot pointCount exists.
        ReDim Preserve xs(pointCount)

        ReDim Preserve ys(pointCount)

        If mode = MergeMode.Solid Then 'Insert x,y into the beginning of the set
            For k = pointCount To 2 Step -1
                xs(k) = xs(k - 1) 'New node one less than last on array
                ys(k) = ys(k - 1)
            Next k
            xs(1) = x
            ys(1) = y
        Else 'Insert a new node at the end of the set
            xs(pointCount) = x
            ys(pointCount) = y
        End If

    End Sub

    ''' <summary>
    ''' Adds an empty line tagged with its group and level. The caller then adds its first two
    ''' points.
    ''' </summary>
    Private Sub AddSegment(ByVal groupNum As Integer, ByVal zValue As Double, ByRef polylines As ContourPolylineSet)

        'Purpose: Create new set and insert it after the last set.
        polylines.Count = (polylines.Count) + 1
        ReDim Preserve polylines.Groups(polylines.Count)

        polylines.Groups(polylines.Count).Kind = groupNum
        polylines.Groups(polylines.Count).Level = zValue

    End Sub

End Module
End Namespace
