Namespace Reporting

''' <summary>
''' Draws the data layers of the box plot family (LegendDrawing.Draw_Data for the box plot dialog,
''' LegendRenderer.DrawViolinComponent for the violin plot dialog), one layer per draw-order code:
''' 10 percentile plot, 11 box plot, 12 density (violin) trace, 13 dot plot, 14 error bars,
''' 15 histogram, 16 connecting lines, 17 extension lines. Groups sit on the group axis at their
''' first-factor number, with the second factor's groups side by side within it; values sit on the
''' value axis through its scale. With Rotated the two axes swap screen directions.
''' </summary>
Friend Module BoxPlotComponents

    ''' <summary>What one plot hands to the layer drawing.</summary>
    Friend Class Scene
        Friend GroupAxis As LegendStructures.AxisParmsType
        Friend ValueAxis As LegendStructures.AxisParmsType
        Friend Rotated As Boolean
        Friend NumFactors As Integer
        Friend BD As LegendStructures.BoxDataType
        Friend Box As LegendDrawing.BoxPlotParmsStructure
        Friend ErrBar As LegendDrawing.ErrorBarStructure
        Friend Density As LegendDrawing.DensityParmsStructure
        Friend Cells(,) As LogLinearModels.DataCell
        Friend CellCount As Integer
        Friend HP As HistogramAxis.HistoParmsType
        Friend PTile As LegendDrawing.PTileStructure
        Friend DotPlot As LegendStructures.SymbolGroupsStructure
        Friend MedianLine As LegendStructures.LineType
        Friend MedianSymbols As LegendStructures.SymbolGroupsStructure
        Friend Meta As LegendStructures.MetaType
        Friend Values() As Double
        Friend Order() As Integer
        Friend OrderedGroup() As Integer
        Friend Summaries() As LegendStructures.FiveNumberSummaryType
    End Class

    ''' <summary>Draws the layer with the given draw-order code; other codes draw nothing.</summary>
    Friend Sub DrawLayer(ByVal code As Integer, ByVal s As Scene, ByRef g As Graphics)
        Select Case code
            Case 10 : DrawPercentiles(s, g)
            Case 11 : DrawBoxes(s, g)
            Case 12 : DrawDensities(s, g)
            Case 13 : DrawDots(s, g)
            Case 14 : DrawErrorBars(s, g)
            Case 15 : DrawHistograms(s, g)
            Case 16 : DrawConnectLines(s, g)
            Case 17 : DrawExtensions(s, g)
        End Select
    End Sub

#Region "Layers"

    Private Sub DrawPercentiles(ByVal s As Scene, ByRef g As Graphics)
        If s.PTile.Seg Is Nothing Then Exit Sub
        For Each grp As Integer In Groups(s)
            For seg As Integer = 1 To Math.Min(s.PTile.NumSegments, s.PTile.Seg.GetUpperBound(0))
                With s.PTile.Seg(seg)
                    If .Active = 0 OrElse .LowerQ Is Nothing OrElse .UpperQ Is Nothing OrElse grp > .LowerQ.GetUpperBound(0) OrElse grp > .UpperQ.GetUpperBound(0) Then Continue For
                    Dim box As RectangleF = GroupRectangle(s, grp, .PercentWidth / 100.0#, .LowerQ(grp), .UpperQ(grp))
                    FillArea(grp, .FillGroups, box, g)
                    OutlineArea(grp, s.PTile.OutLine, box, g)
                End With
            Next seg
        Next grp
    End Sub

    Private Sub DrawBoxes(ByVal s As Scene, ByRef g As Graphics)
        If s.Summaries Is Nothing OrElse s.Box.Side Is Nothing Then Exit Sub
        Dim side As LegendDrawing.BoxPlotParmsHalfStructure = s.Box.Side(0)
        Dim width As Double = s.Box.PercentWidth / 100.0#
        For Each grp As Integer In Groups(s)
            If grp > s.Summaries.GetUpperBound(0) Then Continue For
            With s.Summaries(grp)
                Dim box As RectangleF = GroupRectangle(s, grp, width, .Q25, .Q75)
                If side.ShowBoxFill <> 0 Then FillArea(grp, side.BoxFill, box, g)
                If side.ShowBoxBorder <> 0 Then OutlineArea(grp, side.BorderLine, box, g)
                If side.ShowWhisker <> 0 Then
                    DrawSegment(s, grp, side.Whisker, 0, .Q75, 0, .UpperAdjacent, g)
                    DrawSegment(s, grp, side.Whisker, 0, .Q25, 0, .LowerAdjacent, g)
                End If
                If side.ShowCrossbar <> 0 Then
                    Dim half As Double = width * side.CrossbarPct / 200.0#
                    DrawSegment(s, grp, side.Crossbar, -half, .UpperAdjacent, half, .UpperAdjacent, g)
                    DrawSegment(s, grp, side.Crossbar, -half, .LowerAdjacent, half, .LowerAdjacent, g)
                End If
                If s.Box.ShowMedianLine <> 0 Then DrawSegment(s, grp, s.MedianLine, -width / 2, .Q50, width / 2, .Q50, g)
                If s.Box.ShowMedianSymbol <> 0 Then DrawGroupSymbol(s, grp, s.MedianSymbols, 0, .Q50, g)
                ' Values beyond the adjacent values are the outliers; beyond the severe fences they
                ' are severe ones.
                For k As Integer = 1 To PointCount(s)
                    If s.OrderedGroup(k) <> grp Then Continue For
                    Dim v As Double = s.Values(s.Order(k))
                    If v > .UpperSevere OrElse v < .LowerSevere Then
                        If side.ShowSevereOutliers <> 0 Then DrawGroupSymbol(s, grp, side.OutlierSevereSymbols, 0, v, g)
                    ElseIf v > .UpperAdjacent OrElse v < .LowerAdjacent Then
                        If side.ShowMildOutliers <> 0 Then DrawGroupSymbol(s, grp, side.OutlierMildSymbols, 0, v, g)
                    End If
                Next k
            End With
        Next grp
    End Sub

    Private Sub DrawDensities(ByVal s As Scene, ByRef g As Graphics)
        If s.Cells Is Nothing Then Exit Sub
        Dim halfWidth As Double = s.Density.PercentWidth / 200.0#
        If halfWidth <= 0 Then halfWidth = 0.4
        Dim points As Integer = Math.Min(s.CellCount, s.Cells.GetUpperBound(1))
        If points < 2 Then Exit Sub
        ' Each group's trace (peak scaled to 1) is mirrored about the group's centre.
        For Each grp As Integer In Groups(s)
            If grp > s.Cells.GetUpperBound(0) Then Continue For
            Dim outline(2 * points - 1) As PointF
            For k As Integer = 1 To points
                Dim offset As Double = halfWidth * s.Cells(grp, k).Value
                outline(k - 1) = ScenePoint(s, grp, offset, s.Cells(grp, k).knot)
                outline(2 * points - k) = ScenePoint(s, grp, -offset, s.Cells(grp, k).knot)
            Next k
            If s.Density.ShowFill <> 0 Then
                Using brush As Brush = FillBrush(grp, s.Density.Fill)
                    g.FillPolygon(brush, outline)
                End Using
            End If
            If s.Density.ShowBorder <> 0 Then
                Using pen As Pen = LinePen(grp, s.Density.Border)
                    If pen IsNot Nothing Then g.DrawPolygon(pen, outline)
                End Using
            End If
        Next grp
    End Sub

    Private Sub DrawDots(ByVal s As Scene, ByRef g As Graphics)
        Dim spread As Double = SlotWidth(s) * s.Box.PercentJitterWidth / 100.0#
        Dim seen As New Dictionary(Of Integer, Integer)
        For k As Integer = 1 To PointCount(s)
            Dim grp As Integer = s.OrderedGroup(k)
            Dim offset As Double = 0
            If s.Box.Jitter <> 0 AndAlso spread > 0 Then
                ' Points of a group are spread evenly across the jitter width, in order, so the
                ' same data always give the same picture.
                Dim n As Integer = 0
                seen.TryGetValue(grp, n)
                seen(grp) = n + 1
                offset = ((n Mod 7) / 6.0# - 0.5) * spread
            End If
            DrawGroupSymbol(s, grp, s.DotPlot, offset, s.Values(s.Order(k)), g)
        Next k
    End Sub

    Private Sub DrawErrorBars(ByVal s As Scene, ByRef g As Graphics)
        If s.ErrBar.Mean Is Nothing OrElse s.ErrBar.ErrLow Is Nothing OrElse s.ErrBar.ErrHigh Is Nothing Then Exit Sub
        Dim width As Double = s.ErrBar.PercentWidth / 100.0#
        For Each grp As Integer In Groups(s)
            If grp > s.ErrBar.Mean.GetUpperBound(0) OrElse grp > s.ErrBar.ErrLow.GetUpperBound(0) OrElse grp > s.ErrBar.ErrHigh.GetUpperBound(0) Then Continue For
            Dim low As Double = s.ErrBar.ErrLow(grp)
            Dim high As Double = s.ErrBar.ErrHigh(grp)
            If s.ErrBar.ShowFill <> 0 Then FillArea(grp, s.ErrBar.Fill, GroupRectangle(s, grp, width, low, high), g)
            If s.ErrBar.ShowLine Then DrawSegment(s, grp, s.ErrBar.Line, 0, low, 0, high, g)
            If s.ErrBar.ShowCrossBar <> 0 Then
                Dim half As Double = width * s.ErrBar.CrossbarPercentWidth / 200.0#
                DrawSegment(s, grp, s.ErrBar.Line, -half, low, half, low, g)
                DrawSegment(s, grp, s.ErrBar.Line, -half, high, half, high, g)
            End If
            If s.ErrBar.ShowSymbol <> 0 Then DrawGroupSymbol(s, grp, s.ErrBar.Sym, 0, s.ErrBar.Mean(grp), g)
        Next grp
    End Sub

    Private Sub DrawHistograms(ByVal s As Scene, ByRef g As Graphics)
        If s.HP.Bins Is Nothing OrElse s.HP.MaxCount <= 0 Then Exit Sub
        Dim halfWidth As Double = SlotWidth(s) * s.HP.PercentWidth / 200.0#
        For Each grp As Integer In Groups(s)
            If grp > s.HP.Bins.GetUpperBound(0) Then Continue For
            For bin As Integer = 1 To Math.Min(s.HP.NumBins, s.HP.Bins.GetUpperBound(1))
                With s.HP.Bins(grp, bin)
                    If .Count <= 0 Then Continue For
                    Dim length As Double = halfWidth * .Count / s.HP.MaxCount
                    Dim box As RectangleF = SpanRectangle(s, grp, -length, length, .Lower, .Upper)
                    FillArea(grp, s.HP.Histo.FillG, box, g)
                    OutlineArea(grp, s.HP.Histo.Border, box, g)
                End With
            Next bin
        Next grp
    End Sub

    Private Sub DrawConnectLines(ByVal s As Scene, ByRef g As Graphics)
        If s.Summaries Is Nothing Then Exit Sub
        ' Between: each second-factor group joined across the first-factor groups; within: the
        ' groups of one first-factor group joined to each other. Medians and means alike.
        For pass As Integer = 0 To 3
            Dim show As Integer
            Dim line As LegendStructures.LineType
            Select Case pass
                Case 0 : show = s.Box.ShowConnectBetween50 : line = s.Box.ConnectBetween50
                Case 1 : show = s.Box.ShowConnectBetweenMeans : line = s.Box.ConnectBetweenMeans
                Case 2 : show = s.Box.ShowConnectWithin50 : line = s.Box.ConnectWithin50
                Case Else : show = s.Box.ShowConnectWithinMeans : line = s.Box.ConnectWithinMeans
            End Select
            If show = 0 Then Continue For
            Dim outer As Integer = If(pass < 2, s.BD.NumGrp2s, s.BD.NumGrp1s)
            Dim inner As Integer = If(pass < 2, s.BD.NumGrp1s, s.BD.NumGrp2s)
            For a As Integer = 1 To outer
                Dim path As New List(Of PointF)
                For b As Integer = 1 To inner
                    Dim grp As Integer = If(pass < 2, GroupAt(s, b, a), GroupAt(s, a, b))
                    If grp <= 0 OrElse grp > s.Summaries.GetUpperBound(0) Then Continue For
                    Dim v As Double = If(pass Mod 2 = 0, s.Summaries(grp).Q50, s.Summaries(grp).Mean)
                    path.Add(ScenePoint(s, grp, 0, v))
                Next b
                If path.Count > 1 Then
                    Using pen As Pen = LinePen(a, line)
                        If pen IsNot Nothing Then g.DrawLines(pen, path.ToArray())
                    End Using
                End If
            Next a
        Next pass
    End Sub

    Private Sub DrawExtensions(ByVal s As Scene, ByRef g As Graphics)
        If s.Summaries Is Nothing OrElse s.Box.Side Is Nothing Then Exit Sub
        Dim side As LegendDrawing.BoxPlotParmsHalfStructure = s.Box.Side(0)
        Dim width As Double = s.Box.PercentWidth / 100.0#
        ' The box edges and the median are carried to the value axis side of the plot.
        For Each grp As Integer In Groups(s)
            If grp > s.Summaries.GetUpperBound(0) Then Continue For
            Dim reach As Double = (s.GroupAxis.Ref.MinPlot - GroupCenter(s, grp)) / SlotWidth(s)
            If side.ShowBoxExtensions <> 0 Then
                DrawSegment(s, grp, side.BorderLine, reach, s.Summaries(grp).Q25, -width / 2, s.Summaries(grp).Q25, g)
                DrawSegment(s, grp, side.BorderLine, reach, s.Summaries(grp).Q75, -width / 2, s.Summaries(grp).Q75, g)
            End If
            If s.Box.ShowMedianExtension <> 0 Then DrawSegment(s, grp, s.MedianLine, reach, s.Summaries(grp).Q50, -width / 2, s.Summaries(grp).Q50, g)
        Next grp
    End Sub

#End Region

#Region "Geometry and styles"

    ''' <summary>The group ids the plot shows, first factor by first factor.</summary>
    Private Function Groups(ByVal s As Scene) As List(Of Integer)
        Dim list As New List(Of Integer)
        For g1 As Integer = 1 To s.BD.NumGrp1s
            For g2 As Integer = 1 To Math.Max(1, s.BD.NumGrp2s)
                Dim grp As Integer = GroupAt(s, g1, g2)
                If grp > 0 AndAlso Not list.Contains(grp) Then list.Add(grp)
            Next g2
        Next g1
        Return list
    End Function

    Private Function GroupAt(ByVal s As Scene, ByVal g1 As Integer, ByVal g2 As Integer) As Integer
        If s.BD.iGroup Is Nothing OrElse g1 > s.BD.iGroup.GetUpperBound(0) OrElse g2 > s.BD.iGroup.GetUpperBound(1) Then Return 0
        Return s.BD.iGroup(g1, g2)
    End Function

    Private Function PointCount(ByVal s As Scene) As Integer
        If s.Order Is Nothing OrElse s.OrderedGroup Is Nothing OrElse s.Values Is Nothing Then Return 0
        Return Math.Min(s.Order.GetUpperBound(0), s.OrderedGroup.GetUpperBound(0))
    End Function

    ''' <summary>The width of one group's slot on the group axis, in group units.</summary>
    Private Function SlotWidth(ByVal s As Scene) As Double
        If s.NumFactors >= 2 AndAlso s.BD.NumGrp2s > 1 Then Return 1.0# / s.BD.NumGrp2s
        Return 1.0#
    End Function

    ''' <summary>Where a group sits on the group axis: its first-factor number, its second-factor slot within it.</summary>
    Private Function GroupCenter(ByVal s As Scene, ByVal grp As Integer) As Double
        Dim g1 As Integer = If(s.BD.iGrp1 IsNot Nothing AndAlso grp <= s.BD.iGrp1.GetUpperBound(0), s.BD.iGrp1(grp), grp)
        Dim g2 As Integer = If(s.BD.iGrp2 IsNot Nothing AndAlso grp <= s.BD.iGrp2.GetUpperBound(0), s.BD.iGrp2(grp), 1)
        If s.NumFactors >= 2 AndAlso s.BD.NumGrp2s > 1 Then Return g1 - 0.5 + (g2 - 0.5) / s.BD.NumGrp2s
        Return g1
    End Function

    ''' <summary>The screen point of a value, offset (in group slots) from its group's centre.</summary>
    Private Function ScenePoint(ByVal s As Scene, ByVal grp As Integer, ByVal offset As Double, ByVal value As Double) As PointF
        Dim across As Single = CSng(s.GroupAxis.Intercept + s.GroupAxis.Slope * (GroupCenter(s, grp) + offset * SlotWidth(s)))
        Dim along As Single = CSng(s.ValueAxis.Intercept + s.ValueAxis.Slope * PlotFormFactory.ScaleValue(value, s.ValueAxis.Scale, s.ValueAxis.LogBaseId))
        If s.Rotated Then Return New PointF(along, across)
        Return New PointF(across, along)
    End Function

    Private Function GroupRectangle(ByVal s As Scene, ByVal grp As Integer, ByVal width As Double, ByVal value1 As Double, ByVal value2 As Double) As RectangleF
        Return SpanRectangle(s, grp, -width / 2, width / 2, value1, value2)
    End Function

    Private Function SpanRectangle(ByVal s As Scene, ByVal grp As Integer, ByVal offset1 As Double, ByVal offset2 As Double, ByVal value1 As Double, ByVal value2 As Double) As RectangleF
        Dim a As PointF = ScenePoint(s, grp, offset1, value1)
        Dim b As PointF = ScenePoint(s, grp, offset2, value2)
        Return RectangleF.FromLTRB(Math.Min(a.X, b.X), Math.Min(a.Y, b.Y), Math.Max(a.X, b.X), Math.Max(a.Y, b.Y))
    End Function

    Private Sub DrawSegment(ByVal s As Scene, ByVal grp As Integer, ByVal line As LegendStructures.LineType, ByVal offset1 As Double, ByVal value1 As Double, ByVal offset2 As Double, ByVal value2 As Double, ByRef g As Graphics)
        If value1 = -1.7E+308 OrElse value2 = -1.7E+308 Then Exit Sub
        Using pen As Pen = LinePen(grp, line)
            If pen IsNot Nothing Then g.DrawLine(pen, ScenePoint(s, grp, offset1, value1), ScenePoint(s, grp, offset2, value2))
        End Using
    End Sub

    Private Sub DrawGroupSymbol(ByVal s As Scene, ByVal grp As Integer, ByVal symbols As LegendStructures.SymbolGroupsStructure, ByVal offset As Double, ByVal value As Double, ByRef g As Graphics)
        If value = -1.7E+308 OrElse symbols.Group Is Nothing Then Exit Sub
        Dim at As PointF = ScenePoint(s, grp, offset, value)
        AxisHelper.DrawSymbol(AxisHelper.FormatSymbol(grp, symbols, symbols), at.X, at.Y, g)
    End Sub

    Private Sub FillArea(ByVal grp As Integer, ByVal fills As LegendStructures.FillGroupsStructure, ByVal box As RectangleF, ByRef g As Graphics)
        If fills.Group Is Nothing OrElse box.Width <= 0 OrElse box.Height <= 0 Then Exit Sub
        Using brush As Brush = FillBrush(grp, fills)
            g.FillRectangle(brush, box)
        End Using
    End Sub

    Private Sub OutlineArea(ByVal grp As Integer, ByVal line As LegendStructures.LineType, ByVal box As RectangleF, ByRef g As Graphics)
        Using pen As Pen = LinePen(grp, line)
            If pen IsNot Nothing Then g.DrawRectangle(pen, box.X, box.Y, box.Width, box.Height)
        End Using
    End Sub

    Private Function FillBrush(ByVal grp As Integer, ByVal fills As LegendStructures.FillGroupsStructure) As Brush
        Dim fill As LegendStructures.FillFormatStructure = AxisHelper.SelectFillFormat(grp, fills)
        Return New SolidBrush(Color.FromArgb(PlotFormFactory.PercentToAlpha(fill.Transparency), PlotRenderer3.GetFillColor(fill.Fill)))
    End Function

    ''' <summary>The pen of a line for a group, or Nothing where the line has no styles.</summary>
    Private Function LinePen(ByVal grp As Integer, ByVal line As LegendStructures.LineType) As Pen
        If line.Line.Group Is Nothing Then Return Nothing
        Dim style As LegendStructures.LineStructure = AxisHelper.GetLineFormat(grp, line.Line)
        Return New Pen(Color.FromArgb(PlotFormFactory.PercentToAlpha(style.Transparency), PlotRenderer3.GetFillColor(style.Fill)), Math.Max(1, style.Style.Width))
    End Function

#End Region

End Module
End Namespace
