' Draws chart line shapes onto a GDI+ Graphics: stepped connectors, three-sided bracket lines that
' open in one of four directions, straight lines extended past their ends, and a clipped
' regression line. The grouped, filled and symbol wrappers resolve a line format through
' GetLineFormat or ResolveLineFormat and hand it to a drawing routine. The step, directional and
' end-extended routines share one pattern: fill a LinePointsStructure box, let DrawStyledLine set
' up a fresh pen from the format, switch the Graphics to anti-aliasing, then draw. The horizontal
' variants reuse the vertical geometry by swapping x and y, and each of those routines disposes
' its own pen but leaves the Graphics anti-aliased after drawing.
Imports System.Drawing.Drawing2D
Imports ZENDEZO.Enums
Imports Reporting.LegendStructures

Namespace Reporting
Partial Module AxisHelper

    ''' <summary>
    ''' Draws a three-segment step from (X1,Y2) up or down to Y1, across to X2, then to Y3; for
    ''' example X1=10, X2=50, Y1=20, Y2=80, Y3=60 gives (10,80),(10,20),(50,20),(50,60).
    ''' </summary>
    Friend Sub DrawStepLine(ByVal Horizontal As Boolean, ByVal X1 As Integer, ByVal X2 As Integer, ByVal Y1 As Integer, ByVal Y2 As Integer, ByVal Y3 As Integer, ByRef Series As LineStructure, ByRef g As Graphics)

        Dim BoxHeight As Integer
        Dim Points As LinePointsStructure
        Dim BoxLeft, BoxTop As Integer
        Dim LinePen As New Pen(Color.Black, 1.0F)

        ' The box height combines both vertical spans from Y1 through SpecialFunctions.Add, and
        ' the box corner comes from SpecialFunctions.CountCombinations; the box only feeds
        ' DrawStyledLine, while the step vertices below use the raw coordinates.
        BoxHeight = SpecialFunctions.Add(Math.Abs(Y2 - Y1), Math.Abs(Y3 - Y1))
        Dim BoxWidth As Integer = Math.Abs(X2 - X1)
        BoxLeft = SpecialFunctions.CountCombinations(X1, X2)
        BoxTop = SpecialFunctions.CountCombinations(Y1, Y2, Y3)

        ' The box corners and the line endpoints are set to the same rectangle, so DrawStyledLine
        ' sees identical bounds in both field pairs.
        Points.BX1 = BoxLeft
        Points.BY1 = BoxTop
        Points.BX2 = BoxLeft + BoxWidth
        Points.BY2 = BoxTop + BoxHeight
        Points.X1 = Points.BX1
        Points.X2 = Points.BX2
        Points.Y1 = Points.BY1
        Points.Y2 = Points.BY2

        ' A zero or negative width skips all drawing, but the pen is still disposed at the end.
        If Series.Style.Width > 0 Then
            ' Restoring the width afterwards means the caller's ByRef Series ends with the width
            ' it came in with, whatever DrawStyledLine does to it.
            Dim SavedWidth As Integer = Series.Style.Width
            DrawStyledLine(5, Series, Points, LinePen)
            ' Set after the pen is configured; the Graphics keeps anti-aliasing after this method
            ' returns.
            g.SmoothingMode = SmoothingMode.AntiAlias
            Series.Style.Width = SavedWidth

            Dim SX1 As Single = X1
            Dim SX2 As Single = X2
            Dim SY1 As Single = Y1
            Dim SY2 As Single = Y2
            Dim SY3 As Single = Y3

            If Not Horizontal Then
                Dim StepPoints As Point() = {New Point(CInt(SX1), CInt(SY2)), New Point(CInt(SX1), CInt(SY1)), New Point(CInt(SX2), CInt(SY1)), New Point(CInt(SX2), CInt(SY3))}
                DrawSmoothPolyline(3, StepPoints, LinePen, g)
            Else
                ' Horizontal mode swaps each vertex's components, so the earlier example becomes
                ' (80,10),(20,10),(20,50),(60,50) and the step runs along x instead of y.
                Dim StepPoints As Point() = {New Point(CInt(SY2), CInt(SX1)), New Point(CInt(SY1), CInt(SX1)), New Point(CInt(SY1), CInt(SX2)), New Point(CInt(SY3), CInt(SX2))}
                DrawSmoothPolyline(3, StepPoints, LinePen, g)
            End If
        End If
        LinePen.Dispose()
    End Sub

    ''' <summary>
    ''' Resolves the format for Group and passes Direction straight through to DrawRectangleOutline
    ''' with the corner coordinates.
    ''' </summary>
    Friend Sub DrawGroupedLine(ByVal Group As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer, ByVal Direction As Integer, ByRef Groups As LineGroupsStructure, ByRef g As Graphics)
        DrawRectangleOutline(X1, Y1, X2, Y2, Direction, GetLineFormat(Group, Groups), g)
    End Sub

    ''' <summary>
    ''' Same step geometry as DrawStepLine, with the line format looked up for Group.
    ''' </summary>
    Friend Sub DrawGroupedStepLine(ByVal Horizontal As Boolean, ByVal Group As Integer, ByVal X1 As Integer, ByVal X2 As Integer, ByVal Y1 As Integer, ByVal Y2 As Integer, ByVal Y3 As Integer, ByRef Groups As LineGroupsStructure, ByRef g As Graphics)
        DrawStepLine(Horizontal, X1, X2, Y1, Y2, Y3, GetLineFormat(Group, Groups), g)
    End Sub

    ''' <summary>
    ''' Like DrawGroupedStepLine, but the format lookup also receives the fill groups.
    ''' </summary>
    Friend Sub DrawFilledStepLine(ByVal Horizontal As Boolean, ByVal Group As Integer, ByVal X1 As Integer, ByVal X2 As Integer, ByVal Y1 As Integer, ByVal Y2 As Integer, ByVal Y3 As Integer, ByRef Groups As LineGroupsStructure, ByRef Fills As FillGroupsStructure, ByRef g As Graphics)
        DrawStepLine(Horizontal, X1, X2, Y1, Y2, Y3, GetLineFormat(Group, Groups, Fills), g)
    End Sub

    ''' <summary>
    ''' Draws a three-sided bracket around the box spanned by the two points, with the open side
    ''' chosen by Direction.
    ''' </summary>
    Friend Sub DrawDirectionalLine(ByVal X1 As Integer, ByVal X2 As Integer, ByVal Y1 As Integer, ByVal Y2 As Integer, ByVal Direction As Integer, ByRef Series As LineStructure, ByRef g As Graphics)

        Dim Points As LinePointsStructure
        Dim BoxHeight, BoxLeft, BoxTop As Integer
        Dim LinePen As New Pen(Color.Black, 1.0F)

        ' Width and height are absolute values, so RightEdge is never left of LeftEdge and
        ' BottomEdge never above TopEdge.
        BoxHeight = Math.Abs(Y2 - Y1)
        Dim BoxWidth As Integer = Math.Abs(X2 - X1)
        BoxLeft = SpecialFunctions.CountCombinations(X1, X2)
        BoxTop = SpecialFunctions.CountCombinations(Y1, Y2)

        Dim LeftEdge As Single = BoxLeft
        Dim RightEdge As Single = BoxLeft + BoxWidth
        Dim BottomEdge As Single = BoxTop + BoxHeight
        Dim TopEdge As Single = BoxTop

        Points.BX1 = BoxLeft
        Points.BY1 = BoxTop
        Points.BX2 = BoxLeft + BoxWidth
        Points.BY2 = BoxTop + BoxHeight
        Points.X1 = Points.BX1
        Points.X2 = Points.BX2
        Points.Y1 = Points.BY1
        Points.Y2 = Points.BY2

        If Series.Style.Width > 0 Then
            Dim SavedWidth As Integer = Series.Style.Width
            DrawStyledLine(5, Series, Points, LinePen)
            g.SmoothingMode = SmoothingMode.AntiAlias
            Series.Style.Width = SavedWidth

            ' Direction 2 opens toward BottomEdge, 1 toward LeftEdge, 0 toward RightEdge and 3
            ' toward TopEdge; any other value draws nothing, though the pen is still styled.
            Select Case Direction
                Case 2
                    ' A zero-height box would collapse the bracket onto a single line, so nothing
                    ' is drawn; the left and right openings below guard on zero width instead.
                    If BottomEdge <> TopEdge Then
                        Dim LinePoints As Point() = {New Point(CInt(LeftEdge), CInt(BottomEdge)), New Point(CInt(LeftEdge), CInt(TopEdge)), New Point(CInt(RightEdge), CInt(TopEdge)), New Point(CInt(RightEdge), CInt(BottomEdge))}
                        DrawSmoothPolyline(3, LinePoints, LinePen, g)
                    End If
                Case 1
                    If LeftEdge <> RightEdge Then
                        ' Starts at the bottom-left, runs right, up the right edge and back left
                        ' along the top, leaving the left side open.
                        Dim LinePoints As Point() = {New Point(CInt(LeftEdge), CInt(BottomEdge)), New Point(CInt(RightEdge), CInt(BottomEdge)), New Point(CInt(RightEdge), CInt(TopEdge)), New Point(CInt(LeftEdge), CInt(TopEdge))}
                        DrawSmoothPolyline(3, LinePoints, LinePen, g)
                    End If
                Case 0
                    If LeftEdge <> RightEdge Then
                        ' Mirror of case 1: starts at the bottom-right and leaves the right side
                        ' open.
                        Dim LinePoints As Point() = {New Point(CInt(RightEdge), CInt(BottomEdge)), New Point(CInt(LeftEdge), CInt(BottomEdge)), New Point(CInt(LeftEdge), CInt(TopEdge)), New Point(CInt(RightEdge), CInt(TopEdge))}
                        DrawSmoothPolyline(3, LinePoints, LinePen, g)
                    End If
                Case 3
                    If BottomEdge <> TopEdge Then
                        Dim LinePoints As Point() = {New Point(CInt(LeftEdge), CInt(TopEdge)), New Point(CInt(LeftEdge), CInt(BottomEdge)), New Point(CInt(RightEdge), CInt(BottomEdge)), New Point(CInt(RightEdge), CInt(TopEdge))}
                        DrawSmoothPolyline(3, LinePoints, LinePen, g)
                    End If
            End Select
        End If
        LinePen.Dispose()
    End Sub

    ''' <summary>
    ''' Same box, guards and four bracket shapes as DrawDirectionalLine, but each point list goes
    ''' through DrawPolylineGroups together with Meta instead of DrawSmoothPolyline.
    ''' </summary>
    Friend Sub DrawMetaDirectionalLine(ByVal X1 As Integer, ByVal X2 As Integer, ByVal Y1 As Integer, ByVal Y2 As Integer, ByVal Direction As Integer, ByRef Series As LineStructure, ByRef Meta As MetaType, ByRef g As Graphics)

        Dim Points As LinePointsStructure
        Dim BoxHeight, BoxLeft, BoxTop As Integer
        Dim LinePen As New Pen(Color.Black, 1.0F)

        BoxHeight = Math.Abs(Y2 - Y1)
        Dim BoxWidth As Integer = Math.Abs(X2 - X1)
        BoxLeft = SpecialFunctions.CountCombinations(X1, X2)
        BoxTop = SpecialFunctions.CountCombinations(Y1, Y2)

        Dim LeftEdge As Single = BoxLeft
        Dim RightEdge As Single = BoxLeft + BoxWidth
        Dim BottomEdge As Single = BoxTop + BoxHeight
        Dim TopEdge As Single = BoxTop

        Points.BX1 = BoxLeft
        Points.BY1 = BoxTop
        Points.BX2 = BoxLeft + BoxWidth
        Points.BY2 = BoxTop + BoxHeight
        Points.X1 = Points.BX1
        Points.X2 = Points.BX2
        Points.Y1 = Points.BY1
        Points.Y2 = Points.BY2

        If Series.Style.Width > 0 Then
            Dim SavedWidth As Integer = Series.Style.Width
            DrawStyledLine(5, Series, Points, LinePen)
            g.SmoothingMode = SmoothingMode.AntiAlias
            Series.Style.Width = SavedWidth

            Select Case Direction
                Case 2
                    If BottomEdge <> TopEdge Then
                        Dim LinePoints As Point() = {New Point(CInt(LeftEdge), CInt(BottomEdge)), New Point(CInt(LeftEdge), CInt(TopEdge)), New Point(CInt(RightEdge), CInt(TopEdge)), New Point(CInt(RightEdge), CInt(BottomEdge))}
                        DrawPolylineGroups(3, LinePoints, LinePen, Meta, g)
                    End If
                Case 1
                    If LeftEdge <> RightEdge Then
                        Dim LinePoints As Point() = {New Point(CInt(LeftEdge), CInt(BottomEdge)), New Point(CInt(RightEdge), CInt(BottomEdge)), New Point(CInt(RightEdge), CInt(TopEdge)), New Point(CInt(LeftEdge), CInt(TopEdge))}
                        DrawPolylineGroups(3, LinePoints, LinePen, Meta, g)
                    End If
                Case 0
                    If LeftEdge <> RightEdge Then
                        Dim LinePoints As Point() = {New Point(CInt(RightEdge), CInt(BottomEdge)), New Point(CInt(LeftEdge), CInt(BottomEdge)), New Point(CInt(LeftEdge), CInt(TopEdge)), New Point(CInt(RightEdge), CInt(TopEdge))}
                        DrawPolylineGroups(3, LinePoints, LinePen, Meta, g)
                    End If
                Case 3
                    If BottomEdge <> TopEdge Then
                        Dim LinePoints As Point() = {New Point(CInt(LeftEdge), CInt(TopEdge)), New Point(CInt(LeftEdge), CInt(BottomEdge)), New Point(CInt(RightEdge), CInt(BottomEdge)), New Point(CInt(RightEdge), CInt(TopEdge))}
                        DrawPolylineGroups(3, LinePoints, LinePen, Meta, g)
                    End If
            End Select
        End If
        LinePen.Dispose()
    End Sub

    Friend Sub DrawGroupedDirectionalLine(ByVal Group As Integer, ByVal X1 As Integer, ByVal X2 As Integer, ByVal Y1 As Integer, ByVal Y2 As Integer, ByVal Direction As Integer, ByRef Groups As LineGroupsStructure, ByRef g As Graphics)
        DrawDirectionalLine(X1, X2, Y1, Y2, Direction, GetLineFormat(Group, Groups), g)
    End Sub

    ''' <summary>
    ''' In horizontal mode the x and y inputs are swapped and the direction is remapped 2→1, 1→3,
    ''' 0→2, 3→0, so a vertical-chart bracket is redrawn for the transposed axes; unknown directions
    ''' pass through unchanged.
    ''' </summary>
    Friend Sub DrawFilledDirectionalLine(ByVal Horizontal As Boolean, ByVal Group As Integer, ByVal X1 As Integer, ByVal X2 As Integer, ByVal Y1 As Integer, ByVal Y2 As Integer, ByVal Direction As Integer, ByRef Groups As LineGroupsStructure, ByRef Fill1 As FillGroupsStructure, ByRef Fill2 As FillGroupsStructure, ByRef Meta As MetaType, ByRef g As Graphics)

        Dim PlotDirection, PlotX1, PlotX2, PlotY1, PlotY2 As Integer

        If Not Horizontal Then
            PlotX1 = X1
            PlotY1 = Y1
            PlotX2 = X2
            PlotY2 = Y2
            PlotDirection = Direction
        ElseIf Horizontal Then
            PlotX1 = Y1
            PlotY1 = X1
            PlotX2 = Y2
            PlotY2 = X2
            Select Case Direction
                Case 2
                    PlotDirection = 1
                Case 1
                    PlotDirection = 3
                Case 0
                    PlotDirection = 2
                Case 3
                    PlotDirection = 0
                Case Else
                    PlotDirection = Direction
            End Select
        End If

        ' This overload supplies two fill groups to the format lookup.
        DrawMetaDirectionalLine(PlotX1, PlotX2, PlotY1, PlotY2, PlotDirection, GetLineFormat(Group, Groups, Fill1, Fill2), Meta, g)
    End Sub

    ''' <summary>
    ''' Single-fill overload with the same coordinate swap and direction remapping as the two-fill
    ''' version above.
    ''' </summary>
    Friend Sub DrawFilledDirectionalLine(ByVal Horizontal As Boolean, ByVal Group As Integer, ByVal X1 As Integer, ByVal X2 As Integer, ByVal Y1 As Integer, ByVal Y2 As Integer, ByVal Direction As Integer, ByRef Groups As LineGroupsStructure, ByRef Fills As FillGroupsStructure, ByRef Meta As MetaType, ByRef g As Graphics)

        Dim PlotDirection, PlotX1, PlotX2, PlotY1, PlotY2 As Integer

        If Not Horizontal Then
            PlotX1 = X1
            PlotY1 = Y1
            PlotX2 = X2
            PlotY2 = Y2
            PlotDirection = Direction
        ElseIf Horizontal Then
            PlotX1 = Y1
            PlotY1 = X1
            PlotX2 = Y2
            PlotY2 = X2
            Select Case Direction
                Case 2
                    PlotDirection = 1
                Case 1
                    PlotDirection = 3
                Case 0
                    PlotDirection = 2
                Case 3
                    PlotDirection = 0
                Case Else
                    PlotDirection = Direction
            End Select
        End If

        DrawMetaDirectionalLine(PlotX1, PlotX2, PlotY1, PlotY2, PlotDirection, GetLineFormat(Group, Groups, Fills), Meta, g)
    End Sub

    ''' <summary>
    ''' Draws a straight line, lengthening axis-aligned lines by Ends.AddToStart and Ends.AddToEnd;
    ''' diagonal lines are drawn between their given endpoints unchanged.
    ''' </summary>
    Friend Sub DrawLineWithEnds(ByVal LineStyle As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer, ByVal Series As LineStructure, ByVal Ends As LineAddEndsType, ByRef g As Graphics)

        Dim Points As LinePointsStructure
        Dim LinePen As New Pen(Color.Black, 1.0F)
        Dim StartX, EndX, StartY, EndY As Single

        StartX = X1
        EndX = X2
        StartY = Y1
        EndY = Y2

        ' Vertical lines start at the larger y and end at the smaller: X1=X2=30, Y1=100, Y2=40,
        ' AddToStart=5, AddToEnd=3 gives StartY=105 and EndY=37.
        If X1 = X2 Then
            If Y1 > Y2 Then
                StartY = Y1 + Ends.AddToStart
                EndY = Y2 - Ends.AddToEnd
            Else
                StartY = Y2 + Ends.AddToStart
                EndY = Y1 - Ends.AddToEnd
            End If
        ElseIf Y1 = Y2 Then
            ' Horizontal lines start at the smaller x minus AddToStart and end at the larger x
            ' plus AddToEnd, regardless of argument order.
            If X1 < X2 Then
                StartX = X1 - Ends.AddToStart
                EndX = X2 + Ends.AddToEnd
            Else
                StartX = X2 - Ends.AddToStart
                EndX = X1 + Ends.AddToEnd
            End If
        End If

        ' If any extended coordinate is negative the line is skipped entirely and the pen is only
        ' disposed.
        If StartX >= 0.0F And EndX >= 0.0F And StartY >= 0.0F And EndY >= 0.0F Then
            Points.BX1 = StartX
            Points.BY1 = StartY
            Points.BX2 = EndX
            Points.BY2 = EndY
            Points.X1 = StartX
            Points.X2 = EndX
            Points.Y1 = StartY
            Points.Y2 = EndY
            DrawStyledLine(LineStyle, Series, Points, LinePen)
            g.SmoothingMode = SmoothingMode.AntiAlias
            g.DrawLine(LinePen, StartX, StartY, EndX, EndY)
        End If
        LinePen.Dispose()
    End Sub

    ''' <summary>
    ''' Overload without a group index; the format comes from the groups structure alone.
    ''' </summary>
    Friend Sub DrawGroupedLineWithEnds(ByVal LineStyle As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer, ByVal Groups As LineGroupsStructure, ByVal Ends As LineAddEndsType, ByRef g As Graphics)
        DrawLineWithEnds(LineStyle, X1, Y1, X2, Y2, GetLineFormat(Groups), Ends, g)
    End Sub

    Friend Sub DrawGroupedLineWithEnds(ByVal Group As Integer, ByVal LineStyle As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer, ByVal Groups As LineGroupsStructure, ByVal Ends As LineAddEndsType, ByRef g As Graphics)
        DrawLineWithEnds(LineStyle, X1, Y1, X2, Y2, GetLineFormat(Group, Groups), Ends, g)
    End Sub

    ''' <summary>
    ''' The symbol overloads resolve the format through ResolveLineFormat, which also receives the
    ''' symbol groups.
    ''' </summary>
    Friend Sub DrawSymbolLineWithEnds(ByVal Group As Integer, ByVal LineStyle As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer, ByVal Groups As LineGroupsStructure, ByVal Ends As LineAddEndsType, ByVal Symbols As SymbolGroupsStructure, ByRef g As Graphics)
        DrawLineWithEnds(LineStyle, X1, Y1, X2, Y2, ResolveLineFormat(Group, Groups, Symbols), Ends, g)
    End Sub

    Friend Sub DrawSymbolLineWithEnds(ByVal LineStyle As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer, ByVal Groups As LineGroupsStructure, ByVal Ends As LineAddEndsType, ByVal Symbols As SymbolGroupsStructure, ByRef g As Graphics)
        DrawLineWithEnds(LineStyle, X1, Y1, X2, Y2, ResolveLineFormat(Groups, Symbols), Ends, g)
    End Sub

