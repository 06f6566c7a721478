' Turns a violin-style plot's raw points into the sorted, grouped arrays that the box, error-bar
' and density steps need, then draws its legend, runs its editor and places data labels.
' PreparePlotData and LoadPlotArrays share one pattern: unscale each Y through the low axis,
' argsort the values, then build group and name arrays in sorted order before handing off to box
' statistics or to ComputeGroupErrorBars. NormalizeDensities builds density traces from those
' sorted arrays and scales each group's peak to 1. DrawLegendEntries walks the legend entry order
' and, for combined form types, temporarily switches the plot to a component form type and calls
' itself. The module field DrawingCombinedLegend carries that recursion state between the calls.
Imports ZENDEZO

Namespace Reporting
    Partial Module LegendRenderer

        ''' <summary>
        ''' True only while DrawLegendEntries is inside its own recursive call for a combined form
        ''' type. While it is set, the entry counter is not reset and only entry-order 0 items are
        ''' drawn.
        ''' </summary>
        Private DrawingCombinedLegend As Boolean

        ''' <summary>
        ''' Fills AxisValue, AxisGroup, AxisGroup1 and AxisName as 1-based arrays of PD.PointCount,
        ''' leaving slot 0 unused. It seeds one FiveNum record per group with the box fence
        ''' settings, then computes box-plot statistics from the sorted data.
        ''' </summary>
        Public Sub PreparePlotData(ByRef ViolinPlot As ViolinPlotStructure, ByVal XYData As LegendStructures.PlotArrayType(), ByRef AxisValue() As Double, ByRef AxisGroup() As Integer, ByRef AxisGroup1() As Integer, ByRef AxisName() As String, ByRef TraceDetails As LegendStructures.DensityTraceType, ByRef DensityValues As LogLinearModels.DataCell(,), ByRef FiveNum As LegendStructures.FiveNumberSummaryType())
            Dim p, ip, g As Integer

            ' Each ReDim replaces the caller's array through ByRef, so earlier contents are
            ' discarded.
            ReDim AxisValue(ViolinPlot.PD.PointCount)
            ReDim AxisGroup(ViolinPlot.PD.PointCount)
            ReDim AxisGroup1(ViolinPlot.PD.PointCount)
            ReDim AxisName(ViolinPlot.PD.PointCount)

            For p = 1 To ViolinPlot.PD.PointCount
                ' Converts the stored Y back to data units with the scale and log base of the axis
                ' at Meta.LoNum. Sorting and statistics therefore work on data values, not plotted
                ' coordinates.
                AxisValue(p) = PlotFormFactory.UnscaleValue(XYData(p).Y, ViolinPlot.Axis(ViolinPlot.Meta.LoNum).Scale, ViolinPlot.Axis(ViolinPlot.Meta.LoNum).LogBaseId)
            Next

            ' On return AxisGroup holds, for each sorted position p, the original point index. The
            ' next loop reads it that way to index XYData.
            Call ArraySorter.ArgSortDoubles(ViolinPlot.PD.PointCount, AxisValue, AxisGroup)

            ' Builds AxisGroup1 and AxisName in sorted order. If AxisGroup(3) is 7, then
            ' AxisGroup1(3) gets point 7's group and AxisName(3) gets point 7's text.
            For p = 1 To ViolinPlot.PD.PointCount
                ip = AxisGroup(p)
                AxisGroup1(p) = XYData(ip).Group
                AxisName(p) = XYData(ip).Text
            Next

            ' All groups are active and numbering starts at 1. The FiveNum loop below and the
            ' statistics routine both rely on the range GroupStart..NumGroupsActive.
            ViolinPlot.Box.N = ViolinPlot.PD.PointCount
            ViolinPlot.Box.NumGroups = ViolinPlot.PD.NumGroups
            ViolinPlot.Box.NumGroupsActive = ViolinPlot.Box.NumGroups
            ViolinPlot.Box.GroupStart = 1
            ' One summary record per group, indexed 1..NumGroupsActive. Slot 0 is unused.
            ReDim FiveNum(ViolinPlot.Box.NumGroupsActive)

            For g = ViolinPlot.Box.GroupStart To ViolinPlot.Box.NumGroupsActive
                ' Each group gets the same fence multipliers, fence type and fence percentages
                ' from the box settings before statistics are computed.
                FiveNum(g).Percentile = 1
                FiveNum(g).InnerFence = ViolinPlot.Box.MultInnerFence
                FiveNum(g).OuterFence = ViolinPlot.Box.MultOuterFence
                FiveNum(g).FenceType = ViolinPlot.Box.FenceType
                FiveNum(g).InnerFencePcnt = ViolinPlot.Box.PcntInnerFence
                FiveNum(g).OuterFencePcnt = ViolinPlot.Box.PcntOuterFence
            Next

            ' Receives the sorted values, the index permutation and the sorted group numbers.
            ' Results go into FiveNum, PTile and ErrBar.
            Call LegendDrawing.ComputeBoxPlotStatistics(ViolinPlot.Box, AxisValue, AxisGroup, AxisGroup1, FiveNum, ViolinPlot.PTile, ViolinPlot.ErrBar)

        End Sub

        ''' <summary>
        ''' Works like PreparePlotData but also builds high and low bar ends per point, in original
        ''' point order, from the chosen error input method. It then sets one error bar per group
        ''' instead of computing box statistics.
        ''' </summary>
        Public Sub LoadPlotArrays(ByVal ErrMethod As Enums._UserErrorInputType, ByRef ViolinPlot As ViolinPlotStructure, ByVal XYData As LegendStructures.PlotArrayType(), ByRef AxisValue() As Double, ByRef HVal() As Double, ByRef LVal() As Double, ByRef AxisGroup() As Integer, ByRef AxisGroup1() As Integer, ByRef AxisName() As String, ByRef FiveNum As LegendStructures.FiveNumberSummaryType())

            Dim ip, p As Integer

            ' AxisValue, HVal and LVal are 1-based over PD.PointCount. HVal and LVal stay indexed
            ' by original point number, because ComputeGroupErrorBars reads them through the sort
            ' permutation.
            ReDim AxisValue(ViolinPlot.PD.PointCount)
            ReDim HVal(ViolinPlot.PD.PointCount)
            ReDim LVal(ViolinPlot.PD.PointCount)
            ReDim AxisGroup(ViolinPlot.PD.PointCount)
            ReDim AxisGroup1(ViolinPlot.PD.PointCount)
            ReDim AxisName(ViolinPlot.PD.PointCount)

            For p = 1 To ViolinPlot.PD.PointCount
                AxisValue(p) = PlotFormFactory.UnscaleValue(XYData(p).Y, ViolinPlot.Axis(ViolinPlot.Meta.LoNum).Scale, ViolinPlot.Axis(ViolinPlot.Meta.LoNum).LogBaseId)
            Next

            ' If ErrMethod matches none of the three cases, HVal and LVal stay at the zeros left
            ' by ReDim.
            Select Case ErrMethod

                Case Enums._UserErrorInputType.None

                    ' The delta is added to and subtracted from Y in stored units before
                    ' UnscaleValue runs, so both bar ends pass through the same axis conversion as
                    ' the value itself.
                    For p = 1 To ViolinPlot.PD.PointCount
                        HVal(p) = PlotFormFactory.UnscaleValue(XYData(p).Y + XYData(p).ErrY.UserDelta, ViolinPlot.Axis(ViolinPlot.Meta.LoNum).Scale, ViolinPlot.Axis(ViolinPlot.Meta.LoNum).LogBaseId)
                        LVal(p) = PlotFormFactory.UnscaleValue(XYData(p).Y - XYData(p).ErrY.UserDelta, ViolinPlot.Axis(ViolinPlot.Meta.LoNum).Scale, ViolinPlot.Axis(ViolinPlot.Meta.LoNum).LogBaseId)
                    Next

                Case Enums._UserErrorInputType.Delta

                    For p = 1 To ViolinPlot.PD.PointCount
                        HVal(p) = PlotFormFactory.UnscaleValue(XYData(p).Y + XYData(p).ErrY.UserDelta, ViolinPlot.Axis(ViolinPlot.Meta.LoNum).Scale, ViolinPlot.Axis(ViolinPlot.Meta.LoNum).LogBaseId)
                        LVal(p) = PlotFormFactory.UnscaleValue(XYData(p).Y - XYData(p).ErrY.UserDelta, ViolinPlot.Axis(ViolinPlot.Meta.LoNum).Scale, ViolinPlot.Axis(ViolinPlot.Meta.LoNum).LogBaseId)
                    Next

                Case Enums._UserErrorInputType.Bounds

                    ' Bounds mode takes the user's upper and lower bounds as given and only
                    ' unscales them. Y is not involved.
                    For p = 1 To ViolinPlot.PD.PointCount
                        HVal(p) = PlotFormFactory.UnscaleValue(XYData(p).ErrY.UserUpperBound, ViolinPlot.Axis(ViolinPlot.Meta.LoNum).Scale, ViolinPlot.Axis(ViolinPlot.Meta.LoNum).LogBaseId)
                        LVal(p) = PlotFormFactory.UnscaleValue(XYData(p).ErrY.UserLowerBound, ViolinPlot.Axis(ViolinPlot.Meta.LoNum).Scale, ViolinPlot.Axis(ViolinPlot.Meta.LoNum).LogBaseId)
                    Next

            End Select

            ' Same argsort as in PreparePlotData. AxisGroup maps sorted positions back to original
            ' point indices.
            Call ArraySorter.ArgSortDoubles(ViolinPlot.PD.PointCount, AxisValue, AxisGroup)

            For p = 1 To ViolinPlot.PD.PointCount
                ip = AxisGroup(p)
                AxisGroup1(p) = XYData(ip).Group
                AxisName(p) = XYData(ip).Text
            Next

            ' Box parameters are set here because ComputeGroupErrorBars reads N, GroupStart and
            ' NumGroupsActive from them.
            ViolinPlot.Box.N = ViolinPlot.PD.PointCount
            ViolinPlot.Box.NumGroups = ViolinPlot.PD.NumGroups
            ViolinPlot.Box.NumGroupsActive = ViolinPlot.Box.NumGroups
            ViolinPlot.Box.GroupStart = 1
            ' FiveNum is resized without fence settings. ComputeGroupErrorBars fills only N, Mean,
            ' Q25, Q50 and Q75 for groups it finds.
            ReDim FiveNum(ViolinPlot.Box.NumGroupsActive)

            Call ComputeGroupErrorBars(ViolinPlot.Box, AxisValue, HVal, LVal, AxisGroup, AxisGroup1, ViolinPlot.ErrBar, FiveNum)

        End Sub

        ''' <summary>
        ''' For each group, takes the first row in sorted order whose group matches and uses that
        ''' point's value and bar ends as the group's mean and error limits. It also mirrors them
        ''' into FiveNum, with the high end as Q75, the mean as Q50 and the low end as Q25.
        ''' </summary>
        Public Sub ComputeGroupErrorBars(ByVal P As LegendDrawing.BoxPlotParmsStructure, ByVal XVal() As Double, ByVal HVal() As Double, ByVal LVal() As Double, ByVal gVal() As Integer, ByVal gMember() As Integer, ByRef ErrBarInfo As LegendDrawing.ErrorBarStructure, ByRef FiveNum As LegendStructures.FiveNumberSummaryType())

            'Do not set ErrBarInfo.ShowErrorBar here, just the appropriate symbol for section charts
            'Sets Mean with HError and LError

            Dim RowCount As Integer
            Dim g, row As Integer

            ' P is passed ByVal, so only the ErrBarInfo and FiveNum outputs carry results back.
            RowCount = P.N
            ' With no points the routine returns before resizing, and ErrBarInfo keeps whatever
            ' arrays it already had.
            If RowCount < 1 Then Exit Sub

            ' Resized per group, 0..NumGroupsActive. A group with no matching row keeps 0 values
            ' and False missing flags.
            ReDim ErrBarInfo.Mean(P.NumGroupsActive)
            ReDim ErrBarInfo.ErrLow(P.NumGroupsActive)
            ReDim ErrBarInfo.ErrHigh(P.NumGroupsActive)
            ReDim ErrBarInfo.ErrLowMissing(P.NumGroupsActive)
            ReDim ErrBarInfo.ErrHighMissing(P.NumGroupsActive)

            For g = P.GroupStart To P.NumGroupsActive
                For row = 1 To RowCount
                    ' gMember is in sorted order, and gVal(row) turns the sorted row into the
                    ' original point index used by XVal, HVal and LVal.
                    If gMember(row) = g Then
                        ErrBarInfo.Mean(g) = XVal(gVal(row))
                        ErrBarInfo.ErrHigh(g) = HVal(gVal(row))
                        ErrBarInfo.ErrLow(g) = LVal(gVal(row))
                        ' An end equal to -1.7E+308 is treated as absent. It collapses to the
                        ' mean, so the bar has zero length on that side, and the matching Missing
                        ' flag is set for the drawing code.
                        If ErrBarInfo.ErrHigh(g) = -1.7E+308 Then
                            ErrBarInfo.ErrHigh(g) = ErrBarInfo.Mean(g)
                            ErrBarInfo.ErrHighMissing(g) = True
                        End If
                        If ErrBarInfo.ErrLow(g) = -1.7E+308 Then
                            ErrBarInfo.ErrLow(g) = ErrBarInfo.Mean(g)
                            ErrBarInfo.ErrLowMissing(g) = True
                        End If
                        With FiveNum(g)
                            ' Each group is summarised by a single point, so N is 1 and the median
                            ' equals the mean.
                            .N = 1
                            .Mean = ErrBarInfo.Mean(g)
                            .Q75 = ErrBarInfo.ErrHigh(g)
                            .Q50 = ErrBarInfo.Mean(g)
                            .Q25 = ErrBarInfo.ErrLow(g)
                        End With
                        ' Stops at the first matching row, so any further points in the same group
                        ' do not affect its error bar.
                        Exit For
                    End If
                Next row
            Next g

        End Sub

        ''' <summary>
        ''' Sets the trace parameters, builds per-group density curves only when density display is
        ''' on, then rescales each curve so its highest value is 1.
        ''' </summary>
        Public Sub NormalizeDensities(ByRef ViolinPlot As ViolinPlotStructure, ByVal XYData As LegendStructures.PlotArrayType(), ByRef AxisValue() As Double, ByRef AxisGroup() As Integer, ByRef AxisGroup1() As Integer, ByRef TraceDetails As LegendStructures.DensityTraceType, ByRef DensityValues As LogLinearModels.DataCell(,), ByRef FiveNum As LegendStructures.FiveNumberSummaryType())

            ' An integration width method of 0 means no percentage range is used. Any other method
            ' takes IntWidthPctRange.
            If ViolinPlot.Density.IntWidthMethod = 0 Then
                TraceDetails.DensityPercent = 0
            Else
                TraceDetails.DensityPercent = ViolinPlot.Density.IntWidthPctRange
            End If

            TraceDetails.NumDensities = ViolinPlot.Density.NumCalcPoints

            TraceDetails.XMax = ViolinPlot.Axis(ViolinPlot.Meta.LoNum).Ref.Maximum
            TraceDetails.XMin = ViolinPlot.Axis(ViolinPlot.Meta.LoNum).Ref.Minimum
            ' The trace width is a tenth of the low axis's reference range. For example, a range
            ' of 0 to 50 gives a width of 5.
            TraceDetails.Wide = (TraceDetails.XMax - TraceDetails.XMin) / 10

            ' The density grid is reset first, so a caller with density display off gets a single
            ' empty cell.
            ReDim DensityValues(0, 0)

            If ViolinPlot.Density.ShowDensity <> 0 Then
                ' The loops below index DensityValues(g, j) for g up to NumGroups and j up to
                ' NumDensities, so this call must size the grid at least that large.
                Call BorderRenderer.BuildDensityArray(ViolinPlot.PD.PointCount, ViolinPlot.PD.NumGroups, AxisValue, AxisGroup, AxisGroup1, DensityValues, TraceDetails)

                'Normalize KDE to max(density)=1
                Dim g As Integer
                Dim MaxValue As Double
                Dim j, k As Integer
                For g = 1 To ViolinPlot.PD.NumGroups
                    MaxValue = 0
                    For j = 1 To TraceDetails.NumDensities
                        ' The running maximum starts at 0, so a group whose densities are all zero
                        ' or negative keeps MaxValue at 0.
                        If DensityValues(g, j).Density > MaxValue Then MaxValue = DensityValues(g, j).Density
                    Next
                    ' Skipping a zero maximum avoids division by zero. For example, densities
                    ' 0.02, 0.08 and 0.04 become 0.25, 1 and 0.5.
                    If MaxValue > 0 Then
                        For k = 1 To TraceDetails.NumDensities
                            DensityValues(g, k).Density = DensityValues(g, k).Density / MaxValue
                        Next
                    End If
                Next
            End If

        End Sub

        ''' <summary>
        ''' Draws legend items in the order given by Legend.EntryOrder. Code 0 is the form-type
        ''' symbol block, 1 is DrawLegend2, 2 is the line labels and 3 is DrawLegend. ViolinPlot is
        ''' ByRef, so temporary changes made here are seen by the recursive call and must be undone.
        ''' </summary>
        Public Sub DrawLegendEntries(ByVal d As Integer, ByRef ViolinPlot As ViolinPlotStructure, ByRef g As Graphics)

            Dim k, i1, i2, ShowSectionBoxPlot As Integer

            ' The entry counter restarts only for a top-level call. A recursive call continues
            ' numbering after entries already drawn.
            If Not DrawingCombinedLegend Then ViolinPlot.Legend.EntryId = 0
            For k = 0 To ViolinPlot.Legend.NumEntryOrder
                ' In the recursive pass only the symbol block is drawn. The outer call handles
                ' labels and other legends itself, so they are not drawn twice.
                If DrawingCombinedLegend AndAlso ViolinPlot.Legend.EntryOrder(k) <> 0 Then Continue For
                Select Case ViolinPlot.Legend.EntryOrder(k)
                    Case 0
                        Select Case ViolinPlot.Formtype
                            Case Enums._FormType.BoxPlotFrm1
                                ' Side(1)'s fill is used for the second swatch only when the box
                                ' plot has sections. Otherwise both swatches use Side(0).
                                If ViolinPlot.Box.NumSections = 0 Then i1 = 0 Else i1 = 1
                                Call LegendDrawing.DrawLegendEntries(d, ViolinPlot.Formtype, ViolinPlot.Box.NumSections, ViolinPlot.BD.NumGrp1s, ViolinPlot.Box.Side(0).BoxFill, ViolinPlot.Box.Side(i1).BoxFill, ViolinPlot.BD.Grp1Name, ViolinPlot.Legend, g)
                            Case Enums._FormType.BoxPlotFrm2
                                If ViolinPlot.Box.NumSections = 0 Then i2 = 0 Else i2 = 1
                                Call LegendDrawing.DrawLegendEntries(d, ViolinPlot.Formtype, ViolinPlot.Box.NumSections, ViolinPlot.BD.NumGrp2s, ViolinPlot.Box.Side(0).BoxFill, ViolinPlot.Box.Side(i2).BoxFill, ViolinPlot.BD.Grp2Name, ViolinPlot.Legend, g)
                            Case Enums._FormType.DensityPlotFrm1
                                Call LegendDrawing.DrawLegendEntries(d, ViolinPlot.Formtype, ViolinPlot.Box.NumSections, ViolinPlot.BD.NumGrp1s, ViolinPlot.Density.Fill, ViolinPlot.Density.Fill, ViolinPlot.BD.Grp1Name, ViolinPlot.Legend, g)
                            Case Enums._FormType.DensityPlotFrm2
                                Call LegendDrawing.DrawLegendEntries(d, ViolinPlot.Formtype, ViolinPlot.Box.NumSections, ViolinPlot.BD.NumGrp2s, ViolinPlot.Density.Fill, ViolinPlot.Density.Fill, ViolinPlot.BD.Grp2Name, ViolinPlot.Legend, g)
                            Case Enums._FormType.DotPlotFrm1
                                Call LegendDrawing.LayoutLegendEntries(d, ViolinPlot.BD.NumGrp1s, ViolinPlot.DotPlot, ViolinPlot.BD.Grp1Name, ViolinPlot.Legend, g)
                            Case Enums._FormType.DotPlotFrm2
                                Call LegendDrawing.LayoutLegendEntries(d, ViolinPlot.BD.NumGrp2s, ViolinPlot.DotPlot, ViolinPlot.BD.Grp2Name, ViolinPlot.Legend, g)
                            Case Enums._FormType.ErrorBarFrm1
                                Call LegendDrawing.DrawLegendSymbols(d, ViolinPlot.Formtype, ViolinPlot.BD.NumGrp1s, ViolinPlot.ErrBar, ViolinPlot.BD.Grp1Name, ViolinPlot.Legend, g)
                            Case Enums._FormType.ErrorBarFrm2
                                Call LegendDrawing.DrawLegendSymbols(d, ViolinPlot.Formtype, ViolinPlot.BD.NumGrp2s, ViolinPlot.ErrBar, ViolinPlot.BD.Grp2Name, ViolinPlot.Legend, g)
                            Case Enums._FormType.HistogramFrm1
                                Call LegendDrawing.DrawLegendEntries(d, ViolinPlot.Formtype, ViolinPlot.Box.NumSections, ViolinPlot.BD.NumGrp1s, ViolinPlot.HP.Histo.FillG, ViolinPlot.HP.Histo.FillG, ViolinPlot.BD.Grp1Name, ViolinPlot.Legend, g)
                            Case Enums._FormType.HistogramFrm2
                                Call LegendDrawing.DrawLegendEntries(d, ViolinPlot.Formtype, ViolinPlot.Box.NumSections, ViolinPlot.BD.NumGrp2s, ViolinPlot.HP.Histo.FillG, ViolinPlot.HP.Histo.FillG, ViolinPlot.BD.Grp2Name, ViolinPlot.Legend, g)
                            Case Enums._FormType.PercentileFrm1
                                Call LegendDrawing.DrawLegendEntries(d, ViolinPlot.Formtype, ViolinPlot.Box.NumSections, ViolinPlot.BD.NumGrp1s, ViolinPlot.PTile.Seg(1).FillGroups, ViolinPlot.PTile.Seg(1).FillGroups, ViolinPlot.BD.Grp1Name, ViolinPlot.Legend, g)
                                ' Percentile forms draw the group swatches first, then add the
                                ' percentile legend on top.
                                Call PlotLegendPercentilePlot(d, ViolinPlot, g)
                            Case Enums._FormType.PercentileFrm2
                                Call LegendDrawing.DrawLegendEntries(d, ViolinPlot.Formtype, ViolinPlot.Box.NumSections, ViolinPlot.BD.NumGrp2s, ViolinPlot.PTile.Seg(1).FillGroups, ViolinPlot.PTile.Seg(1).FillGroups, ViolinPlot.BD.Grp2Name, ViolinPlot.Legend, g)
                                Call PlotLegendPercentilePlot(d, ViolinPlot, g)
                            Case Enums._FormType.DblDendroFrm
                                ' Saves NumSections because the branches below may set it to 0,
                                ' and it is restored after the recursive call.
                                ShowSectionBoxPlot = ViolinPlot.Box.NumSections
                                ' Picks the component type by fixed priority: percentile, box,
                                ' density, dot, error bar, histogram. If none is enabled it falls
                                ' back to box. Percentile and the fallback both draw as a box plot
                                ' with sections turned off, so a percentile plot with 2 sections
                                ' gets a plain single-fill box legend.
                                If ViolinPlot.PTile.ShowPercentilePlot = 1 Then
                                    ViolinPlot.Formtype = Enums._FormType.BoxPlotFrm1
                                    ViolinPlot.Box.NumSections = 0
                                ElseIf ViolinPlot.Box.ShowBoxPlot = 1 Then
                                    ViolinPlot.Formtype = Enums._FormType.BoxPlotFrm1
                                ElseIf ViolinPlot.Density.ShowDensity = 1 Then
                                    ViolinPlot.Formtype = Enums._FormType.DensityPlotFrm1
                                ElseIf ViolinPlot.Box.ShowDotPlot = 1 Then
                                    ViolinPlot.Formtype = Enums._FormType.DotPlotFrm1
                                ElseIf ViolinPlot.ErrBar.ShowErrorBar = 1 Then
                                    ViolinPlot.Formtype = Enums._FormType.ErrorBarFrm1
                                ElseIf ViolinPlot.HP.Active = 1 Then
                                    ViolinPlot.Formtype = Enums._FormType.HistogramFrm1
                                Else
                                    ViolinPlot.Formtype = Enums._FormType.BoxPlotFrm1
                                    ViolinPlot.Box.NumSections = 0
                                End If
                                ' The flag must be cleared right after the recursive call. If it
                                ' stayed set, later top-level calls would skip everything but the
                                ' symbol block and stop resetting EntryId.
                                DrawingCombinedLegend = True
                                Call DrawLegendEntries(d, ViolinPlot, g)
                                DrawingCombinedLegend = False
                                ' Restores the combined form type and the saved section count, so
                                ' the rest of the plot drawing sees the caller's original
                                ' settings.
                                ViolinPlot.Formtype = Enums._FormType.DblDendroFrm
                                ViolinPlot.Box.NumSections = ShowSectionBoxPlot
                            Case Enums._FormType.ViolinPlotFrm2
                                ' Same scheme as DblDendroFrm but mapped to the Frm2 variants, so
                                ' the legend uses the second grouping's names and count.
                                ShowSectionBoxPlot = ViolinPlot.Box.NumSections
                                If ViolinPlot.PTile.ShowPercentilePlot = 1 Then
                                    ViolinPlot.Formtype = Enums._FormType.BoxPlotFrm2
                                    ViolinPlot.Box.NumSections = 0
                                ElseIf ViolinPlot.Box.ShowBoxPlot = 1 Then
                                    ViolinPlot.Formtype = Enums._FormType.BoxPlotFrm2
                                ElseIf ViolinPlot.Density.ShowDensity = 1 Then
                                    ViolinPlot.Formtype = Enums._FormType.DensityPlotFrm2
                                ElseIf ViolinPlot.Box.ShowDotPlot = 1 Then
                                    ViolinPlot.Formtype = Enums._FormType.DotPlotFrm2
                                ElseIf ViolinPlot.ErrBar.ShowErrorBar = 1 Then
                                    ViolinPlot.Formtype = Enums._FormType.ErrorBarFrm2
                                ElseIf ViolinPlot.HP.Active = 1 Then
                                    ViolinPlot.Formtype = Enums._FormType.HistogramFrm2
                                Else
                                    ViolinPlot.Formtype = Enums._FormType.BoxPlotFrm2
                                    ViolinPlot.Box.NumSections = 0
                                End If
                                DrawingCombinedLegend = True
                                Call DrawLegendEntries(d, ViolinPlot, g)
                                DrawingCombinedLegend = False
                                ViolinPlot.Formtype = Enums._FormType.ViolinPlotFrm2
                                ViolinPlot.Box.NumSections = ShowSectionBoxPlot
                        End Select
                    Case 1
                        Call DrawLegend2(d, ViolinPlot, g)
                    Case 2
                        Call LegendDrawing.DrawLegendLabels(d, ViolinPlot.NumLines, ViolinPlot.Legend, ViolinPlot.ExtraLines, ViolinPlot.Line, g)
                    Case 3
                        Call DrawLegend(d, ViolinPlot, g)
                End Select
            Next

        End Sub

        ''' <summary>
        ''' Logs the input's message, and if there are data rows registers a new overlay output
        ''' path. It optionally lets the user edit the plot in a modal form, then rebuilds plot
        ''' defaults from the possibly edited input string and draws.
        ''' </summary>
        Public Sub ShowPlotEditor(ByRef PO As Reporting2.PanelObjType, ByRef obSPl As ViolinPlotInStructure, ByRef NumOverlay As Integer, ByRef OverlaySaveAs As String(), ByRef Sender As Object)

            Dim Inp As ViolinPlotStructure
            Dim worker As System.ComponentModel.BackgroundWorker
            Dim tempDirectory, filePrefix As String
            Dim EditOverlay As ViolinPlotFrm

            ' Sender is an Object, so rptResults is resolved at run time. Writing it back keeps
            ' the caller's report box current.
            Dim rptResults As RichTextBox = CType(Sender.rptResults, RichTextBox)
            StyleMapper.AppendLine(rptResults, obSPl.SPL.OutMsg)
            Sender.rptResults = rptResults

            ' Inputs with no rows only log their message. No overlay is added and nothing is
            ' drawn.
            If obSPl.SPL.NumRows > 0 Then
                NumOverlay = NumOverlay + 1
                ' Preserve keeps earlier overlay paths. Entries are 1-based, matching NumOverlay
                ' after the increment.
                ReDim Preserve OverlaySaveAs(NumOverlay)
                tempDirectory = StringTable.ReadString(574048)
                filePrefix = StringTable.ReadString(565155)
                OverlaySaveAs(NumOverlay) = PathHelper.CombinePath(tempDirectory, filePrefix)

                obSPl.SPL.MetaFileName = OverlaySaveAs(NumOverlay)
                ' Both conditions are evaluated because And does not short-circuit. The dialog
                ' opens only for interactive edits while GlobalSettings.IsSaved is False.
                If obSPl.SPL.EditInteractive <> 0 And Not GlobalSettings.IsSaved Then
                    EditOverlay = My.Forms.ViolinPlotFrm
                    My.Forms.ViolinPlotFrm.DataInputType = CType(obSPl.SPL.ProcDataInputType, Enums._ProcDataInputType)
                    My.Forms.ViolinPlotFrm.FormType = obSPl.SPL.Formtype
                    ' The form receives clones of the settings and point data plus the current
                    ' input string. Only InString is read back afterwards.
                    EditOverlay.PlotInput.SPL = CType(obSPl.SPL.Clone, LegendStructures.SpInParmsType)
                    EditOverlay.PlotInput.InString = CStr(PO.V(0))
                    EditOverlay.PlotInput.XYData = CType(obSPl.XYData.Clone, LegendStructures.PlotArrayType())
                    Dim result As DialogResult = My.Forms.ViolinPlotFrm.ShowDialog()
                    ' The edited input string replaces PO.V(0) unless the form reports it is still
                    ' loading. The default setup below is then built from that string.
                    If Not My.Forms.ViolinPlotFrm._isLoading Then PO.V(0) = EditOverlay.PlotInput.InString
                    My.Forms.ViolinPlotFrm.Dispose()
                End If

                worker = New System.ComponentModel.BackgroundWorker
                ' Defaults are derived from the form type, the data input type and the current
                ' input string, so any edit made in the dialog affects the drawing.
                Call Inp.SetViolinPlotStructureDefaultValues(CInt(obSPl.SPL.Formtype), CType(obSPl.SPL.ProcDataInputType, Enums._ProcDataInputType), CStr(PO.V(0)))
                Call DrawViolinPlot(obSPl, Inp, worker)

            End If

        End Sub

        ''' <summary>
        ''' Stores the label text, then draws it only when the point falls inside the rectangle
        ''' bounded by the four axis locations.
        ''' </summary>
        Public Sub DrawDataLabel(ByRef ViolinPlot As ViolinPlotStructure, ByRef AxisVal1 As Single, ByRef AxisVal2 As Single, ByRef InputValue As String, ByRef g As Graphics)

            ' The text is stored through ByRef even when the point is out of range and nothing is
            ' drawn.
            ViolinPlot.DataLabel.Text = InputValue
            Dim X1, X2 As Single
            Dim LowVertLoc, HiVertLoc, HiHortLoc, LoHortLoc As Integer

            LowVertLoc = ViolinPlot.Meta.AxisLoc(ViolinPlot.Meta.LoVert)
            HiVertLoc = ViolinPlot.Meta.AxisLoc(ViolinPlot.Meta.HiVert)
            LoHortLoc = ViolinPlot.Meta.AxisLoc(ViolinPlot.Meta.LoHort)
            HiHortLoc = ViolinPlot.Meta.AxisLoc(ViolinPlot.Meta.HiHort)

            ' On a rotated plot the two coordinates are swapped, so X1 is always tested against
            ' the vertical axes and X2 against the horizontal ones.
            If ViolinPlot.Meta.Rotated Then
                X1 = AxisVal2
                X2 = AxisVal1
            Else
                X1 = AxisVal1
                X2 = AxisVal2
            End If

            ' The test requires HiHortLoc <= X2 <= LoHortLoc and LowVertLoc <= X1 <= HiVertLoc.
            ' For example, with vertical axes at 50 and 450 and horizontal axes at 40 and 400, the
            ' point (100, 200) is drawn and (30, 200) is skipped.
            If X2 >= HiHortLoc And X2 <= LoHortLoc Then
                If X1 >= LowVertLoc And X1 <= HiVertLoc Then
                    Call AxisHelper.DrawDataLabel(X1, X2, ViolinPlot.DataLabel, CType(ViolinPlot.DataLabelPosition, Enums._LabelPositionScatter), g)
                End If
            End If

        End Sub

    End Module
End Namespace
