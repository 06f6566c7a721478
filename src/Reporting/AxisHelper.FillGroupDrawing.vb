' Chooses the fill format for one chart group, then draws that fill as a rectangle, polygon or
' ellipse, either plainly or clipped to the plot area described by a MetaType. The
' SelectFillFormat overloads resolve the format in one way: a fill set whose source is Group takes
' its base from the DefaultEndIndex entry and borrows only Fill from the next collection in the
' chain (lines, symbols or a second fill set), SingleBase uses entry 0, and Multiple uses the
' entry chosen by GroupNum. The drawing routines first call one of those overloads with a group
' number, then pass the resolved Transparency and Fill to FillRectangle, FillClippedRectangle,
' DrawFilledPolygon or FillEllipseBar. When swapAxes is set they exchange the horizontal and
' vertical coordinates. Clipped shapes go through ClipPointSeries, and the series it returns are
' joined into one point array before filling.
Namespace Reporting
Partial Module AxisHelper

#Region "FillFormatStructure"
    ''' <summary>
    ''' Walks a chain of fallbacks, fills then lines then lines2 then lines3. At each level Group
    ''' defers to the next level, SingleBase takes Group(0).Fill and Multiple takes
    ''' Group(index).Fill. Only Fill is replaced, so Transparency and the other fields always come
    ''' from the fill set's DefaultEndIndex entry. If a FormatSource matches no Case, the result
    ''' keeps whatever that branch had already set. Multiple on the fill set itself returns the
    ''' stored element directly, not a Clone().
    ''' </summary>
    Friend Function SelectFillFormat(ByVal fills As LegendStructures.FillGroupsStructure, ByVal lines As LegendStructures.LineGroupsStructure, ByVal lines2 As LegendStructures.LineGroupsStructure, ByVal lines3 As LegendStructures.LineGroupsStructure) As LegendStructures.FillFormatStructure
        Dim result As LegendStructures.FillFormatStructure
        ' A single index, computed from the fill set's GroupIndex and NumGroups, is reused for
        ' every Multiple lookup in the line collections. Those collections are therefore indexed
        ' by the fill set's group count, not their own.
        Dim index As Integer = GroupNum(fills.GroupIndex, fills.NumGroups)
        Select Case fills.FormatSource
            Case ZENDEZO.Enums._ObjectFormatSource.Group
                ' The base format is the DefaultEndIndex entry. The nested Select below overwrites
                ' only its Fill.
                result = CType(fills.Group(GlobalSettings.DefaultEndIndex).Clone(), LegendStructures.FillFormatStructure)
                Select Case lines.FormatSource
                    Case ZENDEZO.Enums._ObjectFormatSource.Group
                        Select Case lines2.FormatSource
                            Case ZENDEZO.Enums._ObjectFormatSource.Group
                                ' The last level in the chain only checks for Multiple. Any other
                                ' source, Group included, falls back to entry 0.
                                If lines3.FormatSource = ZENDEZO.Enums._ObjectFormatSource.Multiple Then
                                    result.Fill = lines3.Group(index).Fill
                                Else
                                    result.Fill = lines3.Group(0).Fill
                                End If
                            Case ZENDEZO.Enums._ObjectFormatSource.SingleBase
                                result.Fill = lines2.Group(0).Fill
                            Case ZENDEZO.Enums._ObjectFormatSource.Multiple
                                result.Fill = lines2.Group(index).Fill
                        End Select
                    Case ZENDEZO.Enums._ObjectFormatSource.SingleBase
                        result.Fill = lines.Group(0).Fill
                    Case ZENDEZO.Enums._ObjectFormatSource.Multiple
                        result.Fill = lines.Group(index).Fill
                End Select
            Case ZENDEZO.Enums._ObjectFormatSource.SingleBase
                result = CType(fills.Group(0).Clone(), LegendStructures.FillFormatStructure)
            Case ZENDEZO.Enums._ObjectFormatSource.Multiple
                result = fills.Group(index)
        End Select
        Return result
    End Function
    ''' <summary>
    ''' The delegate reads the group only from fills.GroupIndex, so groupNumber must be stored there
    ''' before the call.
    ''' </summary>
    Friend Function SelectFillFormat(ByVal groupNumber As Integer, ByVal fills As LegendStructures.FillGroupsStructure, ByVal lines As LegendStructures.LineGroupsStructure, ByVal lines2 As LegendStructures.LineGroupsStructure, ByVal lines3 As LegendStructures.LineGroupsStructure) As LegendStructures.FillFormatStructure
        fills.GroupIndex = groupNumber
        Return SelectFillFormat(fills, lines, lines2, lines3)
    End Function

    ''' <summary>
    ''' Same fallback chain as the four-collection overload, but shorter: fills, then lines, then
    ''' symbols. Transparency still comes from the fill set's DefaultEndIndex entry.
    ''' </summary>
    Friend Function SelectFillFormat(ByVal fills As LegendStructures.FillGroupsStructure, ByVal lines As LegendStructures.LineGroupsStructure, ByVal symbols As LegendStructures.SymbolGroupsStructure) As LegendStructures.FillFormatStructure
        Dim result As LegendStructures.FillFormatStructure
        Dim index As Integer = GroupNum(fills.GroupIndex, fills.NumGroups)
        Select Case fills.FormatSource
            Case ZENDEZO.Enums._ObjectFormatSource.Group
                result = CType(fills.Group(GlobalSettings.DefaultEndIndex).Clone(), LegendStructures.FillFormatStructure)
                Select Case lines.FormatSource
                    Case ZENDEZO.Enums._ObjectFormatSource.Group
                        ' Symbols are the end of the chain. Multiple uses the shared index, and
                        ' every other source uses entry 0.
                        If symbols.FormatSource = ZENDEZO.Enums._ObjectFormatSource.Multiple Then
                            result.Fill = symbols.Group(index).Fill
                        Else
                            result.Fill = symbols.Group(0).Fill
                        End If
                    Case ZENDEZO.Enums._ObjectFormatSource.SingleBase
                        result.Fill = lines.Group(0).Fill
                    Case ZENDEZO.Enums._ObjectFormatSource.Multiple
                        result.Fill = lines.Group(index).Fill
                End Select
            Case ZENDEZO.Enums._ObjectFormatSource.SingleBase
                result = CType(fills.Group(0).Clone(), LegendStructures.FillFormatStructure)
            Case ZENDEZO.Enums._ObjectFormatSource.Multiple
                result = fills.Group(index)
        End Select
        Return result
    End Function
    ''' <summary>
    ''' Stores groupNumber in fills.GroupIndex so that the delegate's GroupNum call uses it.
    ''' </summary>
    Friend Function SelectFillFormat(ByVal groupNumber As Integer, ByVal fills As LegendStructures.FillGroupsStructure, ByVal lines As LegendStructures.LineGroupsStructure, ByVal symbols As LegendStructures.SymbolGroupsStructure) As LegendStructures.FillFormatStructure
        fills.GroupIndex = groupNumber
        Return SelectFillFormat(fills, lines, symbols)
    End Function

    ''' <summary>
    ''' Single-step fallback: a Group-sourced fill set takes its Fill straight from the symbols,
    ''' either the indexed entry for Multiple or entry 0 otherwise.
    ''' </summary>
    Friend Function SelectFillFormat(ByVal fills As LegendStructures.FillGroupsStructure, ByVal symbols As LegendStructures.SymbolGroupsStructure) As LegendStructures.FillFormatStructure
        Dim result As LegendStructures.FillFormatStructure
        Dim index As Integer = GroupNum(fills.GroupIndex, fills.NumGroups)
        Select Case fills.FormatSource
            Case ZENDEZO.Enums._ObjectFormatSource.Group
                result = CType(fills.Group(GlobalSettings.DefaultEndIndex).Clone(), LegendStructures.FillFormatStructure)
                If symbols.FormatSource = ZENDEZO.Enums._ObjectFormatSource.Multiple Then
                    result.Fill = symbols.Group(index).Fill
                Else
                    result.Fill = symbols.Group(0).Fill
                End If
            Case ZENDEZO.Enums._ObjectFormatSource.SingleBase
                result = CType(fills.Group(0).Clone(), LegendStructures.FillFormatStructure)
            Case ZENDEZO.Enums._ObjectFormatSource.Multiple
                result = fills.Group(index)
        End Select
        Return result
    End Function
    ''' <summary>
    ''' Stores groupNumber in fills.GroupIndex before delegating, because the delegate reads the
    ''' index only from that field.
    ''' </summary>
    Friend Function SelectFillFormat(ByVal groupNumber As Integer, ByVal fills As LegendStructures.FillGroupsStructure, ByVal symbols As LegendStructures.SymbolGroupsStructure) As LegendStructures.FillFormatStructure
        fills.GroupIndex = groupNumber
        Return SelectFillFormat(fills, symbols)
    End Function

    ''' <summary>
    ''' A Group-sourced fill set borrows Fill from a second fill set. Multiple on fills2 uses the
    ''' index computed from the first set's GroupIndex and NumGroups.
    ''' </summary>
    Friend Function SelectFillFormat(ByVal fills As LegendStructures.FillGroupsStructure, ByVal fills2 As LegendStructures.FillGroupsStructure) As LegendStructures.FillFormatStructure
        Dim result As LegendStructures.FillFormatStructure
        Dim index As Integer = GroupNum(fills.GroupIndex, fills.NumGroups)
        Select Case fills.FormatSource
            Case ZENDEZO.Enums._ObjectFormatSource.Group
                result = CType(fills.Group(GlobalSettings.DefaultEndIndex).Clone(), LegendStructures.FillFormatStructure)
                If fills2.FormatSource = ZENDEZO.Enums._ObjectFormatSource.Multiple Then
                    result.Fill = fills2.Group(index).Fill
                Else
                    result.Fill = fills2.Group(0).Fill
                End If
            Case ZENDEZO.Enums._ObjectFormatSource.SingleBase
                result = CType(fills.Group(0).Clone(), LegendStructures.FillFormatStructure)
            Case ZENDEZO.Enums._ObjectFormatSource.Multiple
                result = fills.Group(index)
        End Select
        Return result
    End Function
    ''' <summary>
    ''' Stores groupNumber in fills.GroupIndex, where the delegate reads it.
    ''' </summary>
    Friend Function SelectFillFormat(ByVal groupNumber As Integer, ByVal fills As LegendStructures.FillGroupsStructure, ByVal fills2 As LegendStructures.FillGroupsStructure) As LegendStructures.FillFormatStructure
        fills.GroupIndex = groupNumber
        Return SelectFillFormat(fills, fills2)
    End Function

    ''' <summary>
    ''' Overload with no fallback: Group source returns the DefaultEndIndex entry whole, including
    ''' its own Fill.
    ''' </summary>
    Friend Function SelectFillFormat(ByVal fills As LegendStructures.FillGroupsStructure) As LegendStructures.FillFormatStructure
        Dim result As LegendStructures.FillFormatStructure
        Dim index As Integer = GroupNum(fills.GroupIndex, fills.NumGroups)
        Select Case fills.FormatSource
            Case ZENDEZO.Enums._ObjectFormatSource.Group
                result = CType(fills.Group(GlobalSettings.DefaultEndIndex).Clone(), LegendStructures.FillFormatStructure)
            Case ZENDEZO.Enums._ObjectFormatSource.SingleBase
                result = CType(fills.Group(0).Clone(), LegendStructures.FillFormatStructure)
            Case ZENDEZO.Enums._ObjectFormatSource.Multiple
                result = fills.Group(index)
        End Select
        Return result
    End Function
    ''' <summary>
    ''' Used by most of the drawing routines below. The group number reaches SelectFillFormat
    ''' through fills.GroupIndex.
    ''' </summary>
    Friend Function SelectFillFormat(ByVal groupNumber As Integer, ByVal fills As LegendStructures.FillGroupsStructure) As LegendStructures.FillFormatStructure
        fills.GroupIndex = groupNumber
        Return SelectFillFormat(fills)
    End Function