#Region " Model Building Procedures "

    ''' <summary>
    ''' Draws a fitted line y = LineType.PageWidth + LineType.PageHeight * x across the x-axis
    ''' range, clipped to the y-axis range, then converts it to pixels.
    ''' </summary>
    Friend Sub DrawRegressionLine(ByVal DependentVariable As Integer, ByVal Group As Integer, ByVal LineType As GroupAccumulator, ByVal PlotType As ScatterPlotType, ByRef g As Graphics)

        Dim MinX, MaxX, minY, maxY, X1, X2, Y1, Y2 As Double

        ' Axis(0) supplies the y range and Axis(2) the x range used for clipping.
        MinY = PlotType.Axis(0).Ref.Minimum
        MaxY = PlotType.Axis(0).Ref.Maximum
        MinX = PlotType.Axis(2).Ref.Minimum
        MaxX = PlotType.Axis(2).Ref.Maximum

        Y1 = LineType.PageWidth + LineType.PageHeight * MinX
        Y2 = LineType.PageWidth + LineType.PageHeight * MaxX

        X1 = MinX
        X2 = MaxX

        ' Each clip moves the y endpoint to the limit and solves back for x; with PageWidth=2,
        ' PageHeight=0.5, x from 0 to 100 and MaxY=40, Y2=52 becomes 40 and X2=(40-2)/0.5=76.
        If (Y2 > MaxY) Then
            Y2 = MaxY
            ' When PageHeight is zero the line is flat, so only y is clamped and x keeps its axis
            ' limit.
            If (LineType.PageHeight <> 0.0#) Then X2 = (Y2 - LineType.PageWidth) / LineType.PageHeight
        End If
        If (Y1 < MinY) Then
            Y1 = MinY
            If (LineType.PageHeight <> 0.0#) Then X1 = (Y1 - LineType.PageWidth) / LineType.PageHeight
        End If

        ' These two checks catch the opposite ends, which matter when PageHeight is negative and
        ' the line falls from left to right.
        If (Y1 > MaxY) Then
            Y1 = MaxY
            If (LineType.PageHeight <> 0.0#) Then X1 = (Y1 - LineType.PageWidth) / LineType.PageHeight
        End If

        If (Y2 < MinY) Then
            Y2 = MinY
            If (LineType.PageHeight <> 0.0#) Then X2 = (Y2 - LineType.PageWidth) / LineType.PageHeight
        End If

        Dim Lx1, Ly1, Lx2, Ly2 As Integer
        ' Data values become pixel positions through the per-axis Slope and Intercept in Meta,
        ' selected by XAxisIndex and YAxisIndex, then rounded by CInt.
        Lx1 = CInt(X1 * PlotType.Meta.Slope(PlotType.Meta.XAxisIndex) + PlotType.Meta.Intercept(PlotType.Meta.XAxisIndex))
        Lx2 = CInt(X2 * PlotType.Meta.Slope(PlotType.Meta.XAxisIndex) + PlotType.Meta.Intercept(PlotType.Meta.XAxisIndex))
        Ly1 = CInt(Y1 * PlotType.Meta.Slope(PlotType.Meta.YAxisIndex) + PlotType.Meta.Intercept(PlotType.Meta.YAxisIndex))
        Ly2 = CInt(Y2 * PlotType.Meta.Slope(PlotType.Meta.YAxisIndex) + PlotType.Meta.Intercept(PlotType.Meta.YAxisIndex))


        ' DependentVariable picks the RegLine, LinRegXY or OrthReg line format; any other value
        ' draws nothing.
        Select Case DependentVariable
            Case 0
                DrawDirectedLine(_LineDirection.Diagonal, Lx1, Ly1, Lx2, Ly2, Group, PlotType.RegLine.Line, PlotType.Symbols, g)
            Case 1
                DrawDirectedLine(_LineDirection.Diagonal, Lx1, Ly1, Lx2, Ly2, Group, PlotType.LinRegXY.Line, PlotType.Symbols, g)
            Case 2
                DrawDirectedLine(_LineDirection.Diagonal, Lx1, Ly1, Lx2, Ly2, Group, PlotType.OrthReg.Line, PlotType.Symbols, g)
        End Select
    End Sub

#End Region

End Module
End Namespace
