' Computes page layout for scatter, pie and rose plots and draws their parts: per-group styles,
' bar segments, smoothed curves, polylines, reference labels and symbols. The three Layout
' routines each move a running pixel cursor in two passes. The first runs from the top margin down
' through the data area to the bottom, and the second from the left margin to the right. They
' write axis edges, axis-line centres, label and title slots and legend coordinates into plot.Meta
' and plot.Legend, and the border helpers advance that same cursor through ByRef. DrawSmoothCurve
' and BuildBarSymbolStyles read pixel edges from plot.Meta.AxisLoc, so a layout pass has to run
' before them. Value-to-pixel mapping uses the offset + scale × value form that
' ComputeSlopeIntercept produces and LinearValue and ResolveAxisOffset evaluate. The per-group
' arrays built here are sized with ReDim and filled from index 1, leaving element 0 unfilled.
Namespace Reporting
''' <summary>
''' Declares no fields, so each routine here works only through its parameters. Results reach the
''' caller as return values, ByRef arguments or members of the structures passed in.
''' </summary>
Module ChartRenderer2


    ''' <summary>
    ''' Maps a data value to a pixel as offset + scale × value, except that the null marker returns
    ''' specialValue unchanged. With offset 50 and scale 2, a value of 10 gives 70.
    ''' </summary>
    Public Function LinearValue(value As Double, specialValue As Double, offset As Double, scale As Double) As Double
        ' This function returns pixel (x or y) at value -- if value is the null marker then return special value
        If value = -1.7E+308 Then
            LinearValue = specialValue  ' special value
        Else
            LinearValue = offset + scale * value
        End If
    End Function

    Public Function ComputeBinIndex(ByRef first As Integer, ByRef second As Integer) As Integer

        Dim result As Integer
        ComputeBinIndex = result
    End Function

    ''' <summary>
    ''' Returns the pixel at which this axis sits across the opposite direction, based on
    ''' crossesAxis. A number places the axis at that data value, any other non-empty text centres
    ''' it between the two axis lines, and an empty string keeps it on its own line.
    ''' LayoutScatterPlot, LayoutPieChart and LayoutRosePlot call it last, after AxisLineLoc and the
    ''' Meta intercept and slope pairs are in place.
    ''' </summary>
    Public Function ResolveAxisOffset(crossesAxis As String, scaleType As Integer, logBaseId As Integer, lineLoc As Integer, oppositeLineLoc As Integer, intercept As Double, slope As Double) As Integer
        ' This function returns exact location of opposite axis
        Dim location As Integer
        ' This default is the result for an empty crossesAxis, because neither branch below
        ' changes it in that case.
        location = lineLoc
        If IsNumeric(crossesAxis) Then
            Dim scaledValue As Double
            ' The crossing value first goes through PlotFormFactory.UnscaleValue with the opposite
            ' axis's scale type and log base id, then through intercept + slope. The Double result
            ' is narrowed to Integer on assignment, rounding to nearest with ties to even.
            scaledValue = PlotFormFactory.UnscaleValue(CDbl(crossesAxis), scaleType, logBaseId)
            location = intercept + slope * scaledValue
        Else
            If crossesAxis <> "" Then
                ' Non-numeric, non-empty text puts the axis midway between its own line and the
                ' opposite one. The / division gives a Double that rounds on assignment: lines at
                ' 100 and 401 give 250.5, which becomes 250 because ties go to the even integer.
                location = (lineLoc + oppositeLineLoc) / 2
            End If
        End If
        ResolveAxisOffset = location
    End Function

    ''' <summary>
    ''' Solves for the line through (x1, y1) and (x2, y2), so that a value v maps to intercept +
    ''' slope × v, the same form LinearValue and ResolveAxisOffset evaluate. Example: x1 = 0, x2 =
    ''' 10, y1 = 100 and y2 = 300 give deltaX = -10, slope = 20 and intercept = 100, and 10 then
    ''' maps back to 300.
    ''' </summary>
    Public Sub ComputeSlopeIntercept(x1 As Double, x2 As Double, y1 As Double, y2 As Double, ByRef intercept As Double, ByRef slope As Double)
        ' x1 = x-value at location of lineargroup(1)
        ' x2 = x-value at location of lineargroup(2)
        ' y1 = y-value at location of lineargroup(1)
        ' y2 = y-value at location of lineargroup(2)
        Dim deltaX As Double
        deltaX = x1 - x2
        If deltaX <> 0 Then
            slope = (y1 - y2) / deltaX ' slope
            intercept = y1 - slope * x1      ' intercept
        Else
            ' Equal x values would divide by zero, so the mapping collapses to a constant: slope 0
            ' and intercept y1 send every value to y1.
            slope = 0
            intercept = y1
        End If
    End Sub

    Public Sub ResetScatterPlotLayout(ByRef value As Integer, ByRef plot As LegendStructures.ScatterPlotType)
    End Sub

    ''' <summary>
    ''' Fills an axis's start, end and two level positions from the four plot-area edges in
    ''' meta.AxisLoc, which the Layout routines set as left (0), right (1), top (2) and bottom (3).
    ''' A WhichAxis outside 0 to 3 matches no case and leaves axisParms unchanged.
    ''' </summary>
    Public Sub AssignAxisLevels(ByRef axisParms As LegendStructures.AxisParmsType, ByRef meta As LegendStructures.MetaType)
        Select Case axisParms.WhichAxis
            Case 0 To 1
                ' Axes 0 and 1 run vertically: they begin at the bottom edge and end at the top
                ' edge, with Level1 on the left edge and Level2 on the right.
                axisParms.Begin = meta.AxisLoc(3)
                axisParms.EndPt = meta.AxisLoc(2)
                axisParms.Level1 = meta.AxisLoc(0)
                axisParms.Level2 = meta.AxisLoc(1)
            Case 2 To 3
                ' Axes 2 and 3 run horizontally from the left edge to the right edge, with Level1
                ' on the bottom edge and Level2 on the top.
                axisParms.Begin = meta.AxisLoc(0)
                axisParms.EndPt = meta.AxisLoc(1)
                axisParms.Level1 = meta.AxisLoc(3)
                axisParms.Level2 = meta.AxisLoc(2)
        End Select
    End Sub

    Public Sub ResetScatterPlotCanvas(ByRef canvas As Graphics, ByRef plot As LegendStructures.ScatterPlotType)


    End Sub

    ''' <summary>
    ''' Lays out a box border plot along one side. It advances the ByRef pixel cursor past the outer
    ''' margin, frame, boxes and inner margin, and records the frame and box starts on box. Nothing
    ''' moves unless the box is active and its Position equals borderPosition, which
    ''' LayoutScatterPlot passes as 0 on the top or left side and 1 on the bottom or right. Which
    ''' stored margin comes first depends on box.VertHort, not on the side.
    ''' </summary>
    Public Sub LayoutBorderBox(ByRef position As Integer, ByRef box As LegendStructures.BorderBoxPlotType, borderPosition As Integer, groupCount As Integer)


        Dim outerMargin As Integer
        Dim innerMargin As Integer

        ' This routine computes the outermost and innermost borderplots
        ' Note: position = xstart is passed
        ' position = outer pixel on return

        If box.VertHort = 0 Then
            ' With VertHort 0 the outside margin is laid first and the inside margin last; any
            ' other VertHort value swaps the two.
            outerMargin = box.MarginOutside
            innerMargin = box.MarginInside
        Else
            outerMargin = box.MarginInside
            innerMargin = box.MarginOutside
        End If
        If (box.Active = 1) And (box.Position = borderPosition) Then
            position = position + outerMargin
            Dim halfFrame As Integer
            ' Half the plot frame width is added before FrameLeftOrTop is recorded, so the
            ' recorded position is the frame's centre line. The division gives a Double that
            ' rounds to even on assignment: width 3 gives 2, and width 5 also gives 2.
            halfFrame = box.PlotFrame.Group(0).Style.Width / 2
            position = position + halfFrame
            box.FrameLeftOrTop = position
            ' Two MarginBetween gaps separate the frame from the first box, and the same two gaps
            ' are added after the last box.
            position = position + box.MarginBetween * 2
            box.BoxLeftOrTop = position
            ' A single group, or GroupType 1, reserves room for one box. Otherwise each of the
            ' groupCount boxes gets its width plus its frame width, and groupCount - 1
            ' MarginBetween gaps separate them.
            If groupCount <= 1 Or box.GroupType = 1 Then
                position = position + (box.BoxWidth + box.BoxFrame.Group(0).Style.Width)
            Else
                position = position + ((box.BoxWidth + box.BoxFrame.Group(0).Style.Width) * groupCount)
                position = position + box.MarginBetween * (groupCount - 1)
            End If
            position = position + box.MarginBetween * 2
            ' Adds the rest of the frame width, so the two halves always sum to the full width
            ' whatever the rounding. From position 100 with outer margin 4, frame width 3,
            ' MarginBetween 2, BoxWidth 10, box frame width 1, three groups and inner margin 5:
            ' FrameLeftOrTop = 106, BoxLeftOrTop = 110, the boxes and their gaps end at 147,
            ' FrameRightOrBottom = 152, and position returns as 157.
            position = position + (box.PlotFrame.Group(0).Style.Width - halfFrame)
            box.FrameRightOrBottom = position
            position = position + innerMargin
        End If
    End Sub

    ''' <summary>
    ''' Advances the ByRef cursor past one strip border plot in this order: lead margin, half frame,
    ''' strip, rest of frame, trail margin. The strip's start is returned in leftOrTop. It acts only
    ''' when active is 1 and borderPosition equals side. LayoutScatterPlot passes the outside margin
    ''' as lead on the top and left sides and as trail on the bottom and right, so the outside
    ''' margin always faces away from the plot.
    ''' </summary>
    Public Sub LayoutBorderStrip(ByRef position As Integer, active As Integer, borderPosition As Integer, side As Integer, leadMargin As Integer, ByRef leftOrTop As Integer, stripWidth As Integer, frameWidth As Integer, trailMargin As Integer)

        'position = starting point
        'active = dotflag
        'leftOrTop = returned border location
        'frameWidth = dotbordersize
        'leadMargin = dotbordermargin
        If (active = 1) And (borderPosition = side) Then
            position = position + leadMargin
            Dim halfFrame As Integer
            ' Half the frame width, rounded on assignment with ties to even, is added before
            ' leftOrTop is recorded. The remainder frameWidth - halfFrame is added after the
            ' strip, so the frame is counted once in full.
            halfFrame = frameWidth / 2
            position = position + halfFrame
            leftOrTop = position
            position = position + stripWidth
            position = position + (frameWidth - halfFrame)
            ' Example: from position 50 with leadMargin 3, frameWidth 2, stripWidth 20 and
            ' trailMargin 4, leftOrTop becomes 54 and position returns as 79.
            position = position + trailMargin
        End If
    End Sub

    Public Sub ResetBrushStyle(ByRef brush As LegendStructures.BrushType)


    End Sub

    Public Sub ResetChartLayoutValues(ByRef value1 As Integer, ByRef value2 As Integer, ByRef value3 As Integer, ByRef value4 As Integer, ByRef value5 As Integer, ByRef value6 As Integer, ByRef value7 As Integer, ByRef value8 As Integer, ByRef value9 As Integer, ByRef value10 As Integer, ByRef value11 As Integer)
    End Sub

    ''' <summary>
    ''' Fills one bar rectangle and outlines it when the bar has a border. The orientation picks the
    ''' plot edge the bar grows from toward the value (0 left, 1 right, 2 top, 3 bottom), and
    ''' bar.Width is centred on the other coordinate. The corner pairs are passed unsorted, so x2
    ''' can be below x1 and y2 below y1.
    ''' </summary>
    Public Sub DrawBarSegment(orientation As Integer, groupNumber As Integer, xValue As Integer, leftEdge As Integer, rightEdge As Integer, yValue As Integer, bottomEdge As Integer, topEdge As Integer, borderWidth As Integer, borderFlag As Integer, bar As LegendStructures.BarType, fillBar As LegendStructures.BarType, outline As LegendStructures.LineGroupsStructure, ByRef canvas As Graphics)

        bar.Grp = groupNumber       ' retrieve group number

        Dim borderOffset As Integer

        ' With a border, the base of the bar moves in by half the border width. borderWidth 3
        ' gives 1.5, which rounds to 2 on assignment.
        If borderFlag = 0 Then
            borderOffset = 0
        Else
            borderOffset = borderWidth / 2
        End If

        Dim x1 As Integer
        Dim x2 As Integer
        Dim y1 As Integer
        Dim y2 As Integer

        ' An orientation outside 0 to 3 leaves all four corners at 0, and the fill and outline
        ' calls below still run with those values.
        Select Case orientation
            Case 0
                x1 = leftEdge + borderOffset  ' move off border border
                x2 = xValue
                ' The thickness is split around the centre line: Width 10 at yValue 100 gives 95
                ' to 105. With an odd width each end rounds separately with ties to even, so Width
                ' 7 gives 96 and 104.
                y1 = yValue - bar.Width / 2
                y2 = yValue + bar.Width / 2
            Case 1
                x1 = rightEdge - borderOffset
                x2 = xValue
                y1 = yValue - bar.Width / 2
                y2 = yValue + bar.Width / 2
            Case 2
                y1 = topEdge + borderOffset
                y2 = yValue
                x1 = xValue - bar.Width / 2
                x2 = xValue + bar.Width / 2
            Case 3
                y1 = bottomEdge - borderOffset
                y2 = yValue
                x1 = xValue - bar.Width / 2
                x2 = xValue + bar.Width / 2

        End Select

        ' The fill and its transparency come from fillBar, while the border test below reads bar,
        ' so the two arguments can carry different settings.
        AxisHelper.FillRectangle(fillBar.FillTransparency, fillBar.Fill, x1, x2, y1, y2, canvas)

        ' Only a positive BorderWidth draws the outline, and the outline's look comes from the
        ' outline line group, not from bar.
        If (bar.BorderWidth > 0) Then

            AxisHelper.DrawBoxOutline(outline, x1, x2, y1, y2, canvas) ' do it

        End If



    End Sub


    ''' <summary>
    ''' Builds one bar style and one line group for each group from 1 to groupCount, starting from
    ''' template. Where the template asks for it, fill and border colours come from the symbol
    ''' groups. symbols.FormatSource decides whether group i reads symbols.Group(i) (Multiple) or
    ''' every group shares symbols.Group(0). Both ByRef arrays are reallocated, so whatever they
    ''' held before is discarded.
    ''' </summary>
    Public Sub BuildSymbolGroupStyles(lineFlag As Integer, groupCount As Integer, ByRef template As LegendStructures.BarType, ByRef bars As LegendStructures.BarType(), ByRef lines As LegendStructures.LineGroupsStructure(), symbols As LegendStructures.SymbolGroupsStructure)


        Dim lineDirection As Integer

        ' lineFlag 0 selects direction code 5 for every line group and any other value selects
        ' code 3; the code is only forwarded to Configure.
        If (lineFlag = 0) Then
            lineDirection = 5
        Else
            lineDirection = 3
        End If

        ' ReDim without Preserve gives groupCount + 1 fresh elements. Element 0 is never filled,
        ' and a groupCount of 0 leaves the loop empty.
        ReDim bars(groupCount)
        ReDim lines(groupCount)

        Dim first As Integer = 1

        For index As Integer = first To groupCount

            ' Each bar starts from the result of template.Clone cast back to BarType, so the
            ' per-group changes below are made on that result rather than on template itself.
            bars(index) = CType(template.Clone, LegendStructures.BarType)

            ' FillType 2 replaces the template fill with the symbol group's fill and transparency;
            ' any other fill type keeps the template values. In the Multiple case symbols.Group
            ' needs at least groupCount + 1 entries.
            If bars(index).FillType = 2 Then
                If symbols.FormatSource = ZENDEZO.Enums._ObjectFormatSource.Multiple Then
                    bars(index).Fill = CType(symbols.Group(index).Fill.Clone, LegendStructures.FillStructure)
                    bars(index).FillTransparency = symbols.Group(index).FillTransparency
                Else
                    bars(index).Fill = CType(symbols.Group(0).Fill.Clone, LegendStructures.FillStructure)
                    bars(index).FillTransparency = symbols.Group(0).FillTransparency
                End If
            End If

            ' BorderType 2 takes the border colour and transparency from the symbol group in the
            ' same way, storing the colour as an ARGB integer.
            If bars(index).BorderType = 2 Then
                If symbols.FormatSource = ZENDEZO.Enums._ObjectFormatSource.Multiple Then
                    bars(index).BorderColor = symbols.Group(index).BorderColor.ToArgb
                    bars(index).BorderColorTransparency = symbols.Group(index).BorderColorTransparency
                Else
                    bars(index).BorderColor = symbols.Group(0).BorderColor.ToArgb
                    bars(index).BorderColorTransparency = symbols.Group(0).BorderColorTransparency
                End If
            End If
            Dim borderWidth As Integer
            borderWidth = SpecialFunctions.Add(bars(index).BorderWidth, 1)  ' assure no zero
            ' The line group turns the per-group ARGB border colour back into a Color and uses the
            ' adjusted width, so it reflects any border change made above.
            lines(index).Configure(ZENDEZO.Enums._ObjectNumType.One, lineDirection, borderWidth, Color.FromArgb(bars(index).BorderColor))  ' init grp(i) - topline
        Next

    End Sub

    ' Copy of BuildSymbolGroupStyles for slice groups
    Public Sub BuildSliceGroupStyles(lineFlag As Integer, groupCount As Integer, ByRef template As LegendStructures.BarType, ByRef bars As LegendStructures.BarType(), ByRef lines As LegendStructures.LineGroupsStructure(), slices As LegendStructures.SliceGroupsStructure)


        ' Works like BuildSymbolGroupStyles, with two differences. Each group always reads its own
        ' slices.Group(index), with no shared group 0, and the border colour comes from
        ' BorderColor.SolidColor. slices.Group therefore needs at least groupCount + 1 entries
        ' whenever FillType or BorderType is 2.
        Dim lineDirection As Integer

        If (lineFlag = 0) Then
            lineDirection = 5
        Else
            lineDirection = 3
        End If

        ReDim bars(groupCount)
        ReDim lines(groupCount)

        Dim first As Integer = 1

        For index As Integer = first To groupCount

            bars(index) = CType(template.Clone, LegendStructures.BarType)

            If bars(index).FillType = 2 Then
                bars(index).Fill = CType(slices.Group(index).Fill.Clone, LegendStructures.FillStructure)
                bars(index).FillTransparency = slices.Group(index).FillTransparency
            End If

            If bars(index).BorderType = 2 Then
                bars(index).BorderColor = slices.Group(index).BorderColor.SolidColor.ToArgb
                bars(index).BorderColorTransparency = slices.Group(index).BorderColorTransparency
            End If
            Dim borderWidth As Integer
            borderWidth = SpecialFunctions.Add(bars(index).BorderWidth, 1)  ' assure no zero
            lines(index).Configure(ZENDEZO.Enums._ObjectNumType.One, lineDirection, borderWidth, Color.FromArgb(bars(index).BorderColor))  ' init grp(i) - topline
        Next

    End Sub

    ''' <summary>
    ''' Fills lines(1..lineCount) with reference-line styles that start from template. Each line
    ''' then takes colour, pattern and width from its matching entry in symbols, and
    ''' GlobalSettings.ResultDecimals decides how much of the symbol is used. symbols is read at
    ''' each line's own index, and mode 1 also reads symbols(6), so the array must be long enough
    ''' for both.
    ''' </summary>
    Public Sub BuildLineStyles(ByRef template As LegendStructures.LineType, ByRef lines As LegendStructures.LineType(), ByRef lineCount As Integer, ByRef plot As LegendStructures.ScatterPlotType, ByRef symbols As LegendStructures.SymType())

        ' An inactive template returns before the ReDim, so lines keeps its previous contents and
        ' size.
        If template.Active = 0 Then Exit Sub
        ReDim lines(lineCount)
        Dim first As Integer = 1
        For index As Integer = first To lineCount
            lines(index) = template  ' initialize line(i) with default characteristics
            With lines(index)

                ' Mode 0 keeps the template's pattern and width and only changes the colour. Modes
                ' 1 and 2 take the whole pen from the symbol. Any other value leaves the line as
                ' template gave it.
                Select Case GlobalSettings.ResultDecimals

                    Case 0
                        Select Case GlobalSettings.AxisLineWidth
                            Case 0
                                ' The colour changes only when the plot has group variables or
                                ' overlays. AxisLineWidth then picks the symbol's brush colour (0)
                                ' or pen colour (1); any other value keeps the template colour.
                                If (plot.PD.NumGroupVars > 0 Or plot.PD.Overlay > 0) Then .Pen2.Color = symbols(index).Brsh.Color
                            Case 1
                                If (plot.PD.NumGroupVars > 0 Or plot.PD.Overlay > 0) Then .Pen2.Color = symbols(index).PN.Color
                        End Select
                        ' must follow the specific color assignment above
                        .Pen2.Pen = AxisScaling.CreatePen(.Pen2.Color, template.Pen2.Pattern, template.Pen2.Width)

                    Case 1
                        .Pen2.Color = symbols(index).PN.Color

                        ' special cases for linebgonly layout
                        Select Case index
                            ' Upper and lower confidence = color assignments are done in ScatterPlot_MultipleReferenceLines
                            Case 1, 2
                                .Pen2.Color = symbols(6).PN.Color
                                .Pen2.Pen = AxisScaling.CreatePen(symbols(6).PN.Color, symbols(6).PN.Pattern, symbols(6).PN.Width)

                            Case Else
                                .Pen2.Pen = AxisScaling.CreatePen(.Pen2.Color, symbols(index).PN.Pattern, symbols(index).PN.Width)
                        End Select


                    Case 2
                        ' Mode 2 uses each symbol's pen colour, pattern and width for its line,
                        ' with no special lines.
                        .Pen2.Color = symbols(index).PN.Color
                        .Pen2.Pen = AxisScaling.CreatePen(symbols(index).PN.Color, symbols(index).PN.Pattern, symbols(index).PN.Width)
                    Case Else

                End Select
                ' Runs on every pass, so after the loop template.Pen2.Pen holds the pen of the
                ' last line built. In a mode that creates no pen, it writes back the value the
                ' line took from template.
                template.Pen2.Pen = .Pen2.Pen
            End With
        Next

    End Sub

    ''' <summary>
    ''' Builds bar symbol styles for groups 1 to groupCount from barTemplate.Sym, all sharing one
    ''' radius. Where the plot's group variables ask for it, each group then takes pen width, pen
    ''' colour, brush colour and brush pattern from symbols. Nothing happens when the template
    ''' symbol type is 0.
    ''' </summary>
    Public Sub BuildBarSymbolStyles(ByRef orientation As Integer, ByRef barTemplate As LegendStructures.Bar0Type, ByRef barSymbols As LegendStructures.SymType(), ByRef groupCount As Integer, ByRef plot As LegendStructures.ScatterPlotType, ByRef symbols As LegendStructures.SymType())
        Dim axisLength As Integer
        If barTemplate.Sym.Type <> 0 Then
            ReDim barSymbols(groupCount)
            Dim radius As Integer
            If barTemplate.BarWidth.Type = 0 Then
                ' BarWidth.Type 0 uses Amount directly as the width: Amount 12 gives radius 6.
                radius = barTemplate.BarWidth.Amount / 2
            ElseIf plot.PD.PointCount > 0 Then
                If orientation = 1 Then
                    axisLength = System.Math.Abs(plot.Meta.AxisLoc(3) - plot.Meta.AxisLoc(2))
                Else
                    axisLength = System.Math.Abs(plot.Meta.AxisLoc(1) - plot.Meta.AxisLoc(0))
                End If
                ' The axis length minus Amount percent is shared among PointCount + 1 slots:
                ' length 400, Amount 20 and 9 points give 400 × 0.8 / 10 = 32. Orientation 1
                ' measures the vertical span and any other orientation the horizontal one.
                radius = axisLength * (1 - barTemplate.BarWidth.Amount / 100) / (1 + plot.PD.PointCount)
            End If
            Dim first As Integer = 1
            For index As Integer = first To groupCount
                ' Every group starts from the template symbol, including its pen and brush
                ' settings, and then gets the shared radius.
                barSymbols(index) = barTemplate.Sym  ' initialize radius, color, pattern, enable, brush
                barSymbols(index).Radius = radius
                ' These overrides apply only with group variables or overlays, and each is
                ' switched on by its own GroupVars slot: 5 for pen width, 3 for pen colour, 2 for
                ' brush colour and 4 for brush pattern. The pen is rebuilt afterwards from the
                ' final colour, pattern and width, so it reflects these changes.
                If plot.PD.NumGroupVars > 0 Or plot.PD.Overlay > 0 Then
                    If plot.PD.GroupVars(5) > 0 Then barSymbols(index).PN.Width = symbols(index).PN.Width
                    ' assign color and pattern
                    If plot.PD.GroupVars(3) > 0 Then barSymbols(index).PN.Color = symbols(index).PN.Color
                    If plot.PD.GroupVars(2) > 0 Then barSymbols(index).Brsh.Color = symbols(index).Brsh.Color
                    If plot.PD.GroupVars(4) > 0 Then barSymbols(index).Brsh.Pattern = symbols(index).Brsh.Pattern
                End If
                ' assign pen
                barSymbols(index).PN.Pen = AxisScaling.CreatePen(barSymbols(index).PN.Color, barSymbols(index).PN.Pattern, barSymbols(index).PN.Width)
                ResetBrushStyle(barSymbols(index).Brsh)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Draws a smoothed curve for one series when the line is active. It computes smoothed points
    ''' into smoothX and smoothY, then maps each point to pixels using the plot's minima, its
    ''' factors and the left and bottom edges from plot.Meta.AxisLoc. Each consecutive pair of
    ''' pixels is handed to DrawSmoothSegment. Curve types outside 1 to 4 set status -1 and draw
    ''' nothing.
    ''' </summary>
    Public Sub DrawSmoothCurve(ByRef curveType As Integer, ByRef drawMode As Integer, ByRef pointCount As Integer, ByRef xValues As Double(), ByRef yValues As Double(), ByRef line As LegendStructures.LineType, ByRef groupIndex As Integer, ByRef plot As LegendStructures.ScatterPlotType, ByRef symbols As LegendStructures.SymType())

        If line.Active = 0 Then Exit Sub
        Dim bottomPixel As Double, leftPixel As Double
        Dim penIndex As Integer
        Dim loess As ColorPalette.LoessType

        '  curveType = type of line
        '  0 = none
        '  1 = linear
        '  2 = cubic
        '  3 = loess  (local regression)
        '  4 = moving arithmentic average

        Dim smoothCount As Integer
        Dim status As Integer
        Dim previousX As Integer
        Dim previousY As Integer
        Dim currentX As Integer

        Dim xFactor As Double
        Dim increment As Double
        Dim maxX As Double
        Dim minX As Double

        If line.Active <> 0 Then

            Dim currentY As Integer
            Dim yFactor As Double
            Dim yMin As Double
            Dim loessValue As Double
            Dim smoothX(1) As Double
            Dim smoothY(1) As Double

            Select Case curveType
                Case 1

                Case 2

                Case 3 ' loess regression
                    ' Loess reads points 1 to pointCount of xValues and yValues, so index 0 of
                    ' each array is not read.
                    loess.N = pointCount

                    ' if smoothsize% > 100 then fraction is conveyed w/ data pts
                    If (plot.PD.SmoothSize > 100) Then
                        ' A SmoothSize above 100 carries a percentage in its last four digits: the
                        ' amount above the next lower multiple of 10000, divided by 100.
                        ' SmoothSize 10050 gives Frac 0.5.
                        loess.Frac = (plot.PD.SmoothSize - Int(plot.PD.SmoothSize / 10000.0) * 10000.0) / 100.0
                        ' Q = Int(Frac × N) + 1, then held to at least 3 and at most N, with the
                        ' upper limit applied last. Frac 0.5 and N 40 give 21, while N 2 gives 2
                        ' despite the lower bound of 3.
                        loess.Q = (Int(loess.Frac * loess.N) + 1)
                        loess.Q = System.Math.Max(loess.Q, 3)
                        loess.Q = System.Math.Min(loess.Q, loess.N)
                    Else
                        ' A SmoothSize of 100 or less is used directly as Q, capped at N but with
                        ' no lower bound.
                        loess.Q = plot.PD.SmoothSize
                        loess.Q = System.Math.Min(loess.Q, loess.N)
                    End If

                    ' NumPolys sets P and NumIters. 13 or more gives P 1 with 0 iterations, 6 or
                    ' less gives P 1 with NumPolys - 1 iterations, and 7 to 12 gives P 2 with
                    ' NumPolys - 7 iterations. NumPolys 9, for example, gives P 2 and 2
                    ' iterations.
                    If (plot.PD.NumPolys >= 13) Then
                        loess.NumIters = 0
                        loess.P = 1
                    ElseIf (plot.PD.NumPolys <= 6) Then
                        loess.P = 1
                        loess.NumIters = plot.PD.NumPolys - 1
                    Else
                        loess.P = 2
                        loess.NumIters = plot.PD.NumPolys - 7
                    End If

                    status = 0
                    ' Seeding the maximum with the most negative value and the minimum with its
                    ' negation means the first point replaces both.
                    maxX = -1.7E+308
                    minX = -maxX

                    For pointIndex As Integer = 1 To loess.N
                        If (xValues(pointIndex) < minX) Then minX = xValues(pointIndex)
                        If (xValues(pointIndex) > maxX) Then maxX = xValues(pointIndex)
                    Next

                    ' The grid holds NumConfLimits evenly spaced x positions from the data minimum
                    ' to the maximum; the ReDim replaces the two-element arrays declared above.
                    ReDim smoothX(plot.PD.NumConfLimits)
                    ReDim smoothY(plot.PD.NumConfLimits)
                    ' The step is the range divided by NumConfLimits - 1: x from 0 to 10 with 11
                    ' limits gives a step of 1 and grid points 0 through 10.
                    increment = (maxX - minX) / (plot.PD.NumConfLimits - 1)

                    smoothCount = 0

                    For pointIndex As Integer = 1 To plot.PD.NumConfLimits
                        Select Case pointIndex
                            ' The first grid point is set to minX and the last to maxX directly
                            ' rather than by adding increment, so rounding in the running sum
                            ' cannot move the last x off the data range. Because Case 1 is tested
                            ' first, a single limit evaluates only minX.
                            Case 1
                                loess.X = minX
                            Case plot.PD.NumConfLimits
                                loess.X = maxX
                            Case Else
                                loess.X = loess.X + increment
                        End Select
                        ' compute loess value at the current x
                        loessValue = CurveFitting.ComputeLoessValue(loess, xValues, yValues)
                        ' Grid points where ComputeLoessValue returns the null marker are skipped
                        ' and the remaining points packed to the front. smoothCount can therefore
                        ' end below NumConfLimits, and the drawing loop joins the points on either
                        ' side of a gap directly.
                        If (loessValue <> -1.7E+308) Then
                            smoothCount = smoothCount + 1
                            smoothX(smoothCount) = loess.X
                            smoothY(smoothCount) = loessValue
                        End If
                    Next

                Case 4 ' moving arithmetic average
                    ' Moving average: smoothCount is set to pointCount, and SmoothSeries is relied
                    ' on to fill that many entries of smoothX and smoothY from the raw series and
                    ' SmoothSize.
                    smoothCount = pointCount
                    CurveFitting.SmoothSeries(pointCount, plot.PD.SmoothSize, xValues, yValues, smoothX, smoothY, 0)

                Case Else
                    ' Curve type 0 and any type not listed land here; status -1 skips all drawing.
                    status = -1
            End Select

            If (status = 0) Then

                ' A grouped or overlaid plot recolours the curve with the pen colour of its
                ' group's symbol; groupIndex 0 keeps the line's own colour.
                If ((plot.PD.NumGroupVars > 0 Or plot.PD.Overlay > 0) And groupIndex > 0) Then
                    ' assign line color
                    line.Pen2.Color = symbols(groupIndex).PN.Color
                End If


                ' select line color and pen
                AxisScaling.ResetPen(line.Pen2)

                penIndex = line.Pen2.Pen

                yMin = plot.PD.YMin
                ' minX is reused here for the plot's x origin, so pixel mapping measures from
                ' plot.PD.XMin and YMin, not from the minimum found in the loess scan.
                minX = plot.PD.XMin

                yFactor = plot.Yfactor
                xFactor = plot.Xfactor


                ' The bottom edge is the y origin and the left edge the x origin; both come from
                ' the layout pass through plot.Meta.AxisLoc.
                bottomPixel = plot.Meta.AxisLoc(3) ' bottom pixel


                leftPixel = plot.Meta.AxisLoc(0) ' leftmost pixel

                For pointIndex As Integer = 1 To smoothCount
                    ' Each point maps as (value - min) × factor + edge and rounds to Integer on
                    ' assignment. For example, YMin 0, Yfactor -2 and a bottom edge at 400 put y =
                    ' 50 at pixel 300.
                    currentY = (smoothY(pointIndex) - yMin) * yFactor + bottomPixel
                    currentX = (smoothX(pointIndex) - minX) * xFactor + leftPixel
                    ' The first point only sets previousX and previousY. From the second point on,
                    ' each point is joined to the one before it, so n points give n - 1 segments.
                    If (pointIndex > 1) Then

                        DrawSmoothSegment(drawMode, line, penIndex, groupIndex, previousX, currentX, previousY, currentY, plot)

                    End If
                    previousY = currentY
                    previousX = currentX
                Next

            End If
        End If


    End Sub

    Public Sub DrawSmoothSegment(ByRef drawMode As Integer, ByRef line As LegendStructures.LineType, ByRef penIndex As Integer, ByRef groupIndex As Integer, ByRef x1 As Integer, ByRef x2 As Integer, ByRef y1 As Integer, ByRef y2 As Integer, ByRef plot As LegendStructures.ScatterPlotType)

    End Sub

    ''' <summary>
    ''' Spreads the extra slots in totalSlots over groupCount groups to keep the slot values as even
    ''' as possible. Each extra slot goes to the group that owns the current largest slot, and that
    ''' group's barsPerGroup value is then split again over its slots. pixelsPerBar returns the slot
    ''' values group by group from index 1, and totalSlots is raised to groupCount if it was
    ''' smaller.
    ''' </summary>
    Public Sub DistributeIntegerSplit(ByRef totalSlots As Integer, groupCount As Integer, barsPerGroup As Integer(), ByRef pixelsPerBar As Integer())

        Dim index As Integer
        Dim extraSlots As Integer
        Dim splits As Integer()
        Dim owner As Integer()
        Dim pass As Integer
        Dim maxIndex As Integer
        Dim maxValue As Integer
        Dim slot As Integer
        Dim share As Integer
        Dim remainder As Integer
        Dim part As Integer
        Dim slotCount As Integer

        ' totalSlots = numbars + cat(end) - cat(begin)
        ' groupCount = numbars
        ' barsPerGroup = number of bars per group
        ' pixelsPerBar = number of pixels per bar

        If (totalSlots = groupCount) Then
            ' With no extra slots the result is a direct copy of barsPerGroup(1..groupCount).
            ReDim pixelsPerBar(groupCount)
            For index = 1 To groupCount
                pixelsPerBar(index) = barsPerGroup(index)
            Next
            ' no solution required
        ElseIf (totalSlots < groupCount) Then
            ' Fewer slots than groups are raised to groupCount, which the caller sees through
            ' ByRef, and then handled like the no-extra case.
            totalSlots = groupCount
            ReDim pixelsPerBar(groupCount)
            For index = 1 To groupCount
                pixelsPerBar(index) = barsPerGroup(index)
            Next
            ' no solution required
        Else
            ' we add additional bars and try to minimize the difference in width of the bars
            extraSlots = totalSlots - groupCount
            ' Start with one slot per group holding the group's whole value; owner maps each slot
            ' back to its group.
            ReDim splits(groupCount)
            ReDim pixelsPerBar(totalSlots)
            ReDim owner(totalSlots)
            For index = 1 To groupCount
                splits(index) = 1
                pixelsPerBar(index) = barsPerGroup(index)
                owner(index) = index
            Next

            ' One slot is added per pass. Example: values 10 and 3 with totalSlots 4 give two
            ' passes. The first pass splits 10 into 5 and 5. The second picks the first 5 again
            ' and splits 10 into 4, 3 and 3, so pixelsPerBar ends as 4, 3, 3, 3.
            For pass = 1 To extraSlots
                slotCount = groupCount + pass
                maxValue = 0
                maxIndex = 0
                ' Scans the slotCount - 1 slots that exist before this pass; the strict < keeps
                ' the first slot among equal maxima.
                For index = 1 To slotCount - 1
                    If (maxValue < pixelsPerBar(index)) Then
                        maxIndex = index
                        maxValue = pixelsPerBar(index)
                    End If
                Next
                ' If no slot holds a positive value, maxIndex stays 0 and the increment lands on
                ' splits(0), which the rebuild never reads. That pass then adds no slot, and the
                ' extra entries of pixelsPerBar stay 0.
                splits(owner(maxIndex)) = splits(owner(maxIndex)) + 1
                ' Both arrays are reallocated empty at the new size and rebuilt in full below,
                ' group by group.
                ReDim owner(slotCount)
                ReDim pixelsPerBar(slotCount)

                slot = 0
                For index = 1 To groupCount
                    share = barsPerGroup(index) / splits(index)
                    ' The / division gives a Double that rounds to even on assignment and can
                    ' round up; this line brings share back down to the floor. For 11 over 2
                    ' slots, 5.5 rounds to 6, 6 × 2 = 12 exceeds 11, so share becomes 5.
                    If (share * splits(index)) > barsPerGroup(index) Then share = share - 1
                    remainder = barsPerGroup(index) - share * splits(index)
                    For part = 1 To splits(index)
                        slot = slot + 1
                        pixelsPerBar(slot) = share
                        ' The remainder is handed out one each to the group's first slots, so
                        ' larger parts come first: 11 over 2 slots gives 6, then 5.
                        If (part <= remainder) Then pixelsPerBar(slot) = pixelsPerBar(slot) + 1
                        owner(slot) = index
                    Next
                Next

            Next
        End If


    End Sub

    ''' <summary>
    ''' Draws points as straight segments (curveType 0) or a smooth curve (curveType 1), using a pen
    ''' set up by GeometryMath.ApplyLineStyle from group 0 of lineGroup. Any other curveType draws
    ''' nothing. bounds supplies the rectangle given to ApplyLineStyle, and a zero width or height
    ''' skips drawing entirely.
    ''' </summary>
    Public Sub DrawPolyline(curveType As Integer, transparency As Integer, lineGroup As LegendStructures.LineGroupsStructure, pointCount As Integer, points As Point(), bounds As LegendStructures.XYMinMaxType, ByRef canvas As Graphics)

        Dim boxHeight As Integer = System.Math.Abs(bounds.YMax - bounds.YMin)
        Dim left As Integer
        Dim top As Integer
        Dim boxWidth As Integer = System.Math.Abs(bounds.XMax - bounds.XMin)
        left = bounds.XMin
        top = bounds.YMin

        Dim linePoints As LegendStructures.LinePointsStructure
        Dim linePen As Pen
        Dim symbolGroups As LegendStructures.SymbolGroupsStructure

        ' Both extents must be positive; a zero-size bounds box draws nothing and never creates
        ' the pen.
        If (boxHeight > 0 And boxWidth > 0) Then
            linePen = New Pen(Color.Black, 1)
            ' The box corners and the line end points are both set to the bounds rectangle,
            ' measured from its top-left corner.
            linePoints.BX1 = left
            linePoints.BY1 = top
            linePoints.BX2 = left + boxWidth
            linePoints.BY2 = top + boxHeight
            linePoints.X1 = linePoints.BX1
            linePoints.X2 = linePoints.BX2
            linePoints.Y1 = linePoints.BY1
            linePoints.Y2 = linePoints.BY2

            ' Writes the caller's transparency into group 0 and selects group 0, so the style
            ' comes from that group only.
            lineGroup.Group(0).Transparency = transparency

            lineGroup.Grp = 0

            Dim halfWidth As Single
            Dim savedWidth As Integer

            With lineGroup.Group(lineGroup.Grp)
                ' A style width of 0 draws nothing. The width is saved before ApplyLineStyle and
                ' restored afterwards, so any change the call makes to Style.Width is undone
                ' before this routine ends.
                If (.Style.Width > 0) Then
                    savedWidth = .Style.Width
                    GeometryMath.ApplyLineStyle(5, lineGroup, linePoints, linePen, symbolGroups)
                    If (.Style.EndArrow = 0 And .Style.BeginArrow = 0) Then
                        halfWidth = .Style.Width / 2
                    Else
                        halfWidth = 0
                    End If

                    ' Graphics.DrawLines and Graphics.DrawCurve both need at least two points;
                    ' DrawCurve draws a cardinal spline through every point.
                    Select Case curveType

                        Case 0 ' straight line
                            canvas.DrawLines(linePen, points)
                        Case 1
                            canvas.DrawCurve(linePen, points)
                    End Select
                    .Style.Width = savedWidth
                End If
            End With
            ' The pen created on the drawing path is disposed here; the skip path never creates
            ' one.
            linePen.Dispose()

        End If


    End Sub


    ''' <summary>
    ''' Draws the reference-line labels of one axis at the positions in
    ''' axisParms.TickInfo.MajorPositions, one per major tick. The text comes from Ref.RefLab, or on
    ''' a probability scale from the tick's proportion formatted with the mask from
    ''' CurveFitting.BuildNumberMask. Labels are moved off the axis by the label margins for that
    ''' side. Ref.Label.Text is overwritten for each tick through ByRef, so afterwards the caller's
    ''' axisParms holds the last label read.
    ''' </summary>
    Public Sub DrawAxisLabels(ByRef axisParms As LegendStructures.AxisParmsType, ByRef canvas As Graphics, Optional reverse As Boolean = False)

        Dim characters As Integer
        Dim axisLength As Double

        Dim numberMask As String
        Dim fontHeight As Integer
        Dim tickSpacing As Integer
        Dim level As Integer
        Dim fontSize As Integer

        Dim proportion As Double
        Dim valueRange As Double
        Dim labelText As String = StringTable.ReadString(50523)
        ' axisParms = (axisparms struct)
        ' canvas = graphics surface for the labels

        Dim tick As Integer
        Dim tickOffset As Integer
        Dim majorActive As Integer
        Dim pixel As Integer
        Dim quantile As Double
        Dim offsetX As Integer
        Dim offsetY As Integer
        Dim label As LegendStructures.TextLineStructure
        Dim layout As LegendStructures.LabelLayout

        Dim extraX, extraY As Integer

        ' Any exception ends the routine silently, and labels already drawn stay in place.
        Try

            ' An axis whose reference labels are inactive draws nothing.
            If (axisParms.Ref.Active = 0) Then
                Return
            End If

            ' first compute zero offset for ref line labels

            level = axisParms.Level1

            tickOffset = SpecialFunctions.Add(axisParms.TickMajor.Length, axisParms.TickMinor.Length) + 5

            If ((axisParms.WhichAxis = 1) Or (axisParms.WhichAxis) = 3) Then
                level = level + tickOffset
            Else
                level = level - tickOffset
            End If

            majorActive = axisParms.TickMajor.Active

            Select Case axisParms.WhichAxis
                Case 0, 2
                    Select Case majorActive
                        Case 1
                            majorActive = 2
                        Case 2
                            majorActive = 1
                    End Select
            End Select

            Select Case axisParms.WhichAxis
                Case 0
                    If (majorActive >= 2) Then
                        level = level - tickOffset
                    End If

                Case 1
                    If (majorActive = 1 Or majorActive = 3) Then
                        level = level + tickOffset \ 2
                    End If

                Case 2
                    If (majorActive = 2 Or majorActive = 3) Then
                        level = level - tickOffset \ 2
                    End If
                ' 3    by horizontal reference line on vertical w/ bottom probscale
                Case 3
                    If (majorActive = 1 Or majorActive = 3) Then
                        level = level + tickOffset \ 2
                    End If
            End Select

            ' On a probability scale, the axis length and value range are needed to turn tick
            ' positions into proportions and quantiles back into pixels.
            If (axisParms.ProbScale > 0) Then
                axisLength = System.Math.Abs(CType(axisParms.EndPt - axisParms.Begin, Double))
                valueRange = System.Math.Abs(axisParms.Ref.Minimum - axisParms.Ref.Maximum)
            End If

            If (axisParms.Ref.MajorCount > 1) Then
                ' Major ticks are evenly spaced from Begin to EndPt, and the quotient rounds on
                ' assignment. Begin 100, EndPt 500 and 5 ticks give 100 pixels; one tick or fewer
                ' gives 0.
                tickSpacing = CType(axisParms.EndPt - axisParms.Begin, Double) / (axisParms.Ref.MajorCount - 1)
            Else
                tickSpacing = 0
            End If

            AxisScaling.ApplyFontSize(axisParms.Ref.Label.Font, fontSize)
            fontHeight = axisParms.Ref.Label.Font.Size * 2

            characters = axisParms.Ref.Characters

            ' The mask is built once and used only for probability-scale labels.
            numberMask = CurveFitting.BuildNumberMask(axisParms.Ref.DecimalsIn, characters, True)

            For tick = 1 To axisParms.Ref.MajorCount

                If (reverse) Then
                    ' In reverse the labels are read from the end while positions still run
                    ' forward: with 5 ticks, tick 1 gets RefLab(5) and is drawn at
                    ' MajorPositions(1).
                    axisParms.Ref.Label.Text = axisParms.Ref.RefLab(axisParms.Ref.MajorCount - tick + 1)  ' run backward
                Else
                    axisParms.Ref.Label.Text = axisParms.Ref.RefLab(tick)
                End If

                ' jump if ref label not shown
                If (Len(axisParms.Ref.Label.Text) < 1) Then
                    ' An empty entry hides that tick's label. On a probability scale the entry
                    ' only serves as this check, because the drawn text is the formatted
                    ' proportion.
                    Continue For
                End If

                If (axisParms.ProbScale = 0) Then
                    ' mathematical reference label
                    labelText = axisParms.Ref.Label.Text
                    ' On a linear scale the text is the RefLab entry itself. pixel is used only
                    ' for the positive test below, because drawing uses MajorPositions. With Begin
                    ' 100 and spacing 100, tick 3 gives 300.
                    pixel = tickSpacing * (tick - 1) + axisParms.Begin
                Else

                    ' probability reference label
                    proportion = tickSpacing * (tick - 1)
                    ' The tick's offset from Begin becomes a fraction of the axis length: spacing
                    ' 100 over length 400 puts tick 3 at 0.5. Tick 1 gives 0, which fails the test
                    ' below, and a zero-length axis gives a non-finite fraction that also fails
                    ' it.
                    proportion = proportion / axisLength ' proportions
                    If ((proportion > 0) And (proportion <= 1)) Then
                        ' ApplyDistributionTransform turns the proportion into a quantile using
                        ' the axis's distribution and shape. The label is kept only when that
                        ' quantile lies in the half-open range (Minimum, Maximum].
                        quantile = DistributionFunctions.ApplyDistributionTransform(axisParms.ProbDistribution, proportion, axisParms.ProbShape)
                        If ((axisParms.Ref.Minimum < quantile) And (quantile <= axisParms.Ref.Maximum)) Then
                            ' The quantile is placed linearly between Minimum and Maximum along
                            ' the axis; as on the linear path, this pixel is used only for the
                            ' positive test below.
                            pixel = ((quantile - axisParms.Ref.Minimum) / valueRange) * axisLength + axisParms.Begin
                            labelText = Format(proportion, numberMask)
                        Else
                            ' pixel 0 marks the tick as skipped.
                            pixel = 0
                        End If
                    Else
                        pixel = 0
                    End If

                End If

                ' Only a positive pixel lets the label through, so rejected probability ticks and
                ' any linear tick computed at 0 or below are not drawn.
                If (pixel > 0) Then
                    offsetX = 0  ' reset offset
                    offsetY = 0
                    ' Labels move away from the axis by the label margin for the current layout
                    ' type. Axes 0 and 2 shift in the negative direction by MarginBelow (x for 0,
                    ' y for 2), and axes 1 and 3 in the positive direction by MarginAbove (x for
                    ' 1, y for 3).
                    Select Case axisParms.WhichAxis
                        Case 0
                            offsetX = 0 - axisParms.Ref.Label.MarginBelow(axisParms.Ref.Label.LayType)
                        Case 1
                            offsetX = axisParms.Ref.Label.MarginAbove(axisParms.Ref.Label.LayType)
                        Case 2
                            offsetY = 0 - axisParms.Ref.Label.MarginBelow(axisParms.Ref.Label.LayType)
                        Case 3
                            offsetY = axisParms.Ref.Label.MarginAbove(axisParms.Ref.Label.LayType)
                    End Select

                    If (axisParms.Ref.Active) Then

                        ' The per-tick text is set on the value returned by Clone, not on
                        ' axisParms.Ref.Label.
                        label = CType(axisParms.Ref.Label.Clone, LegendStructures.TextLineStructure)  ' get rotation code

                        ' draw label for ref line
                        Select Case axisParms.Scale

                            ' Scale 0, scale 1, and scale 2 with LogFormat 0 draw the label as one
                            ' line at the tick position plus the offset. Any other Scale draws
                            ' nothing.
                            Case 0
                                label.Text = labelText

                                PlotFormFactory.DrawTextLine(label, axisParms.Ref.LabWidth, axisParms.Ref.LabHeight, axisParms.TickInfo.MajorPositions(tick).X + offsetX, axisParms.TickInfo.MajorPositions(tick).Y + offsetY, axisParms.WhichAxis, canvas)

                            Case 1
                                label.Text = labelText

                                PlotFormFactory.DrawTextLine(label, axisParms.Ref.LabWidth, axisParms.Ref.LabHeight, axisParms.TickInfo.MajorPositions(tick).X + offsetX, axisParms.TickInfo.MajorPositions(tick).Y + offsetY, axisParms.WhichAxis, canvas)

                            Case 2
                                Select Case axisParms.LogFormat
                                    Case 0
                                        label.Text = labelText

                                        PlotFormFactory.DrawTextLine(label, axisParms.Ref.LabWidth, axisParms.Ref.LabHeight, axisParms.TickInfo.MajorPositions(tick).X + offsetX, axisParms.TickInfo.MajorPositions(tick).Y + offsetY, axisParms.WhichAxis, canvas)
                                    Case 1

                                        ' With LogFormat 1, PlotFormFactory.ApplyLabelText fills
                                        ' layout and returns extraX and extraY, which offset
                                        ' FirstLine from the tick position.
                                        PlotFormFactory.ApplyLabelText(tick, extraX, extraY, label, canvas, axisParms, labelText, layout)
                                        With axisParms.TickInfo.MajorPositions(tick)
                                            ' LineIndex 1 draws two lines: LastLine at the tick
                                            ' position, then FirstLine shifted by extraX and
                                            ' extraY with its vertical alignment set to 0 for its
                                            ' layout type. Any other LineIndex falls back to the
                                            ' single-line label.
                                            If (layout.LineIndex = 1) Then

                                                PlotFormFactory.DrawTextLine(layout.LastLine, axisParms.Ref.LabWidth, axisParms.Ref.LabHeight, .X + offsetX, .Y + offsetY, axisParms.WhichAxis, canvas)

                                                layout.FirstLine.VertAlign(layout.FirstLine.LayType) = 0

                                                PlotFormFactory.DrawTextLine(layout.FirstLine, axisParms.Ref.LabWidth, axisParms.Ref.LabHeight, .X + offsetX + extraX, .Y + offsetY + extraY, axisParms.WhichAxis, canvas)
                                            Else

                                                label.Text = labelText
                                                PlotFormFactory.DrawTextLine(label, axisParms.Ref.LabWidth, axisParms.Ref.LabHeight, .X + offsetX, .Y + offsetY, axisParms.WhichAxis, canvas)

                                            End If
                                        End With
                                End Select

                        End Select

                    End If  ' (axisParms.Ref.Active)

                End If  ' (pixel > 0)

            Next

            labelText = ""
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Lays out a scatter plot page by moving pixel cursors in from the margins. The first pass
    ''' runs down from the top margin through titles, outside legend, border plots, top axis label,
    ''' reference labels and ticks to the top edge. It then crosses the data height to the bottom
    ''' edge and continues through the mirrored bottom stack. The second pass does the same from
    ''' left to right. Results go into plot.Meta and plot.Legend, the legend is aligned and shifted,
    ''' and the exact axis crossings are resolved last.
    ''' </summary>
    Public Sub LayoutScatterPlot(ByRef plot As LegendStructures.ScatterPlotType, ByRef canvas As Graphics)

        Dim layType As Integer
        Dim bottomPos As Integer
        Dim rightPos As Integer
        Dim majorTick As Integer
        Dim minorTick As Integer
        Dim borderType As Integer
        Dim angle As Integer
        Dim verticalSpan As Integer
        Dim horizontalSpan As Integer
        Dim labelWidth As Integer
        Dim labelHeight As Integer

        ' standard axis - top of graph
        plot.Meta.iAxisActive(2) = plot.Axis(2).Line.Active
        ' standard axis - bottom of graph
        plot.Meta.iAxisActive(3) = plot.Axis(3).Line.Active

        ' standard axis - left vertical
        plot.Meta.iAxisActive(0) = plot.Axis(0).Line.Active
        ' right vertical
        plot.Meta.iAxisActive(1) = plot.Axis(1).Line.Active

        ' begin at margin
        plot.Meta.iPlot(2) = plot.PD.Margin(2)
        ' AxisLoc(2) serves as the running top cursor until the data area starts; iPlot(2) keeps
        ' the starting margin.
        plot.Meta.AxisLoc(2) = plot.PD.Margin(2)

        ' 1.0 top titles
        PlotFormFactory.LayoutTextLine(plot.Meta.AxisLoc(2), plot.Meta.Title1(2), canvas, plot.Labs.Title1(2))
        ' add sub-titles
        PlotFormFactory.LayoutTextLine(plot.Meta.AxisLoc(2), plot.Meta.Title2(2), canvas, plot.Labs.Title2(2))

        ' if legend is shown & not inside
        If ((plot.Legend.ShowLegend <> 0) And (plot.Legend.Inside = 0)) Then
            ' add legend height to top
            Select Case plot.Legend.Position

                ' Outside legend positions 0, 1, 2, 13 and 14 take space above the plot: the upper
                ' margin, the legend's Top, then its height and lower margin. Positions 13 and 14
                ' also appear in the left and right lists below, so they take space on two sides.
                Case 0, 1, 2, 13, 14
                    ' add to top pt
                    plot.Meta.AxisLoc(2) = plot.Meta.AxisLoc(2) + plot.Legend.Margin(2)
                    plot.Legend.Top = plot.Meta.AxisLoc(2)
                    plot.Meta.AxisLoc(2) = plot.Meta.AxisLoc(2) + (plot.Legend.Height + plot.Legend.Margin(3))
            End Select
        End If

        ' THIS IS THE TOP PLOT PLACEMENT

        ' assign frame location for all - top label frames
        For borderIndex As Integer = 3 To 0 Step -1

            ' border plots on top
            borderType = plot.BorderOrderHort(borderIndex)

            ' The top side walks BorderOrderHort from index 3 down to 0 while the cursor moves
            ' toward the plot, so entry 3 lands outermost and entry 0 nearest the axis. The bottom
            ' loop walks 0 to 3 while moving away, so entry 0 is nearest the plot on both sides. A
            ' border moves the cursor only if it is active and its Position is 0.
            Select Case borderType

                ' BORDER FLAG 0 - Dotplot
                Case 0
                    ' On the top side the outside margin comes first and the inside margin last,
                    ' because the cursor moves toward the plot.
                    LayoutBorderStrip(plot.Meta.AxisLoc(2), plot.BorderDotHort.Active, plot.BorderDotHort.Position, 0, plot.BorderDotHort.MarginOutside, plot.BorderDotHort.LeftOrTop, plot.BorderDotHort.Width, plot.BorderDotHort.Frame.Group(0).Style.Width, plot.BorderDotHort.MarginInside)

                ' BORDER FLAG 1 - D-Trace
                Case 1
                    LayoutBorderStrip(plot.Meta.AxisLoc(2), plot.BorderDTraceHort.Active, plot.BorderDTraceHort.Position, 0, plot.BorderDTraceHort.MarginOutside, plot.BorderDTraceHort.LeftOrTop, plot.BorderDTraceHort.Width, plot.BorderDTraceHort.PlotFrame.Group(0).Style.Width, plot.BorderDTraceHort.MarginInside)


                ' BORDER FLAG 2 - Histogram Horz
                Case 2
                    LayoutBorderStrip(plot.Meta.AxisLoc(2), plot.BorderHistoHort.Active, plot.BorderHistoHort.Position, 0, plot.BorderHistoHort.MarginOutside, plot.BorderHistoHort.LeftOrTop, plot.BorderHistoHort.Width, plot.BorderHistoHort.PlotFrame.Group(0).Style.Width, plot.BorderHistoHort.MarginInside)


                ' BORDER FLAG 3 - boxplot
                Case 3
                    ' The box border picks its margin order from VertHort instead, and draws one
                    ' box per group using the plot's group count.
                    LayoutBorderBox(plot.Meta.AxisLoc(2), plot.BorderBoxHort, 0,
                                                        plot.PD.NumGroups)

            End Select
        Next borderIndex

        ' The top axis label sits outside the reference labels and ticks but inside the border
        ' plots.
        PlotFormFactory.LayoutTextLine(plot.Meta.AxisLoc(2), plot.Meta.AxisLabelLoc(2), canvas, plot.Axis(2).Label)
        ' adjust for top axis label height
        With plot.Axis(2)

            If (.Ref.Active <> 0) Then
                ' An unrotated reference label needs its height. A rotated label needs width ×
                ' Cosine(angle) + height / 2 × Sine(angle), where angle = 90 - |rotation|.
                If (.Ref.Label.Rotation(.Ref.Label.LayType) = 0) Then
                    plot.Meta.AxisLoc(2) = plot.Meta.AxisLoc(2) + .Ref.LabHeight
                Else
                    angle = 90 - System.Math.Abs(.Ref.Label.Rotation(.Ref.Label.LayType))
                    plot.Meta.AxisLoc(2) = plot.Meta.AxisLoc(2) + (.Ref.LabWidth * GeometryMath.Cosine(angle) +
                                        .Ref.LabHeight / 2.0F * GeometryMath.Sine(angle))
                End If
                ' Both label margins for the layout type are added on top of whichever size was
                ' used.
                plot.Meta.AxisLoc(2) = plot.Meta.AxisLoc(2) + .Ref.Label.MarginAbove(.Ref.Label.LayType) + .Ref.Label.MarginBelow(.Ref.Label.LayType)
            End If

        End With

        ' begin next
        majorTick = GeometryMath.GetTickLength(plot.Axis(2).TickMajor)
        minorTick = GeometryMath.GetTickLength(plot.Axis(2).TickMinor)
        ' The scatter layout computes each axis's DataTickLength from plot.DataTick and stores it
        ' on the axis; the pie and rose layouts only read it.
        plot.Axis(2).DataTickLength = GeometryMath.GetTickLength(plot.DataTick(2))

        ' Room for major, minor and data ticks is the value SpecialFunctions.Add returns for the
        ' three lengths.
        plot.Meta.AxisLoc(2) = plot.Meta.AxisLoc(2) + SpecialFunctions.Add(majorTick, minorTick, plot.Axis(2).DataTickLength)

        If (plot.Axis(2).Line.Active <> 0) Then

            ' Only the outer half of the axis line width is reserved before AxisLineLoc(2) is
            ' recorded, so the recorded value is the line's centre.
            plot.Meta.AxisLoc(2) = plot.Meta.AxisLoc(2) + plot.Axis(2).Line.Group(0).Style.Width / 2.0

        End If


        plot.Meta.AxisLineLoc(2) = plot.Meta.AxisLoc(2)

        ' iExtend(3) is a gap between the top axis line and the data area. The bottom uses
        ' iExtend(2), the left iExtend(0) and the right iExtend(1).
        plot.Meta.AxisLoc(2) = plot.Meta.AxisLoc(2) + plot.Meta.iExtend(3)

        ' adjust loc2 for legend TOP
        layType = plot.Legend.Label.LayType
        ' LegendTop sits below the data top by the legend label's two margins plus
        ' AxisScaling.GetSpacingFactor of its font size.
        plot.Meta.LegendTop = plot.Meta.AxisLoc(2) + plot.Legend.Label.MarginAbove(layType) + plot.Legend.Label.MarginBelow(layType)
        plot.Meta.LegendTop = plot.Meta.LegendTop + AxisScaling.GetSpacingFactor(plot.Legend.Label.Font.Size)
        ' N-3 - bottom
        plot.Meta.AxisLoc(3) = plot.Meta.AxisLoc(2) + plot.PD.DataHeight

        ' The data area spans DataHeight from the top edge. The bottom side then starts its own
        ' cursor from the bottom edge and adds iExtend(2) before the axis line.
        bottomPos = plot.Meta.AxisLoc(3)
        ' add direct input distance
        bottomPos = bottomPos + plot.Meta.iExtend(2)
        ' location of reference line axis (does not include legend)
        plot.Meta.AxisLineLoc(3) = bottomPos
        ' As at the top, only the half of the line outside AxisLineLoc(3) is reserved, so the
        ' recorded value is the line's centre.
        If (plot.Axis(3).Line.Active <> 0) Then bottomPos = bottomPos + plot.Axis(3).Line.Group(0).Style.Width / 2.0

        ' adjust for bottom axis label height
        majorTick = GeometryMath.GetTickLength(plot.Axis(3).TickMajor)
        minorTick = GeometryMath.GetTickLength(plot.Axis(3).TickMinor)
        plot.Axis(3).DataTickLength = GeometryMath.GetTickLength(plot.DataTick(3))

        bottomPos = bottomPos + SpecialFunctions.Add(majorTick, minorTick, plot.Axis(3).DataTickLength)

        If (plot.Axis(3).Ref.Active <> 0) Then
            With plot.Axis(3)
                If (.Ref.Label.Rotation(.Ref.Label.LayType) = 0) Then
                    bottomPos = bottomPos + .Ref.LabHeight    ' use height of ref line label
                Else
                    ' A tilted bottom reference label uses the same allowance as the top, with
                    ' angle = 90 - |rotation|.
                    angle = 90 - System.Math.Abs(.Ref.Label.Rotation(.Ref.Label.LayType))
                    bottomPos = bottomPos + (.Ref.LabWidth * GeometryMath.Cosine(angle) + .Ref.LabHeight / 2.0F * GeometryMath.Sine(angle))
                End If
                bottomPos = bottomPos + .Ref.Label.MarginAbove(.Ref.Label.LayType) + .Ref.Label.MarginBelow(.Ref.Label.LayType)
            End With
        End If

        ' store label location immediately below the bottom axis
        PlotFormFactory.LayoutTextLine(bottomPos, plot.Meta.AxisLabelLoc(3), canvas, plot.Axis(3).Label)

        ' BOTTOM DOWN *****

        ' assign frame location for all - bottom label frames
        For borderIndex As Integer = 0 To 3

            ' border plots on bottom
            borderType = plot.BorderOrderHort(borderIndex)

            ' Bottom border plots are walked from 0 to 3 as the cursor moves away from the plot;
            ' only borders whose Position is 1 take space here.
            Select Case borderType

                ' BORDER FLAG 0 - Dotplot
                Case 0
                    ' Here the inside margin comes first and the outside margin last, the mirror
                    ' image of the top side.
                    LayoutBorderStrip(bottomPos, plot.BorderDotHort.Active, plot.BorderDotHort.Position, 1, plot.BorderDotHort.MarginInside, plot.BorderDotHort.LeftOrTop, plot.BorderDotHort.Width, plot.BorderDotHort.Frame.Group(0).Style.Width, plot.BorderDotHort.MarginOutside)


                ' BORDER FLAG 1 - D-Trace
                Case 1
                    LayoutBorderStrip(bottomPos, plot.BorderDTraceHort.Active, plot.BorderDTraceHort.Position, 1, plot.BorderDTraceHort.MarginInside, plot.BorderDTraceHort.LeftOrTop, plot.BorderDTraceHort.Width, plot.BorderDTraceHort.PlotFrame.Group(0).Style.Width, plot.BorderDTraceHort.MarginOutside)


                ' BORDER FLAG 2 - Histogram Horz
                Case 2
                    LayoutBorderStrip(bottomPos, plot.BorderHistoHort.Active, plot.BorderHistoHort.Position, 1, plot.BorderHistoHort.MarginInside, plot.BorderHistoHort.LeftOrTop, plot.BorderHistoHort.Width, plot.BorderHistoHort.PlotFrame.Group(0).Style.Width, plot.BorderHistoHort.MarginOutside)


                ' BORDER FLAG 3 - boxplot
                Case 3
                    LayoutBorderBox(bottomPos, plot.BorderBoxHort, 1,
                                                    plot.PD.NumGroups)

            End Select
        Next

        If ((plot.Legend.ShowLegend <> 0) And (plot.Legend.Inside = 0)) Then
            ' add legend height to bottom
            Select Case plot.Legend.Position

                ' Positions 3, 4, 5, 15 and 16 put an outside legend below the bottom border plots
                ' and above the bottom titles.
                Case 3, 4, 5, 15, 16
                    ' add to bottom pt
                    bottomPos = bottomPos + plot.Legend.Margin(2)
                    plot.Legend.Top = bottomPos
                    bottomPos = bottomPos + (plot.Legend.Height + plot.Legend.Margin(3))
            End Select
        End If

        ' bottom titles
        PlotFormFactory.LayoutTextLine(bottomPos, plot.Meta.Title1(3), canvas, plot.Labs.Title1(3))
        ' add sub-titles
        PlotFormFactory.LayoutTextLine(bottomPos, plot.Meta.Title2(3), canvas, plot.Labs.Title2(3)) '    add bottom margin *****
        ' iPlot(3) is the last content pixel, and Bottom adds the bottom page margin to it.
        plot.Meta.iPlot(3) = bottomPos

        plot.Meta.Bottom = bottomPos + plot.PD.Margin(3)

        ' The horizontal pass restarts at the left margin, independent of the vertical cursor.
        plot.Meta.AxisLoc(0) = plot.PD.Margin(0)
        plot.Meta.iPlot(0) = plot.Meta.AxisLoc(0)
        PlotFormFactory.LayoutTextLine(plot.Meta.AxisLoc(0), plot.Meta.Title1(0), canvas, plot.Labs.Title1(0))
        ' add sub-titles
        PlotFormFactory.LayoutTextLine(plot.Meta.AxisLoc(0), plot.Meta.Title2(0), canvas, plot.Labs.Title2(0))

        ' left vertical

        ' if legend is shown & not inside
        If ((plot.Legend.ShowLegend <> 0) And (plot.Legend.Inside = 0)) Then
            ' add legend width to left
            Select Case plot.Legend.Position

                ' The left side takes positions 6, 7, 8, 13 and 15. Corner positions therefore
                ' claim two strips: 13 top and left, 15 bottom and left, 14 top and right, and 16
                ' bottom and right.
                Case 6, 7, 8, 13, 15
                    ' add to left pt
                    plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + plot.Legend.Margin(0)
                    plot.Legend.Left = plot.Meta.AxisLoc(0)
                    plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + (plot.Legend.Width + plot.Legend.Margin(1))
            End Select
        End If

        ' assign frame location for all - left
        For borderIndex As Integer = 3 To 0 Step -1

            ' The same order rule as the horizontal borders applies: index 3 down to 0 on the
            ' left, so entry 0 is nearest the plot.
            borderType = plot.BorderOrderVert(borderIndex)

            Select Case borderType

                ' BORDER FLAG 0 - Dotplot
                Case 0
                    LayoutBorderStrip(plot.Meta.AxisLoc(0), plot.BorderDotVert.Active, plot.BorderDotVert.Position, 0, plot.BorderDotVert.MarginOutside, plot.BorderDotVert.LeftOrTop, plot.BorderDotVert.Width, plot.BorderDotVert.Frame.Group(0).Style.Width, plot.BorderDotVert.MarginInside)

                ' BORDER FLAG 1 - D-Trace
                Case 1
                    LayoutBorderStrip(plot.Meta.AxisLoc(0), plot.BorderDTraceVert.Active, plot.BorderDTraceVert.Position, 0, plot.BorderDTraceVert.MarginOutside, plot.BorderDTraceVert.LeftOrTop, plot.BorderDTraceVert.Width, plot.BorderDTraceVert.PlotFrame.Group(0).Style.Width, plot.BorderDTraceVert.MarginInside)


                ' BORDER FLAG 2 - Histogram
                Case 2
                    LayoutBorderStrip(plot.Meta.AxisLoc(0), plot.BorderHistoVert.Active, plot.BorderHistoVert.Position, 0, plot.BorderHistoVert.MarginOutside, plot.BorderHistoVert.LeftOrTop, plot.BorderHistoVert.Width, plot.BorderHistoVert.PlotFrame.Group(0).Style.Width, plot.BorderHistoVert.MarginInside)


                ' BORDER FLAG 3 - boxplot
                Case 3
                    LayoutBorderBox(plot.Meta.AxisLoc(0), plot.BorderBoxVert, 0,
                                                        plot.PD.NumGroups)

            End Select
        Next borderIndex

        ' deactivate if no label
        If ((Len(plot.Axis(0).Label.Text) > 0) And plot.Axis(0).Label.Active) Then

            ' adjust location for left axis label
            layType = plot.Axis(0).Label.LayType

            ' The label is placed only when it is active and has text. Rotation code 3 is measured
            ' and stacked here: MarginAbove, then AxisLabelLoc(0), then the measured width plus
            ' MarginBelow. Any other rotation goes through LayoutTextLine.
            Select Case plot.Axis(0).Label.Rotation(layType) ' text.rotation = 90 - ang
                ' REVERSED ROTATION STRING SO ROTATION IS VERTICAL
                Case 3 ' 90 degrees
                    MeasureTextLineRounded(plot.Axis(0).Label, labelWidth, labelHeight, canvas)

                    plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + plot.Axis(0).Label.MarginAbove(layType)

                    plot.Meta.AxisLabelLoc(0) = plot.Meta.AxisLoc(0)
                    plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + (labelWidth + plot.Axis(0).Label.MarginBelow(layType))
                Case Else
                    PlotFormFactory.LayoutTextLine(plot.Meta.AxisLoc(0), plot.Meta.AxisLabelLoc(0), canvas, plot.Axis(0).Label)


            End Select

        End If

        ' adjust for left axis label width
        With plot.Axis(0) ' left axis

            If (.Ref.Active <> 0) Then
                layType = .Ref.Label.LayType

                ' adjust location for left axis label
                Select Case .Ref.Label.Rotation(layType)

                    ' On a vertical axis, a label turned ±90 needs its height across and an
                    ' unrotated label its width. Other angles use width × Cosine(|rotation|) +
                    ' height / 2 × Sine(|rotation|), with the plain angle rather than 90 minus it
                    ' as on the horizontal axes.
                    Case 90
                        plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + .Ref.LabHeight

                    Case -90
                        plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + .Ref.LabHeight

                    Case 0
                        plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + .Ref.LabWidth

                    Case Else
                        angle = System.Math.Abs(.Ref.Label.Rotation(layType))
                        plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + (.Ref.LabWidth * GeometryMath.Cosine(angle) +
                                            .Ref.LabHeight / 2.0F * GeometryMath.Sine(angle))
                End Select
                plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + .Ref.Label.MarginAbove(layType) + .Ref.Label.MarginBelow(layType)


            End If
        End With

        ' begin next
        majorTick = GeometryMath.GetTickLength(plot.Axis(0).TickMajor)
        minorTick = GeometryMath.GetTickLength(plot.Axis(0).TickMinor)
        plot.Axis(0).DataTickLength = GeometryMath.GetTickLength((plot.DataTick(0)))
        plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + SpecialFunctions.Add(majorTick, minorTick, plot.Axis(0).DataTickLength)

        If (plot.Axis(0).Line.Active <> 0) Then
            plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + plot.Axis(0).Line.Group(0).Style.Width / 2.0
        End If

        ' As at the top and bottom, the left axis line position is its centre, because only the
        ' outer half of the width is reserved before it is recorded.
        plot.Meta.AxisLineLoc(0) = plot.Meta.AxisLoc(0)

        plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + plot.Meta.iExtend(0)

        ' The data area spans DataWidth from the left edge; the right side then continues from
        ' AxisLoc(1) with its own cursor.
        plot.Meta.AxisLoc(1) = plot.Meta.AxisLoc(0) + plot.PD.DataWidth
        ' plot area right
        rightPos = plot.Meta.AxisLoc(1)
        ' add direct input distance
        rightPos = rightPos + plot.Meta.iExtend(1)
        ' AxisLineLoc(1) is recorded after iExtend(1) and before the half line width, as on the
        ' bottom side.
        plot.Meta.AxisLineLoc(1) = rightPos

        ' add to right

        ' step 1. a.   get major tick length
        majorTick = GeometryMath.GetTickLength(plot.Axis(1).TickMajor)
        minorTick = GeometryMath.GetTickLength(plot.Axis(1).TickMinor)

        plot.Axis(1).DataTickLength = GeometryMath.GetTickLength(plot.DataTick(1))

        rightPos = rightPos + SpecialFunctions.Add(majorTick, minorTick, plot.Axis(1).DataTickLength)

        If (plot.Axis(1).Line.Active <> 0) Then

            rightPos = rightPos + plot.Axis(1).Line.Group(0).Style.Width / 2.0

        End If

        ' add ref label height length
        If (plot.Axis(1).Ref.Active <> 0) Then
            With plot.Axis(1)
                layType = .Ref.Label.LayType

                Select Case .Ref.Label.Rotation(layType)

                    Case 90
                        rightPos = rightPos + .Ref.LabHeight

                    Case -90
                        rightPos = rightPos + .Ref.LabHeight

                    Case 0
                        ' no rotation
                        rightPos = rightPos + .Ref.LabWidth

                    Case Else
                        angle = System.Math.Abs(.Ref.Label.Rotation(layType))
                        rightPos = rightPos + (.Ref.LabWidth * GeometryMath.Cosine(angle) +
                                            .Ref.LabHeight / 2.0F * GeometryMath.Sine(angle))
                End Select
                rightPos = rightPos + .Ref.Label.MarginAbove(layType) + .Ref.Label.MarginBelow(layType)


            End With
        End If

        ' adjust for right axis label, or move to its right

        If ((Len(plot.Axis(1).Label.Text) > 0) And plot.Axis(1).Label.Active) Then

            layType = plot.Axis(1).Label.LayType

            ' The right axis label sits outside the right reference labels. Rotation code 3
            ' records AxisLabelLoc(1) after MarginAbove, then adds the measured width and
            ' MarginBelow.
            Select Case plot.Axis(1).Label.Rotation(layType) ' text.rotation = 90 - ang
                ' REVERSED ROTATION STRING SO ROTATION IS VERTICAL
                Case 3 ' 90 degrees
                    MeasureTextLineRounded(plot.Axis(1).Label, labelWidth, labelHeight, canvas)
                    rightPos = rightPos + plot.Axis(1).Label.MarginAbove(layType)

                    plot.Meta.AxisLabelLoc(1) = rightPos
                    rightPos = rightPos + (labelWidth + plot.Axis(1).Label.MarginBelow(layType))
                Case Else
                    PlotFormFactory.LayoutTextLine(rightPos, plot.Meta.AxisLabelLoc(1), canvas, plot.Axis(1).Label)

            End Select
        End If

        ' now go to outside border
        ' BORDER FLAG 3 (HISTOGRAM) IS OUTSIDE OF AXIS LABELS
        ' BORDER FLAG 1 (Dotplot) = D-trace IS IN BETWEEN AXIS LABELS AND AXIS
        ' BORDER FLAG 0 (BOXPLOT, HISTOGRAM) IS OUTSIDE OF THE BOXPLOT

        For borderIndex As Integer = 0 To 3
            ' Right border plots come after the right axis label and are walked from 0 to 3
            ' outward; only borders with Position 1 take space.
            Select Case plot.BorderOrderVert(borderIndex)

                Case 0
                    LayoutBorderStrip(rightPos, plot.BorderDotVert.Active, plot.BorderDotVert.Position, 1, plot.BorderDotVert.MarginInside, plot.BorderDotVert.LeftOrTop, plot.BorderDotVert.Width, plot.BorderDotVert.Frame.Group(0).Style.Width, plot.BorderDotVert.MarginOutside)

                Case 1
                    LayoutBorderStrip(rightPos, plot.BorderDTraceVert.Active, plot.BorderDTraceVert.Position, 1, plot.BorderDTraceVert.MarginInside, plot.BorderDTraceVert.LeftOrTop, plot.BorderDTraceVert.Width, plot.BorderDTraceVert.PlotFrame.Group(0).Style.Width, plot.BorderDTraceVert.MarginOutside)


                Case 2
                    LayoutBorderStrip(rightPos, plot.BorderHistoVert.Active, plot.BorderHistoVert.Position, 1, plot.BorderHistoVert.MarginInside, plot.BorderHistoVert.LeftOrTop, plot.BorderHistoVert.Width, plot.BorderHistoVert.PlotFrame.Group(0).Style.Width, plot.BorderHistoVert.MarginOutside)


                Case 3
                    LayoutBorderBox(rightPos, plot.BorderBoxVert, 1,
                                                    plot.PD.NumGroups)

            End Select

        Next borderIndex

        ' add legend width to outside
        If ((plot.Legend.ShowLegend <> 0) And (plot.Legend.Inside = 0)) Then
            Select Case plot.Legend.Position

                ' Positions 9, 10, 11, 14 and 16 put an outside legend to the right of the right
                ' border plots, before the right titles.
                Case 9, 10, 11, 14, 16
                    ' add to right pt
                    rightPos = rightPos + plot.Legend.Margin(0)
                    plot.Legend.Left = rightPos
                    rightPos = rightPos + (plot.Legend.Width + plot.Legend.Margin(1))
            End Select
        End If

        ' add labels outside
        PlotFormFactory.LayoutTextLine(rightPos, plot.Meta.Title1(1), canvas, plot.Labs.Title1(1))
        PlotFormFactory.LayoutTextLine(rightPos, plot.Meta.Title2(1), canvas, plot.Labs.Title2(1))

        ' ADJUST LEGEND LOCATION LEFT AND RIGHT

        ' centered legend
        If ((plot.Legend.ShowLegend <> 0) And (plot.Legend.Position = 12)) Then
            ' adjust upwards
            verticalSpan = System.Math.Abs(plot.Meta.AxisLoc(3) - plot.Meta.AxisLoc(2))

            ' Position 12 centres the legend on the data area when it fits, and otherwise pins it
            ' to the top or left edge. Top edge 100, bottom edge 500 and legend height 100 give
            ' Top = 100 + 300 / 2 = 250.
            If (verticalSpan > plot.Legend.Height) Then
                plot.Legend.Top = plot.Meta.AxisLoc(2) + (CType(verticalSpan - plot.Legend.Height, Double)) / 2.0
            Else
                plot.Legend.Top = plot.Meta.AxisLoc(2)
            End If
            ' adjust leftwards
            horizontalSpan = System.Math.Abs(plot.Meta.AxisLoc(0) - plot.Meta.AxisLoc(1))

            If (horizontalSpan > plot.Legend.Width) Then
                plot.Legend.Left = plot.Meta.AxisLoc(0) + (horizontalSpan - plot.Legend.Width) / 2.0
            Else
                plot.Legend.Left = plot.Meta.AxisLoc(0)
            End If

        End If

        ' ADJUST INSIDE OUTSIDE LEGEND OPTIONS AND EXTENDS
        ' adjust legend margins and extends
        If ((plot.Legend.ShowLegend <> 0)) Then

            ' An inside legend is first pulled in from the data edges by its margins: positions 9
            ' to 11 against the right edge, 0 to 2 the top, 6 to 8 the left and 3 to 5 the bottom.
            If ((plot.Legend.Inside = 1)) Then
                Select Case plot.Legend.Position

                    Case 9, 10, 11
                        ' inside right
                        plot.Legend.Left = plot.Meta.AxisLoc(1) - plot.Legend.Width - plot.Legend.Margin(1)
                    Case 0, 1, 2
                        ' top to top
                        plot.Legend.Top = plot.Meta.AxisLoc(2) + plot.Legend.Margin(2)
                    Case 6, 7, 8
                        ' left to left
                        plot.Legend.Left = plot.Meta.AxisLoc(0) + plot.Legend.Margin(0)

                    Case 3, 4, 5
                        ' bottom to bottom
                        plot.Legend.Top = plot.Meta.AxisLoc(3) - plot.Legend.Height - plot.Legend.Margin(3)
                End Select
            End If

            '    assign top or left
            Select Case plot.Legend.Position

                ' vertical alignment
                Case 6, 9
                    ' This alignment step sets each side position's other coordinate. Positions 6
                    ' and 9 align with the top edge, 7 and 10 with the vertical middle, and 8 and
                    ' 11 with the bottom. Positions 0 and 3 align left, 1 and 4 centre, and 2 and
                    ' 5 right. Positions 12 to 16 are not aligned here.
                    If (plot.Legend.Inside = 0) Then
                        ' top to top
                        plot.Legend.Top = plot.Meta.AxisLoc(2)
                    Else
                        plot.Legend.Top = plot.Meta.AxisLoc(2) + plot.Legend.Margin(2)
                    End If
                Case 7
                    ' middle to middle
                    verticalSpan = System.Math.Abs(plot.Meta.AxisLoc(3) - plot.Meta.AxisLoc(2))

                    ' Middle alignment centres the legend like position 12 and falls back to the
                    ' top edge when the legend is taller than the data area.
                    If (verticalSpan > plot.Legend.Height) Then
                        plot.Legend.Top = plot.Meta.AxisLoc(2) + (CType(verticalSpan - plot.Legend.Height, Double)) / 2.0
                    Else
                        plot.Legend.Top = plot.Meta.AxisLoc(2)
                    End If

                Case 10
                    ' middle to middle
                    verticalSpan = System.Math.Abs(plot.Meta.AxisLoc(3) - plot.Meta.AxisLoc(2))

                    If (verticalSpan > plot.Legend.Height) Then
                        plot.Legend.Top = plot.Meta.AxisLoc(2) + (CType(verticalSpan - plot.Legend.Height, Double)) / 2.0
                    Else
                        plot.Legend.Top = plot.Meta.AxisLoc(2)
                    End If

                Case 8, 11
                    ' bottom to bottom
                    If (plot.Legend.Inside = 0) Then
                        verticalSpan = System.Math.Abs(plot.Meta.AxisLoc(3) - plot.Meta.AxisLoc(2))

                        If (verticalSpan > plot.Legend.Height) Then
                            ' Outside and bottom-aligned, Top = top edge + (span - height), which
                            ' is the bottom edge minus the height: 100 + (400 - 100) = 400.
                            plot.Legend.Top = plot.Meta.AxisLoc(2) + (verticalSpan - plot.Legend.Height)
                        Else
                            plot.Legend.Top = plot.Meta.AxisLoc(2)
                        End If
                    Else
                        plot.Legend.Top = plot.Meta.AxisLoc(3) - plot.Legend.Height - plot.Legend.Margin(3)
                    End If

                ' horizontal alignment
                Case 0, 3
                    ' left to left
                    If (plot.Legend.Inside = 0) Then
                        plot.Legend.Left = plot.Meta.AxisLoc(0)
                    Else
                        plot.Legend.Left = plot.Meta.AxisLoc(0) + plot.Legend.Margin(0)
                    End If

                Case 1, 4

                    ' middle to middle
                    horizontalSpan = System.Math.Abs(plot.Meta.AxisLoc(0) - plot.Meta.AxisLoc(1))

                    If (horizontalSpan > plot.Legend.Width) Then
                        plot.Legend.Left = plot.Meta.AxisLoc(0) + (horizontalSpan - plot.Legend.Width) / 2.0
                    Else
                        plot.Legend.Left = plot.Meta.AxisLoc(0)
                    End If

                Case 2, 5

                    ' right to right

                    If (plot.Legend.Inside = 0) Then

                        horizontalSpan = System.Math.Abs(plot.Meta.AxisLoc(0) - plot.Meta.AxisLoc(1))

                        If (horizontalSpan > plot.Legend.Width) Then

                            ' Outside right alignment works the same way horizontally: Left = left
                            ' edge + (width span - legend width), which is the right edge minus
                            ' the legend width.
                            plot.Legend.Left = plot.Meta.AxisLoc(0) + (horizontalSpan - plot.Legend.Width)

                        Else

                            plot.Legend.Left = plot.Meta.AxisLoc(0)

                        End If

                    Else

                        plot.Legend.Left = plot.Meta.AxisLoc(1) - plot.Legend.Margin(1) - plot.Legend.Width

                    End If

            End Select


            ' enter extends here

            Select Case plot.Legend.Inside

                ' Inside legends are then shifted by the extends, which moves them from the data
                ' edges to the axis lines. Since AxisLoc(2) is AxisLineLoc(2) + iExtend(3), a top
                ' legend at AxisLoc(2) + Margin(2) - iExtend(3) ends at AxisLineLoc(2) +
                ' Margin(2).
                Case 1

                    Select Case plot.Legend.Position

                        Case 1 'top center
                            plot.Legend.Top = plot.Legend.Top - plot.Meta.iExtend(3)

                        Case 4 'bottom center
                            plot.Legend.Top = plot.Legend.Top + plot.Meta.iExtend(2)

                        Case 10
                            plot.Legend.Left = plot.Legend.Left + plot.Meta.iExtend(1)

                        Case 7
                            plot.Legend.Left = plot.Legend.Left - plot.Meta.iExtend(0)

                        Case 0
                            plot.Legend.Left = plot.Legend.Left - plot.Meta.iExtend(0)
                            plot.Legend.Top = plot.Legend.Top - plot.Meta.iExtend(3)

                        Case 2
                            plot.Legend.Top = plot.Legend.Top - plot.Meta.iExtend(3)
                            plot.Legend.Left = plot.Legend.Left + plot.Meta.iExtend(1)
                        Case 3

                            plot.Legend.Left = plot.Legend.Left - plot.Meta.iExtend(0)
                            plot.Legend.Top = plot.Legend.Top + plot.Meta.iExtend(2)
                        Case 5

                            plot.Legend.Top = plot.Legend.Top + plot.Meta.iExtend(2)
                            plot.Legend.Left = plot.Legend.Left + plot.Meta.iExtend(1)
                        ' Positions 6, 8 and 9 match here but get no extend shift, and positions
                        ' not listed, such as 11, keep their aligned coordinates.
                        Case 6, 8, 9

                    End Select

                ' Outside side-aligned legends are also shifted to the axis lines: 0 and 3 move
                ' left by iExtend(0), 2 and 5 right by iExtend(1), 6 and 9 up by iExtend(3), and 8
                ' and 11 down by iExtend(2).
                Case 0
                    Select Case plot.Legend.Position

                        Case 0, 3 ' left side of axis
                            plot.Legend.Left = plot.Legend.Left - plot.Meta.iExtend(0)

                        Case 2, 5
                            plot.Legend.Left = plot.Legend.Left + plot.Meta.iExtend(1)

                        Case 6, 9 ' top
                            plot.Legend.Top = plot.Legend.Top - plot.Meta.iExtend(3)

                        Case 8, 11
                            plot.Legend.Top = plot.Legend.Top + plot.Meta.iExtend(2)
                    End Select

            End Select

        End If

        ' aligns axis label - right or top or bottom

        ' Do left label
        layType = plot.Axis(0).Label.LayType
        If (plot.Axis(0).Label.Rotation(layType) = 3) Then

            MeasureTextLineRounded(plot.Axis(0).Label, labelWidth, labelHeight, canvas)

            ' A left label with rotation code 3 is placed vertically by HortAlign: 0 centres it on
            ' the top edge, 1 on the middle of the data area and 2 on the bottom edge. Top 100,
            ' bottom 500 and label height 20 put the middle case at 290.
            Select Case plot.Axis(0).Label.HortAlign(layType)

                ' left
                Case 0
                    plot.Axis(0).Label.VertPosition(layType) = plot.Meta.AxisLoc(2) - labelHeight / 2
                ' middle
                Case 1
                    plot.Axis(0).Label.VertPosition(layType) = (plot.Meta.AxisLoc(2) + plot.Meta.AxisLoc(3)) / 2 - labelHeight / 2

                Case 2
                    ' bottom
                    plot.Axis(0).Label.VertPosition(layType) = plot.Meta.AxisLoc(3) - labelHeight / 2
            End Select
        End If

        ' Do right label
        layType = plot.Axis(1).Label.LayType
        ' The right label follows the same rule using its own measured height.
        If (plot.Axis(1).Label.Rotation(layType) = 3) Then

            MeasureTextLineRounded(plot.Axis(1).Label, labelWidth, labelHeight, canvas)

            Select Case plot.Axis(1).Label.HortAlign(layType)

                ' left
                Case 0
                    plot.Axis(1).Label.VertPosition(layType) = plot.Meta.AxisLoc(2) - labelHeight / 2
                ' middle
                Case 1
                    plot.Axis(1).Label.VertPosition(layType) = (plot.Meta.AxisLoc(2) + plot.Meta.AxisLoc(3)) / 2 - labelHeight / 2

                Case 2
                    ' bottom
                    plot.Axis(1).Label.VertPosition(layType) = plot.Meta.AxisLoc(3) - labelHeight / 2
            End Select
        End If

        ' RightEdge is the last content pixel plus the right page margin; iPlot(1) keeps the
        ' content pixel.
        plot.Meta.RightEdge = rightPos + plot.PD.Margin(1)

        plot.Meta.iPlot(1) = rightPos

        ' User shifts come last: a positive ShiftV moves the legend up and a positive ShiftH moves
        ' it right.
        plot.Legend.Top = plot.Legend.Top - plot.Legend.ShiftV
        plot.Legend.Left = plot.Legend.Left + plot.Legend.ShiftH

        '  assign exact axis locations by convention (for PlotAxis only)
        plot.Meta.AxisExactLoc(0) = ResolveAxisOffset(plot.Axis(0).CrossesAxis,
            plot.Axis(0).ScaleOpposite, plot.Axis(0).LogBaseIdOpposite,
            plot.Meta.AxisLineLoc(0), plot.Meta.AxisLineLoc(1),
            plot.Meta.Intercept(plot.Meta.XAxisIndex), plot.Meta.Slope(plot.Meta.XAxisIndex))

        ' Vertical axes 0 and 1 take their crossing from the x mapping (XAxisIndex), and
        ' horizontal axes 2 and 3 from the y mapping (YAxisIndex). Each call passes the axis's own
        ' line first and the opposite line second, so an empty CrossesAxis leaves the axis on its
        ' own line.
        plot.Meta.AxisExactLoc(1) = ResolveAxisOffset(plot.Axis(1).CrossesAxis,
            plot.Axis(1).ScaleOpposite, plot.Axis(1).LogBaseIdOpposite,
            plot.Meta.AxisLineLoc(1), plot.Meta.AxisLineLoc(0),
            plot.Meta.Intercept(plot.Meta.XAxisIndex), plot.Meta.Slope(plot.Meta.XAxisIndex))

        plot.Meta.AxisExactLoc(2) = ResolveAxisOffset(plot.Axis(2).CrossesAxis,
            plot.Axis(2).ScaleOpposite, plot.Axis(2).LogBaseIdOpposite,
            plot.Meta.AxisLineLoc(2), plot.Meta.AxisLineLoc(3),
            plot.Meta.Intercept(plot.Meta.YAxisIndex), plot.Meta.Slope(plot.Meta.YAxisIndex))

        plot.Meta.AxisExactLoc(3) = ResolveAxisOffset(plot.Axis(3).CrossesAxis,
            plot.Axis(3).ScaleOpposite, plot.Axis(3).LogBaseIdOpposite,
            plot.Meta.AxisLineLoc(3), plot.Meta.AxisLineLoc(2),
            plot.Meta.Intercept(plot.Meta.YAxisIndex), plot.Meta.Slope(plot.Meta.YAxisIndex))

    End Sub


    ''' <summary>
    ''' Performs the same page layout as LayoutScatterPlot for a pie chart, with plot.PlotData in
    ''' place of plot.PD. Two things differ: no border plots are placed on any side, and each axis's
    ''' DataTickLength is read as already set rather than computed from a DataTick entry.
    ''' </summary>
    Public Sub LayoutPieChart(ByRef plot As LegendStructures.PieChartType, ByRef canvas As Graphics)

        Dim layType As Integer
        Dim bottomPos As Integer
        Dim rightPos As Integer
        Dim majorTick As Integer
        Dim minorTick As Integer
        Dim angle As Integer
        Dim verticalSpan As Integer
        Dim horizontalSpan As Integer
        Dim labelWidth As Integer
        Dim labelHeight As Integer

        ' standard axis - top of graph
        plot.Meta.iAxisActive(2) = plot.Axis(2).Line.Active
        ' standard axis - bottom of graph
        plot.Meta.iAxisActive(3) = plot.Axis(3).Line.Active

        ' standard axis - left vertical
        plot.Meta.iAxisActive(0) = plot.Axis(0).Line.Active
        ' right vertical
        plot.Meta.iAxisActive(1) = plot.Axis(1).Line.Active

        ' begin at margin
        plot.Meta.iPlot(2) = plot.PlotData.Margin(2)
        ' Start of the top cursor. With no border plots, the pie layout goes from the outside
        ' legend straight to the top axis label.
        plot.Meta.AxisLoc(2) = plot.PlotData.Margin(2)

        ' 1.0 top titles
        PlotFormFactory.LayoutTextLine(plot.Meta.AxisLoc(2), plot.Meta.Title1(2), canvas, plot.Labs.Title1(2))
        ' add sub-titles
        PlotFormFactory.LayoutTextLine(plot.Meta.AxisLoc(2), plot.Meta.Title2(2), canvas, plot.Labs.Title2(2))

        ' if legend is shown & not inside
        If ((plot.Legend.ShowLegend <> 0) And (plot.Legend.Inside = 0)) Then
            ' add legend height to top
            Select Case plot.Legend.Position

                Case 0, 1, 2, 13, 14
                    ' add to top pt
                    plot.Meta.AxisLoc(2) = plot.Meta.AxisLoc(2) + plot.Legend.Margin(2)
                    plot.Legend.Top = plot.Meta.AxisLoc(2)
                    plot.Meta.AxisLoc(2) = plot.Meta.AxisLoc(2) + (plot.Legend.Height + plot.Legend.Margin(3))
            End Select
        End If



        PlotFormFactory.LayoutTextLine(plot.Meta.AxisLoc(2), plot.Meta.AxisLabelLoc(2), canvas, plot.Axis(2).Label)
        ' adjust for top axis label height
        With plot.Axis(2)

            If (.Ref.Active <> 0) Then
                If (.Ref.Label.Rotation(.Ref.Label.LayType) = 0) Then
                    plot.Meta.AxisLoc(2) = plot.Meta.AxisLoc(2) + .Ref.LabHeight
                Else
                    angle = 90 - System.Math.Abs(.Ref.Label.Rotation(.Ref.Label.LayType))
                    plot.Meta.AxisLoc(2) = plot.Meta.AxisLoc(2) + (.Ref.LabWidth * GeometryMath.Cosine(angle) +
                                        .Ref.LabHeight / 2.0F * GeometryMath.Sine(angle))
                End If
                plot.Meta.AxisLoc(2) = plot.Meta.AxisLoc(2) + .Ref.Label.MarginAbove(.Ref.Label.LayType) + .Ref.Label.MarginBelow(.Ref.Label.LayType)
            End If

        End With

        ' begin next
        majorTick = GeometryMath.GetTickLength(plot.Axis(2).TickMajor)
        minorTick = GeometryMath.GetTickLength(plot.Axis(2).TickMinor)
        ' DataTickLength is read from the axis as it stands; this routine never sets it.
        plot.Meta.AxisLoc(2) = plot.Meta.AxisLoc(2) + SpecialFunctions.Add(majorTick, minorTick, plot.Axis(2).DataTickLength)


        If (plot.Axis(2).Line.Active <> 0) Then

            plot.Meta.AxisLoc(2) = plot.Meta.AxisLoc(2) + plot.Axis(2).Line.Group(0).Style.Width / 2.0

        End If

        plot.Meta.AxisLineLoc(2) = plot.Meta.AxisLoc(2)

        plot.Meta.AxisLoc(2) = plot.Meta.AxisLoc(2) + plot.Meta.iExtend(3)

        ' adjust loc2 for legend TOP
        layType = plot.Legend.Label.LayType
        plot.Meta.LegendTop = plot.Meta.AxisLoc(2) + plot.Legend.Label.MarginAbove(layType) + plot.Legend.Label.MarginBelow(layType)
        plot.Meta.LegendTop = plot.Meta.LegendTop + AxisScaling.GetSpacingFactor(plot.Legend.Label.Font.Size)
        ' N-3 - bottom
        plot.Meta.AxisLoc(3) = plot.Meta.AxisLoc(2) + plot.PlotData.DataHeight

        bottomPos = plot.Meta.AxisLoc(3)
        ' add direct input distance
        bottomPos = bottomPos + plot.Meta.iExtend(2)
        ' location of reference line axis (does not include legend)
        plot.Meta.AxisLineLoc(3) = bottomPos
        ' The bottom axis line is recorded at the data bottom plus iExtend(2), before the outer
        ' half of the line width is reserved.
        If (plot.Axis(3).Line.Active <> 0) Then bottomPos = bottomPos + plot.Axis(3).Line.Group(0).Style.Width / 2.0

        ' adjust for bottom axis label height
        majorTick = GeometryMath.GetTickLength(plot.Axis(3).TickMajor)
        minorTick = GeometryMath.GetTickLength(plot.Axis(3).TickMinor)
        bottomPos = bottomPos + SpecialFunctions.Add(majorTick, minorTick, plot.Axis(3).DataTickLength)

        If (plot.Axis(3).Ref.Active <> 0) Then
            With plot.Axis(3)
                If (.Ref.Label.Rotation(.Ref.Label.LayType) = 0) Then
                    bottomPos = bottomPos + .Ref.LabHeight    ' use height of ref line label
                Else
                    angle = 90 - System.Math.Abs(.Ref.Label.Rotation(.Ref.Label.LayType))
                    bottomPos = bottomPos + (.Ref.LabWidth * GeometryMath.Cosine(angle) + .Ref.LabHeight / 2.0F * GeometryMath.Sine(angle))
                End If
                bottomPos = bottomPos + .Ref.Label.MarginAbove(.Ref.Label.LayType) + .Ref.Label.MarginBelow(.Ref.Label.LayType)
            End With
        End If

        ' store label location immediately below the bottom axis
        PlotFormFactory.LayoutTextLine(bottomPos, plot.Meta.AxisLabelLoc(3), canvas, plot.Axis(3).Label)



        If ((plot.Legend.ShowLegend <> 0) And (plot.Legend.Inside = 0)) Then
            ' add legend height to bottom
            Select Case plot.Legend.Position

                ' Bottom legend positions are the same as in the scatter layout: 3, 4, 5, 15 and
                ' 16.
                Case 3, 4, 5, 15, 16
                    ' add to bottom pt
                    bottomPos = bottomPos + plot.Legend.Margin(2)
                    plot.Legend.Top = bottomPos
                    bottomPos = bottomPos + (plot.Legend.Height + plot.Legend.Margin(3))
            End Select
        End If

        ' bottom titles
        PlotFormFactory.LayoutTextLine(bottomPos, plot.Meta.Title1(3), canvas, plot.Labs.Title1(3))
        ' add sub-titles
        PlotFormFactory.LayoutTextLine(bottomPos, plot.Meta.Title2(3), canvas, plot.Labs.Title2(3)) '    add bottom margin *****
        plot.Meta.iPlot(3) = bottomPos

        plot.Meta.Bottom = bottomPos + plot.PlotData.Margin(3)

        plot.Meta.AxisLoc(0) = plot.PlotData.Margin(0)
        plot.Meta.iPlot(0) = plot.Meta.AxisLoc(0)
        PlotFormFactory.LayoutTextLine(plot.Meta.AxisLoc(0), plot.Meta.Title1(0), canvas, plot.Labs.Title1(0))
        ' add sub-titles
        PlotFormFactory.LayoutTextLine(plot.Meta.AxisLoc(0), plot.Meta.Title2(0), canvas, plot.Labs.Title2(0))

        ' left vertical

        ' if legend is shown & not inside
        If ((plot.Legend.ShowLegend <> 0) And (plot.Legend.Inside = 0)) Then
            ' add legend width to left
            Select Case plot.Legend.Position

                ' Left legend positions are 6, 7, 8, 13 and 15, and the axis label follows
                ' directly because there are no left border plots.
                Case 6, 7, 8, 13, 15
                    ' add to left pt
                    plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + plot.Legend.Margin(0)
                    plot.Legend.Left = plot.Meta.AxisLoc(0)
                    plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + (plot.Legend.Width + plot.Legend.Margin(1))
            End Select
        End If


        ' deactivate if no label
        If ((Len(plot.Axis(0).Label.Text) > 0) And plot.Axis(0).Label.Active) Then

            ' adjust location for left axis label
            layType = plot.Axis(0).Label.LayType

            Select Case plot.Axis(0).Label.Rotation(layType) ' text.rotation = 90 - ang
                ' REVERSED ROTATION STRING SO ROTATION IS VERTICAL
                Case 3 ' 90 degrees
                    MeasureTextLineRounded(plot.Axis(0).Label, labelWidth, labelHeight, canvas)
                    plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + plot.Axis(0).Label.MarginAbove(layType)

                    plot.Meta.AxisLabelLoc(0) = plot.Meta.AxisLoc(0)
                    plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + (labelWidth + plot.Axis(0).Label.MarginBelow(layType))

                Case Else
                    PlotFormFactory.LayoutTextLine(plot.Meta.AxisLoc(0), plot.Meta.AxisLabelLoc(0), canvas, plot.Axis(0).Label)


            End Select

        End If

        ' adjust for left axis label width
        With plot.Axis(0) ' left axis

            If (.Ref.Active <> 0) Then
                layType = .Ref.Label.LayType

                ' adjust location for left axis label
                Select Case .Ref.Label.Rotation(layType)

                    Case 90
                        plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + .Ref.LabHeight

                    Case -90
                        plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + .Ref.LabHeight

                    Case 0
                        plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + .Ref.LabWidth

                    Case Else
                        angle = System.Math.Abs(.Ref.Label.Rotation(layType))
                        plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + (.Ref.LabWidth * GeometryMath.Cosine(angle) +
                                            .Ref.LabHeight / 2.0F * GeometryMath.Sine(angle))
                End Select
                plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + .Ref.Label.MarginAbove(layType) + .Ref.Label.MarginBelow(layType)


            End If
        End With

        ' begin next
        majorTick = GeometryMath.GetTickLength(plot.Axis(0).TickMajor)
        minorTick = GeometryMath.GetTickLength(plot.Axis(0).TickMinor)
        plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + SpecialFunctions.Add(majorTick, minorTick, plot.Axis(0).DataTickLength)

        If (plot.Axis(0).Line.Active <> 0) Then
            plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + plot.Axis(0).Line.Group(0).Style.Width / 2.0
        End If

        plot.Meta.AxisLineLoc(0) = plot.Meta.AxisLoc(0)

        plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + plot.Meta.iExtend(0)

        ' The data width sets the right edge, and the right cursor adds iExtend(1) before the axis
        ' line is recorded.
        plot.Meta.AxisLoc(1) = plot.Meta.AxisLoc(0) + plot.PlotData.DataWidth
        ' plot area right
        rightPos = plot.Meta.AxisLoc(1)
        ' add direct input distance
        rightPos = rightPos + plot.Meta.iExtend(1)
        plot.Meta.AxisLineLoc(1) = rightPos

        ' add to right

        ' step 1. a.   get major tick length
        majorTick = GeometryMath.GetTickLength(plot.Axis(1).TickMajor)
        minorTick = GeometryMath.GetTickLength(plot.Axis(1).TickMinor)
        rightPos = rightPos + SpecialFunctions.Add(majorTick, minorTick, plot.Axis(1).DataTickLength)

        If (plot.Axis(1).Line.Active <> 0) Then

            rightPos = rightPos + plot.Axis(1).Line.Group(0).Style.Width / 2.0

        End If

        ' add ref label height length
        If (plot.Axis(1).Ref.Active <> 0) Then
            With plot.Axis(1)
                layType = .Ref.Label.LayType

                Select Case .Ref.Label.Rotation(layType)

                    Case 90
                        rightPos = rightPos + .Ref.LabHeight

                    Case -90
                        rightPos = rightPos + .Ref.LabHeight

                    Case 0
                        rightPos = rightPos + .Ref.LabWidth

                    Case Else
                        angle = System.Math.Abs(.Ref.Label.Rotation(layType))
                        rightPos = rightPos + (.Ref.LabWidth * GeometryMath.Cosine(angle) +
                                            .Ref.LabHeight / 2.0F * GeometryMath.Sine(angle))
                End Select
                rightPos = rightPos + .Ref.Label.MarginAbove(layType) + .Ref.Label.MarginBelow(layType)


            End With
        End If

        ' adjust for right axis label, or move to its right

        If ((Len(plot.Axis(1).Label.Text) > 0) And plot.Axis(1).Label.Active) Then

            layType = plot.Axis(1).Label.LayType

            Select Case plot.Axis(1).Label.Rotation(layType) ' text.rotation = 90 - ang
                ' REVERSED ROTATION STRING SO ROTATION IS VERTICAL
                Case 3 ' 90 degrees
                    MeasureTextLineRounded(plot.Axis(1).Label, labelWidth, labelHeight, canvas)
                    rightPos = rightPos + plot.Axis(1).Label.MarginAbove(layType)
                    plot.Meta.AxisLabelLoc(1) = rightPos
                    rightPos = rightPos + (labelWidth + plot.Axis(1).Label.MarginBelow(layType))

                Case Else
                    PlotFormFactory.LayoutTextLine(rightPos, plot.Meta.AxisLabelLoc(1), canvas, plot.Axis(1).Label)

            End Select
        End If

        ' add legend width to outside
        If ((plot.Legend.ShowLegend <> 0) And (plot.Legend.Inside = 0)) Then
            Select Case plot.Legend.Position

                ' Right legend positions 9, 10, 11, 14 and 16 come straight after the right axis
                ' label.
                Case 9, 10, 11, 14, 16
                    ' add to right pt
                    rightPos = rightPos + plot.Legend.Margin(0)
                    plot.Legend.Left = rightPos
                    rightPos = rightPos + (plot.Legend.Width + plot.Legend.Margin(1))
            End Select
        End If

        ' add labels outside
        PlotFormFactory.LayoutTextLine(rightPos, plot.Meta.Title1(1), canvas, plot.Labs.Title1(1))
        PlotFormFactory.LayoutTextLine(rightPos, plot.Meta.Title2(1), canvas, plot.Labs.Title2(1))

        ' ADJUST LEGEND LOCATION LEFT AND RIGHT

        ' centered legend
        If ((plot.Legend.ShowLegend <> 0) And (plot.Legend.Position = 12)) Then
            ' adjust upwards
            verticalSpan = System.Math.Abs(plot.Meta.AxisLoc(3) - plot.Meta.AxisLoc(2))

            ' Centred legend example: a data area from 40 to 240 and a legend 50 high give Top =
            ' 40 + 75 = 115, while a legend 250 high stays at 40.
            If (verticalSpan > plot.Legend.Height) Then
                plot.Legend.Top = plot.Meta.AxisLoc(2) + (CType(verticalSpan - plot.Legend.Height, Double)) / 2.0
            Else
                plot.Legend.Top = plot.Meta.AxisLoc(2)
            End If
            ' adjust leftwards
            horizontalSpan = System.Math.Abs(plot.Meta.AxisLoc(0) - plot.Meta.AxisLoc(1))

            If (horizontalSpan > plot.Legend.Width) Then
                plot.Legend.Left = plot.Meta.AxisLoc(0) + (horizontalSpan - plot.Legend.Width) / 2.0
            Else
                plot.Legend.Left = plot.Meta.AxisLoc(0)
            End If

        End If

        ' ADJUST INSIDE OUTSIDE LEGEND OPTIONS AND EXTENDS
        ' adjust legend margins and extends
        If ((plot.Legend.ShowLegend <> 0)) Then

            ' Inside legends are pulled in from the data edges before alignment and extends, in
            ' the same order as the scatter layout.
            If ((plot.Legend.Inside = 1)) Then
                Select Case plot.Legend.Position

                    Case 9, 10, 11
                        ' inside right
                        plot.Legend.Left = plot.Meta.AxisLoc(1) - plot.Legend.Width - plot.Legend.Margin(1)
                    Case 0, 1, 2
                        ' top to top
                        plot.Legend.Top = plot.Meta.AxisLoc(2) + plot.Legend.Margin(2)
                    Case 6, 7, 8
                        ' left to left
                        plot.Legend.Left = plot.Meta.AxisLoc(0) + plot.Legend.Margin(0)

                    Case 3, 4, 5
                        ' bottom to bottom
                        plot.Legend.Top = plot.Meta.AxisLoc(3) - plot.Legend.Height - plot.Legend.Margin(3)
                End Select
            End If

            '    assign top or left
            Select Case plot.Legend.Position

                ' vertical alignment
                Case 6, 9
                    If (plot.Legend.Inside = 0) Then
                        ' top to top
                        plot.Legend.Top = plot.Meta.AxisLoc(2)
                    Else
                        plot.Legend.Top = plot.Meta.AxisLoc(2) + plot.Legend.Margin(2)
                    End If
                Case 7
                    ' middle to middle
                    verticalSpan = System.Math.Abs(plot.Meta.AxisLoc(3) - plot.Meta.AxisLoc(2))

                    If (verticalSpan > plot.Legend.Height) Then
                        plot.Legend.Top = plot.Meta.AxisLoc(2) + (CType(verticalSpan - plot.Legend.Height, Double)) / 2.0
                    Else
                        plot.Legend.Top = plot.Meta.AxisLoc(2)
                    End If

                Case 10
                    ' middle to middle
                    verticalSpan = System.Math.Abs(plot.Meta.AxisLoc(3) - plot.Meta.AxisLoc(2))

                    If (verticalSpan > plot.Legend.Height) Then
                        plot.Legend.Top = plot.Meta.AxisLoc(2) + (CType(verticalSpan - plot.Legend.Height, Double)) / 2.0
                    Else
                        plot.Legend.Top = plot.Meta.AxisLoc(2)
                    End If

                Case 8, 11
                    ' bottom to bottom
                    If (plot.Legend.Inside = 0) Then
                        verticalSpan = System.Math.Abs(plot.Meta.AxisLoc(3) - plot.Meta.AxisLoc(2))

                        If (verticalSpan > plot.Legend.Height) Then
                            plot.Legend.Top = plot.Meta.AxisLoc(2) + (verticalSpan - plot.Legend.Height)
                        Else
                            plot.Legend.Top = plot.Meta.AxisLoc(2)
                        End If
                    Else
                        plot.Legend.Top = plot.Meta.AxisLoc(3) - plot.Legend.Height - plot.Legend.Margin(3)
                    End If

                ' horizontal alignment
                Case 0, 3
                    ' left to left
                    If (plot.Legend.Inside = 0) Then
                        plot.Legend.Left = plot.Meta.AxisLoc(0)
                    Else
                        plot.Legend.Left = plot.Meta.AxisLoc(0) + plot.Legend.Margin(0)
                    End If

                Case 1, 4

                    ' middle to middle
                    horizontalSpan = System.Math.Abs(plot.Meta.AxisLoc(0) - plot.Meta.AxisLoc(1))

                    If (horizontalSpan > plot.Legend.Width) Then
                        plot.Legend.Left = plot.Meta.AxisLoc(0) + (horizontalSpan - plot.Legend.Width) / 2.0
                    Else
                        plot.Legend.Left = plot.Meta.AxisLoc(0)
                    End If

                Case 2, 5

                    ' right to right

                    If (plot.Legend.Inside = 0) Then

                        horizontalSpan = System.Math.Abs(plot.Meta.AxisLoc(0) - plot.Meta.AxisLoc(1))

                        If (horizontalSpan > plot.Legend.Width) Then

                            plot.Legend.Left = plot.Meta.AxisLoc(0) + (horizontalSpan - plot.Legend.Width)

                        Else

                            plot.Legend.Left = plot.Meta.AxisLoc(0)

                        End If

                    Else

                        plot.Legend.Left = plot.Meta.AxisLoc(1) - plot.Legend.Margin(1) - plot.Legend.Width

                    End If

            End Select


            ' enter extends here

            Select Case plot.Legend.Inside

                ' Extends for inside legends: positions 0, 1 and 2 move up by iExtend(3), 3, 4 and
                ' 5 down by iExtend(2), 0, 3 and 7 left by iExtend(0), and 2, 5 and 10 right by
                ' iExtend(1).
                Case 1

                    Select Case plot.Legend.Position

                        Case 1 'top center
                            plot.Legend.Top = plot.Legend.Top - plot.Meta.iExtend(3)

                        Case 4 'bottom center
                            plot.Legend.Top = plot.Legend.Top + plot.Meta.iExtend(2)

                        Case 10
                            plot.Legend.Left = plot.Legend.Left + plot.Meta.iExtend(1)

                        Case 7
                            plot.Legend.Left = plot.Legend.Left - plot.Meta.iExtend(0)

                        Case 0
                            plot.Legend.Left = plot.Legend.Left - plot.Meta.iExtend(0)
                            plot.Legend.Top = plot.Legend.Top - plot.Meta.iExtend(3)

                        Case 2
                            plot.Legend.Top = plot.Legend.Top - plot.Meta.iExtend(3)
                            plot.Legend.Left = plot.Legend.Left + plot.Meta.iExtend(1)
                        Case 3

                            plot.Legend.Left = plot.Legend.Left - plot.Meta.iExtend(0)
                            plot.Legend.Top = plot.Legend.Top + plot.Meta.iExtend(2)
                        Case 5

                            plot.Legend.Top = plot.Legend.Top + plot.Meta.iExtend(2)
                            plot.Legend.Left = plot.Legend.Left + plot.Meta.iExtend(1)
                        Case 6, 8, 9

                    End Select

                Case 0
                    Select Case plot.Legend.Position

                        Case 0, 3 ' left side of axis
                            plot.Legend.Left = plot.Legend.Left - plot.Meta.iExtend(0)

                        Case 2, 5
                            plot.Legend.Left = plot.Legend.Left + plot.Meta.iExtend(1)

                        Case 6, 9 ' top
                            plot.Legend.Top = plot.Legend.Top - plot.Meta.iExtend(3)

                        Case 8, 11
                            plot.Legend.Top = plot.Legend.Top + plot.Meta.iExtend(2)
                    End Select

            End Select

        End If

        ' aligns axis label - right or top or bottom
        layType = plot.Axis(0).Label.LayType
        ' Rotated side labels (code 3) are measured again here so they can be placed by HortAlign
        ' against the final top and bottom edges from the vertical pass.
        If (plot.Axis(0).Label.Rotation(layType) = 3) Then

            MeasureTextLineRounded(plot.Axis(0).Label, labelWidth, labelHeight, canvas)

            Select Case plot.Axis(0).Label.HortAlign(layType)

                ' left
                Case 0
                    plot.Axis(0).Label.VertPosition(layType) = plot.Meta.AxisLoc(2) - labelHeight / 2
                ' middle
                Case 1
                    plot.Axis(0).Label.VertPosition(layType) = (plot.Meta.AxisLoc(2) + plot.Meta.AxisLoc(3)) / 2 - labelHeight / 2

                Case 2
                    ' bottom
                    plot.Axis(0).Label.VertPosition(layType) = plot.Meta.AxisLoc(3) - labelHeight / 2
            End Select
        End If

        ' Do right label
        layType = plot.Axis(1).Label.LayType
        If (plot.Axis(1).Label.Rotation(layType) = 3) Then
            MeasureTextLineRounded(plot.Axis(1).Label, labelWidth, labelHeight, canvas)

            Select Case plot.Axis(1).Label.HortAlign(layType)

                ' left
                Case 0
                    plot.Axis(1).Label.VertPosition(layType) = plot.Meta.AxisLoc(2) - labelHeight / 2
                ' middle
                Case 1
                    plot.Axis(1).Label.VertPosition(layType) = (plot.Meta.AxisLoc(2) + plot.Meta.AxisLoc(3)) / 2 - labelHeight / 2
                Case 2
                    ' bottom
                    plot.Axis(1).Label.VertPosition(layType) = plot.Meta.AxisLoc(3) - labelHeight / 2
            End Select
        End If

        ' RightEdge adds the right page margin to the final right cursor.
        plot.Meta.RightEdge = rightPos + plot.PlotData.Margin(1)

        plot.Meta.iPlot(1) = rightPos

        ' ShiftV and ShiftH are applied after every placement rule, so they offset whatever
        ' position those rules produced.
        plot.Legend.Top = plot.Legend.Top - plot.Legend.ShiftV
        plot.Legend.Left = plot.Legend.Left + plot.Legend.ShiftH

        '  assign exact axis locations by convention (for PlotAxis only)
        plot.Meta.AxisExactLoc(0) = ResolveAxisOffset(plot.Axis(0).CrossesAxis,
            plot.Axis(0).ScaleOpposite, plot.Axis(0).LogBaseIdOpposite,
            plot.Meta.AxisLineLoc(0), plot.Meta.AxisLineLoc(1),
            plot.Meta.Intercept(plot.Meta.XAxisIndex), plot.Meta.Slope(plot.Meta.XAxisIndex))

        ' Axis 1 passes its own line first and axis 0's line second, so a non-numeric CrossesAxis
        ' still gives the midpoint between them.
        plot.Meta.AxisExactLoc(1) = ResolveAxisOffset(plot.Axis(1).CrossesAxis,
            plot.Axis(1).ScaleOpposite, plot.Axis(1).LogBaseIdOpposite,
            plot.Meta.AxisLineLoc(1), plot.Meta.AxisLineLoc(0),
            plot.Meta.Intercept(plot.Meta.XAxisIndex), plot.Meta.Slope(plot.Meta.XAxisIndex))

        plot.Meta.AxisExactLoc(2) = ResolveAxisOffset(plot.Axis(2).CrossesAxis,
            plot.Axis(2).ScaleOpposite, plot.Axis(2).LogBaseIdOpposite,
            plot.Meta.AxisLineLoc(2), plot.Meta.AxisLineLoc(3),
            plot.Meta.Intercept(plot.Meta.YAxisIndex), plot.Meta.Slope(plot.Meta.YAxisIndex))

        plot.Meta.AxisExactLoc(3) = ResolveAxisOffset(plot.Axis(3).CrossesAxis,
            plot.Axis(3).ScaleOpposite, plot.Axis(3).LogBaseIdOpposite,
            plot.Meta.AxisLineLoc(3), plot.Meta.AxisLineLoc(2),
            plot.Meta.Intercept(plot.Meta.YAxisIndex), plot.Meta.Slope(plot.Meta.YAxisIndex))

    End Sub

    ''' <summary>
    ''' Lays out a rose plot page with the same steps and order as LayoutPieChart: margins, titles,
    ''' outside legend, axis labels, reference labels, ticks and extends on each side. There are no
    ''' border plots, and each axis's DataTickLength is read rather than computed.
    ''' </summary>
    Public Sub LayoutRosePlot(ByRef plot As LegendStructures.RosePlotType, ByRef canvas As Graphics)

        Dim layType As Integer
        Dim bottomPos As Integer
        Dim rightPos As Integer
        Dim majorTick As Integer
        Dim minorTick As Integer
        Dim angle As Integer
        Dim verticalSpan As Integer
        Dim horizontalSpan As Integer
        Dim labelWidth As Integer
        Dim labelHeight As Integer

        ' standard axis - top of graph
        plot.Meta.iAxisActive(2) = plot.Axis(2).Line.Active
        ' standard axis - bottom of graph
        plot.Meta.iAxisActive(3) = plot.Axis(3).Line.Active

        ' standard axis - left vertical
        plot.Meta.iAxisActive(0) = plot.Axis(0).Line.Active
        ' right vertical
        plot.Meta.iAxisActive(1) = plot.Axis(1).Line.Active

        ' begin at margin
        plot.Meta.iPlot(2) = plot.PlotData.Margin(2)
        ' The top cursor starts at the top page margin, and the titles and sub-titles are placed
        ' first.
        plot.Meta.AxisLoc(2) = plot.PlotData.Margin(2)

        ' 1.0 top titles
        PlotFormFactory.LayoutTextLine(plot.Meta.AxisLoc(2), plot.Meta.Title1(2), canvas, plot.Labs.Title1(2))
        ' add sub-titles
        PlotFormFactory.LayoutTextLine(plot.Meta.AxisLoc(2), plot.Meta.Title2(2), canvas, plot.Labs.Title2(2))

        ' if legend is shown & not inside
        If ((plot.Legend.ShowLegend <> 0) And (plot.Legend.Inside = 0)) Then
            ' add legend height to top
            Select Case plot.Legend.Position

                Case 0, 1, 2, 13, 14
                    ' add to top pt
                    plot.Meta.AxisLoc(2) = plot.Meta.AxisLoc(2) + plot.Legend.Margin(2)
                    plot.Legend.Top = plot.Meta.AxisLoc(2)
                    plot.Meta.AxisLoc(2) = plot.Meta.AxisLoc(2) + (plot.Legend.Height + plot.Legend.Margin(3))
            End Select
        End If



        PlotFormFactory.LayoutTextLine(plot.Meta.AxisLoc(2), plot.Meta.AxisLabelLoc(2), canvas, plot.Axis(2).Label)
        ' adjust for top axis label height
        With plot.Axis(2)

            If (.Ref.Active <> 0) Then
                If (.Ref.Label.Rotation(.Ref.Label.LayType) = 0) Then
                    plot.Meta.AxisLoc(2) = plot.Meta.AxisLoc(2) + .Ref.LabHeight
                Else
                    angle = 90 - System.Math.Abs(.Ref.Label.Rotation(.Ref.Label.LayType))
                    plot.Meta.AxisLoc(2) = plot.Meta.AxisLoc(2) + (.Ref.LabWidth * GeometryMath.Cosine(angle) +
                                        .Ref.LabHeight / 2.0F * GeometryMath.Sine(angle))
                End If
                plot.Meta.AxisLoc(2) = plot.Meta.AxisLoc(2) + .Ref.Label.MarginAbove(.Ref.Label.LayType) + .Ref.Label.MarginBelow(.Ref.Label.LayType)
            End If

        End With

        ' begin next
        majorTick = GeometryMath.GetTickLength(plot.Axis(2).TickMajor)
        minorTick = GeometryMath.GetTickLength(plot.Axis(2).TickMinor)
        ' The tick allowance uses the DataTickLength already stored on the top axis.
        plot.Meta.AxisLoc(2) = plot.Meta.AxisLoc(2) + SpecialFunctions.Add(majorTick, minorTick, plot.Axis(2).DataTickLength)


        If (plot.Axis(2).Line.Active <> 0) Then

            plot.Meta.AxisLoc(2) = plot.Meta.AxisLoc(2) + plot.Axis(2).Line.Group(0).Style.Width / 2.0

        End If

        plot.Meta.AxisLineLoc(2) = plot.Meta.AxisLoc(2)

        plot.Meta.AxisLoc(2) = plot.Meta.AxisLoc(2) + plot.Meta.iExtend(3)

        ' adjust loc2 for legend TOP
        layType = plot.Legend.Label.LayType
        plot.Meta.LegendTop = plot.Meta.AxisLoc(2) + plot.Legend.Label.MarginAbove(layType) + plot.Legend.Label.MarginBelow(layType)
        plot.Meta.LegendTop = plot.Meta.LegendTop + AxisScaling.GetSpacingFactor(plot.Legend.Label.Font.Size)
        ' N-3 - bottom
        plot.Meta.AxisLoc(3) = plot.Meta.AxisLoc(2) + plot.PlotData.DataHeight

        bottomPos = plot.Meta.AxisLoc(3)
        ' add direct input distance
        bottomPos = bottomPos + plot.Meta.iExtend(2)
        ' location of reference line axis (does not include legend)
        plot.Meta.AxisLineLoc(3) = bottomPos
        ' The bottom line's outer half width is reserved after AxisLineLoc(3) is recorded, so that
        ' location is the line's centre.
        If (plot.Axis(3).Line.Active <> 0) Then bottomPos = bottomPos + plot.Axis(3).Line.Group(0).Style.Width / 2.0

        ' adjust for bottom axis label height
        majorTick = GeometryMath.GetTickLength(plot.Axis(3).TickMajor)
        minorTick = GeometryMath.GetTickLength(plot.Axis(3).TickMinor)
        bottomPos = bottomPos + SpecialFunctions.Add(majorTick, minorTick, plot.Axis(3).DataTickLength)

        If (plot.Axis(3).Ref.Active <> 0) Then
            With plot.Axis(3)
                If (.Ref.Label.Rotation(.Ref.Label.LayType) = 0) Then
                    bottomPos = bottomPos + .Ref.LabHeight    ' use height of ref line label
                Else
                    angle = 90 - System.Math.Abs(.Ref.Label.Rotation(.Ref.Label.LayType))
                    bottomPos = bottomPos + (.Ref.LabWidth * GeometryMath.Cosine(angle) + .Ref.LabHeight / 2.0F * GeometryMath.Sine(angle))
                End If
                bottomPos = bottomPos + .Ref.Label.MarginAbove(.Ref.Label.LayType) + .Ref.Label.MarginBelow(.Ref.Label.LayType)
            End With
        End If

        ' store label location immediately below the bottom axis
        PlotFormFactory.LayoutTextLine(bottomPos, plot.Meta.AxisLabelLoc(3), canvas, plot.Axis(3).Label)



        If ((plot.Legend.ShowLegend <> 0) And (plot.Legend.Inside = 0)) Then
            ' add legend height to bottom
            Select Case plot.Legend.Position

                ' The bottom legend goes below the bottom axis label and above the bottom titles.
                Case 3, 4, 5, 15, 16
                    ' add to bottom pt
                    bottomPos = bottomPos + plot.Legend.Margin(2)
                    plot.Legend.Top = bottomPos
                    bottomPos = bottomPos + (plot.Legend.Height + plot.Legend.Margin(3))
            End Select
        End If

        ' bottom titles
        PlotFormFactory.LayoutTextLine(bottomPos, plot.Meta.Title1(3), canvas, plot.Labs.Title1(3))
        ' add sub-titles
        PlotFormFactory.LayoutTextLine(bottomPos, plot.Meta.Title2(3), canvas, plot.Labs.Title2(3)) '    add bottom margin *****
        plot.Meta.iPlot(3) = bottomPos

        plot.Meta.Bottom = bottomPos + plot.PlotData.Margin(3)

        plot.Meta.AxisLoc(0) = plot.PlotData.Margin(0)
        plot.Meta.iPlot(0) = plot.Meta.AxisLoc(0)
        PlotFormFactory.LayoutTextLine(plot.Meta.AxisLoc(0), plot.Meta.Title1(0), canvas, plot.Labs.Title1(0))
        ' add sub-titles
        PlotFormFactory.LayoutTextLine(plot.Meta.AxisLoc(0), plot.Meta.Title2(0), canvas, plot.Labs.Title2(0))

        ' left vertical

        ' if legend is shown & not inside
        If ((plot.Legend.ShowLegend <> 0) And (plot.Legend.Inside = 0)) Then
            ' add legend width to left
            Select Case plot.Legend.Position

                ' Left outside legend positions take space after the left titles and before the
                ' left axis label.
                Case 6, 7, 8, 13, 15
                    ' add to left pt
                    plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + plot.Legend.Margin(0)
                    plot.Legend.Left = plot.Meta.AxisLoc(0)
                    plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + (plot.Legend.Width + plot.Legend.Margin(1))
            End Select
        End If


        ' deactivate if no label
        If ((Len(plot.Axis(0).Label.Text) > 0) And plot.Axis(0).Label.Active) Then

            ' adjust location for left axis label
            layType = plot.Axis(0).Label.LayType

            Select Case plot.Axis(0).Label.Rotation(layType) ' text.rotation = 90 - ang
                ' REVERSED ROTATION STRING SO ROTATION IS VERTICAL
                Case 3 ' 90 degrees
                    MeasureTextLineRounded(plot.Axis(0).Label, labelWidth, labelHeight, canvas)
                    plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + plot.Axis(0).Label.MarginAbove(layType)

                    plot.Meta.AxisLabelLoc(0) = plot.Meta.AxisLoc(0)
                    plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + (labelWidth + plot.Axis(0).Label.MarginBelow(layType))

                Case Else
                    PlotFormFactory.LayoutTextLine(plot.Meta.AxisLoc(0), plot.Meta.AxisLabelLoc(0), canvas, plot.Axis(0).Label)


            End Select

        End If

        ' adjust for left axis label width
        With plot.Axis(0) ' left axis

            If (.Ref.Active <> 0) Then
                layType = .Ref.Label.LayType

                ' adjust location for left axis label
                Select Case .Ref.Label.Rotation(layType)

                    Case 90
                        plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + .Ref.LabHeight

                    Case -90
                        plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + .Ref.LabHeight

                    Case 0
                        plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + .Ref.LabWidth

                    Case Else
                        angle = System.Math.Abs(.Ref.Label.Rotation(layType))
                        plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + (.Ref.LabWidth * GeometryMath.Cosine(angle) +
                                            .Ref.LabHeight / 2.0F * GeometryMath.Sine(angle))
                End Select
                plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + .Ref.Label.MarginAbove(layType) + .Ref.Label.MarginBelow(layType)


            End If
        End With

        ' begin next
        majorTick = GeometryMath.GetTickLength(plot.Axis(0).TickMajor)
        minorTick = GeometryMath.GetTickLength(plot.Axis(0).TickMinor)
        plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + SpecialFunctions.Add(majorTick, minorTick, plot.Axis(0).DataTickLength)

        If (plot.Axis(0).Line.Active <> 0) Then
            plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + plot.Axis(0).Line.Group(0).Style.Width / 2.0
        End If

        plot.Meta.AxisLineLoc(0) = plot.Meta.AxisLoc(0)

        plot.Meta.AxisLoc(0) = plot.Meta.AxisLoc(0) + plot.Meta.iExtend(0)

        ' AxisLoc(1) = AxisLoc(0) + DataWidth: a left edge at 120 and DataWidth 400 give a right
        ' edge at 520, and iExtend(1) is added beyond it for the axis line.
        plot.Meta.AxisLoc(1) = plot.Meta.AxisLoc(0) + plot.PlotData.DataWidth
        ' plot area right
        rightPos = plot.Meta.AxisLoc(1)
        ' add direct input distance
        rightPos = rightPos + plot.Meta.iExtend(1)
        plot.Meta.AxisLineLoc(1) = rightPos

        ' add to right

        ' step 1. a.   get major tick length
        majorTick = GeometryMath.GetTickLength(plot.Axis(1).TickMajor)
        minorTick = GeometryMath.GetTickLength(plot.Axis(1).TickMinor)
        rightPos = rightPos + SpecialFunctions.Add(majorTick, minorTick, plot.Axis(1).DataTickLength)

        If (plot.Axis(1).Line.Active <> 0) Then

            rightPos = rightPos + plot.Axis(1).Line.Group(0).Style.Width / 2.0

        End If

        ' add ref label height length
        If (plot.Axis(1).Ref.Active <> 0) Then
            With plot.Axis(1)
                layType = .Ref.Label.LayType

                Select Case .Ref.Label.Rotation(layType)

                    Case 90
                        rightPos = rightPos + .Ref.LabHeight

                    Case -90
                        rightPos = rightPos + .Ref.LabHeight

                    Case 0
                        rightPos = rightPos + .Ref.LabWidth

                    Case Else
                        angle = System.Math.Abs(.Ref.Label.Rotation(layType))
                        rightPos = rightPos + (.Ref.LabWidth * GeometryMath.Cosine(angle) +
                                            .Ref.LabHeight / 2.0F * GeometryMath.Sine(angle))
                End Select
                rightPos = rightPos + .Ref.Label.MarginAbove(layType) + .Ref.Label.MarginBelow(layType)


            End With
        End If

        ' adjust for right axis label, or move to its right

        If ((Len(plot.Axis(1).Label.Text) > 0) And plot.Axis(1).Label.Active) Then

            layType = plot.Axis(1).Label.LayType

            Select Case plot.Axis(1).Label.Rotation(layType) ' text.rotation = 90 - ang
                ' REVERSED ROTATION STRING SO ROTATION IS VERTICAL
                Case 3 ' 90 degrees
                    MeasureTextLineRounded(plot.Axis(1).Label, labelWidth, labelHeight, canvas)
                    rightPos = rightPos + plot.Axis(1).Label.MarginAbove(layType)
                    plot.Meta.AxisLabelLoc(1) = rightPos
                    rightPos = rightPos + (labelWidth + plot.Axis(1).Label.MarginBelow(layType))

                Case Else
                    PlotFormFactory.LayoutTextLine(rightPos, plot.Meta.AxisLabelLoc(1), canvas, plot.Axis(1).Label)

            End Select
        End If


        ' add legend width to outside
        If ((plot.Legend.ShowLegend <> 0) And (plot.Legend.Inside = 0)) Then
            Select Case plot.Legend.Position

                ' For a right legend, Left is recorded after Margin(0), then the legend width and
                ' Margin(1) are added to the cursor.
                Case 9, 10, 11, 14, 16
                    ' add to right pt
                    rightPos = rightPos + plot.Legend.Margin(0)
                    plot.Legend.Left = rightPos
                    rightPos = rightPos + (plot.Legend.Width + plot.Legend.Margin(1))
            End Select
        End If

        ' add labels outside
        PlotFormFactory.LayoutTextLine(rightPos, plot.Meta.Title1(1), canvas, plot.Labs.Title1(1))
        PlotFormFactory.LayoutTextLine(rightPos, plot.Meta.Title2(1), canvas, plot.Labs.Title2(1))

        ' ADJUST LEGEND LOCATION LEFT AND RIGHT

        ' centered legend
        If ((plot.Legend.ShowLegend <> 0) And (plot.Legend.Position = 12)) Then
            ' adjust upwards
            verticalSpan = System.Math.Abs(plot.Meta.AxisLoc(3) - plot.Meta.AxisLoc(2))

            If (verticalSpan > plot.Legend.Height) Then
                plot.Legend.Top = plot.Meta.AxisLoc(2) + (CType(verticalSpan - plot.Legend.Height, Double)) / 2.0
            Else
                plot.Legend.Top = plot.Meta.AxisLoc(2)
            End If

            ' adjust leftwards
            horizontalSpan = System.Math.Abs(plot.Meta.AxisLoc(0) - plot.Meta.AxisLoc(1))

            If (horizontalSpan > plot.Legend.Width) Then
                plot.Legend.Left = plot.Meta.AxisLoc(0) + (horizontalSpan - plot.Legend.Width) / 2.0
            Else
                plot.Legend.Left = plot.Meta.AxisLoc(0)
            End If

        End If

        ' ADJUST INSIDE OUTSIDE LEGEND OPTIONS AND EXTENDS
        ' adjust legend margins and extends
        If ((plot.Legend.ShowLegend <> 0)) Then

            If ((plot.Legend.Inside = 1)) Then
                Select Case plot.Legend.Position

                    Case 9, 10, 11
                        ' inside right
                        plot.Legend.Left = plot.Meta.AxisLoc(1) - plot.Legend.Width - plot.Legend.Margin(1)
                    Case 0, 1, 2
                        ' top to top
                        plot.Legend.Top = plot.Meta.AxisLoc(2) + plot.Legend.Margin(2)
                    Case 6, 7, 8
                        ' left to left
                        plot.Legend.Left = plot.Meta.AxisLoc(0) + plot.Legend.Margin(0)

                    Case 3, 4, 5
                        ' bottom to bottom
                        plot.Legend.Top = plot.Meta.AxisLoc(3) - plot.Legend.Height - plot.Legend.Margin(3)
                End Select
            End If

            '    assign top or left
            Select Case plot.Legend.Position

                ' vertical alignment
                Case 6, 9
                    If (plot.Legend.Inside = 0) Then
                        ' top to top
                        plot.Legend.Top = plot.Meta.AxisLoc(2)
                    Else
                        plot.Legend.Top = plot.Meta.AxisLoc(2) + plot.Legend.Margin(2)
                    End If
                Case 7
                    ' middle to middle
                    verticalSpan = System.Math.Abs(plot.Meta.AxisLoc(3) - plot.Meta.AxisLoc(2))

                    If (verticalSpan > plot.Legend.Height) Then
                        plot.Legend.Top = plot.Meta.AxisLoc(2) + (CType(verticalSpan - plot.Legend.Height, Double)) / 2.0
                    Else
                        plot.Legend.Top = plot.Meta.AxisLoc(2)
                    End If

                Case 10
                    ' middle to middle
                    verticalSpan = System.Math.Abs(plot.Meta.AxisLoc(3) - plot.Meta.AxisLoc(2))

                    If (verticalSpan > plot.Legend.Height) Then
                        plot.Legend.Top = plot.Meta.AxisLoc(2) + (CType(verticalSpan - plot.Legend.Height, Double)) / 2.0
                    Else
                        plot.Legend.Top = plot.Meta.AxisLoc(2)
                    End If

                Case 8, 11
                    ' bottom to bottom
                    If (plot.Legend.Inside = 0) Then
                        verticalSpan = System.Math.Abs(plot.Meta.AxisLoc(3) - plot.Meta.AxisLoc(2))

                        If (verticalSpan > plot.Legend.Height) Then
                            ' Example: top edge 60, bottom edge 460 and legend height 80 give Top
                            ' = 60 + 320 = 380, flush with the bottom edge.
                            plot.Legend.Top = plot.Meta.AxisLoc(2) + (verticalSpan - plot.Legend.Height)
                        Else
                            plot.Legend.Top = plot.Meta.AxisLoc(2)
                        End If
                    Else
                        plot.Legend.Top = plot.Meta.AxisLoc(3) - plot.Legend.Height - plot.Legend.Margin(3)
                    End If

                ' horizontal alignment
                Case 0, 3
                    ' left to left
                    If (plot.Legend.Inside = 0) Then
                        plot.Legend.Left = plot.Meta.AxisLoc(0)
                    Else
                        plot.Legend.Left = plot.Meta.AxisLoc(0) + plot.Legend.Margin(0)
                    End If

                Case 1, 4

                    ' middle to middle
                    horizontalSpan = System.Math.Abs(plot.Meta.AxisLoc(0) - plot.Meta.AxisLoc(1))

                    If (horizontalSpan > plot.Legend.Width) Then
                        plot.Legend.Left = plot.Meta.AxisLoc(0) + (horizontalSpan - plot.Legend.Width) / 2.0
                    Else
                        plot.Legend.Left = plot.Meta.AxisLoc(0)
                    End If

                Case 2, 5

                    ' right to right

                    If (plot.Legend.Inside = 0) Then

                        horizontalSpan = System.Math.Abs(plot.Meta.AxisLoc(0) - plot.Meta.AxisLoc(1))

                        If (horizontalSpan > plot.Legend.Width) Then

                            ' Example: left edge 100, right edge 600 and legend width 150 give
                            ' Left = 100 + 350 = 450, so the legend ends at the right edge.
                            plot.Legend.Left = plot.Meta.AxisLoc(0) + (horizontalSpan - plot.Legend.Width)

                        Else

                            plot.Legend.Left = plot.Meta.AxisLoc(0)

                        End If

                    Else

                        plot.Legend.Left = plot.Meta.AxisLoc(1) - plot.Legend.Margin(1) - plot.Legend.Width

                    End If

            End Select


            ' enter extends here

            Select Case plot.Legend.Inside

                Case 1

                    Select Case plot.Legend.Position

                        Case 1 'top center
                            plot.Legend.Top = plot.Legend.Top - plot.Meta.iExtend(3)

                        Case 4 'bottom center
                            plot.Legend.Top = plot.Legend.Top + plot.Meta.iExtend(2)

                        Case 10
                            plot.Legend.Left = plot.Legend.Left + plot.Meta.iExtend(1)

                        Case 7
                            plot.Legend.Left = plot.Legend.Left - plot.Meta.iExtend(0)

                        Case 0
                            ' Inside top-left: both shifts apply, moving the legend left by
                            ' iExtend(0) and up by iExtend(3).
                            plot.Legend.Left = plot.Legend.Left - plot.Meta.iExtend(0)
                            plot.Legend.Top = plot.Legend.Top - plot.Meta.iExtend(3)

                        Case 2
                            plot.Legend.Top = plot.Legend.Top - plot.Meta.iExtend(3)
                            plot.Legend.Left = plot.Legend.Left + plot.Meta.iExtend(1)
                        Case 3

                            plot.Legend.Left = plot.Legend.Left - plot.Meta.iExtend(0)
                            plot.Legend.Top = plot.Legend.Top + plot.Meta.iExtend(2)
                        Case 5

                            plot.Legend.Top = plot.Legend.Top + plot.Meta.iExtend(2)
                            plot.Legend.Left = plot.Legend.Left + plot.Meta.iExtend(1)
                        Case 6, 8, 9

                    End Select

                Case 0
                    Select Case plot.Legend.Position

                        Case 0, 3 ' left side of axis
                            ' An outside left-aligned legend moves left by iExtend(0), which puts
                            ' its left side at AxisLineLoc(0).
                            plot.Legend.Left = plot.Legend.Left - plot.Meta.iExtend(0)

                        Case 2, 5
                            plot.Legend.Left = plot.Legend.Left + plot.Meta.iExtend(1)

                        Case 6, 9 ' top
                            plot.Legend.Top = plot.Legend.Top - plot.Meta.iExtend(3)

                        Case 8, 11
                            plot.Legend.Top = plot.Legend.Top + plot.Meta.iExtend(2)
                    End Select

            End Select

        End If

        ' aligns axis label - right or top or bottom
        ' Do left label
        layType = plot.Axis(0).Label.LayType

        If (plot.Axis(0).Label.Rotation(layType) = 3) Then

            MeasureTextLineRounded(plot.Axis(0).Label, labelWidth, labelHeight, canvas)

            Select Case plot.Axis(0).Label.HortAlign(layType)

                ' left
                Case 0
                    plot.Axis(0).Label.VertPosition(layType) = plot.Meta.AxisLoc(2) - labelHeight / 2
                ' middle
                Case 1
                    plot.Axis(0).Label.VertPosition(layType) = (plot.Meta.AxisLoc(2) + plot.Meta.AxisLoc(3)) / 2 - labelHeight / 2

                Case 2
                    ' bottom
                    plot.Axis(0).Label.VertPosition(layType) = plot.Meta.AxisLoc(3) - labelHeight / 2
            End Select

        End If

        ' Do right label
        layType = plot.Axis(1).Label.LayType
        If (plot.Axis(1).Label.Rotation(layType) = 3) Then

            MeasureTextLineRounded(plot.Axis(1).Label, labelWidth, labelHeight, canvas)

            Select Case plot.Axis(1).Label.HortAlign(layType)

                ' left
                Case 0
                    plot.Axis(1).Label.VertPosition(layType) = plot.Meta.AxisLoc(2) - labelHeight / 2
                ' middle
                Case 1
                    plot.Axis(1).Label.VertPosition(layType) = (plot.Meta.AxisLoc(2) + plot.Meta.AxisLoc(3)) / 2 - labelHeight / 2

                Case 2
                    ' bottom
                    plot.Axis(1).Label.VertPosition(layType) = plot.Meta.AxisLoc(3) - labelHeight / 2
            End Select
        End If

        plot.Meta.RightEdge = rightPos + plot.PlotData.Margin(1)

        plot.Meta.iPlot(1) = rightPos

        ' Final user shifts, applied after the extends.
        plot.Legend.Top = plot.Legend.Top - plot.Legend.ShiftV
        plot.Legend.Left = plot.Legend.Left + plot.Legend.ShiftH

        '  assign exact axis locations by convention (for PlotAxis only)
        plot.Meta.AxisExactLoc(0) = ResolveAxisOffset(plot.Axis(0).CrossesAxis,
            plot.Axis(0).ScaleOpposite, plot.Axis(0).LogBaseIdOpposite,
            plot.Meta.AxisLineLoc(0), plot.Meta.AxisLineLoc(1),
            plot.Meta.Intercept(plot.Meta.XAxisIndex), plot.Meta.Slope(plot.Meta.XAxisIndex))

        plot.Meta.AxisExactLoc(1) = ResolveAxisOffset(plot.Axis(1).CrossesAxis,
            plot.Axis(1).ScaleOpposite, plot.Axis(1).LogBaseIdOpposite,
            plot.Meta.AxisLineLoc(1), plot.Meta.AxisLineLoc(0),
            plot.Meta.Intercept(plot.Meta.XAxisIndex), plot.Meta.Slope(plot.Meta.XAxisIndex))

        ' Axes 2 and 3 use the y mapping: a numeric CrossesAxis becomes the YAxisIndex intercept +
        ' slope × the unscaled value.
        plot.Meta.AxisExactLoc(2) = ResolveAxisOffset(plot.Axis(2).CrossesAxis,
            plot.Axis(2).ScaleOpposite, plot.Axis(2).LogBaseIdOpposite,
            plot.Meta.AxisLineLoc(2), plot.Meta.AxisLineLoc(3),
            plot.Meta.Intercept(plot.Meta.YAxisIndex), plot.Meta.Slope(plot.Meta.YAxisIndex))

        plot.Meta.AxisExactLoc(3) = ResolveAxisOffset(plot.Axis(3).CrossesAxis,
            plot.Axis(3).ScaleOpposite, plot.Axis(3).LogBaseIdOpposite,
            plot.Meta.AxisLineLoc(3), plot.Meta.AxisLineLoc(2),
            plot.Meta.Intercept(plot.Meta.YAxisIndex), plot.Meta.Slope(plot.Meta.YAxisIndex))

    End Sub

    ''' <summary>
    ''' Draws one marker centred on x, y, chosen by sym.Type. Shapes go through AxisScaling helpers
    ''' with the pen and either a 0 brush argument or the symbol's brush. Strokes go through
    ''' ClearLineParams, type 1 draws a single marker, and types 20 to 81 draw a letter or digit
    ''' with DrawTextAt. Types not listed, including 82, draw nothing.
    ''' </summary>
    Public Sub DrawSymbol(ByRef surface As Integer, ByRef x As Integer, ByRef y As Integer, ByRef sym As LegendStructures.SymType, ByRef percent As Integer)
        ' description
        '   draw symbols
        ' parameters
        '   surface      handle of the graphics window
        '   x, y    center of symbol
        '   sym.Radius   Radius of symbol
        '   sym.Type   type of symbol
        '   percent = percentage of the radius to use (for exploded pies)
        Dim diagonal As Integer
        Dim radius As Integer

        ' percent scales the radius for this call only: radius 10 at 50 percent gives 5, rounded
        ' on assignment. A value of 100 skips the multiplication.
        If (percent <> 100) Then
            radius = sym.Radius * (percent / 100.0)
        Else
            radius = sym.Radius
        End If

        Dim symbolText As String

        ' Each type from 9 to 15 passes the symbol brush where its partner type passes 0, with the
        ' same shape arguments. The pairs are 9 with 0, and 10 to 15 with 3 to 8 using shape codes
        ' -3, 4, -5, 6, -4 and 3 in turn.
        Select Case sym.Type
            Case 9
                AxisScaling.ResetLayoutInts(surface, x, y, radius, sym.PN.Pen, sym.Brsh.Brush)

            Case 11
                AxisScaling.ResetRectArgs(surface, 4, x, y, radius, sym.PN.Pen, sym.Brsh.Brush)

            Case 10
                AxisScaling.ResetRectArgs(surface, -3, x, y, radius, sym.PN.Pen, sym.Brsh.Brush)

            Case 12
                AxisScaling.ResetRectArgs(surface, -5, x, y, radius, sym.PN.Pen, sym.Brsh.Brush)

            Case 13
                AxisScaling.ResetRectArgs(surface, 6, x, y, radius, sym.PN.Pen, sym.Brsh.Brush)

            Case 14
                AxisScaling.ResetRectArgs(surface, -4, x, y, radius, sym.PN.Pen, sym.Brsh.Brush)

            Case 15
                AxisScaling.ResetRectArgs(surface, 3, x, y, radius, sym.PN.Pen, sym.Brsh.Brush)

            Case 0
                AxisScaling.ResetLayoutInts(surface, x, y, radius, sym.PN.Pen, 0)

            Case 1
                ' Type 1 ignores the radius and the pen and uses only the pen colour.
                AxisScaling.FillMarker(surface, x, y, sym.PN.Color)

            Case 2
                ' Type 2 makes two calls: the full radius with brush 0, then half the radius with
                ' the symbol brush.
                AxisScaling.ResetLayoutInts(surface, x, y, radius, sym.PN.Pen, 0)
                AxisScaling.ResetLayoutInts(surface, x, y, radius / 2.0, sym.PN.Pen, sym.Brsh.Brush)

            Case 3
                AxisScaling.ResetRectArgs(surface, -3, x, y, radius, sym.PN.Pen, 0)

            Case 4
                AxisScaling.ResetRectArgs(surface, 4, x, y, radius, sym.PN.Pen, 0)

            Case 5
                AxisScaling.ResetRectArgs(surface, -5, x, y, radius, sym.PN.Pen, 0)

            Case 6
                AxisScaling.ResetRectArgs(surface, 6, x, y, radius, sym.PN.Pen, 0)

            Case 7
                AxisScaling.ResetRectArgs(surface, -4, x, y, radius, sym.PN.Pen, 0)

            Case 8
                AxisScaling.ResetRectArgs(surface, 3, x, y, radius, sym.PN.Pen, 0)

            Case 16
                ' 0.70710678 is cos 45°, so each stroke of the X ends at radius from the centre
                ' along a 45-degree line; radius 10 gives offsets of 7.
                diagonal = 0.70710678 * radius
                AxisScaling.ClearLineParams(surface, x + diagonal, y + diagonal, x - diagonal, y - diagonal, sym.PN.Pen, sym.PN.Color)
                AxisScaling.ClearLineParams(surface, x - diagonal, y + diagonal, x + diagonal, y - diagonal, sym.PN.Pen, sym.PN.Color)

            ' Type 17 draws a plus from a vertical and a horizontal stroke, each reaching radius
            ' from the centre; types 18 and 19 draw only the horizontal or only the vertical
            ' stroke.
            Case 17
                AxisScaling.ClearLineParams(surface, x, y + radius, x, y - radius, sym.PN.Pen, sym.PN.Color)
                AxisScaling.ClearLineParams(surface, x + radius, y, x - radius, y, sym.PN.Pen, sym.PN.Color)

            Case 18
                AxisScaling.ClearLineParams(surface, x + radius, y, x - radius, y, sym.PN.Pen, sym.PN.Color)

            ' Type -2 draws a horizontal stroke twice as long as type 18's, reaching 2 × radius
            ' each way.
            Case -2
                AxisScaling.ClearLineParams(surface, x + 2 * radius, y, x - 2 * radius, y, sym.PN.Pen, sym.PN.Color)

            Case 19
                AxisScaling.ClearLineParams(surface, x, y + radius, x, y - radius, sym.PN.Pen, sym.PN.Color)

            Case 20 To 45
                ' Types 20 to 45 map to character codes 65 to 90 (capital A to Z), types 46 to 71
                ' to codes 97 to 122 (a to z), and types 72 to 81 to codes 48 to 57 (digits 0 to
                ' 9). The text anchor is offset by 0.9 × radius in y.
                symbolText = Chr(sym.Type + 45)
                PlotFormFactory.DrawTextAt(surface, symbolText, x, y + 0.9 * radius, sym.PN.Color, sym.Fontnum, 1, 2)
            Case 46 To 71
                symbolText = Chr(sym.Type + 51)
                PlotFormFactory.DrawTextAt(surface, symbolText, x, y + 0.9 * radius, sym.PN.Color, sym.Fontnum, 1, 2)
            Case 72 To 81
                symbolText = Chr(sym.Type - 24)
                PlotFormFactory.DrawTextAt(surface, symbolText, x, y + 0.9 * radius, sym.PN.Color, sym.Fontnum, 1, 2)
            Case 82

        End Select


    End Sub

    ''' <summary>
    ''' Measures label.Text in the label's font with the canvas's MeasureString and returns
    ''' fractional width and height. Nothing or empty text returns 0 by 0 without building a font,
    ''' and a Nothing canvas also returns 0 by 0.
    ''' </summary>
    Public Sub MeasureTextLine(ByRef label As LegendStructures.TextLineStructure, ByRef width As Single, ByRef height As Single, ByRef canvas As Graphics)
        Dim style As FontStyle
        style = FontStyle.Regular
        ' The bold, italic and underline flags count as set for any non-zero value and are
        ' combined by Or onto Regular.
        If (label.Font.Bold <> 0) Then
            style = style Or FontStyle.Bold
        End If
        If (label.Font.Italics <> 0) Then
            style = style Or FontStyle.Italic
        End If
        If (label.Font.Underline <> 0) Then
            style = style Or FontStyle.Underline
        End If
        ' The outputs are zeroed first, so every path that skips measuring returns 0 by 0.
        width = 0
        height = 0
        If (Not (IsNothing(label.Text))) Then
            If (label.Text.Length > 0) Then
                ' The Using block disposes the font after measuring. A font size of 0 or less
                ' makes the Font constructor throw.
                Using textFont As New Font(label.Font.FontName, CSng(label.Font.Size), style)
                    If (Not (canvas Is Nothing)) Then
                        Dim size As SizeF = canvas.MeasureString(label.Text, textFont)
                        width = size.Width
                        height = size.Height
                    End If
                End Using
            End If
        End If
    End Sub

    ''' <summary>
    ''' Measures a pie text line the same way, but without a Nothing test on canvas, so a Nothing
    ''' canvas fails at MeasureString instead of returning 0 by 0.
    ''' </summary>
    Public Sub MeasureTextPieLine(ByRef label As LegendStructures.TextPieLineStructure, ByRef width As Single, ByRef height As Single, ByRef canvas As Graphics)

        Dim style As FontStyle
        style = FontStyle.Regular
        If (label.Font.Bold <> 0) Then
            style = style Or FontStyle.Bold
        End If
        If (label.Font.Italics <> 0) Then
            style = style Or FontStyle.Italic
        End If
        If (label.Font.Underline <> 0) Then
            style = style Or FontStyle.Underline
        End If
        width = 0
        height = 0
        If (Not (IsNothing(label.Text))) Then
            If (label.Text.Length > 0) Then
                Using textFont As New Font(label.Font.FontName, CSng(label.Font.Size), style)
                    Dim size As SizeF = canvas.MeasureString(label.Text, textFont)
                    width = size.Width
                    height = size.Height
                End Using
            End If
        End If
    End Sub

#Region "legacy"


    ''' <summary>
    ''' Integer version used by the Layout routines for rotated axis labels. The measured sizes
    ''' round on assignment with ties to even, so 12.5 becomes 12 and 13.5 becomes 14. Like
    ''' MeasureTextPieLine, it does not test canvas for Nothing.
    ''' </summary>
    Public Sub MeasureTextLineRounded(ByRef label As LegendStructures.TextLineStructure, ByRef width As Integer, ByRef height As Integer, ByRef canvas As Graphics)

        Dim style As FontStyle
        style = FontStyle.Regular
        If (label.Font.Bold <> 0) Then
            style = style Or FontStyle.Bold
        End If
        If (label.Font.Italics <> 0) Then
            style = style Or FontStyle.Italic
        End If
        If (label.Font.Underline <> 0) Then
            style = style Or FontStyle.Underline
        End If
        width = 0
        height = 0
        If (Not (IsNothing(label.Text))) Then
            If (label.Text.Length > 0) Then
                Using textFont As New Font(label.Font.FontName, CSng(label.Font.Size), style)
                    Dim size As SizeF = canvas.MeasureString(label.Text, textFont)
                    width = size.Width
                    height = size.Height
                End Using
            End If
        End If
    End Sub

    Public Sub ResetScatterPlotBuffers(ByRef count As Integer, ByRef plots() As LegendStructures.ScatterPlotType, ByRef args() As Object, ByRef info As Reporting2.AxisInfo)

    End Sub

#End Region

End Module
End Namespace
