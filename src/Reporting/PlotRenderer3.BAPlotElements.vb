' Draws the data-driven parts of a plot onto G, with the element code B choosing the kind: a
' sunflower density plot (22), bar segments (24), lines (25) or short tick marks (26) for each
' point. Points are read from PA at indices 1 through PointCount, unscaled from axis scale back to
' raw values, and mapped to pixels with each axis's intercept and slope. Per-group styles for bars
' and ticks are built once before the point loop and then indexed by each point's group number.
' The worker's cancellation flag is checked before the main stages and every 1000 points, and the
' routine simply returns when it is set.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Module PlotRenderer3
    'Routines for drawing the raw data

    Public Sub DrawPlotElements(ByVal B As Integer, ByVal PA() As LegendStructures.PlotArrayType, ByVal U As PlotPresets.BAPlotType, ByRef G As System.Drawing.Graphics, ByRef BW As System.ComponentModel.BackgroundWorker)
        'Draw data plots

        Dim GroupSize As Integer
        ' GroupSize comes from the preset's group count and is raised to at least 1 below, so the
        ' per-group style loops still cover group 1 when no groups are defined.
        GroupSize = U.PD.NumGroups
        Dim NTotal As Integer

        ' NTotal bounds both point loops, which index PA from 1, so PA needs at least PointCount+1
        ' entries and slot 0 is never read here.
        NTotal = U.PD.PointCount  'Number of plotted points
        If GroupSize < 1 Then GroupSize = 1


        'Sunflower Plot
        If Not U.Sun.Active = 0 And B = 22 Then
            ' Largest number of points in any single cell, used to decide how many points one
            ' petal stands for.
            Dim MaxCount As Integer = 0
            ' The bin grid spans the reference range of Axis(3) horizontally and Axis(0)
            ' vertically.
            Dim XRefMax As Double = U.Axis(3).Ref.Maximum
            Dim XRefMin As Double = U.Axis(3).Ref.Minimum
            Dim YRefMax As Double = U.Axis(0).Ref.Maximum
            Dim YRefMin As Double = U.Axis(0).Ref.Minimum
            ' The upper bounds are NumXBins and NumYBins, so bins are numbered from 1 and row and
            ' column 0 stay zero.
            Dim Counts(U.Sun.NumXBins, U.Sun.NumYBins) As Integer
            ' Equal-width cells in data units; for example, a range of 0 to 100 split into 4 bins
            ' gives a width of 25.
            Dim YBinWidth As Double = (YRefMax - YRefMin) / U.Sun.NumYBins
            Dim XBinWidth As Double = (XRefMax - XRefMin) / U.Sun.NumXBins
            If BW.CancellationPending = True Then Exit Sub

            'Count the points in each cell
            For Kk = 1 To NTotal
                ' Cancellation is polled only on every 1000th point, which keeps the check cheap
                ' inside the loop.
                If (Kk Mod 1000) = 0 Then If BW.CancellationPending = True Then Exit Sub
                Dim RawX As Double = PlotFormFactory.UnscaleValue(PA(Kk).X, U.Axis(2).Scale, U.Axis(2).LogBaseId)
                Dim RawY As Double = PlotFormFactory.UnscaleValue(PA(Kk).Y, U.Axis(0).Scale, U.Axis(0).LogBaseId)
                ' Only points inside the reference rectangle are counted, and a point whose
                ' unscaled X or Y equals -1.7E+308 is not counted.
                If (Not RawX = -1.7E+308 And Not RawY = -1.7E+308) AndAlso (Not U.Sun.Active = 0 And B = 22) AndAlso (RawX >= XRefMin And RawX <= XRefMax And RawY >= YRefMin And RawY <= YRefMax) Then
                    ' XPos and YPos count how many bin widths the point lies above the minimum,
                    ' with a fractional part.
                    Dim XPos As Double = (RawX - XRefMin) / XBinWidth
                    Dim YPos As Double = (RawY - YRefMin) / YBinWidth
                    Dim XBin As Integer = CInt(Int(XPos))
                    Dim YBin As Integer = CInt(Int(YPos))
                    ' Bins are found by rounding up, so a point exactly on a boundary goes to the
                    ' lower cell. With a minimum of 0 and a width of 25, X=50 gives 2.0 and bin 2,
                    ' while X=51 gives 2.04, which rounds up to bin 3.
                    If XPos - XBin <> 0 Then XBin = XBin + 1
                    If YPos - YBin <> 0 Then YBin = YBin + 1
                    ' A point exactly at the minimum yields bin 0 and is moved into bin 1.
                    If XBin = 0 Then XBin = 1
                    If YBin = 0 Then YBin = 1
                    ' The clamps keep a value at the maximum, or rounding noise just above it,
                    ' inside the last bin.
                    If XBin > U.Sun.NumXBins Then XBin = U.Sun.NumXBins
                    If YBin > U.Sun.NumYBins Then YBin = U.Sun.NumYBins
                    Counts(XBin, YBin) = Counts(XBin, YBin) + 1
                    If Counts(XBin, YBin) > MaxCount Then MaxCount = Counts(XBin, YBin)
                End If
            Next Kk

            'Number of points represented by one petal
            Dim PointsPerPetal As Double = 0
            ' When the busiest cell exceeds MaxPetals, PointsPerPetal becomes the smallest Ip with
            ' Ip*MaxPetals >= MaxCount, which is MaxCount/MaxPetals rounded up. For example,
            ' MaxCount 23 and MaxPetals 10 give 3, because 20 < 23 <= 30. CLng keeps the product
            ' from overflowing Integer.
            If MaxCount > U.Sun.MaxPetals Then
                For Ip = 1 To MaxCount
                    If CLng(Ip) * CLng(U.Sun.MaxPetals) >= MaxCount Then
                        PointsPerPetal = Ip
                        Exit For
                    End If
                Next Ip
            Else
                ' Cells never exceed the petal limit here, so each petal is one point.
                PointsPerPetal = 1
            End If

            ' The first petal points straight up (HalfPi), and the others are spread evenly around
            ' the full circle.
            Dim TwoPi As Double = 6.28318530717958
            Dim HalfPi As Double = 1.570796326794895
            ' Half of one cell's width in pixels: the cell's data width is scaled by the Meta
            ' slope and integer-divided by 2.
            Dim HalfXBin As Integer = CInt(CLng((XRefMax - XRefMin) * U.Meta.Slope(U.Meta.XAxisIndex) / U.Sun.NumXBins) \ 2)
            ' The same half-size for the Y direction; Math.Abs keeps it positive when the Y slope
            ' is negative.
            Dim HalfYBin As Integer = CInt(Math.Abs(CLng((YRefMax - YRefMin) * U.Meta.Slope(U.Meta.YAxisIndex) / U.Sun.NumYBins) \ 2))
            Dim Radius As Integer
            ' The smaller half-size is used, so a petal fits its cell in both directions.
            If HalfXBin < HalfYBin Then
                Radius = HalfXBin
            Else
                Radius = HalfYBin
            End If
            ' NumZBins acts as a percentage of that radius; for example, half-sizes 20 and 30 with
            ' NumZBins 80 give a radius of 16.
            Radius = CInt(Radius * (U.Sun.NumZBins / 100))

            'Draw the petals of each cell
            For XBinNum = 1 To U.Sun.NumXBins
                ' Cell centres sit at the middle of each bin in data units and are mapped to
                ' pixels with the Meta slope and intercept of each axis.
                Dim XCenter As Double = XRefMin + (XBinNum - 0.5) * XBinWidth
                Dim CenterX As Integer = CInt(XCenter * U.Meta.Slope(U.Meta.XAxisIndex) + U.Meta.Intercept(U.Meta.XAxisIndex))
                For YBinNum = 1 To U.Sun.NumYBins
                    Dim YCenter As Double = YRefMin + (YBinNum - 0.5) * YBinWidth
                    Dim CenterY As Integer = CInt(YCenter * U.Meta.Slope(U.Meta.YAxisIndex) + U.Meta.Intercept(U.Meta.YAxisIndex))
                    ' Petals are the cell count divided by PointsPerPetal, rounded up, so any
                    ' non-empty cell shows at least one petal. For example, 23 points at 3 per
                    ' petal gives 7.67, which becomes 8 petals. Empty cells draw nothing.
                    Dim PetalRatio As Double = Counts(XBinNum, YBinNum) / PointsPerPetal
                    Dim NumPetals As Integer = CInt(Int(PetalRatio))
                    If NumPetals <> PetalRatio Then NumPetals = NumPetals + 1
                    If NumPetals > 0 Then
                        Dim AngleStep As Double = TwoPi / NumPetals
                        Dim Angle As Double = HalfPi
                        For PetalNum = 1 To NumPetals
                            Dim EndX As Integer = CInt(CenterX + Math.Cos(Angle) * Radius)
                            ' Pixel Y grows downward, so the sine is subtracted to put the first
                            ' petal above the centre.
                            Dim EndY As Integer = CInt(CenterY - Math.Sin(Angle) * Radius)
                            ' Each petal is a line from the cell centre outward, drawn in the
                            ' Sun.Line style.
                            AxisScaling.DrawLineWithSymbols(16, CenterX, CenterY, EndX, EndY, U.Sun.Line, U.Symbols, G)
                            Angle += AngleStep
                        Next PetalNum
                    End If
                Next YBinNum
            Next XBinNum
            ' The sunflower mode returns here, so none of the bar, line or tick drawing below runs
            ' for B=22.
            Exit Sub
        End If

        If BW.CancellationPending = True Then Exit Sub
        '---------------------------------------------------------

        'Compute the upper/lower and left/right coordinates
        '  X=Group Value, Y=Data Value
        Dim ScaleXMin As Double = PlotFormFactory.UnscaleValue(U.Axis(2).Ref.Minimum, U.Axis(2).Scale, U.Axis(2).LogBaseId)
        Dim ScaleYMin As Double = PlotFormFactory.UnscaleValue(U.Axis(0).Ref.Minimum, U.Axis(0).Scale, U.Axis(0).LogBaseId)
        Dim ScaleXMax As Double = PlotFormFactory.UnscaleValue(U.Axis(2).Ref.Maximum, U.Axis(2).Scale, U.Axis(2).LogBaseId)
        Dim ScaleYMax As Double = PlotFormFactory.UnscaleValue(U.Axis(0).Ref.Maximum, U.Axis(0).Scale, U.Axis(0).LogBaseId)

        ' The names are crossed: XMin and XMax come from Axis(0) and are vertical pixel positions,
        ' while YMin and YMax come from Axis(2) and are horizontal pixel positions. The drawing
        ' calls below use them that way.
        Dim XMin As Integer = CInt(ChartRenderer2.LinearValue(ScaleYMin, ScaleYMin, U.Axis(0).Intercept, U.Axis(0).Slope))
        Dim XMax As Integer = CInt(ChartRenderer2.LinearValue(ScaleYMax, ScaleYMax, U.Axis(0).Intercept, U.Axis(0).Slope))
        Dim YMin As Integer = CInt(ChartRenderer2.LinearValue(ScaleXMin, ScaleXMin, U.Axis(2).Intercept, U.Axis(2).Slope))
        Dim YMax As Integer = CInt(ChartRenderer2.LinearValue(ScaleXMax, ScaleXMax, U.Axis(2).Intercept, U.Axis(2).Slope))

        '-------------------------------------------------------
        'Data Bar Graphs
        Dim DataBarActive As Integer = 0
        Dim BarInfo1 As LegendStructures.BarType()
        Dim LineGroupInfo1 As LegendStructures.LineGroupsStructure()
        Dim BarInfo2 As LegendStructures.BarType()
        Dim LineGroupInfo2 As LegendStructures.LineGroupsStructure()
        Dim BarInfo3 As LegendStructures.BarType()
        Dim LineGroupInfo3 As LegendStructures.LineGroupsStructure()
        Dim BarInfo4 As LegendStructures.BarType()
        Dim LineGroupInfo4 As LegendStructures.LineGroupsStructure()
        ' Styles are built only for bar sides that are active under B=24, and each
        ' BarInfo/LineGroupInfo pair is filled only then. The point loop reads an array by group
        ' number only under those same two conditions. Bars 0 and 1 pass 0 as the first argument
        ' and bars 2 and 3 pass 1.
        If Not U.DataBar(0).Active = 0 And B = 24 Then
            DataBarActive = 1
            ChartRenderer2.BuildSymbolGroupStyles(0, GroupSize, U.DataBar(0), BarInfo1, LineGroupInfo1, U.Symbols)
        End If
        If Not U.DataBar(1).Active = 0 And B = 24 Then
            DataBarActive = 1
            ChartRenderer2.BuildSymbolGroupStyles(0, GroupSize, U.DataBar(1), BarInfo2, LineGroupInfo2, U.Symbols)
        End If
        If Not U.DataBar(2).Active = 0 And B = 24 Then
            DataBarActive = 1
            ChartRenderer2.BuildSymbolGroupStyles(1, GroupSize, U.DataBar(2), BarInfo3, LineGroupInfo3, U.Symbols)
        End If
        If Not U.DataBar(3).Active = 0 And B = 24 Then
            DataBarActive = 1
            ChartRenderer2.BuildSymbolGroupStyles(1, GroupSize, U.DataBar(3), BarInfo4, LineGroupInfo4, U.Symbols)
        End If

        '........................................................
        If BW.CancellationPending = True Then Exit Sub

        '........................................................
        'Data Tick Lines
        Dim TopLineDataTicks As New LegendStructures.LineGroupsStructure
        Dim BottomLineDataTicks As New LegendStructures.LineGroupsStructure
        Dim RightLineDataTicks As New LegendStructures.LineGroupsStructure
        Dim LeftLineDataTicks As New LegendStructures.LineGroupsStructure
        Dim DataTickActive As Integer = 0
        If Not U.DataTick(0).Active = 0 And B = 26 Then
            DataTickActive = 1
            TopLineDataTicks.Configure(_ObjectNumType.Group, _LineDirection.Horizontal, 1, Color.Black)
        End If
        If Not U.DataTick(1).Active = 0 And B = 26 Then
            DataTickActive = 1
            BottomLineDataTicks.Configure(_ObjectNumType.Group, _LineDirection.Horizontal, 1, Color.Black)
        End If
        If Not U.DataTick(2).Active = 0 And B = 26 Then
            DataTickActive = 1
            RightLineDataTicks.Configure(_ObjectNumType.Group, _LineDirection.Vertical, 1, Color.Black)
        End If
        If Not U.DataTick(3).Active = 0 And B = 26 Then
            DataTickActive = 1
            LeftLineDataTicks.Configure(_ObjectNumType.Group, _LineDirection.Vertical, 1, Color.Black)
        End If

        ' For every group, each active tick side takes its style from its data-tick settings and
        ' from the first line group of the matching axis. Top and bottom pass 180 and right and
        ' left pass 90.
        If DataTickActive = 1 Then
            For GrpNum = 1 To GroupSize
                If U.DataTick(0).Active Then AxisHelper.ConfigureTickGroup(GrpNum, U.DataTick(0), TopLineDataTicks, U.Axis(0).Line.Group(0), U.Symbols, 180)
                If U.DataTick(1).Active Then AxisHelper.ConfigureTickGroup(GrpNum, U.DataTick(1), BottomLineDataTicks, U.Axis(1).Line.Group(0), U.Symbols, 180)
                If U.DataTick(2).Active Then AxisHelper.ConfigureTickGroup(GrpNum, U.DataTick(2), RightLineDataTicks, U.Axis(2).Line.Group(0), U.Symbols, 90)
                If U.DataTick(3).Active Then AxisHelper.ConfigureTickGroup(GrpNum, U.DataTick(3), LeftLineDataTicks, U.Axis(3).Line.Group(0), U.Symbols, 90)
            Next GrpNum
        End If

        'Compute the coordinates of the plot area
        Dim U1 As Integer = YMin - U.Meta.iExtend(0)
        Dim U2 As Integer = YMax + U.Meta.iExtend(1)
        Dim V1 As Integer = XMax - U.Meta.iExtend(3)
        Dim V2 As Integer = XMin + U.Meta.iExtend(2)
        Dim TickPos1, TickPos2 As Integer
        '--------------------------------------------------------------

        For Kk = 1 To NTotal
            If (Kk Mod 1000) = 0 Then If BW.CancellationPending = True Then Exit Sub
            Dim RawX As Double = PlotFormFactory.UnscaleValue(PA(Kk).X, U.Axis(2).Scale, U.Axis(2).LogBaseId)
            Dim RawY As Double = PlotFormFactory.UnscaleValue(PA(Kk).Y, U.Axis(0).Scale, U.Axis(0).LogBaseId)
            ' The group number is the absolute value of GroupActual, and 0 is treated as 1, so
            ' ungrouped points use group 1's style slot.
            Dim GrpNum As Integer = Math.Abs(PA(Kk).GroupActual)
            If GrpNum = 0 Then GrpNum = 1
            ' A point whose unscaled X or Y equals -1.7E+308 draws nothing in any mode.
            If Not RawX = -1.7E+308 And Not RawY = -1.7E+308 Then
                Dim ScaleX As Single = CSng(ChartRenderer2.LinearValue(RawX, RawX, U.Axis(2).Intercept, U.Axis(2).Slope))
                Dim ScaleY As Single = CSng(ChartRenderer2.LinearValue(RawY, RawY, U.Axis(0).Intercept, U.Axis(0).Slope))
                ' CInt rounds each pixel position to the nearest integer, with halves going to the
                ' even neighbour.
                Dim IX As Integer = CInt(ScaleX)    'Integer ScaleX
                Dim IY As Integer = CInt(ScaleY)    'integer ScaleY
                Dim LineOffset As Integer
                '--------------------------------------------------------------
                'Scale Bar Graphs
                If B = 24 Then
                    If Not U.DataBar(0).Active = 0 Then
                        If RawY >= U.Axis(0).Ref.Minimum And RawY <= U.Axis(0).Ref.Maximum Then
                            If RawX >= U.Axis(3).Ref.Minimum Then
                                If U.Axis(0).Line.Active = 0 Then
                                    LineOffset = 0
                                Else
                                    LineOffset = CInt(U.Axis(0).Line.Group(0).Style.Width / 2)
                                End If
                                If RawX <= U.Axis(3).Ref.Maximum Then
                                    ' Point inside the X range: the bar reaches the point's own
                                    ' horizontal pixel IX.
                                    ChartRenderer2.DrawBarSegment(0, GrpNum, IX, U1, YMax, IY, XMin, XMax, U.Axis(0).Line.Group(0).Style.Width, U.Axis(0).Line.Active, U.DataBar(0), BarInfo1(GrpNum), LineGroupInfo1(GrpNum), G)
                                Else
                                    ' Point beyond the X maximum: U2 replaces the point position,
                                    ' so the bar stops at the edge.
                                    ChartRenderer2.DrawBarSegment(0, GrpNum, U2, U1, U2, IY, XMin, XMax, U.Axis(0).Line.Group(0).Style.Width, U.Axis(0).Line.Active, U.DataBar(0), BarInfo1(GrpNum), LineGroupInfo1(GrpNum), G)
                                End If
                            End If
                        End If
                    End If

                    If Not U.DataBar(1).Active = 0 Then
                        If RawY >= U.Axis(0).Ref.Minimum And RawY <= U.Axis(0).Ref.Maximum Then
                            If RawX <= U.Axis(3).Ref.Maximum Then
                                If U.Axis(1).Line.Active = 0 Then
                                    LineOffset = 0
                                Else
                                    LineOffset = CInt(U.Axis(1).Line.Group(0).Style.Width / 2)
                                End If
                                If RawX >= U.Axis(3).Ref.Minimum Then
                                    ChartRenderer2.DrawBarSegment(1, GrpNum, IX, YMin, U2, IY, XMin, XMax, U.Axis(1).Line.Group(0).Style.Width, U.Axis(1).Line.Active, U.DataBar(1), BarInfo2(GrpNum), LineGroupInfo2(GrpNum), G)
                                Else
                                    ' Point below the X minimum: the bar is bounded by the edge U1
                                    ' at both of these arguments.
                                    ChartRenderer2.DrawBarSegment(1, GrpNum, U1, U1, U2, IY, XMin, XMax, U.Axis(1).Line.Group(0).Style.Width, U.Axis(1).Line.Active, U.DataBar(1), BarInfo2(GrpNum), LineGroupInfo2(GrpNum), G)
                                End If
                            End If
                        End If
                    End If

                    If Not U.DataBar(2).Active = 0 Then
                        If RawX <= U.Axis(3).Ref.Maximum Then
                            If RawX >= U.Axis(3).Ref.Minimum Then
                                If RawY <= U.Axis(0).Ref.Maximum Then
                                    If U.Axis(2).Line.Active = 0 Then
                                        LineOffset = 0
                                    Else
                                        LineOffset = CInt(U.Axis(2).Line.Group(0).Style.Width / 2)
                                    End If
                                    If RawY >= U.Axis(0).Ref.Minimum Then
                                        ChartRenderer2.DrawBarSegment(2, GrpNum, IX, YMin, YMax, IY, XMin, V1, U.Axis(2).Line.Group(0).Style.Width, U.Axis(2).Line.Active, U.DataBar(2), BarInfo3(GrpNum), LineGroupInfo3(GrpNum), G)
                                    Else
                                        ' Point below the Y minimum: the bottom edge V2 replaces
                                        ' the point's vertical pixel.
                                        ChartRenderer2.DrawBarSegment(2, GrpNum, IX, YMin, YMax, V2, V2, V1, U.Axis(2).Line.Group(0).Style.Width, U.Axis(2).Line.Active, U.DataBar(2), BarInfo3(GrpNum), LineGroupInfo3(GrpNum), G)
                                    End If
                                End If
                            End If
                        End If
                    End If

                    If Not U.DataBar(3).Active = 0 Then
                        If RawX <= U.Axis(3).Ref.Maximum Then
                            If RawX >= U.Axis(3).Ref.Minimum Then
                                If RawY >= U.Axis(0).Ref.Minimum Then
                                    If U.Axis(3).Line.Active = 0 Then
                                        LineOffset = 0
                                    Else
                                        LineOffset = CInt(U.Axis(3).Line.Group(0).Style.Width / 2)
                                    End If
                                    If RawY <= U.Axis(0).Ref.Maximum Then
                                        ChartRenderer2.DrawBarSegment(3, GrpNum, IX, YMin, YMax, IY, V2, XMax, U.Axis(3).Line.Group(0).Style.Width, U.Axis(3).Line.Active, U.DataBar(3), BarInfo4(GrpNum), LineGroupInfo4(GrpNum), G)
                                    Else
                                        ' Point above the Y maximum: the edge V1 replaces the
                                        ' point's vertical pixel.
                                        ChartRenderer2.DrawBarSegment(3, GrpNum, IX, YMin, YMax, V1, V2, V1, U.Axis(3).Line.Group(0).Style.Width, U.Axis(3).Line.Active, U.DataBar(3), BarInfo4(GrpNum), LineGroupInfo4(GrpNum), G)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                '--------------------------------------------------------------
                'Plot Simple Line Graphs
                If B = 25 Then

                    ' Each line joins the point to one plot edge: side 0 to U1, side 1 to U2, side
                    ' 2 to V1 and side 3 to V2. When the point lies beyond the opposite limit, the
                    ' line spans the whole plot between both edges.
                    If Not U.DataLine(0).Active = 0 Then
                        If RawY >= U.Axis(0).Ref.Minimum And RawY <= U.Axis(0).Ref.Maximum Then
                            If RawX >= U.Axis(3).Ref.Minimum Then
                                If U.Axis(0).Line.Active = 0 Then
                                    LineOffset = 0
                                Else
                                    ' LineOffset is half the axis line's width, rounded, and it
                                    ' pulls the line's edge end inward by that amount.
                                    LineOffset = CInt(U.Axis(0).Line.Group(0).Style.Width / 2)
                                End If
                                If RawX <= U.Axis(3).Ref.Maximum Then
                                    AxisHelper.DrawDirectedLine(_LineDirection.Horizontal, U1 + LineOffset, IY, IX, IY, GrpNum, U.DataLine(0).Line, U.Symbols, G)
                                Else
                                    ' Point past the X maximum: the line runs from edge to edge,
                                    ' from U1+offset to U2-offset.
                                    AxisHelper.DrawDirectedLine(_LineDirection.Horizontal, U1 + LineOffset, IY, U2 - LineOffset, IY, GrpNum, U.DataLine(0).Line, U.Symbols, G)
                                End If
                            End If
                        End If
                    End If

                    If Not U.DataLine(1).Active = 0 Then
                        If RawY >= U.Axis(0).Ref.Minimum And RawY <= U.Axis(0).Ref.Maximum Then
                            If RawX <= U.Axis(3).Ref.Maximum Then
                                If U.Axis(1).Line.Active = 0 Then
                                    LineOffset = 0
                                Else
                                    LineOffset = CInt(U.Axis(1).Line.Group(0).Style.Width / 2)
                                End If
                                If RawX >= U.Axis(3).Ref.Minimum Then
                                    AxisHelper.DrawDirectedLine(_LineDirection.Horizontal, IX, IY, U2 - LineOffset, IY, GrpNum, U.DataLine(1).Line, U.Symbols, G)
                                Else
                                    ' Point below the X minimum: the line covers the full width
                                    ' between the inset edges.
                                    AxisHelper.DrawDirectedLine(_LineDirection.Horizontal, U1 + LineOffset, IY, U2 - LineOffset, IY, GrpNum, U.DataLine(1).Line, U.Symbols, G)
                                End If
                            End If
                        End If
                    End If

                    If Not U.DataLine(2).Active = 0 Then
                        If RawX <= U.Axis(3).Ref.Maximum Then
                            If RawX >= U.Axis(3).Ref.Minimum Then
                                If RawY <= U.Axis(0).Ref.Maximum Then
                                    If U.Axis(2).Line.Active = 0 Then
                                        LineOffset = 0
                                    Else
                                        LineOffset = CInt(U.Axis(2).Line.Group(0).Style.Width / 2)
                                    End If
                                    If RawY >= U.Axis(0).Ref.Minimum Then
                                        AxisHelper.DrawDirectedLine(_LineDirection.Vertical, IX, IY, IX, V1 + LineOffset, GrpNum, U.DataLine(2).Line, U.Symbols, G)
                                    Else
                                        ' Point below the Y minimum: the line spans the full
                                        ' height, from V2-offset to V1+offset.
                                        AxisHelper.DrawDirectedLine(_LineDirection.Vertical, IX, V2 - LineOffset, IX, V1 + LineOffset, GrpNum, U.DataLine(2).Line, U.Symbols, G)
                                    End If
                                End If
                            End If
                        End If
                    End If

                    If Not U.DataLine(3).Active = 0 Then
                        If RawX <= U.Axis(3).Ref.Maximum Then
                            If RawX >= U.Axis(3).Ref.Minimum Then
                                If RawY >= U.Axis(0).Ref.Minimum Then
                                    If U.Axis(3).Line.Active = 0 Then
                                        LineOffset = 0
                                    Else
                                        LineOffset = CInt(U.Axis(3).Line.Group(0).Style.Width / 2)
                                    End If
                                    If RawY <= U.Axis(0).Ref.Maximum Then
                                        ' Point inside the Y range: the line runs from the point
                                        ' down to the V2 edge, inset by half the axis width.
                                        AxisHelper.DrawDirectedLine(_LineDirection.Vertical, IX, IY, IX, V2 - LineOffset, GrpNum, U.DataLine(3).Line, U.Symbols, G)
                                    Else
                                        AxisHelper.DrawDirectedLine(_LineDirection.Vertical, IX, V2 - LineOffset, IX, V1 + LineOffset, GrpNum, U.DataLine(3).Line, U.Symbols, G)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

                '----------------------------------------------------------------
                If B = 26 Then
                    ' Ticks check only the coordinate along their own side with InInterval, and
                    ' the other coordinate may lie anywhere. Grp is set to the point's group
                    ' before its style is used.
                    If Not U.DataTick(0).Active = 0 Then
                        If GeometryMath.InInterval(RawY, U.Axis(0).Ref.Minimum, U.Axis(0).Ref.Maximum) = True Then
                            TopLineDataTicks.Grp = GrpNum
                            If U.Axis(0).Line.Active = 0 Then
                                LineOffset = 0
                            Else
                                LineOffset = CInt(U.Axis(0).Line.Group(0).Style.Width / 2)
                            End If
                            ' ComputeLabelPositions fills TickPos1 and TickPos2 by reference from
                            ' the tick position, line offset, length and the edge U1. The first
                            ' argument is 1 for the top and right sides and 0 for the bottom and
                            ' left sides.
                            ComputeLabelPositions(1, U.DataTick(0).Position, LineOffset, U.DataTick(0).Length, U1, TickPos1, TickPos2)
                            ' A horizontal tick at the point's vertical pixel IY, drawn between
                            ' the two computed positions near edge U1.
                            AxisHelper.DrawLineSegment(0, TickPos1, IY, TickPos2, IY, TopLineDataTicks.Group(GrpNum), G)
                        End If
                    End If

                    '.........................................................
                    If Not U.DataTick(1).Active = 0 Then
                        If GeometryMath.InInterval(RawY, U.Axis(0).Ref.Minimum, U.Axis(0).Ref.Maximum) = True Then
                            BottomLineDataTicks.Grp = GrpNum
                            If U.Axis(1).Line.Active = 0 Then
                                LineOffset = 0
                            Else
                                LineOffset = CInt(U.Axis(1).Line.Group(0).Style.Width / 2)
                            End If
                            ' Bottom ticks are measured from the U2 edge.
                            ComputeLabelPositions(0, U.DataTick(1).Position, LineOffset, U.DataTick(1).Length, U2, TickPos1, TickPos2)
                            AxisHelper.DrawLineSegment(0, TickPos1, IY, TickPos2, IY, BottomLineDataTicks.Group(GrpNum), G)
                        End If
                    End If

                    '.........................................................
                    If Not U.DataTick(2).Active = 0 Then
                        If GeometryMath.InInterval(RawX, U.Axis(3).Ref.Minimum, U.Axis(3).Ref.Maximum) = True Then
                            RightLineDataTicks.Grp = GrpNum
                            If U.Axis(2).Line.Active = 0 Then
                                LineOffset = 0
                            Else
                                LineOffset = CInt(U.Axis(2).Line.Group(0).Style.Width / 2)
                            End If
                            ' Right ticks are placed against V1 and drawn vertically at the
                            ' point's horizontal pixel IX.
                            ComputeLabelPositions(1, U.DataTick(2).Position, LineOffset, U.DataTick(2).Length, V1, TickPos1, TickPos2)
                            AxisHelper.DrawLineSegment(1, IX, TickPos1, IX, TickPos2, RightLineDataTicks.Group(GrpNum), G)
                        End If
                    End If

                    '.........................................................
                    If Not U.DataTick(3).Active = 0 Then
                        If GeometryMath.InInterval(RawX, U.Axis(3).Ref.Minimum, U.Axis(3).Ref.Maximum) = True Then
                            LeftLineDataTicks.Grp = GrpNum
                            If U.Axis(3).Line.Active = 0 Then
                                LineOffset = 0
                            Else
                                LineOffset = CInt(U.Axis(3).Line.Group(0).Style.Width / 2)
                            End If
                            ' Left ticks are placed against V2 and drawn vertically at IX, using
                            ' the style of the point's group.
                            ComputeLabelPositions(0, U.DataTick(3).Position, LineOffset, U.DataTick(3).Length, V2, TickPos1, TickPos2)
                            AxisHelper.DrawLineSegment(1, IX, TickPos1, IX, TickPos2, LeftLineDataTicks.Group(GrpNum), G)
                        End If
                    End If
                End If
            End If
        Next Kk
    End Sub

End Module
End Namespace
