' Draws one overlay layer of a plot onto the given Graphics, chosen by jj: 22 draws a sunflower
' density plot, 24 data bars, 25 data lines and 26 data tick marks. The sunflower path bins every
' point into a grid of counts, turns each count into petals and returns without reaching the other
' layers. The other layers first turn the axis reference ranges into pixel edges and build
' per-group line styles, then walk each point once and draw only the element that jj selects. The
' BackgroundWorker is checked before each phase and every 1000 points, and a cancel simply
' returns, leaving a partial drawing.
Imports System.ComponentModel
Imports ZENDEZO.Enums

Namespace Reporting

    Partial Module PlotTypes

        ''' <summary>
        ''' Plot is read from index 1 to PlotDef.PlotData.PointCount. A value that unscales to
        ''' -1.7E+308 marks a missing coordinate, and such points are skipped. If jj is 22 but the
        ''' sunflower is inactive, control falls through to the point loop, where nothing matches 22
        ''' and nothing is drawn.
        ''' </summary>
        Public Sub RenderPlot(ByVal jj As Integer, ByVal Plot() As LegendStructures.PlotArrayType, ByVal PlotDef As DRPlotType, ByRef g As Graphics, ByRef myBackgroundWorker1 As BackgroundWorker)
            Dim sxMin As Double
            Dim yMin As Double
            Dim sxMax As Double
            Dim yMax As Double
            Dim ixMin As Integer
            Dim iyMin As Integer
            Dim ixMax As Integer
            Dim iyMax As Integer

            Dim GroupLoop As Integer
            Dim iPoint As Integer

            ' NumGroups is the upper bound of the per-group style loops below.
            Dim NumGroups As Integer = PlotDef.PlotData.NumGroups
            '
            Dim N As Integer = PlotDef.PlotData.PointCount

            '9/26/2007    These changes were to solve a divide by zero error
            If NumGroups < 1 Then NumGroups = 1

            Dim rX As Double
            Dim rY As Double
            Dim fX As Single
            Dim fY As Single
            Dim irx As Integer
            Dim iry As Integer

            Dim XLineThickness As Integer
            Dim iTickBeg As Integer
            Dim iTickEnd As Integer

            Dim BarStyles0() As LegendStructures.BarType
            Dim BarLines0() As LegendStructures.LineGroupsStructure
            Dim BarStyles1() As LegendStructures.BarType
            Dim BarLines1() As LegendStructures.LineGroupsStructure
            Dim BarStyles2() As LegendStructures.BarType
            Dim BarLines2() As LegendStructures.LineGroupsStructure
            Dim BarStyles3() As LegendStructures.BarType
            Dim BarLines3() As LegendStructures.LineGroupsStructure

            ' Passed to DrawLineWithSymbols as the symbol mode for every sunflower petal.
            Const SYMBOL_LINE_TO_ALL_POINTS As Integer = 16

            '----------------------------------------------
            ' SUNFLOWER PLOT
            '----------------------------------------------
            If PlotDef.SunFlower.Active <> 0 And jj = 22 Then
                Dim xmin As Double
                Dim xmax As Double

                Dim xstep As Double
                Dim ystep As Double
                Dim ax As Double
                Dim ay As Double
                Dim az As Double
                Dim ix1 As Integer
                Dim iy1 As Integer
                Dim iix1 As Integer
                Dim maxzfound As Integer
                Dim QQQ(,) As Integer
                Dim DivisionConstant As Double
                Dim angle As Double
                Dim startAngle As Double
                Dim dx As Integer
                Dim dy As Integer
                Dim commonlength As Integer
                Dim xCenter As Double
                Dim yCenter As Double
                Dim ix As Integer
                Dim iy As Integer
                Dim NumPetals As Integer

                '----------------------------------------------
                ' How many petals do we need?
                '----------------------------------------------
                maxzfound = 0
                ' The bin range comes from the reference limits of Axis(3) for X and Axis(0) for
                ' Y. VB names are not case sensitive, so ymax and ymin here are the method's yMax
                ' and yMin, which are reassigned later for the other layers.
                xmax = PlotDef.Axis(3).Ref.Maximum
                xmin = PlotDef.Axis(3).Ref.Minimum
                ymax = PlotDef.Axis(0).Ref.Maximum
                ymin = PlotDef.Axis(0).Ref.Minimum
                ' INITIALIZE THE DENSITY MATRIX
                ReDim QQQ(PlotDef.SunFlower.NumXBins, PlotDef.SunFlower.NumYBins)
                ' This divides by the bin counts and then by the steps, so NumXBins and NumYBins
                ' must be non-zero and each range must have a non-zero width.
                ystep = (ymax - ymin) / PlotDef.SunFlower.NumYBins
                xstep = (xmax - xmin) / PlotDef.SunFlower.NumXBins
                'locate ix, iy for  each point
                If myBackgroundWorker1.CancellationPending = True Then Exit Sub
                ' First pass: it only counts points per cell in QQQ and records the largest count,
                ' which sets the petal scale before anything is drawn.
                For iPoint = 1 To N
                    If iPoint Mod 1000 = 0 Then
                        If myBackgroundWorker1.CancellationPending = True Then Exit Sub
                    End If
                    ' X is unscaled with Axis(2) settings but tested against the Axis(3) range,
                    ' and Y uses Axis(0) for both.
                    rX = PlotFormFactory.UnscaleValue(Plot(iPoint).X, PlotDef.Axis(2).Scale, PlotDef.Axis(2).LogBaseId)
                    rY = PlotFormFactory.UnscaleValue(Plot(iPoint).Y, PlotDef.Axis(0).Scale, PlotDef.Axis(0).LogBaseId)
                    '
                    ' increment its count in the density matrix
                    '
                    If (rX <> -1.7E+308 And rY <> -1.7E+308) AndAlso (PlotDef.SunFlower.Active <> 0 And jj = 22) AndAlso rX >= xmin AndAlso rX <= xmax AndAlso rY >= ymin AndAlso rY <= ymax Then
                        ' Bins are numbered from 1 and a value on a bin boundary falls into the
                        ' lower bin. For example, with xmin 0, xmax 10 and 5 bins, xstep is 2: rX
                        ' 3 gives ax 1.5, so bin 2. rX 4 gives ax exactly 2, so bin 2. rX 0 gives
                        ' 0, which is raised to bin 1.
                        ax = (rX - xmin) / xstep
                        ay = (rY - ymin) / ystep
                        ix1 = CInt(Int(ax))
                        iy1 = CInt(Int(ay))
                        If ax - ix1 <> 0.0 Then ix1 = ix1 + 1
                        If ay - iy1 <> 0.0 Then iy1 = iy1 + 1
                        ' The clamps keep the minimum value in bin 1 and any rounding past the top
                        ' in the last bin, so QQQ row and column 0 stay unused.
                        If ix1 = 0 Then ix1 = 1
                        If iy1 = 0 Then iy1 = 1
                        If ix1 > PlotDef.SunFlower.NumXBins Then ix1 = PlotDef.SunFlower.NumXBins
                        If iy1 > PlotDef.SunFlower.NumYBins Then iy1 = PlotDef.SunFlower.NumYBins

                        QQQ(ix1, iy1) = QQQ(ix1, iy1) + 1

                        If QQQ(ix1, iy1) > maxzfound Then maxzfound = QQQ(ix1, iy1)
                    End If
                Next iPoint
                '----------------------------------------------
                ' HOW MANY REAL PIXELS PER ITEM
                '----------------------------------------------
                If maxzfound > PlotDef.SunFlower.MaxPetals Then
                    ' Finds the smallest divisor whose product with MaxPetals is strictly greater
                    ' than the largest count. For example, MaxPetals 10 and a peak of 35 give 4,
                    ' so the peak cell draws ceil(35/4) = 9 petals. A peak of exactly 30 also
                    ' gives 4, because 3*10 is not greater than 30.
                    For iix1 = 1 To maxzfound
                        If CLng(iix1) * PlotDef.SunFlower.MaxPetals > maxzfound Then
                            DivisionConstant = iix1
                            Exit For
                        End If
                    Next iix1
                Else
                    ' When no cell exceeds MaxPetals, each point gets its own petal.
                    DivisionConstant = 1
                End If
                ' The petals span a full circle of 2π radians. The first petal points at π/2,
                ' which is straight up, because the sine term is subtracted from the pixel Y
                ' below.
                angle = 6.28318530717958
                startAngle = 1.570796326794895
                ' dx and dy are half a bin's width and height in pixels, found from the range
                ' times the axis slope divided by the bin count, then integer-halved. Abs keeps
                ' the height positive when the Y slope is negative.
                dx = CInt(CLng((xmax - xmin) * PlotDef.Meta.Slope(PlotDef.Meta.XAxisIndex) / PlotDef.SunFlower.NumXBins) \ 2)
                dy = CInt(Math.Abs(CLng((ymax - ymin) * PlotDef.Meta.Slope(PlotDef.Meta.YAxisIndex) / PlotDef.SunFlower.NumYBins) \ 2))
                If dx < dy Then
                    commonlength = dx
                Else
                    commonlength = dy
                End If
                ' The petal length is the smaller half-bin size scaled by NumZBins as a
                ' percentage. For example, half-sizes 20 and 15 with NumZBins 80 give CInt(15*0.8)
                ' = 12 pixels.
                commonlength = CInt(commonlength * (PlotDef.SunFlower.NumZBins / 100))
                '----------------------------------------------
                ' FILL EM UP
                '----------------------------------------------
                For ix1 = 1 To PlotDef.SunFlower.NumXBins
                    ' Each petal fan is centred on its cell's midpoint in data units, then mapped
                    ' to pixels through the Meta slope and intercept of the axis in use.
                    xCenter = xmin + (ix1 - 0.5) * xstep
                    ix = CInt(xCenter * PlotDef.Meta.Slope(PlotDef.Meta.XAxisIndex) + PlotDef.Meta.Intercept(PlotDef.Meta.XAxisIndex))
                    '------------------------------------------
                    ' FILL A COLUMN
                    '------------------------------------------
                    For iy1 = 1 To PlotDef.SunFlower.NumYBins
                        yCenter = ymin + (iy1 - 0.5) * ystep
                        iy = CInt(yCenter * PlotDef.Meta.Slope(PlotDef.Meta.YAxisIndex) + PlotDef.Meta.Intercept(PlotDef.Meta.YAxisIndex))
                        ' Petals are the cell count divided by DivisionConstant, rounded up. Any
                        ' non-empty cell therefore draws at least one petal, and empty cells draw
                        ' none.
                        ax = QQQ(ix1, iy1) / DivisionConstant
                        NumPetals = CInt(Int(ax))
                        If NumPetals <> ax Then NumPetals = NumPetals + 1
                        If NumPetals > 0 Then
                            ' The petals are spaced evenly around the circle. For example, 4
                            ' petals are 90 degrees apart, starting straight up.
                            ay = angle / NumPetals
                            az = startAngle
                            For iix1 = 1 To NumPetals
                                ' dx and dy are reused here as the petal tip, so they no longer
                                ' hold the half-bin sizes. This is harmless because commonlength
                                ' already carries the length.
                                dx = CInt(ix + (Math.Cos(az) * commonlength))
                                dy = CInt(iy - (Math.Sin(az) * commonlength))
                                AxisScaling.DrawLineWithSymbols(SYMBOL_LINE_TO_ALL_POINTS, ix, iy, dx, dy, PlotDef.SunFlower.Line, PlotDef.Symbols, g)
                                az = az + ay
                            Next iix1
                        End If
                    Next iy1
                Next ix1
                ' The sunflower layer is complete and none of the bar, line or tick code applies.
                Exit Sub
            End If
            '
            If myBackgroundWorker1.CancellationPending = True Then Exit Sub
            '
            '--------------------
            'FIND MIN AND MAX OF X & Y
            '--------------------
            '
            yMin = PlotFormFactory.UnscaleValue(PlotDef.Axis(0).Ref.Minimum, PlotDef.Axis(0).Scale, PlotDef.Axis(0).LogBaseId)
            ' The reference limits are unscaled with each axis's scale and log base so they can go
            ' through the same linear mapping as the points.
            sxMin = PlotFormFactory.UnscaleValue(PlotDef.Axis(2).Ref.Minimum, PlotDef.Axis(2).Scale, PlotDef.Axis(2).LogBaseId)
            yMax = PlotFormFactory.UnscaleValue(PlotDef.Axis(0).Ref.Maximum, PlotDef.Axis(0).Scale, PlotDef.Axis(0).LogBaseId)
            sxMax = PlotFormFactory.UnscaleValue(PlotDef.Axis(2).Ref.Maximum, PlotDef.Axis(2).Scale, PlotDef.Axis(2).LogBaseId)
            '
            ixMin = CInt(ChartRenderer2.LinearValue(yMin, yMin, PlotDef.Axis(0).Intercept, PlotDef.Axis(0).Slope))
            iyMin = CInt(ChartRenderer2.LinearValue(yMax, yMax, PlotDef.Axis(0).Intercept, PlotDef.Axis(0).Slope))
            ixMax = CInt(ChartRenderer2.LinearValue(sxMin, sxMin, PlotDef.Axis(2).Intercept, PlotDef.Axis(2).Slope))
            iyMax = CInt(ChartRenderer2.LinearValue(sxMax, sxMax, PlotDef.Axis(2).Intercept, PlotDef.Axis(2).Slope))
            '
            'Data bar lines
            If PlotDef.DataBar(0).Active <> 0 And jj = 24 Then
                ' Styles are built only for active bars in the bar layer. The first argument is 0
                ' for bars 0 and 1 and 1 for bars 2 and 3, the same split as the horizontal and
                ' vertical ticks below. The style arrays are indexed by group number in the point
                ' loop.
                ChartRenderer2.BuildSymbolGroupStyles(0, NumGroups, PlotDef.DataBar(0), BarStyles0, BarLines0, PlotDef.Symbols)
            End If
            If PlotDef.DataBar(1).Active <> 0 And jj = 24 Then
                ChartRenderer2.BuildSymbolGroupStyles(0, NumGroups, PlotDef.DataBar(1), BarStyles1, BarLines1, PlotDef.Symbols)
            End If
            If PlotDef.DataBar(2).Active <> 0 And jj = 24 Then
                ChartRenderer2.BuildSymbolGroupStyles(1, NumGroups, PlotDef.DataBar(2), BarStyles2, BarLines2, PlotDef.Symbols)
            End If
            If PlotDef.DataBar(3).Active <> 0 And jj = 24 Then
                ChartRenderer2.BuildSymbolGroupStyles(1, NumGroups, PlotDef.DataBar(3), BarStyles3, BarLines3, PlotDef.Symbols)
            End If
            '
            If myBackgroundWorker1.CancellationPending = True Then Exit Sub
            '
            'tick marks
            '
            Dim TickLine0 As New LegendStructures.LineGroupsStructure
            Dim TickLine1 As New LegendStructures.LineGroupsStructure
            Dim TickLine2 As New LegendStructures.LineGroupsStructure
            Dim TickLine3 As New LegendStructures.LineGroupsStructure
            ' TickSelect becomes 1 only when jj is 26 and at least one tick is active, so the
            ' per-group setup below runs only for the tick layer.
            Dim TickSelect As Integer = 0
            If PlotDef.DataTick(0).Active <> 0 And jj = 26 Then
                TickSelect = 1
                TickLine0.Configure(_ObjectNumType.Group, _LineDirection.Horizontal, 1, Color.Black)
            End If
            If PlotDef.DataTick(1).Active <> 0 And jj = 26 Then
                TickSelect = 1
                TickLine1.Configure(_ObjectNumType.Group, _LineDirection.Horizontal, 1, Color.Black)
            End If
            If PlotDef.DataTick(2).Active <> 0 And jj = 26 Then
                TickSelect = 1
                TickLine2.Configure(_ObjectNumType.Group, _LineDirection.Vertical, 1, Color.Black)
            End If
            If PlotDef.DataTick(3).Active <> 0 And jj = 26 Then
                TickSelect = 1
                TickLine3.Configure(_ObjectNumType.Group, _LineDirection.Vertical, 1, Color.Black)
            End If
            If TickSelect = 1 Then
                ' Each active tick line gets a style for every group from 1 to NumGroups, based on
                ' its own axis's first line group. Ticks 0 and 1 use 180 and ticks 2 and 3 use 90,
                ' matching their horizontal and vertical directions.
                For GroupLoop = 1 To NumGroups
                    If PlotDef.DataTick(0).Active <> 0 Then
                        AxisHelper.ConfigureTickGroup(GroupLoop, PlotDef.DataTick(0), TickLine0, PlotDef.Axis(0).Line.Group(0), PlotDef.Symbols, 180.0F)
                    End If
                    '
                    If PlotDef.DataTick(1).Active <> 0 Then
                        AxisHelper.ConfigureTickGroup(GroupLoop, PlotDef.DataTick(1), TickLine1, PlotDef.Axis(1).Line.Group(0), PlotDef.Symbols, 180.0F)
                    End If
                    '
                    If PlotDef.DataTick(2).Active <> 0 Then
                        AxisHelper.ConfigureTickGroup(GroupLoop, PlotDef.DataTick(2), TickLine2, PlotDef.Axis(2).Line.Group(0), PlotDef.Symbols, 90.0F)
                    End If
                    If PlotDef.DataTick(3).Active <> 0 Then
                        AxisHelper.ConfigureTickGroup(GroupLoop, PlotDef.DataTick(3), TickLine3, PlotDef.Axis(3).Line.Group(0), PlotDef.Symbols, 90.0F)
                    End If
                Next
            End If

            ' Plot edges, pushed outward by Meta.iExtend: iLeft from the X-minimum pixel by
            ' iExtend(0), iRight from the X-maximum pixel by iExtend(1), iTop from the Y-maximum
            ' pixel by iExtend(3), and iBot from the Y-minimum pixel by iExtend(2).
            Dim iLeft As Integer = ixMax - PlotDef.Meta.iExtend(0)
            Dim iRight As Integer = iyMax + PlotDef.Meta.iExtend(1)
            Dim iTop As Integer = iyMin - PlotDef.Meta.iExtend(3)
            Dim iBot As Integer = ixMin + PlotDef.Meta.iExtend(2)

            ' Second pass, used by layers 24, 25 and 26. Each point is mapped to pixels once, and
            ' then only the block matching jj draws.
            For iPoint = 1 To N
                If iPoint Mod 1000 = 0 Then
                    If myBackgroundWorker1.CancellationPending = True Then Exit Sub
                End If

                rX = PlotFormFactory.UnscaleValue(Plot(iPoint).X, PlotDef.Axis(2).Scale, PlotDef.Axis(2).LogBaseId)
                rY = PlotFormFactory.UnscaleValue(Plot(iPoint).Y, PlotDef.Axis(0).Scale, PlotDef.Axis(0).LogBaseId)
                ' The sign of the group number is dropped and group 0 is treated as group 1, so
                ' every point picks up a style slot from 1 upward.
                GroupLoop = Math.Abs(Plot(iPoint).Group)
                If GroupLoop = 0 Then GroupLoop = 1

                ' A point is skipped if either coordinate holds the missing-value marker, so both
                ' must be present to draw.
                If rX <> -1.7E+308 And rY <> -1.7E+308 Then
                    fX = CSng(ChartRenderer2.LinearValue(rX, rX, PlotDef.Axis(2).Intercept, PlotDef.Axis(2).Slope))
                    fY = CSng(ChartRenderer2.LinearValue(rY, rY, PlotDef.Axis(0).Intercept, PlotDef.Axis(0).Slope))
                    ' irx and iry are the point's pixel position, rounded from the
                    ' single-precision mapped values.
                    irx = CInt(fX)
                    iry = CInt(fY)

                    If jj = 24 Then
                        ' Bar 0 needs Y in range and X at or above the minimum. It ends at the
                        ' point, or is clipped to iRight when X lies past the Axis(3) maximum.
                        If PlotDef.DataBar(0).Active <> 0 Then
                            If rY >= PlotDef.Axis(0).Ref.Minimum AndAlso rY <= PlotDef.Axis(0).Ref.Maximum Then
                                If rX >= PlotDef.Axis(3).Ref.Minimum Then
                                    If rX <= PlotDef.Axis(3).Ref.Maximum Then
                                        ChartRenderer2.DrawBarSegment(0, GroupLoop, irx, iLeft, iyMax, iry, ixMin, iyMin, PlotDef.Axis(0).Line.Group(0).Style.Width, PlotDef.Axis(0).Line.Active, PlotDef.DataBar(0), BarStyles0(GroupLoop), BarLines0(GroupLoop), g)
                                    Else
                                        ChartRenderer2.DrawBarSegment(0, GroupLoop, iRight, iLeft, iRight, iry, ixMin, iyMin, PlotDef.Axis(0).Line.Group(0).Style.Width, PlotDef.Axis(0).Line.Active, PlotDef.DataBar(0), BarStyles0(GroupLoop), BarLines0(GroupLoop), g)
                                    End If
                                End If
                            End If
                        End If
                        ' Bar 1 is the mirror of bar 0. It needs X at or below the maximum and
                        ' starts at the point, or runs from iLeft when X lies below the minimum.
                        If PlotDef.DataBar(1).Active <> 0 Then
                            If rY >= PlotDef.Axis(0).Ref.Minimum AndAlso rY <= PlotDef.Axis(0).Ref.Maximum Then
                                If rX <= PlotDef.Axis(3).Ref.Maximum Then
                                    If rX >= PlotDef.Axis(3).Ref.Minimum Then
                                        ChartRenderer2.DrawBarSegment(1, GroupLoop, irx, ixMax, iRight, iry, ixMin, iyMin, PlotDef.Axis(1).Line.Group(0).Style.Width, PlotDef.Axis(1).Line.Active, PlotDef.DataBar(1), BarStyles1(GroupLoop), BarLines1(GroupLoop), g)
                                    Else
                                        ChartRenderer2.DrawBarSegment(1, GroupLoop, iLeft, iLeft, iRight, iry, ixMin, iyMin, PlotDef.Axis(1).Line.Group(0).Style.Width, PlotDef.Axis(1).Line.Active, PlotDef.DataBar(1), BarStyles1(GroupLoop), BarLines1(GroupLoop), g)
                                    End If
                                End If
                            End If
                        End If
                        '
                        If PlotDef.DataBar(2).Active <> 0 Then
                            ' Bars 2 and 3 are the vertical counterparts of bars 0 and 1. They
                            ' need X in range. When Y is past the limit on the opposite side, the
                            ' point's Y is replaced by iBot for bar 2 or iTop for bar 3.
                            If rX <= PlotDef.Axis(3).Ref.Maximum AndAlso rX >= PlotDef.Axis(3).Ref.Minimum Then
                                If rY <= PlotDef.Axis(0).Ref.Maximum Then
                                    If rY >= PlotDef.Axis(0).Ref.Minimum Then
                                        ChartRenderer2.DrawBarSegment(2, GroupLoop, irx, ixMax, iyMax, iry, ixMin, iTop, PlotDef.Axis(2).Line.Group(0).Style.Width, PlotDef.Axis(2).Line.Active, PlotDef.DataBar(2), BarStyles2(GroupLoop), BarLines2(GroupLoop), g)
                                    Else
                                        ChartRenderer2.DrawBarSegment(2, GroupLoop, irx, ixMax, iyMax, iBot, iBot, iTop, PlotDef.Axis(2).Line.Group(0).Style.Width, PlotDef.Axis(2).Line.Active, PlotDef.DataBar(2), BarStyles2(GroupLoop), BarLines2(GroupLoop), g)
                                    End If
                                End If
                            End If
                        End If

                        If PlotDef.DataBar(3).Active <> 0 Then
                            If rX <= PlotDef.Axis(3).Ref.Maximum AndAlso rX >= PlotDef.Axis(3).Ref.Minimum Then
                                If rY >= PlotDef.Axis(0).Ref.Minimum Then
                                    If rY <= PlotDef.Axis(0).Ref.Maximum Then
                                        ChartRenderer2.DrawBarSegment(3, GroupLoop, irx, ixMax, iyMax, iry, iBot, iyMin, PlotDef.Axis(3).Line.Group(0).Style.Width, PlotDef.Axis(3).Line.Active, PlotDef.DataBar(3), BarStyles3(GroupLoop), BarLines3(GroupLoop), g)
                                    Else
                                        ChartRenderer2.DrawBarSegment(3, GroupLoop, irx, ixMax, iyMax, iTop, iBot, iTop, PlotDef.Axis(3).Line.Group(0).Style.Width, PlotDef.Axis(3).Line.Active, PlotDef.DataBar(3), BarStyles3(GroupLoop), BarLines3(GroupLoop), g)
                                    End If
                                End If
                            End If
                        End If
                    End If

                    If jj = 25 Then
                        If PlotDef.DataLine(0).Active <> 0 AndAlso rY >= PlotDef.Axis(0).Ref.Minimum AndAlso rY <= PlotDef.Axis(0).Ref.Maximum AndAlso rX >= PlotDef.Axis(3).Ref.Minimum Then
                            ' XLineThickness is half the axis line width, or 0 when the axis line
                            ' is off, so a data line stops at the axis line's inner edge. CInt
                            ' rounds halves to even, so a width of 3 gives 2 and a width of 5 also
                            ' gives 2.
                            If PlotDef.Axis(0).Line.Active = 0 Then
                                XLineThickness = 0
                            Else
                                XLineThickness = CInt(PlotDef.Axis(0).Line.Group(0).Style.Width / 2)
                            End If
                            If rX <= PlotDef.Axis(3).Ref.Maximum Then
                                AxisHelper.DrawDirectedLine(_LineDirection.Horizontal, iLeft + XLineThickness, iry, irx, iry, GroupLoop, PlotDef.DataLine(0).Line, PlotDef.Symbols, g)
                            Else
                                AxisHelper.DrawDirectedLine(_LineDirection.Horizontal, iLeft + XLineThickness, iry, iRight - XLineThickness, iry, GroupLoop, PlotDef.DataLine(0).Line, PlotDef.Symbols, g)
                            End If
                        End If
                        If PlotDef.DataLine(1).Active <> 0 AndAlso rY >= PlotDef.Axis(0).Ref.Minimum AndAlso rY <= PlotDef.Axis(0).Ref.Maximum AndAlso rX <= PlotDef.Axis(3).Ref.Maximum Then
                            If PlotDef.Axis(1).Line.Active = 0 Then
                                XLineThickness = 0
                            Else
                                XLineThickness = CInt(PlotDef.Axis(1).Line.Group(0).Style.Width / 2)
                            End If
                            If rX >= PlotDef.Axis(3).Ref.Minimum Then
                                AxisHelper.DrawDirectedLine(_LineDirection.Horizontal, irx, iry, iRight - XLineThickness, iry, GroupLoop, PlotDef.DataLine(1).Line, PlotDef.Symbols, g)
                            Else
                                AxisHelper.DrawDirectedLine(_LineDirection.Horizontal, iLeft + XLineThickness, iry, iRight - XLineThickness, iry, GroupLoop, PlotDef.DataLine(1).Line, PlotDef.Symbols, g)
                            End If
                        End If
                        If PlotDef.DataLine(2).Active <> 0 AndAlso rX <= PlotDef.Axis(3).Ref.Maximum AndAlso rX >= PlotDef.Axis(3).Ref.Minimum AndAlso rY <= PlotDef.Axis(0).Ref.Maximum Then
                            If PlotDef.Axis(2).Line.Active = 0 Then
                                XLineThickness = 0
                            Else
                                XLineThickness = CInt(PlotDef.Axis(2).Line.Group(0).Style.Width / 2)
                            End If
                            If rY >= PlotDef.Axis(0).Ref.Minimum Then
                                AxisHelper.DrawDirectedLine(_LineDirection.Vertical, irx, iry, irx, iTop + XLineThickness, GroupLoop, PlotDef.DataLine(2).Line, PlotDef.Symbols, g)
                            Else
                                AxisHelper.DrawDirectedLine(_LineDirection.Vertical, irx, iBot - XLineThickness, irx, iTop + XLineThickness, GroupLoop, PlotDef.DataLine(2).Line, PlotDef.Symbols, g)
                            End If
                        End If
                        If PlotDef.DataLine(3).Active <> 0 AndAlso rX <= PlotDef.Axis(3).Ref.Maximum AndAlso rX >= PlotDef.Axis(3).Ref.Minimum AndAlso rY >= PlotDef.Axis(0).Ref.Minimum Then
                            If PlotDef.Axis(3).Line.Active = 0 Then
                                XLineThickness = 0
                            Else
                                XLineThickness = CInt(PlotDef.Axis(3).Line.Group(0).Style.Width / 2)
                            End If
                            If rY <= PlotDef.Axis(0).Ref.Maximum Then
                                AxisHelper.DrawDirectedLine(_LineDirection.Vertical, irx, iry, irx, iBot - XLineThickness, GroupLoop, PlotDef.DataLine(3).Line, PlotDef.Symbols, g)
                            Else
                                AxisHelper.DrawDirectedLine(_LineDirection.Vertical, irx, iBot - XLineThickness, irx, iTop + XLineThickness, GroupLoop, PlotDef.DataLine(3).Line, PlotDef.Symbols, g)
                            End If
                        End If
                    End If

                    If jj = 26 Then
                        If PlotDef.DataTick(0).Active <> 0 Then
                            ' Horizontal ticks 0 and 1 are drawn only when Y is in range, and
                            ' vertical ticks 2 and 3 only when X is in range. Each tick sits on
                            ' its own edge at the point's row or column.
                            If GeometryMath.IsInRange(rY, PlotDef.Axis(0).Ref.Minimum, PlotDef.Axis(0).Ref.Maximum) Then
                                TickLine0.Grp = GroupLoop
                                If PlotDef.Axis(0).Line.Active = 0 Then
                                    XLineThickness = 0
                                Else
                                    XLineThickness = CInt(PlotDef.Axis(0).Line.Group(0).Style.Width / 2)
                                End If
                                ' ComputeLabelPositions fills iTickBeg and iTickEnd from the
                                ' tick's position, its length, the axis half-width and the edge.
                                ' The first argument is 1 for the left and top edges and 0 for the
                                ' right and bottom edges.
                                PlotRenderer3.ComputeLabelPositions(1, PlotDef.DataTick(0).Position, XLineThickness, PlotDef.DataTick(0).Length, iLeft, iTickBeg, iTickEnd)
                                ' The tick takes its style from the group slot prepared in the
                                ' setup loop. The leading 0 or 1 matches the horizontal or
                                ' vertical direction.
                                AxisHelper.DrawLineSegment(0, iTickBeg, iry, iTickEnd, iry, TickLine0.Group(GroupLoop), g)
                            End If
                        End If
                        If PlotDef.DataTick(1).Active <> 0 Then
                            If GeometryMath.IsInRange(rY, PlotDef.Axis(0).Ref.Minimum, PlotDef.Axis(0).Ref.Maximum) Then
                                TickLine1.Grp = GroupLoop
                                If PlotDef.Axis(1).Line.Active = 0 Then
                                    XLineThickness = 0
                                Else
                                    XLineThickness = CInt(PlotDef.Axis(1).Line.Group(0).Style.Width / 2)
                                End If
                                PlotRenderer3.ComputeLabelPositions(0, PlotDef.DataTick(1).Position, XLineThickness, PlotDef.DataTick(1).Length, iRight, iTickBeg, iTickEnd)
                                AxisHelper.DrawLineSegment(0, iTickBeg, iry, iTickEnd, iry, TickLine1.Group(GroupLoop), g)
                            End If
                        End If
                        If PlotDef.DataTick(2).Active <> 0 Then
                            If GeometryMath.IsInRange(rX, PlotDef.Axis(3).Ref.Minimum, PlotDef.Axis(3).Ref.Maximum) Then
                                TickLine2.Grp = GroupLoop
                                If PlotDef.Axis(2).Line.Active = 0 Then
                                    XLineThickness = 0
                                Else
                                    XLineThickness = CInt(PlotDef.Axis(2).Line.Group(0).Style.Width / 2)
                                End If
                                PlotRenderer3.ComputeLabelPositions(1, PlotDef.DataTick(2).Position, XLineThickness, PlotDef.DataTick(2).Length, iTop, iTickBeg, iTickEnd)
                                ' Vertical ticks keep the point's pixel X and take their start and
                                ' end along Y from ComputeLabelPositions.
                                AxisHelper.DrawLineSegment(1, irx, iTickBeg, irx, iTickEnd, TickLine2.Group(GroupLoop), g)
                            End If
                        End If
                        If PlotDef.DataTick(3).Active <> 0 Then
                            If GeometryMath.IsInRange(rX, PlotDef.Axis(3).Ref.Minimum, PlotDef.Axis(3).Ref.Maximum) Then
                                TickLine3.Grp = GroupLoop
                                If PlotDef.Axis(3).Line.Active = 0 Then
                                    XLineThickness = 0
                                Else
                                    XLineThickness = CInt(PlotDef.Axis(3).Line.Group(0).Style.Width / 2)
                                End If
                                PlotRenderer3.ComputeLabelPositions(0, PlotDef.DataTick(3).Position, XLineThickness, PlotDef.DataTick(3).Length, iBot, iTickBeg, iTickEnd)
                                AxisHelper.DrawLineSegment(1, irx, iTickBeg, irx, iTickEnd, TickLine3.Group(GroupLoop), g)
                            End If
                        End If
                    End If
                End If

            Next iPoint    'check all plot points
        End Sub

    End Module

End Namespace