#End Region

    ''' <summary>
    ''' Builds a fill set from a line set by cloning each Fill and copying each Transparency. Only
    ''' NumGroups and Group are assigned on the result.
    ''' </summary>
    Friend Function ToFillGroups(ByVal lines As LegendStructures.LineGroupsStructure) As LegendStructures.FillGroupsStructure
        Dim result As New LegendStructures.FillGroupsStructure With {
            .NumGroups = lines.NumGroups
        }
        ' A VB array bound is an upper index, so NumGroups 3 gives elements 0 to 3, which is four
        ' entries. The loop below fills all of them, so lines.Group needs an entry at index
        ' NumGroups.
        result.Group = New LegendStructures.FillFormatStructure(lines.NumGroups) {}
        Dim k As Integer
        Dim first As Integer = 0
        Dim last As Integer = lines.NumGroups
        For k = first To last
            result.Group(k).Fill = CType(lines.Group(k).Fill.Clone(), LegendStructures.FillStructure)
            result.Group(k).Transparency = lines.Group(k).Transparency
        Next
        Return result
    End Function

    ''' <summary>
    ''' Same conversion as ToFillGroups, but each entry's Transparency comes from the symbol's
    ''' FillTransparency.
    ''' </summary>
    Friend Function ToFillGroupsFromSymbols(ByVal symbols As LegendStructures.SymbolGroupsStructure) As LegendStructures.FillGroupsStructure
        Dim result As New LegendStructures.FillGroupsStructure With {
            .NumGroups = symbols.NumGroups
        }
        result.Group = New LegendStructures.FillFormatStructure(symbols.NumGroups) {}
        Dim k As Integer
        Dim first As Integer = 0
        Dim last As Integer = symbols.NumGroups
        ' Runs from 0 through NumGroups inclusive, matching the array bound set above.
        For k = first To last
            result.Group(k).Fill = CType(symbols.Group(k).Fill.Clone(), LegendStructures.FillStructure)
            result.Group(k).Transparency = symbols.Group(k).FillTransparency
        Next
        Return result
    End Function

    ''' <summary>
    ''' Returns the bounding box of a rectangle after clipping it against the plot described by
    ''' meta. The box is the union of the bounds of every clipped series. Example: Left 10, Right
    ''' 50, Top 20, Bottom 60 clipped as one whole series gives X 10, Y 20, Width 40, Height 40.
    ''' </summary>
    Friend Function ComputeBounds(ByVal rect As Rectangle, ByVal meta As LegendStructures.MetaType) As Rectangle
        Dim result As New Rectangle With {
            .Height = 0,
            .Width = 0
        }
        ' The four corners run bottom-left, top-left, top-right, bottom-right, a closed traversal
        ' of the outline.
        Dim corners(3) As Point
        With corners(0)
            corners(0) = New Point(rect.Left, rect.Bottom)
        End With
        With corners(1)
            corners(1) = New Point(rect.Left, rect.Top)
        End With
        With corners(2)
            corners(2) = New Point(rect.Right, rect.Top)
        End With
        With corners(3)
            corners(3) = New Point(rect.Right, rect.Bottom)
        End With
        Dim clip As New AxisHelper.ClipResult()
        ' The 3 passed here is the upper bound of corners, not the point count.
        ClipPointSeries(3, corners, meta, clip)
        ' Sentinels: any real series bound replaces them. If there are no series they survive, and
        ' the checks below then force Width and Height to 0.
        Dim xMin As Integer = Integer.MaxValue
        Dim yMin As Integer = Integer.MaxValue
        Dim xMax As Integer = Integer.MinValue
        Dim yMax As Integer = Integer.MinValue
        Dim k As Integer
        Dim first As Integer = 1
        Dim last As Integer = clip.SeriesCount
        ' Clipped series are read from index 1 through SeriesCount.
        For k = first To last
            If clip.Series(k).Bounds.XMin < xMin Then
                xMin = clip.Series(k).Bounds.XMin
            End If
            If clip.Series(k).Bounds.XMax > xMax Then
                xMax = clip.Series(k).Bounds.XMax
            End If
            If clip.Series(k).Bounds.YMin < yMin Then
                yMin = clip.Series(k).Bounds.YMin
            End If
            If clip.Series(k).Bounds.YMax > yMax Then
                yMax = clip.Series(k).Bounds.YMax
            End If
        Next
        If xMin < Integer.MaxValue And xMax > Integer.MinValue Then
            result.Width = xMax - xMin
        Else
            result.Width = 0
        End If
        If yMin < Integer.MaxValue And yMax > Integer.MinValue Then
            result.Height = yMax - yMin
        Else
            result.Height = 0
        End If
        ' When no series survived clipping, X and Y are still assigned the untouched
        ' Integer.MaxValue sentinels.
        result.X = xMin
        result.Y = yMin
        Return result
    End Function

    ''' <summary>
    ''' With swapAxes, bottom and top are passed in the left and right positions, and left and right
    ''' in the bottom and top positions, which transposes the rectangle.
    ''' </summary>
    Friend Sub DrawFillRectangle(ByVal swapAxes As Boolean, ByVal transparency As Integer, ByVal fill As LegendStructures.FillStructure, ByVal left As Integer, ByVal right As Integer, ByVal bottom As Integer, ByVal top As Integer, ByRef canvas As Graphics)
        If Not swapAxes Then
            FillRectangle(transparency, fill, left, right, bottom, top, canvas)
        Else
            FillRectangle(transparency, fill, bottom, top, left, right, canvas)
        End If
    End Sub
    ''' <summary>
    ''' Resolves the group's format through the single-set SelectFillFormat, then draws an unclipped
    ''' rectangle.
    ''' </summary>
    Friend Sub DrawFillGroupRectangle(ByVal swapAxes As Boolean, ByVal groupNumber As Integer, ByVal fills As LegendStructures.FillGroupsStructure, ByVal left As Integer, ByVal right As Integer, ByVal bottom As Integer, ByVal top As Integer, ByRef canvas As Graphics)
        Dim format As LegendStructures.FillFormatStructure = SelectFillFormat(groupNumber, fills)
        DrawFillRectangle(swapAxes, format.Transparency, format.Fill, left, right, bottom, top, canvas)
    End Sub

    ''' <summary>
    ''' Unpacks a RectangleType into its four edges for the overload below.
    ''' </summary>
    Friend Sub DrawFillGroupInRect(ByVal swapAxes As Boolean, ByVal groupNumber As Integer, ByVal fills As LegendStructures.FillGroupsStructure, ByVal area As LegendStructures.RectangleType, ByVal meta As LegendStructures.MetaType, ByRef canvas As Graphics)
        DrawFillGroupInRect(swapAxes, groupNumber, fills, area.Left, area.Right, area.Bottom, area.Top, meta, canvas)
    End Sub

    ''' <summary>
    ''' Same axis swap as DrawFillRectangle, but the fill is clipped to meta through
    ''' FillClippedRectangle.
    ''' </summary>
    Friend Sub DrawFillGroupInRect(ByVal swapAxes As Boolean, ByVal groupNumber As Integer, ByVal fills As LegendStructures.FillGroupsStructure, ByVal left As Integer, ByVal right As Integer, ByVal bottom As Integer, ByVal top As Integer, ByVal meta As LegendStructures.MetaType, ByRef canvas As Graphics)
        Dim format As LegendStructures.FillFormatStructure = SelectFillFormat(groupNumber, fills)
        If Not swapAxes Then
            FillClippedRectangle(format.Transparency, format.Fill, left, right, bottom, top, meta, canvas)
        Else
            FillClippedRectangle(format.Transparency, format.Fill, bottom, top, left, right, meta, canvas)
        End If
    End Sub

    ''' <summary>
    ''' Clipped rectangle whose format may borrow Fill from fills2 when fills is Group-sourced.
    ''' </summary>
    Friend Sub DrawFillGroupPair(ByVal swapAxes As Boolean, ByVal groupNumber As Integer, ByVal fills As LegendStructures.FillGroupsStructure, ByVal fills2 As LegendStructures.FillGroupsStructure, ByVal left As Integer, ByVal right As Integer, ByVal bottom As Integer, ByVal top As Integer, ByVal meta As LegendStructures.MetaType, ByRef canvas As Graphics)
        Dim format As LegendStructures.FillFormatStructure = SelectFillFormat(groupNumber, fills, fills2)
        If Not swapAxes Then
            FillClippedRectangle(format.Transparency, format.Fill, left, right, bottom, top, meta, canvas)
        Else
            FillClippedRectangle(format.Transparency, format.Fill, bottom, top, left, right, meta, canvas)
        End If
    End Sub

    ''' <summary>
    ''' Here the format comes from GetFillFormat with a line set, rather than from a
    ''' SelectFillFormat overload. The rectangle is drawn unclipped.
    ''' </summary>
    Friend Sub DrawFillLineGroup(ByVal swapAxes As Boolean, ByVal groupNumber As Integer, ByVal fills As LegendStructures.FillGroupsStructure, ByVal lines As LegendStructures.LineGroupsStructure, ByVal left As Integer, ByVal right As Integer, ByVal bottom As Integer, ByVal top As Integer, ByRef canvas As Graphics)
        Dim format As LegendStructures.FillFormatStructure = GetFillFormat(groupNumber, fills, lines)
        If Not swapAxes Then
            FillRectangle(format.Transparency, format.Fill, left, right, bottom, top, canvas)
        Else
            FillRectangle(format.Transparency, format.Fill, bottom, top, left, right, canvas)
        End If
    End Sub

    ''' <summary>
    ''' Clips the polygon against meta, joins every resulting series into one point array, and fills
    ''' it with the extent recomputed from the clipped series. Nothing is drawn when clipping leaves
    ''' no series.
    ''' </summary>
    Friend Sub DrawPolygonSet(ByVal style As Integer, ByVal transparency As Integer, ByVal fill As LegendStructures.FillStructure, ByVal pointCount As Integer, ByVal points() As Point, ByVal limits As LegendStructures.XYMinMaxType, ByVal meta As LegendStructures.MetaType, ByRef canvas As Graphics)
        Dim clipped() As Point
        Dim count As Integer
        Dim extent As New LegendStructures.XYMinMaxType()
        Dim clip As New AxisHelper.ClipResult()
        ClipPointSeries(pointCount, points, meta, clip)
        extent.XMax = Integer.MinValue
        extent.XMin = Integer.MaxValue
        extent.YMax = Integer.MinValue
        extent.YMin = Integer.MaxValue
        count = 0
        Dim k As Integer
        Dim p As Integer
        Dim first As Integer = 1
        Dim last As Integer = clip.SeriesCount
        For k = first To last
            ' Each series holds Capacity + 1 points, from 0 to Capacity. Example: a first series
            ' with Capacity 4 fills indices 0 to 4 and leaves count at 5. A second series with
            ' Capacity 2 redims the upper bound to 7, fills 5 to 7 and leaves count at 8.
            ReDim Preserve clipped(count + clip.Series(k).Capacity)
            Dim pointFirst As Integer = 0
            Dim pointLast As Integer = clip.Series(k).Capacity
            For p = pointFirst To pointLast
                clipped(count) = clip.Series(k).Points(p)
                count += 1
            Next
            ' The extent is the union of the per-series bounds, built the same way as in
            ' ComputeBounds.
            If clip.Series(k).Bounds.XMin < extent.XMin Then
                extent.XMin = clip.Series(k).Bounds.XMin
            End If
            If clip.Series(k).Bounds.XMax > extent.XMax Then
                extent.XMax = clip.Series(k).Bounds.XMax
            End If
            If clip.Series(k).Bounds.YMin < extent.YMin Then
                extent.YMin = clip.Series(k).Bounds.YMin
            End If
            If clip.Series(k).Bounds.YMax > extent.YMax Then
                extent.YMax = clip.Series(k).Bounds.YMax
            End If
        Next
        ' With zero series, clipped was never allocated, so the draw call is skipped.
        If clip.SeriesCount >= 1 Then
            DrawFilledPolygon(style, transparency, fill, count, clipped, extent, canvas)
        End If
    End Sub
    ''' <summary>
    ''' Unclipped polygon: the caller's points and limits go straight to DrawFilledPolygon.
    ''' </summary>
    Friend Sub DrawPolygonGroup(ByVal style As Integer, ByVal groupNumber As Integer, ByVal fills As LegendStructures.FillGroupsStructure, ByVal pointCount As Integer, ByVal points() As Point, ByVal limits As LegendStructures.XYMinMaxType, ByRef canvas As Graphics)
        Dim format As LegendStructures.FillFormatStructure = SelectFillFormat(groupNumber, fills)
        DrawFilledPolygon(style, format.Transparency, format.Fill, pointCount, points, limits, canvas)
    End Sub

    ''' <summary>
    ''' Clipped polygon: the resolved format is drawn through DrawPolygonSet against meta.
    ''' </summary>
    Friend Sub DrawPolygonGroupWithMeta(ByVal style As Integer, ByVal groupNumber As Integer, ByVal fills As LegendStructures.FillGroupsStructure, ByVal pointCount As Integer, ByVal points() As Point, ByVal limits As LegendStructures.XYMinMaxType, ByVal meta As LegendStructures.MetaType, ByRef canvas As Graphics)
        Dim format As LegendStructures.FillFormatStructure = SelectFillFormat(groupNumber, fills)
        DrawPolygonSet(style, format.Transparency, format.Fill, pointCount, points, limits, meta, canvas)
    End Sub

    ''' <summary>
    ''' Fills the ellipse inscribed in the box from topLeft to bottomRight. It works on a cloned
    ''' fill with IsColorBar cleared and Bounds set to that box, for example (10,20) to (50,60)
    ''' gives X 10, Y 20, Width 40, Height 40. The canvas keeps AntiAlias smoothing after the call
    ''' returns.
    ''' </summary>
    Friend Sub FillEllipseBar(ByVal transparency As Integer, ByVal fill As LegendStructures.FillStructure, ByVal topLeft As Point, ByVal bottomRight As Point, ByRef canvas As Graphics)
        Dim barFill As LegendStructures.FillStructure = CType(fill.Clone(), LegendStructures.FillStructure)
        barFill.IsColorBar = False
        Dim x1 As Single = CSng(topLeft.X)
        Dim x2 As Single = CSng(bottomRight.X)
        Dim y1 As Single = CSng(topLeft.Y)
        Dim y2 As Single = CSng(bottomRight.Y)
        barFill.Bounds.Height = CSng(bottomRight.Y - topLeft.Y)
        barFill.Bounds.Width = x2 - x1
        barFill.Bounds.X = x1
        barFill.Bounds.Y = y1
        ' This is a placeholder brush. If CreateFillBrush returns a different brush, the
        ' placeholder is disposed immediately. Otherwise the placeholder itself paints the ellipse
        ' and is disposed at the end.
        Dim fillBrush As Brush = New SolidBrush(Color.Wheat)
        Dim initialBrush As Brush = fillBrush
        ' Transparency arrives as a percentage and is converted with PercentToAlpha before the
        ' brush is built.
        PlotRenderer3.CreateFillBrush(PlotFormFactory.PercentToAlpha(transparency), 0, barFill, fillBrush)
        If initialBrush IsNot fillBrush Then
            initialBrush.Dispose()
        End If
        canvas.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        Dim area As New RectangleF(x1, y1, barFill.Bounds.Width, barFill.Bounds.Height)
        canvas.FillEllipse(fillBrush, area)
        fillBrush.Dispose()
    End Sub
    Friend Sub FillEllipseGroup(ByVal groupNumber As Integer, ByVal fills As LegendStructures.FillGroupsStructure, ByVal topLeft As Point, ByVal bottomRight As Point, ByRef canvas As Graphics)
        Dim format As LegendStructures.FillFormatStructure = SelectFillFormat(groupNumber, fills)
        FillEllipseBar(format.Transparency, format.Fill, topLeft, bottomRight, canvas)
    End Sub


    ''' <summary>
    ''' Draws a plain ellipse when both corners lie inside the plot area. Otherwise it approximates
    ''' the ellipse with arc points and clips them through DrawPolygonSet.
    ''' </summary>
    Friend Sub FillClippedRegion(ByVal transparency As Integer, ByVal fill As LegendStructures.FillStructure, ByVal topLeft As Point, ByVal bottomRight As Point, ByVal meta As LegendStructures.MetaType, ByRef canvas As Graphics)
        Dim lowVert As Integer = meta.AxisLoc(meta.LoVert)
        Dim highVert As Integer = meta.AxisLoc(meta.HiVert)
        Dim lowHorz As Integer = meta.AxisLoc(meta.LoHort)
        Dim highHorz As Integer = meta.AxisLoc(meta.HiHort)
        ' The vertical axes give the x edges and the horizontal axes give the y edges. Example:
        ' LoVert at 50, HiVert at 450, LoHort at 300 and HiHort at 20 give X 50, Y 20, Width 400,
        ' Height 280.
        Dim plotArea As New RectangleF(lowVert, highHorz, highVert - lowVert, lowHorz - highHorz)
        ' RectangleF.Contains excludes the right and bottom edges, so a corner lying exactly on
        ' either edge sends the shape down the clipped polygon path.
        If plotArea.Contains(topLeft) And plotArea.Contains(bottomRight) Then
            FillEllipseBar(transparency, fill, topLeft, bottomRight, canvas)
        Else
            ' 200 arc points are generated. arcCount - 1 is passed as the upper index, and style 0
            ' is used for the polygon fill.
            Dim arcCount As Integer = 200
            Dim arcPoints() As Point
            Dim arcExtent As LegendStructures.XYMinMaxType
            ComputeArcPoints(topLeft, bottomRight, arcCount, arcPoints, arcExtent)
            DrawPolygonSet(0, transparency, fill, arcCount - 1, arcPoints, arcExtent, meta, canvas)
        End If
    End Sub
    ''' <summary>
    ''' Resolves the group's format, then draws the ellipse through the clipping check in
    ''' FillClippedRegion.
    ''' </summary>
    Friend Sub FillClippedGroup(ByVal groupNumber As Integer, ByVal fills As LegendStructures.FillGroupsStructure, ByVal topLeft As Point, ByVal bottomRight As Point, ByVal meta As LegendStructures.MetaType, ByRef canvas As Graphics)
        Dim format As LegendStructures.FillFormatStructure = SelectFillFormat(groupNumber, fills)
        FillClippedRegion(format.Transparency, format.Fill, topLeft, bottomRight, meta, canvas)
    End Sub
End Module
End Namespace
