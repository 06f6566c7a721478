' Clips polylines against the plot box taken from Meta.AxisLoc, sets a Graphics clip region, and
' defines the structures used along the way. ClipPointSeries and ClipIntSeries walk a point
' series, keep the points inside the box and add edge crossings through AddClipPoint into a
' ClipResult. After the walk they trim each PointSegment and merge the per-series bounds. The
' three ChangeAll structures hold on/off flags, a fill-change mode and format values, each with
' Clone and ResetDefaults.
Namespace Reporting
Partial Friend Module AxisHelper

    ''' <summary>
    ''' Keeps no state of its own and passes Meta and Result on unchanged.
    ''' </summary>
    Friend Sub ClipDoubleSeries(ByVal Count As Integer, ByVal XValues As Double(), ByVal YValues As Double(), ByVal Meta As LegendStructures.MetaType, ByRef Result As ClipResult)
        ' Each of the four extra bounds is -1.7E+308, close to the most negative Double.
        ClipDoubleSeries(Count, XValues, YValues, -1.7E+308, -1.7E+308, -1.7E+308, -1.7E+308, Meta, Result)
    End Sub

    ''' <summary>
    ''' Count is the last index, not the length, so both arrays need Count+1 entries. Each segment
    ''' from point Index to Index+1 is tested against the box XLo..XHi by YLo..YHi, and the edges
    ''' are inclusive.
    ''' </summary>
    Friend Sub ClipIntSeries(ByVal Count As Integer, ByVal XValues As Integer(), ByVal YValues As Integer(), ByVal Meta As LegendStructures.MetaType, ByRef Result As ClipResult)
        Dim Connected As Boolean
        Dim Intersections() As PointF
        Dim Hits As Integer
        Dim CurrentInside, NextInside As Boolean
        Dim X1 As Integer
        Dim BelowXHi, AboveXLo As Boolean
        Dim X2 As Integer
        Dim NextBelowXHi, NextAboveXLo As Boolean
        ' The x limits come from the AxisLoc slots named by LoVert and HiVert. The y limits come
        ' from LoHort and HiHort, with LoHort giving YHi.
        Dim XLo As Integer = Meta.AxisLoc(Meta.LoVert)
        Dim XHi As Integer = Meta.AxisLoc(Meta.HiVert)
        Dim Y1 As Integer
        Dim BelowYHi, AboveYLo As Boolean
        Dim Y2 As Integer
        Dim NextBelowYHi, NextAboveYLo As Boolean
        Dim YHi As Integer = Meta.AxisLoc(Meta.LoHort)
        Dim YLo As Integer = Meta.AxisLoc(Meta.HiHort)
        Connected = False
        ' Four slots, one for each box edge, so Hits can never index past the array.
        ReDim Intersections(3)
        Dim Index As Integer
        Dim Distance0, Distance1 As Double
        Dim J, SeriesIndex As Integer

        ' Connected carries across iterations. It is cleared whenever a point lies outside, and
        ' its value goes to AddClipPoint with every point added.
        For Index = 0 To Count
            CurrentInside = False
            NextInside = False
            X1 = XValues(Index)
            Y1 = YValues(Index)
            AboveXLo = X1 >= XLo
            BelowXHi = X1 <= XHi
            AboveYLo = Y1 >= YLo
            BelowYHi = Y1 <= YHi
            If AboveXLo And BelowXHi And AboveYLo And BelowYHi Then
                CurrentInside = True
                AddClipPoint(X1, Y1, Connected, Meta, Result)
            Else
                Connected = False
            End If
            ' The last point has no following segment, so it is only checked for being inside.
            If Index < Count Then
                X2 = XValues(Index + 1)
                Y2 = YValues(Index + 1)
                NextAboveXLo = X2 >= XLo
                NextBelowXHi = X2 <= XHi
                NextAboveYLo = Y2 >= YLo
                NextBelowYHi = Y2 <= YHi
                If NextAboveXLo And NextBelowXHi And NextAboveYLo And NextBelowYHi Then
                    NextInside = True
                End If
            Else
                Continue For
            End If
            ' A segment with both ends inside crosses no edge, and its end point is added on the
            ' next pass.
            If CurrentInside And NextInside Then
                Continue For
            End If
            ' The edges are tried in the order left, top, right, bottom, and each hit fills the
            ' next free slot. A segment from inside to outside usually crosses one edge, and one
            ' that passes through the box usually crosses two.
            Hits = 0
            If SegmentIntersection(X1, Y1, X2, Y2, XLo, YLo, XLo, YHi, Intersections(Hits)) Then
                Hits = Hits + 1
            End If
            If SegmentIntersection(X1, Y1, X2, Y2, XLo, YHi, XHi, YHi, Intersections(Hits)) Then
                Hits = Hits + 1
            End If
            If SegmentIntersection(X1, Y1, X2, Y2, XHi, YLo, XHi, YHi, Intersections(Hits)) Then
                Hits = Hits + 1
            End If
            If SegmentIntersection(X1, Y1, X2, Y2, XLo, YLo, XHi, YLo, Intersections(Hits)) Then
                Hits = Hits + 1
            End If
            If Hits <> 0 Then
                If Hits = 1 Then
                    AddClipPoint(CInt(Intersections(0).X), CInt(Intersections(0).Y), Connected, Meta, Result)
                ElseIf Hits >= 2 Then
                    ' More than two hits happen when a segment crosses a corner and two edges
                    ' report the same point. This loop moves the first point that differs from
                    ' slot 0 into slot 1.
                    If Hits > 2 Then
                        For J = 1 To Hits - 1
                            If Not Intersections(J).Equals(Intersections(0)) Then
                                Intersections(1) = Intersections(J)
                                Exit For
                            End If
                        Next J
                    End If
                    ' The crossings are ordered by distance from the segment start, so points are
                    ' added in the direction of travel. For example, with a 0..100 box and a
                    ' segment from (-50,50) to (150,50), the distances are 50 to (0,50) and 150 to
                    ' (100,50). So (0,50) is added before (100,50).
                    Distance0 = Math.Sqrt((X1 - Intersections(0).X) ^ 2 + (Y1 - Intersections(0).Y) ^ 2)
                    Distance1 = Math.Sqrt((X1 - Intersections(1).X) ^ 2 + (Y1 - Intersections(1).Y) ^ 2)
                    If Distance0 < Distance1 Then
                        AddClipPoint(CInt(Intersections(0).X), CInt(Intersections(0).Y), Connected, Meta, Result)
                        AddClipPoint(CInt(Intersections(1).X), CInt(Intersections(1).Y), Connected, Meta, Result)
                    Else
                        AddClipPoint(CInt(Intersections(1).X), CInt(Intersections(1).Y), Connected, Meta, Result)
                        AddClipPoint(CInt(Intersections(0).X), CInt(Intersections(0).Y), Connected, Meta, Result)
                    End If
                End If
            End If
        Next Index

        ' The overall bounds start from opposite extremes so that the first series replaces them.
        ' If SeriesCount is 0, they stay with the minimum above the maximum.
        Result.Bounds.XMax = Integer.MinValue
        Result.Bounds.XMin = Integer.MaxValue
        Result.Bounds.YMax = Integer.MinValue
        Result.Bounds.YMin = Integer.MaxValue
        ' Series are read from index 1 up to SeriesCount, and slot 0 is not included.
        For SeriesIndex = 1 To Result.SeriesCount
            With Result.Series(SeriesIndex)
                ' Capacity becomes the last used index, so Points shrinks to exactly PointCount
                ' entries. A series with no points ends with an empty array, with upper bound -1.
                ' Only Points is resized here.
                .Capacity = .PointCount - 1
                ReDim Preserve .Points(.Capacity)
                If .Bounds.XMin < Result.Bounds.XMin Then
                    Result.Bounds.XMin = .Bounds.XMin
                End If
                If .Bounds.XMax > Result.Bounds.XMax Then
                    Result.Bounds.XMax = .Bounds.XMax
                End If
                If .Bounds.YMin < Result.Bounds.YMin Then
                    Result.Bounds.YMin = .Bounds.YMin
                End If
                If .Bounds.YMax > Result.Bounds.YMax Then
                    Result.Bounds.YMax = .Bounds.YMax
                End If
            End With
        Next SeriesIndex
    End Sub

    ''' <summary>
    ''' Splits the points into the parallel X and Y arrays that ClipIntSeries reads. Pts must hold
    ''' at least Count+1 points, indexes 0 to Count.
    ''' </summary>
    Friend Sub ClipPointSeries(ByVal Count As Integer, ByVal Pts As Point(), ByVal Meta As LegendStructures.MetaType, ByRef Result As ClipResult)
        Dim XValues(Count) As Integer
        Dim YValues(Count) As Integer
        Dim I As Integer

        For I = 0 To Count
            XValues(I) = Pts(I).X
            YValues(I) = Pts(I).Y
        Next I
        ClipIntSeries(Count, XValues, YValues, Meta, Result)
    End Sub

    ''' <summary>
    ''' Mode 0 removes any clip, and Mode 1 clips to a rectangle built from the four AxisLoc values.
    ''' Any other Mode leaves Gr untouched.
    ''' </summary>
    Public Sub SetClipRegion(ByVal Mode As Integer, ByRef Meta As LegendStructures.MetaType, ByRef Gr As Graphics)
        Select Case Mode
            Case 0
                Gr.ResetClip()
            Case 1
                Dim ClipRect As RectangleF
                Dim ClipHeight, ClipWidth As Single
                ' The left and right edges both come from AxisLoc 0 and 1, and the top and bottom
                ' edges from AxisLoc 3 and 2. Each is computed through SpecialFunctions.
                Dim LeftEdge As Single = SpecialFunctions.CountCombinations(Meta.AxisLoc(0), Meta.AxisLoc(1))
                Dim RightEdge As Single = SpecialFunctions.Add(Meta.AxisLoc(0), Meta.AxisLoc(1))
                Dim TopEdge As Single = SpecialFunctions.CountCombinations(Meta.AxisLoc(3), Meta.AxisLoc(2))
                Dim BottomEdge As Single = SpecialFunctions.Add(Meta.AxisLoc(3), Meta.AxisLoc(2))
                ' The width and height are each edge difference combined with 1.0 through
                ' SpecialFunctions.Add.
                ClipHeight = SpecialFunctions.Add(BottomEdge - TopEdge, 1.0F)
                ClipWidth = SpecialFunctions.Add(RightEdge - LeftEdge, 1.0F)
                ClipRect = New RectangleF(LeftEdge, TopEdge, ClipWidth, ClipHeight)
                Gr.SetClip(ClipRect)
        End Select
    End Sub

    ''' <summary>
    ''' Holds the choices for changing many lines at once. Flags mark which properties to apply,
    ''' FillChangeType picks the fill source, and Line and LineAddEnds hold the values.
    ''' </summary>
    <Serializable()>
    Friend Structure LineChangeAllStructure : Implements ICloneable
        Public Initialized As Boolean
        ' Checkbox
        Public FillActive As Boolean
        Public TransparencyActive As Boolean
        Public WidthActive As Boolean
        Public StyleActive As Boolean
        Public ExtensionsActive As Boolean
        ' Radiobutton
        Public FillChangeType As ZENDEZO.Enums._ObjectFillChangeAllType
        ' Values
        Public Line As LegendStructures.LineGroupsStructure
        Public LineAddEnds As LegendStructures.LineAddEndsType

        ''' <summary>
        ''' The nested Line and LineAddEnds values go through their own Clone and are cast back. The
        ''' flag fields are plain value copies.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim NewObj As LineChangeAllStructure

            NewObj.Initialized = Initialized
            ' Checkboxes
            NewObj.FillActive = FillActive
            NewObj.TransparencyActive = TransparencyActive
            NewObj.WidthActive = WidthActive
            NewObj.StyleActive = StyleActive
            NewObj.ExtensionsActive = ExtensionsActive
            ' Radiobutton
            NewObj.FillChangeType = FillChangeType
            ' Values
            NewObj.Line = CType(Line.Clone(), LegendStructures.LineGroupsStructure)
            NewObj.LineAddEnds = CType(LineAddEnds.Clone(), LegendStructures.LineAddEndsType)

            Return NewObj
        End Function

        ''' <summary>
        ''' Being a structure method, this changes only the variable it is called on, never a copy
        ''' taken earlier. GroupsAreGood selects Groups or Defaults as the fill source. Initialized
        ''' is set last, after every flag and value is reset.
        ''' </summary>
        Sub ResetDefaults(ByVal GroupsAreGood As Boolean)
            '** Checkboxes
            FillActive = False
            TransparencyActive = False
            WidthActive = False
            StyleActive = False
            ExtensionsActive = False
            '** Radiobutton
            If GroupsAreGood = True Then
                FillChangeType = ZENDEZO.Enums._ObjectFillChangeAllType.Groups
            Else
                FillChangeType = ZENDEZO.Enums._ObjectFillChangeAllType.Defaults
            End If
            '** Values
            Line.ApplyDefaultsDetailed(ZENDEZO.Enums._ObjectNumType.One, ZENDEZO.Enums._ObjectFormatSource.SingleBase, 2, 0, 0, 1, 1, Color.Black)
            LineAddEnds.SetActive(0)
            Initialized = True
        End Sub

    End Structure

    ''' <summary>
    ''' Same layout as the line version, with seven flags covering symbol shape, fill, transparency
    ''' and size plus border width, color and transparency.
    ''' </summary>
    <Serializable()>
    Friend Structure SymbolChangeAllStructure : Implements ICloneable
        Public Initialized As Boolean
        ' Checkbox
        Public SymbolShapeActive As Boolean
        Public SymbolFillActive As Boolean
        Public SymbolTransparencyActive As Boolean
        Public SymbolSizeActive As Boolean
        Public BorderWidthActive As Boolean
        Public BorderColorActive As Boolean
        Public BorderTransparencyActive As Boolean
        ' Radiobutton
        Public FillChangeType As ZENDEZO.Enums._ObjectFillChangeAllType
        ' Values
        Public Symbol As LegendStructures.SymbolStructure

        ''' <summary>
        ''' Symbol goes through its own Clone, and all other fields are copied by value.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim NewObj As SymbolChangeAllStructure

            NewObj.Initialized = Initialized
            ' Checkboxes
            NewObj.SymbolShapeActive = SymbolShapeActive
            NewObj.SymbolFillActive = SymbolFillActive
            NewObj.SymbolTransparencyActive = SymbolTransparencyActive
            NewObj.SymbolSizeActive = SymbolSizeActive
            NewObj.BorderWidthActive = BorderWidthActive
            NewObj.BorderColorActive = BorderColorActive
            NewObj.BorderTransparencyActive = BorderTransparencyActive
            ' Radiobutton
            NewObj.FillChangeType = FillChangeType
            ' Values
            NewObj.Symbol = CType(Symbol.Clone(), LegendStructures.SymbolStructure)

            Return NewObj
        End Function

        ''' <summary>
        ''' The symbol values are reset through ConfigureSymbol with the XYPoint shape and red.
        ''' </summary>
        Sub ResetDefaults(ByVal GroupsAreGood As Boolean)
            '** Checkboxes
            SymbolShapeActive = False
            SymbolFillActive = False
            SymbolTransparencyActive = False
            SymbolSizeActive = False
            BorderWidthActive = False
            BorderColorActive = False
            BorderTransparencyActive = False
            '** Radiobutton
            If GroupsAreGood = True Then
                FillChangeType = ZENDEZO.Enums._ObjectFillChangeAllType.Groups
            Else
                FillChangeType = ZENDEZO.Enums._ObjectFillChangeAllType.Defaults
            End If
            '** Values
            ConfigureSymbol(Symbol, ZENDEZO.Enums._SymbolShapes.XYPoint, Color.Red)
            Initialized = True
        End Sub

    End Structure

    ''' <summary>
    ''' Only fill and transparency flags are kept here, with the values held in FillFmt.
    ''' </summary>
    <Serializable()>
    Friend Structure FillChangeAllStructure : Implements ICloneable
        Public Initialized As Boolean
        ' Checkbox
        Public FillActive As Boolean
        Public TransparencyActive As Boolean
        ' Radiobutton
        Public FillChangeType As ZENDEZO.Enums._ObjectFillChangeAllType
        ' Values
        Public FillFmt As LegendStructures.FillFormatStructure

        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim NewObj As FillChangeAllStructure

            NewObj.Initialized = Initialized
            ' Checkboxes
            NewObj.FillActive = FillActive
            NewObj.TransparencyActive = TransparencyActive
            ' Radiobutton
            NewObj.FillChangeType = FillChangeType
            ' Values
            NewObj.FillFmt = CType(FillFmt.Clone(), LegendStructures.FillFormatStructure)

            Return NewObj
        End Function

        ''' <summary>
        ''' The fill values are reset by setting the fill color to black with 0 as the second
        ''' argument.
        ''' </summary>
        Sub ResetDefaults(ByVal GroupsAreGood As Boolean)
            '** Checkboxes
            FillActive = False
            TransparencyActive = False
            '** Radiobutton
            If GroupsAreGood = True Then
                FillChangeType = ZENDEZO.Enums._ObjectFillChangeAllType.Groups
            Else
                FillChangeType = ZENDEZO.Enums._ObjectFillChangeAllType.Defaults
            End If
            '** Values
            FillFmt.SetFillColor(Color.Black, 0)
            Initialized = True
        End Sub

    End Structure

    Friend Structure DoublePoint
        Public X As Double
        Public Y As Double

        Public Sub New(ByVal XValue As Double, ByVal YValue As Double)
            X = XValue
            Y = YValue
        End Sub
    End Structure

    ''' <summary>
    ''' A growable buffer of points. PointCount is the number in use, and Capacity is the current
    ''' upper array index, so each array holds Capacity+1 slots. Bounds tracks the extremes of the
    ''' points stored.
    ''' </summary>
    Friend Structure PointSegment
        Public PointCount As Integer
        Public Points() As Point
        Public PointsF() As PointF
        Public Capacity As Integer
        Public Bounds As LegendStructures.XYMinMaxType

        ''' <summary>
        ''' Both arrays get 11 slots, indexes 0 to 10. Bounds start at opposite extremes so that the
        ''' first point sets them when compared.
        ''' </summary>
        Public Sub Initialize()
            Capacity = 10
            PointCount = 0
            ReDim PointsF(Capacity)
            ReDim Points(Capacity)
            Bounds.XMin = Integer.MaxValue
            Bounds.XMax = Integer.MinValue
            Bounds.YMin = Integer.MaxValue
            Bounds.YMax = Integer.MinValue
        End Sub

        ''' <summary>
        ''' Same as Initialize except that PointsF is not reallocated.
        ''' </summary>
        Public Sub ResetPoints()
            Capacity = 10
            PointCount = 0
            ReDim Points(Capacity)
            Bounds.XMin = Integer.MaxValue
            Bounds.XMax = Integer.MinValue
            Bounds.YMin = Integer.MaxValue
            Bounds.YMax = Integer.MinValue
        End Sub
    End Structure

    ''' <summary>
    ''' Series is read from index 1 by the clipping code. Bounds is the union of the bounds of
    ''' series 1 to SeriesCount.
    ''' </summary>
    Friend Structure ClipResult
        Public SeriesCount As Integer
        Public Series() As PointSegment
        Public Bounds As LegendStructures.XYMinMaxType
    End Structure

    Friend Structure PointPair
        Public Start As DoublePoint
        Public [End] As DoublePoint
    End Structure

End Module
End Namespace
