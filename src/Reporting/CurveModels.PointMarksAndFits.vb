' Draws per-point marks on a scatter plot and evaluates fitted regression curves with their
' prediction limits. RenderScatterPlot maps the axis limits and each data point to pixels.
' Depending on PlotType (24, 25 or 26) it then draws bar segments, guide lines or edge ticks for
' each point, checking the BackgroundWorker so a pending cancellation stops drawing early. The fit
' routines form a chain: ComputeFitValues builds powers of x, EvaluateModel turns them into a
' ratio of two linear sums, and ComputePredictionSdError perturbs flagged coefficients to widen
' the standard error into prediction limits. Throughout, -1.7E+308 marks a missing value, both on
' input and on output.
Imports System.ComponentModel
Imports System.Math

Namespace Reporting
Partial Module CurveModels
    '----PLOT---------------------------------------------------------------------------------------------------
    Public Sub RenderScatterPlot(ByVal PlotType As Integer, ByVal PlotData() As LegendStructures.PlotArrayType, _
                                 ByVal Plot As LegendStructures.ScatterPlotType, ByRef gr As Graphics, _
                                 ByRef Worker As BackgroundWorker)
        Dim HalfWidth As Integer
        Dim NumGroups As Integer
        Dim NumPoints As Integer
        Dim YMin, YMax, XMin, XMax As Double
        Dim Grp As Integer
        Dim BarsActive, TicksActive As Integer
        Dim XMinPix, XMaxPix, YMinPix, YMaxPix As Integer
        Dim XMinExt, XMaxExt, YMinExt, YMaxExt As Integer
        Dim BarStyles0() As LegendStructures.BarType
        Dim BarLines0() As LegendStructures.LineGroupsStructure
        Dim BarStyles1() As LegendStructures.BarType
        Dim BarLines1() As LegendStructures.LineGroupsStructure
        Dim BarStyles2() As LegendStructures.BarType
        Dim BarLines2() As LegendStructures.LineGroupsStructure
        Dim BarStyles3() As LegendStructures.BarType
        Dim BarLines3() As LegendStructures.LineGroupsStructure
        Dim TickStart, TickEnd As Integer
        Dim iPt As Integer
        Dim XVal, YVal As Double
        Dim fX, fY As Single
        Dim iX, iY As Integer

        ' NumGroups is raised to at least 1, so the style builders and the per-group tick loop
        ' always cover one group, even when the plot declares none.
        NumGroups = Plot.PD.NumGroups
        NumPoints = Plot.PD.PointCount
        If NumGroups < 1 Then
            NumGroups = 1
        End If
        ' Cancellation is checked once before any work, again after the bar styles are built, and
        ' then periodically inside the point loop; each check simply returns and leaves whatever
        ' is already drawn.
        If Worker.CancellationPending Then
            Exit Sub
        End If

        ' Axis limits in pixels
        YMin = PlotFormFactory.UnscaleValue(Plot.Axis(0).Ref.Minimum, Plot.Axis(0).Scale, Plot.Axis(0).LogBaseId)
        ' Y limits come from axis 0 and X limits from axis 2. Each limit is unscaled with its axis
        ' Scale and LogBaseId, the same treatment the point values get in the loop, so limits and
        ' points end up in one pixel space.
        XMin = PlotFormFactory.UnscaleValue(Plot.Axis(2).Ref.Minimum, Plot.Axis(2).Scale, Plot.Axis(2).LogBaseId)
        YMax = PlotFormFactory.UnscaleValue(Plot.Axis(0).Ref.Maximum, Plot.Axis(0).Scale, Plot.Axis(0).LogBaseId)
        XMax = PlotFormFactory.UnscaleValue(Plot.Axis(2).Ref.Maximum, Plot.Axis(2).Scale, Plot.Axis(2).LogBaseId)
        ' The value is passed as both of the first two arguments and mapped through the axis
        ' intercept and slope. CInt rounds to the nearest integer, and halves go to the even
        ' neighbour.
        YMinPix = CInt(ChartRenderer2.LinearValue(YMin, YMin, Plot.Axis(0).Intercept, Plot.Axis(0).Slope))
        YMaxPix = CInt(ChartRenderer2.LinearValue(YMax, YMax, Plot.Axis(0).Intercept, Plot.Axis(0).Slope))
        XMinPix = CInt(ChartRenderer2.LinearValue(XMin, XMin, Plot.Axis(2).Intercept, Plot.Axis(2).Slope))
        XMaxPix = CInt(ChartRenderer2.LinearValue(XMax, XMax, Plot.Axis(2).Intercept, Plot.Axis(2).Slope))

        ' Bar styles
        BarsActive = 0
        ' Bar styles are built only for PlotType 24. Bars 0 and 1 pass 0 as the first argument and
        ' bars 2 and 3 pass 1, matching the horizontal and vertical pairs drawn later. An inactive
        ' bar leaves its arrays unassigned, and the drawing loop reads them only under the same
        ' Active test.
        If Plot.DataBar(0).Active <> 0 And PlotType = 24 Then
            BarsActive = 1
            ChartRenderer2.BuildSymbolGroupStyles(0, NumGroups, Plot.DataBar(0), BarStyles0, BarLines0, Plot.Symbols)
        End If
        If Plot.DataBar(1).Active <> 0 And PlotType = 24 Then
            BarsActive = 1
            ChartRenderer2.BuildSymbolGroupStyles(0, NumGroups, Plot.DataBar(1), BarStyles1, BarLines1, Plot.Symbols)
        End If
        If Plot.DataBar(2).Active <> 0 And PlotType = 24 Then
            BarsActive = 1
            ChartRenderer2.BuildSymbolGroupStyles(1, NumGroups, Plot.DataBar(2), BarStyles2, BarLines2, Plot.Symbols)
        End If
        If Plot.DataBar(3).Active <> 0 And PlotType = 24 Then
            BarsActive = 1
            ChartRenderer2.BuildSymbolGroupStyles(1, NumGroups, Plot.DataBar(3), BarStyles3, BarLines3, Plot.Symbols)
        End If
        If Worker.CancellationPending Then
            Exit Sub
        End If

        ' Tick styles
        Dim TickLine0 As New LegendStructures.LineGroupsStructure
        Dim TickLine1 As New LegendStructures.LineGroupsStructure
        Dim TickLine2 As New LegendStructures.LineGroupsStructure
        Dim TickLine3 As New LegendStructures.LineGroupsStructure
        TicksActive = 0
        ' Ticks 0 and 1 are configured horizontal and ticks 2 and 3 vertical, each starting as a
        ' black line of width 1 before the per-group settings are applied.
        If Plot.DataTick(0).Active <> 0 And PlotType = 26 Then
            TicksActive = 1
            TickLine0.Configure(ZENDEZO.Enums._ObjectNumType.Group, ZENDEZO.Enums._LineDirection.Horizontal, 1, Color.Black)
        End If
        If Plot.DataTick(1).Active <> 0 And PlotType = 26 Then
            TicksActive = 1
            TickLine1.Configure(ZENDEZO.Enums._ObjectNumType.Group, ZENDEZO.Enums._LineDirection.Horizontal, 1, Color.Black)
        End If
        If Plot.DataTick(2).Active <> 0 And PlotType = 26 Then
            TicksActive = 1
            TickLine2.Configure(ZENDEZO.Enums._ObjectNumType.Group, ZENDEZO.Enums._LineDirection.Vertical, 1, Color.Black)
        End If
        If Plot.DataTick(3).Active <> 0 And PlotType = 26 Then
            TicksActive = 1
            TickLine3.Configure(ZENDEZO.Enums._ObjectNumType.Group, ZENDEZO.Enums._LineDirection.Vertical, 1, Color.Black)
        End If
        ' TicksActive can only be 1 when PlotType is 26, so the loop runs only for tick plots.
        ' Each active tick is set up for every group from the first line group of its own axis
        ' index, with 180 for the horizontal ticks and 90 for the vertical ones.
        If TicksActive = 1 Then
            For Grp = 1 To NumGroups
                If Plot.DataTick(0).Active <> 0 Then
                    AxisHelper.ConfigureTickGroup(Grp, Plot.DataTick(0), TickLine0, Plot.Axis(0).Line.Group(0), Plot.Symbols, 180.0F)
                End If
                If Plot.DataTick(1).Active <> 0 Then
                    AxisHelper.ConfigureTickGroup(Grp, Plot.DataTick(1), TickLine1, Plot.Axis(1).Line.Group(0), Plot.Symbols, 180.0F)
                End If
                If Plot.DataTick(2).Active <> 0 Then
                    AxisHelper.ConfigureTickGroup(Grp, Plot.DataTick(2), TickLine2, Plot.Axis(2).Line.Group(0), Plot.Symbols, 90.0F)
                End If
                If Plot.DataTick(3).Active <> 0 Then
                    AxisHelper.ConfigureTickGroup(Grp, Plot.DataTick(3), TickLine3, Plot.Axis(3).Line.Group(0), Plot.Symbols, 90.0F)
                End If
            Next Grp
        End If

        ' Extended axis limits
        XMinExt = XMinPix - Plot.Meta.iExtend(0)
        ' Each iExtend entry pushes one edge outward: 0 the left side (XMinPix 50, iExtend 10
        ' gives XMinExt 40), 1 the right side, 2 the YMin side and 3 the YMax side. The extended
        ' edges are where clamped bars, full-span lines and ticks are anchored.
        XMaxExt = XMaxPix + Plot.Meta.iExtend(1)
        YMaxExt = YMaxPix - Plot.Meta.iExtend(3)
        YMinExt = YMinPix + Plot.Meta.iExtend(2)

        ' PlotData is read from index 1 to PointCount, so element 0 is never drawn.
        For iPt = 1 To NumPoints
            ' Cancellation is polled only on every 1000th point (1000, 2000, ...), which keeps the
            ' check cheap on large data sets.
            If iPt Mod 1000 = 0 Then
                If Worker.CancellationPending Then
                    Exit Sub
                End If
            End If
            With PlotData(iPt)
                ' Point coordinates are unscaled with the same axis settings as the limits above,
                ' so the range tests below compare like with like.
                XVal = PlotFormFactory.UnscaleValue(.X, Plot.Axis(2).Scale, Plot.Axis(2).LogBaseId)
                YVal = PlotFormFactory.UnscaleValue(.Y, Plot.Axis(0).Scale, Plot.Axis(0).LogBaseId)
                ' The sign of the group number is dropped and group 0 becomes group 1, so points
                ' in groups -3 and 3 share one style.
                Grp = Abs(.Group)
            End With
            If Grp = 0 Then
                Grp = 1
            End If
            ' A point with either coordinate missing is skipped entirely: no bar, line or tick is
            ' drawn for it.
            If XVal <> -1.7E+308 And YVal <> -1.7E+308 Then
                fX = CSng(ChartRenderer2.LinearValue(XVal, XVal, Plot.Axis(2).Intercept, Plot.Axis(2).Slope))
                fY = CSng(ChartRenderer2.LinearValue(YVal, YVal, Plot.Axis(0).Intercept, Plot.Axis(0).Slope))
                ' The single-precision pixel positions are rounded to integers, because every
                ' drawing call below takes integer coordinates.
                iX = CInt(fX)
                iY = CInt(fY)

                ' Bars
                If PlotType = 24 Then
                    ' Bar 0 needs Y inside the axis 0 range and X not below the Axis(3) minimum.
                    ' When X lies past the Axis(3) maximum, the segment's point end is clamped to
                    ' XMaxExt instead of iX.
                    If Plot.DataBar(0).Active <> 0 AndAlso YVal >= Plot.Axis(0).Ref.Minimum AndAlso YVal <= Plot.Axis(0).Ref.Maximum AndAlso XVal >= Plot.Axis(3).Ref.Minimum Then
                        If Plot.Axis(0).Line.Active = 0 Then
                            HalfWidth = 0
                        Else
                            HalfWidth = CInt(Plot.Axis(0).Line.Group(0).Style.Width / 2)
                        End If
                        If XVal <= Plot.Axis(3).Ref.Maximum Then
                            ChartRenderer2.DrawBarSegment(0, Grp, iX, XMinExt, XMaxPix, iY, YMinPix, YMaxPix, Plot.Axis(0).Line.Group(0).Style.Width, Plot.Axis(0).Line.Active, Plot.DataBar(0), BarStyles0(Grp), BarLines0(Grp), gr)
                        Else
                            ChartRenderer2.DrawBarSegment(0, Grp, XMaxExt, XMinExt, XMaxExt, iY, YMinPix, YMaxPix, Plot.Axis(0).Line.Group(0).Style.Width, Plot.Axis(0).Line.Active, Plot.DataBar(0), BarStyles0(Grp), BarLines0(Grp), gr)
                        End If
                    End If
                    ' Bar 1 mirrors bar 0 on the other side. It needs X not above the Axis(3)
                    ' maximum, and an X below the minimum puts its point end at XMinExt.
                    If Plot.DataBar(1).Active <> 0 AndAlso YVal >= Plot.Axis(0).Ref.Minimum AndAlso YVal <= Plot.Axis(0).Ref.Maximum AndAlso XVal <= Plot.Axis(3).Ref.Maximum Then
                        If Plot.Axis(1).Line.Active = 0 Then
                            HalfWidth = 0
                        Else
                            HalfWidth = CInt(Plot.Axis(1).Line.Group(0).Style.Width / 2)
                        End If
                        If XVal >= Plot.Axis(3).Ref.Minimum Then
                            ChartRenderer2.DrawBarSegment(1, Grp, iX, XMinPix, XMaxExt, iY, YMinPix, YMaxPix, Plot.Axis(1).Line.Group(0).Style.Width, Plot.Axis(1).Line.Active, Plot.DataBar(1), BarStyles1(Grp), BarLines1(Grp), gr)
                        Else
                            ChartRenderer2.DrawBarSegment(1, Grp, XMinExt, XMinExt, XMaxExt, iY, YMinPix, YMaxPix, Plot.Axis(1).Line.Group(0).Style.Width, Plot.Axis(1).Line.Active, Plot.DataBar(1), BarStyles1(Grp), BarLines1(Grp), gr)
                        End If
                    End If
                    ' Bar 2 is the vertical counterpart and needs X inside the Axis(3) range and Y
                    ' not above the axis 0 maximum. A Y below the minimum moves the point end to
                    ' YMinExt.
                    If Plot.DataBar(2).Active <> 0 AndAlso XVal <= Plot.Axis(3).Ref.Maximum AndAlso XVal >= Plot.Axis(3).Ref.Minimum AndAlso YVal <= Plot.Axis(0).Ref.Maximum Then
                        If Plot.Axis(2).Line.Active = 0 Then
                            HalfWidth = 0
                        Else
                            HalfWidth = CInt(Plot.Axis(2).Line.Group(0).Style.Width / 2)
                        End If
                        If YVal >= Plot.Axis(0).Ref.Minimum Then
                            ChartRenderer2.DrawBarSegment(2, Grp, iX, XMinPix, XMaxPix, iY, YMinPix, YMaxExt, Plot.Axis(2).Line.Group(0).Style.Width, Plot.Axis(2).Line.Active, Plot.DataBar(2), BarStyles2(Grp), BarLines2(Grp), gr)
                        Else
                            ChartRenderer2.DrawBarSegment(2, Grp, iX, XMinPix, XMaxPix, YMinExt, YMinExt, YMaxExt, Plot.Axis(2).Line.Group(0).Style.Width, Plot.Axis(2).Line.Active, Plot.DataBar(2), BarStyles2(Grp), BarLines2(Grp), gr)
                        End If
                    End If
                    ' Bar 3 needs X inside the Axis(3) range and Y not below the axis 0 minimum. A
                    ' Y above the maximum moves the point end to YMaxExt.
                    If Plot.DataBar(3).Active <> 0 AndAlso XVal <= Plot.Axis(3).Ref.Maximum AndAlso XVal >= Plot.Axis(3).Ref.Minimum AndAlso YVal >= Plot.Axis(0).Ref.Minimum Then
                        If Plot.Axis(3).Line.Active = 0 Then
                            HalfWidth = 0
                        Else
                            HalfWidth = CInt(Plot.Axis(3).Line.Group(0).Style.Width / 2)
                        End If
                        If YVal <= Plot.Axis(0).Ref.Maximum Then
                            ChartRenderer2.DrawBarSegment(3, Grp, iX, XMinPix, XMaxPix, iY, YMinExt, YMaxPix, Plot.Axis(3).Line.Group(0).Style.Width, Plot.Axis(3).Line.Active, Plot.DataBar(3), BarStyles3(Grp), BarLines3(Grp), gr)
                        Else
                            ChartRenderer2.DrawBarSegment(3, Grp, iX, XMinPix, XMaxPix, YMaxExt, YMinExt, YMaxExt, Plot.Axis(3).Line.Group(0).Style.Width, Plot.Axis(3).Line.Active, Plot.DataBar(3), BarStyles3(Grp), BarLines3(Grp), gr)
                        End If
                    End If
                End If

                ' Lines
                If PlotType = 25 Then
                    If Plot.DataLine(0).Active <> 0 AndAlso YVal >= Plot.Axis(0).Ref.Minimum AndAlso YVal <= Plot.Axis(0).Ref.Maximum AndAlso XVal >= Plot.Axis(3).Ref.Minimum Then
                        If Plot.Axis(0).Line.Active = 0 Then
                            HalfWidth = 0
                        Else
                            HalfWidth = CInt(Plot.Axis(0).Line.Group(0).Style.Width / 2)
                        End If
                        If XVal <= Plot.Axis(3).Ref.Maximum Then
                            AxisHelper.DrawDirectedLine(ZENDEZO.Enums._LineDirection.Horizontal, XMinExt + HalfWidth, iY, iX, iY, Grp, Plot.DataLine(0).Line, Plot.Symbols, gr)
                        Else
                            AxisHelper.DrawDirectedLine(ZENDEZO.Enums._LineDirection.Horizontal, XMinExt + HalfWidth, iY, XMaxExt - HalfWidth, iY, Grp, Plot.DataLine(0).Line, Plot.Symbols, gr)
                        End If
                    End If
                    If Plot.DataLine(1).Active <> 0 AndAlso YVal >= Plot.Axis(0).Ref.Minimum AndAlso YVal <= Plot.Axis(0).Ref.Maximum AndAlso XVal <= Plot.Axis(3).Ref.Maximum Then
                        If Plot.Axis(1).Line.Active = 0 Then
                            HalfWidth = 0
                        Else
                            HalfWidth = CInt(Plot.Axis(1).Line.Group(0).Style.Width / 2)
                        End If
                        If XVal >= Plot.Axis(3).Ref.Minimum Then
                            AxisHelper.DrawDirectedLine(ZENDEZO.Enums._LineDirection.Horizontal, iX, iY, XMaxExt - HalfWidth, iY, Grp, Plot.DataLine(1).Line, Plot.Symbols, gr)
                        Else
                            AxisHelper.DrawDirectedLine(ZENDEZO.Enums._LineDirection.Horizontal, XMinExt + HalfWidth, iY, XMaxExt - HalfWidth, iY, Grp, Plot.DataLine(1).Line, Plot.Symbols, gr)
                        End If
                    End If
                    If Plot.DataLine(2).Active <> 0 AndAlso XVal <= Plot.Axis(3).Ref.Maximum AndAlso XVal >= Plot.Axis(3).Ref.Minimum AndAlso YVal <= Plot.Axis(0).Ref.Maximum Then
                        If Plot.Axis(2).Line.Active = 0 Then
                            HalfWidth = 0
                        Else
                            HalfWidth = CInt(Plot.Axis(2).Line.Group(0).Style.Width / 2)
                        End If
                        If YVal >= Plot.Axis(0).Ref.Minimum Then
                            AxisHelper.DrawDirectedLine(ZENDEZO.Enums._LineDirection.Vertical, iX, iY, iX, YMaxExt + HalfWidth, Grp, Plot.DataLine(2).Line, Plot.Symbols, gr)
                        Else
                            AxisHelper.DrawDirectedLine(ZENDEZO.Enums._LineDirection.Vertical, iX, YMinExt - HalfWidth, iX, YMaxExt + HalfWidth, Grp, Plot.DataLine(2).Line, Plot.Symbols, gr)
                        End If
                    End If
                    If Plot.DataLine(3).Active <> 0 AndAlso XVal <= Plot.Axis(3).Ref.Maximum AndAlso XVal >= Plot.Axis(3).Ref.Minimum AndAlso YVal >= Plot.Axis(0).Ref.Minimum Then
                        If Plot.Axis(3).Line.Active = 0 Then
                            HalfWidth = 0
                        Else
                            HalfWidth = CInt(Plot.Axis(3).Line.Group(0).Style.Width / 2)
                        End If
                        If YVal <= Plot.Axis(0).Ref.Maximum Then
                            AxisHelper.DrawDirectedLine(ZENDEZO.Enums._LineDirection.Vertical, iX, iY, iX, YMinExt - HalfWidth, Grp, Plot.DataLine(3).Line, Plot.Symbols, gr)
                        Else
                            AxisHelper.DrawDirectedLine(ZENDEZO.Enums._LineDirection.Vertical, iX, YMinExt - HalfWidth, iX, YMaxExt + HalfWidth, Grp, Plot.DataLine(3).Line, Plot.Symbols, gr)
                        End If
                    End If
                End If

                ' Ticks
                If PlotType = 26 Then
                    ' Tick 0 marks the point's Y on the left edge, and only when Y is inside the
                    ' axis 0 range. The group is stored on the tick line before drawing.
                    ' ComputeLabelPositions returns the tick span through TickStart and TickEnd
                    ' from the edge, Position, Length and half width.
                    If Plot.DataTick(0).Active <> 0 Then
                        If GeometryMath.IsInRange(YVal, Plot.Axis(0).Ref.Minimum, Plot.Axis(0).Ref.Maximum) Then
                            TickLine0.Grp = Grp
                            If Plot.Axis(0).Line.Active = 0 Then
                                HalfWidth = 0
                            Else
                                HalfWidth = CInt(Plot.Axis(0).Line.Group(0).Style.Width / 2)
                            End If
                            PlotRenderer3.ComputeLabelPositions(1, Plot.DataTick(0).Position, HalfWidth, Plot.DataTick(0).Length, XMinExt, TickStart, TickEnd)
                            AxisHelper.DrawLineSegment(0, TickStart, iY, TickEnd, iY, TickLine0.Group(Grp), gr)
                        End If
                    End If
                    ' Tick 1 is the same mark on the right edge. It passes 0 rather than 1 as the
                    ' side flag and anchors on XMaxExt.
                    If Plot.DataTick(1).Active <> 0 Then
                        If GeometryMath.IsInRange(YVal, Plot.Axis(0).Ref.Minimum, Plot.Axis(0).Ref.Maximum) Then
                            TickLine1.Grp = Grp
                            If Plot.Axis(1).Line.Active = 0 Then
                                HalfWidth = 0
                            Else
                                HalfWidth = CInt(Plot.Axis(1).Line.Group(0).Style.Width / 2)
                            End If
                            PlotRenderer3.ComputeLabelPositions(0, Plot.DataTick(1).Position, HalfWidth, Plot.DataTick(1).Length, XMaxExt, TickStart, TickEnd)
                            AxisHelper.DrawLineSegment(0, TickStart, iY, TickEnd, iY, TickLine1.Group(Grp), gr)
                        End If
                    End If
                    ' Tick 2 marks the point's X on the YMax edge and is gated on the Axis(3)
                    ' range. It is drawn vertically, with the span taken along Y.
                    If Plot.DataTick(2).Active <> 0 Then
                        If GeometryMath.IsInRange(XVal, Plot.Axis(3).Ref.Minimum, Plot.Axis(3).Ref.Maximum) Then
                            TickLine2.Grp = Grp
                            If Plot.Axis(2).Line.Active = 0 Then
                                HalfWidth = 0
                            Else
                                HalfWidth = CInt(Plot.Axis(2).Line.Group(0).Style.Width / 2)
                            End If
                            PlotRenderer3.ComputeLabelPositions(1, Plot.DataTick(2).Position, HalfWidth, Plot.DataTick(2).Length, YMaxExt, TickStart, TickEnd)
                            AxisHelper.DrawLineSegment(1, iX, TickStart, iX, TickEnd, TickLine2.Group(Grp), gr)
                        End If
                    End If
                    ' Tick 3 marks X on the YMin edge, with side flag 0, like tick 1.
                    If Plot.DataTick(3).Active <> 0 Then
                        If GeometryMath.IsInRange(XVal, Plot.Axis(3).Ref.Minimum, Plot.Axis(3).Ref.Maximum) Then
                            TickLine3.Grp = Grp
                            If Plot.Axis(3).Line.Active = 0 Then
                                HalfWidth = 0
                            Else
                                HalfWidth = CInt(Plot.Axis(3).Line.Group(0).Style.Width / 2)
                            End If
                            PlotRenderer3.ComputeLabelPositions(0, Plot.DataTick(3).Position, HalfWidth, Plot.DataTick(3).Length, YMinExt, TickStart, TickEnd)
                            AxisHelper.DrawLineSegment(1, iX, TickStart, iX, TickEnd, TickLine3.Group(Grp), gr)
                        End If
                    End If
                End If
            End If
        Next iPt
    End Sub
    '
    '----SCREEN-------------------------------------------------------------------------------------------------
    '
    Public Sub ReadFitGroups(ByVal iType As Integer, ByRef iFit As RegressionModule.CFitType, _
                                    ByRef iGroup() As RegressionModule.CFGroupType, ByRef sPattern As String, _
                                    ByRef iPlotFit As Object)
    End Sub
    '
    '----GROUP--------------------------------------------------------------------------------------------------
    '
    Public Function EvaluateModel(ByVal XTran() As Double, ByVal NumTerms As Integer, ByVal MaxPower As Integer, _
                            ByVal Model() As Integer, ByVal Beta() As Double) As Double
        Dim TermVal As Double
        Dim M, M1, MID As Integer
        Dim NumParms As Integer
        Dim Num As Double
        Dim Den As Double

        ' Computes a ratio of two linear sums. Num starts at Beta(1) and Den starts at 1. Each
        ' term M1 from 2 to NumTerms reads its code from Model(M1-1): codes 1 to 5 add
        ' XTran(code)*Beta(M1) to Num, codes 6 to 10 add XTran(code-5)*Beta(M1) to Den, and any
        ' other code adds nothing. The result stays missing if XTran(1) is missing.
        EvaluateModel = -1.7E+308
        If (XTran(1) = -1.7E+308) Then
            Exit Function
        End If

        Num = Beta(1)
        Den = 1
        NumParms = NumTerms
        ' Worked example: Beta(1..3) = 2, 3, 0.5 with Model(1..2) = 1, 6 and XTran(1) = 4 gives
        ' Num = 2 + 4*3 = 14 and Den = 1 + 4*0.5 = 3, so the result is 14/3, about 4.667.
        For M1 = 2 To NumParms
            M = M1 - 1
            MID = Model(M)
            Select Case MID
            Case 1
                Num = Num + XTran(1) * Beta(M1)
            Case 2
                Num = Num + XTran(2) * Beta(M1)
            Case 3
                Num = Num + XTran(3) * Beta(M1)
            Case 4
                Num = Num + XTran(4) * Beta(M1)
            Case 5
                Num = Num + XTran(5) * Beta(M1)
            Case 6
                Den = Den + XTran(1) * Beta(M1)
            Case 7
                Den = Den + XTran(2) * Beta(M1)
            Case 8
                Den = Den + XTran(3) * Beta(M1)
            Case 9
                Den = Den + XTran(4) * Beta(M1)
            Case Is = 10
                Den = Den + XTran(5) * Beta(M1)
            End Select
        Next M1

        ' Correct for .001 x 0
        If Abs(Den) > 0 Then
            ' A denominator of exactly zero leaves the result at the missing marker rather than
            ' dividing.
            EvaluateModel = Num / Den
        End If
    End Function

    ''' <summary>
    ''' Returns the standard error of a prediction, SdErr*Sqrt(|1 + g'Cg|), where g is a
    ''' forward-difference gradient of the model with respect to its coefficients and C is CorrInv.
    ''' XTranvalue must be the unperturbed model value at XTran. Fit is modified during the call:
    ''' Gradient is overwritten, and each Beta is changed briefly and then put back.
    ''' </summary>
    Public Function ComputePredictionSdError(ByVal XTran() As Double, ByVal XTranvalue As Double, _
                            ByRef Fit As RegressionModule.CFitType) As Double
        Dim j As Double = 0
        Dim c As Double = 0
        Dim a As Double = 0
        Dim E As Double = 0

        ComputePredictionSdError = -1.7E+308
        If (XTran(1) = -1.7E+308 Or XTranvalue = -1.7E+308) Then
            Exit Function
        End If
        '
        If Fit.FPT.NumParms > 0 Then
            '
            For i As Integer = 1 To Fit.FPT.NumParms
                ' Only coefficients flagged in FixedBound get a gradient; all others stay 0 and so
                ' add nothing to the quadratic form.
                Fit.FPT.Gradient(i) = 0
                If Fit.FPT.FixedBound(i) Then
                    If XTranvalue <> -1.7E+308 Then
                        c = Fit.FPT.Beta(i)
                        ' The step size grows with the coefficient's magnitude: DerivStep 0.001
                        ' and Beta 2 give a = 0.001 * 2.001 = 0.002001.
                        a = Fit.FPT.DerivStep * (Abs(c) + Fit.FPT.DerivStep)
                        ' Beta(i) is shifted, the model is re-evaluated, and Beta(i) is restored
                        ' from c, so the fit coefficients are unchanged when the loop ends. If the
                        ' shifted model value is missing, the gradient stays 0.
                        Fit.FPT.Beta(i) = Fit.FPT.Beta(i) + a
                        E = EvaluateModel(XTran, Fit.FPT.NumParms, Fit.FPT.MaxPower, Fit.FPT.Model1, Fit.FPT.Beta)
                        If E <> -1.7E+308 Then Fit.FPT.Gradient(i) = (E - XTranvalue) / a
                        Fit.FPT.Beta(i) = c
                    End If
                End If
            Next
            ' j starts at 1 so the result includes the residual error, not only the uncertainty in
            ' the coefficients. The double loop adds g(a1)*g(b1)*CorrInv(a1,b1) over all parameter
            ' pairs.
            j = 1
            For a1 As Integer = 1 To Fit.FPT.NumParms
                For b1 As Integer = 1 To Fit.FPT.NumParms
                    j = j + (Fit.FPT.Gradient(b1) * Fit.FPT.Gradient(a1) * Fit.FPT.CorrInv(a1, b1))
                Next
            Next
            ' Abs guards the square root against a slightly negative sum.
            ComputePredictionSdError = Fit.FPT.SdErr * Sqrt(Abs(j))
        Else
            ' With no parameters, the prediction error is just the fit's SdErr.
            ComputePredictionSdError = Fit.FPT.SdErr
        End If
    End Function

    ''' <summary>
    ''' Fills in the fitted value FVal and the lower and upper prediction limits LPL and UPL for one
    ''' point. All three start out missing and stay that way whenever the input x, the model value
    ''' or the fitted value is missing.
    ''' </summary>
    Public Sub ComputeFitValues(ByRef Data As RegressionModule.FuncDataType, ByRef Fit As RegressionModule.CFitType)
        Dim LowTemp, HighTemp, StdErr As Double
        Dim Num As Double
        Dim HoldX As Double
        Dim j As Integer

        Data.FVal = -1.7E+308
        Data.LPL = -1.7E+308
        Data.UPL = -1.7E+308
        '
        If Data.XTran = -1.7E+308 Then
            Exit Sub
        End If
        '
        Dim XTran() As Double = New Double() {0.0, 0, 0, 0, 0, 0}

        ' XTran(j) receives successive powers of x, so MaxPower must not exceed 5, the top index
        ' of the six-element array. For example, x = 3 with MaxPower 3 gives XTran(1..3) = 3, 9,
        ' 27.
        Num = 1.0
        ' FuncType 1 uses the transformed x and FuncType 2 the raw x. Any other FuncType leaves
        ' HoldX at 0, which makes every power 0.
        Select Case Fit.FPT.FuncType
        Case 1
            HoldX = Data.XTran
        Case 2
            HoldX = Data.XVal
        End Select
        For j = 1 To Fit.FPT.MaxPower
            Num = Num * HoldX
            XTran(j) = Num
        Next j
        ' YTran is always the model value on the transformed scale; the prediction limits below
        ' are built around it.
        Data.YTran = EvaluateModel(XTran, Fit.FPT.NumParms, Fit.FPT.MaxPower, Fit.FPT.Model1, Fit.FPT.Beta)
        '
        Select Case Fit.FPT.FuncType
        ' For FuncType 1, the model value is back-transformed with YTransNo and optionally
        ' bias-corrected with Sgm2 and LogSgm2 before it becomes FVal.
        Case 1
            ' Raw data with transformed set
            Data.YRaw = FitRoutines.BackTransformY(Fit.FPT.YTransNo, Data.YTran)
            '  Bias corection
            If Fit.Bias Then
                Data.YRaw = FitRoutines.ApplyBiasTransform(Fit.FPT.YTransNo, Data.YRaw, Fit.FPT.Sgm2, Fit.FPT.LogSgm2)
            End If
            Data.FVal = Data.YRaw
        ' For FuncType 2, FVal and the limits stay on the model's own scale.
        Case 2
            ' Processing transformed data set
            Data.FVal = Data.YTran
        End Select
        '
        If Data.FVal = -1.7E+308 Then
            Data.LPL = -1.7E+308
            Data.UPL = -1.7E+308
            Exit Sub
        End If
        '
        StdErr = ComputePredictionSdError(XTran, Data.YTran, Fit)
        ' This test matters mainly for FuncType 1, where FVal is derived from YTran rather than
        ' equal to it.
        If Data.YTran = -1.7E+308 Then
            Data.LPL = -1.7E+308
            Data.UPL = -1.7E+308
            Exit Sub
        End If
        '
        HighTemp = Data.YTran + Fit.FPT.TV * StdErr
        ' The limits are YTran plus and minus TV times the prediction standard error. For FuncType
        ' 1, each limit is then back-transformed and bias-corrected in the same way as FVal.
        LowTemp = Data.YTran - Fit.FPT.TV * StdErr
        If Fit.FPT.FuncType = 1 Then
            LowTemp = FitRoutines.BackTransformY(Fit.FPT.YTransNo, LowTemp)
            If Fit.Bias Then
                LowTemp = FitRoutines.ApplyBiasTransform(Fit.FPT.YTransNo, LowTemp, Fit.FPT.Sgm2, Fit.FPT.LogSgm2)
            End If
            HighTemp = FitRoutines.BackTransformY(Fit.FPT.YTransNo, HighTemp)
            If Fit.Bias Then
                HighTemp = FitRoutines.ApplyBiasTransform(Fit.FPT.YTransNo, HighTemp, Fit.FPT.Sgm2, Fit.FPT.LogSgm2)
            End If
            ' A back-transform can reverse the order of the two limits, so they are swapped to
            ' keep LPL at or below UPL.
            If (HighTemp < LowTemp) Then
                SpecialFunctions.Swap(HighTemp, LowTemp)
            End If
        End If
        Data.LPL = LowTemp
        Data.UPL = HighTemp
    End Sub

End Module
End Namespace
