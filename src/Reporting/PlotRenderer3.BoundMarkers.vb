' Draws bound markers for a group sequential plot and maps grouped plot points to pixel positions,
' all from the axis settings held in a GSPlotType. Each routine unscales raw values with the axis
' Scale and LogBaseId, skips any value equal to the sentinel -1.7E+308, and turns the rest into
' pixels with ChartRenderer2.LinearValue and the axis Intercept and Slope. X values are read
' through axis 2 and Y values through axis 0. Every point array is read from index 1, so index 0
' is never used. The two marker routines share one pattern and differ only in which plot edge the
' segment reaches.
Imports System.ComponentModel

Namespace Reporting
Partial Module PlotRenderer3

    ''' <summary>
    ''' Draws a segment for each of points 1 to iPlotNum, from the point's pixel position to the
    ''' edge at iPlotXMax, pulled in by half the axis 2 line width. It runs only when iPlotNum is
    ''' above 1, and xPos and yPos need at least iPlotNum + 1 elements.
    ''' </summary>
    Public Sub DrawUpperBoundMarkers(ByVal iPlotNum As Integer, ByVal xPos() As Double, ByVal yPos() As Double, ByVal Line As LegendStructures.LineStructure, ByVal PT As GroupSequentialPlotSetup.GSPlotType, ByRef g As Graphics)
        Dim iLineExt, idWorkXmin, idWorkYmin, idWorkXmax, idWorkYmax As Integer
        Dim curxpos, curypos As Double
        Dim i As Integer

        Dim Xmin As Double = PlotFormFactory.UnscaleValue(PT.Axis(0).Ref.Minimum, PT.Axis(0).Scale, PT.Axis(0).LogBaseId)
        Dim Ymin As Double = PlotFormFactory.UnscaleValue(PT.Axis(2).Ref.Minimum, PT.Axis(2).Scale, PT.Axis(2).LogBaseId)
        Dim Xmax As Double = PlotFormFactory.UnscaleValue(PT.Axis(0).Ref.Maximum, PT.Axis(0).Scale, PT.Axis(0).LogBaseId)
        Dim Ymax As Double = PlotFormFactory.UnscaleValue(PT.Axis(2).Ref.Maximum, PT.Axis(2).Scale, PT.Axis(2).LogBaseId)

        idWorkXmin = CInt(ChartRenderer2.LinearValue(Xmin, Xmin, PT.Axis(0).Intercept, PT.Axis(0).Slope))
        idWorkXmax = CInt(ChartRenderer2.LinearValue(Xmax, Xmax, PT.Axis(0).Intercept, PT.Axis(0).Slope))
        idWorkYmin = CInt(ChartRenderer2.LinearValue(Ymin, Ymin, PT.Axis(2).Intercept, PT.Axis(2).Slope))
        idWorkYmax = CInt(ChartRenderer2.LinearValue(Ymax, Ymax, PT.Axis(2).Intercept, PT.Axis(2).Slope))
        ' Plot edges come from the axis locations in PT.Meta, each widened by its matching iExtend
        ' margin.
        Dim iPlotXMin As Integer = PT.Meta.AxisLoc(0) - PT.Meta.iExtend(0)
        Dim iPlotYMax As Integer = PT.Meta.AxisLoc(1) + PT.Meta.iExtend(1)
        Dim iPlotYMin As Integer = PT.Meta.AxisLoc(2) - PT.Meta.iExtend(3)
        Dim iPlotXMax As Integer = PT.Meta.AxisLoc(3) + PT.Meta.iExtend(2)

        ' iLineExt keeps marker ends inside the axis line. A width of 3 gives 3 / 2.0 = 1.5, which
        ' CInt rounds to even, giving 2; a width of 5 gives 2.5, which also rounds to 2.
        If PT.Axis(2).Line.Active = 0 Then
            iLineExt = 0
        Else 'Assume group 0 in UseTicks
            iLineExt = CInt(PT.Axis(2).Line.Group(0).Style.Width / 2.0)
        End If

        If iPlotNum > 1 Then
            For i = 1 To iPlotNum
                curxpos = PlotFormFactory.UnscaleValue(xPos(i), PT.Axis(2).Scale, PT.Axis(2).LogBaseId)
                curypos = PlotFormFactory.UnscaleValue(yPos(i), PT.Axis(0).Scale, PT.Axis(0).LogBaseId)
                ' Both values must differ from the sentinel, or the point is skipped and nothing
                ' is drawn for it.
                If curxpos <> -1.7E+308 And curypos <> -1.7E+308 Then
                    Dim ix1 As Single = CSng(ChartRenderer2.LinearValue(curxpos, curxpos, PT.Axis(2).Intercept, PT.Axis(2).Slope))
                    Dim iy1 As Single = CSng(ChartRenderer2.LinearValue(curypos, curypos, PT.Axis(0).Intercept, PT.Axis(0).Slope))
                    ' CInt rounds half to even, so a pixel position of 10.5 becomes 10 and 11.5
                    ' becomes 12.
                    Dim dx1 As Integer = CInt(ix1)
                    Dim dy1 As Integer = CInt(iy1)

                    ' The X test uses axis 3's Ref range while the Y test uses axis 0's. A point
                    ' below the Y minimum draws nothing.
                    If curxpos <= PT.Axis(3).Ref.Maximum AndAlso curxpos >= PT.Axis(3).Ref.Minimum Then
                        If curypos >= PT.Axis(0).Ref.Minimum Then
                            If curypos <= PT.Axis(0).Ref.Maximum Then
                                Call AxisHelper.DrawLineSegment(1, dx1, dy1, dx1, iPlotXMax - iLineExt, Line, g)
                            Else
                                ' A point above the Y maximum still gets a mark: a zero-length
                                ' segment placed at the plot edge.
                                Call AxisHelper.DrawLineSegment(1, dx1, iPlotXMax - iLineExt, dx1, iPlotXMax - iLineExt, Line, g)
                            End If
                        End If
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Mirrors DrawUpperBoundMarkers but ends each segment at iPlotYMin, moved out by half the axis
    ''' line width. The same index, array size and iPlotNum rules apply.
    ''' </summary>
    Public Sub DrawLowerBoundMarkers(ByVal iPlotNum As Integer, ByVal xPos() As Double, ByVal yPos() As Double, ByVal Line As LegendStructures.LineStructure, ByVal PT As GroupSequentialPlotSetup.GSPlotType, ByRef g As Graphics)
        Dim iLineExt, idWorkXmin, idWorkYmin, idWorkXmax, idWorkYmax As Integer
        Dim curxpos, curypos As Double
        Dim i As Integer

        Dim Xmin As Double = PlotFormFactory.UnscaleValue(PT.Axis(0).Ref.Minimum, PT.Axis(0).Scale, PT.Axis(0).LogBaseId)
        Dim Ymin As Double = PlotFormFactory.UnscaleValue(PT.Axis(2).Ref.Minimum, PT.Axis(2).Scale, PT.Axis(2).LogBaseId)
        Dim Xmax As Double = PlotFormFactory.UnscaleValue(PT.Axis(0).Ref.Maximum, PT.Axis(0).Scale, PT.Axis(0).LogBaseId)
        Dim Ymax As Double = PlotFormFactory.UnscaleValue(PT.Axis(2).Ref.Maximum, PT.Axis(2).Scale, PT.Axis(2).LogBaseId)

        idWorkXmin = CInt(ChartRenderer2.LinearValue(Xmin, Xmin, PT.Axis(0).Intercept, PT.Axis(0).Slope))
        idWorkXmax = CInt(ChartRenderer2.LinearValue(Xmax, Xmax, PT.Axis(0).Intercept, PT.Axis(0).Slope))
        idWorkYmin = CInt(ChartRenderer2.LinearValue(Ymin, Ymin, PT.Axis(2).Intercept, PT.Axis(2).Slope))
        idWorkYmax = CInt(ChartRenderer2.LinearValue(Ymax, Ymax, PT.Axis(2).Intercept, PT.Axis(2).Slope))
        Dim iPlotXMin As Integer = PT.Meta.AxisLoc(0) - PT.Meta.iExtend(0)
        Dim iPlotYMax As Integer = PT.Meta.AxisLoc(1) + PT.Meta.iExtend(1)
        Dim iPlotYMin As Integer = PT.Meta.AxisLoc(2) - PT.Meta.iExtend(3)
        Dim iPlotXMax As Integer = PT.Meta.AxisLoc(3) + PT.Meta.iExtend(2)

        If PT.Axis(2).Line.Active = 0 Then
            iLineExt = 0
        Else 'Assume group 0 in UseTicks
            iLineExt = CInt(PT.Axis(2).Line.Group(0).Style.Width / 2.0)
        End If

        If iPlotNum > 1 Then
            For i = 1 To iPlotNum
                curxpos = PlotFormFactory.UnscaleValue(xPos(i), PT.Axis(2).Scale, PT.Axis(2).LogBaseId)
                curypos = PlotFormFactory.UnscaleValue(yPos(i), PT.Axis(0).Scale, PT.Axis(0).LogBaseId)
                If curxpos <> -1.7E+308 And curypos <> -1.7E+308 Then
                    Dim ix1 As Single = CSng(ChartRenderer2.LinearValue(curxpos, curxpos, PT.Axis(2).Intercept, PT.Axis(2).Slope))
                    Dim iy1 As Single = CSng(ChartRenderer2.LinearValue(curypos, curypos, PT.Axis(0).Intercept, PT.Axis(0).Slope))
                    Dim dx1 As Integer = CInt(ix1)
                    Dim dy1 As Integer = CInt(iy1)

                    If curxpos <= PT.Axis(3).Ref.Maximum AndAlso curxpos >= PT.Axis(3).Ref.Minimum Then
                        ' Here a point above the Y maximum draws nothing, and a point below the Y
                        ' minimum gets a zero-length mark at the edge.
                        If curypos <= PT.Axis(0).Ref.Maximum Then
                            If curypos >= PT.Axis(0).Ref.Minimum Then
                                ' iLineExt is added here, whereas the upper routine subtracts it.
                                Call AxisHelper.DrawLineSegment(1, dx1, dy1, dx1, iPlotYMin + iLineExt, Line, g)
                            Else
                                Call AxisHelper.DrawLineSegment(1, dx1, iPlotYMin + iLineExt, dx1, iPlotYMin + iLineExt, Line, g)
                            End If
                        End If
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Walks points 1 to PT.PlotData.PointCount in Plot and works out each point's group number and
    ''' pixel position, using the same conversions as the marker routines. BGW is polled for
    ''' cancellation before the setup work and again every 1000 points.
    ''' </summary>
    Public Sub DrawPointsByGroup(ByVal iPlotNum As Integer, ByVal Plot() As LegendStructures.PlotArrayType, ByVal PT As GroupSequentialPlotSetup.GSPlotType, ByRef g As Graphics, ByRef BGW As BackgroundWorker)
        Dim iLineExt, iGroup, idWorkXmin, idWorkYmin, idWorkXmax, idWorkYmax As Integer
        Dim iNumGroups, iPlt As Integer
        Dim LineGroup, LineGroup1, LineGroup2, nullstructure As LegendStructures.LineGroupsStructure
        Dim curxpos, curypos As Double
        Dim i As Integer
        Dim ix1, iy1 As Single
        Dim dx1, dy1 As Integer
        iNumGroups = PT.PlotData.NumGroups
        iPlt = PT.PlotData.PointCount
        ' A plot that reports no groups is treated as having one.
        If iNumGroups < 1 Then iNumGroups = 1

        If BGW.CancellationPending Then
            Exit Sub
        End If

        Dim Xmin As Double = PlotFormFactory.UnscaleValue(PT.Axis(0).Ref.Minimum, PT.Axis(0).Scale, PT.Axis(0).LogBaseId)
        Dim Ymin As Double = PlotFormFactory.UnscaleValue(PT.Axis(2).Ref.Minimum, PT.Axis(2).Scale, PT.Axis(2).LogBaseId)
        Dim Xmax As Double = PlotFormFactory.UnscaleValue(PT.Axis(0).Ref.Maximum, PT.Axis(0).Scale, PT.Axis(0).LogBaseId)
        Dim Ymax As Double = PlotFormFactory.UnscaleValue(PT.Axis(2).Ref.Maximum, PT.Axis(2).Scale, PT.Axis(2).LogBaseId)

        idWorkXmin = CInt(ChartRenderer2.LinearValue(Xmin, Xmin, PT.Axis(0).Intercept, PT.Axis(0).Slope))
        idWorkXmax = CInt(ChartRenderer2.LinearValue(Xmax, Xmax, PT.Axis(0).Intercept, PT.Axis(0).Slope))
        idWorkYmin = CInt(ChartRenderer2.LinearValue(Ymin, Ymin, PT.Axis(2).Intercept, PT.Axis(2).Slope))
        idWorkYmax = CInt(ChartRenderer2.LinearValue(Ymax, Ymax, PT.Axis(2).Intercept, PT.Axis(2).Slope))

        iLineExt = 0
        If BGW.CancellationPending Then
            Exit Sub
        End If

        LineGroup = Nothing
        LineGroup1 = Nothing
        LineGroup2 = Nothing
        nullstructure = Nothing

        'Set include size as extension on plot range to catch all points at edges of plot
        Dim iPlotXMin As Integer = idWorkYmin - PT.Meta.iExtend(0)
        ' iPlotXMin and iPlotYMax take the axis 2 pixel limits, while iPlotYMin and iPlotXMax take
        ' axis 0's maximum and minimum, each moved by its iExtend margin.
        Dim iPlotYMax As Integer = idWorkYmax + PT.Meta.iExtend(1)
        Dim iPlotYMin As Integer = idWorkXmax - PT.Meta.iExtend(3)
        Dim iPlotXMax As Integer = idWorkXmin + PT.Meta.iExtend(2)

        For i = 1 To iPlt
            ' Checking for cancellation only every 1000th point keeps the poll cheap. With 2500
            ' points, the checks fall at points 1000 and 2000.
            If i Mod 1000 = 0 Then
                If BGW.CancellationPending Then
                    Exit Sub
                End If
            End If

            curxpos = PlotFormFactory.UnscaleValue(Plot(i).X, PT.Axis(2).Scale, PT.Axis(2).LogBaseId)
            curypos = PlotFormFactory.UnscaleValue(Plot(i).Y, PT.Axis(0).Scale, PT.Axis(0).LogBaseId)
            ' Negative group numbers are folded to positive and 0 becomes group 1, so a group of
            ' -3 maps to 3.
            iGroup = Math.Abs(Plot(i).Group)
            If iGroup = 0 Then iGroup = 1
            ' Because ix1, iy1, dx1 and dy1 are declared outside the loop, a point with a missing
            ' value leaves them holding the previous point's numbers.
            If curxpos <> -1.7E+308 And curypos <> -1.7E+308 Then
                ix1 = CSng(ChartRenderer2.LinearValue(curxpos, curxpos, PT.Axis(2).Intercept, PT.Axis(2).Slope))
                iy1 = CSng(ChartRenderer2.LinearValue(curypos, curypos, PT.Axis(0).Intercept, PT.Axis(0).Slope))
                dx1 = CInt(ix1)
                dy1 = CInt(iy1)
            End If
        Next

    End Sub

End Module
End Namespace
