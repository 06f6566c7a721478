' Builds optional 3D chart decorations: a fitted regression surface for each group, mean-plane and
' reference constant lines on axes, wall visibility and styles, the light model and the
' projection. BuildRegressionSurfaces reads the ranges of three axes and evaluates each group's
' six quadratic coefficients over a square grid spanning those ranges. It then hands each new mesh
' series to ApplyRegressionSurfaceStyle for frame and fill. The styling routines share one
' pattern: resolve line and fill formats, pick line or plane mode from the Active flags, then
' build stroke and fill styles with CreateStrokeStyle and CreateColorFill.
Imports Nevron.Chart
Imports Nevron.GraphicsCore
Imports ZENDEZO.Enums

Namespace Reporting
Partial Module ChartBuilder
    '-------------------------------------------------------------
    '   This section builds the optional regression surface
    '   of each group
    '-------------------------------------------------------------

    ' Passed ByRef: Mono will not pass a structure of 10,000 bytes or more by value.
    Public Sub BuildRegressionSurfaces(ByRef pNSP As ScatterPlot3DModule.ScatterPlot3DInType, _
                             ByVal pNS As ScatterPlot3DModule.ScatterPlot3DType, _
                             ByVal pStats() As LegendStructures.GroupStatistics, ByRef pC As NChart)

        Dim hClc As Integer ' The number of calculated values along each side
        '-------------------------------------------------------------
        '   pNSP     = The printing structure
        '   pNS      = The plot structure
        '   pStats   = The group statistics with the fitted coefficients
        '   pC       = The chart
        '-------------------------------------------------------------
        If pNS.RegLine.Active <> 0 Or pNS.RegFill.Active <> _YesNo.No Then
            ' Sized by pNSP.Params.NumGroups as the upper bound; the loop below fills indexes 1
            ' upward, so element 0 is never given a series.
            Dim NLWS3D(pNSP.Params.NumGroups) As NMeshSurfaceSeries
            ' Clamping to at least 2 keeps the divisor (hClc - 1) in the grid step nonzero.
            ' NumCalcs of 0 or 1 gives a 2 by 2 grid, and NumCalcs of 5 gives a 5 by 5 grid of 25
            ' points.
            hClc = Math.Max(pNS.RegLine.NumCalcs, 2)
            Dim hAxisMinX, hAxisMinY, hAxisMinZ As Double
            ' Each axis bound is read through three chained late-bound property gets whose names
            ' come from the string table, then converted to Double. Axis 2 supplies the X bounds,
            ' axis 0 the Y bounds and axis 4 the Z bounds, so these reads must happen after the
            ' axes are set up on pC.
            Dim hAxisMaxX As Double = CDbl(CallByName(CallByName(CallByName(pC.Axes(2), StringTable.ReadString(256146), CallType.Get), StringTable.ReadString(327366), CallType.Get), StringTable.ReadString(570179), CallType.Get))
            hAxisMinX = CDbl(CallByName(CallByName(CallByName(pC.Axes(2), StringTable.ReadString(256146), CallType.Get), StringTable.ReadString(327366), CallType.Get), StringTable.ReadString(570190), CallType.Get))
            Dim hAxisMaxY As Double = CDbl(CallByName(CallByName(CallByName(pC.Axes(0), StringTable.ReadString(256146), CallType.Get), StringTable.ReadString(327366), CallType.Get), StringTable.ReadString(570179), CallType.Get))
            hAxisMinY = CDbl(CallByName(CallByName(CallByName(pC.Axes(0), StringTable.ReadString(256146), CallType.Get), StringTable.ReadString(327366), CallType.Get), StringTable.ReadString(570190), CallType.Get))
            Dim hAxisMaxZ As Double = CDbl(CallByName(CallByName(CallByName(pC.Axes(4), StringTable.ReadString(256146), CallType.Get), StringTable.ReadString(327366), CallType.Get), StringTable.ReadString(570179), CallType.Get))
            hAxisMinZ = CDbl(CallByName(CallByName(CallByName(pC.Axes(4), StringTable.ReadString(256146), CallType.Get), StringTable.ReadString(327366), CallType.Get), StringTable.ReadString(570190), CallType.Get))
            '----------------------------------------------------
            '   Now create the NLWS3D surface
            For KGrp As Integer = 1 To pNS.PlotData.NumGroups
                ' Only groups with a positive ParagraphIndex get a surface; other groups leave
                ' their array slot as Nothing and add no series to the chart.
                If pStats(KGrp).ParagraphIndex > 0 Then
                    Dim hVarY, hVarZ, hVar As Double
                    ' The series is added to the chart before it is filled, so every qualifying
                    ' group contributes one mesh series in group order.
                    NLWS3D(KGrp) = CType(pC.Series.Add(SeriesType.MeshSurface), NMeshSurfaceSeries)
                    ' The grid is hClc cells on each side, which matches the zero-based indexes
                    ' passed to SetValue below.
                    NLWS3D(KGrp).Data.SetGridSize(hClc, hClc)
                    '--------------------------------------------------
                    '   Now load the values into the surface
                    For hClcX As Integer = 1 To hClc
                        ' The outer loop walks the X axis and this inner loop walks the Z axis, so
                        ' every grid cell is visited exactly once.
                        For hClcY As Integer = 1 To hClc
                            '--------------------------------------------------
                            '   Now get the predicted value
                            hVarY = hAxisMaxX + (hClcX - 1) * (hAxisMinX - hAxisMaxX) / (hClc - 1)
                            ' Both coordinates step evenly from the axis maximum toward the
                            ' minimum. With hClc = 3, max 10 and min 0, steps 1, 2 and 3 give 10,
                            ' 5 and 0, so the grid spans the full axis range end to end.
                            hVar = hAxisMaxZ + (hClcY - 1) * (hAxisMinZ - hAxisMaxZ) / (hClc - 1)
                            ' Evaluates the quadratic c1 + c2·x + c3·z + c4·x·z + c5·x² + c6·z²
                            ' using WordWidths(1) to WordWidths(6) as coefficients. For example,
                            ' coefficients 1, 2, 0, 0, 0, 0 at x = 5 give 11.
                            hVarZ = pStats(KGrp).WordWidths(1) + hVarY * pStats(KGrp).WordWidths(2) + hVar * pStats(KGrp).WordWidths(3) + hVarY * hVar * pStats(KGrp).WordWidths(4) + hVarY * hVarY * pStats(KGrp).WordWidths(5) + hVar * hVar * pStats(KGrp).WordWidths(6)
                            '-------------------------------------------------------------
                            '   Splice in the three values
                            NLWS3D(KGrp).Data.SetValue(hClcX - 1, hClcY - 1, hVarZ, hVarY, hVar)
                            ' When a predicted value falls outside the Y axis bounds, a property
                            ' named in the string table is set to AxisClipMode.Never on axes 0 and
                            ' 1. Once this is set for any point, it stays set for every later
                            ' point and group.
                            If GeometryMath.IsWithinRange(hVarZ, hAxisMaxY, hAxisMinY) = False Then
                                CallByName(pC.Axes(0), StringTable.ReadString(570197), CallType.Let, AxisClipMode.Never)
                                CallByName(pC.Axes(1), StringTable.ReadString(570197), CallType.Let, AxisClipMode.Never)
                            End If
                        Next
                    Next
                    ' Frame and fill of the surface
                    Call ApplyRegressionSurfaceStyle(KGrp, pNS, pStats(KGrp), NLWS3D(KGrp))
                End If
            Next
        End If
    End Sub
    '-------------------------------------------------------------
    '   This section has the mean plane lines drawn as axis
    '   constant lines.
    '------------------------------------------------------------=
    Public Sub ApplyMeanPlaneMarker(ByVal Grp As Integer, ByVal pTyp As AxisPlane, ByVal pNS As _
                       ScatterPlot3DModule.ScatterPlot3DType, ByVal pStat As LegendStructures.GroupStatistics, ByRef pAB As NAxis)
        '-------------------------------------------------------------
        '   pAB     = The axis
        '   pNS   = The plot structure
        '   Grp = Group to do
        '   P2Line = Constant line structure
        '   pTyp = The plane of the constant line
        '-------------------------------------------------------------
        Dim AMPFill As LegendStructures.FillFormatStructure
        Dim APLine As LegendStructures.LineStructure
        ' A fresh constant line is built on each call; it only takes effect once it is added to
        ' pAB at the end of the method.
        Dim P2Line As New NAxisConstLine
        '-------------------------------------------------------------
        '   pStat    = The group statistics
        '-------------------------------------------------------------
        Select Case pTyp
            ' Middle and High use the X mean-plane settings placed at ParagraphMinScale. A group
            ' with WordCount 0 gets position 0 instead.
            Case AxisPlane.Middle, AxisPlane.High
                If pStat.WordCount > 0 Then
                    P2Line.Value = pStat.ParagraphMinScale
                Else : P2Line.Value = 0
                End If
                '----------------------------------------------------------
                '   The frame line 
                APLine = AxisHelper.ResolveLineFormat(Grp, pNS.MeanPlaneXLine.Line, pNS.Symbols)
                ' An active frame line gives Line mode. Otherwise Plane mode is used, and full
                ' transparency hides the frame so only the plane can show.
                If pNS.MeanPlaneXLine.Active <> 0 Then
                    P2Line.Mode = ConstLineMode.Line
                Else
                    P2Line.Mode = ConstLineMode.Plane
                    APLine.Transparency = 100
                End If
                '----------------------------------------------------------
                '   This is for the plane fill
                AMPFill = AxisHelper.SelectFillFormat(Grp, pNS.MeanPlaneXFill, pNS.MeanPlaneXLine.Line, pNS.Symbols)
                ' An active fill forces Plane mode even when the frame line is active, because a
                ' fill needs a plane to draw on.
                If pNS.MeanPlaneXFill.Active <> _YesNo.No Then
                    P2Line.Mode = ConstLineMode.Plane
                End If
            ' Lowest and Low use the Y mean-plane settings placed at ParagraphMaxScale, again
            ' falling back to 0 when WordCount is 0.
            Case AxisPlane.Lowest, AxisPlane.Low
                If pStat.WordCount > 0 Then
                    P2Line.Value = pStat.ParagraphMaxScale
                Else : P2Line.Value = 0
                End If
                '----------------------------------------------------------
                '   The frame line 
                APLine = AxisHelper.ResolveLineFormat(Grp, pNS.MeanPlaneYLine.Line, pNS.Symbols)
                ' Same frame rule as the X case: an active line gives Line mode, otherwise Plane
                ' mode with the frame fully transparent.
                If pNS.MeanPlaneYLine.Active <> 0 Then
                    P2Line.Mode = ConstLineMode.Line
                Else
                    P2Line.Mode = ConstLineMode.Plane
                    APLine.Transparency = 100
                End If
                Call CreateStrokeStyle(APLine, P2Line.StrokeStyle)
                '----------------------------------------------------------
                '   This is for the plane fill
                AMPFill = AxisHelper.SelectFillFormat(Grp, pNS.MeanPlaneYFill, pNS.MeanPlaneYLine.Line, pNS.Symbols)
                ' An active Y fill overrides the mode to Plane, as in the X case.
                If pNS.MeanPlaneYFill.Active <> _YesNo.No Then
                    P2Line.Mode = ConstLineMode.Plane
                End If
            ' Highest uses the Z mean-plane settings placed at TotalHeight, or at 0 for a group
            ' with no words.
            Case AxisPlane.Highest
                If pStat.WordCount > 0 Then
                    P2Line.Value = pStat.TotalHeight
                Else : P2Line.Value = 0
                End If
                '----------------------------------------------------------
                '   The frame line 
                APLine = AxisHelper.ResolveLineFormat(Grp, pNS.MeanPlaneZLine.Line, pNS.Symbols)
                ' Same frame rule again: an active line gives Line mode, otherwise Plane mode with
                ' the frame fully transparent.
                If pNS.MeanPlaneZLine.Active <> 0 Then
                    P2Line.Mode = ConstLineMode.Line
                Else
                    P2Line.Mode = ConstLineMode.Plane
                    APLine.Transparency = 100
                End If
                '----------------------------------------------------------
                '   This is for the plane fill
                AMPFill = AxisHelper.SelectFillFormat(Grp, pNS.MeanPlaneZFill, pNS.MeanPlaneZLine.Line, pNS.Symbols)
                If pNS.MeanPlaneZFill.Active <> _YesNo.No Then
                    P2Line.Mode = ConstLineMode.Plane
                End If

        End Select
        ' The stroke and fill are built from whichever line and fill formats the selected case
        ' resolved, so transparency set above carries into the styles.
        Call CreateStrokeStyle(APLine, P2Line.StrokeStyle)
        Call CreateColorFill(AMPFill.Fill.SolidColor, AMPFill.Transparency, P2Line.FillStyle)

        ' Adding the line to the axis's ConstLines collection is what makes it appear on the
        ' chart.
        Dim hVar5 As Integer = pAB.ConstLines.Add(P2Line)
    End Sub

    ''' <summary>
    ''' Adds one constant line at BarReferenceValue to the bar chart axis, but only when its frame
    ''' is active (value 1) or its fill is shown. Line and fill formats come straight from the
    ''' structure, with no group-based lookup.
    ''' </summary>
    Public Sub ApplyBarReferenceLine(ByVal pNS As BarChart3DBuilder.BarChart3DStructure, _
                              ByRef pAB As NAxis)
        '-------------------------------------------------------------
        '   pAB     = The axis
        '   pNS     = The bar chart structure
        '-------------------------------------------------------------
        If pNS.ReferenceValueFrame.Active = 1 Or pNS.ShowReferenceValueFill = _YesNo.Yes Then
            '   P2Line   = New axis const line
            '   APLine   = The axis line structure
            Dim APLine As LegendStructures.LineStructure
            Dim P2Line As NAxisConstLine = New NAxisConstLine
            P2Line.Value = pNS.BarReferenceValue
            APLine = AxisHelper.GetLineFormat(pNS.ReferenceValueFrame.Line)

            ' A nonzero frame flag gives Line mode; zero gives Plane mode with a fully transparent
            ' frame.
            If pNS.ReferenceValueFrame.Active <> 0 Then
                P2Line.Mode = ConstLineMode.Line
            Else
                P2Line.Mode = ConstLineMode.Plane
                APLine.Transparency = 100
            End If

            ' Showing the fill overrides the mode to Plane, so the fill has an area to occupy.
            If pNS.ShowReferenceValueFill = _YesNo.Yes Then
                P2Line.Mode = ConstLineMode.Plane
            End If
            Call CreateStrokeStyle(APLine, P2Line.StrokeStyle)
            ' The fill uses the structure's own solid color and transparency, unlike the mean
            ' planes, which resolve their fill per group.
            Call CreateColorFill(pNS.ReferenceValueFill.SolidColor, pNS.ReferenceValueFillTransparency, P2Line.FillStyle)
            Dim hMarker As Integer = pAB.ConstLines.Add(P2Line)
        End If
    End Sub

    '-------------------------------------------------------------
    '   This sets the frame and fill of a regression surface
    '-------------------------------------------------------------
    Public Sub ApplyRegressionSurfaceStyle(ByVal Grp As Integer, ByVal pNS As ScatterPlot3DModule.ScatterPlot3DType, _
                            ByVal pStat As LegendStructures.GroupStatistics, ByRef pSurface As NMeshSurfaceSeries)
        '-------------------------------------------------------------
        '   Grp       = Group number
        '   pNS       = The plot structure
        '   pSurface  = The surface series
        '-------------------------------------------------------------
        Dim AMPFill As LegendStructures.FillFormatStructure
        ' The frame format is resolved per group, so each group's surface can have its own line
        ' color.
        Dim APFrame As LegendStructures.LineStructure = AxisHelper.ResolveLineFormat(Grp, pNS.RegLine.Line, pNS.Symbols)
        ' An active regression line draws the mesh wireframe. Otherwise there is no frame, and the
        ' stroke is also made fully transparent.
        If pNS.RegLine.Active <> 0 Then
            pSurface.FrameMode = SurfaceFrameMode.Mesh
        Else
            pSurface.FrameMode = SurfaceFrameMode.None
            APFrame.Transparency = 100
        End If
        AMPFill = AxisHelper.SelectFillFormat(Grp, pNS.RegFill, pNS.RegLine.Line, pNS.Symbols)
        ' An active fill gives a uniform, smoothly shaded surface; otherwise the surface has no
        ' fill and only the mesh (if any) shows.
        If pNS.RegFill.Active <> _YesNo.No Then
            pSurface.FillMode = SurfaceFillMode.Uniform
            pSurface.ShadingMode = ShadingMode.Smooth
        Else
            pSurface.FillMode = SurfaceFillMode.None
        End If
        ' The styles are built after the modes are chosen, so the transparency change above is
        ' included in the frame stroke.
        Call CreateStrokeStyle(APFrame, pSurface.FrameStrokeStyle)
        Call CreateColorFill(AMPFill.Fill.SolidColor, AMPFill.Transparency, pSurface.FillStyle)
    End Sub
    '-------------------------------------------------------------

    Public Sub ApplyWallSettings(ByVal pShowWall As _YesNo, ByVal pNS() As WallStyle, _
                            ByRef pC As NChart)
        '-------------------------------------------------------------
        ' pShowWall = The flag for showing walls
        ' pNS()       = The wall format structures
        ' pC        = The chart
        '-------------------------------------------------------------
        Dim P As NChartWall
        ' pNS must hold at least six entries; indexes 0 to 5 go to the back, left, front, top,
        ' right and floor walls in that order.
        P = pC.Wall(ChartWallType.Back)
        ApplySingleWall(pShowWall, pNS(0), P)

        P = pC.Wall(ChartWallType.Left)
        ApplySingleWall(pShowWall, pNS(1), P)

        P = pC.Wall(ChartWallType.Front)
        ApplySingleWall(pShowWall, pNS(2), P)

        P = pC.Wall(ChartWallType.Top)
        ApplySingleWall(pShowWall, pNS(3), P)

        P = pC.Wall(ChartWallType.Right)
        ApplySingleWall(pShowWall, pNS(4), P)

        P = pC.Wall(ChartWallType.Floor)
        ApplySingleWall(pShowWall, pNS(5), P)

    End Sub

    ''' <summary>
    ''' A wall whose own Visible flag is not Yes is hidden. When it is Yes, the global pShowWall
    ''' flag chooses Visible for Yes and Auto for anything else.
    ''' </summary>
    Public Sub ApplySingleWall(ByVal pShowWall As _YesNo, ByVal pNS As WallStyle, ByRef pW As NChartWall)
        '-------------------------------------------------------------
        ' pShowWall = The flag for showing walls
        ' pNS       = The wall format structure
        ' pW        = The wall
        '-------------------------------------------------------------
        pW.VisibilityMode = If(pNS.Visible = _YesNo.Yes, _
                               If(pShowWall = _YesNo.Yes, WallVisibilityMode.Visible, WallVisibilityMode.Auto), _
                               WallVisibilityMode.Hidden)
        ' Hidden walls keep their current border and fill, since styling them would have no
        ' visible effect.
        If pW.VisibilityMode = WallVisibilityMode.Hidden Then
            Exit Sub
        End If
        Call CreateStrokeStyle(pNS.LineGroups.Group(pNS.LineGroups.Grp), pW.BorderStyle)
        Call CreateColorFill(pNS.FillFormat.Fill.SolidColor, pNS.FillFormat.Transparency, pW.FillStyle)
        pW.Width = pNS.Transparency
    End Sub

    ''' <summary>
    ''' Maps each of the fifteen scheme levels to a predefined light model, applies it to a new
    ''' model and replaces pL with it.
    ''' </summary>
    Public Sub ApplyLightModel(ByVal pLite As LightingSchemeKind, ByVal pShowLight As _YesNo, _
                              ByVal pLGlobal As Color, ByRef pL As NLightModel)
        '-------------------------------------------------------------
        '   pLite      = The lighting scheme
        '   pShowLight = Use the global ambient color
        '   pLGlobal   = The global ambient color
        '   pL         = The light model
        '-------------------------------------------------------------
        Dim hModel As PredefinedLightModel
        Dim hLW As New NLightModel

        Select Case pLite
            Case LightingSchemeKind.Level0
                hModel = PredefinedLightModel.None
            Case LightingSchemeKind.Level1
                hModel = PredefinedLightModel.ShinyCameraLight
            Case LightingSchemeKind.Level2
                hModel = PredefinedLightModel.SoftCameraLight
            Case LightingSchemeKind.Level3
                hModel = PredefinedLightModel.GlitterLeft
            Case LightingSchemeKind.Level4
                hModel = PredefinedLightModel.GlitterTopLeft
            Case LightingSchemeKind.Level5
                hModel = PredefinedLightModel.GlitterTop
            Case LightingSchemeKind.Level6
                hModel = PredefinedLightModel.GlitterTopRight
            Case LightingSchemeKind.Level7
                hModel = PredefinedLightModel.GlitterRight
            Case LightingSchemeKind.Level8
                hModel = PredefinedLightModel.MetallicLustre
            Case LightingSchemeKind.Level9
                hModel = PredefinedLightModel.NorthernLights
            Case LightingSchemeKind.Level10
                hModel = PredefinedLightModel.SoftFrontal
            Case LightingSchemeKind.Level11
                hModel = PredefinedLightModel.SoftTopLeft
            Case LightingSchemeKind.Level12
                hModel = PredefinedLightModel.SoftTopRight
            Case LightingSchemeKind.Level13
                hModel = PredefinedLightModel.ShinyTopLeft
            Case LightingSchemeKind.Level14
                hModel = PredefinedLightModel.ShinyTopRight
        End Select
        ' The predefined model is applied first, so the ambient override below is not replaced by
        ' the preset.
        hLW.SetPredefinedLightModel(hModel)

        '-------------------------------------------------------------
        '   This resets the global color
        If pShowLight = _YesNo.Yes Then
            ' The given ambient color overrides the preset's ambient light only when pShowLight is
            ' Yes; otherwise the preset's own value stays.
            hLW.GlobalAmbientLight = pLGlobal
        End If
        ' pL is replaced by the new instance rather than modified in place, so the caller must
        ' assign the result back where it is used.
        pL = hLW

    End Sub
    '----------------------------------------------------------
    '   This initializes the projection
    Public Sub ApplyProjectionSettings(ByVal pRefGr As Layout3DSettings, _
                     ByVal pAuto As Boolean, ByRef pC As NChart)

        '-------------------------------------------------------------
        '   pRefGr      = The 3D layout settings
        '   pAuto       = Always show in 3D
        '   pC          = The chart
        '-------------------------------------------------------------
        pC.Projection.SetPredefinedProjection(PredefinedProjection.PerspectiveTilted)

        ' The layout fields are applied to the projection under these names after the tilted
        ' perspective preset, so they override the preset's values.
        pC.Projection.Rotation = pRefGr.Minimum
        pC.Projection.Elevation = pRefGr.Maximum
        pC.Projection.ViewerRotation = pRefGr.Mean
        pC.Projection.PerspectiveAngle = pRefGr.Height
        pC.Projection.Zoom = pRefGr.Median
        ' When Decision is Yes the chart is fitted to its bounds; otherwise no bounds fitting is
        ' applied.
        pC.BoundsMode = If(pRefGr.Decision = _YesNo.Yes, BoundsMode.Fit, BoundsMode.None)

        ' Fitted 3D charts ignore the stored Median zoom and use a fixed zoom of 100.
        If pRefGr.Decision = _YesNo.Yes And pRefGr.Display = _Display.Show_3D Then
            pC.Projection.Zoom = 100
        End If

        ' Each dimension is 55 scaled by a percentage, so Depth 50 gives 27.5 and Depth 100 gives
        ' 55.
        pC.Depth = 55 * CSng(pRefGr.Depth / 100)
        pC.Width = 55 * CSng(pRefGr.Gap / 100)
        pC.Height = 55 * CSng(pRefGr.Scale / 100)
        '----------------------------------------------------------
        '   Now fix the options
        '----------------------------------------------------------
        If pAuto = False Then
            ' With pAuto False, 3D follows the Display setting; with pAuto True, the chart is
            ' always 3D.
            pC.Enable3D = (pRefGr.Display = _Display.Show_3D)
        Else
            pC.Enable3D = True
        End If

    End Sub

    '----------------------------------------------------------
    '   This brings an angle back into the given range
    Public Sub WrapAngleRange(ByVal pMin As Single, ByVal pMax As Single, _
                              ByRef pAngle As Double, ByRef pResult As Double)
        ' The angle is reduced to Single precision before wrapping, and that reduced value is what
        ' both outputs receive.
        Dim hAngle As Single = CSng(pAngle)
        ' Each pass shifts the angle by one full span (pMax - pMin) until it lies within [pMin,
        ' pMax]. For example, with a range of -180 to 180, an angle of 400 becomes 40. pMax must
        ' be greater than pMin for the shifts to move the angle toward the range.
        Do
            If hAngle > pMax Then
                hAngle -= pMax - pMin
            ElseIf hAngle < pMin Then
                hAngle += pMax - pMin
            Else
                Exit Do
            End If
        Loop
        ' Both outputs receive the same wrapped value, so a caller can read the result from either
        ' argument.
        pAngle = hAngle
        pResult = hAngle
    End Sub

End Module
End Namespace
