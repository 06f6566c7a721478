' Draws the overlay elements of a plot onto a Graphics surface: per-group curves, confidence band
' edges, point markers, a diagonal reference line, a single constant-value reference line, and
' reference-value drop lines with optional numeric labels. Every drawing routine maps data values
' to screen positions with the same formula, value * Meta.Slope(axis index) + Meta.Intercept(axis
' index). InitializeMetaTransform chooses which slot serves X and which serves Y, so it must run
' before any of the drawing routines. Axis(3) supplies the X range and Axis(0) the Y range, and
' Meta.iExtend(0..3) pushes the left, right, bottom and top edges outward. Each drawing routine
' catches and discards its own exceptions.
Imports ZENDEZO.Enums
Imports Reporting.LegendStructures

Namespace Reporting

    Partial Module KMPlotFileModule


        ''' <summary>
        ''' Sets up the two-slot transform arrays and decides which slot each axis uses. ReDim
        ''' clears any slope or intercept values already in d, so the transform must be filled in
        ''' after this call.
        ''' </summary>
        Private Sub InitializeMetaTransform(ByRef d As MetaType, ByRef e As KMPlotDataType)


            ' Each array gets indices 0 and 1, one per axis. The orientation below picks which
            ' index belongs to X and which to Y.
            ReDim d.Intercept(1)
            ReDim d.Slope(1)
            ReDim d.Max(1)
            ReDim d.Min(1)
            ReDim e.LogScale(1)

            ' Orientation 0 maps X to slot 0 and Y to slot 1, and orientation 1 swaps them; the
            ' grid modes follow the same swap. Any other value leaves the axis indices and grid
            ' modes as they were.
            Select Case e.Orientation
                Case 0
                    d.XAxisIndex = 0
                    d.YAxisIndex = 1
                    e.XGridMode = 0
                    e.YGridMode = 1
                Case 1
                    d.XAxisIndex = 1
                    d.YAxisIndex = 0
                    e.XGridMode = 1
                    e.YGridMode = 0
            End Select

        End Sub


        ''' <summary>
        ''' Draws reference-value drop lines for each active group. For Horizontal, each value in
        ''' XRefValsLine.Txt is taken along the X axis; the routine reads the curve's Y there and
        ''' draws from the bottom edge up to the curve, then across to the left edge. For Vertical,
        ''' each value in YRefValsLine.Txt is taken along the Y axis; the routine finds the matching
        ''' point's X and draws from the left edge to the curve, then down to the bottom edge.
        ''' </summary>
        Private Sub DrawRefValueLines(ByVal d As _VertHort, ByRef e As KMPlotType, ByVal g() As LinePlotDataType, ByRef i As Graphics)

            Dim f() As String

            Dim m As Boolean
            Dim p, q As String

            Dim r() As XYMinMaxType

            Dim u, w As Integer
            Dim t As LineStructure

            Dim x As Integer
            Dim xr() As Double
            Dim z, aa As Integer
            Dim y() As Point
            Dim v, ab As Double


            Try

                Select Case d
                    Case _VertHort.Horizontal

                        If Trim$(e.XRefValsLine.Txt) <> "" Then

                            ' Parses the reference text into x values stored in xr(1..x),
                            ' accepting the full Double range. The ReDim that follows trims xr to
                            ' exactly those x entries.
                            SeriesModule.ResolveValueSpec(e.XRefValsLine.Txt, StringTable.ReadString(533686), -1.7E+308, 1.7E+308, x, xr, p)
                            ReDim Preserve xr(x)

                            For z = 1 To x

                                ' Values outside the X axis data range are skipped for all groups.
                                ' r gets one min/max record per group, and SetPoint fills it as
                                ' the three points are placed.
                                If xr(z) <= e.Axis(3).Ref.DataMax And xr(z) >= e.Axis(3).Ref.DataMin Then

                                    ReDim r(e.PD.NumGroups)

                                    For u = 1 To e.PD.NumGroups

                                        If e.XRefValsLabs.RefVals(u).RefValTxt.Active = 1 Then

                                            ReDim y(2)


                                            ' Scans the points from last to first, so the first
                                            ' match is the last uncensored point whose X is at or
                                            ' before the reference value. Example: with points at
                                            ' X = 0, 5 and 10 and a reference of 7, point 10 fails
                                            ' (7 < 10) and point 5 matches, so the line meets the
                                            ' curve at point 5's Y.
                                            For w = g(u).NumDataPoints To 1 Step -1

                                                With g(u).XYData(w)

                                                    If .Censor = 0 Then

                                                        ' The upper test against the group's final X stops a
                                                        ' line from being drawn past the end of the curve.
                                                        If xr(z) >= .X And xr(z) <= g(u).XYData(g(u).NumDataPoints).X Then

                                                            If AxisHelper.IsPointInBounds(xr(z), .Y, e.Meta) Then

                                                                ' The three screen points are (ref X, bottom edge),
                                                                ' then (ref X, curve Y), then (left edge, curve Y).
                                                                ' Together they form an L-shaped drop line from the
                                                                ' X axis up to the curve and across to the Y axis.
                                                                v = xr(z) * e.Meta.Slope(e.Meta.XAxisIndex) + e.Meta.Intercept(e.Meta.XAxisIndex)
                                                                ab = e.Axis(0).Ref.Minimum * e.Meta.Slope(e.Meta.YAxisIndex) + e.Meta.Intercept(e.Meta.YAxisIndex) + e.Meta.iExtend(2)
                                                                ChartRenderer2.SetPoint(y(0), False, CInt(v), CInt(ab), r(u))

                                                                v = xr(z) * e.Meta.Slope(e.Meta.XAxisIndex) + e.Meta.Intercept(e.Meta.XAxisIndex)
                                                                ab = .Y * e.Meta.Slope(e.Meta.YAxisIndex) + e.Meta.Intercept(e.Meta.YAxisIndex)
                                                                ChartRenderer2.SetPoint(y(1), False, CInt(v), CInt(ab), r(u))

                                                                v = e.Axis(3).Ref.Minimum * e.Meta.Slope(e.Meta.XAxisIndex) + e.Meta.Intercept(e.Meta.XAxisIndex) - e.Meta.iExtend(0)
                                                                ab = .Y * e.Meta.Slope(e.Meta.YAxisIndex) + e.Meta.Intercept(e.Meta.YAxisIndex)
                                                                ChartRenderer2.SetPoint(y(2), False, CInt(v), CInt(ab), r(u))

                                                                ' The line format comes from the reference-line
                                                                ' settings for group u, and ResolveLineFormat
                                                                ' receives the first plot line's style as its second
                                                                ' argument.
                                                                t = AxisHelper.ResolveLineFormat(u, e.XRefValsLine.Line, e.PlotLines(1).PlotLine.Line)
                                                                AxisHelper.LineDraw(0, t, 2, y, r(u), i)

                                                                If e.XRefValsLabs.Active = _YesNo.Yes Then
                                                                    ' The label shows the curve's Y value. It is drawn
                                                                    ' only when the min/max record for this group shows
                                                                    ' a vertical extent greater than zero.
                                                                    If r(u).YMax > r(u).YMin Then
                                                                        DrawRefValueLabel(False, .Y, u, _VertHort.Horizontal, e.XRefValsLabs, e.Axis(0), e.Axis(3), e.Meta, i)
                                                                    End If
                                                                End If

                                                            End If

                                                            ' Leaves the point scan after the first matching
                                                            ' point, whether or not it passed the bounds check,
                                                            ' so each group gets at most one line per reference
                                                            ' value.
                                                            Exit For

                                                        End If
                                                    End If
                                                End With
                                            Next
                                        End If
                                    Next

                                End If
                            Next

                        End If


                    Case _VertHort.Vertical

                        If Trim$(e.YRefValsLine.Txt) <> "" Then

                            SeriesModule.ResolveValueSpec(e.YRefValsLine.Txt, StringTable.ReadString(533686), -1.7E+308, 1.7E+308, x, xr, q)
                            ReDim Preserve xr(x)

                            For aa = 1 To x

                                ' Values outside the Y axis data range are skipped. Here the
                                ' points are scanned forward, and the first uncensored point that
                                ' satisfies the DataType test is used.
                                If xr(aa) <= e.Axis(0).Ref.DataMax And xr(aa) >= e.Axis(0).Ref.DataMin Then

                                    ReDim r(e.PD.NumGroups)

                                    For w = 1 To e.PD.NumGroups

                                        If e.YRefValsLabs.RefVals(w).RefValTxt.Active = 1 Then

                                            ReDim y(2)

                                            For z = 1 To g(w).NumDataPoints

                                                With g(w).XYData(z)

                                                    If .Censor = 0 Then

                                                        ' For DataKind.Empty, the match is the first point
                                                        ' whose Y has fallen to or below the reference
                                                        ' value. For Frame, Grid and ConfidenceBand, it is
                                                        ' the first point whose Y has risen to or above it.
                                                        ' For any other DataType, m keeps the value it had
                                                        ' from the previous test.
                                                        Select Case e.DataType
                                                            Case DataKind.Empty
                                                                m = (xr(aa) >= .Y)
                                                            Case DataKind.Frame, DataKind.Grid, DataKind.ConfidenceBand
                                                                m = (xr(aa) <= .Y)
                                                        End Select

                                                        If m Then
                                                            If AxisHelper.IsPointInBounds(.X, xr(aa), e.Meta) Then

                                                                ' The screen points are (left edge, ref Y), then
                                                                ' (point X, ref Y), then (point X, bottom edge).
                                                                ' Together they run across to the curve and then
                                                                ' down to the X axis.
                                                                v = e.Axis(3).Ref.Minimum * e.Meta.Slope(e.Meta.XAxisIndex) + e.Meta.Intercept(e.Meta.XAxisIndex) - e.Meta.iExtend(0)
                                                                ab = xr(aa) * e.Meta.Slope(e.Meta.YAxisIndex) + e.Meta.Intercept(e.Meta.YAxisIndex)
                                                                ChartRenderer2.SetPoint(y(0), False, CInt(v), CInt(ab), r(w))

                                                                v = .X * e.Meta.Slope(e.Meta.XAxisIndex) + e.Meta.Intercept(e.Meta.XAxisIndex)
                                                                ab = xr(aa) * e.Meta.Slope(e.Meta.YAxisIndex) + e.Meta.Intercept(e.Meta.YAxisIndex)
                                                                ChartRenderer2.SetPoint(y(1), False, CInt(v), CInt(ab), r(w))

                                                                v = .X * e.Meta.Slope(e.Meta.XAxisIndex) + e.Meta.Intercept(e.Meta.XAxisIndex)
                                                                ab = e.Axis(0).Ref.Minimum * e.Meta.Slope(e.Meta.YAxisIndex) + e.Meta.Intercept(e.Meta.YAxisIndex) + e.Meta.iExtend(2)
                                                                ChartRenderer2.SetPoint(y(2), False, CInt(v), CInt(ab), r(w))

                                                                'Plot Line
                                                                t = AxisHelper.ResolveLineFormat(w, e.YRefValsLine.Line, e.PlotLines(1).PlotLine.Line)
                                                                AxisHelper.LineDraw(0, t, 2, y, r(w), i)

                                                                If e.YRefValsLabs.Active = _YesNo.Yes Then
                                                                    ' The label shows the point's X value. It is drawn
                                                                    ' only when this group's min/max record has a
                                                                    ' horizontal extent greater than zero.
                                                                    If r(w).XMax > r(w).XMin Then
                                                                        DrawRefValueLabel(False, .X, w, _VertHort.Vertical, e.YRefValsLabs, e.Axis(0), e.Axis(3), e.Meta, i)
                                                                    End If
                                                                End If

                                                            End If

                                                            ' As in the horizontal case, the scan stops at the
                                                            ' first match even if that point lies out of bounds.
                                                            Exit For

                                                        End If

                                                    End If
                                                End With
                                            Next
                                        End If
                                    Next

                                End If
                            Next

                        End If

                End Select

                ' Shrinks the working arrays to a single element each before returning on the
                ' normal path.
                ReDim y(0)
                ReDim xr(0)
                ReDim r(0)
                ReDim f(0)
                Exit Sub

            Catch ex As Exception

            End Try

        End Sub

        ''' <summary>
        ''' Builds and draws a single reference-value label for group g. It starts from a copy of
        ''' the template text RefVals(0).RefValTxt and applies the group's custom text, font and
        ''' layout where those flags are set. Here m is the Y axis (Axis(0)) and n is the X axis
        ''' (Axis(3)), as passed by DrawRefValueLines.
        ''' </summary>
        Private Sub DrawRefValueLabel(ByVal d As Boolean, ByVal e As Double, ByVal g As Integer, ByVal i As _VertHort,
     ByVal j As RefValsStructure, ByVal m As AxisParmsType, ByVal n As AxisParmsType, ByVal o As MetaType, ByRef r As Graphics)

            Dim u As TextLineStructure
            Dim x As String
            Dim y As Single
            Dim xma, xmi As Double
            Dim z As Single
            Dim ab As Integer

            Dim ac As Single
            Dim ad As Single, ae As Single, af As Single

            Dim ag, ah As Integer


            'Vert Ref Line Label
            If j.Active = _YesNo.Yes Then

                With j.RefVals(g)

                    If .RefValTxt.Active = 1 Then

                        ' Cloning the template keeps the shift, location and text changes below
                        ' from altering the shared RefVals(0) entry.
                        u = CType(j.RefVals(0).RefValTxt.Clone, TextLineStructure)

                        If .CustomLabel = _YesNo.Yes Then
                            x = .RefValTxt.Text

                        Else

                            'Label Text
                            If j.Format.DecimalsAuto Then
                                ' Automatic decimals are based on the range of the axis the value
                                ' belongs to. A vertical line's label shows an X value, so it uses
                                ' n; a horizontal line's label shows a Y value, so it uses m.
                                Select Case i
                                    Case _VertHort.Vertical
                                        xmi = n.Ref.Minimum
                                        xma = n.Ref.Maximum
                                    Case _VertHort.Horizontal
                                        xmi = m.Ref.Minimum
                                        xma = m.Ref.Maximum
                                End Select

                                AxisHelper.DataDecimals(xmi, xma, j.Format)

                            Else
                                j.Format.NumDecimals = j.Format.NumCustomDecimals
                            End If


                            j.Format.ApplyCommas()

                            x = ListSamples.FormatVariant(e, j.Format)

                        End If

                        'Text
                        u.Text = x

                        If .CustomFont = _YesNo.Yes Then
                            u.Font = .RefValTxt.Font
                            u.Color = .RefValTxt.Color
                            u.Transparency = .RefValTxt.Transparency
                        End If

                        ' Measures the label. In the placement tests below, af is used as its
                        ' horizontal extent and ad as its vertical extent.
                        ChartRenderer2.MeasureTextLine(u, af, ad, r)

                        'Layout
                        If .CustomLayout = _YesNo.Yes Then
                            ' The base shift and rotation come from the group's own settings when
                            ' CustomLayout is Yes, and from the template entry 0 otherwise. The
                            ' placement offsets computed below are then added to this base.
                            y = .RefValTxt.ShiftV(0)
                            z = .RefValTxt.ShiftH(0)
                            ab = .RefValTxt.Rotation(0)
                        Else
                            y = j.RefVals(0).RefValTxt.ShiftV(0)
                            z = j.RefVals(0).RefValTxt.ShiftH(0)
                            ab = j.RefVals(0).RefValTxt.Rotation(0)
                        End If

                        Select Case i
                            Case _VertHort.Vertical

                                ' Anchors the label at the reference X value on the Y axis
                                ' minimum. ag and ah are the screen positions of the X axis
                                ' maximum and of the value itself.
                                u.LocationH(0) = CStr(e)
                                u.LocationV(0) = CStr(m.Ref.Minimum)
                                ag = CInt(ChartRenderer2.LinearValue(n.Ref.Maximum, n.Ref.Maximum, n.Intercept, n.Slope))
                                ah = CInt(ChartRenderer2.LinearValue(e, e, n.Intercept, n.Slope))

                                ' When the label plus a 10-pixel gap would extend past the X axis
                                ' maximum, it moves to the left of the line. Example: with ah =
                                ' 400, af = 60 and ag = 450, we get 470 > 450, so ae = -70; with
                                ' ag = 500 it would be +10.
                                If ah + af + 10 > ag Then
                                    ae = -(af + 10)
                                Else
                                    ae = 10
                                End If

                                ' The vertical offset is the label's extent plus 10, less the
                                ' bottom-edge extension iExtend(2).
                                ac = ad + 10 - o.iExtend(2)

                            Case _VertHort.Horizontal

                                ' Anchors the label at the X axis minimum and the reference Y
                                ' value. ag and ah are the screen positions of the Y axis maximum
                                ' and of the value.
                                u.LocationH(0) = CStr(n.Ref.Minimum)
                                u.LocationV(0) = CStr(e)

                                ag = CInt(ChartRenderer2.LinearValue(m.Ref.Maximum, m.Ref.Maximum, m.Intercept, m.Slope))
                                ah = CInt(ChartRenderer2.LinearValue(e, e, m.Intercept, m.Slope))

                                ' Compares the position reached after stepping ad + 10 away from
                                ' the value against the Y maximum's screen position. Example: with
                                ' ah = 55, ad = 12 and ag = 50, we get 33 <= 50, so ac = -10; with
                                ' ah = 120 it would be 22.
                                If ah - (ad + 10) <= ag Then
                                    ac = -10
                                Else
                                    ac = ad + 10
                                End If

                                ' The horizontal offset is 10 less the left-edge extension
                                ' iExtend(0).
                                ae = 10 - o.iExtend(0)

                        End Select

                        ' The final shift is the base layout shift plus the placement offset,
                        ' rounded to an integer.
                        u.ShiftV(0) = CInt(y + ac)
                        u.ShiftH(0) = CInt(z + ae)
                        u.Rotation(0) = ab


                        'Draw Selected Text Line
                        AxisHelper.DrawComment(d, u, m, n, o, r)

                    End If

                End With
            End If


        End Sub

        ''' <summary>
        ''' Walks every uncensored point of every group. For each point with both coordinates set,
        ''' it calls DrawQuadraticCurve with the point's X twice, then d, then the point's Y, using
        ''' the group's line format.
        ''' </summary>
        Private Sub DrawLinePlotPoints(ByVal d As Double, ByRef e As LinePlotLineDataType, ByRef g As LinePlotLineType, ByRef i As MetaType, ByRef j As Graphics)

            Dim m As LineStructure
            Dim n, o As Integer


            Try

                For n = 1 To e.NumGroups

                    m = AxisHelper.GetLineFormat(n, g.PlotLine.Line)

                    With e.Groups(n)

                        For o = 1 To .NumDataPoints

                            With .XYData(o)

                                If .Censor = 0 Then

                                    'Reg Line and common Point Coordinate
                                    If .X <> -1.7E+308 And .Y <> -1.7E+308 Then
                                        ' -1.7E+308 marks a missing coordinate, so points carrying
                                        ' it in X or Y are skipped.
                                        AxisHelper.DrawQuadraticCurve(.X, .X, d, .Y, m, i, j)
                                    End If

                                End If

                            End With
                        Next

                    End With

                Next


            Catch ex As Exception

            End Try

        End Sub

        ''' <summary>
        ''' Draws the screen image of the data line y = x across the full X extent of the plot area,
        ''' clipped to that area.
        ''' </summary>
        Private Sub DrawRegressionLine(ByRef d As KMPlotType, ByRef e As Graphics)

            Dim g As Double

            Dim j As AxisHelper.ClipResult
            Dim k As Double

            Dim m, n, o, p As Integer

            Dim q(), r() As Double


            Try

                ReDim r(2)
                ReDim q(2)

                ' Maps data value 0 (giving r(1), q(1)) and data value 1 (giving r(2), q(2))
                ' through the X and Y transforms. The screen line through these two points is
                ' therefore the image of y = x.
                r(1) = d.Meta.Intercept(d.Meta.XAxisIndex)
                q(1) = d.Meta.Intercept(d.Meta.YAxisIndex)
                r(2) = d.Meta.Slope(d.Meta.XAxisIndex) + d.Meta.Intercept(d.Meta.XAxisIndex)
                q(2) = d.Meta.Slope(d.Meta.YAxisIndex) + d.Meta.Intercept(d.Meta.YAxisIndex)

                'slope and intercept
                k = (q(2) - q(1)) / (r(2) - r(1))
                ' k and g are the screen-space slope and intercept. Example: with X slope 2, X
                ' intercept 10, Y slope -3 and Y intercept 300, the points are (10, 300) and (12,
                ' 297), so k = -1.5 and g = 315.
                g = q(1) - (k * r(1))

                'Screen end points
                m = d.Axis(3).Ref.Minimum * d.Meta.Slope(d.Meta.XAxisIndex) + d.Meta.Intercept(d.Meta.XAxisIndex) - d.Meta.iExtend(0)
                p = d.Axis(0).Ref.Minimum * d.Meta.Slope(d.Meta.YAxisIndex) + d.Meta.Intercept(d.Meta.YAxisIndex) + d.Meta.iExtend(2)

                ' m, n, o and p are Integers, so the edge positions are rounded when assigned. The
                ' line is then evaluated at the left edge m and the right edge n.
                n = d.Axis(3).Ref.Maximum * d.Meta.Slope(d.Meta.XAxisIndex) + d.Meta.Intercept(d.Meta.XAxisIndex) + d.Meta.iExtend(1)
                o = d.Axis(0).Ref.Maximum * d.Meta.Slope(d.Meta.YAxisIndex) + d.Meta.Intercept(d.Meta.YAxisIndex) - d.Meta.iExtend(3)

                r(1) = m
                q(1) = m * k + g

                r(2) = n
                q(2) = n * k + g

                'Scale Coordinates
                AxisHelper.ClipDoubleSeries(2, r, q, m, n, p, o, d.Meta, j)


                'Draw Line
                With j.Series(1)
                    ' Draws the two clipped endpoints from the first series of the clip result,
                    ' using group 0 of the single reference-line style.
                    AxisHelper.DrawLineSegment(2, CInt(.PointsF(0).X), CInt(.PointsF(0).Y), CInt(.PointsF(1).X), CInt(.PointsF(1).Y), d.RefLineSingle.Line.Group(0), e)
                End With


            Catch ex As Exception

            End Try


        End Sub

        ''' <summary>
        ''' Draws a line at the constant value e on the Y-index transform, running from the extended
        ''' left edge to the extended right edge of the X range. End markers come from
        ''' RefLineSingle.LineAddEnds.
        ''' </summary>
        Private Sub DrawVerticalLine(ByRef d As KMPlotType, ByVal e As Double, ByRef g As Graphics)


            Try

                ' Nothing is drawn when e lies outside the Y axis (Axis(0)) minimum..maximum
                ' range.
                If e <= d.Axis(0).Ref.Maximum And e >= d.Axis(0).Ref.Minimum Then

                    Dim i(2), j(2) As Double

                    i(1) = d.Axis(3).Ref.Minimum * d.Meta.Slope(d.Meta.XAxisIndex) + d.Meta.Intercept(d.Meta.XAxisIndex) - d.Meta.iExtend(0)
                    j(1) = e * d.Meta.Slope(d.Meta.YAxisIndex) + d.Meta.Intercept(d.Meta.YAxisIndex)
                    i(2) = d.Axis(3).Ref.Maximum * d.Meta.Slope(d.Meta.XAxisIndex) + d.Meta.Intercept(d.Meta.XAxisIndex) + d.Meta.iExtend(1)
                    j(2) = e * d.Meta.Slope(d.Meta.YAxisIndex) + d.Meta.Intercept(d.Meta.YAxisIndex)

                    AxisHelper.DrawLineWithEnds(2, CInt(i(1)), CInt(j(1)), CInt(i(2)), CInt(j(2)), d.RefLineSingle.Line.Group(0), d.RefLineSingle.LineAddEnds, g)

                End If

            Catch ex As Exception

            End Try


        End Sub

        ''' <summary>
        ''' Draws one spline per group through that group's usable points. Each group's points are
        ''' gathered into fresh 1-based arrays first, so points with a positive censor value or a
        ''' missing coordinate are dropped rather than bridged.
        ''' </summary>
        Private Sub DrawGroupCurves(ByRef d As LinePlotLineDataType, ByRef e As LinePlotLineType, ByRef g As LinePlotLineType, ByRef i As MetaType, ByRef j As Graphics)


            Dim m As LineStructure
            Dim n As Integer
            Dim o(), r() As Double

            Dim s, t As Integer

            Try

                For s = 1 To d.NumGroups

                    With d.Groups(s)

                        ' The arrays are sized for every point and then trimmed to n, which is the
                        ' count actually kept.
                        ReDim o(.NumDataPoints)
                        ReDim r(.NumDataPoints)
                        n = 0


                        For t = 1 To .NumDataPoints

                            With .XYData(t)

                                ' Unlike the drop-line and marker routines, this one keeps points
                                ' whose censor value is negative as well as zero.
                                If .Censor <= 0 Then
                                    If .X <> -1.7E+308 And .Y <> -1.7E+308 Then
                                        n += 1
                                        o(n) = .X
                                        r(n) = .Y
                                    End If
                                End If

                            End With

                        Next

                        If n > 0 Then
                            ReDim Preserve o(n), r(n)
                            ' Resolves the group's style from e's plot line, passing g's plot line
                            ' as the second format argument.
                            m = AxisHelper.ResolveLineFormat(s, e.PlotLine.Line, g.PlotLine.Line)
                            AxisHelper.DrawSpline(1, n, o, r, m, i, j)
                        End If

                    End With

                Next
                ReDim o(0)
                ReDim r(0)

            Catch ex As Exception

            End Try

        End Sub

        ''' <summary>
        ''' Draws the upper and lower edge of each of the first e groups as two separate splines.
        ''' Upper points (X, Upper) and lower points (X, Lower) are collected independently, so a
        ''' point missing only one bound still adds to the other edge, and the two counts can
        ''' differ.
        ''' </summary>
        Private Sub DrawConfidenceBands(ByRef d() As LinePlotDataType, ByVal e As Integer, ByRef g As LinePlotLineType, ByRef i As LinePlotLineType, ByRef j As MetaType, ByRef m As Graphics)

            Dim n As LineStructure
            Dim o, r As Integer
            Dim x(), y(), ab(), ac() As Double

            Dim z, aa As Integer


            Try

                For z = 1 To e

                    With d(z)

                        ReDim y(.NumDataPoints)
                        ReDim x(.NumDataPoints)
                        ReDim ac(.NumDataPoints)
                        ReDim ab(.NumDataPoints)

                        o = 0
                        r = 0

                        For aa = 1 To .NumDataPoints

                            With .XYData(aa)

                                ' A point is used only when its censor value is zero or negative
                                ' and X is set. Each bound is then checked against the -1.7E+308
                                ' missing marker on its own.
                                If .Censor <= 0 Then
                                    If .X <> -1.7E+308 Then
                                        If .Upper <> -1.7E+308 Then
                                            o += 1
                                            y(o) = .X
                                            ac(o) = .Upper
                                        End If

                                        If .Lower <> -1.7E+308 Then
                                            r += 1
                                            x(r) = .X
                                            ab(r) = .Lower
                                        End If
                                    End If

                                End If

                            End With
                        Next

                        ' The edges are drawn when either side has points. If one side is empty,
                        ' its DrawSpline call receives a count of zero and arrays trimmed to one
                        ' element.
                        If o <> 0 Or r > 0 Then

                            ReDim Preserve y(o), ac(o)
                            ReDim Preserve x(r), ab(r)

                            ' Both edges share one style, resolved from the band-line settings
                            ' with the two plot-line styles as further arguments.
                            n = AxisHelper.ResolveLineFormat(z, g.CLLine.Line, g.PlotLine.Line, i.PlotLine.Line)

                            AxisHelper.DrawSpline(1, o, y, ac, n, j, m)
                            AxisHelper.DrawSpline(1, r, x, ab, n, j, m)
                        End If

                    End With
                Next

                ReDim y(0)
                ReDim ac(0)
                ReDim x(0)
                ReDim ab(0)


            Catch ex As Exception

            End Try

        End Sub

    End Module

End Namespace
