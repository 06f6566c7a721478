' Computes pixel positions for a box plot's titles, axis labels, tick labels, axis lines, data
' area and legend, then draws the legend's fill and frame. LayoutAxesAndLegend first walks from
' the top margin downward and then from the left margin rightward. At each step it adds margins,
' text extents, tick lengths and half stroke widths to a running position. It stores each
' resulting coordinate in d.Meta, d.Legend and the axis labels. An outside legend takes space in
' that walk on the side its Position names, while an inside legend is placed afterwards against
' the data area. DrawLegend only reads the Left and Top that the layout leaves in d.Legend, so the
' layout must run first, with legend size, tick label sizes and data size already set.
Option Strict Off
Option Explicit On

Imports System.Math
Imports System.Drawing.Drawing2D
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks

Namespace Reporting
Partial Module LegendDrawing


    '--------------------------------------------------------------------------------------------------------------
    ' Purpose: Find the locations of the elements of the plot.
    '--------------------------------------------------------------------------------------------------------------
    Public Sub LayoutAxesAndLegend(ByRef d As BoxPlotStructure, ByRef e As Graphics)
        '--------------------------------------------------------------------------------------------------------------
        ' Dimension Variables
        Dim Y As Integer = 2
        Dim Bottom, X, Right As Integer
        Dim conAxisTop, conAxisBottom, conAxisRight, conAxisLeft As Integer

        Dim ScreenHeight As Integer
        Dim ScreenWidth As Integer
        Dim LabHt As Integer
        Dim LabWd As Integer
        ' The left and right axis labels are measured again near the end, each into its own pair
        ' of size holders, separate from the pairs used during the horizontal walk.
        Dim LeftLabHt As Integer
        Dim LeftLabWd As Integer
        Dim RightLabHt As Integer
        Dim RightLabWd As Integer
        Dim Pos As Integer
        Dim LocX As Integer
        Dim Slant As Integer
        Dim TickLen As Integer
        Dim TickMinor As Integer
        ' Index into a label's per-layout arrays (Rotation, margins, HortAlign, VertPosition); it
        ' is reread from each label before use because every label carries its own LayType.
        Dim iLayType As Integer

        ' Side indices shared by all four-element arrays here: 0 left, 1 right, 2 top, 3 bottom. Y
        ' and conAxisTop are both 2 and X and conAxisLeft both 0, so AxisLoc(Y) ends as the top
        ' edge of the data area and AxisLoc(X) as its left edge.
        Bottom = 3
        X = 0
        Right = 1
        conAxisTop = 2
        conAxisBottom = 3
        conAxisRight = 1
        conAxisLeft = 0

        '--------------------------------------------------------------------------------------------------------------
        ' Make sure that the same axis position is kept
        d.Meta.iAxisActive(conAxisTop) = d.Axis(conAxisTop).Line.Active
        d.Meta.iAxisActive(conAxisBottom) = d.Axis(conAxisBottom).Line.Active
        d.Meta.iAxisActive(conAxisLeft) = d.Axis(conAxisLeft).Line.Active
        d.Meta.iAxisActive(conAxisRight) = d.Axis(conAxisRight).Line.Active
        '--------------------------------------------------------------------------------------------------------------

        'Set up the Y axis positions.
        '-----------------------------------
        'Start with title and subtitles.
        '-----------------------------------
        d.Meta.iPlot(Y) = d.PlotData.Margin(Y)
        ' The vertical walk starts at the top page margin; iPlot(Y) keeps that start while
        ' AxisLoc(Y) is carried downward as the running position.
        d.Meta.AxisLoc(Y) = d.PlotData.Margin(Y)
        ' Each LayoutTextLine call is given the running position and the slot that receives the
        ' line's location; later steps continue from AxisLoc(Y) as it stands after these calls.
        PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(Y), d.Meta.Title1(Y), e, d.Labs.Title1(Y))
        PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(Y), d.Meta.Title2(Y), e, d.Labs.Title2(Y))
        '-----------------------------------
        ' Top Legend
        If Not d.Legend.ShowLegend = 0 And d.Legend.Inside = 0 Then
            ' Not binds tighter than And, so this runs only for a shown legend outside the data
            ' area. 0, 1, 2 are the top row and 13, 14 the top corners, which also reserve width
            ' in the horizontal pass. Example: AxisLoc 40, top margin 5, height 30, bottom margin
            ' 5 give Legend.Top 45 and AxisLoc 80.
            Select Case d.Legend.Position ' top
                Case 0, 1, 2, 13, 14
                    d.Meta.AxisLoc(Y) += d.Legend.Margin(Y)
                    d.Legend.Top = d.Meta.AxisLoc(Y)
                    d.Meta.AxisLoc(Y) += d.Legend.Height + d.Legend.Margin(Bottom)
            End Select
        End If
        '-----------------------------------
        'Top axis
        PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(Y), d.Meta.AxisLabelLoc(Y), e, d.Axis(conAxisTop).Label)
        With d.Axis(conAxisTop)
            ' Upright tick labels take their height vertically; slanted ones take width times
            ' cos(90 − |rotation|) plus half the height times sin of the same angle, so rotation
            ' −30 gives Slant 60.
            iLayType = .Ref.Label.LayType
            If .Ref.Active Then
                'Tick Slant
                If .Ref.Label.Rotation(iLayType) = 0 Then
                    d.Meta.AxisLoc(Y) += .Ref.LabHeight
                Else
                    Slant = 90 - Abs(.Ref.Label.Rotation(iLayType))
                    d.Meta.AxisLoc(Y) += .Ref.LabWidth * GeometryMath.Cosine(Slant) + .Ref.LabHeight / 2 * GeometryMath.Sine(Slant)
                End If
                ' Label margins above and below are only reserved when the tick labels are active.
                d.Meta.AxisLoc(Y) += .Ref.Label.MarginAbove(iLayType) + .Ref.Label.MarginBelow(iLayType)
            End If
        End With

        ' Major and minor tick lengths go to SpecialFunctions.Add together with DataTickLength to
        ' give the space the ticks take outside the axis line.
        TickLen = GeometryMath.GetTickLength(d.Axis(conAxisTop).TickMajor)
        TickMinor = GeometryMath.GetTickLength(d.Axis(conAxisTop).TickMinor)
        d.Meta.AxisLoc(Y) += SpecialFunctions.Add(TickLen, TickMinor, d.Axis(conAxisTop).DataTickLength)
        ' Get the width of the axis line.
        If d.Axis(conAxisTop).Line.Active Then d.Meta.AxisLoc(Y) += d.Axis(conAxisTop).Line.Group(0).Style.Width / 2
        ' Only half the stroke width is added because the line is drawn centred on AxisLineLoc.
        ' The line position is recorded before the extension, so the extension band lies between
        ' the line and the data area.
        d.Meta.AxisLineLoc(Y) = d.Meta.AxisLoc(Y)
        '-----------------------------------
        ' Add extensions.
        d.Meta.AxisLoc(Y) += d.Meta.iExtend(Bottom)
        '-----------------------------------
        ' Legend label top
        iLayType = d.Legend.Label.LayType
        ' LegendTop is derived from the data area's top edge plus the legend label margins and a
        ' font-size spacing factor; it is a separate value from Legend.Top.
        d.Meta.LegendTop = d.Meta.AxisLoc(Y) + d.Legend.Label.MarginAbove(iLayType) + d.Legend.Label.MarginBelow(iLayType)
        d.Meta.LegendTop += AxisScaling.GetSpacingFactor(d.Legend.Label.Font.Size)
        '==========================================================================================================
        d.Meta.AxisLoc(Bottom) = d.Meta.AxisLoc(Y) + d.PlotData.DataHeight
        ' AxisLoc(Bottom) is the lower data edge, DataHeight below the top edge. From here Pos
        ' walks downward, stacking the bottom side outward in mirror order: extension, line, half
        ' stroke, ticks, tick labels, axis label, legend, titles.
        Pos = d.Meta.AxisLoc(Bottom)
        Pos += d.Meta.iExtend(Y)
        ' The bottom extension comes from iExtend(Y) and the top one from iExtend(Bottom); the
        ' final legend shifts use the same pairing.
        d.Meta.AxisLineLoc(Bottom) = Pos

        'Get the width of the axis lines.
        If d.Axis(conAxisBottom).Line.Active Then Pos += d.Axis(conAxisBottom).Line.Group(0).Style.Width / 2

        ' Ticks come after the half stroke here because the stack grows outward from the data area
        ' on this side.
        TickLen = GeometryMath.GetTickLength(d.Axis(conAxisBottom).TickMajor)
        TickMinor = GeometryMath.GetTickLength(d.Axis(conAxisBottom).TickMinor)
        Pos += SpecialFunctions.Add(TickLen, TickMinor, d.Axis(conAxisBottom).DataTickLength)
        With d.Axis(conAxisBottom)
            If .Ref.Active Then
                iLayType = .Ref.Label.LayType
                'Tick Slant
                If .Ref.Label.Rotation(iLayType) = 0 Then
                    Pos += .Ref.LabHeight
                Else
                    Slant = 90 - Abs(.Ref.Label.Rotation(iLayType))
                    ' Same slanted-label extent as the top axis; because Pos is an Integer, the
                    ' fractional sum is rounded on assignment.
                    Pos += .Ref.LabWidth * GeometryMath.Cosine(Slant) + .Ref.LabHeight / 2 * GeometryMath.Sine(Slant)
                End If
                Pos += .Ref.Label.MarginAbove(iLayType) + .Ref.Label.MarginBelow(iLayType)
            End If
        End With

        ' The axis title sits outside the tick labels, so it is laid out after their extent has
        ' been added.
        PlotFormFactory.LayoutTextLine(Pos, d.Meta.AxisLabelLoc(Bottom), e, d.Axis(conAxisBottom).Label)
        '-----------------------------------
        ' Bottom Legend
        If Not d.Legend.ShowLegend = 0 And d.Legend.Inside = 0 Then
            ' 3, 4, 5 are the bottom row and 15, 16 the bottom corners; the legend takes its top
            ' margin, height and bottom margin from Pos.
            Select Case d.Legend.Position ' bottom
                Case 3, 4, 5, 15, 16
                    Pos += d.Legend.Margin(Y)
                    d.Legend.Top = Pos
                    Pos += d.Legend.Height + d.Legend.Margin(Bottom)
            End Select
        End If
        ' Stop Bottom Legend
        '-----------------------------------
        'Main title and subtitles
        '-----------------------------------
        PlotFormFactory.LayoutTextLine(Pos, d.Meta.Title1(Bottom), e, d.Labs.Title1(Bottom))
        PlotFormFactory.LayoutTextLine(Pos, d.Meta.Title2(Bottom), e, d.Labs.Title2(Bottom))

        ' iPlot(Bottom) ends after the last title, and Meta.Bottom adds the page margin, giving
        ' the total height the plot needs.
        d.Meta.iPlot(Bottom) = Pos
        d.Meta.Bottom = Pos + d.PlotData.Margin(Bottom)

        '-----------------------------------------------------------------------------------------------------------------
        'Start with title and subtitles.
        d.Meta.AxisLoc(X) = d.PlotData.Margin(X)
        ' The horizontal walk starts at the left page margin, with the left-side titles first.
        d.Meta.iPlot(X) = d.Meta.AxisLoc(X)
        PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(X), d.Meta.Title1(X), e, d.Labs.Title1(X))
        PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(X), d.Meta.Title2(X), e, d.Labs.Title2(X))

        'Left Legend Positions
        If Not d.Legend.ShowLegend = 0 And d.Legend.Inside = 0 Then
            Select Case d.Legend.Position
                ' 6, 7, 8 are the left column and 13, 15 the left corners. Only Left is set here;
                ' the vertical placement of the left column is chosen later.
                Case 6, 7, 8, 13, 15 'Left
                    d.Meta.AxisLoc(X) = d.Meta.AxisLoc(X) + d.Legend.Margin(X)
                    d.Legend.Left = d.Meta.AxisLoc(X)
                    d.Meta.AxisLoc(X) += d.Legend.Width + d.Legend.Margin(Right)
            End Select
        End If

        'Y Data Labels
        If Len(d.Axis(conAxisLeft).Label.Text) > 0 And d.Axis(conAxisLeft).Label.Active Then
            ' The left axis label is laid out only when it has text and is active. With rotation
            ' value 3, its measured height is the space it takes horizontally and AxisLabelLoc(X)
            ' is set after its upper margin; other rotations go through LayoutTextLine.
            iLayType = d.Axis(conAxisLeft).Label.LayType
            If d.Axis(conAxisLeft).Label.Rotation(iLayType) = 3 Then
                ChartRenderer2.MeasureTextLineRounded(d.Axis(conAxisLeft).Label, ScreenHeight, ScreenWidth, e)
                d.Meta.AxisLoc(X) += d.Axis(conAxisLeft).Label.MarginAbove(iLayType)
                d.Meta.AxisLabelLoc(X) = d.Meta.AxisLoc(X)
                d.Meta.AxisLoc(X) += ScreenHeight + d.Axis(conAxisLeft).Label.MarginBelow(iLayType)
            Else
                PlotFormFactory.LayoutTextLine(d.Meta.AxisLoc(X), d.Meta.AxisLabelLoc(X), e, d.Axis(conAxisLeft).Label)
            End If
        End If

        With d.Axis(conAxisLeft)
            If .Ref.Active Then
                iLayType = d.Axis(conAxisLeft).Ref.Label.LayType
                ' Horizontal extent of the left tick labels: height when turned ±90, width when
                ' upright, otherwise width·cos|r| + height/2·sin|r|. Unlike the top and bottom
                ' axes, Slant is the rotation itself, not 90 minus it.
                If .Ref.Label.Rotation(iLayType) = 90 Then
                    d.Meta.AxisLoc(X) += .Ref.LabHeight
                ElseIf .Ref.Label.Rotation(iLayType) = -90 Then
                    d.Meta.AxisLoc(X) += .Ref.LabHeight
                ElseIf .Ref.Label.Rotation(iLayType) = 0 Then
                    d.Meta.AxisLoc(X) += .Ref.LabWidth
                Else
                    Slant = Abs(.Ref.Label.Rotation(iLayType))
                    d.Meta.AxisLoc(X) += .Ref.LabWidth * GeometryMath.Cosine(Slant) + .Ref.LabHeight / 2 * GeometryMath.Sine(Slant)
                End If

                d.Meta.AxisLoc(X) += .Ref.Label.MarginAbove(iLayType) + .Ref.Label.MarginBelow(iLayType)
            End If
        End With

        TickLen = GeometryMath.GetTickLength(d.Axis(conAxisLeft).TickMajor)
        TickMinor = GeometryMath.GetTickLength(d.Axis(conAxisLeft).TickMinor)
        d.Meta.AxisLoc(X) += SpecialFunctions.Add(TickLen, TickMinor, d.Axis(conAxisLeft).DataTickLength)
        ' Get the width of the axis lines.
        If d.Axis(conAxisLeft).Line.Active Then d.Meta.AxisLoc(X) += d.Axis(conAxisLeft).Line.Group(0).Style.Width / 2
        ' The left line location is recorded before the extension, matching the top side.
        d.Meta.AxisLineLoc(X) = d.Meta.AxisLoc(X)
        ' Add Extension
        d.Meta.AxisLoc(X) += d.Meta.iExtend(X)
        ' AxisLoc(Right) is the right data edge, DataWidth beyond the left edge; from here Pos
        ' walks rightward.
        d.Meta.AxisLoc(Right) = d.Meta.AxisLoc(X) + d.PlotData.DataWidth
        Pos = d.Meta.AxisLoc(Right)
        Pos += d.Meta.iExtend(Right)
        d.Meta.AxisLineLoc(Right) = Pos

        TickLen = GeometryMath.GetTickLength(d.Axis(conAxisRight).TickMajor)
        TickMinor = GeometryMath.GetTickLength(d.Axis(conAxisRight).TickMinor)
        ' On this side the ticks are added before the half stroke; the sum is the same in either
        ' order.
        Pos += SpecialFunctions.Add(TickLen, TickMinor, d.Axis(conAxisRight).DataTickLength)
        ' Get the width of the axis line.
        If d.Axis(conAxisRight).Line.Active Then Pos += d.Axis(conAxisRight).Line.Group(0).Style.Width / 2

        With d.Axis(conAxisRight)
            If .Ref.Active Then
                iLayType = .Ref.Label.LayType
                If .Ref.Label.Rotation(iLayType) = 90 Then
                    Pos += .Ref.LabHeight
                ElseIf .Ref.Label.Rotation(iLayType) = -90 Then
                    Pos += .Ref.LabHeight
                ElseIf .Ref.Label.Rotation(iLayType) = 0 Then
                    Pos += .Ref.LabWidth
                Else
                    Slant = Abs(.Ref.Label.Rotation(iLayType))
                    Pos += .Ref.LabWidth * GeometryMath.Cosine(Slant) + .Ref.LabHeight / 2 * GeometryMath.Sine(Slant)
                End If
                Pos += .Ref.Label.MarginAbove(iLayType) + .Ref.Label.MarginBelow(iLayType)
            End If
        End With

        '==============================================================

        'X Data Labels
        If Len(d.Axis(conAxisRight).Label.Text) > 0 And d.Axis(conAxisRight).Label.Active Then
            iLayType = d.Axis(conAxisRight).Label.LayType
            ' Mirror of the left label: for rotation value 3, its measured height is reserved and
            ' AxisLabelLoc(Right) is set after its upper margin.
            If d.Axis(conAxisRight).Label.Rotation(iLayType) = 3 Then
                ChartRenderer2.MeasureTextLineRounded(d.Axis(conAxisRight).Label, LabHt, LabWd, e)
                Pos += d.Axis(conAxisRight).Label.MarginAbove(iLayType)
                d.Meta.AxisLabelLoc(Right) = Pos
                Pos += LabHt + d.Axis(conAxisRight).Label.MarginBelow(iLayType)
            Else
                PlotFormFactory.LayoutTextLine(Pos, d.Meta.AxisLabelLoc(Right), e, d.Axis(conAxisRight).Label)
            End If
        End If

        ' Right Legend
        If Not d.Legend.ShowLegend = 0 And d.Legend.Inside = 0 Then
            Select Case d.Legend.Position
                ' 9, 10, 11 are the right column and 14, 16 the right corners; Left is taken from
                ' Pos after the left margin.
                Case 9, 10, 11, 14, 16 'right
                    Pos += d.Legend.Margin(X)
                    d.Legend.Left = Pos
                    Pos += d.Legend.Width + d.Legend.Margin(Right)
            End Select
        End If

        PlotFormFactory.LayoutTextLine(Pos, d.Meta.Title1(Right), e, d.Labs.Title1(Right))
        PlotFormFactory.LayoutTextLine(Pos, d.Meta.Title2(Right), e, d.Labs.Title2(Right))
        ' Position 12 centres the legend over the data area in both directions, whatever Inside
        ' is. Example: edges 100 and 400 give 300, so a legend 120 high gets Top 100 + 90 = 190. A
        ' legend larger than the area is pinned to the top or left edge.
        If Not d.Legend.ShowLegend = 0 And d.Legend.Position = 12 Then
            LocX = Abs(d.Meta.AxisLoc(Bottom) - d.Meta.AxisLoc(Y))
            If LocX > d.Legend.Height Then
                d.Legend.Top = d.Meta.AxisLoc(Y) + (LocX - d.Legend.Height) / 2
            Else
                d.Legend.Top = d.Meta.AxisLoc(Y)
            End If
            LocX = Abs(d.Meta.AxisLoc(X) - d.Meta.AxisLoc(Right))
            If LocX > d.Legend.Width Then
                d.Legend.Left = d.Meta.AxisLoc(X) + (LocX - d.Legend.Width) / 2
            Else
                d.Legend.Left = d.Meta.AxisLoc(X)
            End If
        End If

        ' For a shown legend, the inside coordinate named by the position's side is set first. The
        ' other coordinate is then aligned along that side, and finally both are shifted by the
        ' extensions.
        If d.Legend.ShowLegend <> 0 Then
            ' Inside placement keeps the legend within the data edges by its margin; for example,
            ' the right column's Left is the right edge minus width minus right margin.
            If d.Legend.Inside = 1 Then
                Select Case d.Legend.Position
                    Case 9, 10, 11
                        d.Legend.Left = d.Meta.AxisLoc(Right) - d.Legend.Width - d.Legend.Margin(Right)
                    Case 0, 1, 2
                        d.Legend.Top = d.Meta.AxisLoc(Y) + d.Legend.Margin(Y)
                    Case 6, 7, 8
                        d.Legend.Left = d.Meta.AxisLoc(X) + d.Legend.Margin(X)
                    Case 3, 4, 5
                        d.Legend.Top = d.Meta.AxisLoc(Bottom) - d.Legend.Height - d.Legend.Margin(Bottom)
                End Select
            End If

            ' 6 and 9 are top-aligned, 7 and 10 centred vertically, 8 and 11 bottom-aligned, 0 and
            ' 3 left-aligned, 1 and 4 centred horizontally, and 2 and 5 right-aligned. Positions
            ' 12 to 16 match no case and keep the coordinates set earlier.
            Select Case d.Legend.Position
                Case 6, 9
                    If d.Legend.Inside = 0 Then
                        d.Legend.Top = d.Meta.AxisLoc(Y)
                    Else
                        d.Legend.Top = d.Meta.AxisLoc(Y) + d.Legend.Margin(Y)
                    End If
                Case 7
                    LocX = Abs(d.Meta.AxisLoc(Bottom) - d.Meta.AxisLoc(Y))
                    If LocX > d.Legend.Height Then
                        d.Legend.Top = d.Meta.AxisLoc(Y) + (LocX - d.Legend.Height) / 2
                    Else
                        d.Legend.Top = d.Meta.AxisLoc(Y)
                    End If
                Case 10
                    LocX = Abs(d.Meta.AxisLoc(Bottom) - d.Meta.AxisLoc(Y))
                    If LocX > d.Legend.Height Then
                        d.Legend.Top = d.Meta.AxisLoc(Y) + (LocX - d.Legend.Height) / 2
                    Else
                        d.Legend.Top = d.Meta.AxisLoc(Y)
                    End If
                Case 8, 11
                    If d.Legend.Inside = 0 Then
                        LocX = Abs(d.Meta.AxisLoc(Bottom) - d.Meta.AxisLoc(Y))
                        If LocX > d.Legend.Height Then
                            ' Adding the whole difference rather than half puts the legend's
                            ' bottom on AxisLoc(Bottom); with edges 100 and 400 and height 120,
                            ' Top is 280.
                            d.Legend.Top = d.Meta.AxisLoc(Y) + (LocX - d.Legend.Height)
                        Else
                            d.Legend.Top = d.Meta.AxisLoc(Y)
                        End If
                    Else
                        d.Legend.Top = d.Meta.AxisLoc(Bottom) - d.Legend.Height - d.Legend.Margin(Bottom)
                    End If
                Case 0, 3
                    If d.Legend.Inside = 0 Then
                        d.Legend.Left = d.Meta.AxisLoc(X)
                    Else
                        d.Legend.Left = d.Meta.AxisLoc(X) + d.Legend.Margin(X)
                    End If
                Case 1, 4
                    LocX = Abs(d.Meta.AxisLoc(X) - d.Meta.AxisLoc(Right))
                    If LocX > d.Legend.Width Then
                        d.Legend.Left = d.Meta.AxisLoc(X) + (LocX - d.Legend.Width) / 2
                    Else
                        d.Legend.Left = d.Meta.AxisLoc(X)
                    End If
                Case 2, 5
                    If d.Legend.Inside = 0 Then
                        LocX = Abs(d.Meta.AxisLoc(X) - d.Meta.AxisLoc(Right))
                        If LocX > d.Legend.Width Then
                            ' Adding the whole width difference puts the legend's right edge on
                            ' AxisLoc(Right).
                            d.Legend.Left = d.Meta.AxisLoc(X) + (LocX - d.Legend.Width)
                        Else
                            d.Legend.Left = d.Meta.AxisLoc(X)
                        End If
                    Else
                        d.Legend.Left = d.Meta.AxisLoc(Right) - d.Legend.Margin(Right) - d.Legend.Width
                    End If
            End Select

            ' For outside cases, AxisLoc(X) − iExtend(X) equals AxisLineLoc(X), so positions 0 and
            ' 3 line up with the left axis line; the other outside cases line up with the right,
            ' top and bottom lines the same way. Inside, the shifts carry the legend across the
            ' extension band by the same amounts.
            Select Case d.Legend.Inside
                Case 1
                    Select Case d.Legend.Position
                        Case 1
                            d.Legend.Top = d.Legend.Top - d.Meta.iExtend(Bottom)
                        Case 4
                            d.Legend.Top = d.Legend.Top + d.Meta.iExtend(Y)
                        Case 10
                            d.Legend.Left = d.Legend.Left + d.Meta.iExtend(Right)
                        Case 7
                            d.Legend.Left = d.Legend.Left - d.Meta.iExtend(X)
                        Case 0
                            d.Legend.Left = d.Legend.Left - d.Meta.iExtend(X)
                            d.Legend.Top = d.Legend.Top - d.Meta.iExtend(Bottom)
                        Case 2
                            d.Legend.Top = d.Legend.Top - d.Meta.iExtend(Bottom)
                            d.Legend.Left = d.Legend.Left + d.Meta.iExtend(Right)
                        Case 3
                            d.Legend.Left = d.Legend.Left - d.Meta.iExtend(X)
                            d.Legend.Top = d.Legend.Top + d.Meta.iExtend(Y)
                        ' Listed with no action, so these positions keep their inside placement.
                        Case 6, 8, 9
                        Case 5
                            d.Legend.Top = d.Legend.Top + d.Meta.iExtend(Y)
                            d.Legend.Left = d.Legend.Left + d.Meta.iExtend(Right)
                    End Select
                Case 0
                    Select Case d.Legend.Position
                        Case 0, 3
                            d.Legend.Left = d.Legend.Left - d.Meta.iExtend(X)
                        Case 2, 5
                            d.Legend.Left = d.Legend.Left + d.Meta.iExtend(Right)
                        Case 6, 9
                            d.Legend.Top = d.Legend.Top - d.Meta.iExtend(Bottom)
                        Case 8, 11
                            d.Legend.Top = d.Legend.Top + d.Meta.iExtend(Y)
                    End Select
            End Select
        End If

        ' Second pass for a left label with rotation value 3, run without the text and active
        ' checks. Its measured width is its extent along the data height; HortAlign 0 centres it
        ' on the top edge, 1 on the middle and 2 on the bottom edge. Example: edges 50 and 350
        ' with width 80 give 200 − 40 = 160.
        iLayType = d.Axis(conAxisLeft).Label.LayType
        If d.Axis(conAxisLeft).Label.Rotation(iLayType) = 3 Then
            ChartRenderer2.MeasureTextLineRounded(d.Axis(conAxisLeft).Label, LeftLabHt, LeftLabWd, e)
            Select Case d.Axis(conAxisLeft).Label.HortAlign(iLayType)
                Case 0
                    d.Axis(conAxisLeft).Label.VertPosition(iLayType) = d.Meta.AxisLoc(Y) - LeftLabWd / 2
                Case 1
                    d.Axis(conAxisLeft).Label.VertPosition(iLayType) = (d.Meta.AxisLoc(Y) + d.Meta.AxisLoc(Bottom)) / 2 - LeftLabWd / 2
                Case 2
                    d.Axis(conAxisLeft).Label.VertPosition(iLayType) = d.Meta.AxisLoc(Bottom) - LeftLabWd / 2
            End Select
        End If
        '--------------------------------------------------------------------------------------------------------

        iLayType = d.Axis(conAxisRight).Label.LayType
        ' Mirror of the left-label pass, positioning the right axis label along the data height.
        If d.Axis(conAxisRight).Label.Rotation(iLayType) = 3 Then
            ChartRenderer2.MeasureTextLineRounded(d.Axis(conAxisRight).Label, RightLabHt, RightLabWd, e)
            Select Case d.Axis(conAxisRight).Label.HortAlign(iLayType)
                Case 0
                    d.Axis(conAxisRight).Label.VertPosition(iLayType) = d.Meta.AxisLoc(Y) - RightLabWd / 2
                Case 1
                    d.Axis(conAxisRight).Label.VertPosition(iLayType) = (d.Meta.AxisLoc(Y) + d.Meta.AxisLoc(Bottom)) / 2 - RightLabWd / 2
                Case 2
                    d.Axis(conAxisRight).Label.VertPosition(iLayType) = d.Meta.AxisLoc(Bottom) - RightLabWd / 2
            End Select
        End If
        ' RightEdge, the total width the plot needs, is the last Pos plus the right page margin;
        ' iPlot(Right) keeps Pos without the margin.
        d.Meta.RightEdge = Pos + d.PlotData.Margin(Right)

        d.Meta.iPlot(Right) = Pos

        ' Manual offsets are applied last to whatever position resulted, even when ShowLegend is
        ' 0. A positive ShiftV moves the legend up and a positive ShiftH moves it right.
        d.Legend.Top = d.Legend.Top - d.Legend.ShiftV
        d.Legend.Left = d.Legend.Left + d.Legend.ShiftH
        ' Each axis's exact location comes from ResolveAxisOffset with its own line location
        ' first, the opposite line second, and its crossing, opposite-scale and log-base settings.
        ' Left and right axes use the intercept and slope at XAxisIndex, and top and bottom axes
        ' those at YAxisIndex. These calls need every line location, so they run after both
        ' passes.
        d.Meta.AxisExactLoc(X) = ChartRenderer2.ResolveAxisOffset(d.Axis(conAxisLeft).CrossesAxis, d.Axis(conAxisLeft).ScaleOpposite, d.Axis(conAxisLeft).LogBaseIdOpposite, d.Meta.AxisLineLoc(X), d.Meta.AxisLineLoc(Right), d.Meta.Intercept(d.Meta.XAxisIndex), d.Meta.Slope(d.Meta.XAxisIndex))
        d.Meta.AxisExactLoc(Right) = ChartRenderer2.ResolveAxisOffset(d.Axis(conAxisRight).CrossesAxis, d.Axis(conAxisRight).ScaleOpposite, d.Axis(conAxisRight).LogBaseIdOpposite, d.Meta.AxisLineLoc(Right), d.Meta.AxisLineLoc(X), d.Meta.Intercept(d.Meta.XAxisIndex), d.Meta.Slope(d.Meta.XAxisIndex))

        d.Meta.AxisExactLoc(Y) = ChartRenderer2.ResolveAxisOffset(d.Axis(conAxisTop).CrossesAxis, d.Axis(conAxisTop).ScaleOpposite, d.Axis(conAxisTop).LogBaseIdOpposite, d.Meta.AxisLineLoc(Y), d.Meta.AxisLineLoc(Bottom), d.Meta.Intercept(d.Meta.YAxisIndex), d.Meta.Slope(d.Meta.YAxisIndex))
        d.Meta.AxisExactLoc(Bottom) = ChartRenderer2.ResolveAxisOffset(d.Axis(conAxisBottom).CrossesAxis, d.Axis(conAxisBottom).ScaleOpposite, d.Axis(conAxisBottom).LogBaseIdOpposite, d.Meta.AxisLineLoc(Bottom), d.Meta.AxisLineLoc(Y), d.Meta.Intercept(d.Meta.YAxisIndex), d.Meta.Slope(d.Meta.YAxisIndex))
    End Sub

    '-------------------------------------------------------------------------------------------------------------------------
    ' Purpose: Draw the legend on the plot.
    ' This subroutine draws the legend on the plot.
    '-------------------------------------------------------------------------------------------------------------------------
    Public Sub DrawLegend(ByVal d As BoxPlotStructure, ByRef e As Graphics)
        Dim Left, Right, Bottom As Integer

        Left = d.Legend.Left
        ' Nothing is drawn unless ShowLegend is non-zero. The rectangle spans Left to Left+Width
        ' and Top to Top+Height; the fill is drawn before the frame, so the frame stays on top.
        If d.Legend.ShowLegend <> 0 Then
            Right = d.Legend.Left + d.Legend.Width
            Bottom = d.Legend.Top + d.Legend.Height
            If d.Legend.ShowFill Then _
                                      AxisHelper.FillRectangle(d.Legend.Transparency, d.Legend.Fill, Left, Right, d.Legend.Top, Bottom, e)
            If d.Legend.ShowFrame Then _
                                      AxisHelper.DrawBoxOutline(d.Legend.Frame, Left, Right, d.Legend.Top, Bottom, e)
            ' The legend titles are laid out before the DrawLegend overload with a leading 3 runs
            ' on the same d and e.
            LegendLayout.LayoutLegendTitles(3, d.Legend, e)
            DrawLegend(3, d, e)
        End If
    End Sub
End Module
End Namespace
