' Draws a heatmap framed by two dendrograms into a metafile, working on clones of the two
' dendrogram inputs. DrawHeatmap first picks which input supplies the columns and which the rows
' from Parms.iLayOut, and orders each with ComputeRowLayout. It then derives the colour gradient
' range, sets ranges on four axes (the VtHet and HtHet axes get cell-count ranges, the VtDen and
' HtDen axes get distance ranges), measures text and lays out the page. Drawing happens in a loop
' over Plt.Order, where each slot is mapped through a Tags table to titles, axis labels, grid,
' ticks, the heatmap itself or the legends. Text templates are filled from SPL.SPL before
' measuring and put back in the RestoreLabels block at the end. Cancellation through the
' BackgroundWorker is checked between stages and on each loop step.
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Math
Imports System.ComponentModel
Imports Reporting.PlotStructures
Imports Reporting.AnalysisModels
Imports Reporting.LegendStructures

Namespace Reporting
Partial Module AxisScaling2
    ''' <summary>
    ''' SPL supplies the metafile name and the data used to fill text templates, and Plt is read and
    ''' written throughout (Parms, Axis, Meta, Legend, Plot). VarDendro and RowDendro are cloned
    ''' before use, so the RowLabOut arrays assigned below are set on the clones and not on the
    ''' passed objects.
    ''' </summary>
    Public Sub DrawHeatmap(ByRef SPL As DendroInStructure, ByVal Plt As DblDendroStructure, ByRef BackgroundWorker1 As BackgroundWorker, ByRef VarDendro As DblDendro1Type, ByRef RowDendro As DblDendro1Type)

        ' When no metafile name is set, PathHelper.SetMF supplies one before it is copied into
        ' Plt.MFName, which CreateMetafile reads further down.
        If PathHelper.IsEmptyName(SPL.SPL.MetaFileName) Then PathHelper.SetMF(SPL.SPL.MetaFileName)
        Plt.MFName = SPL.SPL.MetaFileName
        Plt.Meta.InitializeAxes(Plt.PlotData.Orientation)

        ' AllocateArrays runs before any PlotData array, such as LogScale, is written later in
        ' this method.
        Plt.PlotData.AllocateArrays()
        Dim Extra As Int32 = 2
        Dim RowID As Int32
        Dim VarID As Int32
        Dim LabID As Int32
        Dim ColDendro As DblDendro1Type
        Dim RowDendro2 As DblDendro1Type
        Dim NumCols As Int32
        Dim iX As Int32
        Dim iY As Int32
        Dim AxisLower As Double
        Dim AxisUpper As Double
        Dim AxisLower2 As Double
        Dim AxisUpper2 As Double
        Dim AxisLower3 As Double
        Dim AxisUpper3 As Double
        Dim AxisLower4 As Double
        Dim AxisUpper4 As Double
        Dim PW As Single
        Dim pH As Single
        Dim NumLabels As Int32
        Dim I20 As Int32
        Dim blnMissing As Boolean

        ' These four indices select entries of Labs.Title1/Title2 and of
        ' Meta.AxisLoc/iPlot/Title1/Title2. The title step in the drawing loop pairs them: the
        ' Extra (2) and RowID (3) titles are placed across the LabID (0) and VarID (1) axis
        ' positions, and the reverse for the other two.
        RowID = 3
        LabID = 0
        VarID = 1
        ' Orientation is set to 0 here, so the outer Select below always takes its Case 0 branch.
        Plt.PlotData.Orientation = 0

        Select Case Plt.PlotData.Orientation
            Case 0
                Plt.Meta.HortDirection = 3
                Plt.Meta.VertDirection = 5
                Plt.Meta.Rotated = False
                ' iLayOut decides which axis index carries each role. Codes 0 to 3 give VtDen=3,
                ' VtHet=1, HtDen=0 and HtHet=2. Codes 4 to 7 swap them: for example, iLayOut 5
                ' gives VtDen=0, VtHet=2, HtDen=3 and HtHet=1. A code outside 0 to 7 leaves the
                ' four indices as the caller set them.
                Select Case Plt.Parms.iLayOut
                    Case 0
                        Plt.Parms.VtDen = 3
                        Plt.Parms.VtHet = 1
                        Plt.Parms.HtDen = 0
                        Plt.Parms.HtHet = 2
                    Case 1
                        Plt.Parms.VtDen = 3
                        Plt.Parms.VtHet = 1
                        Plt.Parms.HtDen = 0
                        Plt.Parms.HtHet = 2
                    Case 2
                        Plt.Parms.VtDen = 3
                        Plt.Parms.VtHet = 1
                        Plt.Parms.HtDen = 0
                        Plt.Parms.HtHet = 2
                    Case 3
                        Plt.Parms.VtDen = 3
                        Plt.Parms.VtHet = 1
                        Plt.Parms.HtDen = 0
                        Plt.Parms.HtHet = 2
                    Case 4
                        Plt.Parms.VtDen = 0
                        Plt.Parms.VtHet = 2
                        Plt.Parms.HtDen = 3
                        Plt.Parms.HtHet = 1
                    Case 5
                        Plt.Parms.VtDen = 0
                        Plt.Parms.VtHet = 2
                        Plt.Parms.HtDen = 3
                        Plt.Parms.HtHet = 1
                    Case 6
                        Plt.Parms.VtDen = 0
                        Plt.Parms.VtHet = 2
                        Plt.Parms.HtDen = 3
                        Plt.Parms.HtHet = 1
                    Case 7
                        Plt.Parms.VtDen = 0
                        Plt.Parms.VtHet = 2
                        Plt.Parms.HtDen = 3
                        Plt.Parms.HtHet = 1
                End Select
        End Select

        Dim SaveAxis(3) As AxisParmsType
        For L As Int32 = 0 To 3
            SaveAxis(L) = DirectCast(Plt.Axis(L).Clone, AxisParmsType)
        Next L

        ' The same 0–3 versus 4–7 split as above decides which input becomes the column side. For
        ' 0–3, VarDendro supplies the columns and RowDendro the rows; for 4–7 they are swapped, in
        ' step with the swapped axis indices.
        Select Case Plt.Parms.iLayOut
            Case 0, 1, 2, 3
                ColDendro = DirectCast(VarDendro.Clone, DblDendro1Type)
                RowDendro2 = DirectCast(RowDendro.Clone, DblDendro1Type)
            Case 4, 5, 6, 7
                ColDendro = DirectCast(RowDendro.Clone, DblDendro1Type)
                RowDendro2 = DirectCast(VarDendro.Clone, DblDendro1Type)
        End Select

        Plt.Parms.DistanceDirection = 0
        ' The row side is laid out first with DistanceDirection 0. ComputeRowLayout receives the
        ' row count, distances, factor matrix, cluster data and label inputs. Its RowInd and
        ' DendroRows are read later: RowInd orders the row labels, and Dist(NumRows - 1) gives the
        ' upper end of the row distance axis.
        ComputeRowLayout(RowDendro2.NumRows, Plt.Parms.DistanceDirection, RowDendro2.Dist, RowDendro2.FactorMatrix, RowDendro2.NClust, RowDendro2.RowNo, RowDendro2.RowInd, RowDendro2.RowLabIn, RowDendro2.Clusters, RowDendro2.ClustID, Plt.PlotData.NumGroups, RowDendro2.DendroRows)

        ' NumCols is the column-side row count. It later sets PlotData.PointCount, sizes the
        ' column label array and is passed to UpdateLegendVisibility.
        NumCols = ColDendro.NumRows
        Plt.PlotData.Orientation = 0
        Plt.Parms.DistanceDirection = 0
        ' The column side goes through the same layout call. Its DendroRows labels, rather than
        ' RowLabIn through RowInd, become the column labels further down.
        ComputeRowLayout(ColDendro.NumRows, Plt.Parms.DistanceDirection, ColDendro.Dist, ColDendro.FactorMatrix, ColDendro.NClust, ColDendro.RowNo, ColDendro.RowInd, ColDendro.RowLabIn, ColDendro.Clusters, ColDendro.ClustID, Plt.PlotData.NumGroups, ColDendro.DendroRows)

        ' The data range comes from element 0 of the row side's MinRaw and MaxRaw. The same two
        ' values drive every gradient range choice below.
        Plt.Parms.DataMin = RowDendro2.MinRaw(0)
        Plt.Parms.DataMax = RowDendro2.MaxRaw(0)

        ' Mean and Custom share one computation. When rows are scaled by mean, or variables are
        ' scaled by mean while rows are unscaled, the range is made symmetric about zero from the
        ' larger absolute extreme. Otherwise ComputeNiceRange rounds the raw minimum and maximum.
        ' Any other GradientRangeType value leaves GradientMin and GradientMax as they were.
        Select Case Plt.GradientRangeType
            Case eDoubleDendroGradientRange.Mean, eDoubleDendroGradientRange.Custom
                If Plt.RowScaleType = eScaleAdjustType.ByMean Or ((Plt.VarScaleType = eScaleAdjustType.ByMean) And (Plt.RowScaleType = eScaleAdjustType.Unscaled)) Then
                    Plt.Parms.GradientMax = Max(Abs(RowDendro2.MinRaw(0)), Abs(RowDendro2.MaxRaw(0)))
                    ' Above 5 the symmetric pair is rounded by ComputeNiceRange. Below that, the
                    ' magnitude is rounded up to the next half step. Example: MinRaw -1.2 and
                    ' MaxRaw 2.3 give 2.3, which is above 2, so the range becomes -2.5 to 2.5. A
                    ' magnitude of exactly 2 stays 2, and 0 becomes 0.5, so the range never has
                    ' zero width.
                    If Plt.Parms.GradientMax > 5 Then
                        CurveFitting.ComputeNiceRange(-Plt.Parms.GradientMax, Plt.Parms.GradientMax, Plt.Parms.GradientMin, Plt.Parms.GradientMax)
                    ElseIf Plt.Parms.GradientMax > 4.5 Then
                        Plt.Parms.GradientMax = 5
                    ElseIf Plt.Parms.GradientMax > 4 Then
                        Plt.Parms.GradientMax = 4.5
                    ElseIf Plt.Parms.GradientMax > 3.5 Then
                        Plt.Parms.GradientMax = 4
                    ElseIf Plt.Parms.GradientMax > 3 Then
                        Plt.Parms.GradientMax = 3.5
                    ElseIf Plt.Parms.GradientMax > 2.5 Then
                        Plt.Parms.GradientMax = 3
                    ElseIf Plt.Parms.GradientMax > 2 Then
                        Plt.Parms.GradientMax = 2.5
                    ElseIf Plt.Parms.GradientMax > 1.5 Then
                        Plt.Parms.GradientMax = 2
                    ElseIf Plt.Parms.GradientMax > 1 Then
                        Plt.Parms.GradientMax = 1.5
                    ElseIf Plt.Parms.GradientMax > 0.5 Then
                        Plt.Parms.GradientMax = 1
                    ElseIf Plt.Parms.GradientMax >= 0 Then
                        Plt.Parms.GradientMax = 0.5
                    End If
                    ' The minimum is mirrored from the maximum. This also overwrites whatever
                    ' minimum ComputeNiceRange produced in the over-5 branch.
                    Plt.Parms.GradientMin = -Plt.Parms.GradientMax
                Else
                    CurveFitting.ComputeNiceRange(RowDendro2.MinRaw(0), RowDendro2.MaxRaw(0), Plt.Parms.GradientMin, Plt.Parms.GradientMax)
                End If

                ' For Custom, each non-blank custom text replaces its own end independently; a
                ' blank one keeps the computed end. If the two ends then match, for example both
                ' "3", the range falls back to a nice range of the raw data, which keeps the
                ' gradient from collapsing to one value.
                If Plt.GradientRangeType = eDoubleDendroGradientRange.Custom Then
                    If Plt.GradientRangeCustomMax <> "" Then Plt.Parms.GradientMax = SpecialFunctions.ToDouble2(Plt.GradientRangeCustomMax)
                    If Plt.GradientRangeCustomMin <> "" Then Plt.Parms.GradientMin = SpecialFunctions.ToDouble2(Plt.GradientRangeCustomMin)
                    If Plt.Parms.GradientMin = Plt.Parms.GradientMax Then CurveFitting.ComputeNiceRange(RowDendro2.MinRaw(0), RowDendro2.MaxRaw(0), Plt.Parms.GradientMin, Plt.Parms.GradientMax)
                End If
            ' MinandMax uses the raw extremes as they are, with no rounding and no symmetry.
            Case eDoubleDendroGradientRange.MinandMax
                Plt.Parms.GradientMax = RowDendro2.MaxRaw(0)
                Plt.Parms.GradientMin = RowDendro2.MinRaw(0)
        End Select

        ' iX and iY come from Meta after InitializeAxes. They index LogScale, Meta.Min/Max and
        ' Meta.Slope/Intercept for the two plot directions.
        iX = Plt.Meta.XAxisIndex
        iY = Plt.Meta.YAxisIndex
        ' If no metafile can be created, the method leaves before any template text is filled, so
        ' nothing needs restoring on that path. Disposing the Using blocks closes the graphics
        ' before the metafile.
        Using tempImage As Metafile = PlotFormFactory.CreateMetafile(Plt.MFName)

            If IsNothing(tempImage) Then Exit Sub
            Using g As Graphics = Graphics.FromImage(tempImage)

                g.SmoothingMode = SmoothingMode.AntiAlias
                g.TextRenderingHint = GlobalSettings.ResultPrecision


                ' Parameters are loaded for each of the four axes under its role index, before the
                ' ranges below are written into their Ref sections.
                AxisScaling.LoadAxisParams(Plt.Parms.HtHet, Plt.Axis(Plt.Parms.HtHet))
                AxisScaling.LoadAxisParams(Plt.Parms.HtDen, Plt.Axis(Plt.Parms.HtDen))
                AxisScaling.LoadAxisParams(Plt.Parms.VtDen, Plt.Axis(Plt.Parms.VtDen))
                AxisScaling.LoadAxisParams(Plt.Parms.VtHet, Plt.Axis(Plt.Parms.VtHet))


                ' Cell axes span 0.5 to N + 0.5, so the N cells are centred on the integers 1 to
                ' N. For example, 12 columns give 0.5 to 12.5. The distance axis runs from 0 to
                ' the last Dist entry, or is mirrored to negative values when DistanceDirection is
                ' 1. The NumRows > 0 guard keeps Dist(-1) from being read.
                AxisLower = 0.5
                AxisUpper = ColDendro.NumRows + 0.5
                If ColDendro.NumRows > 0 Then
                Select Case Plt.Parms.DistanceDirection
                    Case 0
                        AxisLower2 = 0
                        AxisUpper2 = ColDendro.Dist(ColDendro.NumRows - 1)
                    Case 1
                        AxisUpper2 = 0
                        AxisLower2 = -ColDendro.Dist(ColDendro.NumRows - 1)
                End Select
                End If


                AxisLower3 = 0.5
                AxisUpper3 = RowDendro2.NumRows + 0.5
                If RowDendro2.NumRows > 0 Then
                Select Case Plt.Parms.DistanceDirection
                    Case 0
                        AxisLower4 = 0
                        AxisUpper4 = RowDendro2.Dist(RowDendro2.NumRows - 1)
                    Case 1
                        AxisUpper4 = 0
                        AxisLower4 = -RowDendro2.Dist(RowDendro2.NumRows - 1)
                End Select
                End If


                ' With no rows on a side, both of its ranges become 0 to 1, so later scaling never
                ' receives an empty range.
                If ColDendro.NumRows = 0 Then
                    AxisLower = 0
                    AxisUpper = 1
                    AxisLower2 = 0
                    AxisUpper2 = 1
                End If

                If RowDendro2.NumRows = 0 Then
                    AxisLower3 = 0
                    AxisUpper3 = 1
                    AxisLower4 = 0
                    AxisUpper4 = 1
                End If


                ' The ranges cross over: the horizontal HtHet and HtDen axes receive the row
                ' side's cell and distance ranges, while the vertical VtDen and VtHet axes receive
                ' the column side's. The label arrays passed to ScaleAxis further down follow a
                ' different pairing, so changes here must be checked against those calls.
                Plt.Axis(Plt.Parms.HtHet).Ref.DataMax = AxisUpper3
                Plt.Axis(Plt.Parms.HtHet).Ref.DataMin = AxisLower3

                Plt.Axis(Plt.Parms.HtDen).Ref.DataMax = AxisUpper4
                Plt.Axis(Plt.Parms.HtDen).Ref.DataMin = AxisLower4

                Plt.Axis(Plt.Parms.VtDen).Ref.DataMax = AxisUpper2
                Plt.Axis(Plt.Parms.VtDen).Ref.DataMin = AxisLower2

                Plt.Axis(Plt.Parms.VtHet).Ref.DataMax = AxisUpper
                Plt.Axis(Plt.Parms.VtHet).Ref.DataMin = AxisLower


                If (BackgroundWorker1.CancellationPending = True) Then Return


                AxisScaling.SetAxisSideFlags(Plt.Axis(Plt.Parms.HtDen).Line.Active, Plt.Axis(Plt.Parms.HtDen).Ref.Active, Plt.Meta.ShowAxis(Plt.Parms.VtDen), Plt.Meta.ShowAxis(Plt.Parms.VtHet))
                AxisScaling.SetAxisSideFlags(Plt.Axis(Plt.Parms.VtDen).Line.Active, Plt.Axis(Plt.Parms.VtDen).Ref.Active, Plt.Meta.ShowAxis(Plt.Parms.HtDen), Plt.Meta.ShowAxis(Plt.Parms.HtHet))

                ' The VtHet and HtHet axes get Scale 0 and the VtDen and HtDen axes get Scale 1.
                ' LogScale(iX) then copies the HtHet value (0) and LogScale(iY) copies the VtDen
                ' value (1).
                Plt.Axis(Plt.Parms.VtHet).Scale = 0
                Plt.Axis(Plt.Parms.VtDen).Scale = 1
                Plt.Axis(Plt.Parms.HtHet).Scale = 0
                Plt.Axis(Plt.Parms.HtDen).Scale = 1
                Plt.PlotData.PointCount = NumCols

                Plt.PlotData.LogScale(iX) = Plt.Axis(Plt.Parms.HtHet).Scale
                Plt.PlotData.LogScale(iY) = Plt.Axis(Plt.Parms.VtDen).Scale

                ' Each cell axis is paired with its distance axis on the same side and the range
                ' pair computed above, so both axes on a side are adjusted together.
                DendroLayout.ApplyNiceRangeToAxes(Plt.Axis(Plt.Parms.HtHet), Plt.Axis(Plt.Parms.HtDen), AxisLower3, AxisUpper3, AxisLower4, AxisUpper4)
                DendroLayout.ApplyNiceRangeToAxes(Plt.Axis(Plt.Parms.VtHet), Plt.Axis(Plt.Parms.VtDen), AxisLower, AxisUpper, AxisLower2, AxisUpper2)

                'xxxCopy Labs From the Data Structure
                PlotRenderer3.FillTemplateText(Plt.Axis(0).Label, SPL.SPL)
                ' Every FillTemplateText here has a matching RestoreTextLine after RestoreLabels.
                ' Axes are filled by fixed indices 0 to 3, while restoring uses the role indices,
                ' which cover the same four axes when iLayOut is 0 to 7.
                PlotRenderer3.FillTemplateText(Plt.Axis(1).Label, SPL.SPL)
                PlotRenderer3.FillTemplateText(Plt.Axis(2).Label, SPL.SPL)
                PlotRenderer3.FillTemplateText(Plt.Axis(3).Label, SPL.SPL)
                PlotRenderer3.FillTemplateText(Plt.Labs.Title1(Extra), SPL.SPL)
                PlotRenderer3.FillTemplateText(Plt.Labs.Title2(Extra), SPL.SPL)
                PlotRenderer3.FillTemplateText(Plt.Labs.Title1(RowID), SPL.SPL)
                PlotRenderer3.FillTemplateText(Plt.Labs.Title2(RowID), SPL.SPL)
                PlotRenderer3.FillTemplateText(Plt.Labs.Title1(LabID), SPL.SPL)
                PlotRenderer3.FillTemplateText(Plt.Labs.Title2(LabID), SPL.SPL)
                PlotRenderer3.FillTemplateText(Plt.Labs.Title1(VarID), SPL.SPL)
                PlotRenderer3.FillTemplateText(Plt.Labs.Title2(VarID), SPL.SPL)
                ' Comments are 1-based. A NumComments of 0 fills none, and the restore loop at the
                ' end uses the same bounds.
                For StoreTitles As Int32 = 1 To (Plt.Labs.NumComments)
                    PlotRenderer3.FillTemplateText(Plt.Labs.Comments(StoreTitles), SPL.SPL)
                Next
                PlotRenderer3.FillTemplateText(Plt.Legend.Label, SPL.SPL)
                PlotRenderer3.FillTemplateText(Plt.Legend.Label2, SPL.SPL)
                PlotRenderer3.FillTemplateText(Plt.GL.Title, SPL.SPL)


                ' Jumping to RestoreLabels leaves both Using blocks, so the graphics and the
                ' metafile are disposed and the filled templates are still put back.
                If (BackgroundWorker1.CancellationPending = True) Then GoTo RestoreLabels
                ' New String(NumCols) allocates NumCols + 1 slots. Slot 0 stays empty and labels
                ' sit at 1 to NumCols, matching the 1-based counts passed to ScaleAxis and
                ' DrawAxisLabels.
                ColDendro.RowLabOut = New String(NumCols) {}
                For I As Int32 = 1 To NumCols
                    ColDendro.RowLabOut(I) = ColDendro.DendroRows(I).Label

                Next
                RowDendro2.RowLabOut = New String(RowDendro2.NumRows) {}
                For I As Int32 = 1 To RowDendro2.NumRows
                    ' Row labels are read through the ordering from ComputeRowLayout. For example,
                    ' if RowInd(1) is 4, the first row shown is labelled RowLabIn(4).
                    RowDendro2.RowLabOut(I) = RowDendro2.RowLabIn(RowDendro2.RowInd(I))


                Next

                ' Ranges for the two distance axes are computed before ScaleAxis. ScaleAxis then
                ' scales each axis against a row count and label array, using g to measure the
                ' labels.
                PlotRenderer3.ComputeAxisRange(Plt.Axis(Plt.Parms.VtDen))
                PlotRenderer3.ComputeAxisRange(Plt.Axis(Plt.Parms.HtDen))


                DendroLayout.ScaleAxis(Plt.Axis(Plt.Parms.VtHet), RowDendro2.NumRows, RowDendro2.RowLabOut, g)
                DendroLayout.ScaleAxis(Plt.Axis(Plt.Parms.VtDen), RowDendro2.NumRows, RowDendro2.RowLabOut, g)
                DendroLayout.ScaleAxis(Plt.Axis(Plt.Parms.HtHet), ColDendro.NumRows, ColDendro.RowLabOut, g)
                DendroLayout.ScaleAxis(Plt.Axis(Plt.Parms.HtDen), ColDendro.NumRows, ColDendro.RowLabOut, g)

                ' The x mapping takes its range from the HtHet axis and the y mapping from the
                ' VtDen axis. These Meta values become the inputs of ComputeSlopeIntercept after
                ' layout.
                Plt.Meta.Max(iX) = Plt.Axis(Plt.Parms.HtHet).Ref.Maximum
                Plt.Meta.Min(iX) = Plt.Axis(Plt.Parms.HtHet).Ref.Minimum
                Plt.Meta.Max(iY) = Plt.Axis(Plt.Parms.VtDen).Ref.Maximum
                Plt.Meta.Min(iY) = Plt.Axis(Plt.Parms.VtDen).Ref.Minimum
                Dim STx As String = ""


                ForestPlotRenderer.MeasureAxisLabels(Plt.Axis(Plt.Parms.VtDen), g, 0)
                ForestPlotRenderer.MeasureAxisLabels(Plt.Axis(Plt.Parms.VtHet), g, 0)
                ForestPlotRenderer.MeasureAxisLabels(Plt.Axis(Plt.Parms.HtDen), g, 0)
                ForestPlotRenderer.MeasureAxisLabels(Plt.Axis(Plt.Parms.HtHet), g, 0)

                ' The largest row and column label sizes are written into the LabWidth and
                ' LabHeight of the two cell axes' Ref, so layout can reserve room for the widest
                ' label.
                DendroLayout.MeasureMaxLabelSize(Plt.Axis(Plt.Parms.VtHet).Ref, RowDendro2.NumRows, RowDendro2.RowLabOut, Plt.Axis(Plt.Parms.VtHet).Ref.LabWidth, Plt.Axis(Plt.Parms.VtHet).Ref.LabHeight, g)
                DendroLayout.MeasureMaxLabelSize(Plt.Axis(Plt.Parms.HtHet).Ref, ColDendro.NumRows, ColDendro.RowLabOut, Plt.Axis(Plt.Parms.HtHet).Ref.LabWidth, Plt.Axis(Plt.Parms.HtHet).Ref.LabHeight, g)

                ' Extra lines are turned into GridLine1 and GridLine2 for indices 0 and 1. Grid
                ' steps 2 and 3 in the drawing loop test their Active flags.
                PlotFormFactory.BuildExtraLines(Plt.NumExtraLines, Plt.ExtraLines, Plt.ExtraLineAddEnds, Plt.GridLine1(0), Plt.GridLine2(0), Plt.GridLine1(1), Plt.GridLine2(1))

                ' BuildGradientScale sets NumLabels and fills GradientLabelValues and
                ' GradientLabels. Each label text is measured through GL.Label, keeping the
                ' largest width and height. Every label is later drawn in one box of that size, so
                ' the labels line up. GL.Label.Text is left holding the last label, and the
                ' drawing loop sets it again per label.
                If Plt.GL.ShowLabels Then
                    BuildGradientScale(NumLabels, Plt.GL.GradientLabelValues, Plt.GL.GradientLabels, Plt)
                    Plt.GL.NumGradientLabels = NumLabels
                    Plt.GL.LabelMaxLength = 0
                    Plt.GL.LabelMaxHeight = 0
                    For I As Int32 = 1 To NumLabels
                        Plt.GL.Label.Text = Plt.GL.GradientLabels(I)
                        ChartRenderer2.MeasureTextLine(Plt.GL.Label, PW, pH, g)
                        If PW > Plt.GL.LabelMaxLength Then Plt.GL.LabelMaxLength = PW
                        If pH > Plt.GL.LabelMaxHeight Then Plt.GL.LabelMaxHeight = pH

                    Next
                End If

                'xxxCopy Legend Information Goes Here
                LegendLayout.UpdateLegendVisibility(NumCols, Plt.Legend)
                ' DrawLegend2 runs twice with passes 1 and 2. ReDim without Preserve clears
                ' Legend.Entry between them and sizes it from NumEntries, as it stands after pass
                ' 1, plus ten spare slots. FitLegendLayout then fits the legend against the data
                ' width and height.
                LegendLayout.LayoutLegendTitles(1, Plt.Legend, g)
                DrawLegend2(1, Plt, g)

                ReDim Plt.Legend.Entry(Plt.Legend.NumEntries + 10)

                DrawLegend2(2, Plt, g)
                LegendLayout.FitLegendLayout(Plt.PlotData.DataWidth, Plt.PlotData.DataHeight, Plt.Legend)

                If BackgroundWorker1.CancellationPending = True Then GoTo RestoreLabels

                ' The Meta positions read after this point (RightEdge, Bottom, AxisLoc, iExtend,
                ' AxisExactLoc) are read only after LayoutAxes, so this call must precede the
                ' fills and mappings below.
                LayoutAxes(Plt, g)
                'xxxDraw Background Fill, if wanted
                If Plt.PlotData.ShowBackgroundFill Then AxisHelper.FillRectangle(Plt.PlotData.BackgroundTransparency, Plt.PlotData.BackgroundFill, 0, Plt.Meta.RightEdge, 0, Plt.Meta.Bottom, g)
                If Plt.PlotData.ShowBackgroundFrame Then AxisHelper.DrawBoxOutline(Plt.PlotData.BackgroundFrame, 0, Plt.Meta.RightEdge, 0, Plt.Meta.Bottom, g)

                ' The interior rectangle takes the axis positions pushed outward by their
                ' extensions: indices 0 and 2 subtract iExtend, and 1 and 3 add it. For example,
                ' AxisLoc(0) 100 with iExtend(0) 5 gives a left edge of 95. The rectangle is
                ' passed as (A1, A3) across and (A2, A4) down, the same order as the background
                ' fill.
                Dim A1 As Int32 = Plt.Meta.AxisLoc(0) - Plt.Meta.iExtend(0)
                Dim A3 As Int32 = Plt.Meta.AxisLoc(1) + Plt.Meta.iExtend(1)
                Dim A2 As Int32 = Plt.Meta.AxisLoc(2) - Plt.Meta.iExtend(2)
                Dim A4 As Int32 = Plt.Meta.AxisLoc(3) + Plt.Meta.iExtend(3)
                'xxxDraw Background, if wanted
                If Plt.PlotData.ShowInteriorFill Then AxisHelper.FillRectangle(Plt.PlotData.InteriorTransparency, Plt.PlotData.InteriorFill, A1, A3, A2, A4, g)


                ChartRenderer2.ComputeSlopeIntercept(Plt.Meta.Min(iY), Plt.Meta.Max(iY), SpecialFunctions.ToDoubleOrDefault(Plt.Meta.AxisLoc(Plt.Parms.HtDen), 0), SpecialFunctions.ToDoubleOrDefault(Plt.Meta.AxisLoc(Plt.Parms.HtHet), 0), Plt.Meta.Intercept(iY), Plt.Meta.Slope(iY))
                ChartRenderer2.ComputeSlopeIntercept(Plt.Meta.Min(iX), Plt.Meta.Max(iX), SpecialFunctions.ToDoubleOrDefault(Plt.Meta.AxisLoc(Plt.Parms.VtDen), 0), SpecialFunctions.ToDoubleOrDefault(Plt.Meta.AxisLoc(Plt.Parms.VtHet), 0), Plt.Meta.Intercept(iX), Plt.Meta.Slope(iX))

                ' Both axes in each direction receive the same slope and intercept, so a cell axis
                ' and the distance axis beside it share one mapping.
                Plt.Axis(Plt.Parms.HtDen).Intercept = Plt.Meta.Intercept(iX)
                Plt.Axis(Plt.Parms.HtDen).Slope = Plt.Meta.Slope(iX)
                Plt.Axis(Plt.Parms.HtHet).Intercept = Plt.Meta.Intercept(iX)
                Plt.Axis(Plt.Parms.HtHet).Slope = Plt.Meta.Slope(iX)

                Plt.Axis(Plt.Parms.VtDen).Intercept = Plt.Meta.Intercept(iY)
                Plt.Axis(Plt.Parms.VtDen).Slope = Plt.Meta.Slope(iY)
                Plt.Axis(Plt.Parms.VtHet).Intercept = Plt.Meta.Intercept(iY)
                Plt.Axis(Plt.Parms.VtHet).Slope = Plt.Meta.Slope(iY)

                If BackgroundWorker1.CancellationPending = True Then GoTo RestoreLabels

                ' Each axis is drawn once with part code -1 before the ordered loop. Inside the
                ' loop, the part codes passed (2, 3, 4, 6, 7, 9) equal the case being handled.
                AxisHelper.DrawAxisPart(-1, Plt.Axis(Plt.Parms.VtDen), Plt.Meta, g)
                AxisHelper.DrawAxisPart(-1, Plt.Axis(Plt.Parms.VtHet), Plt.Meta, g)
                AxisHelper.DrawAxisPart(-1, Plt.Axis(Plt.Parms.HtHet), Plt.Meta, g)
                AxisHelper.DrawAxisPart(-1, Plt.Axis(Plt.Parms.HtDen), Plt.Meta, g)

                ' SpaceVars and SpaceRows are percentages turned into split fractions. Layouts 0,
                ' 4, 1 and 6 use SpaceVars directly for X, and 2, 5, 3 and 7 use its complement.
                ' For Y, layouts 0, 4, 2 and 5 are direct and 1, 6, 3 and 7 use the complement.
                ' For example, SpaceVars 30 gives 0.3 or 0.7.
                Select Case Plt.Parms.iLayOut
                    Case 0
                        Plt.Parms.ScaleX = Plt.Parms.SpaceVars / 100
                        Plt.Parms.ScaleY = Plt.Parms.SpaceRows / 100
                    Case 4
                        Plt.Parms.ScaleX = Plt.Parms.SpaceVars / 100
                        Plt.Parms.ScaleY = Plt.Parms.SpaceRows / 100
                    Case 2
                        Plt.Parms.ScaleX = (1 - (Plt.Parms.SpaceVars / 100))
                        Plt.Parms.ScaleY = Plt.Parms.SpaceRows / 100
                    Case 5
                        Plt.Parms.ScaleX = (1 - (Plt.Parms.SpaceVars / 100))
                        Plt.Parms.ScaleY = Plt.Parms.SpaceRows / 100
                    Case 1
                        Plt.Parms.ScaleX = Plt.Parms.SpaceVars / 100
                        Plt.Parms.ScaleY = (1 - (Plt.Parms.SpaceRows / 100))
                    Case 6
                        Plt.Parms.ScaleX = Plt.Parms.SpaceVars / 100
                        Plt.Parms.ScaleY = (1 - (Plt.Parms.SpaceRows / 100))
                    Case 3
                        Plt.Parms.ScaleX = (1 - (Plt.Parms.SpaceVars / 100))
                        Plt.Parms.ScaleY = (1 - (Plt.Parms.SpaceRows / 100))
                    Case 7
                        Plt.Parms.ScaleX = (1 - (Plt.Parms.SpaceVars / 100))
                        Plt.Parms.ScaleY = (1 - (Plt.Parms.SpaceRows / 100))

                End Select


                ' FXM splits the x span at ScaleX of its width, measured from FXL. For example,
                ' FXL 100, FXH 600 and ScaleX 0.3 give 250.
                Plt.Plot.FXL = Plt.Meta.AxisExactLoc(0)
                Plt.Plot.FXH = Plt.Meta.AxisExactLoc(1)
                Plt.Plot.FXM = Plt.Plot.FXL + Plt.Parms.ScaleX * (Abs(Plt.Plot.FXH - Plt.Plot.FXL))

                ' FYM is measured back from FYL by the complement of ScaleY. For example, FYL 500,
                ' FYH 100 and ScaleY 0.3 give 500 - 0.7 * 400 = 220.
                Plt.Plot.FYL = Plt.Meta.AxisExactLoc(3)
                Plt.Plot.FYH = Plt.Meta.AxisExactLoc(2)
                Plt.Plot.FYM = Plt.Plot.FYL - (1 - Plt.Parms.ScaleY) * Abs(Plt.Plot.FYH - Plt.Plot.FYL)


                ' The distance axes' scaled maximums are passed to SetDendroBounds. The column
                ' side's call gets the VtDen maximum and the row side's call gets the HtDen
                ' maximum.
                Dim AxisUpperYD As Double = Plt.Axis(Plt.Parms.VtDen).Ref.Maximum
                Dim AxisUpperXD As Double = Plt.Axis(Plt.Parms.HtDen).Ref.Maximum
                ' For each layout, the first call passes Plt.D1 with the column count and the
                ' second passes Plt.D2 with the row count. Each call takes an x pair and two y
                ' pairs chosen from FXL/FXM/FXH and FYL/FYM/FYH. The order of the x pair is
                ' reversed in layouts 4, 5, 6 and 7. D1's Box fields and FYL/FYH, and D2's
                ' FXL/FXH, are read later for axis labels and the gradient bar, so this step must
                ' come before the loop.
                Select Case Plt.Parms.iLayOut
                    Case 0
                        SetDendroBounds(1, 2, Plt.D1, Plt.Plot.FXM, Plt.Plot.FXH, Plt.Plot.FYM, Plt.Plot.FYH, Plt.Plot.FYM, Plt.Plot.FYL, ColDendro.NumRows, AxisUpperYD)
                        SetDendroBounds(2, 0, Plt.D2, Plt.Plot.FXL, Plt.Plot.FXM, Plt.Plot.FYL, Plt.Plot.FYM, Plt.Plot.FYM, Plt.Plot.FYL, RowDendro2.NumRows, AxisUpperXD)
                    Case 4
                        SetDendroBounds(1, 2, Plt.D1, Plt.Plot.FXH, Plt.Plot.FXM, Plt.Plot.FYM, Plt.Plot.FYH, Plt.Plot.FYM, Plt.Plot.FYL, ColDendro.NumRows, AxisUpperYD)
                        SetDendroBounds(2, 0, Plt.D2, Plt.Plot.FXL, Plt.Plot.FXM, Plt.Plot.FYL, Plt.Plot.FYM, Plt.Plot.FYM, Plt.Plot.FYL, RowDendro2.NumRows, AxisUpperXD)

                    Case 2
                        SetDendroBounds(1, 2, Plt.D1, Plt.Plot.FXL, Plt.Plot.FXM, Plt.Plot.FYM, Plt.Plot.FYH, Plt.Plot.FYM, Plt.Plot.FYL, ColDendro.NumRows, AxisUpperYD)
                        SetDendroBounds(2, 1, Plt.D2, Plt.Plot.FXM, Plt.Plot.FXH, Plt.Plot.FYL, Plt.Plot.FYM, Plt.Plot.FYM, Plt.Plot.FYL, RowDendro2.NumRows, AxisUpperXD)
                    Case 5
                        SetDendroBounds(1, 2, Plt.D1, Plt.Plot.FXM, Plt.Plot.FXL, Plt.Plot.FYM, Plt.Plot.FYH, Plt.Plot.FYM, Plt.Plot.FYL, ColDendro.NumRows, AxisUpperYD)
                        SetDendroBounds(2, 1, Plt.D2, Plt.Plot.FXM, Plt.Plot.FXH, Plt.Plot.FYL, Plt.Plot.FYM, Plt.Plot.FYM, Plt.Plot.FYL, RowDendro2.NumRows, AxisUpperXD)
                    Case 1
                        SetDendroBounds(1, 3, Plt.D1, Plt.Plot.FXM, Plt.Plot.FXH, Plt.Plot.FYL, Plt.Plot.FYM, Plt.Plot.FYH, Plt.Plot.FYM, ColDendro.NumRows, AxisUpperYD)
                        SetDendroBounds(2, 0, Plt.D2, Plt.Plot.FXL, Plt.Plot.FXM, Plt.Plot.FYM, Plt.Plot.FYH, Plt.Plot.FYH, Plt.Plot.FYM, RowDendro2.NumRows, AxisUpperXD)
                    Case 6
                        SetDendroBounds(1, 3, Plt.D1, Plt.Plot.FXH, Plt.Plot.FXM, Plt.Plot.FYL, Plt.Plot.FYM, Plt.Plot.FYH, Plt.Plot.FYM, ColDendro.NumRows, AxisUpperYD)
                        SetDendroBounds(2, 0, Plt.D2, Plt.Plot.FXL, Plt.Plot.FXM, Plt.Plot.FYM, Plt.Plot.FYH, Plt.Plot.FYH, Plt.Plot.FYM, RowDendro2.NumRows, AxisUpperXD)
                    Case 3
                        SetDendroBounds(1, 3, Plt.D1, Plt.Plot.FXL, Plt.Plot.FXM, Plt.Plot.FYL, Plt.Plot.FYM, Plt.Plot.FYH, Plt.Plot.FYM, ColDendro.NumRows, AxisUpperYD)
                        SetDendroBounds(2, 1, Plt.D2, Plt.Plot.FXM, Plt.Plot.FXH, Plt.Plot.FYM, Plt.Plot.FYH, Plt.Plot.FYH, Plt.Plot.FYM, RowDendro2.NumRows, AxisUpperXD)
                    Case 7
                        SetDendroBounds(1, 3, Plt.D1, Plt.Plot.FXM, Plt.Plot.FXL, Plt.Plot.FYL, Plt.Plot.FYM, Plt.Plot.FYH, Plt.Plot.FYM, ColDendro.NumRows, AxisUpperYD)
                        SetDendroBounds(2, 1, Plt.D2, Plt.Plot.FXM, Plt.Plot.FXH, Plt.Plot.FYM, Plt.Plot.FYH, Plt.Plot.FYH, Plt.Plot.FYM, RowDendro2.NumRows, AxisUpperXD)

                End Select

                ' ComputeObjectOrder sets Plt.Order and Plt.NumOrder, which the loop below walks
                ' through.
                ComputeObjectOrder(Plt)


                ' FillIndexTable fills Tags, which is then read as Tags(Plt.Order(Place)). The
                ' resulting code picks the drawing case, and a code with no matching case draws
                ' nothing.
                Dim Tags(0) As Int32
                PlotFormFactory.FillIndexTable(0, I20, Tags)

                ' The loop bound is inclusive, so NumOrder + 1 slots are visited. Cancellation is
                ' checked before each slot and sends control to the restore block.
                For Place As Int32 = 0 To Plt.NumOrder
                    If BackgroundWorker1.CancellationPending = True Then GoTo RestoreLabels

                    Dim Nxxz As Int32 = Tags(Plt.Order(Place))
                    Dim ref As Int32
                    Select Case Nxxz


                        Case 0
                            ' The Extra and RowID titles are offset across the LabID and VarID
                            ' axis positions and plot extents. The LabID and VarID titles are
                            ' placed between the Extra and RowID axis positions.
                            PlotRenderer3.DrawTextLineOffset(Plt.Meta.AxisLoc(LabID), Plt.Meta.AxisLoc(VarID), Plt.Meta.iPlot(LabID), Plt.Meta.iPlot(VarID), Plt.Meta.Title1(Extra), Extra, Plt.Labs.Title1(Extra), g)
                            PlotRenderer3.DrawTextLineOffset(Plt.Meta.AxisLoc(LabID), Plt.Meta.AxisLoc(VarID), Plt.Meta.iPlot(LabID), Plt.Meta.iPlot(VarID), Plt.Meta.Title2(Extra), Extra, Plt.Labs.Title2(Extra), g)
                            PlotRenderer3.DrawTextLineOffset(Plt.Meta.AxisLoc(LabID), Plt.Meta.AxisLoc(VarID), Plt.Meta.iPlot(LabID), Plt.Meta.iPlot(VarID), Plt.Meta.Title1(RowID), RowID, Plt.Labs.Title1(RowID), g)
                            PlotRenderer3.DrawTextLineOffset(Plt.Meta.AxisLoc(LabID), Plt.Meta.AxisLoc(VarID), Plt.Meta.iPlot(LabID), Plt.Meta.iPlot(VarID), Plt.Meta.Title2(RowID), RowID, Plt.Labs.Title2(RowID), g)

                            PlotRenderer3.DrawTextLine(Plt.Meta.Title1(LabID), Plt.Meta.AxisLoc(Extra), Plt.Meta.AxisLoc(RowID), LabID, Plt.Labs.Title1(LabID), g)
                            PlotRenderer3.DrawTextLine(Plt.Meta.Title2(LabID), Plt.Meta.AxisLoc(Extra), Plt.Meta.AxisLoc(RowID), LabID, Plt.Labs.Title2(LabID), g)
                            PlotRenderer3.DrawTextLine(Plt.Meta.Title1(VarID), Plt.Meta.AxisLoc(Extra), Plt.Meta.AxisLoc(RowID), VarID, Plt.Labs.Title1(VarID), g)
                            PlotRenderer3.DrawTextLine(Plt.Meta.Title2(VarID), Plt.Meta.AxisLoc(Extra), Plt.Meta.AxisLoc(RowID), VarID, Plt.Labs.Title2(VarID), g)

                        Case 1

                            Dim HL As Int32
                            Dim VL As Int32
                            Dim HC As Int32
                            Dim VC As Int32

                            ' For each layout, HL and VL take the Top or Bottom label offsets and
                            ' HC and VC take the Rgt or Lft offsets. Every Lft choice moves VC a
                            ' further 5 back. For example, layout 2 gives HtDenBot, HtHetBot,
                            ' VtDenLft and VtHetLft - 5. A layout outside 0 to 7 leaves all four
                            ' at 0.
                            Select Case Plt.Parms.iLayOut
                                Case 0
                                    HL = Plt.Parms.LabelLocHtDenBot
                                    VL = Plt.Parms.LabelLocHtHetBot
                                    HC = Plt.Parms.LabelLocVtDenRgt
                                    VC = Plt.Parms.LabelLocVtHetRgt

                                Case 1
                                    HL = Plt.Parms.LabelLocHtDenTop
                                    VL = Plt.Parms.LabelLocHtHetTop
                                    HC = Plt.Parms.LabelLocVtDenRgt
                                    VC = Plt.Parms.LabelLocVtHetRgt

                                Case 2
                                    HL = Plt.Parms.LabelLocHtDenBot
                                    VL = Plt.Parms.LabelLocHtHetBot
                                    HC = Plt.Parms.LabelLocVtDenLft
                                    VC = Plt.Parms.LabelLocVtHetLft - 5

                                Case 3
                                    HL = Plt.Parms.LabelLocHtDenTop
                                    VL = Plt.Parms.LabelLocHtHetTop
                                    HC = Plt.Parms.LabelLocVtDenLft
                                    VC = Plt.Parms.LabelLocVtHetLft - 5

                                Case 4
                                    HL = Plt.Parms.LabelLocHtDenBot
                                    VL = Plt.Parms.LabelLocHtHetBot
                                    HC = Plt.Parms.LabelLocVtDenRgt
                                    VC = Plt.Parms.LabelLocVtHetRgt

                                Case 5
                                    HL = Plt.Parms.LabelLocHtDenBot
                                    VL = Plt.Parms.LabelLocHtHetBot
                                    HC = Plt.Parms.LabelLocVtDenLft
                                    VC = Plt.Parms.LabelLocVtHetLft - 5

                                Case 6
                                    HL = Plt.Parms.LabelLocHtDenTop
                                    VL = Plt.Parms.LabelLocHtHetTop
                                    HC = Plt.Parms.LabelLocVtDenRgt
                                    VC = Plt.Parms.LabelLocVtHetRgt

                                Case 7
                                    HL = Plt.Parms.LabelLocHtDenTop
                                    VL = Plt.Parms.LabelLocHtHetTop
                                    HC = Plt.Parms.LabelLocVtDenLft
                                    VC = Plt.Parms.LabelLocVtHetLft - 5

                            End Select


                            ' The HtHet label span comes from D1's BoxXH and BoxXL through
                            ' CountCombinations and Add, and each result is passed for both span
                            ' pairs. The HtDen label uses D2's FXL to FXH. The two vertical labels
                            ' are drawn rotated across D1's box Y range and across D1's FYH to
                            ' FYL.
                            Dim AW As Int32 = CInt(SpecialFunctions.CountCombinations(Plt.D1.BoxXH, Plt.D1.BoxXL))
                            Dim AH As Int32 = CInt(SpecialFunctions.Add(Plt.D1.BoxXH, Plt.D1.BoxXL))
                            DendroLayout.DrawTextLineIfVisible(AW, AH, AW, AH, VL, 3, Plt.Axis(Plt.Parms.HtHet).Label, g)
                            DendroLayout.DrawTextLineIfVisible(CInt(Plt.D2.FXL), CInt(Plt.D2.FXH), CInt(Plt.D2.FXL), CInt(Plt.D2.FXH), HL, 3, Plt.Axis(Plt.Parms.HtDen).Label, g)

                            DendroLayout.DrawRotatedTextLine(VC, CInt(Plt.D1.BoxYL), CInt(Plt.D1.BoxYH), 1, Plt.Axis(Plt.Parms.VtHet).Label, g)
                            DendroLayout.DrawRotatedTextLine(HC, CInt(Plt.D1.FYH), CInt(Plt.D1.FYL), 1, Plt.Axis(Plt.Parms.VtDen).Label, g)


                        Case 2

                            ' Grid part 2 of the HtDen axis is drawn when its major grid or either
                            ' extra grid line of index 0 is active. Case 3 applies the same test
                            ' to VtDen with the index 1 lines.
                            blnMissing = False
                            If Plt.Axis(Plt.Parms.HtDen).GridMajor.Active Then blnMissing = True
                            If Plt.GridLine1(0).Active Then blnMissing = True
                            If Plt.GridLine2(0).Active Then blnMissing = True
                            If blnMissing = True Then
                                AxisHelper.DrawAxisPart(2, Plt.Axis(Plt.Parms.HtDen), Plt.Meta, g)
                            End If


                        Case 3
                            blnMissing = False
                            If Plt.Axis(Plt.Parms.VtDen).GridMajor.Active Then blnMissing = True
                            If Plt.GridLine1(1).Active Then blnMissing = True
                            If Plt.GridLine2(1).Active Then blnMissing = True
                            If blnMissing = True Then
                                AxisHelper.DrawAxisPart(3, Plt.Axis(Plt.Parms.VtDen), Plt.Meta, g)
                            End If

                        Case 4
                            ' Axis lines are drawn per axis only when Line.Active is On. Case 4
                            ' pairs HtDen with VtHet, and case 7 pairs VtDen with HtHet.
                            Dim DE As Int32 = Plt.Parms.HtDen
                            Dim VE As Int32 = Plt.Parms.VtHet
                            If Plt.Axis(DE).Line.Active = OffOn.On Then AxisHelper.DrawAxisPart(4, Plt.Axis(DE), Plt.Meta, g)
                            If Plt.Axis(VE).Line.Active = OffOn.On Then AxisHelper.DrawAxisPart(4, Plt.Axis(VE), Plt.Meta, g)

                        Case 7
                            Dim DE As Int32 = Plt.Parms.VtDen
                            Dim VE As Int32 = Plt.Parms.HtHet
                            If Plt.Axis(DE).Line.Active = OffOn.On Then AxisHelper.DrawAxisPart(7, Plt.Axis(DE), Plt.Meta, g)
                            If Plt.Axis(VE).Line.Active = OffOn.On Then AxisHelper.DrawAxisPart(7, Plt.Axis(VE), Plt.Meta, g)


                        Case 5

                            ' Column labels are drawn when either horizontal axis has its Ref not
                            ' Off, using SpaceVars and the column label array with ref 0. Row
                            ' labels in case 8 use SpaceRows and ref 1 and have no such test.
                            If Plt.Axis(Plt.Parms.HtDen).Ref.Active <> OffOn.Off Or Plt.Axis(Plt.Parms.HtHet).Ref.Active <> OffOn.Off Then
                                ref = 0
                                DendroLayout.DrawAxisLabels(ref, Plt.Plot, Plt.Parms.SpaceVars, ColDendro.NumRows, ColDendro.RowLabOut, Plt.Axis(Plt.Parms.HtDen), Plt.Axis(Plt.Parms.HtHet), Plt.Meta, Plt.Parms, g)
                            End If
                        Case 8
                            ref = 1
                            DendroLayout.DrawAxisLabels(ref, Plt.Plot, Plt.Parms.SpaceRows, RowDendro2.NumRows, RowDendro2.RowLabOut, Plt.Axis(Plt.Parms.VtDen), Plt.Axis(Plt.Parms.VtHet), Plt.Meta, Plt.Parms, g)
                        Case 6
                            blnMissing = False
                            blnMissing = False
                            ' Case 6 draws HtDen major ticks, and case 9 draws VtDen and VtHet
                            ' major ticks. Each is drawn only when its TickMajor is active.
                            If Plt.Axis(Plt.Parms.HtDen).TickMajor.Active Then blnMissing = True
                            If blnMissing = True Then
                                AxisHelper.DrawAxisPart(6, Plt.Axis(Plt.Parms.HtDen), Plt.Meta, g)
                            End If
                        Case 9
                            blnMissing = False
                            If Plt.Axis(Plt.Parms.VtDen).TickMajor.Active Then blnMissing = True
                            If blnMissing = True Then
                                AxisHelper.DrawAxisPart(9, Plt.Axis(Plt.Parms.VtDen), Plt.Meta, g)
                            End If
                            blnMissing = False
                            If Plt.Axis(Plt.Parms.VtHet).TickMajor.Active Then blnMissing = True
                            If blnMissing = True Then
                                AxisHelper.DrawAxisPart(9, Plt.Axis(Plt.Parms.VtHet), Plt.Meta, g)
                            End If

                        Case 10
                            ' The heatmap and both dendrograms are drawn from the two clones,
                            ' whose label arrays and layout were filled above.
                            DrawHeatmapWithDendrograms(10, Plt, ColDendro, RowDendro2, g)

                        Case 15
                            If Plt.Legend.ShowLegend Then DrawLegend(Plt, g)


                            If Plt.GL.ShowGradientLegend Then

                                ' The gradient bar is sized from D1's box. For Left and Right it
                                ' spans the box's Y range at GL.Left with thickness GL.Width. For
                                ' Top and Bottom it spans the box's X range starting at GL.Top.
                                Dim ScY2 As Int32 = CInt(Plt.D1.BoxYL)
                                Dim ScY As Int32 = CInt(Plt.D1.BoxYH)
                                Dim ScX As Int32 = CInt(Plt.D1.BoxXL)
                                Dim ScX2 As Int32 = CInt(Plt.D1.BoxXH)

                                Dim brush As FillStructure
                                Dim brushH As FillStructure


                                Select Case Plt.GL.Location
                                    Case ZENDEZO.Enums._GradientLegendLocation.Left, ZENDEZO.Enums._GradientLegendLocation.Right

                                        ' The bar's gradient is cloned from HeatmapFill, and only
                                        ' the brush's Angle differs by placement: 90 for Left and
                                        ' Right, 0 for Top and Bottom.
                                        brush.Gradient = DirectCast(Plt.HeatmapFill.Clone, GradientStructure)

                                        brush.Angle = 90
                                        brush.IsColorBar = False
                                        brush.BrushType = ZENDEZO.Enums._BrushTypes.Gradient


                                        AxisHelper.FillRectangle(Plt.HeatmapTransparency, brush, Plt.GL.Left, Plt.GL.Left + Plt.GL.Width, ScY2, ScY, g)
                                        If Plt.GL.ShowFrame Then AxisHelper.DrawBoxOutline(Plt.GL.Line, Plt.GL.Left, Plt.GL.Left + Plt.GL.Width, ScY2, ScY, g)

                                    Case ZENDEZO.Enums._GradientLegendLocation.Bottom, ZENDEZO.Enums._GradientLegendLocation.Top

                                        brushH.Gradient = DirectCast(Plt.HeatmapFill.Clone, GradientStructure)
                                        brushH.Angle = 0
                                        brushH.IsColorBar = False
                                        brushH.BrushType = ZENDEZO.Enums._BrushTypes.Gradient
                                        AxisHelper.FillRectangle(Plt.HeatmapTransparency, brushH, ScX, ScX2, Plt.GL.Top, Plt.GL.Top + Plt.GL.Width, g)
                                        If Plt.GL.ShowFrame Then AxisHelper.DrawBoxOutline(Plt.GL.Line, ScX, ScX2, Plt.GL.Top, Plt.GL.Top + Plt.GL.Width, g)
                                End Select
                                If Plt.GL.ShowLabels Then
                                    ' Mx holds GradientMin and Mn holds GradientMax. Labels whose
                                    ' values fall outside that range are skipped, after their
                                    ' alignment has been set.
                                    Dim Mx As Double = Plt.Parms.GradientMin
                                    Dim Mn As Double = Plt.Parms.GradientMax
                                    For I As Int32 = 1 To Plt.GL.NumGradientLabels
                                        Plt.GL.Label.Text = Plt.GL.GradientLabels(I)
                                        ' Alignment depends on the side: Right uses 0 inside and 2
                                        ' outside, Left the reverse, and Top and Bottom use 1.
                                        Select Case Plt.GL.Location
                                            Case ZENDEZO.Enums._GradientLegendLocation.Right
                                                If Plt.GL.LabelLocation = eGradientLegendLabelLocation.Inside Then
                                                    Plt.GL.Label.HortAlign(0) = 0
                                                Else
                                                    Plt.GL.Label.HortAlign(0) = 2
                                                End If

                                            Case ZENDEZO.Enums._GradientLegendLocation.Left

                                                If Plt.GL.LabelLocation = eGradientLegendLabelLocation.Inside Then
                                                    Plt.GL.Label.HortAlign(0) = 2
                                                Else
                                                    Plt.GL.Label.HortAlign(0) = 0
                                                End If

                                            Case ZENDEZO.Enums._GradientLegendLocation.Top, ZENDEZO.Enums._GradientLegendLocation.Bottom
                                                Plt.GL.Label.HortAlign(0) = 1

                                        End Select

                                        If Plt.GL.GradientLabelValues(I) < Mx Then Continue For
                                        If Plt.GL.GradientLabelValues(I) > Mn Then Continue For

                                        ' A zero-width range uses 1 as the divisor, so Frac stays
                                        ' finite. For example, min -2.5, max 2.5 and a value of 1
                                        ' give Frac 0.7.
                                        Dim MN2 As Double = Mn - Mx
                                        If MN2 = 0 Then MN2 = 1
                                        Dim Frac As Double = (Plt.GL.GradientLabelValues(I) - Mx) / MN2
                                        Select Case Plt.GL.Location
                                            Case ZENDEZO.Enums._GradientLegendLocation.Right
                                                ' Vertical position moves from BoxYH toward BoxYL by
                                                ' Frac. For example, BoxYH 100, BoxYL 500 and Frac
                                                ' 0.7 give 380. On the Right, x is LabelLeft minus
                                                ' MarginInside when the labels are inside, or minus
                                                ' MarginTickLabels otherwise.
                                                Dim scx3 As Int32 = CInt(ScY + Frac * CInt(ScY2 - ScY))
                                                Dim Sc2 As Int32 = Plt.GL.LabelLeft
                                                Select Case Plt.GL.LabelLocation
                                                    Case eGradientLegendLabelLocation.Inside
                                                        Sc2 = Sc2 - Plt.GL.MarginInside
                                                    Case eGradientLegendLabelLocation.Outside, eGradientLegendLabelLocation.Centered
                                                        Sc2 = Sc2 - Plt.GL.MarginTickLabels


                                                End Select
                                                PlotFormFactory.DrawTextLine(Plt.GL.Label, Plt.GL.LabelMaxLength, Plt.GL.LabelMaxHeight, Sc2, scx3, 1, g)
                                            Case ZENDEZO.Enums._GradientLegendLocation.Left

                                                ' On the Left, inside labels add MarginInside and
                                                ' subtract MarginTickLabels from LabelLeft. Outside
                                                ' and centred labels subtract MarginOutside.
                                                Dim scx3 As Int32 = CInt(ScY + Frac * CInt(ScY2 - ScY))
                                                Dim Sc2 As Int32 = Plt.GL.LabelLeft
                                                Select Case Plt.GL.LabelLocation
                                                    Case eGradientLegendLabelLocation.Inside

                                                        Sc2 = Sc2 + Plt.GL.MarginInside
                                                        Sc2 = Sc2 - Plt.GL.MarginTickLabels

                                                    Case eGradientLegendLabelLocation.Outside, eGradientLegendLabelLocation.Centered
                                                        Sc2 = Sc2 - Plt.GL.MarginOutside

                                                End Select
                                                PlotFormFactory.DrawTextLine(Plt.GL.Label, Plt.GL.LabelMaxLength, Plt.GL.LabelMaxHeight, Sc2, scx3, 1, g)

                                            Case ZENDEZO.Enums._GradientLegendLocation.Top
                                                ' The x position runs between CountCombinations and
                                                ' Add of the box's X ends by Frac, then shifts left
                                                ' by half the widest label so the label centres on
                                                ' its value.
                                                Dim ScxLo As Int32 = SpecialFunctions.CountCombinations(ScX, ScX2)
                                                Dim ScxHi As Int32 = SpecialFunctions.Add(ScX, ScX2)
                                                Dim SCX3 As Int32 = CInt(ScxLo + Frac * CInt(ScxHi - ScxLo))
                                                SCX3 = CInt(SCX3 - Plt.GL.LabelMaxLength / 2)
                                                Dim Sc2 As Int32 = Plt.GL.Top
                                                Select Case Plt.GL.LabelLocation
                                                    ' Inside labels go below GL.Top by the tick margin,
                                                    ' LabelMaxHeight / 1.8 and the bar width. For
                                                    ' example, Top 50, margin 4, height 18 and width 12
                                                    ' give 54, then 64, then 76. Outside and centred
                                                    ' labels go above it: 50 - 4 - 6 = 40.
                                                    Case eGradientLegendLabelLocation.Inside

                                                        Sc2 = Sc2 + Plt.GL.MarginTickLabels

                                                        Sc2 = CInt((Sc2 + Plt.GL.LabelMaxHeight / 1.8))
                                                        Sc2 = Sc2 + Plt.GL.Width

                                                    Case eGradientLegendLabelLocation.Outside, eGradientLegendLabelLocation.Centered
                                                        Sc2 = Sc2 - Plt.GL.MarginTickLabels
                                                        Sc2 = CInt((Sc2 - Plt.GL.LabelMaxHeight / 3))


                                                End Select
                                                PlotFormFactory.DrawTextLine(Plt.GL.Label, Plt.GL.LabelMaxLength, Plt.GL.LabelMaxHeight, SCX3, Sc2, 1, g)

                                                Continue For
                                            Case ZENDEZO.Enums._GradientLegendLocation.Bottom

                                                Dim ScxLo As Int32 = SpecialFunctions.CountCombinations(ScX, ScX2)
                                                Dim ScxHi As Int32 = SpecialFunctions.Add(ScX, ScX2)
                                                Dim SCX3 As Int32 = CInt(ScxLo + Frac * CInt(ScxHi - ScxLo))
                                                SCX3 = CInt(SCX3 - Plt.GL.LabelMaxLength / 2)
                                                Dim Sc2 As Int32 = Plt.GL.Top
                                                ' Bottom mirrors Top. Inside labels are placed above
                                                ' GL.Top, and outside or centred labels are placed
                                                ' past the bar width plus the tick margin and
                                                ' LabelMaxHeight / 1.8.
                                                Select Case Plt.GL.LabelLocation

                                                    Case eGradientLegendLabelLocation.Inside

                                                        Sc2 = Sc2 - Plt.GL.MarginTickLabels
                                                        Sc2 = CInt((Sc2 - Plt.GL.LabelMaxHeight / 3))

                                                    Case eGradientLegendLabelLocation.Outside, eGradientLegendLabelLocation.Centered

                                                        Sc2 = Sc2 + Plt.GL.Width
                                                        Sc2 = Sc2 + Plt.GL.MarginTickLabels
                                                        Sc2 = CInt((Sc2 + Plt.GL.LabelMaxHeight / 1.8))

                                                End Select
                                                PlotFormFactory.DrawTextLine(Plt.GL.Label, Plt.GL.LabelMaxLength, Plt.GL.LabelMaxHeight, SCX3, Sc2, 1, g)

                                        End Select

                                    Next
                                End If
                                ' On Right and Left, a TitleOrientation of 1 sets Rotation(0) to
                                ' 2, and any other value sets 0. The title spans the bar's
                                ' vertical range from TitleLeft. On the Right, an inside title
                                ' subtracts MarginInside. On the Left, an inside title subtracts
                                ' MarginTitle and adds MarginInside, and an outside title
                                ' subtracts MarginOutside.
                                If Plt.GL.ShowTitle Then
                                    Select Case Plt.GL.Location
                                        Case ZENDEZO.Enums._GradientLegendLocation.Right
                                            If Plt.GL.TitleOrientation = 1 Then
                                                Plt.GL.Title.Rotation(0) = 2
                                            Else
                                                Plt.GL.Title.Rotation(0) = 0
                                            End If

                                            Dim ColB As Int32 = ScY2
                                            Dim ColL As Int32 = ScY
                                            Dim RowL As Int32 = Plt.GL.TitleLeft
                                            If Plt.GL.TitleLocation = eGradientLegendTitleLocation.Inside Then RowL = RowL - Plt.GL.MarginInside

                                            PlotRenderer3.DrawTextLine(RowL, ColB, ColL, 0, Plt.GL.Title, g)
                                        Case ZENDEZO.Enums._GradientLegendLocation.Left
                                            If Plt.GL.TitleOrientation = 1 Then
                                                Plt.GL.Title.Rotation(0) = 2
                                            Else
                                                Plt.GL.Title.Rotation(0) = 0
                                            End If

                                            Dim ColB As Int32 = ScY2
                                            Dim ColL As Int32 = ScY
                                            Dim RowL As Int32 = Plt.GL.TitleLeft
                                            If Plt.GL.TitleLocation = eGradientLegendTitleLocation.Inside Then
                                                RowL = RowL - Plt.GL.MarginTitle
                                                RowL = RowL + Plt.GL.MarginInside
                                            Else
                                                RowL = RowL - Plt.GL.MarginOutside
                                            End If
                                            PlotRenderer3.DrawTextLine(RowL, ColB, ColL, 0, Plt.GL.Title, g)
                                        Case ZENDEZO.Enums._GradientLegendLocation.Top
                                            ' Top and Bottom titles are offset across
                                            ' CountCombinations and Add of the box's X ends,
                                            ' passed for both pairs, at row TitleLeft with side
                                            ' code 3.
                                            Dim XX2 As Int32 = SpecialFunctions.CountCombinations(ScX, ScX2)
                                            Dim YY2 As Int32 = SpecialFunctions.Add(ScX, ScX2)
                                            Dim XX3 As Int32 = XX2
                                            Dim YY3 As Int32 = YY2
                                            Dim RowL As Int32 = Plt.GL.TitleLeft
                                            PlotRenderer3.DrawTextLineOffset(XX2, YY2, XX3, YY3, RowL, 3, Plt.GL.Title, g)


                                        Case ZENDEZO.Enums._GradientLegendLocation.Bottom

                                            Dim XX2 As Int32 = SpecialFunctions.CountCombinations(ScX, ScX2)
                                            Dim YY2 As Int32 = SpecialFunctions.Add(ScX, ScX2)
                                            Dim XX3 As Int32 = XX2
                                            Dim YY3 As Int32 = YY2
                                            Dim RowL As Int32 = Plt.GL.TitleLeft
                                            PlotRenderer3.DrawTextLineOffset(XX2, YY2, XX3, YY3, RowL, 3, Plt.GL.Title, g)
                                    End Select
                                End If


                            End If

                    End Select

                Next
            End Using
        End Using

        'xxxSet the properties of the Axis Labels
