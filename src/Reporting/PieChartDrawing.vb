' Builds sample pie data and renders pie charts into a metafile. BuildPieData fills a
' PieChartInType with grouped rows. RenderPieChart validates those rows, scales the axes, lays out
' the legends and then draws each item in the order that SetDrawOrder and pd.Order give. For the
' slice item it calls DrawSliceGroups, which turns each row's absolute Y into a sweep angle and
' calls DrawPieSlice. The arc-extent functions and ComputeLabelLeaderPoints share one angle
' scheme: degrees on a square whose top-left corner is passed as xc, yc, measured the way GDI+
' FillPie and DrawPie measure them, with y growing downward.
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.ComponentModel
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports Reporting.LegendStructures

Namespace Reporting
''' <summary>
''' Holds no fields; every value passes through parameters and the shared GlobalSettings, so each
''' routine depends only on what its caller hands it.
''' </summary>
Module PieChartDrawing

    ''' <summary>
    ''' Fills pie with lim.NumGroups groups of lim.NumPointsPerGroup rows each and names the groups.
    ''' Only Group and Y are set here. When CurrentSheetOptions is On, each group's X and Y columns
    ''' are then reordered.
    ''' </summary>
    Public Sub BuildPieData(ByRef lim As DataLimitsType, ByRef pie As PieChartInType)
        Dim labs As LabelSubstitutesType
        Dim i As Integer, j As Integer
        Dim xmax As Double, xmin As Double
        Dim yInts As Integer
        Dim ymax As Double, ymin As Double
        Dim first As Integer
        Dim grp As Integer, k As Integer
        Dim xs() As Double, ys() As Double
        Dim k2 As Integer, k3 As Integer

        ' Labels are loaded into a local first, then stored on pie through Clone, so pie holds
        ' what Clone returns rather than the local itself.
        labs.LoadLabels()
        pie.SpInParms.Labels = CType(labs.Clone(), LabelSubstitutesType)
        pie.SpInParms.NumGroups = lim.NumGroups
        ' Row count is groups times points, for example 4 groups of 5 points gives 20 rows.
        pie.SpInParms.NumRows = lim.NumGroups * lim.NumPointsPerGroup
        ' ReDim to NumRows gives indexes 0 through NumRows, and the loops below fill 1 through
        ' NumRows, so index 0 stays unused.
        ReDim pie.XYData(pie.SpInParms.NumRows)
        xmin = lim.XMin
        xmax = lim.XMax
        ymin = lim.YMin
        ymax = lim.YMax
        j = lim.XIntsOnly
        yInts = lim.YIntsOnly
        ' GroupName follows the same 1-based rule as XYData, with index 0 left empty.
        ReDim pie.SpInParms.GroupName(lim.NumGroups)
        ' i runs across all groups as the absolute row number, so rows of group 2 continue where
        ' group 1 stopped.
        i = 0
        For grp = 1 To lim.NumGroups
            ' Each name is a string from the string table followed by the group number, so group 3
            ' ends in "3".
            pie.SpInParms.GroupName(grp) = StringTable.ReadString(62041) & grp.ToString()
            For k = 1 To lim.NumPointsPerGroup
                i = i + 1
                ' first records the absolute row where the current group begins, which the sorting
                ' step below needs to find the group's rows.
                If k = 1 Then
                    first = i
                End If
                With pie.XYData(i)
                    .Group = grp
                    ' A nonzero Custom asks PlotFormFactory.GenerateRandomValue for a value
                    ' between ymin and ymax, integer-only when YIntsOnly is nonzero. Otherwise
                    ' every row in every group gets the same equal share.
                    If lim.Custom <> 0 Then
                        .Y = PlotFormFactory.GenerateRandomValue(ymin, ymax, yInts <> 0)
                    Else
                        ' The share is CInt(100 / NumGroups). Three groups give 33, and eight
                        ' groups give CInt(12.5), which is 12 because CInt rounds halves to even.
                        .Y = CInt(100 / lim.NumGroups)
                    End If
                End With
            Next k
            ' Off leaves the group as built. On copies the group's rows out, sorts them and writes
            ' them back.
            Select Case GlobalSettings.CurrentSheetOptions
                Case GlobalSettings.GlobalSettingsRecord.Off
                Case GlobalSettings.GlobalSettingsRecord.On
                    ' Scratch arrays are 1-based to match NumPointsPerGroup, and they are resized
                    ' again for every group.
                    ReDim xs(lim.NumPointsPerGroup)
                    ReDim ys(lim.NumPointsPerGroup)
                    For k2 = 1 To lim.NumPointsPerGroup
                        ' k2 + first - 1 maps 1..NumPointsPerGroup onto the group's absolute rows.
                        ' With first = 6, k2 = 1 reads row 6.
                        xs(k2) = CDbl(pie.XYData(k2 + first - 1).X)
                        ys(k2) = CDbl(pie.XYData(k2 + first - 1).Y)
                    Next k2
                    ' X and Y are sorted as two separate arrays, so after the write-back a row's X
                    ' and Y need not come from the same original row.
                    ArraySorter.SortLeadingDoubles(lim.NumPointsPerGroup, xs)
                    ArraySorter.SortLeadingDoubles(lim.NumPointsPerGroup, ys)
                    For k3 = 1 To lim.NumPointsPerGroup
                        pie.XYData(k3 + first - 1).X = xs(k3)
                        pie.XYData(k3 + first - 1).Y = ys(k3)
                    Next k3
            End Select
        Next grp
    End Sub

    ''' <summary>
    ''' Returns the leftmost x that a pie slice reaches. The slice lies on the square whose left
    ''' edge is xc and side is dia, so the circle centre is xc + r. Each branch picks the answer
    ''' from the quadrants of the start angle and the end angle: xc when the arc crosses 180
    ''' degrees, xc + r when the slice stays right of centre, and otherwise the x of an arc end
    ''' point.
    ''' </summary>
    Public Function ArcMinX(xc As Single, yc As Single, dia As Single, theta As Single, phi As Single) As Single
        Dim r As Single
        Dim th2 As Single
        Dim x As Single
        Dim i1 As Single
        Dim v1 As Single, v2 As Single

        ' r is the circle radius. Every result is offset from xc, which is the square's left edge
        ' and not the centre.
        r = dia / 2
        ' These loops bring theta into 0..360. Each pass removes one turn, so 1000 becomes 280
        ' after two passes. Exactly 360 is left as 360.
        Do While (theta > 360)
            theta = theta - 360
        Loop
        Do While (theta < 0)
            theta = theta + 360
        Loop
        ' th2 is the end angle of the arc, wrapped the same way. When th2 ends up smaller than
        ' theta, the arc has wrapped past 360.
        th2 = theta + phi
        Do While (th2 > 360)
            th2 = th2 - 360
        Loop
        Do While (th2 < 0)
            th2 = th2 + 360
        Loop
        ' Start in the first quadrant (0 to 90, measured clockwise on screen from the positive x
        ' axis).
        If theta < 90 Then
            If th2 < 90 Then
                ' Both ends in the first quadrant with th2 > theta means the arc never reaches the
                ' left half, so the centre x is the minimum. If th2 <= theta, the arc wrapped
                ' fully around and reaches the left edge xc.
                If th2 > theta Then
                    ArcMinX = xc + r
                Else
                    ArcMinX = xc
                End If
            Else
                ' End in the second quadrant: the end point is the leftmost. With theta 30, phi
                ' 100 and r 50, th2 is 130, cos(50) * 50 is about 32.1, and the result is xc +
                ' 17.9.
                If th2 < 180 Then
                    x = 2 * System.Math.PI * (180 - th2) / 360
                    i1 = Math.Cos(x) * r
                    ArcMinX = xc + r - i1
                Else
                    If th2 < 270 Then
                        ArcMinX = xc
                    Else
                        ArcMinX = xc
                    End If
                End If
            End If
        Else
            ' Start in the second quadrant, from 90 up to 180.
            If theta < 180 Then
                If th2 < 90 Then
                    ArcMinX = xc
                Else
                    If th2 < 180 Then
                        If th2 > theta Then
                            x = 2 * System.Math.PI * (180 - th2) / 360
                            i1 = Math.Cos(x) * r
                            ArcMinX = xc + r - i1
                        Else
                            ArcMinX = xc
                        End If
                    Else
                        If th2 < 270 Then
                            ArcMinX = xc
                        Else
                            ArcMinX = xc
                        End If
                    End If
                End If
            Else
                ' Start in the third quadrant: the start point lies left of centre, at xc + r -
                ' cos(theta - 180) * r.
                If theta < 270 Then
                    If th2 < 90 Then
                        x = 2 * System.Math.PI * (theta - 180) / 360
                        i1 = Math.Cos(x) * r
                        ArcMinX = xc + r - i1
                    Else
                        ' The arc runs from the third quadrant around through 0 into the second,
                        ' so both end points lie left of centre, and the smaller of the two x
                        ' values wins.
                        If th2 < 180 Then
                            x = 2 * System.Math.PI * (theta - 180) / 360
                            i1 = Math.Cos(x) * r
                            v1 = xc + r - i1
                            x = 2 * System.Math.PI * (180 - th2) / 360
                            i1 = Math.Cos(x) * r
                            v2 = xc + r - i1
                            ' v1 is the start point's x and v2 the end point's x, and the lesser
                            ' is returned.
                            If v1 < v2 Then
                                ArcMinX = v1
                            Else
                                ArcMinX = v2
                            End If
                        Else
                            If th2 < 270 Then
                                If th2 > theta Then
                                    x = 2 * System.Math.PI * (theta - 180) / 360
                                    i1 = Math.Cos(x) * r
                                    ArcMinX = xc + r - i1
                                Else
                                    ArcMinX = xc
                                End If
                            Else
                                x = 2 * System.Math.PI * (theta - 180) / 360
                                i1 = Math.Cos(x) * r
                                ArcMinX = xc + r - i1
                            End If
                        End If
                    End If
                Else
                    ' Start in the fourth quadrant with end in the first: the arc stays right of
                    ' centre, so xc + r is returned.
                    If th2 < 90 Then
                        ArcMinX = xc + r
                    Else
                        If th2 < 180 Then
                            x = 2 * System.Math.PI * (180 - th2) / 360
                            i1 = Math.Cos(x) * r
                            ArcMinX = xc + r - i1
                        Else
                            If th2 < 270 Then
                                ArcMinX = xc
                            Else
                                ' Both ends in the fourth quadrant. A forward arc stays right of
                                ' centre, and a wrapped arc reaches the left edge.
                                If th2 > theta Then
                                    ArcMinX = xc + r
                                Else
                                    ArcMinX = xc
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' Returns the value already held in the function name, which every branch above assigns.
        Return ArcMinX
    End Function

    ''' <summary>
    ''' Returns the rightmost x a slice reaches, using the same square and angle wrapping as
    ''' ArcMinX. The full right edge xc + dia is returned when the arc crosses 0/360 degrees.
    ''' Otherwise the result is the centre xc + r or the x of an end point, xc + r + r * cos(angle).
    ''' </summary>
    Public Function GetArcMaxX(xc As Single, yc As Single, dia As Single, theta As Single, phi As Single) As Single
        Dim r As Single
        Dim th2 As Single
        Dim x As Single
        Dim i1 As Single
        Dim v1 As Single, v2 As Single

        r = dia / 2
        Do While (theta > 360)
            theta = theta - 360
        Loop
        Do While (theta < 0)
            theta = theta + 360
        Loop
        th2 = theta + phi
        Do While (th2 > 360)
            th2 = th2 - 360
        Loop
        Do While (th2 < 0)
            th2 = th2 + 360
        Loop
        ' Start in the first quadrant: the start point is the rightmost unless the arc wraps back
        ' across 0 degrees.
        If theta < 90 Then
            If th2 < 90 Then
                ' Forward arc inside the first quadrant. With theta 30, phi 40 and r 50 this gives
                ' xc + 50 + 43.3 = xc + 93.3.
                If th2 > theta Then
                    x = 2 * System.Math.PI * theta / 360
                    i1 = Math.Cos(x) * r
                    GetArcMaxX = xc + r + i1
                Else
                    GetArcMaxX = xc + dia
                End If
            Else
                If th2 < 180 Then
                    x = 2 * System.Math.PI * theta / 360
                    i1 = Math.Cos(x) * r
                    GetArcMaxX = xc + r + i1
                Else
                    If th2 < 270 Then
                        x = 2 * System.Math.PI * theta / 360
                        i1 = Math.Cos(x) * r
                        GetArcMaxX = xc + r + i1
                    Else
                        ' End in the fourth quadrant: both end points lie right of centre, so the
                        ' larger of the two x values is used.
                        x = 2 * System.Math.PI * theta / 360
                        i1 = Math.Cos(x) * r
                        v1 = xc + r + i1
                        x = 2 * System.Math.PI * (360 - th2) / 360
                        i1 = Math.Cos(x) * r
                        v2 = xc + r + i1
                        If v1 > v2 Then
                            GetArcMaxX = v1
                        Else
                            GetArcMaxX = v2
                        End If
                    End If
                End If
            End If
        Else
            ' Start in the second quadrant: an end in the first quadrant means the arc passed
            ' through 0 degrees, which reaches xc + dia.
            If theta < 180 Then
                If th2 < 90 Then
                    GetArcMaxX = xc + dia
                Else
                    If th2 < 180 Then
                        If th2 > theta Then
                            GetArcMaxX = xc + r
                        Else
                            GetArcMaxX = xc + dia
                        End If
                    Else
                        If th2 < 270 Then
                            GetArcMaxX = xc + r
                        Else
                            x = 2 * System.Math.PI * (360 - th2) / 360
                            i1 = Math.Cos(x) * r
                            GetArcMaxX = xc + r + i1
                        End If
                    End If
                End If
            Else
                ' Start in the third quadrant: ending in the first or second quadrant means
                ' crossing 0 degrees, hence xc + dia.
                If theta < 270 Then
                    If th2 < 90 Then
                        GetArcMaxX = xc + dia
                    Else
                        If th2 < 180 Then
                            GetArcMaxX = xc + dia
                        Else
                            If th2 < 270 Then
                                If th2 > theta Then
                                    GetArcMaxX = xc + r
                                Else
                                    GetArcMaxX = xc + dia
                                End If
                            Else
                                x = 2 * System.Math.PI * (360 - th2) / 360
                                i1 = Math.Cos(x) * r
                                GetArcMaxX = xc + r + i1
                            End If
                        End If
                    End If
                Else
                    ' Start in the fourth quadrant: any end before 270 degrees means the arc went
                    ' through 0 degrees.
                    If th2 < 90 Then
                        GetArcMaxX = xc + dia
                    Else
                        If th2 < 180 Then
                            GetArcMaxX = xc + dia
                        Else
                            If th2 < 270 Then
                                GetArcMaxX = xc + dia
                            Else
                                ' Both ends in the fourth quadrant: a forward arc ends at its
                                ' rightmost point at th2, and a wrapped arc covers the full right
                                ' edge.
                                If th2 > theta Then
                                    x = 2 * System.Math.PI * (360 - th2) / 360
                                    i1 = Math.Cos(x) * r
                                    GetArcMaxX = xc + r + i1
                                Else
                                    GetArcMaxX = xc + dia
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        Return GetArcMaxX

    End Function
    ''' <summary>
    ''' Returns the smallest y, the top on screen, that a slice reaches. yc is the square's top edge
    ''' and the centre y is yc + r. The arc reaching 270 degrees gives yc itself. Otherwise the
    ''' answer is the centre yc + r or an end point's yc + r - r * cos(offset from 270).
    ''' </summary>
    Public Function ArcMinY(xc As Single, yc As Single, dia As Single, theta As Single, phi As Single) As Single
        Dim r As Single
        Dim th2 As Single
        Dim x As Single
        Dim i1 As Single
        Dim v1 As Single, v2 As Single

        r = dia / 2
        Do While (theta > 360)
            theta = theta - 360
        Loop
        Do While (theta < 0)
            theta = theta + 360
        Loop
        th2 = theta + phi
        Do While (th2 > 360)
            th2 = th2 - 360
        Loop
        Do While (th2 < 0)
            th2 = th2 + 360
        Loop
        ' Start in the first quadrant: a forward arc inside it stays below centre, so yc + r is
        ' returned, and a wrapped arc reaches the top.
        If theta < 90 Then
            If th2 < 90 Then
                If th2 > theta Then
                    ArcMinY = yc + r
                Else
                    ArcMinY = yc
                End If
            Else
                If th2 < 180 Then
                    ArcMinY = yc + r
                Else
                    ' End in the third quadrant: the end point is the highest. For th2 240 and r
                    ' 50, cos(30) * 50 is 43.3, giving yc + 6.7.
                    If th2 < 270 Then
                        x = 2 * System.Math.PI * (270 - th2) / 360
                        i1 = Math.Cos(x) * r
                        ArcMinY = yc + r - i1
                    Else
                        ArcMinY = yc
                    End If
                End If
            End If
        Else
            If theta < 180 Then
                If th2 < 90 Then
                    ArcMinY = yc
                Else
                    If th2 < 180 Then
                        If th2 > theta Then
                            ArcMinY = yc + r
                        Else
                            ArcMinY = yc
                        End If
                    Else
                        If th2 < 270 Then
                            x = 2 * System.Math.PI * (270 - th2) / 360
                            i1 = Math.Cos(x) * r
                            ArcMinY = yc + r - i1
                        Else
                            ArcMinY = yc
                        End If
                    End If
                End If
            Else
                ' Start in the third quadrant: ending in the first, second or fourth quadrant
                ' means passing 270 degrees, so the top edge yc is reached.
                If theta < 270 Then
                    If th2 < 90 Then
                        ArcMinY = yc
                    Else
                        If th2 < 180 Then
                            ArcMinY = yc
                        Else
                            If th2 < 270 Then
                                If th2 > theta Then
                                    x = 2 * System.Math.PI * (270 - th2) / 360
                                    i1 = Math.Cos(x) * r
                                    ArcMinY = yc + r - i1
                                Else
                                    ArcMinY = yc
                                End If
                            Else
                                ArcMinY = yc
                            End If
                        End If
                    End If
                Else
                    ' Start in the fourth quadrant: the start point is above centre, and its
                    ' height depends on theta - 270.
                    If th2 < 90 Then
                        x = 2 * System.Math.PI * (theta - 270) / 360
                        i1 = Math.Cos(x) * r
                        ArcMinY = yc + r - i1
                    Else
                        If th2 < 180 Then
                            x = 2 * System.Math.PI * (theta - 270) / 360
                            i1 = Math.Cos(x) * r
                            ArcMinY = yc + r - i1
                        Else
                            ' End in the third quadrant after wrapping: both end points are above
                            ' centre, and the smaller y is kept.
                            If th2 < 270 Then
                                x = 2 * System.Math.PI * (270 - th2) / 360
                                i1 = Math.Cos(x) * r
                                v1 = yc + r - i1
                                x = 2 * System.Math.PI * (theta - 270) / 360
                                i1 = Math.Cos(x) * r
                                v2 = yc + r - i1
                                If v1 < v2 Then
                                    ArcMinY = v1
                                Else
                                    ArcMinY = v2
                                End If
                            Else
                                If th2 > theta Then
                                    x = 2 * System.Math.PI * (theta - 270) / 360
                                    i1 = Math.Cos(x) * r
                                    ArcMinY = yc + r - i1
                                Else
                                    ArcMinY = yc
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        Return ArcMinY

    End Function
    ''' <summary>
    ''' Returns the largest y, the bottom on screen, that a slice reaches. Every result is built
    ''' from yc, r and dia, where yc is the square's top edge. The arc reaching 90 degrees gives yc
    ''' + dia. Otherwise the answer is the centre yc + r or an end point's yc + r + r * cos(offset
    ''' from 90).
    ''' </summary>
    Public Function ArcMaxX(xc As Single, yc As Single, dia As Single, theta As Single, phi As Single) As Single
        Dim r As Single
        Dim th2 As Single
        Dim x As Single
        Dim i1 As Single
        Dim v1 As Single, v2 As Single

        r = dia / 2
        Do While (theta > 360)
            theta = theta - 360
        Loop
        Do While (theta < 0)
            theta = theta + 360
        Loop
        th2 = theta + phi
        Do While (th2 > 360)
            th2 = th2 - 360
        Loop
        Do While (th2 < 0)
            th2 = th2 + 360
        Loop
        ' Start in the first quadrant: any end at or past 90 degrees reaches the bottom, yc + dia.
        If theta < 90 Then
            If th2 < 90 Then
                If th2 > theta Then
                    ' Forward arc inside the first quadrant. With theta 10, phi 50 and r 50, the
                    ' end at 60 degrees gives yc + 50 + 43.3.
                    x = 2 * System.Math.PI * (90 - th2) / 360
                    i1 = Math.Cos(x) * r
                    ArcMaxX = yc + r + i1
                Else
                    ArcMaxX = yc + dia
                End If
            Else
                If th2 < 180 Then
                    ArcMaxX = yc + dia
                Else
                    If th2 < 270 Then
                        ArcMaxX = yc + dia
                    Else
                        ArcMaxX = yc + dia
                    End If
                End If
            End If
        Else
            ' Start in the second quadrant, end in the first: the arc wrapped through 0 degrees
            ' without reaching 90 again, so the lower of the two end points is returned.
            If theta < 180 Then
                If th2 < 90 Then
                    x = 2 * System.Math.PI * (90 - th2) / 360
                    i1 = Math.Cos(x) * r
                    v1 = yc + r + i1
                    x = 2 * System.Math.PI * (theta - 90) / 360
                    i1 = Math.Cos(x) * r
                    v2 = yc + r + i1
                    If v1 > v2 Then
                        ArcMaxX = v1
                    Else
                        ArcMaxX = v2
                    End If
                Else
                    If th2 < 180 Then
                        If th2 > theta Then
                            x = 2 * System.Math.PI * (theta - 90) / 360
                            i1 = Math.Cos(x) * r
                            ArcMaxX = yc + r + i1
                        Else
                            ArcMaxX = yc + dia
                        End If
                    Else
                        If th2 < 270 Then
                            x = 2 * System.Math.PI * (theta - 90) / 360
                            i1 = Math.Cos(x) * r
                            ArcMaxX = yc + r + i1
                        Else
                            x = 2 * System.Math.PI * (theta - 90) / 360
                            i1 = Math.Cos(x) * r
                            ArcMaxX = yc + r + i1
                        End If
                    End If
                End If
            Else
                ' Start in the third quadrant: only an end in the first quadrant leaves an end
                ' point below centre.
                If theta < 270 Then
                    If th2 < 90 Then
                        x = 2 * System.Math.PI * (90 - th2) / 360
                        i1 = Math.Cos(x) * r
                        ArcMaxX = yc + r + i1
                    Else
                        If th2 < 180 Then
                            ArcMaxX = yc + dia
                        Else
                            If th2 < 270 Then
                                If th2 > theta Then
                                    ArcMaxX = yc + r
                                Else
                                    ArcMaxX = yc + dia
                                End If
                            Else
                                ArcMaxX = yc + r
                            End If
                        End If
                    End If
                Else
                    ' Start in the fourth quadrant: an end in the first quadrant gives that end
                    ' point's y, and ends in the second or third quadrant pass 90 degrees.
                    If th2 < 90 Then
                        x = 2 * System.Math.PI * (90 - th2) / 360
                        i1 = Math.Cos(x) * r
                        ArcMaxX = yc + r + i1
                    Else
                        If th2 < 180 Then
                            ArcMaxX = yc + dia
                        Else
                            If th2 < 270 Then
                                ArcMaxX = yc + dia
                            Else
                                If th2 > theta Then
                                    ArcMaxX = yc + r
                                Else
                                    ArcMaxX = yc + dia
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        Return ArcMaxX

    End Function

    ''' <summary>
    ''' Draws one pie slice for group cgrp as a filled and/or outlined wedge. The size comes from
    ''' the plot's scale factor and the group's slice-size value, and the wedge is pushed outward
    ''' along its middle angle by the group's offset value. PlaceSliceLabel repeats the same size
    ''' and offset arithmetic, so the two must be changed together.
    ''' </summary>
    Public Sub DrawPieSlice(pd As PieChartType, cgrp As Integer, xc As Single, yc As Single, theta As Single, phi As Single, ByRef gr As Graphics)
        Dim radius As Single
        Dim itick As Integer
        Dim yc2 As Integer, yc3 As Integer
        Dim dia2 As Single
        Dim rsz As Single
        Dim ang As Single
        Dim xoff As Single
        Dim yoff As Single
        Dim xmin As Single, ymin As Single, ymax As Single
        Dim xmax2 As Single, xmin2 As Single, ymax2 As Single, ymin2 As Single
        Dim v1 As Single
        Dim dia As Single
        Dim x2 As Integer
        Dim f As FillFormatStructure
        Dim b As Brush
        Dim lf As LineStructure
        Dim p As System.Drawing.Pen

        x2 = 1
        If pd.PlotData.ShowSliceFill <> 0 Then
            ' Fill and border formats are chosen per group. IsColorBar is cleared on the local
            ' copies before the brushes are built.
            f = AxisHelper.SelectFillFormat(cgrp, pd.SliceFill)
            f.Fill.IsColorBar = False
        End If
        If pd.PlotData.ShowSliceBorder <> 0 Then
            lf = AxisHelper.GetLineFormat(cgrp, pd.SliceBorder.Line)
            lf.Fill.IsColorBar = False
        End If
        radius = 1.1
        itick = 5
        yc2 = 18
        yc3 = 54
        ' dia2 first holds the 0.012 factor applied to the slice-size value. Further down it is
        ' reused as the drawn diameter.
        dia2 = 0.012
        ymax = 2
        If f.Fill.BrushType = 2 Then
            If f.Fill.GradientType = 7 Then
                x2 = 0
            End If
        End If
        'Compute radius of pie
        dia = RosePlotRenderer.GetSmallScaleFactor(pd.PlotData.DataWidth, pd.PlotData.DataHeight)
        ' Base radius is the scale factor times DefaultSymbolRadius times 1.1. For example, factor
        ' 1 and radius 10 give 11.
        rsz = dia * GlobalSettings.DefaultSymbolRadius * radius
        ' When the selected group's ValueType is 1, group 0's value is used for every slice.
        ' Otherwise the group's own value is used. The index comes from AxisHelper.GroupNum.
        If pd.SliceSize.Group(AxisHelper.GroupNum(cgrp, pd.SliceSize.NumGroups)).ValueType = 1 Then
            v1 = pd.SliceSize.Group(0).Value
        Else
            v1 = pd.SliceSize.Group(AxisHelper.GroupNum(cgrp, pd.SliceSize.NumGroups)).Value
        End If
        ' A positive size value scales the radius: 11 * 100 * 0.012 is 13.2. A zero or negative
        ' value falls back to DefaultSymbolRadius unscaled.
        If v1 > 0 Then
            rsz = rsz * v1 * dia2
            ymax = ymax * v1 * dia2
        Else
            rsz = GlobalSettings.DefaultSymbolRadius
        End If
        ' Guarantees a positive radius, so the later diameter is never zero or negative.
        If rsz <= 0 Then
            rsz = 1
        End If
        ' The drawn diameter further down is this diameter times 30. With rsz 13.2 that is 26.4 *
        ' 30 = 792.
        dia = rsz + rsz
        xmin = xc - rsz
        ymin = yc - rsz
        ' ang is the slice's middle angle negated and wrapped into 0..360. Pairing it with a
        ' subtracted yoff below moves the slice outward on a y-down screen. For theta 0 and phi 90
        ' the middle is 45, ang is 315, and the square moves right and down.
        ang = 360 - (theta + ((phi) / 2))
        If ang > 360 Then
            Do While (ang > 360)
                ang = ang - 360
            Loop
        End If
        If ang < 0 Then
            Do While (ang < 0)
                ang = ang + 360
            Loop
        End If
        ' Converted from degrees to radians for Math.Cos and Math.Sin.
        ang = ang * 2 * Math.PI / 360
        ' The offset value follows the same group-0 override rule as the size value.
        If pd.SliceOffset.Group(AxisHelper.GroupNum(cgrp, pd.SliceOffset.NumGroups)).ValueType = 1 Then
            xoff = pd.SliceOffset.Group(0).Value * Math.Cos(ang)
            yoff = pd.SliceOffset.Group(0).Value * Math.Sin(ang)
        Else
            xoff = pd.SliceOffset.Group(AxisHelper.GroupNum(cgrp, pd.SliceOffset.NumGroups)).Value * Math.Cos(ang)
            yoff = pd.SliceOffset.Group(AxisHelper.GroupNum(cgrp, pd.SliceOffset.NumGroups)).Value * Math.Sin(ang)
        End If
        dia2 = dia * 30
        ' The bounding square is centred on xc, yc and shifted by the offset. FillPie and DrawPie
        ' both use this square, so fill and outline stay aligned.
        xmin = xc - dia2 / 2 + xoff
        ymin = yc - dia2 / 2 - yoff
        'Add Slice Fill
        If pd.PlotData.ShowSliceFill <> 0 Then
            ' The fill brush's bounds span the whole circle, so a gradient is laid out over the
            ' full pie rather than the wedge.
            f.Fill.Bounds.Height = dia2
            f.Fill.Bounds.Width = dia2
            f.Fill.Bounds.X = xmin
            f.Fill.Bounds.Y = ymin
            ' CreateFillBrush sets b through its last argument. The alpha comes from the
            ' transparency percentage.
            PlotRenderer3.CreateFillBrush(PlotFormFactory.PercentToAlpha(f.Transparency), 1, f.Fill, b)
            gr.SmoothingMode = SmoothingMode.AntiAlias
            gr.FillPie(b, xmin, ymin, dia2, dia2, theta, phi)
        End If
        'Add Outline
        If pd.PlotData.ShowSliceBorder <> 0 Then
            ' Border bounds stay the full square except for BrushType 2 with a GradientType other
            ' than 7, which uses the wedge's own extents.
            If lf.Fill.BrushType = 2 Then
                If lf.Fill.GradientType = 7 Then
                    lf.Fill.Bounds.Height = dia2
                    lf.Fill.Bounds.Width = dia2
                    lf.Fill.Bounds.X = xmin
                    lf.Fill.Bounds.Y = ymin
                Else
                    ' The four arc functions give, in order: the leftmost x, the rightmost x, the
                    ' lowest point (largest y) and the top (smallest y). The variable names do not
                    ' follow these meanings, but the width and height computed from them do.
                    xmax2 = ArcMinX(xmin, ymin, dia2, theta, phi)
                    xmin2 = GetArcMaxX(xmin, ymin, dia2, theta, phi)
                    ymax2 = ArcMaxX(xmin, ymin, dia2, theta, phi)
                    ymin2 = ArcMinY(xmin, ymin, dia2, theta, phi)
                    ' Height is bottom minus top and width is right minus left. A slice from 30 to
                    ' 70 degrees with r 50 on square corner (0, 0) gives a left edge of 50 at the
                    ' centre and a right edge of 93.3.
                    lf.Fill.Bounds.Height = ymax2 - ymin2
                    lf.Fill.Bounds.Width = xmin2 - xmax2
                    lf.Fill.Bounds.X = xmax2
                    lf.Fill.Bounds.Y = ymin2
                End If
            Else
                lf.Fill.Bounds.Height = dia2
                lf.Fill.Bounds.Width = dia2
                lf.Fill.Bounds.X = xmin
                lf.Fill.Bounds.Y = ymin
            End If
            ' The fill brush is released before b is reused for the border brush.
            If b IsNot Nothing Then b.Dispose()
            PlotRenderer3.CreateFillBrush(PlotFormFactory.PercentToAlpha(lf.Transparency), 1, lf.Fill, b)
            ' The pen is built on the border brush, so a gradient border follows the bounds set
            ' above. The dash pattern is applied before drawing.
            p = New System.Drawing.Pen(b, lf.Style.Width)
            PlotRenderer3.ApplyDashPattern(lf.Style.Pattern.PatternChoice, p)
            Using p
                gr.DrawPie(p, xmin, ymin, dia2, dia2, theta, phi)
            End Using
        End If
        ' Releases whichever brush b holds last: the border brush if one was made, otherwise the
        ' fill brush.
        If b IsNot Nothing Then b.Dispose()

    End Sub

    ''' <summary>
    ''' Computes label and leader-line points for one slice without drawing. It repeats
    ''' DrawPieSlice's radius, diameter and offset arithmetic, so the label follows the same shifted
    ''' square, then delegates to ComputeLabelLeaderPoints. plocx and plocy are Integer but are
    ''' passed to Single ByRef parameters, so the label position is converted back and rounded to
    ''' whole units on return.
    ''' </summary>
    Public Sub PlaceSliceLabel(pd As PieChartType, cgrp As Integer, xc As Single, yc As Single, theta As Single, phi As Single, ByRef gr As Graphics, ByRef plocx As Integer, ByRef plocy As Integer, vShift As Single, hShift As Single, iter As Integer, i2 As Integer, ByRef txtX1 As Single, ByRef txtY1 As Single, ByRef txtX2 As Single, ByRef txtY2 As Single, ByVal ln As ZENDEZO.Enums._LineStartType)
        Dim radius As Single
        Dim dia2 As Single
        Dim rsz As Single
        Dim ang As Single
        Dim xoff As Single
        Dim yoff As Single
        Dim xmin As Single, ymin As Single, ymax As Single
        Dim v1 As Single
        Dim dia As Single

        'Compute radius of pie
        radius = 1.1
        dia2 = 0.012
        ' Same sizing as DrawPieSlice: scale factor, times DefaultSymbolRadius, times 1.1, times
        ' the slice-size value, times 0.012.
        dia = RosePlotRenderer.GetSmallScaleFactor(pd.PlotData.DataWidth, pd.PlotData.DataHeight)
        rsz = dia * GlobalSettings.DefaultSymbolRadius * radius
        If pd.SliceSize.Group(AxisHelper.GroupNum(cgrp, pd.SliceSize.NumGroups)).ValueType = 1 Then
            v1 = pd.SliceSize.Group(0).Value
        Else
            v1 = pd.SliceSize.Group(AxisHelper.GroupNum(cgrp, pd.SliceSize.NumGroups)).Value
        End If
        If v1 > 0 Then
            rsz = rsz * v1 * dia2
            ymax = ymax * v1 * dia2
        Else
            rsz = GlobalSettings.DefaultSymbolRadius
        End If
        If rsz <= 0 Then
            rsz = 1
        End If
        dia = rsz + rsz
        xmin = xc - rsz
        ymin = yc - rsz
        ang = 360 - (theta + ((phi) / 2))
        If ang > 360 Then
            Do While (ang > 360)
                ang = ang - 360
            Loop
        End If
        If ang < 0 Then
            Do While (ang < 0)
                ang = ang + 360
            Loop
        End If
        ang = ang * 2 * Math.PI / 360
        If pd.SliceOffset.Group(AxisHelper.GroupNum(cgrp, pd.SliceOffset.NumGroups)).ValueType = 1 Then
            xoff = pd.SliceOffset.Group(0).Value * Math.Cos(ang)
            yoff = pd.SliceOffset.Group(0).Value * Math.Sin(ang)
        Else
            xoff = pd.SliceOffset.Group(AxisHelper.GroupNum(cgrp, pd.SliceOffset.NumGroups)).Value * Math.Cos(ang)
            yoff = pd.SliceOffset.Group(AxisHelper.GroupNum(cgrp, pd.SliceOffset.NumGroups)).Value * Math.Sin(ang)
        End If
        ' The diameter times 30 matches the drawn slice. Without this, labels would sit against a
        ' circle of a different size.
        dia2 = dia * 30
        xmin = xc - dia2 / 2 + xoff
        ymin = yc - dia2 / 2 - yoff
        ' i2 is passed as the orientation, and iter as an extra outward distance. The function's
        ' return value is not used here.
        ComputeLabelLeaderPoints(xmin, ymin, dia2, theta, phi, vShift, hShift, plocx, plocy, iter, i2, txtX1, txtY1, txtX2, txtY2, ln)
    End Sub

    ''' <summary>
    ''' Places a slice label and its leader line. th is the slice's middle angle. For orientation 0
    ''' or 2 the label point lies on a circle of radius r + gap + iter around the centre (xc + r, yc
    ''' + r), then is shifted by v6 and v7. For other orientations it lies at r + iter and is
    ''' shifted by terms built from hShift and vShift. txtX, txtY receive the unshifted point, and
    ''' txtX2, txtY2 the inner end of the leader.
    ''' </summary>
    Public Function ComputeLabelLeaderPoints(xc As Single, yc As Single, dia As Single, theta As Single, phi As Single, vShift As Single, hShift As Single, ByRef xtxt As Single, ByRef ytxt As Single, iter As Integer, orientation As Integer, ByRef txtX As Single, ByRef txtY As Single, ByRef txtX2 As Single, ByRef txtY2 As Single, ByVal ln As ZENDEZO.Enums._LineStartType) As Single
        Dim r As Single
        Dim th As Single
        Dim rad As Single
        Dim x As Single, y As Single
        Dim i2 As Single, i3 As Single, i4 As Single
        Dim v2 As Single, v3 As Single, v4 As Single, v5 As Single
        Dim y2 As Single, v6 As Single, v7 As Single
        Dim i1, xmult As Single
        Dim x1chg As Single, y1chg As Single

        ' xc, yc is the top-left of the slice's square, so every point below adds r to reach the
        ' centre.
        r = dia / 2
        Do While (theta > 360)
            theta = theta - 360
        Loop
        Do While (theta < 0)
            theta = theta + 360
        Loop
        ' The middle angle is wrapped the same way as in the arc functions. Theta 350 with phi 40
        ' gives 370, which becomes 10.
        th = theta + phi / 2
        Do While (th > 360)
            th = th - 360
        Loop
        Do While (th < 0)
            th = th + 360
        Loop
        ' Orientations 0 and 2 share the gap-table layout. Every other value uses the rotated
        ' layout under Case Else.
        Select Case orientation
            Case 0, 2
                ' v6 and v7 are subtracted from the label point and are interpolated by angle. At
                ' th 30, v6 is 0 and v7 is hShift * 15 / 90, which is 3 for an hShift of 18.
                If th < 45 Then
                    v6 = 0
                    v7 = (hShift) * (45 - th) / 90
                ElseIf th < 135 Then
                    v6 = vShift * (th - 45) / 90
                    v7 = 0
                ElseIf th < 225 Then
                    v6 = vShift
                    v7 = hShift * (th - 135) / 90
                ElseIf th < 315 Then
                    v6 = vShift * (315 - th) / 90
                    v7 = hShift
                Else
                    v6 = 0
                    v7 = hShift * (1 - (th - 315) / 90)
                End If

                'Now compute for each 15 degree increment.
                v2 = 5
                ' Divisors for the gap i1 per 15-degree band: hShift near 0 and 180 degrees, and
                ' the capped vShift near 90 and 270 degrees.
                v3 = 5
                v4 = 9
                y = 9
                y2 = 10
                v5 = 12
                xmult = vShift
                ' vShift is capped at 120 before it feeds the gap, so a very large vShift cannot
                ' push labels arbitrarily far.
                If xmult > 120 Then xmult = 120
                ' Example: th 30 falls in the under-45 band, so i1 is hShift / 9, which is 2 for
                ' an hShift of 18.
                If (th < 15) Then
                    i1 = (hShift) / v3
                ElseIf (th < 30) Then
                    i1 = (hShift) / v2
                ElseIf (th < 45) Then
                    i1 = (hShift) / v4
                ElseIf (th < 60) Then
                    i1 = (xmult) / v5
                ElseIf (th < 75) Then
                    i1 = (xmult) / y
                ElseIf (th < 90) Then
                    i1 = (xmult) / y2
                ElseIf (th < 105) Then
                    i1 = (xmult) / y2
                ElseIf (th < 120) Then
                    i1 = (xmult) / y
                ElseIf (th < 135) Then
                    i1 = (xmult) / v5
                ElseIf (th < 150) Then
                    i1 = (hShift) / v4
                ElseIf (th < 165) Then
                    i1 = (hShift) / v2
                ElseIf (th < 180) Then
                    i1 = (hShift) / v3
                ElseIf (th < 195) Then
                    i1 = (hShift) / v3
                ElseIf (th < 210) Then
                    i1 = (hShift) / v2
                ElseIf (th < 225) Then
                    i1 = (hShift) / v4
                ElseIf th < 240 Then
                    i1 = xmult / (v5 + 1)
                ElseIf th < 255 Then
                    i1 = xmult / y
                ElseIf th < 270 Then
                    i1 = xmult / y2
                ElseIf th < 285 Then
                    i1 = xmult / y2
                ElseIf th < 300 Then
                    i1 = xmult / y
                ElseIf th < 315 Then
                    i1 = xmult / (v5 + 1)
                ElseIf th < 330 Then
                    i1 = hShift / v4
                ElseIf th < 345 Then
                    i1 = hShift / v2
                Else
                    i1 = hShift / v3
                End If
                ' Each quadrant writes cos and sin as cosines of angles within the quadrant. The
                ' result is centre + R * (cos th, sin th) with R = r + i1 + iter. For th 120 and R
                ' 60, x is centre - 30 and y is centre + 52, below-left on screen.
                If th < 90 Then
                    x = 2 * System.Math.PI * (th) / 360
                    i2 = Math.Cos(x) * (r + i1 + iter)
                    xtxt = xc + r + i2
                    x = 2 * System.Math.PI * (90 - th) / 360
                    i2 = Math.Cos(x) * (r + i1 + iter)
                    ytxt = yc + r + i2

                ElseIf th < 180 Then
                    x = 2 * System.Math.PI * (180 - th) / 360
                    i2 = Math.Cos(x) * (r + i1 + iter)
                    xtxt = xc + r - i2
                    x = 2 * System.Math.PI * (th - 90) / 360
                    i2 = Math.Cos(x) * (r + i1 + iter)
                    ytxt = yc + r + i2

                ElseIf th < 270 Then
                    x = 2 * System.Math.PI * (th - 180) / 360
                    i2 = Math.Cos(x) * (r + i1 + iter)
                    xtxt = xc + r - i2
                    x = 2 * System.Math.PI * (270 - th) / 360
                    i2 = Math.Cos(x) * (r + i1 + iter)
                    ytxt = yc + r - i2
                Else
                    x = 2 * System.Math.PI * (360 - th) / 360
                    i2 = Math.Cos(x) * (r + i1 + iter)
                    xtxt = xc + r + i2
                    x = 2 * System.Math.PI * (th - 270) / 360
                    i2 = Math.Cos(x) * (r + i1 + iter)
                    ytxt = yc + r - i2
                End If

                ' The unshifted point is kept for the leader-line end before xtxt and ytxt are
                ' shifted to the text position.
                txtX = xtxt
                txtY = ytxt
                ' Shifts by the angle-interpolated v6 and v7 computed above.
                xtxt = xtxt - v6
                ytxt = ytxt - v7
            ' Rotated layout: the point sits at radius r + iter without the gap table. i3, i4,
            ' y1chg and x1chg move the text origin by amounts that scale with hShift and vShift
            ' through the sine and cosine of the quadrant angle.
            Case Else
                ' rad and x are the same angle here. rad feeds the shifts and x the circle point.
                If th < 90 Then
                    rad = 2 * System.Math.PI * (th) / 360
                    x = 2 * System.Math.PI * (th) / 360
                    i2 = Math.Cos(x) * (r + iter)
                    i3 = 0.5 * hShift * Math.Sin(rad)
                    xtxt = xc + r + i2 + i3
                    txtX = xc + r + i2
                    x = 2 * System.Math.PI * (90 - th) / 360
                    i2 = Math.Cos(x) * (r + iter)
                    y1chg = 0.5 * hShift * (1 - Math.Cos(rad))
                    ' The text is raised by half of hShift, then lowered by y1chg, which grows
                    ' from 0 at the quadrant start as 1 - cos(rad).
                    ytxt = yc + r + i2 - (hShift) / 2 + y1chg
                    txtY = yc + r + i2
                ElseIf th < 180 Then
                    rad = 2 * System.Math.PI * (180 - th) / 360
                    x = 2 * System.Math.PI * (180 - th) / 360
                    i2 = Math.Cos(x) * (r + iter)
                    i3 = 0.5 * hShift * Math.Sin(rad)
                    i4 = vShift * Math.Cos(rad)
                    ' On the left half, vShift * cos is also subtracted from x, which moves the
                    ' text origin further left as the angle nears 180 degrees.
                    xtxt = xc + r - i2 - i3 - i4
                    txtX = xc + r - i2
                    x = 2 * System.Math.PI * (th - 90) / 360
                    i2 = Math.Cos(x) * (r + iter)
                    y1chg = 0.5 * hShift * (1 - Math.Cos(rad))
                    x1chg = vShift * Math.Sin(rad)
                    ytxt = yc + r + i2 - (hShift) / 2 + y1chg + x1chg
                    txtY = yc + r + i2

                ElseIf th < 270 Then
                    rad = 2 * System.Math.PI * (th - 180) / 360
                    x = 2 * System.Math.PI * (th - 180) / 360
                    i2 = Math.Cos(x) * (r + iter)
                    i3 = 0.5 * hShift * Math.Sin(rad)
                    i4 = vShift * Math.Cos(rad)
                    xtxt = xc + r - i2 + i3 - i4
                    txtX = xc + r - i2
                    x = 2 * System.Math.PI * (270 - th) / 360
                    i2 = Math.Cos(x) * (r + iter)
                    y1chg = 0.5 * hShift * (1 - Math.Cos(rad))
                    x1chg = vShift * Math.Sin(rad)
                    ytxt = yc + r - i2 - (hShift) / 2 + y1chg - x1chg
                    txtY = yc + r - i2
                Else
                    rad = 2 * System.Math.PI * (360 - th) / 360
                    x = 2 * System.Math.PI * (360 - th) / 360
                    i2 = Math.Cos(x) * (r + iter)
                    i3 = 0.5 * hShift * Math.Sin(rad)
                    xtxt = xc + r + i2 - i3
                    txtX = xc + r + i2
                    x = 2 * System.Math.PI * (th - 270) / 360
                    i2 = Math.Cos(x) * (r + iter)
                    y1chg = 0.5 * hShift * (1 - Math.Cos(rad))
                    ytxt = yc + r - i2 - (hShift) / 2 + y1chg
                    txtY = yc + r - i2
                End If
        End Select

        ' The inner leader point lies on the rim (r) when ln is Edge, and at 70 percent of the
        ' radius otherwise.
        Dim backup As Single
        If ln = ZENDEZO.Enums._LineStartType.Edge Then
            backup = r
        Else
            backup = r * 0.7
        End If

        ' Same quadrant decomposition as above with radius backup, giving centre + backup * (cos
        ' th, sin th).
        If th < 90 Then
            x = 2 * System.Math.PI * (th) / 360
            i2 = Math.Cos(x) * backup
            txtX2 = xc + r + i2
            x = 2 * System.Math.PI * (90 - th) / 360
            i2 = Math.Cos(x) * backup
            txtY2 = yc + r + i2
        ElseIf th < 180 Then
            x = 2 * System.Math.PI * (180 - th) / 360
            i2 = Math.Cos(x) * backup
            txtX2 = xc + r - i2
            x = 2 * System.Math.PI * (th - 90) / 360
            i2 = Math.Cos(x) * backup
            txtY2 = yc + r + i2
        ElseIf th < 270 Then
            x = 2 * System.Math.PI * (th - 180) / 360
            i2 = Math.Cos(x) * backup
            txtX2 = xc + r - i2
            x = 2 * System.Math.PI * (270 - th) / 360
            i2 = Math.Cos(x) * backup
            txtY2 = yc + r - i2
        Else
            x = 2 * System.Math.PI * (360 - th) / 360
            i2 = Math.Cos(x) * backup
            txtX2 = xc + r + i2
            x = 2 * System.Math.PI * (th - 270) / 360
            i2 = Math.Cos(x) * backup
            txtY2 = yc + r - i2
        End If

    End Function

    ''' <summary>
    ''' Draws one shape from a SliceStructure by sp.Shape.Value: 3 draws nothing, 1 a circle, 0 a
    ''' four-sided polygon rotated 45, and 2 a pie wedge. Each shape fills first and adds a border
    ''' only when BorderWidth is positive. Sizes come from sp.Radius scaled by PcntSize, with
    ''' DefaultSymbolRadius used when PcntSize is not positive.
    ''' </summary>
    Public Sub DrawSliceShape(sp As SliceStructure, xc As Single, yc As Single, theta As Single, phi As Single, ByRef gr As Graphics)
        Dim radius As Single
        Dim dia As Single
        Dim x2 As Integer
        Dim x As Single, y As Single
        Dim p As System.Drawing.Pen
        Dim f1 As FillStructure
        Dim f2 As FillStructure
        Dim b As Brush
        Dim myRect As RectangleF
        Dim scale As Single
        Dim nsides As Integer
        Dim rotation As Integer
        Dim ratio2 As Single
        Dim points() As PointF
        Dim wd As Integer
        Dim itick As Integer
        Dim y2a As Integer, y3a As Integer
        Dim ticklen As Single
        Dim x1 As Single
        Dim pieDia As Single
        Dim y2 As Single, y3 As Single

        ' Any value outside 0 to 3 matches no Case and draws nothing.
        Select Case sp.Shape.Value
            Case 3
            ' Circle: the radius is Radius times PcntSize percent. Radius 10 with PcntSize 150
            ' gives 15 and a 30-wide ellipse.
            Case 1
                'This is a circle
                f1 = sp.Fill.Clone
                ' Fill and border colours are cloned, so clearing IsColorBar and setting Bounds
                ' does not touch sp.
                f1.IsColorBar = False
                f2 = sp.BorderColor.Clone
                f2.IsColorBar = False
                radius = sp.Radius
                If sp.PcntSize > 0 Then
                    radius = radius * sp.PcntSize * 0.01
                Else
                    radius = GlobalSettings.DefaultSymbolRadius
                End If
                If radius <= 0 Then
                    radius = 1
                End If
                ' The bounding square is centred on xc, yc. The fill bounds use the same square so
                ' gradients cover the whole ellipse.
                dia = radius + radius
                x = xc - radius
                y = yc - radius
                f1.Bounds.Height = dia
                f1.Bounds.Width = dia
                f1.Bounds.X = x
                f1.Bounds.Y = y
                ' x2 is passed as CreateFillBrush's second argument. It is 0 only for BrushType 2
                ' with GradientType 7.
                x2 = 1
                If f1.BrushType = 2 Then
                    If f1.GradientType = 7 Then
                        x2 = 0
                    End If
                End If
                PlotRenderer3.CreateFillBrush(PlotFormFactory.PercentToAlpha(sp.FillTransparency), x2, f1, b)
                gr.SmoothingMode = SmoothingMode.AntiAlias
                myRect = New RectangleF(x, y, dia, dia)
                gr.FillEllipse(b, myRect)
                ' The fill brush is released before b receives the border brush. The pen is
                ' disposed in Finally even if drawing throws.
                If sp.BorderWidth > 0 Then
                    b.Dispose()
                    PlotRenderer3.CreateFillBrush(PlotFormFactory.PercentToAlpha(sp.BorderColorTransparency), x2, f2, b)
                    p = New System.Drawing.Pen(b, sp.BorderWidth)
                    Try
                        gr.DrawEllipse(p, myRect)
                    Finally
                        If p IsNot Nothing Then p.Dispose()
                    End Try
                End If
                ' Disposes the border brush when one was made, otherwise the fill brush.
                b.Dispose()
            ' Polygon: CenterFlag is set on both cloned fills before their brushes are built.
            Case 0
                x2 = 1
                f1 = sp.Fill.Clone
                f1.CenterFlag = 1
                f1.IsColorBar = False
                f2 = sp.BorderColor.Clone
                f2.CenterFlag = 1
                f2.IsColorBar = False
                scale = 1
                nsides = 4
                rotation = 45
                ratio2 = 0.013
                ' The 1.3 assignment overrides the 1 set above, so the polygon radius is Radius
                ' times 1.3 before the percentage is applied.
                scale = 1.3
                ' Here x2 becomes 0 for GradientType 2, unlike the circle case, which tests 7.
                If f1.BrushType = 2 Then
                    If f1.GradientType = 2 Then
                        x2 = 0
                    End If
                End If
                ' Radius 10 with PcntSize 100 gives 13 after the 1.3 scale.
                radius = sp.Radius * scale
                If sp.PcntSize > 0 Then
                    radius = radius * sp.PcntSize * 0.01
                Else
                    radius = GlobalSettings.DefaultSymbolRadius
                End If
                If radius <= 0 Then
                    radius = 1
                End If
                dia = radius + radius
                x = xc - radius
                y = yc - radius
                f1.Bounds.Height = dia
                f1.Bounds.Width = dia
                f1.Bounds.X = x
                f1.Bounds.Y = y
                PlotRenderer3.CreateFillBrush(PlotFormFactory.PercentToAlpha(sp.FillTransparency), x2, f1, b)
                gr.SmoothingMode = SmoothingMode.AntiAlias
                ' Vertices come from BuildPolygonPoints with 4 sides and rotation 45, centred on
                ' xc, yc at this radius. The same array is used for fill and outline.
                PlotRenderer3.BuildPolygonPoints(nsides, rotation, radius, xc, yc, points)
                gr.FillPolygon(b, points)
                If sp.BorderWidth > 0 Then
                    b.Dispose()
                    PlotRenderer3.CreateFillBrush(PlotFormFactory.PercentToAlpha(sp.BorderColorTransparency), x2, f2, b)
                    p = New System.Drawing.Pen(b, sp.BorderWidth)
                    Try
                        gr.DrawPolygon(p, points)
                    Finally
                        If p IsNot Nothing Then p.Dispose()
                    End Try
                End If
                b.Dispose()
            ' Wedge: the brush flag is always passed as 1 here, whatever the gradient type.
            Case 2
                'This is a slice
                wd = 1
                f1 = sp.Fill.Clone
                f1.IsColorBar = False
                f2 = sp.BorderColor.Clone
                f2.IsColorBar = False
                ' The wedge uses 1.1 times Radius and a 0.012 factor on PcntSize. Radius 10 with
                ' PcntSize 100 gives 13.2.
                scale = 1.1
                itick = 5
                y2a = 18
                y3a = 54
                ticklen = 0.012
                x1 = 2
                If f1.BrushType = 2 Then
                    If f1.GradientType = 7 Then
                        wd = 0
                    End If
                End If
                radius = sp.Radius * scale
                If sp.PcntSize > 0 Then
                    ' x1 is scaled with the same factor, from 2 to 2.4 at PcntSize 100.
                    radius = radius * sp.PcntSize * ticklen
                    x1 = x1 * sp.PcntSize * ticklen
                Else
                    radius = GlobalSettings.DefaultSymbolRadius
                End If
                If radius <= 0 Then
                    radius = 1
                End If
                dia = radius + radius
                x = xc - radius
                y = yc - radius
                f1.Bounds.Height = dia
                f1.Bounds.Width = dia
                f1.Bounds.X = x
                f1.Bounds.Y = y
                PlotRenderer3.CreateFillBrush(PlotFormFactory.PercentToAlpha(sp.FillTransparency), 1, f1, b)
                gr.SmoothingMode = SmoothingMode.AntiAlias
                ' The wedge is drawn 1.3 times the computed diameter: 26.4 becomes 34.32.
                pieDia = dia * 1.3
                ' The wedge's square is placed three quarters of its diameter left of xc and half
                ' above yc, so it is not centred on xc, yc horizontally.
                y2 = xc - 3 * pieDia / 4
                y3 = yc - pieDia / 2
                gr.FillPie(b, y2, y3, pieDia, pieDia, theta, phi)
                ' The border wedge uses the same square and angles as the fill so the outline
                ' matches.
                If sp.BorderWidth > 0 Then
                    b.Dispose()
                    PlotRenderer3.CreateFillBrush(PlotFormFactory.PercentToAlpha(sp.BorderColorTransparency), 1, f2, b)
                    p = New System.Drawing.Pen(b, sp.BorderWidth)
                    Try
                        gr.DrawPie(p, y2, y3, pieDia, pieDia, theta, phi)
                    Finally
                        If p IsNot Nothing Then p.Dispose()
                    End Try
                End If
                ' Releases the last brush created in this case.
                b.Dispose()
        End Select

    End Sub

    ''' <summary>
    ''' Renders a whole pie chart into a metafile named by pie.SpInParms.MetaFileName. It sets up
    ''' metadata, validates rows into a local xydata array, sets axis data ranges, fills template
    ''' text, lays out legends and the plot area, computes axis slopes, draws axes, and then draws
    ''' each item in order. bgWork is polled throughout. Cancellations after template text is filled
    ''' jump to RestoreLabels so that text is always restored.
    ''' </summary>
    Public Sub RenderPieChart(ByRef pie As PieChartInType, ByRef pd As PieChartType, ByRef bgWork As System.ComponentModel.BackgroundWorker)
        Dim do_item() As Integer
        Dim num_items As Integer
        Dim ok0 As Boolean
        Dim m As Double
        Dim ok As Boolean
        Dim n As Double

        ' Allocates the two-slot slope, intercept, min and max arrays and picks the X and Y
        ' indexes before anything reads them.
        InitPlotMeta(pd.Meta, pd.PlotData)

        'Load drawing parameters
        If PathHelper.IsEmptyName(pie.SpInParms.MetaFileName) <> 0 Then
            ' A file name is generated only when the stored one is empty, so an existing name is
            ' reused.
            PathHelper.NewMetaFileName(pie.SpInParms.MetaFileName)
        End If

        ' pd keeps the metafile name so later code can find the output.
        pd.MFName = pie.SpInParms.MetaFileName
        Using mf As System.Drawing.Imaging.Metafile = PlotFormFactory.CreateMetafile(pd.MFName)

            ' Exit Sub inside Using still disposes what the Using blocks own. No template text has
            ' been filled yet, so no restore is needed.
            If IsNothing(mf) Then Exit Sub

            ' All measuring and drawing goes through this Graphics on the metafile, and it is
            ' disposed when the block ends, including on GoTo out of it.
            Using cg As Graphics = System.Drawing.Graphics.FromImage(mf)

                cg.SmoothingMode = SmoothingMode.AntiAlias

                cg.TextRenderingHint = GlobalSettings.ResultPrecision

                ' Axis labels are set from the labels BuildPieData stored.
                AxisHelper.ApplyAxisLabels(pd.Axis, pie.SpInParms.Labels)

                'Populate Legend Labels values with axis values
                pd.LegendLabelsValues.LabelFormat.VarNo = pie.SpInParms.Labels.YVarNo
                ' The value and percent legend lists format their numbers like the Y variable, so
                ' both copy the Y label's number, type, value label and format.
                pd.LegendLabelsValues.LabelFormat.VarDataType = pie.SpInParms.Labels.YVarDataType
                pd.LegendLabelsValues.LabelFormat.VarValueLabel = pie.SpInParms.Labels.YVarValueLabel
                pd.LegendLabelsValues.LabelFormat.VarFormat = pie.SpInParms.Labels.YVarFormat

                pd.LegendLabelsPercents.LabelFormat.VarNo = pie.SpInParms.Labels.YVarNo
                pd.LegendLabelsPercents.LabelFormat.VarDataType = pie.SpInParms.Labels.YVarDataType
                pd.LegendLabelsPercents.LabelFormat.VarValueLabel = pie.SpInParms.Labels.YVarValueLabel
                pd.LegendLabelsPercents.LabelFormat.VarFormat = pie.SpInParms.Labels.YVarFormat

                ' Axes 2 and 3 form the X pair and axes 0 and 1 the Y pair. The parameters are
                ' loaded in the order 2, 3, 0, 1.
                PlotFormFactory.SyncOppositeAxes(pd.Axis(2), pd.Axis(0))
                PlotFormFactory.SyncOppositeAxes(pd.Axis(3), pd.Axis(1))
                AxisScaling.LoadAxisParams(2, pd.Axis(2))
                AxisScaling.LoadAxisParams(3, pd.Axis(3))
                AxisScaling.LoadAxisParams(0, pd.Axis(0))
                AxisScaling.LoadAxisParams(1, pd.Axis(1))

                'Load slice data
                pd.PlotData.NumGroups = pie.SpInParms.NumGroups
                ' SliceText has at least indexes 0 to 100, growing to NumGroups when there are
                ' more groups. Names are copied from index 1.
                If pd.PlotData.NumGroups > 100 Then
                    ReDim pd.SliceText(pd.PlotData.NumGroups)
                Else
                    ReDim pd.SliceText(100)
                End If
                ' Copies group names 1..NumGroups. GroupName must have at least that many entries.
                For i1 As Integer = 1 To pd.PlotData.NumGroups
                    pd.SliceText(i1) = pie.SpInParms.GroupName(i1)
                Next i1

                ' npts counts rows that pass validation, and xydata holds only those rows, packed
                ' from index 1.
                Dim npts As Integer : npts = 0
                Dim xydata() As PieArrayType
                ReDim xydata(pie.SpInParms.NumRows)
                Dim x, y As Double
                Dim w, z As Double
                Dim xscale, yscale As Integer
                Dim xmin, xmax, ymin, ymax As Double
                ' Scale types of axis 2 and axis 0 drive the validation of X and Y.
                xscale = pd.Axis(2).Scale
                yscale = pd.Axis(0).Scale
                z = pd.Axis(3).Ref.MinPlot
                y = pd.Axis(0).Ref.MinPlot
                w = pd.Axis(3).Ref.MaxPlot
                x = pd.Axis(0).Ref.MaxPlot
                ' Extremes start at opposite ends of the Double range so the first valid row sets
                ' all four.
                xmin = 1.0E+308
                xmax = -1.0E+308
                ymin = 1.0E+308
                ymax = -1.0E+308

                ' Each row's X and Y are checked against the full Double range under their axis
                ' scale. m and n receive the checked values.
                For j0 As Integer = 1 To pie.SpInParms.NumRows
                    PlotRenderer3.ValidateBoundedValue(pie.XYData(j0).X, xscale, -1.0E+308, 1.0E+308, m, ok0)
                    ' Only Y's result ok decides whether a row is kept. X's result ok0 is not
                    ' consulted, and m is stored either way.
                    PlotRenderer3.ValidateBoundedValue(pie.XYData(j0).Y, yscale, -1.0E+308, 1.0E+308, n, ok)
                    ' A kept row is copied to the next packed slot and widens the running min and
                    ' max.
                    If ok Then
                        npts = npts + 1   'There is enough valid data to draw a slice
                        xydata(npts).X = m
                        xydata(npts).Y = n
                        xydata(npts).Group = pie.XYData(j0).Group
                        If m > xmax Then
                            xmax = m
                        End If
                        If m < xmin Then
                            xmin = m
                        End If
                        If n > ymax Then
                            ymax = n
                        End If
                        If n < ymin Then
                            ymin = n
                        End If
                    End If
                Next j0

                ' With no valid rows, the ranges become one unit wide from the last m and n. With
                ' zero rows both stay 0, so the ranges are 0..1.
                If npts = 0 Then
                    xmin = m
                    xmax = m + 1.0
                    ymin = n
                    ymax = n + 1.0
                End If
                ' Both axes of each pair get the same data range: 2 and 3 from X, 0 and 1 from Y.
                pd.Axis(2).Ref.DataMax = xmax
                pd.Axis(2).Ref.DataMin = xmin
                pd.Axis(3).Ref.DataMax = xmax
                pd.Axis(3).Ref.DataMin = xmin
                pd.Axis(0).Ref.DataMax = ymax
                pd.Axis(0).Ref.DataMin = ymin
                pd.Axis(1).Ref.DataMax = ymax
                pd.Axis(1).Ref.DataMin = ymin
                'Return to calling program if user requested a cancel
                If bgWork.CancellationPending Then Exit Sub

                'Reallocate XYData to save bytes.
                ReDim Preserve xydata(npts)

                ' From here on pd.PlotData.N is the count of valid rows, and DrawSliceGroups loops
                ' exactly that many times.
                AxisScaling.SetAxisLines(pd)
                pd.PlotData.N = npts
                pd.PlotData.LogScale(pd.PlotData.iX) = pd.Axis(2).Scale
                pd.PlotData.LogScale(pd.PlotData.iY) = pd.Axis(0).Scale

                'Compute slice limits
                PlotFormFactory.ApplyAxisScale(pd.Axis(2), pd.Axis(3), xmin, xmax, False)
                ' Y limits are applied to axes 0 and 1 just as the X limits are applied to axes 2
                ' and 3.
                PlotFormFactory.ApplyAxisScale(pd.Axis(0), pd.Axis(1), ymin, ymax, False)

                'Load Axis variables into axis arrays for labeling. 
                PlotRenderer3.FillTemplateText(pd.Axis(2).Label, pie.SpInParms)
                ' Template text in axis labels, titles, comments and legend labels is filled from
                ' SpInParms. Every item filled here is restored under RestoreLabels.
                PlotRenderer3.FillTemplateText(pd.Axis(3).Label, pie.SpInParms)
                PlotRenderer3.FillTemplateText(pd.Axis(0).Label, pie.SpInParms)
                PlotRenderer3.FillTemplateText(pd.Axis(1).Label, pie.SpInParms)

                PlotRenderer3.FillTemplateText(pd.Labs.Title1(2), pie.SpInParms)
                PlotRenderer3.FillTemplateText(pd.Labs.Title2(2), pie.SpInParms)
                PlotRenderer3.FillTemplateText(pd.Labs.Title1(3), pie.SpInParms)
                PlotRenderer3.FillTemplateText(pd.Labs.Title2(3), pie.SpInParms)
                PlotRenderer3.FillTemplateText(pd.Labs.Title1(0), pie.SpInParms)
                PlotRenderer3.FillTemplateText(pd.Labs.Title2(0), pie.SpInParms)
                PlotRenderer3.FillTemplateText(pd.Labs.Title1(1), pie.SpInParms)
                PlotRenderer3.FillTemplateText(pd.Labs.Title2(1), pie.SpInParms)

                ' Comments are 1-based up to NumComments.
                For i2 As Integer = 1 To pd.Labs.NumComments
                    PlotRenderer3.FillTemplateText(pd.Labs.Comments(i2), pie.SpInParms)
                Next i2

                PlotRenderer3.FillTemplateText(pd.Legend.Label, pie.SpInParms)
                PlotRenderer3.FillTemplateText(pd.Legend.Label2, pie.SpInParms)

                'Return to calling program if user requested a cancel
                If bgWork.CancellationPending Then GoTo RestoreLabels

                ' Ranges are computed for all four axes before the minimum and maximum are copied
                ' into pd.Meta.
                PlotRenderer3.ComputeAxisRange(pd.Axis(0))
                PlotRenderer3.ComputeAxisRange(pd.Axis(1))
                PlotRenderer3.ComputeAxisRange(pd.Axis(2))
                PlotRenderer3.ComputeAxisRange(pd.Axis(3))

                'Update pd.Meta.
                pd.Meta.Max(pd.Meta.XAxisIndex) = pd.Axis(2).Ref.Maximum
                ' Meta's X and Y slots, chosen by InitPlotMeta's orientation, take the ranges of
                ' axis 2 and axis 0.
                pd.Meta.Min(pd.Meta.XAxisIndex) = pd.Axis(2).Ref.Minimum
                pd.Meta.Max(pd.Meta.YAxisIndex) = pd.Axis(0).Ref.Maximum
                pd.Meta.Min(pd.Meta.YAxisIndex) = pd.Axis(0).Ref.Minimum

                ' sect is passed empty to every MeasureAxisLabels call.
                Dim sect As String : sect = ""
                AxisScaling.MeasureAxisLabels(pd.Axis(0), sect, cg)
                AxisScaling.MeasureAxisLabels(pd.Axis(1), sect, cg)
                AxisScaling.MeasureAxisLabels(pd.Axis(3), sect, cg)
                AxisScaling.MeasureAxisLabels(pd.Axis(2), sect, cg)

                ' Extra line data is built from the grid line settings of both directions before
                ' layout.
                PlotFormFactory.BuildExtraLines(pd.NumExtraLines, pd.ExtraLines, pd.ExtraLineAddEnds, pd.GridLine1(0), pd.GridLine2(0), pd.GridLine1(1), pd.GridLine2(1))

                'Compute Legend parameters
                LegendLayout.UpdateLegendVisibility(pd.PlotData.NumGroups, pd.Legend)
                ' Legend titles are laid out before the legend entries are measured.
                LegendLayout.LayoutLegendTitles(1, pd.Legend, cg)
                ' The legend is processed twice. Between the passes its Entry array is resized to
                ' NumEntries plus 10 spare slots, and pass 2 then runs on that array.
                LegendLayout.DrawPieLegend(1, pd, cg)
                ' ReDim without Preserve clears any entries left from earlier.
                ReDim pd.Legend.Entry(pd.Legend.NumEntries + 10)
                ' Pass 2 runs on the freshly sized array.
                LegendLayout.DrawPieLegend(2, pd, cg)

                'Compute Legend Labels content
                LegendLayout.DrawPieLegendLabels(xydata, 1, pd, cg)  'Labels
                ' The three label lists follow the same two-pass pattern: pass 1 on each, resize
                ' each Entry array, then pass 2.
                LegendLayout.DrawPieLegendValues(xydata, 1, pd, cg)  'Values
                LegendLayout.DrawPieLegendPercents(xydata, 1, pd, cg)  'Percents
                ' Each list's Entry array is sized to its own NumEntries + 10.
                ReDim pd.LegendLabelsOut.Entry(pd.LegendLabelsOut.NumEntries + 10)
                ' The value list uses the number format copied from the Y variable above.
                ReDim pd.LegendLabelsValues.Entry(pd.LegendLabelsValues.NumEntries + 10)
                ReDim pd.LegendLabelsPercents.Entry(pd.LegendLabelsPercents.NumEntries + 10)
                LegendLayout.DrawPieLegendLabels(xydata, 2, pd, cg)  'Labels
                LegendLayout.DrawPieLegendValues(xydata, 2, pd, cg)  'Values
                LegendLayout.DrawPieLegendPercents(xydata, 2, pd, cg)  'Percents

                'Adjust plot region for legend
                LegendLayout.FitLegendLayout(pd.PlotData.DataWidth, pd.PlotData.DataHeight, pd.Legend)

                'Return to calling program if user requested a cancel
                If bgWork.CancellationPending Then GoTo RestoreLabels

                'Add Background Colors
                ChartRenderer2.LayoutPieChart(pd, cg)
                ' The background fill and frame cover from 0 to RightEdge and from 0 to Bottom,
                ' which are only known after LayoutPieChart.
                If pd.PlotData.ShowBackgroundFill <> 0 Then
                    AxisHelper.FillRectangle(pd.PlotData.BackgroundTransparency, pd.PlotData.BackgroundFill, 0, pd.Meta.RightEdge, 0, pd.Meta.Bottom, cg)
                End If
                If pd.PlotData.ShowBackgroundFrame <> 0 Then
                    AxisHelper.DrawBoxOutline(pd.PlotData.BackgroundFrame, 0, pd.Meta.RightEdge, 0, pd.Meta.Bottom, cg)
                End If

                'Add Interior Fill
                Dim i As Integer
                ' The interior rectangle is pushed outward by iExtend on each side, so it covers
                ' the extended part of the axes.
                Dim j, k As Integer
                Dim l As Integer
                'Need to adjust scaling for extended part of axis
                i = pd.Meta.AxisLoc(0) - pd.Meta.iExtend(0)
                ' The indexes pair up as: AxisLoc(0) with iExtend(0), AxisLoc(1) with iExtend(1),
                ' AxisLoc(2) with iExtend(3), and AxisLoc(3) with iExtend(2).
                j = pd.Meta.AxisLoc(1) + pd.Meta.iExtend(1)
                k = pd.Meta.AxisLoc(2) - pd.Meta.iExtend(3)
                l = pd.Meta.AxisLoc(3) + pd.Meta.iExtend(2)
                ' The interior is filled only when ShowInteriorFill is nonzero.
                If pd.PlotData.ShowInteriorFill <> 0 Then
                    AxisHelper.FillRectangle(pd.PlotData.InteriorTransparency, pd.PlotData.InteriorFill, i, j, k, l, cg)
                End If

                'Compute Slope and Intercept variables.
                ChartRenderer2.ComputeSlopeIntercept(pd.Meta.Min(pd.Meta.YAxisIndex), pd.Meta.Max(pd.Meta.YAxisIndex), pd.Meta.AxisLoc(3), pd.Meta.AxisLoc(2), pd.Meta.Intercept(pd.Meta.YAxisIndex), pd.Meta.Slope(pd.Meta.YAxisIndex))  'Y Axis
                ' The X mapping uses AxisLoc(0) and AxisLoc(1), while the Y mapping above passes
                ' AxisLoc(3) before AxisLoc(2).
                ChartRenderer2.ComputeSlopeIntercept(pd.Meta.Min(pd.Meta.XAxisIndex), pd.Meta.Max(pd.Meta.XAxisIndex), pd.Meta.AxisLoc(0), pd.Meta.AxisLoc(1), pd.Meta.Intercept(pd.Meta.XAxisIndex), pd.Meta.Slope(pd.Meta.XAxisIndex))  'X Axis

                ' Axes 2 and 3 share the X slope and intercept, and axes 0 and 1 share Y's.
                ' DrawSliceGroups reads them from axes 0 and 2.
                pd.Axis(3).Intercept = pd.Meta.Intercept(pd.Meta.XAxisIndex)
                pd.Axis(3).Slope = pd.Meta.Slope(pd.Meta.XAxisIndex)

                ' Axis 2 is the one DrawSliceGroups and DrawExtraSymbols use to map X values.
                pd.Axis(2).Intercept = pd.Meta.Intercept(pd.Meta.XAxisIndex)
                pd.Axis(2).Slope = pd.Meta.Slope(pd.Meta.XAxisIndex)
                pd.Axis(0).Intercept = pd.Meta.Intercept(pd.Meta.YAxisIndex)
                pd.Axis(0).Slope = pd.Meta.Slope(pd.Meta.YAxisIndex)
                pd.Axis(1).Intercept = pd.Meta.Intercept(pd.Meta.YAxisIndex)
                pd.Axis(1).Slope = pd.Meta.Slope(pd.Meta.YAxisIndex)

                'Return to calling program if user requested a cancel
                If bgWork.CancellationPending Then GoTo RestoreLabels

                'Draw Axes
                AxisHelper.DrawAxis(-1, pd.Axis(0), pd.Meta, cg)
                ' All four axes are drawn before any item, so slices and annotations are painted
                ' over them.
                AxisHelper.DrawAxis(-1, pd.Axis(1), pd.Meta, cg)
                AxisHelper.DrawAxis(-1, pd.Axis(2), pd.Meta, cg)
                AxisHelper.DrawAxis(-1, pd.Axis(3), pd.Meta, cg)

                'Determine order in which to execute items
                SetDrawOrder(num_items, do_item)

                ' Items are drawn for j2 from 0 to pd.NumOrder. pd.Order maps each step to an
                ' index into do_item. Codes 9 and up in the On table match no Case and draw
                ' nothing.
                For j2 As Integer = 0 To pd.NumOrder

                    'Check if user canceled the process.  If so, gracefully terminate thread.
                    If bgWork.CancellationPending Then GoTo RestoreLabels

                    'Draw item
                    Select Case do_item(pd.Order(j2))

                        ' Each legend item draws only when its own Show flag is nonzero.
                        Case 5 'Legend
                            If pd.Legend.ShowLegend <> 0 Then
                                LegendLayout.DrawPieChartLegend(pd, cg)
                            End If
                        Case 6 'Legend Labels-Labels
                            If pd.LegendLabelsOut.ShowGroups <> 0 Then
                                LegendLayout.DrawPieLabelsOut(xydata, pd, cg)
                            End If
                        Case 7 'Legend Labels-Values
                            If pd.LegendLabelsValues.ShowGroups <> 0 Then
                                LegendLayout.DrawPieLabelsValues(xydata, pd, cg)
                            End If
                        Case 8 'Legend Labels-Percents
                            If pd.LegendLabelsPercents.ShowGroups <> 0 Then
                                LegendLayout.DrawPieLabelsPercents(xydata, pd, cg)
                            End If
                        Case 2 'Lines
                            If pd.NumLines > 0 Then
                                AxisHelper.DrawActiveLines(False, pd.NumLines, pd.Line, pd.Meta, pd.Axis(0), pd.Axis(2), cg)
                            End If
                        Case 3 'Symbols
                            If pd.ExtraSymbols.NumRefs > 0 Then
                                DrawExtraSymbols(pd, cg)
                            End If

                        ' The item code, 1 here, is passed as model. DrawSliceGroups draws wedges
                        ' only when model is 1.
                        Case 1 'Plot Pie Slices
                            ' Slices are drawn from the packed xydata array, not from pie.XYData.
                            DrawSliceGroups(do_item(pd.Order(j2)), xydata, pd, cg, bgWork)
                        ' Draws the two title lines of axes 2 and 3 offset within the plot area,
                        ' and the title lines of axes 0 and 1 along the axis span.
                        Case 0 'Addon
                            PlotRenderer3.DrawTextLineOffset(pd.Meta.AxisLoc(0), pd.Meta.AxisLoc(1), pd.Meta.iPlot(0), pd.Meta.iPlot(1), pd.Meta.Title1(2), 2, pd.Labs.Title1(2), cg)
                            PlotRenderer3.DrawTextLineOffset(pd.Meta.AxisLoc(0), pd.Meta.AxisLoc(1), pd.Meta.iPlot(0), pd.Meta.iPlot(1), pd.Meta.Title2(2), 2, pd.Labs.Title2(2), cg)
                            PlotRenderer3.DrawTextLineOffset(pd.Meta.AxisLoc(0), pd.Meta.AxisLoc(1), pd.Meta.iPlot(0), pd.Meta.iPlot(1), pd.Meta.Title1(3), 3, pd.Labs.Title1(3), cg)
                            PlotRenderer3.DrawTextLineOffset(pd.Meta.AxisLoc(0), pd.Meta.AxisLoc(1), pd.Meta.iPlot(0), pd.Meta.iPlot(1), pd.Meta.Title2(3), 3, pd.Labs.Title2(3), cg)
                            PlotRenderer3.DrawTextLine(pd.Meta.Title1(0), pd.Meta.AxisLoc(2), pd.Meta.AxisLoc(3), 0, pd.Labs.Title1(0), cg)
                            PlotRenderer3.DrawTextLine(pd.Meta.Title2(0), pd.Meta.AxisLoc(2), pd.Meta.AxisLoc(3), 0, pd.Labs.Title2(0), cg)
                            PlotRenderer3.DrawTextLine(pd.Meta.Title1(1), pd.Meta.AxisLoc(2), pd.Meta.AxisLoc(3), 1, pd.Labs.Title1(1), cg)
                            PlotRenderer3.DrawTextLine(pd.Meta.Title2(1), pd.Meta.AxisLoc(2), pd.Meta.AxisLoc(3), 1, pd.Labs.Title2(1), cg)
                        ' Comments are drawn in order, each with isReveal reset to False.
                        Case 4 'Final Annotation
                            ' j0 runs over comments 1..NumComments.
                            For j0 As Integer = 1 To pd.Labs.NumComments
                                ' isReveal is declared inside the loop and set False each time
                                ' before DrawComment receives it.
                                Dim isReveal As Boolean : isReveal = False
                                AxisHelper.DrawComment(isReveal, pd.Labs.Comments(j0), pd.Axis(0), pd.Axis(3), pd.Meta, cg)
                            Next j0

                    End Select
                Next j2

            End Using
        End Using

        'Clear axis labels
RestoreLabels:
        ' Reached both after normal drawing and after a cancellation past the template-fill step.
        ' It restores every line that FillTemplateText filled.
        PlotRenderer3.RestoreTextLine(pd.Axis(2).Label)
        PlotRenderer3.RestoreTextLine(pd.Axis(3).Label)
        PlotRenderer3.RestoreTextLine(pd.Axis(0).Label)
        PlotRenderer3.RestoreTextLine(pd.Axis(1).Label)

        'Clear labels
        PlotRenderer3.RestoreTextLine(pd.Labs.Title1(2))
        PlotRenderer3.RestoreTextLine(pd.Labs.Title2(2))
        PlotRenderer3.RestoreTextLine(pd.Labs.Title1(3))
        PlotRenderer3.RestoreTextLine(pd.Labs.Title2(3))
        PlotRenderer3.RestoreTextLine(pd.Labs.Title1(0))
        PlotRenderer3.RestoreTextLine(pd.Labs.Title2(0))
        PlotRenderer3.RestoreTextLine(pd.Labs.Title1(1))
        PlotRenderer3.RestoreTextLine(pd.Labs.Title2(1))

        ' Comment lines are restored 1..NumComments, matching the fill loop.
        For i2 As Integer = 1 To pd.Labs.NumComments
            PlotRenderer3.RestoreTextLine(pd.Labs.Comments(i2))
        Next i2
        'Clear legend text
        PlotRenderer3.RestoreTextLine(pd.Legend.Label)
        PlotRenderer3.RestoreTextLine(pd.Legend.Label2)

    End Sub

    ''' <summary>
    ''' Draws all pie slices from xydata. The first pass adds per-group sums over the unscaled
    ''' values and totals sum2, the sum of absolute Y values. The second pass gives each row a sweep
    ''' of 360 * |Y| / sum2 and draws it clockwise from the start angle, or mirrored when
    ''' SliceDirection is nonzero. Slices are drawn only when model is 1. Cancellation is checked
    ''' every 1000 rows and between phases.
    ''' </summary>
    Public Sub DrawSliceGroups(model As Integer, xydata As PieArrayType(), pd As PieChartType, ByRef gr As Graphics, ByRef bgWork As System.ComponentModel.BackgroundWorker)
        Dim gw4 As LineGroupsStructure
        Dim slice_drawn As Boolean
        Dim xmin As Double, ymin As Double, xmax As Double, ymax As Double
        Dim startAng As Single
        Dim group As Integer
        Dim ang2 As Single
        Dim x1 As Integer, x2 As Integer, y1 As Integer, y2 As Integer
        Dim gw As LineGroupsStructure
        Dim i0 As Integer
        Dim stats() As GroupAccumulator
        Dim gw2 As LineGroupsStructure
        Dim n1vp As GroupCounter
        Dim ang As Single
        Dim sum2 As Double
        Dim phi As Single
        Dim gw3 As LineGroupsStructure
        Dim theta_dat As Double()
        Dim SaveData As Boolean = False
        Dim vt_dat As Integer()
        Dim x5 As Integer, x6 As Integer
        Dim tmp_dat As Integer()
        Dim v1 As Double
        Dim y5 As Integer
        Dim r_dat As Double()
        Dim SaveThetas As Boolean = False
        Dim j As Integer
        Dim vr_dat As Integer()
        Dim tmp_dat2 As Integer()
        Dim y6 As Integer
        Dim v2 As Double
        Dim theta_val As Single
        Dim x3 As Single, y3 As Single
        Dim xs As Integer, ys As Integer

        ' stats has at least indexes 0 and 1, or up to NumGroups. j is the number of valid rows
        ' from RenderPieChart.
        i0 = pd.PlotData.NumGroups
        j = pd.PlotData.N
        ' With zero groups the array still has slot 1, because group 0 is mapped to 1 below.
        If i0 < 1 Then i0 = 1
        ' ReDim without Preserve starts every accumulator at its default value.
        ReDim stats(i0)

        slice_drawn = False
        n1vp.Id2 = 0
        If SaveData Then
            ReDim theta_dat(j)
            ReDim vt_dat(j)
        End If
        If SaveThetas Then
            ReDim r_dat(j)
            ReDim vr_dat(j)
        End If
        If bgWork.CancellationPending Then Exit Sub

        'Accumulate sufficient statistics per group
        For j1 As Integer = 1 To j
            ' Cancellation is polled only every 1000 rows to keep the loop cheap.
            If j1 Mod 1000 = 0 Then
                If bgWork.CancellationPending Then Exit Sub
            End If
            ' Values are taken back from the axis scale to data units before summing.
            v1 = PlotFormFactory.UnscaleValue(xydata(j1).X, pd.Axis(2).Scale, pd.Axis(2).LogBaseId)
            v2 = PlotFormFactory.UnscaleValue(xydata(j1).Y, pd.Axis(0).Scale, pd.Axis(0).LogBaseId)
            ' A negative group number counts as its absolute value and group 0 counts as group 1,
            ' so both index a valid stats slot.
            group = Abs(xydata(j1).Group)
            If group = 0 Then
                group = 1
            End If
            ' -1.7E+308 is the value UnscaleValue results are compared with to mark a missing
            ' value. Rows with either value missing add nothing to the sums.
            If v1 <> -1.7E+308 And v2 <> -1.7E+308 Then
                n1vp.Id2 = n1vp.Id2 + 1
                If SaveData Then
                    theta_dat(n1vp.Id2) = v1
                    vt_dat(n1vp.Id2) = j1
                End If
                If SaveThetas Then
                    r_dat(n1vp.Id2) = v2
                    vr_dat(n1vp.Id2) = j1
                End If
                'All scaled variables are linearly related to original data
                'so it is OK to compute basic sufficient statistics on scaled data
                With stats(group)
                    ' Accumulates per group: the count, the sums of v1 and v2, the sum of v1 * v2,
                    ' and the sums of squares, in the fields named here.
                    .ColumnCount = .ColumnCount + 1
                    .MinScale = .MinScale + v1
                    .MaxScale = .MaxScale + v2
                    .HyphenWidth = .HyphenWidth + v1 * v2
                    .LeadingValue = .LeadingValue + v1 * v1
                    .SpaceBefore = .SpaceBefore + v2 * v2
                End With
                ' sum2 is the denominator for every slice's sweep, so it includes every valid row
                ' of every group.
                sum2 = sum2 + Abs(v2)
            End If
        Next j1

        If SaveData Then
            ReDim tmp_dat(n1vp.Id2)
            ArraySorter.ArgSortDoubles(n1vp.Id2, theta_dat, tmp_dat)
        End If
        If SaveThetas Then
            ReDim tmp_dat2(n1vp.Id2)
            ArraySorter.ArgSortDoubles(n1vp.Id2, r_dat, tmp_dat2)
        End If
        'Return to calling program if user requested a cancel
        If bgWork.CancellationPending Then Exit Sub

        ' Axis limits are unscaled and mapped to plot coordinates in the lines that follow.
        ymin = PlotFormFactory.UnscaleValue(pd.Axis(0).Ref.Minimum, pd.Axis(0).Scale, pd.Axis(0).LogBaseId)
        xmin = PlotFormFactory.UnscaleValue(pd.Axis(2).Ref.Minimum, pd.Axis(2).Scale, pd.Axis(2).LogBaseId)
        ymax = PlotFormFactory.UnscaleValue(pd.Axis(0).Ref.Maximum, pd.Axis(0).Scale, pd.Axis(0).LogBaseId)
        xmax = PlotFormFactory.UnscaleValue(pd.Axis(2).Ref.Maximum, pd.Axis(2).Scale, pd.Axis(2).LogBaseId)

        'Convert to PT coordinates
        y2 = ChartRenderer2.LinearValue(ymin, ymin, pd.Axis(0).Intercept, pd.Axis(0).Slope)
        y1 = ChartRenderer2.LinearValue(ymax, ymax, pd.Axis(0).Intercept, pd.Axis(0).Slope)
        x2 = ChartRenderer2.LinearValue(xmin, xmin, pd.Axis(2).Intercept, pd.Axis(2).Slope)
        x1 = ChartRenderer2.LinearValue(xmax, xmax, pd.Axis(2).Intercept, pd.Axis(2).Slope)
        'Return to calling program if user requested a cancel
        If bgWork.CancellationPending Then Exit Sub

        gw2 = New LineGroupsStructure
        gw = New LineGroupsStructure
        gw3 = New LineGroupsStructure
        gw4 = New LineGroupsStructure

        'Determine bounds on full circle
        x5 = x2 - pd.Meta.iExtend(0)
        x6 = x1 + pd.Meta.iExtend(1)
        y5 = y1 - pd.Meta.iExtend(3)
        y6 = y2 + pd.Meta.iExtend(2)

        ' ang is the running start angle, beginning at 360 minus StartAngle. ang2 keeps that first
        ' value for mirroring. A StartAngle of 90 gives 270, the top on a y-down screen.
        ang = 360 - pd.PlotData.StartAngle
        ang2 = ang
        ' Every row becomes one slice, drawn in row order, so slices of the same group are
        ' adjacent only if their rows are.
        For j1 As Integer = 1 To j 'Draw all slices at once

            If j1 Mod 1000 = 0 Then
                If bgWork.CancellationPending Then
                    Exit Sub
                End If
            End If

            ' Both coordinates are fixed at 50 on their axes, so every slice is drawn around the
            ' same centre.
            v1 = 50.0
            v2 = 50.0
            ' The sweep uses the unscaled absolute Y, so negative values give positive slices.
            theta_val = CSng(Abs(PlotFormFactory.UnscaleValue(xydata(j1).Y, pd.Axis(0).Scale, pd.Axis(0).LogBaseId)))

            group = Abs(xydata(j1).Group)
            If group = 0 Then
                group = 1
            End If
            If v1 <> -1.7E+308 And v2 <> -1.7E+308 Then

                ' The fixed centre value is mapped to plot coordinates through the slope and
                ' intercept that RenderPieChart set on axes 2 and 0.
                x3 = ChartRenderer2.LinearValue(v1, v1, pd.Axis(2).Intercept, pd.Axis(2).Slope)
                y3 = ChartRenderer2.LinearValue(v2, v2, pd.Axis(0).Intercept, pd.Axis(0).Slope)
                xs = CInt(x3)
                ys = CInt(y3)

                'Draw slices
                If model = 1 Then
                    ' The sweep in degrees is 360 * |Y| / sum2. For example, Y 1 with sum2 10
                    ' gives a sweep of 36.
                    phi = 360 * theta_val / sum2
                    ' Example with StartAngle 90 and Y values 1 and 3, so sum2 is 4: the slices
                    ' sweep 90 and 270.
                    Select Case pd.PlotData.SliceDirection
                        ' Direction 0 starts each slice at the running angle, so the first covers
                        ' 270 to 360 and the second starts at 360.
                        Case 0
                            startAng = ang
                        ' Any other direction mirrors the running angle about the first start
                        ' angle.
                        Case Else
                            ' 2 * ang2 - (ang + phi) mirrors the slice's end. In the example the
                            ' first slice starts at 540 - 360 = 180 and covers 180 to 270, and the
                            ' second starts at -90.
                            startAng = 2 * ang2 - (ang + phi)
                    End Select

                    ' The group picks the fill, border, size and offset in DrawPieSlice. x3 and y3
                    ' are the slice centre.
                    DrawPieSlice(pd, group, x3, y3, startAng, phi, gr)
                    ' ang always advances forward, and mirroring is applied only to the drawn
                    ' start angle.
                    ang = ang + phi
                End If

            End If 'Valid data found

        Next j1 ' Next case

    End Sub

    ''' <summary>
    ''' Draws each extra symbol whose Active flag is nonzero and whose LocationX and LocationY both
    ''' parse as numbers. Positions go through the same unscale and linear mapping as slices, on
    ''' axes 2 and 0.
    ''' </summary>
    Public Sub DrawExtraSymbols(pd As PieChartType, ByRef gr As Graphics)
        Dim i As Integer
        Dim x As Double, y As Double
        Dim xs As Integer, ys As Integer
        For i = 1 To pd.ExtraSymbols.NumRefs
            With pd.ExtraSymbols.Ref(i)
                ' Valid is recomputed on every call, so a location that becomes non-numeric stops
                ' drawing.
                .Valid = 0
                If IsNumeric(.LocationX) Then
                    If IsNumeric(.LocationY) Then
                        .Valid = 1
                    End If
                End If

                ' The product is nonzero only when both Active and Valid are nonzero.
                If .Active * .Valid <> 0 Then
                    x = PlotFormFactory.UnscaleValue(CDbl(.LocationX), pd.Axis(2).Scale, pd.Axis(2).LogBaseId)
                    y = PlotFormFactory.UnscaleValue(CDbl(.LocationY), pd.Axis(0).Scale, pd.Axis(0).LogBaseId)
                    ' LinearValue results are stored in Integer variables, so the positions are
                    ' converted to whole plot units.
                    xs = ChartRenderer2.LinearValue(x, x, pd.Axis(2).Intercept, pd.Axis(2).Slope)
                    ys = ChartRenderer2.LinearValue(y, y, pd.Axis(0).Intercept, pd.Axis(0).Slope)
                    AxisHelper.DrawSymbol(pd.ExtraSymbols.Group(i), xs, ys, gr)
                End If
            End With
        Next i

    End Sub

    ''' <summary>
    ''' Draws active extra lines whose LineDirection equals direction. Direction 3 draws a line
    ''' spanning the xs axis range at the position l(i).Value gives on ys. Direction 5 draws a line
    ''' at the position l(i).Value gives on xs, spanning the ys range. A line is drawn only when the
    ''' missing checks pass and all three of its end coordinates fall within the AxisLoc ranges.
    ''' </summary>
    Public Sub DrawExtraLines(direction As Integer, mta As MetaType, n As Integer, l() As ExtraLineStructure, ea() As LineAddEndsType, xs As AxisParmsType, ys As AxisParmsType, ByRef gplot As Graphics)
        Dim i As Integer
        Dim x1 As Double, x2 As Double, y As Double
        Dim xi As Integer, xf As Integer, yi As Integer, yf As Integer
        Dim xmin As Double
        For i = 1 To n
            ' Lines with other direction values, or with Active 0, are skipped.
            If l(i).Active <> 0 And l(i).LineDirection = direction Then
                Select Case l(i).LineDirection
                    ' Direction 3: the span comes from the xs axis limits, mapped with the
                    ' YAxisIndex slope, and the fixed coordinate from l(i).Value on ys, mapped
                    ' with the XAxisIndex slope.
                    Case 3
                        x1 = PlotFormFactory.UnscaleValue(xs.Ref.Minimum, xs.Scale, xs.LogBaseId)
                        x2 = PlotFormFactory.UnscaleValue(xs.Ref.Maximum, xs.Scale, xs.LogBaseId)
                        If Not AxisLabelRenderer.AnyMissing(x1, x2) Then
                            ' The span ends are mapped with the YAxisIndex slope and intercept and
                            ' rounded to whole units.
                            xi = CInt(x1 * mta.Slope(mta.YAxisIndex) + mta.Intercept(mta.YAxisIndex))
                            xf = CInt(x2 * mta.Slope(mta.YAxisIndex) + mta.Intercept(mta.YAxisIndex))
                            ' The start moves up by iExtend(2) plus AddToStart and the end moves
                            ' down by iExtend(3) plus AddToEnd, so both ends shift by the same
                            ' amounts the interior fill uses.
                            xi = xi + (mta.iExtend(2) + ea(i).AddToStart)
                            xf = xf - (mta.iExtend(3) + ea(i).AddToEnd)
                            ' The value marked -1.7E+308 means missing and skips the line.
                            xmin = PlotFormFactory.UnscaleValue(l(i).Value, ys.Scale, ys.LogBaseId)
                            If xmin <> -1.7E+308 Then
                                yi = CInt(xmin * mta.Slope(mta.XAxisIndex) + mta.Intercept(mta.XAxisIndex))
                                ' The span ends must lie within AxisLoc(3)..AxisLoc(2) and the
                                ' fixed coordinate within AxisLoc(0)..AxisLoc(1).
                                If GeometryMath.IsInRange(xi, mta.AxisLoc(3), mta.AxisLoc(2)) Then
                                    If GeometryMath.IsInRange(xf, mta.AxisLoc(3), mta.AxisLoc(2)) Then
                                        If GeometryMath.IsInRange(yi, mta.AxisLoc(0), mta.AxisLoc(1)) Then
                                            ' The fixed coordinate is passed first in each point
                                            ' pair, for both the start and the end point.
                                            AxisScaling.DrawClippedLine(3, yi, xi, yi, xf, l(i).Line, gplot)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    ' Direction 5: the fixed coordinate comes from l(i).Value on xs with the
                    ' YAxisIndex slope, and the span from the ys limits with the XAxisIndex slope.
                    Case 5
                        y = PlotFormFactory.UnscaleValue(l(i).Value, xs.Scale, xs.LogBaseId)
                        x1 = PlotFormFactory.UnscaleValue(ys.Ref.Minimum, ys.Scale, ys.LogBaseId)
                        x2 = PlotFormFactory.UnscaleValue(ys.Ref.Maximum, ys.Scale, ys.LogBaseId)
                        ' Any one of the three values being missing skips the line.
                        If Not AxisLabelRenderer.AnyMissing(y, x1, x2) Then
                            xi = CInt(y * mta.Slope(mta.YAxisIndex) + mta.Intercept(mta.YAxisIndex))
                            yi = CInt(x1 * mta.Slope(mta.XAxisIndex) + mta.Intercept(mta.XAxisIndex))
                            yf = CInt(x2 * mta.Slope(mta.XAxisIndex) + mta.Intercept(mta.XAxisIndex))
                            ' The start is moved back by iExtend(0) plus AddToStart and the end
                            ' forward by iExtend(1) plus AddToEnd, lengthening the span.
                            yi = yi - (mta.iExtend(0) + ea(i).AddToStart)
                            yf = yf + (mta.iExtend(1) + ea(i).AddToEnd)
                            If GeometryMath.IsInRange(xi, mta.AxisLoc(3), mta.AxisLoc(2)) Then
                                If GeometryMath.IsInRange(yi, mta.AxisLoc(0), mta.AxisLoc(1)) Then
                                    If GeometryMath.IsInRange(yf, mta.AxisLoc(0), mta.AxisLoc(1)) Then
                                        ' Drawn only when the fixed coordinate and both span ends
                                        ' pass their range checks.
                                        AxisScaling.DrawClippedLine(5, yi, xi, yf, xi, l(i).Line, gplot)
                                    End If
                                End If
                            End If
                        End If
                End Select
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Returns a size in drawing units for a slice's symbol. Any shape other than -999 gives twice
    ''' Radius. Shape -999 with text gives the first measurement MeasureTextLine returns. Shape -999
    ''' with empty text gives 0.
    ''' </summary>
    Public Function MeasureSliceLabel(this_obj As SliceStructure, gplot As Graphics) As Single
        'Compute the largest diameter of the slice of the pie chart.
        'For text, use the text width
        Dim ratio As Decimal
        Dim ht As Single, ht2 As Single
        Dim d As Single, d2 As Single
        Dim txt As New TextLineStructure

        With this_obj
            ' For a drawn shape the size is simply the diameter from Radius, for example 10 gives
            ' 20.
            If .Shape.Value <> -999 Then
                d = .Radius * 2
            Else
                ' Text of length 0 gives 0 and skips measuring.
                If .Shape.Text.Length > 0 Then
                    ' The font size starts at 9 scaled by Radius relative to DefaultSymbolRadius.
                    ' Radius 5 against 10 gives 4.5, and a result of 0 falls back to 9.
                    ratio = 9.0F * .Radius / GlobalSettings.DefaultSymbolRadius
                    If ratio = 0 Then ratio = 9

                    ' A positive PcntSize scales the font size by its percentage: 4.5 at 200
                    ' percent becomes 9.
                    If .PcntSize > 0 Then
                        d2 = CSng(.Radius * .PcntSize * 0.034)
                        ratio = CSng(ratio) * .PcntSize * 0.01
                    Else
                        d2 = 2 * .Radius
                    End If
                    If d2 <= 0 Then
                        d2 = 1
                    End If
                    ' Arrays are allocated before the font and text are set on the new
                    ' TextLineStructure.
                    txt.AllocateArrays()
                    txt.Font.FontName = .Shape.FontName
                    ' CInt rounds halves to even, so a ratio of 4.5 becomes font size 4.
                    txt.Font.Size = CInt(ratio)
                    txt.Text = .Shape.Text
                    ' MeasureTextLine sets ht and ht2, and only ht is used.
                    ChartRenderer2.MeasureTextLine(txt, ht, ht2, gplot)
                    d = ht
                Else
                    d = 0
                End If
            End If
        End With

        ' Returns the measured or derived size d.
        MeasureSliceLabel = d
    End Function

    ''' <summary>
    ''' Allocates two slots, indexes 0 and 1, for the slope, intercept, max, min and log-scale
    ''' arrays, and chooses which slot is X and which is Y from Orientation. Orientation 0 puts X at
    ''' 0 and Y at 1. Orientation 1 swaps them. Any other value leaves the indexes as they were.
    ''' </summary>
    Public Sub InitPlotMeta(ByRef mta As MetaType, ByRef pd As PiePlotDataType)
        ReDim mta.Intercept(1)
        ReDim mta.Slope(1)
        ReDim mta.Max(1)
        ReDim mta.Min(1)
        ReDim pd.LogScale(1)
        ' The Meta indexes and the PlotData indexes are set together so both agree on where X and
        ' Y live.
        Select Case pd.Orientation
            Case 0 'VERTICAL
                mta.XAxisIndex = 0
                mta.YAxisIndex = 1
                pd.iX = 0
                pd.iY = 1
            ' Horizontal swaps the slots, so code that reads Meta.Min(XAxisIndex) follows the
            ' orientation without branching.
            Case 1 'HORIZONTAL
                mta.XAxisIndex = 1
                mta.YAxisIndex = 0
                pd.iX = 1
                pd.iY = 0
        End Select
    End Sub

    ''' <summary>
    ''' Allocates four margins, indexes 0 to 3, and two grid-line slots each. ReDim without Preserve
    ''' clears any previous values.
    ''' </summary>
    Public Sub InitPlotMargins(ByRef pd As PiePlotDataType)
        ReDim pd.Margin(3)
        ReDim pd.iGridLine1(1)
        ReDim pd.iGridLine2(1)
    End Sub

    ''' <summary>
    ''' Replaces fnames with a new nine-element array, indexes 0 to 8, holding fixed names.
    ''' </summary>
    Public Sub FillLookupStrings(ByRef fnames() As String)
        ReDim fnames(8)
        fnames(0) = "Data1"
        fnames(1) = "pt1.points"
        fnames(2) = "Value1"
        fnames(3) = "Value2"
        fnames(4) = "Weight1"
        fnames(5) = "Sub1"
        fnames(6) = "ExtraIndex1"
        fnames(7) = "ExtraIndex2"
        fnames(8) = "ExtraIndex3"
    End Sub

    ''' <summary>
    ''' Builds the table of item codes that RenderPieChart indexes through pd.Order. Off gives nine
    ''' codes, 0 to 8, each at its own index. On gives 21 codes: the same 0 to 8, then 9, 11 to 14,
    ''' 19 to 21, 26 to 28 and 30. num_items is set to the table's upper bound.
    ''' </summary>
    Public Sub SetDrawOrder(ByRef num_items As Integer, ByRef do_item As Integer())

        Select Case GlobalSettings.CurrentSheetOptions

            ' Off: index equals code, so pd.Order values pick items directly.
            Case GlobalSettings.GlobalSettingsRecord.Off
                ReDim do_item(8)

                do_item(0) = 0
                do_item(1) = 1
                do_item(2) = 2
                do_item(3) = 3
                do_item(4) = 4
                do_item(5) = 5
                do_item(6) = 6
                do_item(7) = 7
                do_item(8) = 8

            ' On: the first nine entries match the Off table, so orders using only 0 to 8 draw the
            ' same either way.
            Case GlobalSettings.GlobalSettingsRecord.On
                ReDim do_item(20)

                do_item(0) = 0   'Item #0 is the addon.
                do_item(1) = 1   'Plot Pie Chart at 1.
                do_item(2) = 2   'Plot Lines at 2.
                do_item(3) = 3   'Plot Symbols at 3.
                do_item(4) = 4   'Final Annotations at 4.
                do_item(5) = 5   'Plot Legend at 5.
                do_item(6) = 6   'Legend Labels-Labels
                do_item(7) = 7   'Legend Labels-Values
                do_item(8) = 8   'Legend Labels-Percents
                ' Codes from 9 up match no Case in RenderPieChart's drawing loop, so selecting
                ' them draws nothing there.
                do_item(9) = 9
                do_item(10) = 11
                do_item(11) = 12
                do_item(12) = 13
                do_item(13) = 14
                do_item(14) = 19
                do_item(15) = 20
                do_item(16) = 21
                do_item(17) = 26
                do_item(18) = 27
                do_item(19) = 28
                do_item(20) = 30

        End Select


        ' The upper bound is 8 for Off and 20 for On, one less than the entry count.
        num_items = UBound(do_item)

    End Sub

End Module
End Namespace
