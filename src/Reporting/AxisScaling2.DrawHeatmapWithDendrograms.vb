' Draws a clustered heatmap with a row dendrogram and a variable dendrogram beside it, and
' provides helpers that set the bounds those drawings read. DrawHeatmapWithDendrograms takes two
' dendrogram models and a structure of settings and bounds. It uses the layout code to decide
' which Rows or Vars settings apply to each side. It then draws in a fixed order: row cluster
' fills, row branches and trunk, variable cluster fills, variable branches and trunk, and finally
' the heatmap cells and frame. The row dendrogram is placed with the D1 offsets and scales, while
' the variable dendrogram uses D2 with its height and position axes swapped, so its branches run
' sideways. SetDendroBounds and SetBoxBounds write fill, dendrogram and box ranges into a bounds
' structure, and ScaleBoundary merges two bounds into one shared value.
Namespace Reporting
Partial Module AxisScaling2
    '------------------------------- 
    'SUBROUTINE: ScaleBoundary
    '
    'PURPOSE: Combines the boundary values of up to two axes and assigns the result to both
    '------------------------------- 
    Public Sub ScaleBoundary(ByVal useFirst As Integer, _
            ByRef firstBound As Single, _
            ByVal useSecond As Integer, _
            ByRef secondBound As Single)

        Dim minVal As Single

        ' The result starts at zero, so when useFirst is 0 the first bound is ignored; when both
        ' flags are 0, both bounds end up 0.
        minVal = 0.0

        If (useFirst <> 0) Then
            minVal = firstBound
        End If
        If (useSecond <> 0) Then
            ' With only useSecond set, the result is SpecialFunctions.Add applied to 0 and
            ' secondBound.
            minVal = SpecialFunctions.Add(minVal, secondBound)
        End If

        ' Both ByRef arguments receive the same value, so after the call the two axes share one
        ' boundary.
        firstBound = minVal
        secondBound = minVal
    End Sub
    '------------------------------- 
    'SUBROUTINE: DrawHeatmapWithDendrograms
    '
    'PURPOSE: Draws the row and variable dendrograms with their cluster fills and the heatmap
    '------------------------------- 
    Public Sub DrawHeatmapWithDendrograms(ByVal lay As Integer, _
            ByVal den As PlotStructures.DblDendroStructure, _
            ByRef d1 As AnalysisModels.DblDendro1Type, _
            ByRef d2 As AnalysisModels.DblDendro1Type, _
            ByRef hDc As Graphics)

        ' With fewer than two points the routine draws nothing at all, and that includes the
        ' heatmap.
        If (den.PlotData.PointCount < 2) Then Exit Sub
        Dim outFillG, fillG As LegendStructures.FillGroupsStructure
        Dim outLineG, lineG As LegendStructures.LineType
        Dim x1, y1, mx1, my1, x2, y2, mx2, my2 As Double
        Dim gradRange As Double
        Dim cellBrush As LegendStructures.FillStructure
        Dim grp, rowA, rowB As Integer
        Dim outFillN, fillN As LegendStructures.FillStructure
        Dim outLineN, lineN As LegendStructures.LineGroupsStructure
        Dim outTransN, transN As Integer
        Dim outShowFillG, showFillG, outShowLineG, showLineG As Integer
        Dim outShowFillN, showFillN, outShowLineN, showLineN As Integer
        Dim dirx, trunk As Integer
        Dim rootX, rootY, axisEndY As Integer
        Dim xMax, xMin As Double
        Dim bgnX, endX As Double
        Dim N, N2 As Integer
        Dim symA, symB, clustId As Integer
        Dim posA, posB As Integer
        Dim fillYL, fillYH, fillXL, fillXH As Integer
        Dim lastSeg As Integer
        Dim maxHeight As Double
        Dim h1, h2, h3, p1, p2 As Integer
        Dim axisMax, midX As Double
        Dim trunkH1, trunkH2, trunkP1, trunkP2 As Integer
        Dim level As Double
        Dim cellX, cellY As Single
        Dim revRow, col As Integer

        ' Layouts 0-3 give the Rows settings to the row dendrogram (the out* variables) and the
        ' Vars settings to the variable dendrogram. Layouts 4-7 swap them and set dirx so the row
        ' dendrogram is mirrored. Any other layout leaves every show flag and dirx at 0, so only
        ' the heatmap is drawn.
        Select Case den.Parms.iLayOut
            Case 0, 1, 2, 3
                dirx = 0
                outShowLineG = den.Parms.ShowClusterLineRows
                showLineG = den.Parms.ShowClusterLineVars
                outShowLineN = den.Parms.ShowNonClusterLineRows
                showLineN = den.Parms.ShowNonClusterLineVars
                outShowFillG = den.Parms.ShowClusterFillRows
                showFillG = den.Parms.ShowClusterFillVars
                outShowFillN = den.Parms.ShowNonClusterFillRows
                showFillN = den.Parms.ShowNonClusterFillVars
                outTransN = den.Parms.NonClusterTransparencyRows
                transN = den.Parms.NonClusterTransparencyVars
                outFillN = CType(den.Parms.NonClusterFillRows.Clone(), LegendStructures.FillStructure)
                fillN = CType(den.Parms.NonClusterFillVars.Clone(), LegendStructures.FillStructure)
                outFillG = CType(den.Parms.ClusterFillRows.Clone(), LegendStructures.FillGroupsStructure)
                fillG = CType(den.Parms.ClusterFillVars.Clone(), LegendStructures.FillGroupsStructure)
                outLineG = CType(den.Parms.ClusterLineRows.Clone(), LegendStructures.LineType)
                lineG = CType(den.Parms.ClusterLineVars.Clone(), LegendStructures.LineType)
                outLineN = CType(den.Parms.NonClusterLineRows.Clone(), LegendStructures.LineGroupsStructure)
                lineN = CType(den.Parms.NonClusterLineVars.Clone(), LegendStructures.LineGroupsStructure)
                x1 = den.D1.Ah
                mx1 = den.D1.Bh
                y1 = den.D1.Av
                my1 = den.D1.Bv
                x2 = den.D2.Ah
                mx2 = den.D2.Bh
                y2 = den.D2.Av
                my2 = den.D2.Bv
            Case 4, 5, 6, 7
                dirx = 1
                showLineG = den.Parms.ShowClusterLineRows
                outShowLineG = den.Parms.ShowClusterLineVars
                showLineN = den.Parms.ShowNonClusterLineRows
                outShowLineN = den.Parms.ShowNonClusterLineVars
                showFillG = den.Parms.ShowClusterFillRows
                outShowFillG = den.Parms.ShowClusterFillVars
                showFillN = den.Parms.ShowNonClusterFillRows
                outShowFillN = den.Parms.ShowNonClusterFillVars
                transN = den.Parms.NonClusterTransparencyRows
                outTransN = den.Parms.NonClusterTransparencyVars
                fillN = CType(den.Parms.NonClusterFillRows.Clone(), LegendStructures.FillStructure)
                outFillN = CType(den.Parms.NonClusterFillVars.Clone(), LegendStructures.FillStructure)
                fillG = CType(den.Parms.ClusterFillRows.Clone(), LegendStructures.FillGroupsStructure)
                outFillG = CType(den.Parms.ClusterFillVars.Clone(), LegendStructures.FillGroupsStructure)
                lineG = CType(den.Parms.ClusterLineRows.Clone(), LegendStructures.LineType)
                outLineG = CType(den.Parms.ClusterLineVars.Clone(), LegendStructures.LineType)
                lineN = CType(den.Parms.NonClusterLineRows.Clone(), LegendStructures.LineGroupsStructure)
                outLineN = CType(den.Parms.NonClusterLineVars.Clone(), LegendStructures.LineGroupsStructure)
                ' Offsets and scales are read the same way in both layout groups; only the style
                ' settings trade places.
                x1 = den.D1.Ah
                mx1 = den.D1.Bh
                y1 = den.D1.Av
                my1 = den.D1.Bv
                x2 = den.D2.Ah
                mx2 = den.D2.Bh
                y2 = den.D2.Av
                my2 = den.D2.Bv
        End Select
        ' These sentinel extremes are replaced by the first endpoint compared. xMax and xMin
        ' become the scaled horizontal span of all row segments, which serves as the mirror axis
        ' p' = xMax - p + xMin. For example, with xMin 100 and xMax 400, a position of 150 maps to
        ' 350.
        xMax = -1.7E+308
        xMin = 1.7E+308
        If (dirx = 1) Then
            For N = 1 To d1.NumRows - 1
                bgnX = x1 + (d1.DendroRows(N).X1 * mx1)
                endX = x1 + (d1.DendroRows(N).X2 * mx1)
                If (xMax < bgnX) Then xMax = bgnX
                If (xMax < endX) Then xMax = endX
                If (xMin > bgnX) Then xMin = bgnX
                If (xMin > endX) Then xMin = endX
            Next N
        End If

        'Cluster fills of the row dendrogram
        If (outShowFillG = 1 Or outShowFillN = 1) Then
            ' Every row band spans the full FYL..FYH height; only its horizontal extent changes
            ' per cluster.
            fillYL = CInt(den.D1.FYL)
            fillYH = CInt(den.D1.FYH)
            symA = 1
            symB = 1
            ' Rows are walked in display order (RowInd), and runs of consecutive rows that share a
            ' ClustID merge into one band. The first iteration always matches, because clustId is
            ' seeded from the first displayed row.
            clustId = d1.ClustID(d1.RowInd(1))
            For N = 1 To d1.NumRows
                If (d1.ClustID(d1.RowInd(N)) = clustId) Then
                    symB = N
                Else
                    ' A run over display positions symA..symB extends half a unit past each end,
                    ' so adjacent bands meet. For example, with x1 10, mx1 20, symA 1 and symB 3:
                    ' posA = 0.5*20+10 = 20 and posB = 3.5*20+10 = 80.
                    posA = CInt(((symA - 0.5) * mx1) + x1)
                    posB = CInt(((symB + 0.5) * mx1) + x1)
                    If (dirx = 1) Then
                        posA = CInt(xMax - posA + xMin)
                        posB = CInt(xMax - posB + xMin)
                    End If
                    ' ClustID 0 marks rows outside any cluster, which get the non-cluster fill and
                    ' transparency. Any other ID is passed on so DrawFillLineGroup can style that
                    ' cluster.
                    Select Case (clustId)
                        Case 0
                            If (outShowFillN = 1) Then AxisHelper.DrawFillRectangle(den.Meta.Rotated, outTransN, outFillN, posA, posB, fillYL, fillYH, hDc)
                        Case Else
                            If (outShowFillG = 1) Then AxisHelper.DrawFillLineGroup(den.Meta.Rotated, clustId, outFillG, outLineG.Line, posA, posB, fillYL, fillYH, hDc)
                    End Select
                    ' The row that broke the run becomes the start of the next run.
                    symA = N
                    symB = symA
                    clustId = d1.ClustID(d1.RowInd(N))
                End If
            Next N
            ' A band is only emitted when a run ends, so the final run is drawn here after the
            ' loop.
            posA = CInt(((symA - 0.5) * mx1) + x1)
            posB = CInt(((symB + 0.5) * mx1) + x1)
            If (dirx = 1) Then
                posA = CInt(xMax - posA + xMin)
                posB = CInt(xMax - posB + xMin)
            End If
            Select Case (clustId)
                Case 0
                    If (outShowFillN = 1) Then AxisHelper.DrawFillRectangle(den.Meta.Rotated, outTransN, outFillN, posA, posB, fillYL, fillYH, hDc)
                Case Else
                    If (outShowFillG = 1) Then AxisHelper.DrawFillLineGroup(den.Meta.Rotated, clustId, outFillG, outLineG.Line, posA, posB, fillYL, fillYH, hDc)
            End Select
        End If

        'Lines of the row dendrogram
        If (outShowLineG = 1 Or outShowLineN = 1) Then
            lastSeg = 1
            maxHeight = 0
            ' Iterates the NumRows-1 segments, each with two positions (X1, X2) and three heights
            ' (Y1..Y3) that are scaled and passed to the step-line drawers.
            For N = 1 To d1.NumRows - 1
                ' maxHeight is tracked in data units before scaling and starts at 0, so it never
                ' goes below 0. It sets the lower end of the trunk.
                If (d1.DendroRows(N).Y1 > maxHeight) Then maxHeight = d1.DendroRows(N).Y1
                If (d1.DendroRows(N).Y2 > maxHeight) Then maxHeight = d1.DendroRows(N).Y2
                If (d1.DendroRows(N).Y3 > maxHeight) Then maxHeight = d1.DendroRows(N).Y3
                h1 = CInt(y1 + (d1.DendroRows(N).Y1 * my1))
                h2 = CInt(y1 + (d1.DendroRows(N).Y2 * my1))
                h3 = CInt(y1 + (d1.DendroRows(N).Y3 * my1))
                p1 = CInt(x1 + (d1.DendroRows(N).X1 * mx1))
                p2 = CInt(x1 + (d1.DendroRows(N).X2 * mx1))
                If (dirx = 1) Then
                    p1 = CInt(xMax - p1 + xMin)
                    p2 = CInt(xMax - p2 + xMin)
                End If
                ' Group 0 uses the first non-cluster line style; every other group goes to
                ' DrawGroupedStepLine with the cluster line set.
                grp = d1.DendroRows(N).Group
                ' After the loop, lastSeg holds the last segment drawn (NumRows-1). It stays 1 if
                ' the loop does not run.
                lastSeg = N
                Select Case (grp)
                    Case 0
                        If (outShowLineN <> 0) Then AxisHelper.DrawStepLine(False, p1, p2, h1, h2, h3, outLineN.Group(0), hDc)
                    Case Else
                        If (outShowLineG <> 0) Then AxisHelper.DrawGroupedStepLine(False, grp, p1, p2, h1, h2, h3, outLineG.Line, hDc)
                End Select
            Next N

            ' The trunk uses the non-cluster line style, so it is drawn only when non-cluster
            ' lines are shown. Its on/off setting follows the same Rows/Vars swap as the layout.
            If (outShowLineN = 1) Then
                Select Case den.Parms.iLayOut
                    Case 0, 1, 2, 3
                        trunk = den.Parms.TrunkRows
                    Case 4, 5, 6, 7
                        trunk = den.Parms.TrunkVars
                End Select
                If (trunk <> 0) Then
                    ' The trunk runs vertically from the VtDen axis maximum to the highest segment
                    ' height, placed at the midpoint of the last segment's positions. For example,
                    ' a last segment with X1 4 and X2 8 gives midX 6.
                    axisMax = den.Axis(den.Parms.VtDen).Ref.Maximum
                    trunkH1 = CInt(y1 + (axisMax * my1))
                    trunkH2 = CInt(y1 + (maxHeight * my1))
                    midX = (d1.DendroRows(lastSeg).X1 + d1.DendroRows(lastSeg).X2) / 2.0
                    trunkP1 = CInt(x1 + (midX * mx1))
                    trunkP2 = CInt(x1 + (midX * mx1))
                    If (dirx = 1) Then
                        trunkP1 = CInt(xMax - trunkP1 + xMin)
                        trunkP2 = CInt(xMax - trunkP2 + xMin)
                    End If
                    AxisHelper.DrawLineSegment(1, trunkP1, trunkH1, trunkP2, trunkH2, outLineN.Group(0), hDc)
                End If
            End If
        End If

        'Cluster fills of the variable dendrogram
        If (showFillG = 1 Or showFillN = 1) Then
            ' Uses the same run banding as the row fills, but each band spans the fixed FXL..FXH
            ' width and varies vertically through y2 and my2. This side is never mirrored.
            fillXL = CInt(den.D2.FXL)
            fillXH = CInt(den.D2.FXH)
            symA = 1
            symB = 1
            clustId = d2.ClustID(d2.RowInd(1))
            For N = 1 To d2.NumRows
                If (d2.ClustID(d2.RowInd(N)) = clustId) Then
                    symB = N
                Else
                    posA = CInt(((symA - 0.5) * my2) + y2)
                    posB = CInt(((symB + 0.5) * my2) + y2)
                    ' As with rows, ClustID 0 selects the non-cluster rectangle and other IDs
                    ' select the per-cluster fill and line group.
                    Select Case (clustId)
                        Case 0
                            If (showFillN = 1) Then AxisHelper.DrawFillRectangle(den.Meta.Rotated, transN, fillN, fillXL, fillXH, posA, posB, hDc)
                        Case Else
                            If (showFillG = 1) Then AxisHelper.DrawFillLineGroup(den.Meta.Rotated, clustId, fillG, lineG.Line, fillXL, fillXH, posA, posB, hDc)
                    End Select
                    symA = N
                    symB = symA
                    clustId = d2.ClustID(d2.RowInd(N))
                End If
            Next N
            ' The run still open when the loop ends is drawn here.
            posA = CInt(((symA - 0.5) * my2) + y2)
            posB = CInt(((symB + 0.5) * my2) + y2)
            Select Case (clustId)
                Case 0
                    If (showFillN = 1) Then AxisHelper.DrawFillRectangle(den.Meta.Rotated, transN, fillN, fillXL, fillXH, posA, posB, hDc)
                Case Else
                    If (showFillG = 1) Then AxisHelper.DrawFillLineGroup(den.Meta.Rotated, clustId, fillG, lineG.Line, fillXL, fillXH, posA, posB, hDc)
            End Select
        End If

        'Lines of the variable dendrogram
        If (showLineG = 1 Or showLineN = 1) Then
            lastSeg = 1
            maxHeight = 0
            For N = 1 To d2.NumRows - 1
                If (d2.DendroRows(N).Y1 > maxHeight) Then maxHeight = d2.DendroRows(N).Y1
                If (d2.DendroRows(N).Y2 > maxHeight) Then maxHeight = d2.DendroRows(N).Y2
                If (d2.DendroRows(N).Y3 > maxHeight) Then maxHeight = d2.DendroRows(N).Y3
                ' Axes are swapped relative to the row dendrogram: heights use the horizontal
                ' offset and scale, and positions use the vertical ones, so branches extend
                ' sideways.
                h1 = CInt(x2 + (d2.DendroRows(N).Y1 * mx2))
                h2 = CInt(x2 + (d2.DendroRows(N).Y2 * mx2))
                h3 = CInt(x2 + (d2.DendroRows(N).Y3 * mx2))
                p1 = CInt(y2 + (d2.DendroRows(N).X1 * my2))
                p2 = CInt(y2 + (d2.DendroRows(N).X2 * my2))
                grp = d2.DendroRows(N).Group
                lastSeg = N
                ' Uses different helpers than the row side: group 0 goes to DrawRectangleOutline
                ' with the first non-cluster style, and other groups go to DrawGroupedLine.
                If (grp = 0) Then
                    If (showLineN <> 0) Then AxisHelper.DrawRectangleOutline(p1, p2, h1, h2, h3, lineN.Group(0), hDc)
                Else
                    If (showLineG <> 0) Then AxisHelper.DrawGroupedLine(grp, p1, p2, h1, h2, h3, lineG.Line, hDc)
                End If
            Next N

            ' The trunk setting is picked the opposite way from the row trunk, so each side reads
            ' its own Rows or Vars value.
            If (showLineN = 1) Then
                Select Case den.Parms.iLayOut
                    Case 0, 1, 2, 3
                        trunk = den.Parms.TrunkVars
                    Case 4, 5, 6, 7
                        trunk = den.Parms.TrunkRows
                End Select
                If (trunk <> 0) Then
                    ' The horizontal trunk runs from the HtDen axis maximum to the highest segment
                    ' height, at the midpoint of the last segment. Its coordinates are passed
                    ' heights first, then positions, which is the reverse of the row trunk call.
                    axisMax = den.Axis(den.Parms.HtDen).Ref.Maximum
                    trunkH1 = CInt(x2 + (axisMax * mx2))
                    trunkH2 = CInt(x2 + (maxHeight * mx2))
                    midX = (d2.DendroRows(lastSeg).X1 + d2.DendroRows(lastSeg).X2) / 2.0
                    trunkP1 = CInt(y2 + (midX * my2))
                    trunkP2 = CInt(y2 + (midX * my2))
                    AxisHelper.DrawLineSegment(0, trunkH1, trunkP1, trunkH2, trunkP2, lineN.Group(0), hDc)
                End If
            End If
        End If

        If (den.Parms.DistanceDirection = 0) Then
            rootX = CInt(d1.DendroRows(d1.NumRows).X1 * den.Meta.Slope(den.Meta.XAxisIndex) + den.Meta.Intercept(den.Meta.XAxisIndex))
            rootY = CInt(d1.DendroRows(d1.NumRows).Y1 * den.Meta.Slope(den.Meta.YAxisIndex) + den.Meta.Intercept(den.Meta.YAxisIndex))
            axisEndY = CInt(den.Meta.Max(den.Meta.YAxisIndex) * den.Meta.Slope(den.Meta.YAxisIndex) + den.Meta.Intercept(den.Meta.YAxisIndex))
        Else
            rootX = CInt(d1.DendroRows(d1.NumRows).X1 * den.Meta.Slope(den.Meta.XAxisIndex) + den.Meta.Intercept(den.Meta.XAxisIndex))
            rootY = CInt(d1.DendroRows(d1.NumRows).Y1 * den.Meta.Slope(den.Meta.YAxisIndex) + den.Meta.Intercept(den.Meta.YAxisIndex))
            axisEndY = CInt(den.Meta.Min(den.Meta.YAxisIndex) * den.Meta.Slope(den.Meta.YAxisIndex) + den.Meta.Intercept(den.Meta.YAxisIndex))
        End If

        ' One brush is reused for every heatmap cell; only its SolidColor changes from cell to
        ' cell.
        cellBrush.BrushType = 1

        ' Called before the cell loops, which step each cell by BoxXInc and BoxYInc from the BoxXL
        ' and BoxYL origin.
        den.D1.ComputeBoxIncrements(d1.NumRows, d2.NumRows)
        ' Values map linearly onto the gradient: level = (value - GradientMin) / range, clamped to
        ' 0..1. For example, with min 10 and max 30, a value of 25 gives 0.75 and a value of 40
        ' clamps to 1. A zero range leaves level at 0, so every cell gets the level-0 colour.
        gradRange = Math.Abs(den.Parms.GradientMax - den.Parms.GradientMin)
        If (dirx = 0) Then
            ' Columns follow the row display order and rows follow the variable display order.
            ' Data is read as XRawData(variable, row) through RowInd, so each cell lines up with
            ' its dendrogram leaves.
            For N = 1 To d1.NumRows
                rowA = d1.RowInd(N)
                For N2 = 1 To d2.NumRows
                    rowB = d2.RowInd(N2)
                    cellX = CSng(den.D1.BoxXL + (den.D1.BoxXInc * (N - 1)))
                    cellY = CSng(den.D1.BoxYL + (den.D1.BoxYInc * (N2 - 1)))
                    level = 0
                    ' -1.7E+308 marks a missing value; such cells get the missing-value fill and
                    ' transparency instead of a gradient colour.
                    If (d1.XRawData(rowB, rowA) = -1.7E+308) Then
                        AxisHelper.DrawFillBox(den.MissingValueFill, cellX, cellY, den.D1.BoxXInc, _
                           den.D1.BoxYInc, den.MissingValueTransparency, hDc)
                    Else
                        If (gradRange > 0.0) Then
                            level = (d1.XRawData(rowB, rowA) - den.Parms.GradientMin) / gradRange
                            If (level < 0.0) Then level = 0.0
                            If (level > 1.0) Then level = 1.0
                        End If
                        cellBrush.SolidColor = ContourRenderer.GetGradientColor(den.HeatmapFill, level)
                        AxisHelper.DrawFillBox(cellBrush, cellX, cellY, den.D1.BoxXInc, _
                           den.D1.BoxYInc, den.HeatmapTransparency, hDc)
                    End If
                Next N2
            Next N
            If (den.ShowHeatMapFrame <> 0) Then
                AxisHelper.DrawBoxOutline(den.HeatMapFrame, CInt(den.D1.BoxXL), CInt(den.D1.BoxXH), _
                   CInt(den.D1.BoxYL), CInt(den.D1.BoxYH), hDc)
            End If
        Else
            For N = 1 To d1.NumRows
                ' Mirrored layouts put the first displayed row in the last column, to match the
                ' flipped row dendrogram. For example, with 5 rows, N = 1 gives revRow 5 and cellX
                ' = BoxXL + 4*BoxXInc.
                revRow = d1.NumRows - N + 1
                rowA = d1.RowInd(N)
                For N2 = 1 To d2.NumRows
                    col = N2
                    rowB = d2.RowInd(N2)
                    cellX = CSng(den.D1.BoxXL + (den.D1.BoxXInc * (revRow - 1)))
                    cellY = CSng(den.D1.BoxYL + (den.D1.BoxYInc * (col - 1)))
                    level = 0
                    If (d1.XRawData(rowB, rowA) = -1.7E+308) Then
                        AxisHelper.DrawFillBox(den.MissingValueFill, cellX, cellY, den.D1.BoxXInc, _
                           den.D1.BoxYInc, den.MissingValueTransparency, hDc)
                    Else
                        If (gradRange > 0.0) Then
                            level = (d1.XRawData(rowB, rowA) - den.Parms.GradientMin) / gradRange
                            If (level < 0.0) Then level = 0.0
                            If (level > 1.0) Then level = 1.0
                        End If
                        cellBrush.SolidColor = ContourRenderer.GetGradientColor(den.HeatmapFill, level)
                        AxisHelper.DrawFillBox(cellBrush, cellX, cellY, den.D1.BoxXInc, _
                           den.D1.BoxYInc, den.HeatmapTransparency, hDc)
                    End If
                Next N2
            Next N
        End If
        If (den.ShowHeatMapFrame <> 0) Then
            AxisHelper.DrawBoxOutline(den.HeatMapFrame, CInt(den.D1.BoxXL), CInt(den.D1.BoxXH), _
               CInt(den.D1.BoxYL), CInt(den.D1.BoxYH), hDc)
        End If
    End Sub
    '------------------------------- 
    'SUBROUTINE: SetDendroBounds
    '
    'PURPOSE: Sets parameters related to the position of the dendrogram and heatmap.
    '------------------------------- 
    Private Sub SetDendroBounds(ByVal Dir As Integer, ByVal CL As Integer, _
            ByRef D As PlotStructures.DendroBndsType, _
            ByVal FullHeatMapL As Double, ByVal FullHeatMapH As Double, _
            ByVal FullHeatMapTop As Double, ByVal FullHeatMapBottom As Double, _
            ByVal FullBoxTop As Double, ByVal FullBoxBottom As Double, _
            ByVal NumDenSegs As Integer, ByVal HeatMapY As Double)
        ' The full fill extents are set for every Dir value, including values other than 1 and 2,
        ' which change nothing else.
        D.FXL = FullHeatMapL
        D.FXH = FullHeatMapH
        D.FYL = FullHeatMapTop
        D.FYH = FullHeatMapBottom
        Select Case (Dir)
            Case 1
                ' For Dir 1, positions run from 0.5 to NumDenSegs+0.5, so leaf k is centred at k
                ' with half a unit on each side. This matches the ±0.5 band edges used for cluster
                ' fills. Heights run from 0 to HeatMapY.
                D.DXL = 0.5
                D.DXH = NumDenSegs + 0.5
                D.DYL = 0.0
                D.DYH = HeatMapY
                D.BoxXL = FullHeatMapL
                D.BoxXH = FullHeatMapH
                ' Only Dir 1 sets the heatmap box, which DrawHeatmapWithDendrograms reads from D1
                ' to lay out the cell grid and frame.
                D.BoxYL = FullBoxTop
                D.BoxYH = FullBoxBottom
                ' Called only after all ranges for this direction are assigned.
                D.ComputeBoundSlopes(CL)
            Case 2
                ' Dir 2 swaps the roles, putting positions on the vertical range and heights on
                ' the horizontal, and leaves the box bounds untouched.
                D.DYL = 0.5
                D.DYH = NumDenSegs + 0.5
                D.DXL = 0.0
                D.DXH = HeatMapY
                D.ComputeBoundSlopes(CL)
            Case Else
        End Select

    End Sub
    ''' <summary>
    ''' Copies the four box edges into D; the ByRef inputs are only read, never written.
    ''' </summary>
    Private Sub SetBoxBounds(ByRef D As PlotStructures.DendroBndsType, ByRef BoxL As Double, _
        ByRef BoxH As Double, ByRef BoxTop As Double, _
        ByRef BoxBottom As Double)

        D.BoxXL = BoxL
        D.BoxXH = BoxH
        D.BoxYL = BoxTop
        D.BoxYH = BoxBottom
    End Sub

End Module
End Namespace
