' Lays out a chart's outer frame: it walks each side of the page from the margin toward the data
' area, or outward from it, adding space for titles, legend, border strips, axis labels, reference
' labels, ticks and axis lines. It records the resulting coordinates in D.Meta. Every per-side
' array uses index 0 for left, 1 for right, 2 for top and 3 for bottom. The top side must finish
' before the bottom, and the left before the right, because AxisLoc(3) and AxisLoc(1) are derived
' from AxisLoc(2) and AxisLoc(0). Legend placement, axis-label centring and the exact axis
' positions come last, since they read the finished AxisLoc and AxisLineLoc values.
Namespace Reporting
Partial Module PlotTypes


  ''' <summary>
  ''' D is passed ByRef so that assignments to its members reach the caller even if DRPlotType is a
  ''' value type. DataHeight, DataWidth, the legend's Height and Width, each reference label's
  ''' LabHeight and LabWidth, iExtend, Intercept and Slope are only read here, so they must already
  ''' be filled in before the call.
  ''' </summary>
  Public Sub ArrangeAxesAndLegend(ByRef D As DRPlotType, ByRef g As Graphics)

    ' Caches each axis line's Active flag in Meta alongside the layout coordinates computed below.
    D.Meta.iAxisActive(2) = D.Axis(2).Line.Active
    D.Meta.iAxisActive(3) = D.Axis(3).Line.Active
    D.Meta.iAxisActive(0) = D.Axis(0).Line.Active
    D.Meta.iAxisActive(1) = D.Axis(1).Line.Active

    'TOP SIDE -----------------------------------------------------------------------------------
    D.Meta.iPlot(2) = D.PlotData.Margin(2)
    D.Meta.AxisLoc(2) = D.PlotData.Margin(2)

    'SUBTITLE
    PlotFormFactory.LayoutTextLine(D.Meta.AxisLoc(2), D.Meta.Title1(2), g, D.Labs.Title1(2))
    PlotFormFactory.LayoutTextLine(D.Meta.AxisLoc(2), D.Meta.Title2(2), g, D.Labs.Title2(2))

    ' Outside legends at positions 0, 1 and 2 take space on top. Positions 13 and 14 also appear
    ' in the left (13) and right (14) lists, so a legend there reserves room on two sides.
    ' Example: Margin(2)=5, Height=40, Margin(3)=5 sets Top to start+5 and advances the coordinate
    ' by 50.
    If D.Legend.ShowLegend And D.Legend.Inside = 0 Then
      Select Case D.Legend.Position
        Case 0, 1, 2, 13, 14
          D.Meta.AxisLoc(2) += D.Legend.Margin(2)
          D.Legend.Top = D.Meta.AxisLoc(2)
          D.Meta.AxisLoc(2) += D.Legend.Height + D.Legend.Margin(3)
      End Select
    End If

    'borders horizontal
    Dim bo As Integer
    Dim cnt As Integer
    ' Top borders are visited from order slot 3 down to 0, while the bottom side visits 0 to 3, so
    ' the stacking order mirrors around the data area.
    For cnt = 3 To 0 Step -1
      bo = D.BorderOrderHort(cnt)
      Select Case bo
        ' Side flag 0, with MarginOutside passed before MarginInside, because on the top side the
        ' strip is met from the page edge inward. The bottom call swaps the two margins and passes
        ' 1.
        Case 0 : ChartRenderer2.LayoutBorderStrip(D.Meta.AxisLoc(2), D.BorderDotHort.Active, D.BorderDotHort.Position, 0, _
          D.BorderDotHort.MarginOutside, D.BorderDotHort.LeftOrTop, D.BorderDotHort.Width, D.BorderDotHort.Frame.Group(0).Style.Width, D.BorderDotHort.MarginInside)
        Case 1 : ChartRenderer2.LayoutBorderStrip(D.Meta.AxisLoc(2), D.BorderDTraceHort.Active, D.BorderDTraceHort.Position, 0, _
          D.BorderDTraceHort.MarginOutside, D.BorderDTraceHort.LeftOrTop, D.BorderDTraceHort.Width, D.BorderDTraceHort.PlotFrame.Group(0).Style.Width, D.BorderDTraceHort.MarginInside)
        Case 2 : ChartRenderer2.LayoutBorderStrip(D.Meta.AxisLoc(2), D.BorderHistoHort.Active, D.BorderHistoHort.Position, 0, _
          D.BorderHistoHort.MarginOutside, D.BorderHistoHort.LeftOrTop, D.BorderHistoHort.Width, D.BorderHistoHort.PlotFrame.Group(0).Style.Width, D.BorderHistoHort.MarginInside)
        ' Order slot value 3 is the box border, sized by the number of data groups.
        Case 3 : ChartRenderer2.LayoutBorderBox(D.Meta.AxisLoc(2), D.BorderBoxHort, 0, D.PlotData.NumGroups)
      End Select
    Next cnt

    'AXIS LABEL
    PlotFormFactory.LayoutTextLine(D.Meta.AxisLoc(2), D.Meta.AxisLabelLoc(2), g, D.Axis(2).Label)

    'add up ref label if it is at top or bottom
    With D.Axis(2)
      ' Vertical room for the reference label: its height when unrotated, otherwise
      ' LabWidth*Cosine(90-|rotation|) + LabHeight/2*Sine(90-|rotation|). Example: rotation 90
      ' gives CALFA 0, so the full LabWidth is added (cosine 1, sine 0).
      If .Ref.Active Then
        If .Ref.Label.Rotation(.Ref.Label.LayType) = 0 Then
          D.Meta.AxisLoc(2) += .Ref.LabHeight
        Else
          Dim CALFA As Integer
          CALFA = 90 - Math.Abs(.Ref.Label.Rotation(.Ref.Label.LayType))
          ' The sum is a Double, and assigning it to the Integer coordinate rounds it to the
          ' nearest whole value.
          D.Meta.AxisLoc(2) += .Ref.LabWidth * GeometryMath.Cosine(CALFA) + .Ref.LabHeight / 2 * GeometryMath.Sine(CALFA)
        End If
        D.Meta.AxisLoc(2) += .Ref.Label.MarginAbove(.Ref.Label.LayType) + .Ref.Label.MarginBelow(.Ref.Label.LayType)
      End If
    End With
    Dim M As Integer
    Dim N As Integer

    M = GeometryMath.GetTickLength(D.Axis(2).TickMajor)
    N = GeometryMath.GetTickLength(D.Axis(2).TickMinor)
    D.Axis(2).DataTickLength = GeometryMath.GetTickLength(D.DataTick(2))
    ' Major, minor and data tick lengths are combined by SpecialFunctions.Add, and the result is
    ' added as one tick band.
    D.Meta.AxisLoc(2) += SpecialFunctions.Add(M, N, D.Axis(2).DataTickLength)
    ' Integer / Integer yields a Double in VB, and storing it rounds to even. A line width of 3
    ' adds 2 (1.5 rounds up), but a width of 5 also adds 2 (2.5 rounds down).
    If D.Axis(2).Line.Active Then D.Meta.AxisLoc(2) += D.Axis(2).Line.Group(0).Style.Width / 2
    ' AxisLineLoc(2) is taken before the extension is added, so AxisLoc(2) - iExtend(3) equals the
    ' axis line position. The legend adjustments further down rely on this.
    D.Meta.AxisLineLoc(2) = D.Meta.AxisLoc(2)
    D.Meta.AxisLoc(2) += D.Meta.iExtend(3)
    Dim f As Integer
    f = D.Legend.Label.LayType
    ' LegendTop is the finished top of the data area plus the legend label's margins and a
    ' font-size dependent spacing.
    D.Meta.LegendTop = D.Meta.AxisLoc(2) + D.Legend.Label.MarginAbove(f) + D.Legend.Label.MarginBelow(f)
    D.Meta.LegendTop += AxisScaling.GetSpacingFactor(D.Legend.Label.Font.Size)

    'BOTTOM SIDE -----------------------------------------------------------------------------
    D.Meta.AxisLoc(3) = D.Meta.AxisLoc(2) + D.PlotData.DataHeight
    Dim iAxisBot As Integer
    iAxisBot = D.Meta.AxisLoc(3)
    iAxisBot += D.Meta.iExtend(2)
    ' Mirror of the top side: the axis line sits iExtend(2) below the data area, so AxisLineLoc(3)
    ' = AxisLoc(3) + iExtend(2).
    D.Meta.AxisLineLoc(3) = iAxisBot
    If D.Axis(3).Line.Active Then iAxisBot += D.Axis(3).Line.Group(0).Style.Width / 2
    M = GeometryMath.GetTickLength(D.Axis(3).TickMajor)
    N = GeometryMath.GetTickLength(D.Axis(3).TickMinor)
    D.Axis(3).DataTickLength = GeometryMath.GetTickLength(D.DataTick(3))
    iAxisBot += SpecialFunctions.Add(M, N, D.Axis(3).DataTickLength)

    'add up ref label if it is at top or bottom
    With D.Axis(3)
      If .Ref.Active Then
        If .Ref.Label.Rotation(.Ref.Label.LayType) = 0 Then
          iAxisBot += .Ref.LabHeight
        Else
          Dim CALFA As Integer
          CALFA = 90 - Math.Abs(.Ref.Label.Rotation(.Ref.Label.LayType))
          iAxisBot += .Ref.LabWidth * GeometryMath.Cosine(CALFA) + .Ref.LabHeight / 2 * GeometryMath.Sine(CALFA)
        End If
        iAxisBot += .Ref.Label.MarginAbove(.Ref.Label.LayType) + .Ref.Label.MarginBelow(.Ref.Label.LayType)
      End If
    End With

    PlotFormFactory.LayoutTextLine(iAxisBot, D.Meta.AxisLabelLoc(3), g, D.Axis(3).Label)
    ' Walking outward here, each strip gets MarginInside first and MarginOutside last.
    For cnt = 0 To 3
      bo = D.BorderOrderHort(cnt)
      Select Case bo
        Case 0 : ChartRenderer2.LayoutBorderStrip(iAxisBot, D.BorderDotHort.Active, D.BorderDotHort.Position, 1, _
          D.BorderDotHort.MarginInside, D.BorderDotHort.LeftOrTop, D.BorderDotHort.Width, D.BorderDotHort.Frame.Group(0).Style.Width, D.BorderDotHort.MarginOutside)
        Case 1 : ChartRenderer2.LayoutBorderStrip(iAxisBot, D.BorderDTraceHort.Active, D.BorderDTraceHort.Position, 1, _
          D.BorderDTraceHort.MarginInside, D.BorderDTraceHort.LeftOrTop, D.BorderDTraceHort.Width, D.BorderDTraceHort.PlotFrame.Group(0).Style.Width, D.BorderDTraceHort.MarginOutside)
        Case 2 : ChartRenderer2.LayoutBorderStrip(iAxisBot, D.BorderHistoHort.Active, D.BorderHistoHort.Position, 1, _
          D.BorderHistoHort.MarginInside, D.BorderHistoHort.LeftOrTop, D.BorderHistoHort.Width, D.BorderHistoHort.PlotFrame.Group(0).Style.Width, D.BorderHistoHort.MarginOutside)
        Case 3 : ChartRenderer2.LayoutBorderBox(iAxisBot, D.BorderBoxHort, 1, D.PlotData.NumGroups)
      End Select
    Next cnt

    'legend
    If D.Legend.ShowLegend And D.Legend.Inside = 0 Then
      ' Bottom positions are 3, 4 and 5, plus the corner codes 15 and 16, which the left and right
      ' passes also handle.
      Select Case D.Legend.Position
        Case 3, 4, 5, 15, 16
          iAxisBot += D.Legend.Margin(2)
          D.Legend.Top = iAxisBot
          iAxisBot += D.Legend.Height + D.Legend.Margin(3)
      End Select
    End If

    ' Moving outward, Title1 is placed before Title2 on the bottom side, so it lies nearer the
    ' data.
    PlotFormFactory.LayoutTextLine(iAxisBot, D.Meta.Title1(3), g, D.Labs.Title1(3))
    PlotFormFactory.LayoutTextLine(iAxisBot, D.Meta.Title2(3), g, D.Labs.Title2(3))
    ' iPlot(3) is the outer edge of the bottom content; Bottom adds the page margin to give the
    ' full height.
    D.Meta.iPlot(3) = iAxisBot
    D.Meta.Bottom = iAxisBot + D.PlotData.Margin(3)

    'LEFT SIDE -----------------------------------------------------------------------------
    D.Meta.AxisLoc(0) = D.PlotData.Margin(0)
    ' iPlot(0) records the left content start before legend, borders or labels push AxisLoc(0)
    ' rightward.
    D.Meta.iPlot(0) = D.Meta.AxisLoc(0)

    'subtitle
    PlotFormFactory.LayoutTextLine(D.Meta.AxisLoc(0), D.Meta.Title1(0), g, D.Labs.Title1(0))
    PlotFormFactory.LayoutTextLine(D.Meta.AxisLoc(0), D.Meta.Title2(0), g, D.Labs.Title2(0))

    If D.Legend.ShowLegend And D.Legend.Inside = 0 Then
      ' Left positions are 6, 7 and 8, plus corners 13 (shared with top) and 15 (shared with
      ' bottom).
      Select Case D.Legend.Position
        Case 6, 7, 8, 13, 15
          D.Meta.AxisLoc(0) += D.Legend.Margin(0)
          D.Legend.Left = D.Meta.AxisLoc(0)
          D.Meta.AxisLoc(0) += D.Legend.Width + D.Legend.Margin(1)
      End Select
    End If

    'borders vertical
    For cnt = 3 To 0 Step -1
      bo = D.BorderOrderVert(cnt)
      Select Case bo
        Case 0 : ChartRenderer2.LayoutBorderStrip(D.Meta.AxisLoc(0), D.BorderDotVert.Active, D.BorderDotVert.Position, 0, _
          D.BorderDotVert.MarginOutside, D.BorderDotVert.LeftOrTop, D.BorderDotVert.Width, D.BorderDotVert.Frame.Group(0).Style.Width, D.BorderDotVert.MarginInside)
        Case 1 : ChartRenderer2.LayoutBorderStrip(D.Meta.AxisLoc(0), D.BorderDTraceVert.Active, D.BorderDTraceVert.Position, 0, _
          D.BorderDTraceVert.MarginOutside, D.BorderDTraceVert.LeftOrTop, D.BorderDTraceVert.Width, D.BorderDTraceVert.PlotFrame.Group(0).Style.Width, D.BorderDTraceVert.MarginInside)
        Case 2 : ChartRenderer2.LayoutBorderStrip(D.Meta.AxisLoc(0), D.BorderHistoVert.Active, D.BorderHistoVert.Position, 0, _
          D.BorderHistoVert.MarginOutside, D.BorderHistoVert.LeftOrTop, D.BorderHistoVert.Width, D.BorderHistoVert.PlotFrame.Group(0).Style.Width, D.BorderHistoVert.MarginInside)
        Case 3 : ChartRenderer2.LayoutBorderBox(D.Meta.AxisLoc(0), D.BorderBoxVert, 0, D.PlotData.NumGroups)
      End Select
    Next cnt
    ' The label takes space only when it has text and is active. With rotation value 3, its
    ' measured height is reserved directly between its margins and its start is stored in
    ' AxisLabelLoc(0). Any other rotation uses the generic line layout.
    If Len(D.Axis(0).Label.Text) > 0 And D.Axis(0).Label.Active Then
      With D.Axis(0).Label
        Dim t As Integer
        t = .LayType
        If .Rotation(t) = 3 Then
          Dim LabHeight As Integer, l As Integer
          ChartRenderer2.MeasureTextLineRounded(D.Axis(0).Label, LabHeight, l, g)
          D.Meta.AxisLoc(0) += .MarginAbove(t)
          D.Meta.AxisLabelLoc(0) = D.Meta.AxisLoc(0)
          D.Meta.AxisLoc(0) += LabHeight + .MarginBelow(t)

        Else
          PlotFormFactory.LayoutTextLine(D.Meta.AxisLoc(0), D.Meta.AxisLabelLoc(0), g, D.Axis(0).Label)
        End If
      End With
    End If

    'add up ref label if it is at left  or right 
    With D.Axis(0)
      ' Horizontal room for the reference label: its height at ±90, its width at 0, otherwise
      ' LabWidth*Cosine(|rotation|) + LabHeight/2*Sine(|rotation|). Example: rotation -30 uses 30,
      ' giving about 0.87*LabWidth + 0.25*LabHeight.
      If .Ref.Active Then
        Dim t As Integer
        t = .Ref.Label.LayType
        If .Ref.Label.Rotation(t) = 90 Then
          D.Meta.AxisLoc(0) += .Ref.LabHeight
        ElseIf .Ref.Label.Rotation(t) = -90 Then
          D.Meta.AxisLoc(0) += .Ref.LabHeight
        ElseIf .Ref.Label.Rotation(t) = 0 Then
          D.Meta.AxisLoc(0) += .Ref.LabWidth
        Else
          Dim ca As Integer
          ca = Math.Abs(.Ref.Label.Rotation(t))
          D.Meta.AxisLoc(0) += .Ref.LabWidth * GeometryMath.Cosine(ca) + .Ref.LabHeight / 2 * GeometryMath.Sine(ca)
        End If
        D.Meta.AxisLoc(0) += .Ref.Label.MarginAbove(t) + .Ref.Label.MarginBelow(t)
      End If
    End With
    M = GeometryMath.GetTickLength(D.Axis(0).TickMajor)
    N = GeometryMath.GetTickLength(D.Axis(0).TickMinor)
    D.Axis(0).DataTickLength = GeometryMath.GetTickLength(D.DataTick(0))
    D.Meta.AxisLoc(0) += SpecialFunctions.Add(M, N, D.Axis(0).DataTickLength)

    If D.Axis(0).Line.Active Then D.Meta.AxisLoc(0) += D.Axis(0).Line.Group(0).Style.Width / 2
    ' As on top, AxisLineLoc(0) equals AxisLoc(0) - iExtend(0), since the extension is added after
    ' it is recorded.
    D.Meta.AxisLineLoc(0) = D.Meta.AxisLoc(0)
    D.Meta.AxisLoc(0) += D.Meta.iExtend(0)

    ' The data area spans AxisLoc(0) to AxisLoc(1). The right side then walks outward from
    ' AxisLoc(1) in iRight, placing extension, ticks and line, reference label, axis label,
    ' borders, legend and titles.
    D.Meta.AxisLoc(1) = D.Meta.AxisLoc(0) + D.PlotData.DataWidth
    Dim iRight As Integer
    iRight = D.Meta.AxisLoc(1)
    iRight += D.Meta.iExtend(1)
    ' AxisLineLoc(1) = AxisLoc(1) + iExtend(1), recorded before ticks and half the line width are
    ' added.
    D.Meta.AxisLineLoc(1) = iRight
    M = GeometryMath.GetTickLength(D.Axis(1).TickMajor)
    N = GeometryMath.GetTickLength(D.Axis(1).TickMinor)
    D.Axis(1).DataTickLength = GeometryMath.GetTickLength(D.DataTick(1))
    iRight += SpecialFunctions.Add(M, N, D.Axis(1).DataTickLength)
    If D.Axis(1).Line.Active Then iRight += D.Axis(1).Line.Group(0).Style.Width / 2
    With D.Axis(1)
      If .Ref.Active Then
        Dim t As Integer
        t = .Ref.Label.LayType
        If .Ref.Label.Rotation(t) = 90 Then
          iRight += .Ref.LabHeight
        ElseIf .Ref.Label.Rotation(t) = -90 Then
          iRight += .Ref.LabHeight
        ElseIf .Ref.Label.Rotation(t) = 0 Then
          iRight += .Ref.LabWidth
        Else
          Dim ca As Integer
          ca = Math.Abs(.Ref.Label.Rotation(t))
          iRight += .Ref.LabWidth * GeometryMath.Cosine(ca) + .Ref.LabHeight / 2 * GeometryMath.Sine(ca)
        End If
        iRight += .Ref.Label.MarginAbove(t) + .Ref.Label.MarginBelow(t)
      End If
    End With
    ' Same rule as the left axis label, but the stored AxisLabelLoc(1) is measured outward from
    ' the data area.
    If Len(D.Axis(1).Label.Text) > 0 And D.Axis(1).Label.Active Then
      With D.Axis(1).Label
        Dim t As Integer
        t = .LayType
        If .Rotation(t) = 3 Then
          Dim LabHeight As Integer, l As Integer
          ChartRenderer2.MeasureTextLineRounded(D.Axis(1).Label, LabHeight, l, g)
          iRight += .MarginAbove(t)
          D.Meta.AxisLabelLoc(1) = iRight
          iRight += LabHeight + .MarginBelow(t)
        Else
          PlotFormFactory.LayoutTextLine(iRight, D.Meta.AxisLabelLoc(1), g, D.Axis(1).Label)
        End If

      End With
    End If

    ' Ascending order with inside margins first, mirroring the left side's descending loop.
    For cnt = 0 To 3
      bo = D.BorderOrderVert(cnt)
      Select Case bo
        Case 0 : ChartRenderer2.LayoutBorderStrip(iRight, D.BorderDotVert.Active, D.BorderDotVert.Position, 1, _
          D.BorderDotVert.MarginInside, D.BorderDotVert.LeftOrTop, D.BorderDotVert.Width, D.BorderDotVert.Frame.Group(0).Style.Width, D.BorderDotVert.MarginOutside)
        Case 1 : ChartRenderer2.LayoutBorderStrip(iRight, D.BorderDTraceVert.Active, D.BorderDTraceVert.Position, 1, _
          D.BorderDTraceVert.MarginInside, D.BorderDTraceVert.LeftOrTop, D.BorderDTraceVert.Width, D.BorderDTraceVert.PlotFrame.Group(0).Style.Width, D.BorderDTraceVert.MarginOutside)
        Case 2 : ChartRenderer2.LayoutBorderStrip(iRight, D.BorderHistoVert.Active, D.BorderHistoVert.Position, 1, _
          D.BorderHistoVert.MarginInside, D.BorderHistoVert.LeftOrTop, D.BorderHistoVert.Width, D.BorderHistoVert.PlotFrame.Group(0).Style.Width, D.BorderHistoVert.MarginOutside)
        Case 3 : ChartRenderer2.LayoutBorderBox(iRight, D.BorderBoxVert, 1, D.PlotData.NumGroups)
      End Select
    Next cnt


    'legend
    If D.Legend.ShowLegend And D.Legend.Inside = 0 Then
      Select Case D.Legend.Position
        ' Right positions are 9, 10 and 11, plus corners 14 (shared with top) and 16 (shared with
        ' bottom).
        Case 9, 10, 11, 14, 16
          iRight += D.Legend.Margin(0)
          D.Legend.Left = iRight
          iRight += D.Legend.Width + D.Legend.Margin(1)
      End Select
    End If
    PlotFormFactory.LayoutTextLine(iRight, D.Meta.Title1(1), g, D.Labs.Title1(1))
    PlotFormFactory.LayoutTextLine(iRight, D.Meta.Title2(1), g, D.Labs.Title2(1))
    ' Position 12 centres the legend on the data area and does not test Inside. Example:
    ' AxisLoc(2)=50, AxisLoc(3)=350, Height=100 gives Top=50+(300-100)/2=150. If the legend is
    ' taller than the data area, it is pinned to the top edge instead.
    If D.Legend.ShowLegend And D.Legend.Position = 12 Then
      Dim dist As Integer
      dist = Math.Abs(D.Meta.AxisLoc(3) - D.Meta.AxisLoc(2))
      If dist > D.Legend.Height Then
        D.Legend.Top = D.Meta.AxisLoc(2) + (dist - D.Legend.Height) / 2
      Else
        D.Legend.Top = D.Meta.AxisLoc(2)
      End If

      dist = Math.Abs(D.Meta.AxisLoc(0) - D.Meta.AxisLoc(1))
      If dist > D.Legend.Width Then
        D.Legend.Left = D.Meta.AxisLoc(0) + (dist - D.Legend.Width) / 2
      Else
        D.Legend.Left = D.Meta.AxisLoc(0)
      End If
    End If
    'put legend at relative position to axes
    If D.Legend.ShowLegend Then
      ' For an inside legend, this sets only the coordinate facing the chosen side, offset inward
      ' by that side's legend margin. The other coordinate is set by the two Select blocks that
      ' follow.
      If D.Legend.Inside = 1 Then ' (if inside)
        Select Case D.Legend.Position
          Case 9, 10, 11 ' top,center or bottom right
            D.Legend.Left = D.Meta.AxisLoc(1) - D.Legend.Width - D.Legend.Margin(1)
          Case 0, 1, 2 ' top left,center or right
            D.Legend.Top = D.Meta.AxisLoc(2) + D.Legend.Margin(2)
          Case 6, 7, 8 ' top,center or bottom left
            D.Legend.Left = D.Meta.AxisLoc(0) + D.Legend.Margin(0)
          Case 3, 4, 5 'bot left,center or bottom right
            D.Legend.Top = D.Meta.AxisLoc(3) - D.Legend.Height - D.Legend.Margin(3)
        End Select
      End If
      ' Vertical placement for the left and right positions: 6 and 9 align to the top, 7 and 10
      ' are centred, and 8 and 11 align to the bottom. Corner codes 13 to 16 are not listed, so
      ' they keep the Top set in the side passes.
      Select Case D.Legend.Position
        Case 6, 9
          If D.Legend.Inside = 0 Then
            D.Legend.Top = D.Meta.AxisLoc(2)
          Else
            D.Legend.Top = D.Meta.AxisLoc(2) + D.Legend.Margin(2)
          End If
        Case 7
          Dim dist As Integer
          dist = Math.Abs(D.Meta.AxisLoc(3) - D.Meta.AxisLoc(2))
          If dist > D.Legend.Height Then
            D.Legend.Top = D.Meta.AxisLoc(2) + (dist - D.Legend.Height) / 2
          Else
            D.Legend.Top = D.Meta.AxisLoc(2)
          End If
        Case 10
          Dim dist As Integer
          dist = Math.Abs(D.Meta.AxisLoc(3) - D.Meta.AxisLoc(2))
          If dist > D.Legend.Height Then
            D.Legend.Top = D.Meta.AxisLoc(2) + (dist - D.Legend.Height) / 2
          Else
            D.Legend.Top = D.Meta.AxisLoc(2)
          End If
        Case 8, 11
          If D.Legend.Inside = 0 Then
            Dim dist As Integer
            dist = Math.Abs(D.Meta.AxisLoc(3) - D.Meta.AxisLoc(2))
            If dist > D.Legend.Height Then
              ' The bottom edge lands on AxisLoc(3). Example: dist=300, Height=100 gives
              ' Top=AxisLoc(2)+200.
              D.Legend.Top = D.Meta.AxisLoc(2) + (dist - D.Legend.Height)
            Else
              D.Legend.Top = D.Meta.AxisLoc(2)
            End If
          Else
            D.Legend.Top = D.Meta.AxisLoc(3) - D.Legend.Height - D.Legend.Margin(3)
          End If
      End Select
      ' Horizontal placement for the top and bottom positions: 0 and 3 align left, 1 and 4 are
      ' centred, and 2 and 5 align right, using the same pinning when the legend is wider than the
      ' data area.
      Select Case D.Legend.Position
        Case 0, 3
          If D.Legend.Inside = 0 Then
            D.Legend.Left = D.Meta.AxisLoc(0)
          Else
            D.Legend.Left = D.Meta.AxisLoc(0) + D.Legend.Margin(0)
          End If
        Case 1, 4
          Dim dist As Integer
          dist = Math.Abs(D.Meta.AxisLoc(0) - D.Meta.AxisLoc(1))
          If dist > D.Legend.Width Then
            D.Legend.Left = D.Meta.AxisLoc(0) + (dist - D.Legend.Width) / 2
          Else
            D.Legend.Left = D.Meta.AxisLoc(0)
          End If
        Case 2, 5
          If D.Legend.Inside = 0 Then
            Dim dist As Integer
            dist = Math.Abs(D.Meta.AxisLoc(0) - D.Meta.AxisLoc(1))
            If dist > D.Legend.Width Then
              D.Legend.Left = D.Meta.AxisLoc(0) + (dist - D.Legend.Width)
            Else
              D.Legend.Left = D.Meta.AxisLoc(0)
            End If
          Else
            D.Legend.Left = D.Meta.AxisLoc(1) - D.Legend.Margin(1) - D.Legend.Width
          End If
      End Select
      ' Removes the axis extensions so that legend edges align with the axis lines rather than the
      ' data area. For example, an outside legend at 0 ends with Left = AxisLoc(0) - iExtend(0),
      ' which equals AxisLineLoc(0).
      Select Case D.Legend.Inside
        Case 1
          Select Case D.Legend.Position
            Case 1
              D.Legend.Top = D.Legend.Top - D.Meta.iExtend(3)
            Case 4
              D.Legend.Top = D.Legend.Top + D.Meta.iExtend(2)
            Case 10
              D.Legend.Left = D.Legend.Left + D.Meta.iExtend(1)
            Case 7
              D.Legend.Left = D.Legend.Left - D.Meta.iExtend(0)
            Case 0
              D.Legend.Left = D.Legend.Left - D.Meta.iExtend(0)
              D.Legend.Top = D.Legend.Top - D.Meta.iExtend(3)
            Case 2
              D.Legend.Top = D.Legend.Top - D.Meta.iExtend(3)
              D.Legend.Left = D.Legend.Left + D.Meta.iExtend(1)
            Case 3
              D.Legend.Left = D.Legend.Left - D.Meta.iExtend(0)
              D.Legend.Top = D.Legend.Top + D.Meta.iExtend(2)
            ' Inside positions 6, 8 and 9 match empty cases and are left unchanged; position 11 is
            ' not listed and is left unchanged as well.
            Case 6
            Case 8
            Case 9
            Case 5
              D.Legend.Top = D.Legend.Top + D.Meta.iExtend(2)
              D.Legend.Left = D.Legend.Left + D.Meta.iExtend(1)
          End Select
        Case 0
          Select Case D.Legend.Position
            Case 0, 3
              D.Legend.Left = D.Legend.Left - D.Meta.iExtend(0)
            Case 2, 5
              D.Legend.Left = D.Legend.Left + D.Meta.iExtend(1)
            Case 6, 9
              D.Legend.Top = D.Legend.Top - D.Meta.iExtend(3)
            Case 8, 11
              D.Legend.Top = D.Legend.Top + D.Meta.iExtend(2)
          End Select
      End Select
    End If

    'axis label max label height has extended the axis --> adjust vertical alignment
    With D.Axis(0)
      ' With rotation value 3, the label is centred vertically on the top edge (HortAlign 0), the
      ' middle (1) or the bottom edge (2) of the data area. Example: AxisLoc(2)=50,
      ' AxisLoc(3)=350, LabHeight=20 and alignment 1 give 200-10=190.
      Dim t As Integer
      t = .Label.LayType
      If .Label.Rotation(t) = 3 Then
        Dim LabHeight As Integer, l As Integer
        ' Here the third output of MeasureTextLineRounded is used as LabHeight, whereas the space
        ' reservation above took the second.
        ChartRenderer2.MeasureTextLineRounded(D.Axis(0).Label, l, LabHeight, g)
        Select Case .Label.HortAlign(t)
          Case 0
            .Label.VertPosition(t) = D.Meta.AxisLoc(2) - LabHeight / 2
          Case 1
            .Label.VertPosition(t) = (D.Meta.AxisLoc(2) + D.Meta.AxisLoc(3)) / 2 - LabHeight / 2
          Case 2
            .Label.VertPosition(t) = D.Meta.AxisLoc(3) - LabHeight / 2
        End Select
      End If
    End With


    'axis label max label height has extended the axis --> adjust vertical alignment
    With D.Axis(0)
      Dim t As Integer
      ' Repeats the vertical alignment for the right-axis label, reading and writing D.Axis(1)
      ' explicitly.
      t = D.Axis(1).Label.LayType
      If D.Axis(1).Label.Rotation(t) = 3 Then
        Dim LabHeight As Integer, l As Integer
        ChartRenderer2.MeasureTextLineRounded(D.Axis(1).Label, l, LabHeight, g)
        Select Case D.Axis(1).Label.HortAlign(t)
          Case 0
            D.Axis(1).Label.VertPosition(t) = D.Meta.AxisLoc(2) - LabHeight / 2
          Case 1
            D.Axis(1).Label.VertPosition(t) = (D.Meta.AxisLoc(2) + D.Meta.AxisLoc(3)) / 2 - LabHeight / 2
          Case 2
            D.Axis(1).Label.VertPosition(t) = D.Meta.AxisLoc(3) - LabHeight / 2
        End Select
      End If
    End With

    ' RightEdge is the full width: the outer edge of the right-side content plus the right page
    ' margin.
    D.Meta.RightEdge = iRight + D.PlotData.Margin(1)
    D.Meta.iPlot(1) = iRight
    'shift the legend
    D.Legend.Top = D.Legend.Top - D.Legend.ShiftV
    D.Legend.Left = D.Legend.Left + D.Legend.ShiftH

    'Calculate exact axis location when it doesn't cross the orthogonal axis at 0
    D.Meta.AxisExactLoc(0) = ChartRenderer2.ResolveAxisOffset(D.Axis(0).CrossesAxis, D.Axis(0).ScaleOpposite, D.Axis(0).LogBaseIdOpposite, D.Meta.AxisLineLoc(0), D.Meta.AxisLineLoc(1), D.Meta.Intercept(D.Meta.XAxisIndex), D.Meta.Slope(D.Meta.XAxisIndex))
    D.Meta.AxisExactLoc(1) = ChartRenderer2.ResolveAxisOffset(D.Axis(1).CrossesAxis, D.Axis(1).ScaleOpposite, D.Axis(1).LogBaseIdOpposite, D.Meta.AxisLineLoc(1), D.Meta.AxisLineLoc(0), D.Meta.Intercept(D.Meta.XAxisIndex), D.Meta.Slope(D.Meta.XAxisIndex))
    D.Meta.AxisExactLoc(2) = ChartRenderer2.ResolveAxisOffset(D.Axis(2).CrossesAxis, D.Axis(2).ScaleOpposite, D.Axis(2).LogBaseIdOpposite, D.Meta.AxisLineLoc(2), D.Meta.AxisLineLoc(3), D.Meta.Intercept(D.Meta.YAxisIndex), D.Meta.Slope(D.Meta.YAxisIndex))
    D.Meta.AxisExactLoc(3) = ChartRenderer2.ResolveAxisOffset(D.Axis(3).CrossesAxis, D.Axis(3).ScaleOpposite, D.Axis(3).LogBaseIdOpposite, D.Meta.AxisLineLoc(3), D.Meta.AxisLineLoc(2), D.Meta.Intercept(D.Meta.YAxisIndex), D.Meta.Slope(D.Meta.YAxisIndex))
  End Sub

End Module
End Namespace
