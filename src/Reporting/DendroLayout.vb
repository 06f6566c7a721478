' Computes where axes, titles, legend bands and axis text go on a chart whose plot area is bounded
' by three coordinates per axis (CRT.FXL, FXM, FXH and FYL, FYM, FYH), and uses a System.Drawing
' Graphics for all measuring and drawing. A caller first settles each axis's range and label list
' with ScaleAxis and ApplyNiceRangeToAxes; ScaleAxis also fills the LabWidth and LabHeight that
' the extent-measuring routines read. ArrangeAxes then stacks margins, titles, legend bands, label
' space, the axis lines and the data height along one dimension, and writes every resulting
' position back into the structure it is given. FixDensityDataLoc and DrawAxisLabels choose an
' arrangement of the bounds by a layout number and turn them into segment endpoints and text
' positions. All layout state lives in the ByRef structures passed in.
Namespace Reporting
''' <summary>
''' The module declares no fields, so each routine works only on its arguments and on the other
''' modules it calls.
''' </summary>
Module DendroLayout

    ' ===================================================================================
    ' Fix the density plot dimensions for the margins and layout: width, height, axes, labels, titles, etc.
    Public Sub ArrangeAxes(ByRef iDim0 As Integer, ByRef iDim1 As Integer, _
                           ByRef g As PlotStructures.DblDendroStructure, ByRef grDen As Graphics)

        ' Moves a running cursor, g.Meta.AxisLoc(iDim0), from the leading margin through the
        ' leading titles, an optional g.GL band, the leading legend, label room and the axis line
        ' to the start of the data. It then sets AxisLoc(iDim1) to the end of the data and moves a
        ' second cursor, i2, past the trailing axis, labels, band, legend and titles to
        ' g.Meta.Bottom. iDim0 indexes the leading slot and iDim1 the trailing slot of each
        ' two-slot array. Label locals left at 0 by VB's default initialisation add nothing when
        ' no labels are active.
        Dim iDenHt As Integer, iHetHt As Integer, iDenAbove As Integer, iHetAbove As Integer
        Dim iDenBelow As Integer, iHetBelow As Integer, iLabHt As Integer
        Dim i1 As Integer, i2 As Integer, i4 As Integer, iLay As Integer
        Dim iSubTrace As Integer
        Dim bLabs As Boolean

        ' iPlot keeps the start of the whole drawing, while AxisLoc becomes the cursor that every
        ' later block advances.
        g.Meta.iPlot(iDim0) = g.PlotData.Margin(iDim0)             ' V left of plot region
        g.Meta.AxisLoc(iDim0) = g.PlotData.Margin(iDim0)  ' H top of plot region

        ' Add in titles next
        PlotFormFactory.LayoutTextLine(g.Meta.AxisLoc(iDim0), g.Meta.Title1(iDim0), grDen, g.Labs.Title1(iDim0)) ' top course
        ' Both title calls receive the cursor itself, so any advance made by the first call moves
        ' the start of the second.
        PlotFormFactory.LayoutTextLine(g.Meta.AxisLoc(iDim0), g.Meta.Title2(iDim0), grDen, g.Labs.Title2(iDim0)) ' bottom course

        ' ------------------------------------------------------------------------
        ' Add Gradient Legend - Vertical Dendrogram - ABOVE
        ' ------------------------------------------------------------------------
        If (g.GL.ShowGradientLegend <> 0) Then
            ' Only Location 2 reserves leading-side room. Location 3 is handled after the trailing
            ' axis, and any other value reserves nothing in this routine.
            If (g.GL.Location = 2) Then
                If (g.GL.ShowTitle <> 0) Then
                    ' The title height is measured again on each call. It is only added to the
                    ' cursor when ShowTitle is nonzero, so a value left over from an earlier call
                    ' is never used.
                    g.GL.TitleMaxHeight = PlotFormFactory.MeasureTextHeight(0, g.GL.Title, grDen)
                End If
                If (g.GL.ShowLabels <> 0) Then
                    ' CInt rounds half to even, so a LabelMaxHeight of 12.5 reserves 12 pixels.
                    ' When labels are hidden, iLabHt stays 0 and every use of it is skipped.
                    iLabHt = CInt(g.GL.LabelMaxHeight)
                End If
                ' From the outside in, the order is: outside margin, title (locations 0 and 2),
                ' labels (0 and 2), colour band, labels (1), title (1), inside margin. For
                ' example, a cursor at 30 with MarginOutside 5, a location-0 title (MarginTitle 4,
                ' height 12), no labels, Width 20 and MarginInside 6 gives TitleLeft 35, Top 51
                ' and a final cursor of 77.
                g.Meta.AxisLoc(iDim0) += g.GL.MarginOutside
                If (g.GL.ShowTitle <> 0) And (g.GL.TitleLocation = 2 Or g.GL.TitleLocation = 0) Then
                    ' TitleLeft takes the cursor before MarginTitle is added, so the recorded
                    ' title start comes ahead of its margin. LabelLeft below is recorded after its
                    ' margin.
                    g.GL.TitleLeft = g.Meta.AxisLoc(iDim0)
                    g.Meta.AxisLoc(iDim0) += g.GL.MarginTitle
                    g.Meta.AxisLoc(iDim0) += g.GL.TitleMaxHeight
                End If
                If (g.GL.ShowLabels <> 0) And (g.GL.LabelLocation = 2 Or g.GL.LabelLocation = 0) Then
                    g.Meta.AxisLoc(iDim0) += g.GL.MarginTickLabels
                    g.GL.LabelLeft = g.Meta.AxisLoc(iDim0)
                    g.Meta.AxisLoc(iDim0) += iLabHt
                End If
                ' Color Section
                g.GL.Top = g.Meta.AxisLoc(iDim0)
                ' Width is the thickness of the band along this dimension, not a length across it.
                g.Meta.AxisLoc(iDim0) += g.GL.Width
                ' Location 1 puts labels and title after the band, on the side nearer the data.
                If (g.GL.ShowLabels <> 0) And (g.GL.LabelLocation = 1) Then ' Label on TOP
                    g.Meta.AxisLoc(iDim0) += g.GL.MarginTickLabels
                    g.GL.LabelLeft = g.Meta.AxisLoc(iDim0)
                    g.Meta.AxisLoc(iDim0) += iLabHt
                End If
                If (g.GL.ShowTitle <> 0) And (g.GL.TitleLocation = 1) Then ' Title on TOP
                    g.Meta.AxisLoc(iDim0) += g.GL.MarginTitle
                    g.GL.TitleLeft = g.Meta.AxisLoc(iDim0)
                    g.Meta.AxisLoc(iDim0) += g.GL.TitleMaxHeight
                End If
                ' MarginInside is the gap between the band and whatever block follows it.
                g.Meta.AxisLoc(iDim0) += g.GL.MarginInside
            End If
        End If

        ' Add in legend top
        If (g.Legend.ShowLegend <> 0) And (g.Legend.Inside = 0) Then
            ' Legend positions 0, 1, 2, 13 and 14 take room on the leading side, and positions 3,
            ' 4, 5, 15 and 16 take room on the trailing side further down. Any other position, or
            ' a legend with Inside nonzero, reserves no room here.
            Select Case g.Legend.Position
                Case 0, 1, 2, 13, 14
                    ' Legend.Top is set after the leading legend margin. The legend height and the
                    ' trailing legend margin are then added together.
                    g.Meta.AxisLoc(iDim0) += g.Legend.Margin(iDim0)
                    g.Legend.Top = g.Meta.AxisLoc(iDim0)
                    g.Meta.AxisLoc(iDim0) += (g.Legend.Height + g.Legend.Margin(iDim1))
            End Select
        End If


        '   -----------------------------------------------------------
        '   Check if there are refs with labels to the outside. If so, increase
        '   the vertical positions to put all labels on plot area
        '   1 = left, 0 = right
        '   -----------------------------------------------------------
        g.Parms.VMinInc0 = 0
        ' These increments are reset on every call, so a layout with no active labels or refs adds
        ' nothing in the layout 1, 3, 6, 7 shift below.
        g.Parms.VMaxInc1 = 0
        g.Parms.VMaxRefInc = 0
        bLabs = False
        ' The adjustment is turned on if any one of the four label or ref switches on the HtDen
        ' and HtHet axes is nonzero.
        If (g.Axis(g.Parms.HtDen).Label.Active <> 0) Then bLabs = True         ' turn on adjustment
        If (g.Axis(g.Parms.HtHet).Label.Active <> 0) Then bLabs = True         ' turn on adjustment
        If (g.Axis(g.Parms.HtDen).Ref.Active <> 0) Then bLabs = True         ' turn on adjustment
        If (g.Axis(g.Parms.HtHet).Ref.Active <> 0) Then bLabs = True         ' turn on adjustment

        ' iSubTrace selects whose sizes are stacked below the trailing axis for layouts 0, 2, 4
        ' and 5: 0 selects the HtDen label and ref, 1 selects the HtHet ones.
        iSubTrace = 0
        ' These are cleared here because MeasureRefLabelExtent only sets them inside the bLabs
        ' branch. Without this, values from an earlier layout would remain.
        g.Parms.RefLabIncHtDen = 0
        g.Parms.RefLabIncHtHet = 0

        If (bLabs) Then
            ' Find min and max space needed for labels
            Call MeasureTextLineExtent(1, g.Axis(g.Parms.HtDen).Label, grDen, iDenAbove, iDenHt, iDenBelow)
            ' Both labels are measured as type 1, which takes YMax for most rotations and YMin for
            ' rotation 3. An inactive label returns three zeros.
            Call MeasureTextLineExtent(1, g.Axis(g.Parms.HtHet).Label, grDen, iHetAbove, iHetHt, iHetBelow)
            ' VMinInc0 combines the two leading margins through
            ' SpecialFunctions.CountCombinations. VMaxInc1 combines the two full extents (margin
            ' above + size + margin below) through SpecialFunctions.Add.
            g.Parms.VMinInc0 = SpecialFunctions.CountCombinations(iDenAbove, iHetAbove)
            g.Parms.VMaxInc1 = SpecialFunctions.Add(iDenAbove + iDenHt + iDenBelow, iHetAbove + iHetHt + iHetBelow)
            ' Type 3 counts the label height for rotation 0 and the width for ±90, plus both
            ' margins. An inactive ref gives 0.
            Call MeasureRefLabelExtent(3, g.Axis(g.Parms.HtDen).Ref, g.Parms.RefLabIncHtDen)
            Call MeasureRefLabelExtent(3, g.Axis(g.Parms.HtHet).Ref, g.Parms.RefLabIncHtHet)
            ' Only the HtDen ref side has the outside tick length added before the two sides are
            ' combined.
            g.Parms.VMaxRefInc = SpecialFunctions.Add(g.Parms.RefLabIncHtDen + g.Parms.HOutsideTickLength, g.Parms.RefLabIncHtHet)
            ' i1 and i2 are the full room each side needs. For example, HtDen 2+14+2 with ref 20
            ' and tick 5 gives i1 = 43, and HtHet 2+14+2 with ref 30 gives i2 = 48, so iSubTrace
            ' becomes 1.
            i1 = iDenAbove + iDenHt + iDenBelow + g.Parms.RefLabIncHtDen + g.Parms.HOutsideTickLength
            i2 = iHetAbove + iHetHt + iHetBelow + g.Parms.RefLabIncHtHet
            ' A tie also selects 1, the HtHet sizes.
            If (i1 > i2) Then '  below highest
                iSubTrace = 0
            Else      ' go to top
                iSubTrace = 1
            End If          ' below/top
        End If          ' End of label adjust

        ' Layouts 1, 3, 6 and 7 reserve label and ref room on the leading side, before the axis
        ' line. Layouts 0, 2, 4 and 5 reserve it after the trailing axis instead.
        Select Case g.Parms.iLayOut
            Case 1, 3, 6, 7                                             ' Horizontally Rotated and skew - shift with labels
                ' The label position is offset from the cursor by the combined leading margin,
                ' before the full label and ref extents are added.
                g.Meta.AxisLabelLoc(iDim0) = g.Meta.AxisLoc(iDim0) + g.Parms.VMinInc0
                g.Meta.AxisLoc(iDim0) += g.Parms.VMaxInc1
                g.Meta.AxisLoc(iDim0) += g.Parms.VMaxRefInc
        End Select
        ' Half the stroke width is added before AxisLineLoc is recorded, so the recorded value is
        ' the centre of the line and its leading half lies clear of the blocks before it.
        If g.Axis(iDim0).Line.Active <> 0 Then
            g.Meta.AxisLoc(iDim0) += g.Axis(iDim0).Line.Group(0).Style.Width / 2
        End If
        g.Meta.AxisLineLoc(iDim0) = g.Meta.AxisLoc(iDim0)
        ' The iExtend(iDim1) gap between the axis line and the data start is added here and again
        ' after the trailing axis line.
        g.Meta.AxisLoc(iDim0) += g.Meta.iExtend(iDim1)
        ' LegendTop is measured from the data start, using the legend label margins for its
        ' current LayType plus a spacing figure from AxisScaling for its font size.
        iLay = g.Legend.Label.LayType
        g.Meta.LegendTop = g.Meta.AxisLoc(iDim0) + g.Legend.Label.MarginAbove(iLay) + g.Legend.Label.MarginBelow(iLay)
        g.Meta.LegendTop += AxisScaling.GetSpacingFactor(g.Legend.Label.Font.Size)
        ' The top label positions count back from the data start by height, margin below, ref room
        ' and (HtDen only) tick length. With no active labels, each equals the data start less
        ' only the ref room and tick length.
        g.Parms.LabelLocHtDenTop = g.Meta.AxisLoc(iDim0) - iDenHt - iDenBelow - g.Parms.RefLabIncHtDen - g.Parms.HOutsideTickLength
        g.Parms.LabelLocHtHetTop = g.Meta.AxisLoc(iDim0) - iHetHt - iHetBelow - g.Parms.RefLabIncHtHet
        ' AxisLoc(iDim1) becomes the trailing edge of the data, DataHeight beyond its start. From
        ' here on, i2 carries the trailing cursor.
        g.Meta.AxisLoc(iDim1) = g.Meta.AxisLoc(iDim0) + g.PlotData.DataHeight

        ' i2 starts at the data end, and the iExtend gap is added before the trailing axis line.
        i2 = g.Meta.AxisLoc(iDim1)  '  start plot line bottom
        i4 = 23
        ' ReDim without Preserve clears AxisBottom and sizes it to indices 0 through 23. Only
        ' index 1 is written in this routine.
        ReDim g.Plot.AxisBottom(i4)
        i2 += g.Meta.iExtend(iDim1)
        g.Plot.AxisBottom(1) = i2          '  calculate point and save for plotting
        ' AxisLineLoc(iDim1) is recorded before the half width is added. As on the leading side,
        ' it marks the line centre, and the half stroke lies beyond it.
        g.Meta.AxisLineLoc(iDim1) = i2
        If (g.Axis(g.Parms.HtDen).Line.Active <> 0) Then
            i2 += g.Axis(g.Parms.HtDen).Line.Group(0).Style.Width / 2
            g.Plot.AxisBottom(1) = i2          '  calculate point and save for plotting
        End If
        ' For these layouts the label position sits just past the trailing axis line, and the room
        ' for the side chosen by iSubTrace is then stacked on top of it.
        Select Case g.Parms.iLayOut
            Case 0, 2, 4, 5  ' Axis label below bottom label
                g.Meta.AxisLabelLoc(iDim1) = i2
                ' Only the HtDen branch includes the tick length. Both branches use margin slot 0
                ' rather than the label's LayType. For example, iSubTrace 1 with ref 30, margins 2
                ' and 2 and height 14 moves i2 from 100 to 148.
                If (iSubTrace = 0) Then
                    i2 += g.Parms.HOutsideTickLength
                    i2 += g.Parms.RefLabIncHtDen
                    i2 += g.Axis(g.Parms.HtDen).Label.MarginAbove(0)
                    i2 += iDenHt
                    i2 += g.Axis(g.Parms.HtDen).Label.MarginBelow(0)
                Else
                    i2 += g.Parms.RefLabIncHtHet
                    i2 += g.Axis(g.Parms.HtHet).Label.MarginAbove(0)
                    i2 += iHetHt
                    i2 += g.Axis(g.Parms.HtHet).Label.MarginBelow(0)
                End If
        End Select

        ' ------------------------------------------------------------------------
        ' Add Gradient Legend - Vertical Dendrogram - BELOW
        ' ------------------------------------------------------------------------
        i4 = 0
        ' In the trailing band, i2 advances through every piece. AxisLoc(iDim1) skips the band
        ' width and the outside margin. i4 counts the same pieces that AxisLoc(iDim1) gains here
        ' when the label location is 0, 1 or 2, so subtracting i4 at the end takes the label
        ' positions back to where they were before the band.
        If (g.GL.ShowGradientLegend <> 0) And (g.GL.Location = 3) Then
            If (g.GL.ShowTitle <> 0) Then
                g.GL.TitleMaxHeight = PlotFormFactory.MeasureTextHeight(0, g.GL.Title, grDen)
            End If
            If (g.GL.ShowLabels <> 0) Then
                iLabHt = CInt(g.GL.LabelMaxHeight)
            End If
            ' The inside margin comes first on this side because the band is placed outward from
            ' the data.
            g.Meta.AxisLoc(iDim1) += g.GL.MarginInside
            i2 += g.GL.MarginInside
            i4 += g.GL.MarginInside
            If (g.GL.ShowTitle <> 0) And (g.GL.TitleLocation = 1) Then  ' On Top of scheme
                ' As on the leading side, TitleLeft is taken before MarginTitle is added.
                g.GL.TitleLeft = i2
                g.Meta.AxisLoc(iDim1) += g.GL.MarginTitle
                i2 += g.GL.MarginTitle
                g.Meta.AxisLoc(iDim1) += g.GL.TitleMaxHeight
                i2 += g.GL.TitleMaxHeight
                i4 += g.GL.TitleMaxHeight + g.GL.MarginTitle
            End If
            ' Labels at location 1 sit between the title at location 1 and the band.
            If (g.GL.ShowLabels <> 0) And (g.GL.LabelLocation = 1) Then  ' On Top of scheme
                g.Meta.AxisLoc(iDim1) += g.GL.MarginTickLabels
                i2 += g.GL.MarginTickLabels
                g.GL.LabelLeft = i2
                g.Meta.AxisLoc(iDim1) += iLabHt
                i2 += iLabHt
            End If
            ' Color Section
            g.GL.Top = i2
            ' Only i2 grows by the band width, which keeps AxisLoc(iDim1) in step with i4.
            i2 += g.GL.Width
            ' i4 gains the label room whenever labels are shown, whatever their location. The
            ' AxisLoc(iDim1) updates inside this block run only for locations 0 and 2, and
            ' location-1 labels were added above.
            If (g.GL.ShowLabels <> 0) Then
                If (g.GL.LabelLocation = 2 Or g.GL.LabelLocation = 0) Then
                    g.Meta.AxisLoc(iDim1) += g.GL.MarginTickLabels
                    g.GL.LabelLeft = i2 + g.GL.MarginTickLabels
                    g.Meta.AxisLoc(iDim1) += iLabHt
                    i2 += g.GL.MarginTickLabels + iLabHt
                End If
                i4 += iLabHt + g.GL.MarginTickLabels
            End If
            ' Title locations 0 and 2 put the title after the band, furthest from the data.
            If (g.GL.ShowTitle <> 0) And (g.GL.TitleLocation = 2 Or g.GL.TitleLocation = 0) Then
                i2 += g.GL.MarginTitle
                g.Meta.AxisLoc(iDim1) += g.GL.MarginTitle
                g.GL.TitleLeft = i2
                g.Meta.AxisLoc(iDim1) += g.GL.TitleMaxHeight
                i2 += g.GL.TitleMaxHeight
                i4 += g.GL.MarginTitle + g.GL.TitleMaxHeight
            End If
            ' The outside margin ends the band on i2 only.
            i2 += g.GL.MarginOutside
        End If

        ' Add in legend bottom
        If (g.Legend.ShowLegend <> 0) And (g.Legend.Inside = 0) Then
            ' These positions mirror the leading-side list: legend margin, then Top, then height
            ' plus trailing margin.
            Select Case g.Legend.Position
                Case 3, 4, 5, 15, 16
                    i2 += g.Legend.Margin(iDim0)
                    g.Legend.Top = i2
                    i2 += (g.Legend.Height + g.Legend.Margin(iDim1))
            End Select
        End If

        ' Add in titles
        PlotFormFactory.LayoutTextLine(i2, g.Meta.Title1(iDim1), grDen, g.Labs.Title1(iDim1))
        ' The trailing titles advance from the end of the band and legend, using the i2 cursor.
        PlotFormFactory.LayoutTextLine(i2, g.Meta.Title2(iDim1), grDen, g.Labs.Title2(iDim1))
        ' iPlot(iDim1) marks the end of the drawn content. Bottom below adds the trailing page
        ' margin; for example, i2 300 and Margin 10 give Bottom 310.
        g.Meta.iPlot(iDim1) = i2 ' bot end

        ' For example, AxisLoc(iDim1) 400 after a band that added 40, with i4 40, iDenAbove 2, ref
        ' 20 and tick 5, gives 360 + 27 = 387.
        g.Parms.LabelLocHtDenBot = g.Meta.AxisLoc(iDim1) + iDenAbove + g.Parms.RefLabIncHtDen - i4 + g.Parms.HOutsideTickLength
        ' The HtHet position follows the same pattern without the tick length.
        g.Parms.LabelLocHtHetBot = g.Meta.AxisLoc(iDim1) + iHetAbove + g.Parms.RefLabIncHtHet - i4

        g.Meta.Bottom = i2 + g.PlotData.Margin(iDim1)
    End Sub

    ' ===================================================================================
    ' Adjust by Dendrogram rotation for Density plot data points: DensityLine
    Private Sub FixDensityDataLoc(ByVal iDenWhichAx As Integer, ByVal dDen2ndAxPos As Double, ByVal dDenMaxPct As Double, _
                                  ByVal CRT As PlotStructures.DendroBndsType, _
                                  ByRef p0 As PlotStructures.DendroPoints, ByRef p1 As PlotStructures.DendroPoints, _
                                  ByRef p2 As PlotStructures.DendroPoints, ByRef p3 As PlotStructures.DendroPoints)
        ' Fills four point records from the bounds CRT according to which of four arrangements
        ' iDenWhichAx selects (0/4, 1/6, 2/5, 3/7). p0 and p1 hold a fixed x, and p2 and p3 hold a
        ' fixed y. Each CInt rounds half to even, so a bound of 120.5 becomes 120. Any other
        ' iDenWhichAx leaves the records as passed, and the slope step at the end still runs on
        ' whatever PosStart and PosEnd they hold.
        Select Case iDenWhichAx
            ' p0 runs at FXM from FYM to FYH with iFlip 1, and its range goes toward FXH. p3 lies
            ' along FYM from FXL to FXM with iFlip 0, and its base is at FYL.
            Case 0, 4                                                     '  main axis on top or left of dendrogram
                p0.x0 = CInt(CRT.FXM)
                p0.x1 = CInt(CRT.FXM)
                p0.y0 = CInt(CRT.FYM)
                p0.y1 = CInt(CRT.FYH)
                p0.PosStart = CInt(CRT.FYM)
                p0.PosEnd = CInt(CRT.FYH)
                p0.BasePos = CInt(CRT.FXH)
                p0.iFlip = 1
                p0.RangeStart = CInt(CRT.FXM)
                p0.RangeEnd = CInt(CRT.FXH)

                ' p1 and p2 receive only endpoints. The slope step below does not use them.
                p1.x0 = CInt(CRT.FXH)
                p1.x1 = CInt(CRT.FXH)
                p1.y0 = CInt(CRT.FYM)
                p1.y1 = CInt(CRT.FYH)

                p2.x0 = CInt(CRT.FXL)
                p2.x1 = CInt(CRT.FXM)
                p2.y0 = CInt(CRT.FYL)
                p2.y1 = CInt(CRT.FYL)

                p3.x0 = CInt(CRT.FXL)
                p3.x1 = CInt(CRT.FXM)
                p3.y0 = CInt(CRT.FYM)
                p3.y1 = CInt(CRT.FYM)
                p3.PosStart = CInt(CRT.FXM)
                p3.PosEnd = CInt(CRT.FXL)
                p3.BasePos = CInt(CRT.FYL)
                p3.iFlip = 0
                p3.RangeStart = CInt(CRT.FYM)
                p3.RangeEnd = CInt(CRT.FYL)
            ' This matches 0/4 except that the y span switches from FYH to FYL for p0 and p1, p2
            ' sits on FYM, and p3 sits on FYH with iFlip 1.
            Case 1, 6                                                     '  secondary axis on top or left 
                p0.x0 = CInt(CRT.FXM)
                p0.x1 = CInt(CRT.FXM)
                p0.y0 = CInt(CRT.FYM)
                p0.y1 = CInt(CRT.FYL)
                p0.PosStart = CInt(CRT.FYM)
                p0.PosEnd = CInt(CRT.FYL)
                p0.BasePos = CInt(CRT.FXH)
                p0.iFlip = 1
                p0.RangeStart = CInt(CRT.FXM)
                p0.RangeEnd = CInt(CRT.FXH)

                p1.x0 = CInt(CRT.FXH)
                p1.x1 = CInt(CRT.FXH)
                p1.y0 = CInt(CRT.FYM)
                p1.y1 = CInt(CRT.FYL)

                p2.x0 = CInt(CRT.FXL)
                p2.x1 = CInt(CRT.FXM)
                p2.y0 = CInt(CRT.FYM)
                p2.y1 = CInt(CRT.FYM)

                p3.x0 = CInt(CRT.FXL)
                p3.x1 = CInt(CRT.FXM)
                p3.y0 = CInt(CRT.FYH)
                p3.y1 = CInt(CRT.FYH)
                p3.PosStart = CInt(CRT.FXM)
                p3.PosEnd = CInt(CRT.FXL)
                p3.BasePos = CInt(CRT.FYH)
                p3.iFlip = 1
                p3.RangeStart = CInt(CRT.FYM)
                p3.RangeEnd = CInt(CRT.FYH)
            ' The mirror image of 0/4 in x: p0 is at FXL with iFlip 0 and a range toward FXM, and
            ' p2 and p3 span FXM to FXH.
            Case 2, 5                                                     '  main axis on bottom or right    
                p0.x0 = CInt(CRT.FXL)
                p0.x1 = CInt(CRT.FXL)
                p0.y0 = CInt(CRT.FYM)
                p0.y1 = CInt(CRT.FYH)
                p0.PosStart = CInt(CRT.FYM)
                p0.PosEnd = CInt(CRT.FYH)
                p0.BasePos = CInt(CRT.FXL)
                p0.iFlip = 0
                p0.RangeStart = CInt(CRT.FXL)
                p0.RangeEnd = CInt(CRT.FXM)

                p1.x0 = CInt(CRT.FXM)
                p1.x1 = CInt(CRT.FXM)
                p1.y0 = CInt(CRT.FYM)
                p1.y1 = CInt(CRT.FYH)

                p2.x0 = CInt(CRT.FXM)
                p2.x1 = CInt(CRT.FXH)
                p2.y0 = CInt(CRT.FYL)
                p2.y1 = CInt(CRT.FYL)

                p3.x0 = CInt(CRT.FXM)
                p3.x1 = CInt(CRT.FXH)
                p3.y0 = CInt(CRT.FYM)
                p3.y1 = CInt(CRT.FYM)
                p3.PosStart = CInt(CRT.FXM)
                p3.PosEnd = CInt(CRT.FXH)
                p3.BasePos = CInt(CRT.FYL)
                p3.iFlip = 0
                p3.RangeStart = CInt(CRT.FYM)
                p3.RangeEnd = CInt(CRT.FYL)
            ' The mirror image of 1/6 in x: p0 is at FXL from FYM to FYL, and p3 lies on FYH from
            ' FXM to FXH with iFlip 1.
            Case 3, 7                                                     '  secondary axis on bottom or right           
                p0.x0 = CInt(CRT.FXL)
                p0.x1 = CInt(CRT.FXL)
                p0.y0 = CInt(CRT.FYM)
                p0.y1 = CInt(CRT.FYL)
                p0.PosStart = CInt(CRT.FYM)
                p0.PosEnd = CInt(CRT.FYL)
                p0.BasePos = CInt(CRT.FXL)
                p0.iFlip = 0
                p0.RangeStart = CInt(CRT.FXL)
                p0.RangeEnd = CInt(CRT.FXM)

                p1.x0 = CInt(CRT.FXM)
                p1.x1 = CInt(CRT.FXM)
                p1.y0 = CInt(CRT.FYM)
                p1.y1 = CInt(CRT.FYL)

                p2.x0 = CInt(CRT.FXM)
                p2.x1 = CInt(CRT.FXH)
                p2.y0 = CInt(CRT.FYM)
                p2.y1 = CInt(CRT.FYM)

                p3.x0 = CInt(CRT.FXM)
                p3.x1 = CInt(CRT.FXH)
                p3.y0 = CInt(CRT.FYH)
                p3.y1 = CInt(CRT.FYH)
                p3.PosStart = CInt(CRT.FXM)
                p3.PosEnd = CInt(CRT.FXH)
                p3.BasePos = CInt(CRT.FYH)
                p3.iFlip = 1
                p3.RangeStart = CInt(CRT.FYM)
                p3.RangeEnd = CInt(CRT.FYH)
        End Select

        ' Set DENSITY PLOT HEIGHTS
        Call ChartRenderer2.ComputeSlopeIntercept(dDen2ndAxPos, dDenMaxPct, p3.PosStart, p3.PosEnd, p3.Slope, p3.Intercept)
        ' p3 and p0 each pass dDen2ndAxPos and dDenMaxPct with their own PosStart and PosEnd to
        ' ChartRenderer2.ComputeSlopeIntercept, which writes their Slope and Intercept. The order
        ' of the two calls does not matter because neither reads the other's record.
        Call ChartRenderer2.ComputeSlopeIntercept(dDen2ndAxPos, dDenMaxPct, p0.PosStart, p0.PosEnd, p0.Slope, p0.Intercept)
    End Sub

    ' ==================================================================================
    ' Picks the first or second pair of values, rounded, by the axis dimension
    ' ==================================================================================
    Public Sub AssignRoundedPair(ByVal iDim As Integer, ByVal dH0 As Double, ByVal dH1 As Double, _
                                 ByVal dV0 As Double, ByVal dV1 As Double, ByRef x1 As Integer, ByRef y1 As Integer)
        ' CInt rounds half to even, so 2.5 becomes 2 and 3.5 becomes 4. An iDim other than 0 or 1
        ' leaves x1 and y1 unchanged.
        Select Case iDim
            Case 0
                x1 = CInt(dH0)
                y1 = CInt(dH1)
            Case 1
                x1 = CInt(dV0)
                y1 = CInt(dV1)
        End Select
    End Sub

    ' ===================================================================================
    ' Draw a text line in its box when it is active and has text
    Public Sub DrawTextLineIfVisible(ByVal iX0 As Integer, ByVal iY0 As Integer, ByVal iX1 As Integer, ByVal iY1 As Integer, _
                                     ByVal iPos As Integer, ByVal iJust As Integer, _
                                     ByRef MyText As LegendStructures.TextLineStructure, ByRef grDen As Graphics)
        ' Nothing is drawn when the text is empty or Nothing (VB's Len returns 0 for both) or when
        ' Active is not set. The box, position and justification are passed through unchanged.
        If Len(MyText.Text) > 0 And MyText.Active Then
            PlotFormFactory.DrawTextInBox(MyText, iX0, iY0, iX1, iY1, iPos, iJust, grDen)
        End If
    End Sub

    ' ===================================================================================
    ' Draw a text line, vertical or at its rotation angle
    Public Sub DrawRotatedTextLine(ByVal iX As Integer, ByVal iY As Integer, ByVal iWd As Integer, ByVal iHt As Integer, _
                                   ByVal MyText As LegendStructures.TextLineStructure, ByRef grDen As Graphics)
        ' Uses the rotation stored for the text's current LayType.
        If Len(MyText.Text) > 0 And MyText.Active Then
            Dim iLay As Integer = MyText.LayType
            Dim iRot As Integer = MyText.Rotation(iLay)
            ' Rotation 3 calls DrawTextInBox with iX as all four box coordinates, iY as the
            ' position and justification 3. Every other rotation uses the angle routine with the
            ' iWd by iHt box.
            If (iRot = 3) Then     ' vertical
                PlotFormFactory.DrawTextInBox(MyText, iX, iX, iX, iX, iY, 3, grDen)
            Else
                PlotFormFactory.DrawTextAtAngle(MyText, iX, iY, iWd, iHt, grDen)
            End If
        End If
    End Sub

    ' ===================================================================================
    Public Sub DrawAxisLabels(ByRef iDim0 As Integer, ByVal CRT As PlotStructures.DendroBndsType, _
                              ByVal VtoDen_DataMax As Double, ByVal iTotN As Integer, _
                              ByRef raLabels() As String, ByRef VDataAxp As LegendStructures.AxisParmsType, _
                              ByRef HAxp As LegendStructures.AxisParmsType, ByRef MetG As LegendStructures.MetaType, _
                              ByRef G As PlotStructures.DblDendroParmsStructure, ByRef grDen As Graphics)

        ' Chooses, by G.iLayOut, which bounds give the axis span, the cross position and the
        ' category span, together with offsets and sign factors. It then draws reference labels at
        ' each value's fraction of the reference range, followed by the category labels in
        ' raLabels, centred in iTotN equal slots. iDim0 0 places labels along the x bounds, and
        ' iDim0 1 along the y bounds.
        Dim MinorDirHt As Integer = 0, MinorDirWd As Integer = 0
        Dim iOffY As Integer
        Dim HtDen As Integer, HtHet As Integer, VtDen As Integer, VtHet As Integer
        Dim Height As Double = 0, HtD As Double, DenHt As Double = 0, BackHt As Double = 0
        Dim AxBeg As Double = 0, BackBeg As Double = 0, DenBeg As Double = 0, Beg2 As Double = 0
        Dim AxEnd As Double = 0, BackEnd As Double = 0, DenEnd As Double = 0, End2 As Double = 0
        Dim sFormat As String
        Dim iFontSz2 As Integer
        Dim HtoDensp As Double, Spacing As Double
        Dim iCh As Integer = 0
        Dim Level1 As Integer
        Dim BackMinPlot As Double = 0, BackMaxPlot As Double = 0
        Dim OffH1 As Double, OffH2 As Double, OffV1 As Double, OffV2 As Double
        Dim iFlipH As Integer, iFlipV As Integer
        Dim sRefStr As String = StringTable.ReadString(50523)
        iFlipH = 0
        iFlipV = 0
        OffH2 = 0
        OffH1 = 0
        OffV2 = 0
        OffV1 = 0
        Dim j As Integer, HalfL As Integer, iTickStatus As Integer
        Dim VtoDensp As Double = 1
        HtoDensp = 1

        ' The four axis indices are taken from G and compared with each axis's WhichAxis to decide
        ' which margins and offsets apply.
        VtDen = G.VtDen                  ' Assume left, right layout
        VtHet = G.VtHet
        HtDen = G.HtDen
        HtHet = G.HtHet

        Select Case G.iLayOut
            Case 0  ' Horizontal L-R
                VtDen = G.VtDen
                VtHet = G.VtHet
                HtDen = G.HtDen
                HtHet = G.HtHet
            Case 1 ' Rotate 90 L-R
            Case 2 ' Rotate -90 L-R
            Case 3 ' Both rotate horiz L-R
            Case 4 ' Horizontal L-R
            Case 5 ' Rotate -90 L-R
            Case 6 ' Rotate 90 L-R
            Case 7 ' Both rotate horiz L-R
        End Select

        Dim jfx2 As Double = 0, jfx1 As Double = 0, Begin As Double, jfy2 As Double = 0, jfy1 As Double = 0
        Dim YOffD1 As Integer, YOffD2 As Integer, YOffsetD As Integer, YOffsetV As Integer, YOffV1 As Integer, YOffV2 As Integer
        Dim YPos1 As Double, YPos2 As Double, YPos As Double, YPos5 As Double
        Dim XPos1 As Double, XPos2 As Double, XPos As Double, XPos5 As Double
        Dim FractionH As Double, FractionV As Double, dMin As Double, dRange As Double, dValue As Double
        Dim RefText As LegendStructures.TextLineStructure
        Dim BackMinXLab As Double, BackMaxXLab As Double, LabPos As Double, XLab As Double, YLab As Double
        Dim AnnText As LegendStructures.TextLineStructure
        Dim BackMinYLab As Double, BackMaxYLab As Double, XLab2 As Double, YLab2 As Double
        Dim AnnText2 As LegendStructures.TextLineStructure

        ' Any exception raised while drawing is caught and discarded. Labels drawn before it stay
        ' on the Graphics, and the rest are skipped.
        Try
            ' Find the layouts of the axes
            Select Case G.iLayOut
                ' Layout 0 (and layout 4, which sets the same values) flips nothing and keeps both
                ' sign factors at +1. Only the outside tick lengths push the cross positions out.
                Case 0
                    AssignRoundedPair(iDim0, 0, 0, 0, 0, jfx1, jfy1)
                    AssignRoundedPair(iDim0, 0, 0, 0, 0, jfx2, jfy2)
                    OffV1 += G.VOutsideTickLength
                    OffH1 += G.HOutsideTickLength
                    jfy2 = 0
                    BackBeg = CRT.FYM
                    BackEnd = CRT.FYH
                    jfx2 = 0
                    AxBeg = CRT.FXM
                    AxEnd = CRT.FXL
                    jfy1 = 0
                    Beg2 = CRT.FYL
                    End2 = CRT.FYM
                    jfx1 = 0
                    DenBeg = CRT.FXH
                    DenEnd = CRT.FXM
                    HtD = CRT.FYL
                    DenHt = CRT.FXH
                    Height = CRT.FXH
                    BackHt = CRT.FYL
                    MinorDirHt = 3
                    MinorDirWd = 1

                ' Layouts 1 and 6 flip the vertical fraction and set VtoDensp to -1, so label
                ' margins are subtracted. Beg2/End2 move to FYM..FYH and the back span to
                ' FYL..FYM.
                Case 1 ' Rotate 90 L-R axis labels with ticks on left side
                    iFlipV = 1
                    Dim dSpanV1 As Double = CRT.FYM - CRT.FYL
                    Dim dSpanV2 As Double = -(CRT.FYH - CRT.FYM)
                    AssignRoundedPair(iDim0, 0, 0, 0, dSpanV1, jfx1, jfy1)
                    AssignRoundedPair(iDim0, 0, 0, 0, dSpanV2, jfx2, jfy2)
                    jfy2 = 0
                    BackBeg = CRT.FYL
                    BackEnd = CRT.FYM
                    jfx2 = 0
                    AxBeg = CRT.FXM
                    AxEnd = CRT.FXL
                    jfy1 = 0
                    Beg2 = CRT.FYM
                    End2 = CRT.FYH
                    jfx1 = 0
                    DenBeg = CRT.FXH
                    DenEnd = CRT.FXM
                    HtD = CRT.FYL
                    DenHt = CRT.FXH
                    Height = CRT.FXH
                    BackHt = CRT.FYL
                    ' The horizontal offsets are pulled back by the gap between AxisExactLoc(3)
                    ' and AxisExactLoc(2) plus the label width. For example, a gap of 80 with
                    ' LabWidth 30 and a tick of 5 gives OffH1 = -115.
                    OffH2 = -Math.Abs(MetG.AxisExactLoc(3) - MetG.AxisExactLoc(2)) - HAxp.Ref.LabWidth
                    OffH1 = -Math.Abs(MetG.AxisExactLoc(3) - MetG.AxisExactLoc(2)) - VDataAxp.Ref.LabWidth
                    OffV1 += G.VOutsideTickLength
                    OffH1 -= G.HOutsideTickLength
                    VtoDensp = -1
                    MinorDirHt = 3
                    MinorDirWd = 1

                ' Layouts 2 and 5 flip the horizontal fraction, move the axis span to FXH..FXM and
                ' the category span to FXM..FXL, and set HtoDensp to -1.
                Case 2 ' Rotate -90 L-R
                    iFlipH = 1
                    Dim dSpanH1 As Double = -(CRT.FXH - CRT.FXM)
                    Dim dSpanH2 As Double = CRT.FXM - CRT.FXL
                    AssignRoundedPair(iDim0, dSpanH1, 0, 0, 0, jfx1, jfy1)
                    AssignRoundedPair(iDim0, dSpanH2, 0, 0, 0, jfx2, jfy2)
                    jfy2 = 0
                    BackBeg = CRT.FYM
                    BackEnd = CRT.FYH
                    jfx2 = 0
                    AxBeg = CRT.FXH
                    AxEnd = CRT.FXM
                    jfy1 = 0
                    Beg2 = CRT.FYL
                    End2 = CRT.FYM
                    jfx1 = 0
                    DenBeg = CRT.FXM
                    DenEnd = CRT.FXL
                    HtD = CRT.FYL
                    DenHt = CRT.FXH
                    Height = CRT.FXH
                    BackHt = CRT.FYL
                    ' The vertical offsets use the gap between AxisExactLoc(0) and
                    ' AxisExactLoc(1). OffV2 is pulled back 3 more pixels.
                    OffV2 = -Math.Abs(MetG.AxisExactLoc(0) - MetG.AxisExactLoc(1)) - HAxp.Ref.LabWidth - 3
                    OffV1 = -Math.Abs(MetG.AxisExactLoc(0) - MetG.AxisExactLoc(1)) - VDataAxp.Ref.LabWidth
                    OffV1 -= G.VOutsideTickLength
                    OffH1 += G.HOutsideTickLength
                    HtoDensp = -1
                    MinorDirHt = 3
                    MinorDirWd = 1

                ' Layouts 3 and 7 combine the flips, offsets and negative sign factors of the two
                ' single-rotation cases.
                Case 3 ' Both rotate L-R
                    iFlipH = 1
                    iFlipV = 1
                    Dim dSpanH1 As Double = -(CRT.FXH - CRT.FXM)
                    Dim dSpanH2 As Double = CRT.FXM - CRT.FXL
                    Dim dSpanV1 As Double = CRT.FYM - CRT.FYL
                    Dim dSpanV2 As Double = -(CRT.FYH - CRT.FYM)
                    AssignRoundedPair(iDim0, dSpanH1, 0, 0, dSpanV1, jfx1, jfy1)
                    AssignRoundedPair(iDim0, dSpanH2, 0, 0, dSpanV2, jfx2, jfy2)
                    jfy2 = 0
                    BackBeg = CRT.FYL
                    BackEnd = CRT.FYM
                    jfx2 = 0
                    AxBeg = CRT.FXH
                    AxEnd = CRT.FXM
                    jfy1 = 0
                    Beg2 = CRT.FYM
                    End2 = CRT.FYH
                    jfx1 = 0
                    DenBeg = CRT.FXM
                    DenEnd = CRT.FXL
                    HtD = CRT.FYL
                    DenHt = CRT.FXH
                    Height = CRT.FXH
                    BackHt = CRT.FYL
                    OffV2 = -Math.Abs(MetG.AxisExactLoc(0) - MetG.AxisExactLoc(1)) - HAxp.Ref.LabWidth - 3
                    OffV1 = -Math.Abs(MetG.AxisExactLoc(0) - MetG.AxisExactLoc(1)) - VDataAxp.Ref.LabWidth
                    OffH2 = -Math.Abs(MetG.AxisExactLoc(3) - MetG.AxisExactLoc(2)) - HAxp.Ref.LabWidth
                    OffH1 = -Math.Abs(MetG.AxisExactLoc(3) - MetG.AxisExactLoc(2)) - VDataAxp.Ref.LabWidth
                    OffV1 -= G.VOutsideTickLength
                    OffH1 -= G.HOutsideTickLength
                    VtoDensp = -1   ' switch from pos to neg
                    HtoDensp = -1
                    MinorDirHt = 3
                    MinorDirWd = 1

                ' Layout 4 sets the same spans and offsets as layout 0.
                Case 4
                    AssignRoundedPair(iDim0, 0, 0, 0, 0, jfx1, jfy1)
                    AssignRoundedPair(iDim0, 0, 0, 0, 0, jfx2, jfy2)
                    jfy2 = 0
                    BackBeg = CRT.FYM
                    BackEnd = CRT.FYH
                    jfx2 = 0
                    AxBeg = CRT.FXM
                    AxEnd = CRT.FXL
                    jfy1 = 0
                    Beg2 = CRT.FYL
                    End2 = CRT.FYM
                    jfx1 = 0
                    DenBeg = CRT.FXH
                    DenEnd = CRT.FXM
                    HtD = CRT.FYL
                    DenHt = CRT.FXH
                    Height = CRT.FXH
                    BackHt = CRT.FYL
                    OffV1 += G.VOutsideTickLength
                    OffH1 += G.HOutsideTickLength
                    MinorDirHt = 3
                    MinorDirWd = 1

                Case 5 ' Rotate -90 L-R
                    iFlipH = 1
                    Dim dSpanH1 As Double = -(CRT.FXH - CRT.FXM)
                    Dim dSpanH2 As Double = CRT.FXM - CRT.FXL
                    AssignRoundedPair(iDim0, dSpanH1, 0, 0, 0, jfx1, jfy1)
                    AssignRoundedPair(iDim0, dSpanH2, 0, 0, 0, jfx2, jfy2)
                    jfy2 = 0
                    BackBeg = CRT.FYM
                    BackEnd = CRT.FYH
                    jfx2 = 0
                    AxBeg = CRT.FXH
                    AxEnd = CRT.FXM
                    jfy1 = 0
                    Beg2 = CRT.FYL
                    End2 = CRT.FYM
                    jfx1 = 0
                    DenBeg = CRT.FXM
                    DenEnd = CRT.FXL
                    HtD = CRT.FYL
                    DenHt = CRT.FXH
                    Height = CRT.FXH
                    BackHt = CRT.FYL
                    OffV2 = -Math.Abs(MetG.AxisExactLoc(0) - MetG.AxisExactLoc(1)) - HAxp.Ref.LabWidth - 3
                    OffV1 = -Math.Abs(MetG.AxisExactLoc(0) - MetG.AxisExactLoc(1)) - VDataAxp.Ref.LabWidth
                    OffV1 -= G.VOutsideTickLength
                    OffH1 += G.HOutsideTickLength
                    HtoDensp = -1
                    MinorDirHt = 3
                    MinorDirWd = 1

                ' Layout 6 matches layout 1 apart from an extra 2 pixels on OffH2.
                Case 6
                    iFlipV = 1
                    Dim dSpanV1 As Double = CRT.FYM - CRT.FYL
                    Dim dSpanV2 As Double = -(CRT.FYH - CRT.FYM)
                    AssignRoundedPair(iDim0, 0, 0, 0, dSpanV1, jfx1, jfy1)
                    AssignRoundedPair(iDim0, 0, 0, 0, dSpanV2, jfx2, jfy2)
                    jfy2 = 0
                    BackBeg = CRT.FYL
                    BackEnd = CRT.FYM
                    jfx2 = 0
                    AxBeg = CRT.FXM
                    AxEnd = CRT.FXL
                    jfy1 = 0
                    Beg2 = CRT.FYM
                    End2 = CRT.FYH
                    jfx1 = 0
                    DenBeg = CRT.FXH
                    DenEnd = CRT.FXM
                    HtD = CRT.FYL
                    DenHt = CRT.FXH
                    Height = CRT.FXH
                    BackHt = CRT.FYL
                    OffH2 = -Math.Abs(MetG.AxisExactLoc(3) - MetG.AxisExactLoc(2)) - HAxp.Ref.LabWidth - 2
                    OffH1 = -Math.Abs(MetG.AxisExactLoc(3) - MetG.AxisExactLoc(2)) - VDataAxp.Ref.LabWidth
                    OffV1 += G.VOutsideTickLength
                    OffH1 -= G.HOutsideTickLength
                    VtoDensp = -1
                    MinorDirHt = 3
                    MinorDirWd = 1

                ' Layout 7 matches layout 3 apart from an extra 2 pixels on OffH2.
                Case 7
                    iFlipH = 1
                    iFlipV = 1
                    Dim dSpanH1 As Double = -(CRT.FXH - CRT.FXM)
                    Dim dSpanH2 As Double = CRT.FXM - CRT.FXL
                    Dim dSpanV1 As Double = CRT.FYM - CRT.FYL
                    Dim dSpanV2 As Double = -(CRT.FYH - CRT.FYM)
                    AssignRoundedPair(iDim0, dSpanH1, 0, 0, dSpanV1, jfx1, jfy1)
                    AssignRoundedPair(iDim0, dSpanH2, 0, 0, dSpanV2, jfx2, jfy2)
                    jfy2 = 0
                    BackBeg = CRT.FYL
                    BackEnd = CRT.FYM
                    jfx2 = 0
                    AxBeg = CRT.FXH
                    AxEnd = CRT.FXM
                    jfy1 = 0
                    Beg2 = CRT.FYM
                    End2 = CRT.FYH
                    jfx1 = 0
                    DenBeg = CRT.FXM
                    DenEnd = CRT.FXL
                    HtD = CRT.FYL
                    DenHt = CRT.FXH
                    Height = CRT.FXH
                    BackHt = CRT.FYL
                    OffV2 = -Math.Abs(MetG.AxisExactLoc(0) - MetG.AxisExactLoc(1)) - HAxp.Ref.LabWidth - 3
                    OffV1 = -Math.Abs(MetG.AxisExactLoc(0) - MetG.AxisExactLoc(1)) - VDataAxp.Ref.LabWidth
                    OffH2 = -Math.Abs(MetG.AxisExactLoc(3) - MetG.AxisExactLoc(2)) - HAxp.Ref.LabWidth - 2
                    OffH1 = -Math.Abs(MetG.AxisExactLoc(3) - MetG.AxisExactLoc(2)) - VDataAxp.Ref.LabWidth
                    OffV1 -= G.VOutsideTickLength
                    OffH1 -= G.HOutsideTickLength
                    VtoDensp = -1
                    HtoDensp = -1
                    MinorDirHt = 3
                    MinorDirWd = 1
            End Select
            ' Both dimensions take the reference span from VDataAxp.Begin and EndPt.
            Select Case iDim0
                Case 0
                    BackMinPlot = VDataAxp.Begin
                    BackMaxPlot = VDataAxp.EndPt
                Case 1
                    BackMinPlot = VDataAxp.Begin
                    BackMaxPlot = VDataAxp.EndPt
            End Select

            Level1 = VDataAxp.Level1
            HalfL = SpecialFunctions.Add(VDataAxp.TickMajor.Length, VDataAxp.TickMinor.Length) + 5
            If (VDataAxp.WhichAxis = VtHet) Or (VDataAxp.WhichAxis = HtDen) Then
                Level1 += HalfL
            Else
                Level1 -= HalfL
            End If

            iTickStatus = VDataAxp.TickMajor.Active  '  VLevel Axis
            Select Case VDataAxp.WhichAxis      ' flip if on top or bottom for left and right
                Case VtDen, HtHet
                    If (iTickStatus = 1) Then
                        iTickStatus = 2
                    ElseIf (iTickStatus = 2) Then
                        iTickStatus = 1
                    End If
            End Select

            Select Case VDataAxp.WhichAxis      ' move the level extra distance for annotation and inside axis
                Case VtDen
                    If (iTickStatus >= 2) Then Level1 -= HalfL
                Case VtHet
                    If (iTickStatus = 1) Or (iTickStatus = 3) Then Level1 += (HalfL \ 2)
                Case HtHet
                    If (iTickStatus = 2) Or (iTickStatus = 3) Then Level1 -= (HalfL \ 2)
                Case HtDen
                    If (iTickStatus = 1) Or (iTickStatus = 3) Then Level1 += (HalfL \ 2)
            End Select

            ' For example, Begin 100, EndPt 400 and MajorCount 4 give Spacing 100. A count of 0 or
            ' 1 gives 0, which puts every slot at Begin.
            If (VDataAxp.Ref.MajorCount > 1) Then
                Spacing = (BackMaxPlot - BackMinPlot) / (VDataAxp.Ref.MajorCount - 1)
            Else
                Spacing = 0.0#
            End If
            YOffD1 = 0
            YOffD2 = 0
            YOffsetD = 0
            YOffsetV = 0
            YOffV1 = 0
            YOffV2 = 0
            Select Case VDataAxp.WhichAxis
                Case VtDen
                    YOffD1 = VDataAxp.Ref.Label.MarginAbove(VDataAxp.Ref.Label.LayType)
                    YOffV1 = -VDataAxp.Ref.Label.MarginBelow(VDataAxp.Ref.Label.LayType)
                Case VtHet
                    YOffD1 = VDataAxp.Ref.Label.MarginAbove(VDataAxp.Ref.Label.LayType)
                    YOffV1 = VDataAxp.Ref.Label.MarginAbove(VDataAxp.Ref.Label.LayType)
                Case HtHet
                    YOffD2 = VDataAxp.Ref.Label.MarginBelow(VDataAxp.Ref.Label.LayType)
                    YOffV2 = -VDataAxp.Ref.Label.MarginBelow(VDataAxp.Ref.Label.LayType)
                Case HtDen
                    YOffD2 = VDataAxp.Ref.Label.MarginAbove(VDataAxp.Ref.Label.LayType)
                    YOffV2 = VDataAxp.Ref.Label.MarginAbove(VDataAxp.Ref.Label.LayType)
            End Select
            ' YOffsetD is only nonzero when HAxp sits on VtDen or VtHet. It shifts the category
            ' labels of dimension 0 along the axis.
            Select Case HAxp.WhichAxis
                Case VtDen
                    YOffsetD = HAxp.Ref.Label.MarginBelow(HAxp.Ref.Label.LayType)
                Case VtHet
                    YOffsetD = HAxp.Ref.Label.MarginAbove(HAxp.Ref.Label.LayType)
                Case HtHet
                    YOffsetV = -HAxp.Ref.Label.MarginBelow(HAxp.Ref.Label.LayType)
                Case HtDen
                    YOffsetV = HAxp.Ref.Label.MarginAbove(HAxp.Ref.Label.LayType)
            End Select

            Call AxisScaling.ApplyFontSize(VDataAxp.Ref.Label.Font, iCh)
            iFontSz2 = VDataAxp.Ref.Label.Font.Size * 2
            '  Draw the Labels -- use for Ref Line Labels
            iOffY = VDataAxp.Ref.Characters
            sFormat = CurveFitting.BuildNumberMask(VDataAxp.Ref.DecimalsIn, iOffY, True) ' precision - if scientific
            ' RefLab and RefValue are read from index 1, matching the way ScaleAxis fills them.
            ' Label.Text keeps the last label after the loop.
            For j = 1 To VDataAxp.Ref.MajorCount
                VDataAxp.Ref.Label.Text = VDataAxp.Ref.RefLab(j)
                If Len(VDataAxp.Ref.Label.Text) >= 1 Then
                    ' The value's string form is what IsNumeric and ParseNumber test below, so a
                    ' value that does not format as a number leaves both fractions at 0.
                    sRefStr = CStr(VDataAxp.Ref.RefValue(j))
                    Begin = (Spacing * (j - 1)) + BackMinPlot
                    ' Begin only decides whether the label is drawn: a slot at or below 0 is
                    ' skipped. The actual position comes from the value's fraction.
                    If (Begin > 0) Then
                        ' Drawing uses a clone cast back to TextLineStructure, so changes made to
                        ' RefText do not reach VDataAxp.Ref.Label.
                        RefText = CType(VDataAxp.Ref.Label.Clone(), LegendStructures.TextLineStructure)
                        ' Only scale 1 places a reference label. Scale 0 and any other scale draw
                        ' nothing in this loop.
                        Select Case VDataAxp.Scale
                            Case 0
                            Case 1
                                RefText.Text = VDataAxp.Ref.Label.Text
                                FractionH = 0
                                FractionV = 0
                                If IsNumeric(sRefStr) Then
                                    dMin = SpecialFunctions.CountCombinations(VDataAxp.Ref.Maximum, VDataAxp.Ref.Minimum)
                                    dRange = Math.Abs(VDataAxp.Ref.Maximum - VDataAxp.Ref.Minimum)
                                    ' A zero reference range is treated as 1 so the division below
                                    ' cannot fail. A non-numeric value leaves FractionH and FractionV at 0,
                                    ' which places the label at the axis start.
                                    If (dRange = 0) Then dRange = 1
                                    dValue = SpecialFunctions.ParseNumber(sRefStr, 0)
                                    ' FractionH and FractionV are the value's fraction of the range. With
                                    ' dMin 0 and dRange 50, a value of 10 gives 0.2, or 0.8 once
                                    ' flipped. iFlipH is set by layouts 2, 3, 5 and 7, and iFlipV
                                    ' by layouts 1, 3, 6 and 7.
                                    FractionH = (dValue - dMin) / dRange
                                    FractionV = (dValue - dMin) / dRange
                                    If (iFlipH = 1) Then FractionH = 1 - FractionH
                                    If (iFlipV = 1) Then FractionV = 1 - FractionV
                                End If
                                With VDataAxp.TickInfo.MajorPositions(j)
                                    Select Case iDim0
                                        Case 0
                                            YPos1 = AxBeg
                                            YPos2 = AxEnd
                                            ' The cross position starts from BackHt, the offset
                                            ' and 3 pixels, then moves by the label margin in the
                                            ' direction of VtoDensp. For example, BackHt 500,
                                            ' OffH1 -115 and margin 4 with VtoDensp -1 give 384.
                                            YPos5 = BackHt + jfy2 + OffH1 + 3
                                            YPos5 += VtoDensp * VDataAxp.Ref.Label.MarginAbove(VDataAxp.Ref.Label.LayType)
                                            ' The position runs from AxBeg toward the smaller
                                            ' coordinate, whichever end is larger. For example,
                                            ' AxBeg 400, AxEnd 100 and FractionH 0.2 give 340, before
                                            ' the jfx2 + 1 offset is added.
                                            YPos = YPos1 - FractionH * Math.Abs(YPos1 - YPos2) + jfx2 + 1
                                            ' The fraction and position are computed even when the
                                            ' ref is inactive. Only the draw call depends on
                                            ' Active.
                                            If VDataAxp.Ref.Active <> 0 Then
                                                Call PlotFormFactory.DrawTextLine(RefText, VDataAxp.Ref.LabWidth, VDataAxp.Ref.LabHeight, CInt(YPos), CInt(YPos5), MinorDirHt, grDen)
                                            End If

                                        Case 1
                                            XPos1 = BackBeg
                                            XPos2 = BackEnd
                                            ' Same scheme as dimension 0, but along
                                            ' BackBeg..BackEnd with the vertical fraction, so
                                            ' flipped layouts count from the other end.
                                            XPos = XPos1 - FractionV * Math.Abs(XPos1 - XPos2) + jfy2 + 1
                                            ' The cross position starts from Height, which is FXH
                                            ' in every layout, and moves by the margin in the
                                            ' direction of HtoDensp.
                                            XPos5 = Height + jfx2 + OffV1
                                            XPos5 += HtoDensp * VDataAxp.Ref.Label.MarginAbove(VDataAxp.Ref.Label.LayType)      ' adjust for any refs
                                            If VDataAxp.Ref.Active <> 0 Then
                                                ' The cross position is passed first here, the
                                                ' reverse of dimension 0, and MinorDirWd replaces
                                                ' MinorDirHt.
                                                Call PlotFormFactory.DrawTextLine(RefText, VDataAxp.Ref.LabWidth, VDataAxp.Ref.LabHeight, CInt(XPos5), CInt(XPos), MinorDirWd, grDen)
                                            End If
                                    End Select
                                End With
                        End Select
                    End If
                End If
            Next j
            sRefStr = ""

            ' Category labels fill iTotN equal slots between two bounds and sit at each slot's
            ' centre. raLabels needs indices 1 through iTotN, and a shorter array ends drawing
            ' through the catch.
            Select Case iDim0
                Case 0
                    If (HAxp.Ref.Active <> 0) Then
                        BackMinXLab = DenBeg ' point to start placing axis labels
                        BackMaxXLab = DenEnd
                        ' For example, DenBeg 600, DenEnd 200 and iTotN 4 give Spacing 100 and
                        ' centres at 250, 350, 450 and 550. When iTotN is 0, the Double division
                        ' does not throw and the loop does not run.
                        Spacing = (BackMinXLab - BackMaxXLab) / iTotN
                        Call AxisScaling.ApplyFontSize(HAxp.Ref.Label.Font, iCh)
                        For j = 1 To iTotN
                            HAxp.Ref.Label.Text = raLabels(j)
                            If Len(HAxp.Ref.Label.Text) >= 1 Then
                                sRefStr = HAxp.Ref.Label.Text
                                LabPos = (Spacing * (j - 1)) + BackMaxXLab + Spacing / 2
                                ' As with the reference labels, a centre at or below 0 is skipped.
                                If LabPos > 0 Then
                                    AnnText = CType(HAxp.Ref.Label.Clone(), LegendStructures.TextLineStructure)
                                    AnnText.Text = sRefStr
                                    XLab = LabPos + YOffsetD + jfx1 + 1
                                    ' The cross position uses OffH2 and 4 pixels from BackHt, and
                                    ' the margin is subtracted in layouts with VtoDensp -1.
                                    YLab = BackHt + jfy1 + OffH2 + 4
                                    YLab += VtoDensp * HAxp.Ref.Label.MarginAbove(HAxp.Ref.Label.LayType)     ' adjust for any refs
                                    Call PlotFormFactory.DrawTextLine(AnnText, HAxp.Ref.LabWidth, HAxp.Ref.LabHeight, CInt(XLab), CInt(YLab), MinorDirHt, grDen)
                                End If
                            End If
                        Next j
                        sRefStr = ""
                    End If
                Case 1
                    If (HAxp.Ref.Active <> 0) Then
                        ' Dimension 1 spaces the labels over Beg2..End2 and takes the cross
                        ' position from DenHt with OffV2 and 2 pixels.
                        BackMinYLab = Beg2 ' point to start placing axis labels
                        BackMaxYLab = End2
                        Spacing = (BackMinYLab - BackMaxYLab) / iTotN
                        Call AxisScaling.ApplyFontSize(HAxp.Ref.Label.Font, iCh)
                        For j = 1 To iTotN
                            HAxp.Ref.Label.Text = raLabels(j)
                            If Len(HAxp.Ref.Label.Text) >= 1 Then
                                sRefStr = HAxp.Ref.Label.Text
                                Begin = (Spacing * (j - 1)) + BackMaxYLab + Spacing / 2
                                If Begin > 0 Then
                                    AnnText2 = CType(HAxp.Ref.Label.Clone(), LegendStructures.TextLineStructure)
                                    AnnText2.Text = sRefStr
                                    YLab2 = Begin + jfy1 + 1
                                    XLab2 = DenHt + jfx1 + OffV2 + 2
                                    XLab2 += HtoDensp * HAxp.Ref.Label.MarginAbove(HAxp.Ref.Label.LayType)     ' adjust for any refs
                                    Call PlotFormFactory.DrawTextLine(AnnText2, HAxp.Ref.LabWidth, HAxp.Ref.LabHeight, CInt(XLab2), CInt(YLab2), MinorDirWd, grDen)
                                End If
                            End If
                        Next j
                        sRefStr = ""
                    End If
            End Select
        Catch ex As Exception
        End Try

    End Sub

    ' ===================================================================================
    Public Sub MeasureTextLineExtent(ByVal MyType As Integer, ByVal MyText As LegendStructures.TextLineStructure, ByRef grDen As Graphics, _
                                     ByRef iMarginAbove As Integer, ByRef iExtent As Integer, ByRef iMarginBelow As Integer)
        ' The three outputs are zeroed first, so inactive text reports no extent at all. When the
        ' text is active, the extent is the margin above, a measured size chosen by MyType and
        ' rotation, and the margin below, all for the text's current LayType.
        iMarginAbove = 0 : iExtent = 0 : iMarginBelow = 0
        Dim YMin As Integer = 0, YMax As Integer = 0, iSize As Integer = 0

        If (MyText.Active <> 0) Then
            iMarginAbove = MyText.MarginAbove(MyText.LayType)
            ' ChartRenderer2 fills YMax and YMin. The Select below picks one of them as the size.
            ChartRenderer2.MeasureTextLineRounded(MyText, YMax, YMin, grDen)

            ' Types 0 and 1 take opposite measurements for the same rotation. Any other MyType
            ' reports only the two margins, with a size of 0.
            Select Case MyType
                Case 0                    ' Den-bottom or right or Het-top or left
                    Dim ite As Integer = MyText.Rotation(MyText.LayType)
                    If (ite = 3) Then     ' my label, vertical
                        iSize = YMax
                    Else    ' my label, horizontal
                        iSize = YMin
                    End If
                Case 1                    ' Het-bottom or left or Den-top or right
                    Dim ite As Integer = MyText.Rotation(MyText.LayType)
                    If (ite = 3) Then
                        iSize = YMin
                    Else
                        iSize = YMax
                    End If ' different than above
            End Select
            ' The outputs start at 0, so adding here is the same as assigning.
            iExtent += iSize
            iMarginBelow += MyText.MarginBelow(MyText.LayType)
        End If

    End Sub
    ' ===================================================================================
    Public Sub MeasureRefLabelExtent(ByVal MyType As Integer, ByVal MyRef As LegendStructures.RefStructure, _
                                     ByRef YRefIncr As Integer)

        ' Returns the room a reference label needs across its axis. Type 1 counts the height for
        ' ±90 and the width for 0, and type 3 does the reverse; both then add the two margins for
        ' the label's LayType. A MyType other than 1 or 3 leaves YRefIncr as the caller passed it.
        Select Case MyType
            Case 1
                YRefIncr = 0
                If MyRef.Active <> 0 Then
                    Dim iJustLayType As Integer = MyRef.Label.LayType
                    ' Only 0, 90 and -90 count as parallel to an axis here. Any other rotation,
                    ' including 3, goes through the projection.
                    If (MyRef.Label.Rotation(iJustLayType) = 90) Then
                        YRefIncr = CInt(YRefIncr + CSng(MyRef.LabHeight))
                    ElseIf (MyRef.Label.Rotation(iJustLayType) = -90) Then
                        YRefIncr = CInt(YRefIncr + CSng(MyRef.LabHeight))
                    ElseIf (MyRef.Label.Rotation(iJustLayType) = 0) Then
                        YRefIncr = CInt(YRefIncr + CSng(MyRef.LabWidth))
                    Else
                        ' For example, with LabWidth 40, LabHeight 10 and an angle whose Cosine
                        ' and Sine are both 0.5, rt is 25 before the margins are added.
                        Dim iRefAngle As Integer = Math.Abs(MyRef.Label.Rotation(iJustLayType))
                        ' Non axis parallel labels
                        Dim rt As Double = MyRef.LabWidth * GeometryMath.Cosine(iRefAngle) + MyRef.LabHeight / 1.0F * GeometryMath.Sine(iRefAngle)
                        YRefIncr = CInt(YRefIncr + rt)
                    End If
                    YRefIncr += MyRef.Label.MarginAbove(iJustLayType) + MyRef.Label.MarginBelow(iJustLayType)
                End If
            ' Type 3 is the variant ArrangeAxes uses for both ref sides.
            Case 3
                YRefIncr = 0
                If MyRef.Active <> 0 Then ' only for horizontal ticks
                    Dim iJustLayType As Integer = MyRef.Label.LayType
                    ' For example, rotation 0 with LabHeight 12.4 and margins 2 and 3 gives
                    ' CInt(12.4) = 12, then 17 in total.
                    If (MyRef.Label.Rotation(iJustLayType) = 0) Then
                        YRefIncr = CInt(YRefIncr + CSng(MyRef.LabHeight))
                    ElseIf (MyRef.Label.Rotation(iJustLayType) = 90) Then
                        YRefIncr = CInt(YRefIncr + CSng(MyRef.LabWidth))
                    ElseIf (MyRef.Label.Rotation(iJustLayType) = -90) Then
                        YRefIncr = CInt(YRefIncr + CSng(MyRef.LabWidth))
                    Else
                        Dim iRefAngle As Integer = Math.Abs(MyRef.Label.Rotation(iJustLayType))
                        ' Non axis parallel labels
                        Dim rt As Double = MyRef.LabHeight * GeometryMath.Cosine(iRefAngle) + MyRef.LabWidth / 1.0F * GeometryMath.Sine(iRefAngle)
                        YRefIncr = CInt(YRefIncr + rt)
                    End If
                    YRefIncr += MyRef.Label.MarginAbove(iJustLayType) + MyRef.Label.MarginBelow(iJustLayType)
                End If
        End Select
    End Sub

    ' ===================================================================================
    ' Find the largest width and height of a set of reference labels
    Public Sub MeasureMaxLabelSize(ByRef MyRef As LegendStructures.RefStructure, ByVal iCount As Integer, ByRef raLabels As String(), _
                                   ByRef sMaxWd As Single, ByRef sMaxHt As Single, ByRef grDen As Graphics)
        ' sMaxWd and sMaxHt are only raised, never reset, so the caller sets their starting floor,
        ' usually 0. raLabels needs indices 1 through iCount.
        Dim sSave As String
        Dim sHt As Single, sWd As Single

        If MyRef.Active <> 0 Then
            sSave = MyRef.Label.Text
            For k As Integer = 1 To iCount
                ' Each label is measured through the ref's own Label, so font and rotation
                ' settings apply. The original text is restored afterwards.
                MyRef.Label.Text = raLabels(k)
                ChartRenderer2.MeasureTextLine(MyRef.Label, sWd, sHt, grDen)
                If (sMaxWd < sWd) Then sMaxWd = sWd
                If (sMaxHt < sHt) Then sMaxHt = sHt
            Next k
            MyRef.Label.Text = sSave
        End If
    End Sub

    ' ===================================================================================
    ' Set the nice data ranges of both axes
    Public Sub ApplyNiceRangeToAxes(ByRef HAxp As LegendStructures.AxisParmsType, ByRef VAxp As LegendStructures.AxisParmsType, _
                                    ByVal dHMin As Double, ByVal dHMax As Double, ByVal dVMin As Double, ByVal dVMax As Double)
        ' HAxp's nice range is set only for scale 0, and VAxp's only for scale 1. Other scales
        ' leave DataMinNice and DataMaxNice as they were.
        Dim dPad As Double, dFrac As Double, dUpper As Double, dLower As Double

        Select Case HAxp.Scale
            Case 0
                HAxp.Ref.DataMaxNice = dHMax
                HAxp.Ref.DataMinNice = dHMin
        End Select
        Select Case VAxp.Scale
            Case 1
                If VAxp.DisplayIndexes Then
                    dFrac = 0.02
                    ' The padding is dFrac of the padded span: dFrac·R/(1−2·dFrac). For example,
                    ' min 10 and max 106 give a pad of 2 and the range 8 to 108, where each pad is
                    ' 2 of 100.
                    dPad = 2 * dFrac * (dVMax - dVMin) / (2 * (1 - 2 * dFrac))
                    dUpper = dVMax + dPad
                    dLower = dVMin
                    ' A zero minimum is not padded, so 0 to 96 becomes 0 to 98.
                    If (dVMin = 0) Then
                        dLower = 0
                    Else
                        dLower = dVMin - dPad
                    End If
                    ' The padded range, the two nice fields, the scale and LogBaseId are passed to
                    ' CurveFitting.ComputeAxisTicks.
                    CurveFitting.ComputeAxisTicks(dLower, dUpper, VAxp.Ref.DataMinNice, VAxp.Ref.DataMaxNice, VAxp.Scale, VAxp.LogBaseId)
                Else
                    CurveFitting.ComputeAxisTicks(dVMin, dVMax, VAxp.Ref.DataMinNice, VAxp.Ref.DataMaxNice, VAxp.Scale, VAxp.LogBaseId)
                End If
        End Select
    End Sub

    ' ===================================================================================
    ' Set the minimum, maximum and the major labels of an axis
    Public Sub ScaleAxis(ByRef Axp As LegendStructures.AxisParmsType, ByVal iCount As Integer, ByVal raLabels As String(), _
                         ByRef grDen As Graphics)
        ' Starts from the nice range and widens it with any set line values, ref points and listed
        ' tick values, then sets Minimum and Maximum by scale. For scale 0 it also builds one
        ' major slot per label. A value of -1.7E+308 in MinPlot or MaxPlot means that end is not
        ' fixed, and it marks unset lines and points.
        Dim iLog As Integer
        Dim iFixed As Integer = 0
        Dim dLogMax As Double, dLogMin As Double
        Dim dMax As Double = Axp.Ref.DataMaxNice
        Dim dMin As Double = Axp.Ref.DataMinNice

        ' Both counts are cleared so that a MajorType other than 3 starts with no listed ticks.
        Axp.Ref.NMajor = 0
        Axp.Ref.NMinor = 0
        ' A line value equal to -1.7E+308 or to GlobalSettings.UpdateTimestampValue leaves dMax
        ' unchanged. Otherwise dMax is combined with it through SpecialFunctions.Add.
        If Not (Axp.Ref.MaxLine = -1.7E+308) And Not (Axp.Ref.MaxLine = GlobalSettings.UpdateTimestampValue) Then
            dMax = SpecialFunctions.Add(Axp.Ref.DataMaxNice, Axp.Ref.MaxLine)
        End If
        If (Axp.Ref.MaxRefPt <> -1.7E+308) Then
            dMax = SpecialFunctions.Add(dMax, Axp.Ref.MaxRefPt)
        End If
        If Not (Axp.Ref.MinLine = -1.7E+308) And Not (Axp.Ref.MinLine = GlobalSettings.UpdateTimestampValue) Then
            dMin = SpecialFunctions.CountCombinations(Axp.Ref.DataMinNice, Axp.Ref.MinLine)
        End If
        If (Axp.Ref.MinRefPt <> -1.7E+308) Then
            dMin = SpecialFunctions.CountCombinations(dMin, Axp.Ref.MinRefPt)
        End If
        ' MajorType 3 reads tick lists through PlotDataImport. The range is then widened with the
        ' last and first entries of each list that has any entries.
        If (Axp.Ref.MajorType = 3) Then
            PlotDataImport.ReadPlotValues(Axp.Ref.MajorList, Axp.Ref.NMajor, Axp.Ref.XMajor)
            PlotDataImport.ReadPlotValues(Axp.Ref.MinorList, Axp.Ref.NMinor, Axp.Ref.XMinor)
            If (Axp.Ref.NMajor > 0) Then
                dMax = SpecialFunctions.Add(dMax, Axp.Ref.XMajor(Axp.Ref.NMajor))
                dMin = SpecialFunctions.CountCombinations(dMin, Axp.Ref.XMajor(1))
            End If
            If (Axp.Ref.NMinor > 0) Then
                dMax = SpecialFunctions.Add(dMax, Axp.Ref.XMinor(Axp.Ref.NMinor))
                dMin = SpecialFunctions.CountCombinations(dMin, Axp.Ref.XMinor(1))
            End If
        End If

        Dim sHt As Single, sWd As Single
        Select Case Axp.Scale
            Case 0
                ' Scale 0 gives each label its own major tick at positions 1 through iCount and
                ' resizes the three arrays to match, discarding their earlier contents.
                Axp.Ref.NMajor = iCount
                Axp.Ref.MajorCount = Axp.Ref.NMajor
                Axp.Ref.MinorCount = 1
                ReDim Axp.Ref.XMajor(Axp.Ref.NMajor)
                ReDim Axp.Ref.RefValue(Axp.Ref.NMajor)
                ReDim Axp.Ref.RefLab(Axp.Ref.NMajor)
                Axp.Ref.LabHeight = 0
                Axp.Ref.LabWidth = 0
                Dim k As Integer
                ' LabWidth and LabHeight end up as the largest measured label size, which
                ' MeasureRefLabelExtent and the text drawing read later.
                For k = 1 To Axp.Ref.NMajor
                    Axp.Ref.XMajor(k) = k
                    Axp.Ref.RefValue(k) = k
                    Axp.Ref.RefLab(k) = raLabels(k)
                    Axp.Ref.Label.Text = Axp.Ref.RefLab(k)
                    ChartRenderer2.MeasureTextLine(Axp.Ref.Label, sWd, sHt, grDen)
                    If (Axp.Ref.LabWidth < sWd) Then Axp.Ref.LabWidth = sWd
                    If (Axp.Ref.LabHeight < sHt) Then Axp.Ref.LabHeight = sHt
                Next k
                ' The default range puts each label at the centre of a unit slot: 5 labels give
                ' 0.5 to 5.5. iFixed adds 1 for a fixed minimum and 2 for a fixed maximum.
                If (Axp.Ref.MinPlot = -1.7E+308) Then
                    Axp.Ref.Minimum = 0.5
                Else
                    Axp.Ref.Minimum = Axp.Ref.MinPlot
                    iFixed = 1
                End If
                If (Axp.Ref.MaxPlot = -1.7E+308) Then
                    Axp.Ref.Maximum = Axp.Ref.NMajor + 0.5
                Else
                    Axp.Ref.Maximum = Axp.Ref.MaxPlot
                    iFixed += 2
                End If
            ' Scales 1 and 2 use the widened data range for any end that is not fixed.
            Case 1
                If (Axp.Ref.MinPlot = -1.7E+308) Then
                    Axp.Ref.Minimum = dMin
                Else
                    Axp.Ref.Minimum = Axp.Ref.MinPlot
                    iFixed = 1
                End If
                If (Axp.Ref.MaxPlot = -1.7E+308) Then
                    Axp.Ref.Maximum = dMax
                Else
                    Axp.Ref.Maximum = Axp.Ref.MaxPlot
                    iFixed += 2
                End If
            Case 2
                If (Axp.Ref.MinPlot = -1.7E+308) Then
                    Axp.Ref.Minimum = dMin
                Else
                    Axp.Ref.Minimum = Axp.Ref.MinPlot
                    iFixed = 1
                End If
                If (Axp.Ref.MaxPlot = -1.7E+308) Then
                    Axp.Ref.Maximum = dMax
                Else
                    Axp.Ref.Maximum = Axp.Ref.MaxPlot
                    iFixed += 2
                End If
                ' LogBaseId is offset by 2, so an id of 0 gives base 2 and an id of 8 gives base
                ' 10.
                Dim dBase As Double = Axp.LogBaseId + 2
                ' When neither end is fixed, the computed range is left as it is. Only a fixed end
                ' starts the conversion to whole exponents.
                If (iFixed > 0) Then
                    Select Case iFixed
                        ' With only one end fixed, the other (computed) end is treated as an
                        ' exponent and raised to a plain value, so both ends are plain values
                        ' before the logs are taken. With both ends fixed, neither is raised.
                        Case 1
                            Axp.Ref.Maximum = dBase ^ Axp.Ref.Maximum
                        Case 2
                            Axp.Ref.Minimum = dBase ^ Axp.Ref.Minimum
                    End Select
                    ' A maximum at or below 0 has no logarithm, so the range falls back to
                    ' exponents -3 to 0.
                    If (Axp.Ref.Maximum <= 0) Then
                        Axp.Ref.Maximum = 0
                        Axp.Ref.Minimum = -3
                    Else
                        ' A non-positive minimum is replaced by a value three powers of the base
                        ' below the maximum.
                        If (Axp.Ref.Minimum <= 0) Then
                            Axp.Ref.Minimum = Axp.Ref.Maximum / dBase ^ 3
                        End If
                        dLogMax = SpecialFunctions.LogOfBase(Axp.Ref.Maximum, dBase)
                        dLogMin = SpecialFunctions.LogOfBase(Axp.Ref.Minimum, dBase)
                        ' All three branches give Int's result, so the minimum exponent is rounded
                        ' down: -1.2 becomes -2 and 0.48 becomes 0.
                        If (dLogMin < 0) Then
                            iLog = CInt(Int(dLogMin))
                        ElseIf (dLogMin = 0) Then
                            iLog = 0
                        Else
                            iLog = CInt(Int(dLogMin))
                        End If
                        Axp.Ref.Minimum = iLog
                        ' Fix of a negative value and Abs(Int(-x)) of a positive one both round
                        ' up, so -1.5 becomes -1 and 2.4 becomes 3.
                        If (dLogMax < 0) Then
                            iLog = CInt(Fix(dLogMax))
                        ElseIf (dLogMax = 0) Then
                            iLog = 0
                        Else
                            iLog = CInt(Math.Abs(Int(-dLogMax)))
                        End If
                        Axp.Ref.Maximum = iLog
                    End If
                End If
        End Select
        ' Every scale finishes by passing Minimum and Maximum through
        ' CurveFitting.EnsureOrderedRange.
        CurveFitting.EnsureOrderedRange(Axp.Ref.Minimum, Axp.Ref.Maximum)
    End Sub

End Module
End Namespace
