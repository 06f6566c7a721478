' Draws one plot or legend marker centered on a given point, choosing the form from the numeric
' code in symbol.Shape.Value. Negative codes select a circle, regular polygons, four- and
' five-point stars, stroke-built line marks, a small square dot, or a line of text. Codes from 0
' to 98303 draw one character of the symbol's font. Each drawing branch sizes the mark from
' symbol.Radius and symbol.PcntSize and sets the Bounds of the fill returned by symbol.Fill.Clone,
' so that PlotRenderer3.CreateFillBrush lays its brush over the mark; it then draws through
' Graphics calls or PlotRenderer3 helpers. Each branch disposes the brushes, pens and fonts it
' creates, but the antialiasing settings it switches on stay set on the caller's Graphics.
Namespace Reporting
Partial Module AxisHelper

    ''' <summary>
    ''' centerX and centerY are the mark's center in canvas coordinates. canvas is passed ByRef but
    ''' is never reassigned; only its drawing state and content change.
    ''' </summary>
    Friend Sub DrawSymbol(ByVal symbol As LegendStructures.SymbolStructure, ByVal centerX As Single, ByVal centerY As Single, ByRef canvas As System.Drawing.Graphics)

        Dim fill As LegendStructures.FillStructure
        Dim brushMode As Integer
        Dim radius As Single
        Dim diameter As Single
        Dim ellipseBrush As System.Drawing.Brush
        Dim ellipseBounds As System.Drawing.RectangleF
        Dim ellipseLeft As Single
        Dim ellipseTop As Single
        Dim ellipsePen As System.Drawing.Pen
        Dim sizeFactor As Single
        Dim rotation As Integer
        Dim scale As Single
        Dim polygonFill As LegendStructures.FillStructure
        Dim polygonBrushMode As Integer
        Dim polygonRadius As Single
        Dim polygonDiameter As Single
        Dim polygonBrush As System.Drawing.Brush
        Dim polygonPoints As System.Drawing.PointF()
        Dim sides As Integer
        Dim polygonLeft As Single
        Dim polygonTop As Single
        Dim polygonPen As System.Drawing.Pen
        Dim starFactor As Single
        Dim outerAngle As Integer
        Dim innerAngle As Integer
        Dim starScale As Single
        Dim starFill As LegendStructures.FillStructure
        Dim starBrushMode As Integer
        Dim outerRadius As Single
        Dim innerRadius As Single
        Dim starDiameter As Single
        Dim starBrush As System.Drawing.Brush
        Dim outerPoints As System.Drawing.PointF()
        Dim innerPoints As System.Drawing.PointF()
        Dim starPoints As System.Drawing.PointF()
        Dim starSides As Integer
        Dim starLeft As Single
        Dim starTop As Single
        Dim starPen As System.Drawing.Pen
        Dim glyphFill As LegendStructures.FillStructure
        Dim glyphFont As System.Drawing.Font
        Dim glyphFontSize As Decimal
        Dim glyphBrush As System.Drawing.Brush
        Dim glyphSize As Single
        Dim textFill As LegendStructures.FillStructure
        Dim textFont As System.Drawing.Font
        Dim textFontSize As Decimal
        Dim textBrush As System.Drawing.Brush
        Dim textSize As Single
        Dim nativeFill As LegendStructures.FillStructure
        Dim nativeFont As System.Drawing.Font
        Dim nativeFontSize As Decimal
        Dim nativeBrush As System.Drawing.Brush
        Dim nativeSize As Single
        Dim lineFill As LegendStructures.FillStructure
        Dim halfLength As Single
        Dim linePen As System.Drawing.Pen
        Dim lineBrush As System.Drawing.Brush
        Dim lineBoxSize As Single
        Dim lineWidth As Single
        Dim oldSmoothing As Integer
        Dim horizontalStart As System.Drawing.PointF
        Dim horizontalEnd As System.Drawing.PointF
        Dim verticalStart As System.Drawing.PointF
        Dim verticalEnd As System.Drawing.PointF
        Dim forwardStart As System.Drawing.PointF
        Dim forwardEnd As System.Drawing.PointF
        Dim backwardStart As System.Drawing.PointF
        Dim backwardEnd As System.Drawing.PointF
        Dim stemTop As System.Drawing.PointF
        Dim leftArmStart As System.Drawing.PointF
        Dim rightArmCenter As System.Drawing.PointF
        Dim stemCenter As System.Drawing.PointF
        Dim leftArmCenter As System.Drawing.PointF
        Dim rightArmEnd As System.Drawing.PointF
        Dim plusHorizontalStart As System.Drawing.PointF
        Dim plusVerticalStart As System.Drawing.PointF
        Dim plusHorizontalEnd As System.Drawing.PointF
        Dim plusVerticalEnd As System.Drawing.PointF
        Dim crossForwardStart As System.Drawing.PointF
        Dim crossBackwardStart As System.Drawing.PointF
        Dim crossForwardEnd As System.Drawing.PointF
        Dim crossBackwardEnd As System.Drawing.PointF
        Dim starHorizontalStart As System.Drawing.PointF
        Dim starVerticalStart As System.Drawing.PointF
        Dim starForwardStart As System.Drawing.PointF
        Dim starBackwardStart As System.Drawing.PointF
        Dim starHorizontalEnd As System.Drawing.PointF
        Dim starVerticalEnd As System.Drawing.PointF
        Dim starForwardEnd As System.Drawing.PointF
        Dim starBackwardEnd As System.Drawing.PointF
        Dim styledHorizontalStart As System.Drawing.PointF
        Dim styledHorizontalEnd As System.Drawing.PointF
        Dim altHorizontalStart As System.Drawing.PointF
        Dim altHorizontalEnd As System.Drawing.PointF
        Dim styledVerticalStart As System.Drawing.PointF
        Dim styledVerticalEnd As System.Drawing.PointF
        Dim altVerticalStart As System.Drawing.PointF
        Dim altVerticalEnd As System.Drawing.PointF
        Dim styledForwardStart As System.Drawing.PointF
        Dim styledForwardEnd As System.Drawing.PointF
        Dim altForwardStart As System.Drawing.PointF
        Dim altForwardEnd As System.Drawing.PointF
        Dim styledBackwardStart As System.Drawing.PointF
        Dim styledBackwardEnd As System.Drawing.PointF
        Dim altBackwardStart As System.Drawing.PointF
        Dim altBackwardEnd As System.Drawing.PointF
        Dim stickStart As System.Drawing.PointF
        Dim stickEnd As System.Drawing.PointF

        ' The cases do not overlap, so at most one branch runs. Code -1, codes from -35 to -998,
        ' codes below -1000 and codes above 98303 match no drawing branch, and the sub returns
        ' without drawing.
        Select Case symbol.Shape.Value
            ' -1 is matched explicitly so that it draws nothing.
            Case -1
            Case -3
                ' Bounds, IsColorBar and the other settings below are written on the object
                ' returned by Clone rather than on symbol.Fill itself. The gradient geometry
                ' therefore follows this mark's position.
                fill = symbol.Fill.Clone
                fill.IsColorBar = False
                ' A positive PcntSize scales the radius as a percentage: Radius 5 with PcntSize
                ' 150 gives 5*150*0.01 = 7.5. Otherwise the radius is not taken from symbol.Radius
                ' at all; it is the value of GlobalSettings.UpdateTimeoutSeconds.
                radius = symbol.Radius
                If symbol.PcntSize > 0 Then
                    radius = radius * symbol.PcntSize * 0.01
                Else
                    radius = GlobalSettings.UpdateTimeoutSeconds
                End If
                ' The clamp keeps both the ellipse and the fill bounds at least 2 units across, so
                ' a zero or negative size still produces a visible mark.
                If radius <= 0 Then
                    radius = 1
                End If
                ' The bounds are the square around the circle. With radius 7.5 at (100, 50) that
                ' gives X 92.5, Y 42.5, and width and height 15.
                diameter = radius + radius
                ellipseLeft = centerX - radius
                ellipseTop = centerY - radius
                fill.Bounds.Height = diameter
                fill.Bounds.Width = diameter
                fill.Bounds.X = ellipseLeft
                fill.Bounds.Y = ellipseTop
                ' Mode 1 is the default. Only a type-2 brush with gradient type 7 switches to mode
                ' 0, and the polygon and star branches repeat this test with their own gradient
                ' types.
                brushMode = 1
                If fill.BrushType = 2 Then
                    If (fill.GradientType = 7) Then
                        brushMode = 0
                    End If
                End If
                ' CreateFillBrush hands the brush back through its last argument. Its alpha comes
                ' from FillTransparency via PercentToAlpha.
                PlotRenderer3.CreateFillBrush(PlotFormFactory.PercentToAlpha(symbol.FillTransparency), brushMode, fill, ellipseBrush)
                canvas.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                ellipseBounds = New System.Drawing.RectangleF(ellipseLeft, ellipseTop, diameter, diameter)
                canvas.FillEllipse(ellipseBrush, ellipseBounds)
                ' The fill brush is released as soon as the fill is done, because the border uses
                ' its own brush and pen.
                ellipseBrush.Dispose()
                ' A border is drawn only for a positive BorderWidth. The Finally releases the pen
                ' even when DrawEllipse throws, and the border brush is disposed after the pen
                ' built on it.
                If symbol.BorderWidth > 0 Then
                    ellipseBrush = New System.Drawing.SolidBrush(Drawing.Color.FromArgb(PlotFormFactory.PercentToAlpha(symbol.BorderColorTransparency), symbol.BorderColor))
                    ellipsePen = New System.Drawing.Pen(ellipseBrush, symbol.BorderWidth)
                    Try
                        canvas.DrawEllipse(ellipsePen, ellipseBounds)
                    Finally
                        If ellipsePen IsNot Nothing Then
                            DirectCast(ellipsePen, System.IDisposable).Dispose()
                        End If
                    End Try
                    ellipseBrush.Dispose()
                End If
            ' Each code from -4 to -15 fixes the side count, the rotation in degrees handed to
            ' CreatePolygonPoints, and sizeFactor, which enlarges the radius. sizeFactor is 1.3
            ' for -4 and the triangles, 1.2 for -5 and the pentagons, 1.1 for hexagons and 1.05
            ' for octagons.
            Case -15 To -4
                ' Filled shapes
                polygonBrushMode = 1
                polygonFill = symbol.Fill.Clone
                polygonFill.CenterFlag = 1
                polygonFill.IsColorBar = False
                sizeFactor = 1
                ' Mode 0 is chosen for a type-2 brush whose gradient type matches the side count:
                ' 2 for four sides, 1 for three, 3 for five, 4 for six and 6 for eight. Except for
                ' -4, this happens only while Angle is still 0.
                Select Case symbol.Shape.Value
                    Case -4
                        sides = 4
                        rotation = 45
                        scale = 0.013F
                        sizeFactor = 1.3F
                        If polygonFill.BrushType = 2 Then
                            If (polygonFill.GradientType = 2) Then
                                polygonBrushMode = 0
                            End If
                        End If
                    Case -5
                        sides = 4
                        rotation = 0
                        scale = 0.012F
                        sizeFactor = 1.2F
                        If polygonFill.BrushType = 2 Then
                            If (polygonFill.GradientType = 2) Then
                                ' An Angle of 0 becomes 45, the gap between the rotation of -4
                                ' (45) and this code's 0.
                                If (polygonFill.Angle = 0) Then
                                    polygonFill.Angle = 45
                                    polygonBrushMode = 0
                                End If
                            End If
                        End If
                    Case -6
                        sides = 3
                        rotation = 90
                        scale = 0.013F
                        sizeFactor = 1.3F
                        ' For triangles, a zero Angle is replaced by the rotation minus 90. Code
                        ' -6, with rotation 90, keeps 0.
                        If polygonFill.BrushType = 2 Then
                            If (polygonFill.GradientType = 1) Then
                                If (polygonFill.Angle = 0) Then
                                    polygonBrushMode = 0
                                End If
                            End If
                        End If
                    Case -7
                        sides = 3
                        rotation = 180
                        scale = 0.013F
                        sizeFactor = 1.3F
                        If polygonFill.BrushType = 2 Then
                            If (polygonFill.GradientType = 1) Then
                                If (polygonFill.Angle = 0) Then
                                    ' Rotation 180 minus 90 gives 90. Likewise -8 gives 270 - 90 =
                                    ' 180 and -9 gives 0 - 90 = -90.
                                    polygonFill.Angle = 90
                                    polygonBrushMode = 0
                                End If
                            End If
                        End If
                    Case -8
                        sides = 3
                        rotation = 270
                        scale = 0.013F
                        sizeFactor = 1.3F
                        If polygonFill.BrushType = 2 Then
                            If (polygonFill.GradientType = 1) Then
                                If (polygonFill.Angle = 0) Then
                                    polygonFill.Angle = 180
                                    polygonBrushMode = 0
                                End If
                            End If
                        End If
                    Case -9
                        sides = 3
                        rotation = 0
                        scale = 0.013F
                        sizeFactor = 1.3F
                        If polygonFill.BrushType = 2 Then
                            If (polygonFill.GradientType = 1) Then
                                If (polygonFill.Angle = 0) Then
                                    polygonFill.Angle = -90
                                    polygonBrushMode = 0
                                End If
                            End If
                        End If
                    Case -10
                        sides = 5
                        rotation = 18
                        scale = 0.01F
                        sizeFactor = 1.2F
                        If polygonFill.BrushType = 2 Then
                            If (polygonFill.GradientType = 3) Then
                                If (polygonFill.Angle = 0) Then
                                    polygonBrushMode = 0
                                End If
                            End If
                        End If
                    Case -11
                        sides = 5
                        rotation = 54
                        scale = 0.01F
                        sizeFactor = 1.2F
                        If polygonFill.BrushType = 2 Then
                            If (polygonFill.GradientType = 3) Then
                                If (polygonFill.Angle = 0) Then
                                    ' Adding 36 to an Angle known to be 0 sets it to 36, the gap
                                    ' between this pentagon's rotation of 54 and the 18 used by
                                    ' -10.
                                    polygonFill.Angle += 36
                                    polygonBrushMode = 0
                                End If
                            End If
                        End If
                    Case -12
                        sides = 6
                        rotation = 30
                        scale = 0.011F
                        sizeFactor = 1.1F
                        If polygonFill.BrushType = 2 Then
                            If (polygonFill.GradientType = 4) Then
                                If (polygonFill.Angle = 0) Then
                                    ' Adding to a zero Angle sets it to 30, the gap between this
                                    ' hexagon's rotation and the 0 used by -13.
                                    polygonFill.Angle += 30
                                    polygonBrushMode = 0
                                End If
                            End If
                        End If
                    Case -13
                        sides = 6
                        rotation = 0
                        scale = 0.011F
                        sizeFactor = 1.1F
                        polygonFill.CenterFlag = 1
                        If polygonFill.BrushType = 2 Then
                            If (polygonFill.GradientType = 4) Then
                                If (polygonFill.Angle = 0) Then
                                    polygonBrushMode = 0
                                End If
                            End If
                        End If
                    Case -14
                        sides = 8
                        rotation = 0
                        scale = 0.01F
                        sizeFactor = 1.05F
                        polygonFill.CenterFlag = 1
                        If polygonFill.BrushType = 2 Then
                            If (polygonFill.GradientType = 6) Then
                                If (polygonFill.Angle = 0) Then
                                    polygonBrushMode = 0
                                End If
                            End If
                        End If
                    Case -15
                        sides = 8
                        rotation = 23
                        scale = 0.01F
                        sizeFactor = 1.05F
                        If polygonFill.BrushType = 2 Then
                            If (polygonFill.GradientType = 6) Then
                                If (polygonFill.Angle = 0) Then
                                    ' Adding to a zero Angle sets it to 23, matching this
                                    ' octagon's rotation against the 0 used by -14.
                                    polygonFill.Angle += 23
                                    polygonBrushMode = 0
                                End If
                            End If
                        End If
                End Select
                ' Code -4 with Radius 5 and PcntSize 100 gives 5*1.3 = 6.5, then 6.5*100*0.01 =
                ' 6.5. As with the circle, a non-positive PcntSize replaces this with
                ' GlobalSettings.UpdateTimeoutSeconds, which discards sizeFactor as well.
                polygonRadius = symbol.Radius * sizeFactor
                If symbol.PcntSize > 0 Then
                    polygonRadius = polygonRadius * symbol.PcntSize * 0.01
                Else
                    polygonRadius = GlobalSettings.UpdateTimeoutSeconds
                End If
                If polygonRadius <= 0 Then
                    polygonRadius = 1
                End If
                ' The fill bounds are the square enclosing a circle of polygonRadius around the
                ' center, whatever the polygon's rotation.
                polygonDiameter = polygonRadius + polygonRadius
                polygonLeft = centerX - polygonRadius
                polygonTop = centerY - polygonRadius
                polygonFill.Bounds.Height = polygonDiameter
                polygonFill.Bounds.Width = polygonDiameter
                polygonFill.Bounds.X = polygonLeft
                polygonFill.Bounds.Y = polygonTop
                PlotRenderer3.CreateFillBrush(PlotFormFactory.PercentToAlpha(symbol.FillTransparency), polygonBrushMode, polygonFill, polygonBrush)
                canvas.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                ' CreatePolygonPoints hands the vertices back through its last argument. One array
                ' serves both FillPolygon and DrawPolygon, so the fill and the outline trace the
                ' same edges.
                PlotRenderer3.CreatePolygonPoints(sides, rotation, polygonRadius, centerX, centerY, polygonPoints)
                canvas.FillPolygon(polygonBrush, polygonPoints)
                ' With a border, the fill brush is disposed and its variable is reused for the
                ' border brush. The single Dispose after End If then releases whichever brush the
                ' variable holds, so each brush is disposed exactly once on both paths.
                If symbol.BorderWidth > 0 Then
                    polygonBrush.Dispose()
                    polygonBrush = New System.Drawing.SolidBrush(Drawing.Color.FromArgb(PlotFormFactory.PercentToAlpha(symbol.BorderColorTransparency), symbol.BorderColor))
                    polygonPen = New System.Drawing.Pen(polygonBrush, symbol.BorderWidth)
                    Try
                        canvas.DrawPolygon(polygonPen, polygonPoints)
                    Finally
                        If polygonPen IsNot Nothing Then
                            DirectCast(polygonPen, System.IDisposable).Dispose()
                        End If
                    End Try
                End If
                polygonBrush.Dispose()
            ' Each star is made from two regular polygons with the same side count around the same
            ' center. The inner polygon is turned by half a step (45 degrees for four points, 36
            ' for five), and the two vertex sets are interleaved into one outline.
            Case -17, -16
                ' Double shapes
                starBrushMode = 1
                starFill = symbol.Fill.Clone
                starFill.IsColorBar = False
                starFactor = 1.1F
                Select Case symbol.Shape.Value
                    Case -16
                        starSides = 4
                        outerAngle = 0
                        innerAngle = 45
                        starScale = 0.011F
                        ' innerRadius starts from a fixed base (2.4 here, 2.0 for -17) that does
                        ' not depend on symbol.Radius; only PcntSize scales it below.
                        innerRadius = 2.4F
                        If starFill.BrushType = 2 Then
                            If (starFill.GradientType = 7) Then
                                starBrushMode = 0
                            End If
                        End If
                    Case -17
                        starSides = 5
                        outerAngle = 18
                        innerAngle = 54
                        starScale = 0.012F
                        innerRadius = 2.0F
                        If starFill.BrushType = 2 Then
                            If (starFill.GradientType = 7) Then
                                starBrushMode = 0
                            End If
                        End If
                End Select
                ' Radius 5 with starFactor 1.1 gives an outer radius of 5.5. For -16 with PcntSize
                ' 100 this becomes 5.5*100*0.011 = 6.05, and the inner radius becomes
                ' 2.4*100*0.011 = 2.64. For -17 the same inputs give 6.6 and 2.4. starScale is
                ' applied directly, not through the 0.01 percent factor used elsewhere.
                outerRadius = symbol.Radius * starFactor
                If symbol.PcntSize > 0 Then
                    outerRadius = outerRadius * symbol.PcntSize * starScale
                    innerRadius = innerRadius * symbol.PcntSize * starScale
                Else
                    ' Only the outer radius is replaced and clamped on this path; the inner radius
                    ' keeps its unscaled base value.
                    outerRadius = GlobalSettings.UpdateTimeoutSeconds
                End If
                If outerRadius <= 0 Then
                    outerRadius = 1
                End If
                ' The fill bounds enclose the outer circle, since the outer vertices are the
                ' farthest points of the star.
                starDiameter = outerRadius + outerRadius
                starLeft = centerX - outerRadius
                starTop = centerY - outerRadius
                starFill.Bounds.Height = starDiameter
                starFill.Bounds.Width = starDiameter
                starFill.Bounds.X = starLeft
                starFill.Bounds.Y = starTop
                PlotRenderer3.CreateFillBrush(PlotFormFactory.PercentToAlpha(symbol.FillTransparency), starBrushMode, starFill, starBrush)
                canvas.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                ' Both calls use the same side count, so outerPoints and innerPoints pair up index
                ' by index.
                PlotRenderer3.CreatePolygonPoints(starSides, outerAngle, outerRadius, centerX, centerY, outerPoints)
                PlotRenderer3.CreatePolygonPoints(starSides, innerAngle, innerRadius, centerX, centerY, innerPoints)
                ' Vertices alternate outer, inner, outer and so on, giving 8 points for four arms
                ' and 10 for five. Indices 0 to starSides-1 are read from both arrays, so each
                ' must hold at least that many points.
                Select Case symbol.Shape.Value
                    Case -16
                        starPoints = New System.Drawing.PointF(7) {}
                        starPoints(0) = outerPoints(0)
                        starPoints(1) = innerPoints(0)
                        starPoints(2) = outerPoints(1)
                        starPoints(3) = innerPoints(1)
                        starPoints(4) = outerPoints(2)
                        starPoints(5) = innerPoints(2)
                        starPoints(6) = outerPoints(3)
                        starPoints(7) = innerPoints(3)
                    Case -17
                        starPoints = New System.Drawing.PointF(9) {}
                        starPoints(0) = outerPoints(0)
                        starPoints(1) = innerPoints(0)
                        starPoints(2) = outerPoints(1)
                        starPoints(3) = innerPoints(1)
                        starPoints(4) = outerPoints(2)
                        starPoints(5) = innerPoints(2)
                        starPoints(6) = outerPoints(3)
                        starPoints(7) = innerPoints(3)
                        starPoints(8) = outerPoints(4)
                        starPoints(9) = innerPoints(4)
                End Select
                canvas.FillPolygon(starBrush, starPoints)
                ' The border follows the same brush-reuse and disposal pattern as the polygon
                ' branch.
                If symbol.BorderWidth > 0 Then
                    starBrush.Dispose()
                    starBrush = New System.Drawing.SolidBrush(Drawing.Color.FromArgb(PlotFormFactory.PercentToAlpha(symbol.BorderColorTransparency), symbol.BorderColor))
                    starPen = New System.Drawing.Pen(starBrush, symbol.BorderWidth)
                    Try
                        canvas.DrawPolygon(starPen, starPoints)
                    Finally
                        If starPen IsNot Nothing Then
                            DirectCast(starPen, System.IDisposable).Dispose()
                        End If
                    End Try
                End If
                starBrush.Dispose()
            ' These codes draw one character of symbol.Shape.FontName.
            Case 0 To 98303
                ' The font size in points is 9 scaled by Radius over
                ' GlobalSettings.UpdateTimeoutSeconds: Radius 10 with a value of 5 gives 18. A
                ' zero result falls back to 9. A positive PcntSize then scales it as a percentage,
                ' so 18 at 50 becomes 9.
                glyphFontSize = New Decimal(9 * symbol.Radius / GlobalSettings.UpdateTimeoutSeconds)
                If glyphFontSize = 0 Then
                    glyphFontSize = 9
                End If
                If symbol.PcntSize > 0 Then
                    ' glyphSize sizes only the fill bounds, not the font. Radius 5 with PcntSize
                    ' 100 gives 5*100*0.024 = 12; without a positive PcntSize it is twice the
                    ' radius.
                    glyphSize = symbol.Radius * symbol.PcntSize * 0.024
                    glyphFontSize = glyphFontSize * (symbol.PcntSize * 0.01)
                Else
                    glyphSize = symbol.Radius * 2
                End If
                glyphFill = symbol.Fill.Clone
                glyphFill.IsColorBar = False
                If glyphSize <= 0 Then
                    glyphSize = 1
                End If
                glyphFill.Bounds.Height = glyphSize
                glyphFill.Bounds.Width = glyphSize
                ' The box starts 0.6 of its size up and left of the center. A size of 12 at (100,
                ' 50) gives X 92.8 and Y 42.8, so the box ends at 104.8 and 54.8.
                glyphFill.Bounds.X = centerX - glyphSize * 0.6
                glyphFill.Bounds.Y = centerY - glyphSize * 0.6
                ' Brush mode 1 is passed unconditionally; none of the text branches selects mode
                ' 0.
                PlotRenderer3.CreateFillBrush(PlotFormFactory.PercentToAlpha(symbol.FillTransparency), 1, glyphFill, glyphBrush)
                canvas.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                canvas.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
                ' The font falls back in three steps: the named family in Regular, then the same
                ' family in Italic, then the family name read from StringTable in Regular. The
                ' Font constructor throws ArgumentException when a family lacks the requested
                ' style, and the bare Catch blocks absorb that. An exception from the last step
                ' reaches the caller.
                Try
                    glyphFont = New System.Drawing.Font(symbol.Shape.FontName, CSng(glyphFontSize), System.Drawing.FontStyle.Regular)
                Catch
                    Try
                        glyphFont = New System.Drawing.Font(symbol.Shape.FontName, CSng(glyphFontSize), System.Drawing.FontStyle.Italic)
                    Catch
                        glyphFont = New System.Drawing.Font(StringTable.ReadString(2176), CSng(glyphFontSize), System.Drawing.FontStyle.Regular)
                    End Try
                End Try
                ' The shape code itself selects the character: it passes through
                ' PlotRenderer3.WrapToShort and ChrW, and DrawCenteredText centers the
                ' one-character string on the point.
                Dim glyphText As String = ChrW(PlotRenderer3.WrapToShort(symbol.Shape.Value))
                PlotRenderer3.DrawCenteredText(glyphBrush, glyphFont, glyphText, centerX, centerY, canvas)
                glyphFont.Dispose()
                glyphBrush.Dispose()
            Case -999
                ' -999 draws symbol.Shape.Text. An empty Text skips the whole branch, so no brush
                ' or font is created.
                If symbol.Shape.Text.Length > 0 Then
                    ' Font and box sizing follow the glyph branch. Here the percentage scaling
                    ' runs in Single arithmetic before the result is stored back into the Decimal.
                    textFontSize = New Decimal(9 * symbol.Radius / GlobalSettings.UpdateTimeoutSeconds)
                    If textFontSize = 0 Then
                        textFontSize = 9
                    End If
                    If symbol.PcntSize > 0 Then
                        textSize = symbol.Radius * symbol.PcntSize * 0.024
                        textFontSize = CSng(textFontSize) * symbol.PcntSize * 0.01
                    Else
                        textSize = symbol.Radius * 2
                    End If
                    If textSize <= 0 Then
                        textSize = 1
                    End If
                    textFill = symbol.Fill.Clone
                    textFill.IsColorBar = False
                    textFill.Bounds.Height = textSize
                    textFill.Bounds.Width = textSize
                    textFill.Bounds.X = centerX - textSize * 0.6
                    textFill.Bounds.Y = centerY - textSize * 0.6
                    PlotRenderer3.CreateFillBrush(PlotFormFactory.PercentToAlpha(symbol.FillTransparency), 1, textFill, textBrush)
                    canvas.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
                    canvas.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                    Try
                        textFont = New System.Drawing.Font(symbol.Shape.FontName, CSng(textFontSize), System.Drawing.FontStyle.Regular)
                    Catch
                        Try
                            textFont = New System.Drawing.Font(symbol.Shape.FontName, CSng(textFontSize), System.Drawing.FontStyle.Italic)
                        Catch
                            textFont = New System.Drawing.Font(StringTable.ReadString(2176), CSng(textFontSize), System.Drawing.FontStyle.Regular)
                        End Try
                    End Try
                    ' The whole string is centered on the point, as in the glyph branch.
                    PlotRenderer3.DrawCenteredText(textBrush, textFont, symbol.Shape.Text, centerX, centerY, canvas)
                    textFont.Dispose()
                    textBrush.Dispose()
                End If
            Case -1000
                ' -1000 matches -999 step for step except for the final call, which passes the
                ' text to PlotRenderer3.DrawLeftAlignedText instead of DrawCenteredText.
                If symbol.Shape.Text.Length > 0 Then
                    nativeFontSize = New Decimal(9 * symbol.Radius / GlobalSettings.UpdateTimeoutSeconds)
                    If nativeFontSize = 0 Then
                        nativeFontSize = 9
                    End If
                    If symbol.PcntSize > 0 Then
                        nativeSize = symbol.Radius * symbol.PcntSize * 0.024
                        nativeFontSize = CSng(nativeFontSize) * symbol.PcntSize * 0.01
                    Else
                        nativeSize = symbol.Radius * 2
                    End If
                    If nativeSize <= 0 Then
                        nativeSize = 1
                    End If
                    nativeFill = symbol.Fill.Clone
                    nativeFill.IsColorBar = False
                    nativeFill.Bounds.Height = nativeSize
                    nativeFill.Bounds.Width = nativeSize
                    nativeFill.Bounds.X = centerX - nativeSize * 0.6
                    nativeFill.Bounds.Y = centerY - nativeSize * 0.6
                    PlotRenderer3.CreateFillBrush(PlotFormFactory.PercentToAlpha(symbol.FillTransparency), 1, nativeFill, nativeBrush)
                    canvas.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
                    canvas.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                    Try
                        nativeFont = New System.Drawing.Font(symbol.Shape.FontName, CSng(nativeFontSize), System.Drawing.FontStyle.Regular)
                    Catch
                        Try
                            nativeFont = New System.Drawing.Font(symbol.Shape.FontName, CSng(nativeFontSize), System.Drawing.FontStyle.Italic)
                        Catch
                            nativeFont = New System.Drawing.Font(StringTable.ReadString(2176), CSng(nativeFontSize), System.Drawing.FontStyle.Regular)
                        End Try
                    End Try
                    PlotRenderer3.DrawLeftAlignedText(nativeBrush, nativeFont, symbol.Shape.Text, centerX, centerY, canvas)
                    nativeFont.Dispose()
                    nativeBrush.Dispose()
                End If
            ' Codes -18 to -34 are stroked with a pen of width lineWidth, while -2 is a filled
            ' square. With a positive PcntSize, Radius 5 and PcntSize 100 give lineBoxSize 15,
            ' halfLength 6 and lineWidth 2. Otherwise lineWidth is 2, halfLength comes from
            ' GlobalSettings.UpdateTimeoutSeconds, and the box is four times the radius.
            Case -34 To -18, -2
                ' Lines
                lineFill = symbol.Fill.Clone
                lineFill.IsColorBar = False
                If symbol.PcntSize > 0 Then
                    lineBoxSize = symbol.Radius * symbol.PcntSize * 0.03
                    halfLength = lineBoxSize * 0.4
                    lineWidth = symbol.PcntSize * 0.02
                Else
                    lineWidth = 2
                    halfLength = GlobalSettings.UpdateTimeoutSeconds
                    lineBoxSize = symbol.Radius * 4
                End If
                ' Only lineBoxSize is clamped. halfLength is used as computed, so Radius 0 with
                ' PcntSize 100 gives halfLength 0 and strokes of zero length.
                If lineBoxSize <= 0 Then
                    lineBoxSize = 1
                End If
                lineFill.Bounds.Height = lineBoxSize
                lineFill.Bounds.Width = lineBoxSize
                ' Unlike in the text branches, this box is centered on the point, with half its
                ' size on each side.
                lineFill.Bounds.X = centerX - lineBoxSize / 2
                lineFill.Bounds.Y = centerY - lineBoxSize / 2
                canvas.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                PlotRenderer3.CreateFillBrush(PlotFormFactory.PercentToAlpha(symbol.FillTransparency), 1, lineFill, lineBrush)
                ' A single pen draws every stroke of the chosen mark. ApplyLineCap in the later
                ' cases changes only this pen, which is disposed at the end of the call.
                linePen = New System.Drawing.Pen(lineBrush, lineWidth)
                canvas.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                Select Case symbol.Shape.Value
                    Case -2
                        ' Antialiasing is switched off for the dot so it fills with hard edges,
                        ' and the saved mode is restored afterwards. With PcntSize 100 the square
                        ' is 1 wide, with halfLength 0.5, and centered. Without a positive
                        ' PcntSize it is 2 wide, with its corner halfLength up and left of the
                        ' center.
                        oldSmoothing = canvas.SmoothingMode
                        canvas.SmoothingMode = Drawing2D.SmoothingMode.None
                        If symbol.PcntSize > 0 Then
                            lineWidth = symbol.PcntSize * 0.01
                            halfLength = lineWidth / 2
                        End If
                        canvas.FillRectangle(lineBrush, centerX - halfLength, centerY - halfLength, lineWidth, lineWidth)
                        canvas.SmoothingMode = oldSmoothing
                    Case -18
                        horizontalStart = New System.Drawing.PointF(centerX - halfLength, centerY)
                        horizontalEnd = New System.Drawing.PointF(centerX + halfLength, centerY)
                        canvas.DrawLine(linePen, horizontalStart, horizontalEnd)
                    Case -19
                        verticalStart = New System.Drawing.PointF(centerX, centerY - halfLength)
                        verticalEnd = New System.Drawing.PointF(centerX, centerY + halfLength)
                        canvas.DrawLine(linePen, verticalStart, verticalEnd)
                    Case -20
                        ' Dividing by 1.4142, the square root of 2, keeps a diagonal stroke's
                        ' center-to-end distance equal to halfLength. For example, 6/1.4142 is
                        ' about 4.24 on each axis, which puts each end 6 from the center.
                        halfLength /= 1.4142
                        forwardStart = New System.Drawing.PointF(centerX - halfLength, centerY + halfLength)
                        forwardEnd = New System.Drawing.PointF(centerX + halfLength, centerY - halfLength)
                        canvas.DrawLine(linePen, forwardStart, forwardEnd)
                    Case -21
                        halfLength /= 1.4142
                        backwardStart = New System.Drawing.PointF(centerX - halfLength, centerY - halfLength)
                        backwardEnd = New System.Drawing.PointF(centerX + halfLength, centerY + halfLength)
                        canvas.DrawLine(linePen, backwardStart, backwardEnd)
                    Case -22
                        ' Three strokes meet at the center: one rises to the top, and two descend
                        ' to the lower left and lower right, each offset by the full halfLength on
                        ' both axes.
                        stemTop = New System.Drawing.PointF(centerX, centerY - halfLength)
                        stemCenter = New System.Drawing.PointF(centerX, centerY)
                        canvas.DrawLine(linePen, stemTop, stemCenter)
                        leftArmStart = New System.Drawing.PointF(centerX - halfLength, centerY + halfLength)
                        leftArmCenter = New System.Drawing.PointF(centerX, centerY)
                        canvas.DrawLine(linePen, leftArmStart, leftArmCenter)
                        rightArmCenter = New System.Drawing.PointF(centerX, centerY)
                        rightArmEnd = New System.Drawing.PointF(centerX + halfLength, centerY + halfLength)
                        canvas.DrawLine(linePen, rightArmCenter, rightArmEnd)
                    Case -23
                        plusHorizontalStart = New System.Drawing.PointF(centerX - halfLength, centerY)
                        plusHorizontalEnd = New System.Drawing.PointF(centerX + halfLength, centerY)
                        canvas.DrawLine(linePen, plusHorizontalStart, plusHorizontalEnd)
                        plusVerticalStart = New System.Drawing.PointF(centerX, centerY - halfLength)
                        plusVerticalEnd = New System.Drawing.PointF(centerX, centerY + halfLength)
                        canvas.DrawLine(linePen, plusVerticalStart, plusVerticalEnd)
                    Case -24
                        ' Both diagonals of the cross share one reduced halfLength, so they have
                        ' equal length.
                        halfLength /= 1.4142
                        crossForwardStart = New System.Drawing.PointF(centerX - halfLength, centerY + halfLength)
                        crossForwardEnd = New System.Drawing.PointF(centerX + halfLength, centerY - halfLength)
                        canvas.DrawLine(linePen, crossForwardStart, crossForwardEnd)
                        crossBackwardStart = New System.Drawing.PointF(centerX - halfLength, centerY - halfLength)
                        crossBackwardEnd = New System.Drawing.PointF(centerX + halfLength, centerY + halfLength)
                        canvas.DrawLine(linePen, crossBackwardStart, crossBackwardEnd)
                    Case -25
                        starHorizontalStart = New System.Drawing.PointF(centerX - halfLength, centerY)
                        starHorizontalEnd = New System.Drawing.PointF(centerX + halfLength, centerY)
                        canvas.DrawLine(linePen, starHorizontalStart, starHorizontalEnd)
                        starVerticalStart = New System.Drawing.PointF(centerX, centerY - halfLength)
                        starVerticalEnd = New System.Drawing.PointF(centerX, centerY + halfLength)
                        ' The reduction comes after both axis strokes have their endpoints, so the
                        ' horizontal and vertical strokes keep the full halfLength and only the
                        ' two diagonals are shortened.
                        halfLength /= 1.4142
                        canvas.DrawLine(linePen, starVerticalStart, starVerticalEnd)
                        starForwardStart = New System.Drawing.PointF(centerX - halfLength, centerY + halfLength)
                        starForwardEnd = New System.Drawing.PointF(centerX + halfLength, centerY - halfLength)
                        canvas.DrawLine(linePen, starForwardStart, starForwardEnd)
                        starBackwardStart = New System.Drawing.PointF(centerX - halfLength, centerY - halfLength)
                        starBackwardEnd = New System.Drawing.PointF(centerX + halfLength, centerY + halfLength)
                        canvas.DrawLine(linePen, starBackwardStart, starBackwardEnd)
                    Case -26
                        styledHorizontalStart = New System.Drawing.PointF(centerX - halfLength, centerY)
                        styledHorizontalEnd = New System.Drawing.PointF(centerX + halfLength, centerY)
                        ' Within each direction, the two codes differ only in the first
                        ' ApplyLineCap argument, 0 or 1. The second argument is 18 for -26 to -33
                        ' and 38 for -34.
                        PlotRenderer3.ApplyLineCap(0, 18, linePen)
                        canvas.DrawLine(linePen, styledHorizontalStart, styledHorizontalEnd)
                    Case -27
                        altHorizontalStart = New System.Drawing.PointF(centerX - halfLength, centerY)
                        altHorizontalEnd = New System.Drawing.PointF(centerX + halfLength, centerY)
                        PlotRenderer3.ApplyLineCap(1, 18, linePen)
                        canvas.DrawLine(linePen, altHorizontalStart, altHorizontalEnd)
                    Case -28
                        styledVerticalStart = New System.Drawing.PointF(centerX, centerY - halfLength)
                        styledVerticalEnd = New System.Drawing.PointF(centerX, centerY + halfLength)
                        PlotRenderer3.ApplyLineCap(0, 18, linePen)
                        canvas.DrawLine(linePen, styledVerticalStart, styledVerticalEnd)
                    Case -29
                        altVerticalStart = New System.Drawing.PointF(centerX, centerY - halfLength)
                        altVerticalEnd = New System.Drawing.PointF(centerX, centerY + halfLength)
                        PlotRenderer3.ApplyLineCap(1, 18, linePen)
                        canvas.DrawLine(linePen, altVerticalStart, altVerticalEnd)
                    Case -30
                        halfLength /= 1.4142
                        styledForwardStart = New System.Drawing.PointF(centerX - halfLength, centerY + halfLength)
                        styledForwardEnd = New System.Drawing.PointF(centerX + halfLength, centerY - halfLength)
                        PlotRenderer3.ApplyLineCap(0, 18, linePen)
                        canvas.DrawLine(linePen, styledForwardStart, styledForwardEnd)
                    Case -31
                        halfLength /= 1.4142
                        altForwardStart = New System.Drawing.PointF(centerX - halfLength, centerY + halfLength)
                        altForwardEnd = New System.Drawing.PointF(centerX + halfLength, centerY - halfLength)
                        PlotRenderer3.ApplyLineCap(1, 18, linePen)
                        canvas.DrawLine(linePen, altForwardStart, altForwardEnd)
                    Case -32
                        halfLength /= 1.4142
                        styledBackwardStart = New System.Drawing.PointF(centerX - halfLength, centerY - halfLength)
                        styledBackwardEnd = New System.Drawing.PointF(centerX + halfLength, centerY + halfLength)
                        PlotRenderer3.ApplyLineCap(0, 18, linePen)
                        canvas.DrawLine(linePen, styledBackwardStart, styledBackwardEnd)
                    Case -33
                        halfLength /= 1.4142
                        altBackwardStart = New System.Drawing.PointF(centerX - halfLength, centerY - halfLength)
                        altBackwardEnd = New System.Drawing.PointF(centerX + halfLength, centerY + halfLength)
                        PlotRenderer3.ApplyLineCap(1, 18, linePen)
                        canvas.DrawLine(linePen, altBackwardStart, altBackwardEnd)
                    Case -34
                        stickStart = New System.Drawing.PointF(centerX - halfLength, centerY)
                        stickEnd = New System.Drawing.PointF(centerX + halfLength, centerY)
                        PlotRenderer3.ApplyLineCap(0, 38, linePen)
                        canvas.DrawLine(linePen, stickStart, stickEnd)
                End Select
                ' The brush and the pen are disposed for every line code, including -2, which uses
                ' only the brush.
                lineBrush.Dispose()
                linePen.Dispose()
        End Select
    End Sub
End Module
End Namespace
