' Draws the extra reference lines across a chart's plot area and builds the styled pens and line
' formats used to draw them. DrawExtraLines2 picks the active extra lines that match one
' direction. It maps each line's value and the other axis's range to pixels through the MetaType
' slopes and intercepts. It then passes each segment that lies within the axis locations to
' DrawGroupedSegment. DrawStyledLine turns a LineStructure and a segment's points into a pen,
' sizing the fill bounds so that a gradient spans the line and its arrow caps. The
' ResolveLineFormat overloads decide which group entry supplies a line's style, fill and text,
' based on each structure's FormatSource.
Imports ZENDEZO
Imports Reporting.LegendStructures

Namespace Reporting
    Partial Module AxisHelper
        ''' <summary>
        ''' Draws every active extra line whose LineDirection matches the direction chosen by iType
        ''' and MType.Rotated. Each value is unscaled with one axis's Scale and LogBaseId and drawn
        ''' across the full Ref range of the other axis. Entries are read from index 1 to
        ''' g_iExtraPts of SaveExtraLineStructure and LineAddEnds, so both arrays must have at least
        ''' that many elements. Drawing goes to AxisX.
        ''' </summary>
        Friend Sub DrawExtraLines2(ByVal iType As Integer, ByVal MType As MetaType, ByVal g_iExtraPts As Integer, ByVal SaveExtraLineStructure() As ExtraLineStructure, ByVal LineAddEnds() As LineAddEndsType, ByVal m_AxisParms As AxisParmsType, ByVal m_AxisParms2 As AxisParmsType, ByRef AxisX As Graphics)
            Dim xExtra1, yExtra1 As Integer
            Dim iExtendInd As Integer
            Dim iX, iY, i, iAddToStart, iAddToEnd As Integer
            Dim iRange1, iRange2, iOutOfRange1, iOutOfRange2 As Integer
            Dim m_EndValue1, m_EndValue2, m_Value1, m_Value2 As Double
            Dim bINRangeOutOfRange As Boolean

            iX = MType.XAxisIndex
            iY = MType.YAxisIndex

            ' iType 0 picks Bottom lines on an unrotated chart and Top lines on a rotated one, and
            ' iType 1 does the reverse. Any other iType leaves iExtendInd at 0, so only lines
            ' whose LineDirection equals 0 pass the filter below.
            Select Case iType
                Case 0
                    If MType.Rotated Then
                        iExtendInd = Enums._LineDirection.Top
                    Else
                        iExtendInd = Enums._LineDirection.Bottom
                    End If
                Case 1
                    If MType.Rotated Then
                        iExtendInd = Enums._LineDirection.Bottom
                    Else
                        iExtendInd = Enums._LineDirection.Top
                    End If
            End Select

            If MType.Rotated Then
                ' Index 0 is never visited. When g_iExtraPts is 0 or less, the loop body does not
                ' run and nothing is drawn.
                For i = 1 To g_iExtraPts
                    With SaveExtraLineStructure(i)
                        If .Active = Enums._Options.Uncheck Then Continue For
                        If .LineDirection <> iExtendInd Then Continue For

                        Select Case .LineDirection
                            Case Enums._LineDirection.Bottom
                                ' On a rotated chart, a Bottom line spans the full Ref range of
                                ' m_AxisParms2, while its own value is unscaled with m_AxisParms's
                                ' scale settings.
                                m_Value1 = m_AxisParms2.Ref.Minimum
                                m_Value2 = m_AxisParms2.Ref.Maximum

                                m_EndValue1 = PlotFormFactory.UnscaleValue(SaveExtraLineStructure(i).Value, m_AxisParms.Scale, m_AxisParms.LogBaseId)
                                m_EndValue2 = m_EndValue1

                                ' Any missing value among the line's value and the span ends skips
                                ' this line without drawing it.
                                bINRangeOutOfRange = AxisLabelRenderer.AnyMissing(m_EndValue1, m_EndValue2, m_Value1, m_Value2)
                                If bINRangeOutOfRange Then Continue For

                                ' Both span ends are mapped to pixels with the iY slope and
                                ' intercept, even though they come from the m_AxisParms2 range.
                                xExtra1 = CInt(m_Value1 * MType.Slope(iY) + MType.Intercept(iY))
                                yExtra1 = CInt(m_Value2 * MType.Slope(iY) + MType.Intercept(iY))

                                ' The start is moved down by iExtend(2) plus this line's
                                ' AddToStart, and the end is moved up by iExtend(3) plus AddToEnd.
                                ' These signs are the reverse of the unrotated Bottom case.
                                xExtra1 = xExtra1 - (MType.iExtend(2) + LineAddEnds(i).AddToStart)
                                yExtra1 = yExtra1 + (MType.iExtend(3) + LineAddEnds(i).AddToEnd)

                                ' The line's position uses the iX mapping, and start and end share
                                ' the same pixel, so the segment is straight along the span.
                                iAddToStart = CInt((m_EndValue1 * MType.Slope(iX) + MType.Intercept(iX)))
                                iAddToEnd = iAddToStart
                                iRange1 = MType.AxisLoc(3)
                                iRange2 = MType.AxisLoc(2)
                                iOutOfRange1 = MType.AxisLoc(0)
                                iOutOfRange2 = MType.AxisLoc(1)

                                ' The segment is drawn only when its position falls within
                                ' AxisLoc(3) and AxisLoc(2) as judged by IsInRange. Otherwise the
                                ' line is silently dropped.
                                If GeometryMath.IsInRange(iAddToStart, iRange1, iRange2) Then
                                    If GeometryMath.IsInRange(iAddToEnd, iRange1, iRange2) Then
                                        ' Top is passed as the segment direction here. The
                                        ' coordinates go in the order span start, position, span
                                        ' end, position.
                                        DrawGroupedSegment(Enums._LineDirection.Top, xExtra1, iAddToStart, yExtra1, iAddToEnd, .Line, AxisX)
                                    End If
                                End If

                            Case Enums._LineDirection.Top
                                ' A rotated Top line spans the m_AxisParms Ref range, with its
                                ' value unscaled using m_AxisParms2's scale settings.
                                m_Value1 = m_AxisParms.Ref.Minimum
                                m_Value2 = m_AxisParms.Ref.Maximum

                                m_EndValue1 = PlotFormFactory.UnscaleValue(SaveExtraLineStructure(i).Value, m_AxisParms2.Scale, m_AxisParms2.LogBaseId)
                                m_EndValue2 = m_EndValue1

                                bINRangeOutOfRange = AxisLabelRenderer.AnyMissing(m_Value1, m_Value2, m_EndValue1, m_EndValue2)
                                If bINRangeOutOfRange Then Continue For

                                ' The single value maps through the iY slope and intercept to one
                                ' pixel, which is used for both ends of the segment.
                                xExtra1 = CInt(m_EndValue1 * MType.Slope(iY) + MType.Intercept(iY))
                                yExtra1 = xExtra1

                                ' The span start is moved up by iExtend(0) plus AddToStart, and
                                ' the span end is moved down by iExtend(1) plus AddToEnd.
                                iAddToStart = CInt((m_Value1 * MType.Slope(iX) + MType.Intercept(iX))) + (MType.iExtend(0) + LineAddEnds(i).AddToStart)
                                iAddToEnd = CInt((m_Value2 * MType.Slope(iX) + MType.Intercept(iX))) - (MType.iExtend(1) + LineAddEnds(i).AddToEnd)
                                iRange1 = MType.AxisLoc(3)
                                iRange2 = MType.AxisLoc(2)
                                iOutOfRange1 = MType.AxisLoc(0)
                                iOutOfRange2 = MType.AxisLoc(1)

                                ' The position is tested against AxisLoc(0) and AxisLoc(1). The
                                ' iRange values assigned above are not consulted in this case.
                                If GeometryMath.IsInRange(xExtra1, iOutOfRange1, iOutOfRange2) Then
                                    If GeometryMath.IsInRange(yExtra1, iOutOfRange1, iOutOfRange2) Then
                                        DrawGroupedSegment(Enums._LineDirection.Bottom, xExtra1, iAddToStart, yExtra1, iAddToEnd, .Line, AxisX)
                                    End If
                                End If

                        End Select
                    End With
                Next

            Else
                For i = 1 To g_iExtraPts
                    With SaveExtraLineStructure(i)
                        If .Active = Enums._Options.Uncheck Then Continue For
                        If .LineDirection <> iExtendInd Then Continue For

                        Select Case .LineDirection
                            Case Enums._LineDirection.Bottom
                                ' An unrotated Bottom line spans the m_AxisParms Ref range, with
                                ' its value unscaled using m_AxisParms2's scale settings.
                                m_Value1 = m_AxisParms.Ref.Minimum
                                m_Value2 = m_AxisParms.Ref.Maximum

                                m_EndValue1 = PlotFormFactory.UnscaleValue(SaveExtraLineStructure(i).Value, m_AxisParms2.Scale, m_AxisParms2.LogBaseId)
                                m_EndValue2 = m_EndValue1

                                bINRangeOutOfRange = AxisLabelRenderer.AnyMissing(m_EndValue1, m_EndValue2, m_Value1, m_Value2)
                                If bINRangeOutOfRange Then Continue For

                                xExtra1 = CInt(m_Value1 * MType.Slope(iY) + MType.Intercept(iY))
                                yExtra1 = CInt(m_Value2 * MType.Slope(iY) + MType.Intercept(iY))

                                ' Example: with Ref 0 to 100, Slope(iY) 2 and Intercept(iY) 10,
                                ' the span maps to 10 and 210. With iExtend(2) 3 and AddToStart 2
                                ' the start becomes 15. With iExtend(3) 4 and AddToEnd 1 the end
                                ' becomes 205.
                                xExtra1 = xExtra1 + (MType.iExtend(2) + LineAddEnds(i).AddToStart)
                                yExtra1 = yExtra1 - (MType.iExtend(3) + LineAddEnds(i).AddToEnd)

                                iAddToStart = CInt((m_EndValue1 * MType.Slope(iX) + MType.Intercept(iX)))
                                iAddToEnd = iAddToStart
                                ' For unrotated charts, the in-range bounds are AxisLoc(0) and
                                ' AxisLoc(1), which is the reverse pairing from the rotated
                                ' branch.
                                iRange1 = MType.AxisLoc(0)
                                iRange2 = MType.AxisLoc(1)
                                iOutOfRange1 = MType.AxisLoc(3)
                                iOutOfRange2 = MType.AxisLoc(2)

                                If GeometryMath.IsInRange(iAddToStart, iRange1, iRange2) Then
                                    If GeometryMath.IsInRange(iAddToEnd, iRange1, iRange2) Then
                                        ' In the unrotated branch, the position is passed before
                                        ' each span end, which is the opposite order from the
                                        ' rotated branch.
                                        DrawGroupedSegment(Enums._LineDirection.Bottom, iAddToStart, xExtra1, iAddToEnd, yExtra1, .Line, AxisX)
                                    End If
                                End If

                            Case Enums._LineDirection.Top
                                ' An unrotated Top line spans the m_AxisParms2 Ref range, with its
                                ' value unscaled using m_AxisParms's scale settings.
                                m_Value1 = m_AxisParms2.Ref.Minimum
                                m_Value2 = m_AxisParms2.Ref.Maximum

                                m_EndValue1 = PlotFormFactory.UnscaleValue(SaveExtraLineStructure(i).Value, m_AxisParms.Scale, m_AxisParms.LogBaseId)
                                m_EndValue2 = m_EndValue1

                                bINRangeOutOfRange = AxisLabelRenderer.AnyMissing(m_Value1, m_Value2, m_EndValue1, m_EndValue2)
                                If bINRangeOutOfRange Then Continue For

                                xExtra1 = CInt(m_EndValue1 * MType.Slope(iY) + MType.Intercept(iY))
                                yExtra1 = xExtra1

                                ' Here the start moves down by iExtend(0) plus AddToStart and the
                                ' end moves up by iExtend(1) plus AddToEnd. These signs are the
                                ' reverse of the rotated Top case.
                                iAddToStart = CInt((m_Value1 * MType.Slope(iX) + MType.Intercept(iX))) - (MType.iExtend(0) + LineAddEnds(i).AddToStart)
                                iAddToEnd = CInt((m_Value2 * MType.Slope(iX) + MType.Intercept(iX))) + (MType.iExtend(1) + LineAddEnds(i).AddToEnd)

                                iRange1 = MType.AxisLoc(0)
                                iRange2 = MType.AxisLoc(1)
                                iOutOfRange1 = MType.AxisLoc(3)
                                iOutOfRange2 = MType.AxisLoc(2)

                                ' The position must lie within AxisLoc(3) and AxisLoc(2) for the
                                ' line to be drawn.
                                If GeometryMath.IsInRange(xExtra1, iOutOfRange1, iOutOfRange2) Then
                                    If GeometryMath.IsInRange(yExtra1, iOutOfRange1, iOutOfRange2) Then
                                        DrawGroupedSegment(Enums._LineDirection.Top, iAddToStart, xExtra1, iAddToEnd, yExtra1, .Line, AxisX)
                                    End If
                                End If

                        End Select
                    End With
                Next
            End If
        End Sub

        ''' <summary>
        ''' Builds a pen for one segment from LineStruct's style and fill and returns it through
        ''' AxisPen. SgmentID selects how the fill bounds are sized around the points in LineInfo,
        ''' including room for the arrow caps. The new pen replaces whatever AxisPen held, and
        ''' nothing here disposes it, so the caller owns it.
        ''' </summary>
        Friend Sub DrawStyledLine(ByVal SgmentID As Integer, ByRef LineStruct As LineStructure, ByRef LineInfo As LinePointsStructure, ByRef AxisPen As Drawing.Pen)

            Dim AdjustX As Single
            Dim LargestCap As GeometryMath.PenCapAdjStructure
            Dim linecap1 As GeometryMath.PenCapAdjStructure
            Dim linecap2 As GeometryMath.PenCapAdjStructure
            Dim FillStruct As FillStructure = CType(LineStruct.Fill.Clone(), FillStructure)
            Dim Width1, AddToStart As Single
            Dim BackAdj, FrontAdj As Single
            Dim LineStyle As LineStyleStructure = CType(LineStruct.Style.Clone(), LineStyleStructure)
            Dim MyBrush As Brush = Nothing
            Dim NewTotalWidth As Single
            Dim DiagX1, DiagX2, DiagY1, DiagY2 As Single
            Dim Transparency As Integer

            ' Maps LineStruct.Transparency onto a 255-to-0 scale before it is passed to
            ' CreateFillBrush. For example, 0 gives 255, 40 gives 255 - 102 = 153, and 100 gives
            ' 0.
            Transparency = CInt(255 - (LineStruct.Transparency * 2.55))

            ' A thin line with no arrows gets a fill LineWidth of 1.
            If LineStyle.Width <= 1 Then
                If LineStyle.BeginArrow = Enums._LineArrows.None AndAlso LineStyle.EndArrow = Enums._LineArrows.None Then
                    FillStruct.LineWidth = 1
                End If
            End If

            Width1 = Math.Abs(LineInfo.BY1 - LineInfo.BY2)
            AddToStart = Math.Abs(LineInfo.BX1 - LineInfo.BX2)

            ' Each direction sizes FillStruct.Bounds around the segment. An SgmentID that matches
            ' no case leaves the bounds and angle as they came from LineStruct.Fill.
            Select Case SgmentID
                Case Enums._LineDirection.Left
                    GeometryMath.PCType1(LineStyle.BeginArrow, linecap1, LineStyle.Width)
                    GeometryMath.PCType1(LineStyle.EndArrow, linecap2, LineStyle.Width)

                    ' When both caps have the same width, the begin cap is chosen.
                    If linecap1.CapWidth >= linecap2.CapWidth Then
                        LargestCap = CType(linecap1.Clone(), GeometryMath.PenCapAdjStructure)
                    Else
                        LargestCap = CType(linecap2.Clone(), GeometryMath.PenCapAdjStructure)
                    End If

                    ' AdjustX scales the cap lengths and widths below by the widest cap's type and
                    ' the line width.
                    AdjustX = GeometryMath.ThicknessAdj(LargestCap.LCType, LineStyle.Width)

                    ' The box starts the begin cap's length before the segment and spans both cap
                    ' lengths beyond it. The extra 0.5 and 1 pad half a pixel on each side.
                    ' Example: X1 10, X2 50, cap lengths 2 and 3, AdjustX 1.5 gives a width of 40
                    ' + 7.5 + 1 = 48.5.
                    FillStruct.Bounds.X = CSng(SpecialFunctions.CountCombinations(LineInfo.X1, LineInfo.X2) - (linecap1.CapLength * AdjustX) - 0.5)
                    FillStruct.Bounds.Width = Math.Abs(LineInfo.X2 - LineInfo.X1) + ((linecap1.CapLength + linecap2.CapLength) * AdjustX) + 1
                    ' With no cap width, the box is only AdjustX tall. Otherwise its height is Add
                    ' of both cap widths times AdjustX, centred by subtracting half of that.
                    If LargestCap.CapWidth = 0 Then
                        FillStruct.Bounds.Y = CSng(SpecialFunctions.CountCombinations(LineInfo.Y1, LineInfo.Y2) - (AdjustX / 2) - 0.5)
                        FillStruct.Bounds.Height = AdjustX + 1
                    Else
                        FillStruct.Bounds.Y = CSng(SpecialFunctions.CountCombinations(LineInfo.Y1, LineInfo.Y2) - ((SpecialFunctions.Add(linecap1.CapWidth, linecap2.CapWidth) / 2) * AdjustX) - 0.5)
                        FillStruct.Bounds.Height = (SpecialFunctions.Add(linecap1.CapWidth, linecap2.CapWidth) * AdjustX) + 1
                    End If

                Case Enums._LineDirection.Top
                    GeometryMath.PCType1(LineStyle.BeginArrow, linecap1, LineStyle.Width)
                    GeometryMath.PCType1(LineStyle.EndArrow, linecap2, LineStyle.Width)

                    If linecap1.CapWidth >= linecap2.CapWidth Then
                        LargestCap = CType(linecap1.Clone(), GeometryMath.PenCapAdjStructure)
                    Else
                        LargestCap = CType(linecap2.Clone(), GeometryMath.PenCapAdjStructure)
                    End If

                    AdjustX = GeometryMath.ThicknessAdj(LargestCap.LCType, LineStyle.Width)

                    ' The Top case uses the BX and BY points, and it lengthens the box by BackAdj
                    ' and FrontAdj from GetCapAdjustments instead of the raw cap lengths.
                    GeometryMath.GetCapAdjustments(linecap1.CapLength, linecap2.CapLength, BackAdj, FrontAdj)

                    ' NewTotalWidth is half of Add of the cap widths, and at least 1. It pads each
                    ' side by NewTotalWidth times AdjustX, so with no caps the height grows by 2
                    ' times AdjustX.
                    NewTotalWidth = SpecialFunctions.Add(linecap1.CapWidth, linecap2.CapWidth) / 2
                    If NewTotalWidth <= 0 Then NewTotalWidth = 1

                    FillStruct.Bounds.X = CSng(SpecialFunctions.CountCombinations(LineInfo.BX1, LineInfo.BX2) - (BackAdj * AdjustX) - 0.5)
                    FillStruct.Bounds.Width = CSng(Math.Abs(LineInfo.BX2 - LineInfo.BX1) + (FrontAdj * AdjustX) + 1.0)

                    FillStruct.Bounds.Y = CSng(SpecialFunctions.CountCombinations(LineInfo.BY1, LineInfo.BY2) - (NewTotalWidth * AdjustX) - 0.5)
                    FillStruct.Bounds.Height = CSng(Math.Abs(LineInfo.BY2 - LineInfo.BY1) + ((NewTotalWidth * 2.0) * AdjustX) + 1.0)

                Case Enums._LineDirection.Right
                    ' Vertical segments turn the fill angle by 90 so the gradient runs along the
                    ' line. The sizing mirrors the Left case with X and Y swapped.
                    FillStruct.Angle += 90
                    GeometryMath.PCType1(LineStyle.BeginArrow, linecap1, LineStyle.Width)
                    GeometryMath.PCType1(LineStyle.EndArrow, linecap2, LineStyle.Width)

                    If linecap1.CapWidth >= linecap2.CapWidth Then
                        LargestCap = CType(linecap1.Clone(), GeometryMath.PenCapAdjStructure)
                    Else
                        LargestCap = CType(linecap2.Clone(), GeometryMath.PenCapAdjStructure)
                    End If

                    AdjustX = GeometryMath.ThicknessAdj(LargestCap.LCType, LineStyle.Width)

                    ' The box starts the begin cap's length above the segment, and its height adds
                    ' both cap lengths scaled by AdjustX.
                    FillStruct.Bounds.Y = CSng(SpecialFunctions.CountCombinations(LineInfo.Y1, LineInfo.Y2) - (linecap1.CapLength * AdjustX) - 0.5)
                    FillStruct.Bounds.Height = Math.Abs(LineInfo.Y2 - LineInfo.Y1) + ((linecap1.CapLength + linecap2.CapLength) * AdjustX) + 1

                    If LargestCap.CapWidth = 0 Then
                        FillStruct.Bounds.X = CSng(SpecialFunctions.CountCombinations(LineInfo.X1, LineInfo.X2) - (AdjustX / 2) - 0.5)
                        FillStruct.Bounds.Width = AdjustX + 1
                    Else
                        FillStruct.Bounds.X = CSng(SpecialFunctions.CountCombinations(LineInfo.X1, LineInfo.X2) - ((SpecialFunctions.Add(linecap1.CapWidth, linecap2.CapWidth) / 2) * AdjustX) - 0.5)
                        FillStruct.Bounds.Width = (SpecialFunctions.Add(linecap1.CapWidth, linecap2.CapWidth) * AdjustX) + 1
                    End If

                Case Enums._LineDirection.Bottom
                    ' The Bottom case also adds 90 to the angle, but it measures from the BX and
                    ' BY points.
                    FillStruct.Angle += 90
                    GeometryMath.PCType1(LineStyle.BeginArrow, linecap1, LineStyle.Width)
                    GeometryMath.PCType1(LineStyle.EndArrow, linecap2, LineStyle.Width)

                    If linecap1.CapWidth >= linecap2.CapWidth Then
                        LargestCap = CType(linecap1.Clone(), GeometryMath.PenCapAdjStructure)
                    Else
                        LargestCap = CType(linecap2.Clone(), GeometryMath.PenCapAdjStructure)
                    End If

                    AdjustX = GeometryMath.ThicknessAdj(LargestCap.LCType, LineStyle.Width)

                    ' Unlike the Top case, the value is not halved here and is halved when
                    ' padding. So with no cap width, the floor of 1 pads each side by 0.5 times
                    ' AdjustX instead of AdjustX.
                    NewTotalWidth = SpecialFunctions.Add(linecap1.CapWidth, linecap2.CapWidth)

                    If NewTotalWidth <= 0 Then NewTotalWidth = 1

                    FillStruct.Bounds.Y = CSng(SpecialFunctions.CountCombinations(LineInfo.BY1, LineInfo.BY2) - (linecap1.CapLength * AdjustX) - 0.5)
                    FillStruct.Bounds.Height = Math.Abs(LineInfo.BY2 - LineInfo.BY1) + ((linecap1.CapLength + linecap2.CapLength) * AdjustX) + 1

                    FillStruct.Bounds.X = CSng(SpecialFunctions.CountCombinations(LineInfo.BX1, LineInfo.BX2) - ((NewTotalWidth / 2) * AdjustX) - 0.5)
                    FillStruct.Bounds.Width = CSng(Math.Abs(LineInfo.BX2 - LineInfo.BX1) + (NewTotalWidth * AdjustX) + 1.0)

                Case Enums._LineDirection.DiagAlone
                    ' Diagonal segments turn the fill angle by 45, and GetDiagonalBounds supplies
                    ' the corners from the points, the width and both caps.
                    FillStruct.Angle += 45

                    GeometryMath.PCType1(LineStyle.BeginArrow, linecap1, LineStyle.Width)
                    GeometryMath.PCType1(LineStyle.EndArrow, linecap2, LineStyle.Width)

                    GeometryMath.GetDiagonalBounds(LineInfo.X1, LineInfo.Y1, LineInfo.X2, LineInfo.Y2, _
                    LineStyle.Width, linecap1, linecap2, DiagX1, DiagX2, DiagY1, DiagY2)

                    ' A two-colour gradient with a gradient style uses the exact diagonal box.
                    ' Every other fill gets the half-pixel padding on each side.
                    If FillStruct.BrushType = Enums._FillPattern.TwoColorGradient And FillStruct.GradientType <> Enums._GradientStyle.None Then
                        FillStruct.Bounds.Y = DiagY1
                        FillStruct.Bounds.Height = Math.Abs(DiagY1 - DiagY2)
                        FillStruct.Bounds.X = DiagX1
                        FillStruct.Bounds.Width = Math.Abs(DiagX1 - DiagX2)
                    Else
                        FillStruct.Bounds.Y = CSng(DiagY1 - 0.5)
                        FillStruct.Bounds.Height = Math.Abs(DiagY2 - DiagY1) + 1
                        FillStruct.Bounds.X = CSng(DiagX1 - 0.5)
                        FillStruct.Bounds.Width = Math.Abs(DiagX2 - DiagX1) + 1
                    End If
            End Select

            ' The brush is always created with a Solid area fill, using the Transparency value and
            ' the bounds computed above.
            PlotRenderer3.CreateFillBrush(Transparency, Enums._AreaFill.Solid, FillStruct, MyBrush)
            ' The pen width comes from the style's Width, not from FillStruct.LineWidth set
            ' earlier.
            AxisPen = New Drawing.Pen(MyBrush, CSng(LineStyle.Width))

            PlotRenderer3.ApplyLineCap(Enums._ArrowPos.BeginArrow, LineStyle.BeginArrow, AxisPen)
            PlotRenderer3.ApplyLineCap(Enums._ArrowPos.EndArrow, LineStyle.EndArrow, AxisPen)

            PlotRenderer3.ApplyDashPattern(LineStyle.Pattern.PatternChoice, AxisPen)
            ' The brush is disposed once the pen, caps and dash pattern are set up. Only the pen
            ' leaves this method.
            MyBrush.Dispose()
        End Sub

        ''' <summary>
        ''' Resolves the format for LineNum through GetLineFormat and draws it as a styled line.
        ''' Direction is passed on as the segment ID.
        ''' </summary>
        Friend Sub DrawLineGroup(ByVal LineNum As Integer, ByVal Direction As Enums._LineDirection, ByRef LineStruct As LineGroupsStructure, ByRef LineInfo As LinePointsStructure, ByRef AxisPen As Pen, ByRef MyFillStructure As FillGroupsStructure)
            DrawStyledLine(Direction, GetLineFormat(LineNum, LineStruct, MyFillStructure), LineInfo, AxisPen)
        End Sub

        ''' <summary>
        ''' Chooses the LineStructure for the group selected by BaseStruct.Grp. Group takes the
        ''' entry at DefaultEndIndex but borrows its Fill from FormatStruct. SingleBase uses entry
        ''' 0. Multiple uses the group's own entry. In every case the Text comes from the group's
        ''' own entry.
        ''' </summary>
        Friend Function ResolveLineFormat(ByVal BaseStruct As LineGroupsStructure, ByVal FormatStruct As LineGroupsStructure) As LineStructure
            Dim iGrp As Integer

            ' iGrp is the index computed by GroupNum from Grp and NumGroups. It is used both for
            ' BaseStruct.Group and for FormatStruct.Group when FormatStruct is Multiple, so both
            ' arrays must reach that index.
            iGrp = GroupNum(BaseStruct.Grp, BaseStruct.NumGroups)

            Dim TheLineStruct As LineStructure

            Select Case BaseStruct.FormatSource
                Case Enums._ObjectFormatSource.Group
                    TheLineStruct = CType(BaseStruct.Group(GlobalSettings.DefaultEndIndex).Clone(), LineStructure)
                    Select Case FormatStruct.FormatSource
                        Case Enums._ObjectFormatSource.Multiple
                            ' A Multiple FormatStruct supplies the matching group's fill. Any
                            ' other source falls back to entry 0's fill.
                            TheLineStruct.Fill = FormatStruct.Group(iGrp).Fill
                        Case Else
                            TheLineStruct.Fill = FormatStruct.Group(0).Fill
                    End Select

                Case Enums._ObjectFormatSource.SingleBase
                    TheLineStruct = CType(BaseStruct.Group(0).Clone(), LineStructure)

                Case Enums._ObjectFormatSource.Multiple
                    TheLineStruct = CType(BaseStruct.Group(iGrp).Clone(), LineStructure)

            End Select

            TheLineStruct.Text = BaseStruct.Group(iGrp).Text
            Return TheLineStruct
        End Function

        ''' <summary>
        ''' Same selection as the two-structure overload, but a Group base looks one level further.
        ''' A Group FormatStruct defers the fill to FrameFormat, while SingleBase and Multiple take
        ''' it from FormatStruct entry 0 or iGrp.
        ''' </summary>
        Friend Function ResolveLineFormat(ByVal BaseStruct As LineGroupsStructure, ByVal FormatStruct As LineGroupsStructure, ByVal FrameFormat As LineGroupsStructure) As LineStructure
            Dim iGrp As Integer

            iGrp = GroupNum(BaseStruct.Grp, BaseStruct.NumGroups)

            Dim TheLineStruct As LineStructure

            Select Case BaseStruct.FormatSource
                Case Enums._ObjectFormatSource.Group
                    TheLineStruct = CType(BaseStruct.Group(GlobalSettings.DefaultEndIndex).Clone(), LineStructure)
                    Select Case FormatStruct.FormatSource
                        Case Enums._ObjectFormatSource.Group
                            ' The fill comes from FrameFormat's iGrp entry when FrameFormat is
                            ' Multiple, otherwise from its entry 0.
                            If FrameFormat.FormatSource = Enums._ObjectFormatSource.Multiple Then
                                TheLineStruct.Fill = FrameFormat.Group(iGrp).Fill
                            Else
                                TheLineStruct.Fill = FrameFormat.Group(0).Fill
                            End If

                        Case Enums._ObjectFormatSource.SingleBase
                            TheLineStruct.Fill = FormatStruct.Group(0).Fill

                        Case Enums._ObjectFormatSource.Multiple
                            TheLineStruct.Fill = FormatStruct.Group(iGrp).Fill
                    End Select

                Case Enums._ObjectFormatSource.SingleBase
                    TheLineStruct = CType(BaseStruct.Group(0).Clone(), LineStructure)

                Case Enums._ObjectFormatSource.Multiple
                    ' This overload returns the Multiple group's entry without calling Clone().
                    TheLineStruct = BaseStruct.Group(iGrp)

            End Select

            ' Unlike the two-structure overload, Text is not copied from the group entry here.
            Return TheLineStruct
        End Function

        ''' <summary>
        ''' Sets Grp from FormatChoice so that GroupNum in the delegated overload selects that
        ''' group.
        ''' </summary>
        Friend Function ResolveLineFormat(ByVal FormatChoice As Integer, ByVal BaseStruct As LineGroupsStructure, ByVal FormatStruct As LineGroupsStructure) As LineStructure
            BaseStruct.Grp = FormatChoice
            Return ResolveLineFormat(BaseStruct, FormatStruct)
        End Function

        Friend Function ResolveLineFormat(ByVal FormatChoice As Integer, ByVal BaseStruct As LineGroupsStructure, ByVal FormatStruct As LineGroupsStructure, ByVal FrameFormat As LineGroupsStructure) As LineStructure
            BaseStruct.Grp = FormatChoice
            Return ResolveLineFormat(BaseStruct, FormatStruct, FrameFormat)
        End Function

        ''' <summary>
        ''' Works like the line-format overload, but a Group base takes its fill from SymbolStruct.
        ''' That is entry iGrp when SymbolStruct is Multiple and entry 0 otherwise.
        ''' </summary>
        Friend Function ResolveLineFormat(ByVal BaseStruct As LineGroupsStructure, ByVal SymbolStruct As SymbolGroupsStructure) As LineStructure
            Dim iGrp As Integer

            iGrp = GroupNum(BaseStruct.Grp, BaseStruct.NumGroups)

            Dim TheLineStruct As LineStructure

            Select Case BaseStruct.FormatSource
                Case Enums._ObjectFormatSource.Group
                    TheLineStruct = CType(BaseStruct.Group(GlobalSettings.DefaultEndIndex).Clone(), LineStructure)
                    If SymbolStruct.FormatSource = Enums._ObjectFormatSource.Multiple Then
                        TheLineStruct.Fill = SymbolStruct.Group(iGrp).Fill
                    Else
                        TheLineStruct.Fill = SymbolStruct.Group(0).Fill
                    End If

                Case Enums._ObjectFormatSource.SingleBase
                    TheLineStruct = CType(BaseStruct.Group(0).Clone(), LineStructure)

                Case Enums._ObjectFormatSource.Multiple
                    ' Returned without calling Clone(), while the Group and SingleBase cases start
                    ' from a Clone() result.
                    TheLineStruct = BaseStruct.Group(iGrp)

            End Select

            TheLineStruct.Text = BaseStruct.Group(iGrp).Text
            Return TheLineStruct
        End Function

        Friend Function ResolveLineFormat(ByVal FormatChoice As Integer, ByVal BaseStruct As LineGroupsStructure, ByVal SymbolStruct As SymbolGroupsStructure) As LineStructure
            BaseStruct.Grp = FormatChoice
            Return ResolveLineFormat(BaseStruct, SymbolStruct)
        End Function

        ''' <summary>
        ''' Sets Grp from FormatChoice. When SymbolStruct itself is Group-sourced, FrameFormat
        ''' supplies the fill instead of SymbolStruct.
        ''' </summary>
        Friend Function ResolveLineFormat(ByVal FormatChoice As Integer, ByVal BaseStruct As LineGroupsStructure, ByVal SymbolStruct As SymbolGroupsStructure, ByVal FrameFormat As SymbolGroupsStructure) As LineStructure
            BaseStruct.Grp = FormatChoice
            If SymbolStruct.FormatSource = Enums._ObjectFormatSource.Group Then
                Return ResolveLineFormat(BaseStruct, FrameFormat)
            Else
                Return ResolveLineFormat(BaseStruct, SymbolStruct)
            End If
        End Function

    End Module
End Namespace