RestoreLabels:
        ' The labels are restored here after normal completion or after a cancellation jump. Axis
        ' labels are restored through the role indices, which cover the four axes filled by fixed
        ' index when iLayOut is 0 to 7.
        PlotRenderer3.RestoreTextLine(Plt.Axis(Plt.Parms.HtHet).Label)
        PlotRenderer3.RestoreTextLine(Plt.Axis(Plt.Parms.HtDen).Label)
        PlotRenderer3.RestoreTextLine(Plt.Axis(Plt.Parms.VtDen).Label)
        PlotRenderer3.RestoreTextLine(Plt.Axis(Plt.Parms.VtHet).Label)
        PlotRenderer3.RestoreTextLine(Plt.Labs.Title1(Extra))
        PlotRenderer3.RestoreTextLine(Plt.Labs.Title2(Extra))
        PlotRenderer3.RestoreTextLine(Plt.Labs.Title1(RowID))
        PlotRenderer3.RestoreTextLine(Plt.Labs.Title2(RowID))
        PlotRenderer3.RestoreTextLine(Plt.Labs.Title1(LabID))
        PlotRenderer3.RestoreTextLine(Plt.Labs.Title2(LabID))
        PlotRenderer3.RestoreTextLine(Plt.Labs.Title1(VarID))
        PlotRenderer3.RestoreTextLine(Plt.Labs.Title2(VarID))
        PlotRenderer3.RestoreTextLine(Plt.GL.Title)
        ' Comments and legend labels are restored over the same 1-based range and in the same set
        ' as were filled before measuring.
        For StoreTitles As Int32 = 1 To (Plt.Labs.NumComments)
            PlotRenderer3.RestoreTextLine(Plt.Labs.Comments(StoreTitles))
        Next
        PlotRenderer3.RestoreTextLine(Plt.Legend.Label)
        PlotRenderer3.RestoreTextLine(Plt.Legend.Label2)

    End Sub

End Module
End Namespace
