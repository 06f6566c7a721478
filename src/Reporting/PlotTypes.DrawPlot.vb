' Renders a grouped x–y plot with fitted curves into a metafile. DrawPlot sets fixed fit and alpha
' flags, then reads every input row into a compact point list, into per-group raw buffers (run 0
' of `curves`) and into per-group weighted sums in `groupStats`. From these it builds optional
' robust quartile points, ellipses, Deming lines, smoothers and confidence curves, widening the x
' and y data extremes as it goes. It then fixes both axis ranges, fills template text, lays out
' the legend and axes, maps data to device with slope/intercept pairs, and paints each object in
' paint-list order. The BackgroundWorker is polled between stages, and drawing stops early when
' cancellation is pending.
Namespace Reporting
    Partial Module PlotTypes

        ''' <summary>
        ''' Every parameter is ByRef, and several plotIn.SPL fields are overwritten here:
        ''' CurveFitFlag, ShowAlpha, the Agreement defaults, MetaFileName and the Labels text.
        ''' Callers therefore see those values changed after the call. Axis indices follow one
        ''' convention throughout: 0 and 1 are the y pair and 2 and 3 the x pair, with Axis(2) and
        ''' Axis(0) giving the scales that data values are read with.
        ''' </summary>
        Public Sub DrawPlot(ByRef plotIn As DRPlotInType, ByRef plot As DRPlotType, ByRef worker As System.ComponentModel.BackgroundWorker)
            ' Both fit flags are set to 2 unconditionally. As a result, the later test of
            ' plotIn.SPL.CurveFitFlag = 2 before the confidence curves is always met, so only the
            ' stepX > 0 check can skip them.
            plot.CurveFitFlag = 2
            plotIn.SPL.CurveFitFlag = 2
            plot.Meta.InitializeAxes(plot.PlotData.Orientation)
            plot.PlotData.AllocateArrays()
            plot.PlotSubType = CType(plotIn.SPL.PlotSubType, ZENDEZO.Enums._PlotSubType)
            ' ShowAlpha is set to 1 just before the Select, so the Case 1 branch runs. It leaves
            ' AlphaFlag and NoIntFlag at 0, which means each curve's own Alpha (for example
            ' plot.CLInd.Alpha) and plot.NoInt are used later, not Alpha_In or NoInt_In.
            plotIn.SPL.ShowAlpha = 1
            Select Case plotIn.SPL.ShowAlpha
                Case 0
                    plot.AlphaFlag = 1
                    plot.NoIntFlag = 1
                Case 1
                    plot.AlphaFlag = 0
                    plot.NoIntFlag = 0
            End Select
            ' With no agreement data flagged, fixed values are filled in. Mean 1, SD 20 and
            ' multiplier 2 give LowLimit = 1 − 2×20 = −39 and UpLimit = 1 + 40 = 41. Each limit
            ' gets ±5 bounds (−44…−34 and 36…46), and the mean gets −4…6.
            If plotIn.SPL.Agreement.DataFlag = 0 Then
                With plotIn.SPL.Agreement
                    .DiffMean = 1.0
                    .DiffSD = 20.0
                    .DiffMeanLCL = .DiffMean - 5.0
                    .DiffMeanUCL = .DiffMean + 5.0
                    .LmtMultiplier = 2.0
                    .LowLimit = .DiffMean - .LmtMultiplier * .DiffSD
                    .LowLimitLCL = .LowLimit - 5.0
                    .LowLimitUCL = .LowLimit + 5.0
                    .UpLimit = .DiffMean + .LmtMultiplier * .DiffSD
                    .UpLimitLCL = .UpLimit - 5.0
                    .UpLimitUCL = .UpLimit + 5.0
                End With
            End If
            ' These are copied whatever the flags are, but they are read only where AlphaFlag or
            ' NoIntFlag is nonzero.
            plot.Alpha_In = plotIn.SPL.Alpha
            plot.NoInt_In = plotIn.SPL.NoInt
            ' A nonzero result from IsEmptyName means no file name was given, so a default is
            ' created in place before it becomes plot.MFName. CreateMetafile then opens that name.
            If PathHelper.IsEmptyName(plotIn.SPL.MetaFileName) <> 0 Then
                PathHelper.CreateDefaultName(plotIn.SPL.MetaFileName)
            End If
            plot.MFName = plotIn.SPL.MetaFileName

            ' Becomes True at the first accepted point whose subject is nonzero, and is never
            ' reset. It controls whether subject ids are stored in the group buffers and copies,
            ' and whether connecting lines and fills are split per subject.
            Dim hasSubjects As Boolean = False
            Dim needRegression, robust, needSmoothing As Boolean
            Dim legendLineCount As Integer
            Dim freq As Double
            Dim weightedFreq As Double
            Dim robustGroup() As Double
            Dim groupNo As Integer
            Dim showLineLegend As Boolean
            Dim paintIndex() As Integer
            Dim minGroups As Integer
            Dim points() As LegendStructures.PlotArrayType
            Dim pointCount, paintCount, subjectCount As Integer
            ' One record per group, indexed 1..NumGroups. Index 0 is allocated but not used. It
            ' holds the weighted sums gathered from the rows, then the robust quartile points,
            ' then the Deming intercept and slope. Later per-group drawing and curve calls receive
            ' this record.
            Dim groupStats() As LegendStructures.GroupAccumulator
            Dim robustData As LegendStructures.GroupCounter
            Dim subjectIds() As Integer
            Dim labelText As String
            Dim weight, xMax, xMin As Double
            Dim robustX() As Double
            Dim robustArrays As Boolean
            Dim xValid As Boolean
            Dim interiorLeft, interiorRight, interiorTop, interiorBottom As Integer
            Dim groupXMax(), groupXMin() As Double
            Dim xScale, yScale As Integer
            Dim xScaled, yScaled As Double
            Dim robustRank() As Integer
            Dim xValue, yValue As Double
            ' In `curves`, run 0 holds each group's accepted raw points. Runs 1..FrameCount hold
            ' computed curves, addressed by the IDs handed out below. `smoothCurves` run 0 is a
            ' frequency-expanded copy of run 0 that feeds the four smoothers.
            Dim curves, smoothCurves As LegendStructures.CurveHolder
            Dim yMax, yMin As Double
            Dim yValid As Boolean
            Dim zValue As Double
            Dim found As Boolean
            Dim groupIndex As Integer
            Dim order() As Integer
            Dim alpha, stepX As Double
            Dim predLow(), predHigh() As Double
            Dim errFlag As Integer
            Dim loess As ColorPalette.LoessType
            Dim objectId As Integer
            Dim show As Boolean
            Dim fillFormat As LegendStructures.FillFormatStructure
            Dim lineX(), lineY() As Double
            Dim radiusIntercept, radiusSlope As Double
            Dim px, py As Single
            Dim radiusPct As Integer
            Dim inside As Boolean
            Dim savedColor, savedSize As Integer
            Dim symbol As LegendStructures.SymbolStructure
            Dim lineFormat As LegendStructures.LineStructure
            Dim subjectPoints, subjectTotal As Integer
            Dim subjectX(), subjectY() As Double

            ' If CreateMetafile returns Nothing the method ends without drawing. The plot fields
            ' already set above stay changed. Disposing `gr` and then `mf` closes the recording
            ' when the Using blocks end, including on the early cancellation exits.
            Using mf As System.Drawing.Imaging.Metafile = PlotFormFactory.CreateMetafile(plot.MFName)
                If IsNothing(mf) Then Exit Sub
                Using gr As Graphics = Graphics.FromImage(mf)
                    gr.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
                    ' The text rendering hint comes from a numeric setting cast straight to the
                    ' enum, so that setting must hold a valid TextRenderingHint value.
                    gr.TextRenderingHint = CType(GlobalSettings.ResultPrecision, System.Drawing.Text.TextRenderingHint)

                    ' Labels are applied and the opposite axes synced before axis parameters load.
                    ' LoadAxisParams then sees the transferred settings for all four axes, in the
                    ' order 2, 3, 0, 1.
                    AxisHelper.ApplyAxisLabels(plot.Axis, plotIn.SPL.Labels)
                    'Axis Transfer
                    PlotFormFactory.SyncOppositeAxes(plot.Axis(2), plot.Axis(0))
                    PlotFormFactory.SyncOppositeAxes(plot.Axis(3), plot.Axis(1))
                    AxisScaling.LoadAxisParams(2, plot.Axis(2))
                    AxisScaling.LoadAxisParams(3, plot.Axis(3))
                    AxisScaling.LoadAxisParams(0, plot.Axis(0))
                    AxisScaling.LoadAxisParams(1, plot.Axis(1))
                    plot.PlotData.NumGroups = plotIn.SPL.NumGroups
                    ' Caps how many groups get legend names and legend visibility settings. Groups
                    ' above the cap still get their data, curves and drawing.
                    minGroups = SpecialFunctions.Min(GlobalSettings.DefaultStartIndex, plot.PlotData.NumGroups)

                    ' Input Group values index this array and the group buffers directly. Every
                    ' accepted row's Group must therefore lie in 1..NumGroups, or an
                    ' IndexOutOfRangeException follows.
                    ReDim groupStats(plot.PlotData.NumGroups)
                    robust = False
                    ' Either robust fit being active turns on the rank arrays. Those arrays are
                    ' sized to NumRows and indexed by accepted-point number.
                    If plot.RobRegM.Active <> 0 Then robust = True 'Robust M
                    If plot.RobRegQ.Active <> 0 Then robust = True 'Robust Q
                    robustData.Id2 = 0
                    robustArrays = robust
                    If robustArrays Then
                        ReDim robustX(plotIn.SPL.NumRows)
                        ReDim robustGroup(plotIn.SPL.NumRows)
                    End If
                    ' needRegression starts from the robust flag. It becomes True if any
                    ' regression, confidence, band or ellipse feature is active, or, when
                    ' GraphicsInitType is not 1, if HasFlaggedText finds flagged text. It gates
                    ' the confidence-curve stage and is stored in each group's ShowGridLines.
                    needRegression = robust
                    If plot.RegLine.Active Or plot.RegFill.Active Then needRegression = True
                    If plot.LinRegXY.Active <> 0 Then needRegression = True
                    If plot.OrthReg.Active <> 0 Then needRegression = True 'Orthogonal
                    If plot.CLInd.Active Or plot.CLIndFill.Active Then needRegression = True
                    If plot.CLMean.Active Or plot.CLMeanFill.Active Then needRegression = True
                    If plot.ConBand.Active Or plot.ConBandFill.Active Then needRegression = True
                    If plot.ProbEllipse.Active Or plot.ProbEllipseFill.Active Then needRegression = True
                    If Not needRegression And plotIn.SPL.GraphicsInitType <> 1 Then
                        If PlotFormFactory.HasFlaggedText(plot.Axis, plot.Labs, plot.Legend) Then needRegression = True
                    End If
                    For k As Integer = 1 To minGroups
                        plot.Symbols.Group(k).Text = plotIn.SPL.GroupName(k)
                        ' When more groups exist than the cap, the last capped group's name gets a
                        ' suffix read from the string table.
                        If plot.PlotData.NumGroups > GlobalSettings.DefaultStartIndex AndAlso k = GlobalSettings.DefaultStartIndex Then
                            plot.Symbols.Group(k).Text = plot.Symbols.Group(k).Text & StringTable.ReadString(393449)
                        End If
                    Next
                    ' Clears the accumulators for every group. PageCount takes NoInt or NoInt_In
                    ' depending on NoIntFlag. IsLandscape and ShowGridLines carry the robust and
                    ' needRegression flags into the record that later calls receive.
                    For k As Integer = 1 To plot.PlotData.NumGroups
                        With groupStats(k)
                            If plot.NoIntFlag = 0 Then
                                .PageCount = plot.NoInt
                            Else
                                .PageCount = plot.NoInt_In
                            End If
                            .BaselineOffset = 0.0 : .KerningAmount = 0.0 : .ColumnCount = 0 : .MinScale = 0.0 : .MaxScale = 0.0
                            .WordSpacing = 0.0 : .TextScale = 0.0 : .HyphenWidth = 0.0 : .LeadingValue = 0.0 : .SpaceBefore = 0.0
                            .IsLandscape = robust : .ShowGridLines = needRegression
                        End With
                    Next
                    ' Each active feature gets the next run number from 1 upward, and a line
                    ' shares its number with its fill. For example, with only CLMean and Loess
                    ' active, CLMean.ID = 1, Loess.ID = 2 and FrameCount = 2. Inactive features
                    ' keep whatever ID they held, and they are indexed only behind their Active
                    ' checks.
                    curves.FrameCount = 0
                    ReDim curves.RunIndices(20)
                    If plot.CLInd.Active Or plot.CLIndFill.Active Then
                        curves.FrameCount += 1
                        plot.CLInd.ID = curves.FrameCount : plot.CLIndFill.ID = curves.FrameCount
                    End If
                    If plot.CLMean.Active Or plot.CLMeanFill.Active Then
                        curves.FrameCount += 1
                        plot.CLMean.ID = curves.FrameCount : plot.CLMeanFill.ID = curves.FrameCount
                    End If
                    If plot.ConBand.Active Or plot.ConBandFill.Active Then 'Confidence Band
                        curves.FrameCount += 1
                        plot.ConBand.ID = curves.FrameCount : plot.ConBandFill.ID = curves.FrameCount
                    End If
                    If plot.ProbEllipse.Active Or plot.ProbEllipseFill.Active Then 'Probability Ellipse
                        curves.FrameCount += 1
                        plot.ProbEllipse.ID = curves.FrameCount : plot.ProbEllipseFill.ID = curves.FrameCount
                    End If
                    ' For the polynomial, spline, median smooth, loess and connecting line, only
                    ' the line's ID is set. The matching fill cases later read the line's ID to
                    ' find their run.
                    If plot.Poly.Active Or plot.PolyFill.Active Then 'Polynomial
                        curves.FrameCount += 1
                        plot.Poly.ID = curves.FrameCount
                    End If
                    If plot.Spline.Active Or plot.SplineFill.Active Then 'Spline
                        curves.FrameCount += 1
                        plot.Spline.ID = curves.FrameCount
                    End If
                    If plot.MedSmooth.Active Or plot.MedSmoothFill.Active Then 'Median smooth
                        curves.FrameCount += 1
                        plot.MedSmooth.ID = curves.FrameCount
                    End If
                    If plot.Loess.Active Or plot.LoessFill.Active Then 'Loess
                        curves.FrameCount += 1
                        plot.Loess.ID = curves.FrameCount
                    End If
                    If plot.DemingResidLine.Active <> 0 Then 'Deming Fit Line
                        curves.FrameCount += 1
                        plot.DemingResidLine.ID = curves.FrameCount
                    End If
                    If plot.ConnLine.Active Or plot.ConnFill.Active Then
                        curves.FrameCount += 1
                        plot.ConnLine.ID = curves.FrameCount
                    End If
                    If plot.DemingCLMeanLine.Active Or plot.DemingCLMeanFill.Active Then
                        curves.FrameCount += 1 : plot.DemingCLMeanLine.ID = curves.FrameCount : plot.DemingCLMeanFill.ID = curves.FrameCount
                    End If
                    ' Runs go from 0 to FrameCount. This must follow the numbering above, because
                    ' every assigned ID must be a valid index.
                    ReDim curves.Runs(curves.FrameCount)

                    ' Any one of the four smoothers makes the method build the frequency-expanded
                    ' copy of each group's points.
                    needSmoothing = False
                    If plot.Loess.Active Or plot.LoessFill.Active Then needSmoothing = True 'Loess
                    If plot.Spline.Active Or plot.SplineFill.Active Then needSmoothing = True 'Spline
                    If plot.MedSmooth.Active Or plot.MedSmoothFill.Active Then needSmoothing = True 'Median smooth
                    If plot.Poly.Active Or plot.PolyFill.Active Then needSmoothing = True 'Polynomial
                    ReDim smoothCurves.Runs(0)
                    ReDim smoothCurves.Runs(0).Entries(plot.PlotData.NumGroups)
                    ReDim groupXMax(plot.PlotData.NumGroups)
                    ReDim groupXMin(plot.PlotData.NumGroups)
                    ' Every run gets Level = NumGroups and a fresh Entries array, so drawing loops
                    ' over .Level visit every group. Only run 0 gets per-row buffers sized
                    ' NumRows, since each accepted row lands in at most one group.
                    For run As Integer = 0 To curves.FrameCount
                        curves.Runs(run).Level = plot.PlotData.NumGroups
                        ReDim curves.Runs(run).Entries(plot.PlotData.NumGroups)
                        If run = 0 Then
                            For k As Integer = 1 To plot.PlotData.NumGroups
                                ' The group x range starts at ±1e308, so a group with no points
                                ' keeps those values. Loess receives them as its x limits.
                                groupXMax(k) = -1.0E+308 : groupXMin(k) = 1.0E+308
                                With curves.Runs(0).Entries(k)
                                    .LineCount = 0
                                    ReDim .LineStarts(plotIn.SPL.NumRows) : ReDim .LineEnds(plotIn.SPL.NumRows)
                                    ReDim .LineBaselines(plotIn.SPL.NumRows) : ReDim .GlyphAdvances(plotIn.SPL.NumRows)
                                    ' SpanWidths exists only when a radius variable is set. Every
                                    ' later read or write of it sits behind the same RadiusVar > 0
                                    ' test.
                                    If plotIn.SPL.RadiusVar > 0 Then ReDim .SpanWidths(plotIn.SPL.NumRows)
                                    ReDim .LineTexts(plotIn.SPL.NumRows) : ReDim .LineHeights(plotIn.SPL.NumRows) : ReDim .LineWidths(plotIn.SPL.NumRows)
                                    .GlyphCount = 0 : .SpanCount = 0
                                End With
                            Next
                        End If
                    Next

                    pointCount = 0
                    ' Sized to NumRows but filled densely from index 1. pointCount is the number
                    ' of accepted rows, and the array is trimmed to it before drawing.
                    ReDim points(plotIn.SPL.NumRows)
                    xScale = plot.Axis(2).Scale
                    yScale = plot.Axis(0).Scale
                    xMin = 1.0E+308 : xMax = -1.0E+308
                    yMin = 1.0E+308 : yMax = -1.0E+308
                    plot.PlotData.ZMin = 1.0E+308 : plot.PlotData.ZMax = -1.0E+308
                    subjectCount = 0
                    ReDim subjectIds(plotIn.SPL.NumRows)
                    ' Each row is read with the x and y axis scales. A row is kept only if both
                    ' values are valid and its weighted frequency is positive.
                    For row As Integer = 1 To plotIn.SPL.NumRows
                        With plotIn.XYData(row)
                            PlotRenderer3.TryReadValue(.X, xScale, xValue, xValid)
                            PlotRenderer3.TryReadValue(.Y, yScale, yValue, yValid)
                            ' Negative weights become 0. Frequency is truncated with Int, and
                            ' negative results become 0. For example, W = 1.5 and F = 2.9 give
                            ' freq 2 and weightedFreq 3, while F = 0.4 gives freq 0 and the row is
                            ' dropped.
                            weight = .W
                            If weight < 0.0 Then weight = 0.0
                            freq = Int(.F)
                            If freq < 0.0 Then freq = 0.0
                            weightedFreq = freq * weight
                            ' Without a radius variable, z is set to the −1.7E+308 sentinel. The z
                            ' range and bubble sizing skip that value.
                            If plotIn.SPL.RadiusVar > 0 Then
                                zValue = CDbl(.Z)
                            Else
                                zValue = -1.7E+308
                            End If
                            labelText = .Text
                        End With
                        ' Accepted points are numbered 1, 2, … in row order. robustData.Id2
                        ' follows that count, so the robust pass later walks exactly these points.
                        If yValid And xValid And weightedFreq > 0.0 Then
                            pointCount += 1
                            robustData.Id2 = pointCount
                            With points(pointCount)
                                .X = xValue
                                .Y = yValue
                                .F = freq
                                .W = weight
                                .Z = zValue
                                .Text = labelText
                                ' Scaled x and y come from UnscaleValue with each axis scale and
                                ' log base. Fits, sums and curves all work on these scaled values,
                                ' while xMin/xMax and yMin/yMax use the values as read.
                                .XScaled = PlotFormFactory.UnscaleValue(.X, plot.Axis(2).Scale, plot.Axis(2).LogBaseId)
                                .YScaled = PlotFormFactory.UnscaleValue(.Y, plot.Axis(0).Scale, plot.Axis(0).LogBaseId)
                                xScaled = .XScaled : yScaled = .YScaled

                                ' Any nonzero subject, negative included, turns on subject
                                ' handling. The absolute value is then stored, so subjects −3 and
                                ' 3 are the same.
                                .Subject = plotIn.XYData(row).Subject
                                If .Subject <> 0 Then hasSubjects = True
                                .Subject = Math.Abs(.Subject)

                                ' A linear search keeps distinct subjects in first-seen order,
                                ' subject 0 included when it appears. The cost is rows × distinct
                                ' subjects.
                                found = False
                                For s As Integer = 1 To subjectCount
                                    If subjectIds(s) = .Subject Then
                                        found = True
                                        Exit For
                                    End If
                                Next
                                If Not found Then
                                    subjectCount += 1 : subjectIds(subjectCount) = .Subject
                                End If

                                .Group = plotIn.XYData(row).Group
                                groupNo = .Group
                                ' Scaled x and group are stored at the point's own index, so the
                                ' ranking step can sort points by group and then x.
                                If robustArrays Then
                                    robustX(pointCount) = xScaled
                                    robustGroup(pointCount) = groupNo
                                End If
                                ' A point whose scaled x or y is the −1.7E+308 sentinel stays in
                                ' `points` and in the raw data range. It is left out of the group
                                ' buffers and sums.
                                If xScaled <> -1.7E+308 And yScaled <> -1.7E+308 Then
                                    groupIndex = .Group
                                    ' The run 0 buffers use these fields: LineStarts = source row,
                                    ' LineBaselines = scaled x, GlyphAdvances = scaled y, LineEnds
                                    ' = subject, LineWidths = freq, LineHeights = weight,
                                    ' SpanWidths = z and LineTexts = label. Every later stage
                                    ' reads them with these meanings.
                                    With curves.Runs(0).Entries(groupIndex)
                                        .LineCount += 1
                                        .LineStarts(.LineCount) = row
                                        .LineBaselines(.LineCount) = xScaled
                                        .GlyphAdvances(.LineCount) = yScaled
                                        If hasSubjects Then .LineEnds(.LineCount) = points(pointCount).Subject
                                        .LineWidths(.LineCount) = freq
                                        .LineHeights(.LineCount) = weight
                                        ' The per-group x range is kept in scaled units and later
                                        ' becomes the Loess interval limits.
                                        If .LineBaselines(.LineCount) > groupXMax(groupIndex) Then groupXMax(groupIndex) = .LineBaselines(.LineCount)
                                        If .LineBaselines(.LineCount) < groupXMin(groupIndex) Then groupXMin(groupIndex) = .LineBaselines(.LineCount)
                                        If plotIn.SPL.RadiusVar > 0 Then
                                            .SpanWidths(.LineCount) = zValue
                                            If zValue <> -1.7E+308 Then
                                                ' Only real z values widen the z range, so the
                                                ' sentinel cannot stretch the bubble scale.
                                                If zValue > plot.PlotData.ZMax Then plot.PlotData.ZMax = zValue
                                                If zValue < plot.PlotData.ZMin Then plot.PlotData.ZMin = zValue
                                            End If
                                        End If
                                        .LineTexts(.LineCount) = labelText
                                    End With
                                    ' ColumnCount counts points and BaselineOffset sums freq.
                                    ' KerningAmount sums wf = freq×weight. MinScale and
                                    ' WordSpacing both hold Σx·wf, MaxScale and TextScale Σy·wf,
                                    ' HyphenWidth Σxy·wf, LeadingValue Σx²·wf and SpaceBefore
                                    ' Σy²·wf. For example, x = 2, y = 3, wf = 3 adds 6, 9, 18, 12
                                    ' and 27.
                                    With groupStats(.Group)
                                        .ColumnCount += 1 : .BaselineOffset += freq : .KerningAmount += weightedFreq
                                        .MinScale += xScaled * weightedFreq : .MaxScale += yScaled * weightedFreq
                                        .WordSpacing += xScaled * weightedFreq : .TextScale += yScaled * weightedFreq
                                        .HyphenWidth += xScaled * yScaled * weightedFreq : .LeadingValue += xScaled * xScaled * weightedFreq
                                        .SpaceBefore += yScaled * yScaled * weightedFreq
                                    End With
                                End If
                                ' These extremes use the values as read, not the scaled ones. They
                                ' cover every accepted point, including points kept out of the
                                ' group buffers.
                                If xValue > xMax Then xMax = xValue
                                If xValue < xMin Then xMin = xValue
                                If yValue > yMax Then yMax = yValue
                                If yValue < yMin Then yMin = yValue
                            End With
                        End If
                    Next
                    ' In a single-line If, every colon-separated statement belongs to the Then.
                    ' With no accepted point, the range becomes the last row's values up to one
                    ' more, for example x = 5 gives 5..6. With no rows at all, both axes become
                    ' 0..1.
                    If pointCount = 0 Then xMin = xValue : xMax = xValue + 1.0 : yMin = yValue : yMax = yValue + 1.0
                    ' Trims the run 0 arrays that the copies and sorts walk down to LineCount.
                    ' LineEnds, LineTexts and SpanWidths keep their NumRows size.
                    For k As Integer = 1 To curves.Runs(0).Level
                        With curves.Runs(0).Entries(k)
                            ReDim Preserve .LineStarts(.LineCount) : ReDim Preserve .LineBaselines(.LineCount) : ReDim Preserve .GlyphAdvances(.LineCount)
                            ReDim Preserve .LineWidths(.LineCount) : ReDim Preserve .LineHeights(.LineCount)
                        End With
                        ' The smoother copy repeats each point by its integer frequency. For
                        ' example, freq 2 and then 1 give three entries, with the first point
                        ' twice. BaselineOffset is summed in the same branch that fills run 0, so
                        ' the sizes match. Weight is copied into LineHeights but does not repeat
                        ' points.
                        If needSmoothing Then
                            With smoothCurves.Runs(0).Entries(k)
                                .LineCount = CInt(groupStats(k).BaselineOffset)
                                ReDim .LineBaselines(.LineCount) : ReDim .GlyphAdvances(.LineCount) : ReDim .LineStarts(.LineCount) : ReDim .LineHeights(.LineCount)
                                If hasSubjects Then ReDim .LineEnds(.LineCount)
                                Dim copied As Integer = 0
                                For src As Integer = 1 To curves.Runs(0).Entries(k).LineCount
                                    For rep As Integer = 1 To CInt(curves.Runs(0).Entries(k).LineWidths(src))
                                        copied += 1
                                        If hasSubjects Then .LineEnds(copied) = curves.Runs(0).Entries(k).LineEnds(src)
                                        .LineBaselines(copied) = curves.Runs(0).Entries(k).LineBaselines(src)
                                        .GlyphAdvances(copied) = curves.Runs(0).Entries(k).GlyphAdvances(src)
                                        .LineHeights(copied) = curves.Runs(0).Entries(k).LineHeights(src)
                                        .LineStarts(copied) = curves.Runs(0).Entries(k).LineStarts(src)
                                    Next
                                Next
                            End With
                        End If
                    Next

                    ' The connecting-line run is a reordered copy of run 0. Option1 0 keeps input
                    ' order, 1 sorts by scaled x and 2 sorts by scaled y. `order` holds source
                    ' indices from ArgSortDoubles. The subject ids move with their points, so the
                    ' per-subject split later stays aligned.
                    If plot.ConnLine.Active Or plot.ConnFill.Active Then
                        For k As Integer = 1 To plot.PlotData.NumGroups
                            With curves.Runs(plot.ConnLine.ID).Entries(k)
                                .LineCount = curves.Runs(0).Entries(k).LineCount
                                ReDim .LineBaselines(.LineCount) : ReDim .GlyphAdvances(.LineCount)
                                If hasSubjects Then ReDim .LineEnds(.LineCount)
                                ReDim order(.LineCount)
                                Select Case plot.ConnLine.Option1
                                    Case 0 'No Rank
                                        For j As Integer = 1 To .LineCount : order(j) = j : Next
                                    Case 1 'Rank X Variable
                                        ArraySorter.ArgSortDoubles(.LineCount, curves.Runs(0).Entries(k).LineBaselines, order)
                                    Case 2 'Rank Y Variable
                                        ArraySorter.ArgSortDoubles(.LineCount, curves.Runs(0).Entries(k).GlyphAdvances, order)
                                End Select
                                For j As Integer = 1 To .LineCount
                                    Dim src As Integer = order(j)
                                    If hasSubjects Then .LineEnds(j) = curves.Runs(0).Entries(k).LineEnds(src)
                                    .LineBaselines(j) = curves.Runs(0).Entries(k).LineBaselines(src)
                                    .GlyphAdvances(j) = curves.Runs(0).Entries(k).GlyphAdvances(src)
                                Next
                            End With
                        Next
                        If worker.CancellationPending Then Exit Sub
                    End If
                    ' Ranks the accepted points by group and then scaled x. The robust loop reads
                    ' robustRank(k) as the point index at position k.
                    If robustArrays Then
                        ReDim robustRank(pointCount)
                        ArraySorter.RankByTwoDoubleKeys(pointCount, robustGroup, robustX, robustRank)
                    End If
                    ' For each group, GetIntegerBounds turns the 0.25, 0.5 and 0.75 fractions of
                    ' the group's total frequency into two integer positions each. Those positions
                    ' go into EndPoint, OriginPoint and ControlPoint. Items is freshly ReDim'd, so
                    ' every EdgeCount starts at 0.
                    If robust Then 'Calc Robust lines
                        ReDim robustData.Items(plot.PlotData.NumGroups)
                        For k As Integer = 1 To plot.PlotData.NumGroups
                            With robustData.Items(k)
                                CurveFitting.GetIntegerBounds(0.25, groupStats(k).BaselineOffset, .EndPoint.X, .EndPoint.Y)
                                CurveFitting.GetIntegerBounds(0.5, groupStats(k).BaselineOffset, .OriginPoint.X, .OriginPoint.Y)
                                CurveFitting.GetIntegerBounds(0.75, groupStats(k).BaselineOffset, .ControlPoint.X, .ControlPoint.Y)
                            End With
                        Next
                        ' Walks the points in rank order, counting each point freq times within
                        ' its own group. When the running count equals a stored position, that
                        ' point's scaled x and y are recorded. For example, frequencies 1, 2, 1
                        ' fill positions 1, 2, 3, 4, with the second point taking positions 2 and
                        ' 3.
                        For k As Integer = 1 To robustData.Id2
                            Dim rankRow As Integer = robustRank(k)
                            Dim rankGroup As Integer = points(rankRow).Group
                            With robustData.Items(rankGroup)
                                Dim repeats As Integer = CInt(points(rankRow).F)
                                For rep As Integer = 1 To repeats
                                    .EdgeCount += 1
                                    If .EdgeCount = .EndPoint.X Then
                                        .Top3.Y = points(rankRow).YScaled : .Top3.X = points(rankRow).XScaled
                                    End If
                                    If .EdgeCount = .EndPoint.Y Then
                                        .Width3.Y = points(rankRow).YScaled : .Width3.X = points(rankRow).XScaled
                                    End If
                                    If .EdgeCount = .OriginPoint.X Then
                                        .Left3.Y = points(rankRow).YScaled : .Left3.X = points(rankRow).XScaled
                                    End If
                                    If .EdgeCount = .OriginPoint.Y Then
                                        .Bottom3.Y = points(rankRow).YScaled : .Bottom3.X = points(rankRow).XScaled
                                    End If
                                    If .EdgeCount = .ControlPoint.X Then
                                        .Right2.Y = points(rankRow).YScaled : .Right2.X = points(rankRow).XScaled
                                    End If
                                    If .EdgeCount = .ControlPoint.Y Then
                                        .Height2.Y = points(rankRow).YScaled : .Height2.X = points(rankRow).XScaled
                                    End If
                                Next
                            End With
                        Next
                        ' Copies the six captured points into each group record.
                        ' RotationAngle/SkewAngle and Opacity/StrokeWidth get the 0.25 pair,
                        ' DpiX/DpiY and DashLength/GapLength the 0.5 pair, and Brightness/Contrast
                        ' and ClipInset/ClipRadius the 0.75 pair.
                        For k As Integer = 1 To plot.PlotData.NumGroups
                            With robustData.Items(k)
                                groupStats(k).RotationAngle = .Top3.X : groupStats(k).SkewAngle = .Top3.Y
                                groupStats(k).DpiX = .Left3.X : groupStats(k).DpiY = .Left3.Y
                                groupStats(k).Brightness = .Right2.X : groupStats(k).Contrast = .Right2.Y
                                groupStats(k).Opacity = .Width3.X : groupStats(k).StrokeWidth = .Width3.Y
                                groupStats(k).DashLength = .Bottom3.X : groupStats(k).GapLength = .Bottom3.Y
                                groupStats(k).ClipInset = .Height2.X : groupStats(k).ClipRadius = .Height2.Y
                            End With
                        Next
                    End If
                    ' Runs once per group after the sums and the robust points are in place. It
                    ' runs before every step below that passes groupStats(k) along or reads its
                    ' fields.
                    For k As Integer = 1 To plot.PlotData.NumGroups
                        PlotRenderer3.UpdateStatistics(groupStats(k))
                    Next
                    ' Ellipses need at least two raw points in a group. Alpha comes from the
                    ' ellipse setting unless AlphaFlag is set. The outline widens the y range and
                    ' the raw x range only when IsDirty is set, and the outline is drawn later
                    ' only under that same condition.
                    If plot.ProbEllipse.Active Or plot.ProbEllipseFill.Active Then 'Probability Ellipse
                        For k As Integer = 1 To plot.PlotData.NumGroups
                            If groupStats(k).ColumnCount >= 2 Then
                                With curves.Runs(plot.ProbEllipse.ID).Entries(k)
                                    .LineCount = plot.ProbEllipse.NumCalcs
                                    If plot.AlphaFlag = 0 Then
                                        alpha = plot.ProbEllipse.Alpha
                                    Else
                                        alpha = plot.Alpha_In
                                    End If
                                    PlotRenderer3.ComputeEllipsePoints(.LineCount, alpha, groupStats(k), .LineBaselines, .GlyphAdvances)
                                    ' The x range is widened with Axis(3)'s scale, and this
                                    ' happens before the x axis is fixed below, so the ellipse
                                    ' fits inside it.
                                    If groupStats(k).IsDirty Then
                                        PlotFormFactory.AccumulateSeriesRange(.LineCount, .GlyphAdvances, plot.Axis(0).Scale, plot.Axis(0).LogBaseId, yMin, yMax)
                                        PlotFormFactory.AccumulateSeriesRange(.LineCount, .LineBaselines, plot.Axis(3).Scale, plot.Axis(3).LogBaseId, xMin, xMax)
                                    End If
                                End With
                            End If
                        Next
                        If worker.CancellationPending Then Exit Sub
                    End If
                    ' The x axis is fixed here, before the confidence and Deming curves, because
                    ' those curves space their x values across Axis(2).Ref.Minimum..Maximum. Steps
                    ' after this point widen only y.
                    plot.PlotData.PointCount = pointCount
                    plot.PlotData.LogScale(plot.PlotData.IndexX) = plot.Axis(2).Scale
                    plot.Axis(2).Ref.DataMax = xMax : plot.Axis(2).Ref.DataMin = xMin
                    plot.Axis(3).Ref.DataMax = xMax : plot.Axis(3).Ref.DataMin = xMin
                    PlotFormFactory.ApplyAxisScale(plot.Axis(2), plot.Axis(3), xMin, xMax, False)
                    PlotRenderer3.ComputeAxisRange(plot.Axis(2))
                    PlotRenderer3.ComputeAxisRange(plot.Axis(3))
                    plot.Meta.Max(plot.Meta.XAxisIndex) = plot.Axis(2).Ref.Maximum : plot.Meta.Min(plot.Meta.XAxisIndex) = plot.Axis(2).Ref.Minimum

                    ' With Deming grouping levels present, each group's intercept Beta(0) and
                    ' slope Beta(1) go into ParagraphSpacing and IndentWidth. The residual line
                    ' and the Deming fill use them.
                    For k As Integer = 1 To plot.PlotData.NumGroups
                        If plotIn.SPL.Deming.NumGroupingLevels > 0 Then
                            groupStats(k).ParagraphSpacing = plotIn.SPL.Deming.Group(k).Beta(0)
                            groupStats(k).IndentWidth = plotIn.SPL.Deming.Group(k).Beta(1)
                        End If
                        ' The label strings are overwritten on each pass, so after the loop they
                        ' hold the last group's values. The slope's sign picks one of two joining
                        ' strings, and its absolute value is formatted after it, so the sign is
                        ' not printed twice.
                        If plotIn.SPL.GraphicsInitType <> 1 Then
                            plotIn.SPL.Labels.LabelR = ListSamples.FormatNumberValue(plotIn.SPL.Deming.Group(k).Corr, StringTable.ReadString(181898))
                            plotIn.SPL.Labels.LabelA = ListSamples.FormatNumberValue(groupStats(k).ParagraphSpacing, StringTable.ReadString(181898))
                            plotIn.SPL.Labels.LabelB = ListSamples.FormatNumberValue(groupStats(k).IndentWidth, StringTable.ReadString(181898))
                            ' With more than one x or y variable the model text uses a fixed
                            ' prefix instead of the y label, and it does not end with the x label.
                            If plotIn.SPL.Deming.NumXVars > 1 Or plotIn.SPL.Deming.NumYVars > 1 Then
                                plotIn.SPL.Labels.Model = StringTable.ReadString(566546) & plotIn.SPL.Labels.LabelA &
                                    If(groupStats(k).IndentWidth < 0.0, StringTable.ReadString(1753), StringTable.ReadString(293499)) &
                                    ListSamples.FormatNumberValue(Math.Abs(groupStats(k).IndentWidth), StringTable.ReadString(181898)) &
                                    StringTable.ReadString(566555)
                            Else
                                plotIn.SPL.Labels.Model = plotIn.SPL.Labels.LabelY & StringTable.ReadString(566560) & plotIn.SPL.Labels.LabelA &
                                    If(groupStats(k).IndentWidth < 0.0, StringTable.ReadString(1753), StringTable.ReadString(293499)) &
                                    ListSamples.FormatNumberValue(Math.Abs(groupStats(k).IndentWidth), StringTable.ReadString(181898)) &
                                    StringTable.ReadString(195739) & plotIn.SPL.Labels.LabelX
                            End If
                            plotIn.SPL.Labels.LabelM = plotIn.SPL.Labels.Model
                        End If
                        ' stepX spreads the curve points across the x axis. For example, an axis
                        ' of 0..10 with 11 calcs gives stepX = 1 and x values 0, 1, …, 10 at j =
                        ' 1..11.
                        stepX = (plot.Axis(2).Ref.Maximum - plot.Axis(2).Ref.Minimum) / (plot.DemingCLMeanLine.NumCalcs - 1)
                        If plot.DemingCLMeanFill.Active Or plot.DemingCLMeanLine.Active Then
                            With curves.Runs(plot.DemingCLMeanLine.ID).Entries(k)
                                .LineCount = plot.DemingCLMeanLine.NumCalcs
                                ReDim .LineBaselines(.LineCount) : ReDim .GlyphAdvances(.LineCount) : ReDim .GlyphOffsets(.LineCount)
                                ReDim predLow(.LineCount) : ReDim predHigh(.LineCount)
                                ' The loop also writes slot 0, as Minimum − stepX. The prediction
                                ' calls and the drawing use only slots 1..LineCount.
                                For j As Integer = 0 To .LineCount : .LineBaselines(j) = plot.Axis(2).Ref.Minimum + (j - 1) * stepX : Next
                                For j As Integer = 1 To .LineCount
                                    ' For each grid x, the call fills predLow and predHigh and the
                                    ' two curves GlyphAdvances and GlyphOffsets. It also receives
                                    ' the group's Deming data and j. The two curves are what the
                                    ' Deming line and fill cases draw.
                                    DemingJackknife.ComputePredictionInterval(j, .LineBaselines(j), predLow(j), predHigh(j), .GlyphAdvances(j), .GlyphOffsets(j), plotIn.SPL.Deming.Group(k))
                                Next
                                PlotFormFactory.UpdateDataExtremes(.LineCount, .GlyphAdvances, .GlyphOffsets, plot.Axis(0).Scale, plot.Axis(0).LogBaseId, yMin, yMax)
                            End With
                        End If
                    Next
                    ' For each group with at least two points, fitted y = intercept + slope × raw
                    ' scaled x is stored at the same index as the raw point. For example,
                    ' intercept 1 and slope 2 give 7 at x = 3. The drawing pairs each raw point
                    ' with its fitted value.
                    If plot.DemingResidLine.Active <> 0 Then
                        For k As Integer = 1 To plot.PlotData.NumGroups
                            If groupStats(k).ColumnCount >= 2 Then
                                With curves.Runs(plot.DemingResidLine.ID).Entries(k)
                                    .LineCount = curves.Runs(0).Entries(k).LineCount
                                    ReDim .LineBaselines(.LineCount) : ReDim .GlyphAdvances(.LineCount)
                                    For j As Integer = 1 To curves.Runs(0).Entries(k).LineCount
                                        .LineBaselines(j) = curves.Runs(0).Entries(k).LineBaselines(j)
                                        .GlyphAdvances(j) = groupStats(k).ParagraphSpacing + groupStats(k).IndentWidth * .LineBaselines(j)
                                    Next
                                    PlotFormFactory.AccumulateSeriesRange(.LineCount, .GlyphAdvances, plot.Axis(0).Scale, plot.Axis(0).LogBaseId, yMin, yMax)
                                End With
                            End If
                        Next
                    End If
                    ' Loess reads the frequency-expanded copy. The fraction is Option1 / 100 with
                    ' a lower limit of 0.01, the degree term is Option2 + 1 and the iteration
                    ' count is Option3. The group's scaled x range and NumCalcs give the output
                    ' grid.
                    If plot.Loess.Active Or plot.LoessFill.Active Then 'Loess
                        For k As Integer = 1 To plot.PlotData.NumGroups
                            errFlag = 0
                            With curves.Runs(plot.Loess.ID).Entries(k)
                                loess.N = smoothCurves.Runs(0).Entries(k).LineCount
                                loess.Frac = plot.Loess.Option1 / 100.0
                                If loess.Frac < 0.01 Then loess.Frac = 0.01
                                If loess.Frac > 99.0 Then loess.Frac = 0.99
                                loess.NumIters = plot.Loess.Option3
                                loess.P = plot.Loess.Option2 + 1
                                loess.XMax = groupXMax(k) : loess.XMin = groupXMin(k) : loess.NumIntervals = plot.Loess.NumCalcs
                                .LineCount = plot.Loess.NumCalcs
                                ' A nonzero errFlag sets LineCount to 0, so the drawing and range
                                ' steps treat the curve as having no points.
                                CurveFitting.BuildLoessIntervals(loess, smoothCurves.Runs(0).Entries(k).LineBaselines, smoothCurves.Runs(0).Entries(k).GlyphAdvances, .LineBaselines, .GlyphAdvances, errFlag)
                                If errFlag <> 0 Then .LineCount = 0
                                PlotFormFactory.AccumulateSeriesRange(.LineCount, .GlyphAdvances, plot.Axis(0).Scale, plot.Axis(0).LogBaseId, yMin, yMax)
                            End With
                        Next
                    End If
                    ' The spline works on the expanded copy. Option1 + 1 is passed as its order
                    ' setting, and the output has NumCalcs points.
                    If plot.Spline.Active Or plot.SplineFill.Active Then 'Spline
                        For k As Integer = 1 To plot.PlotData.NumGroups
                            errFlag = 0
                            With curves.Runs(plot.Spline.ID).Entries(k)
                                .LineCount = plot.Spline.NumCalcs
                                CurveFitting.FitSmoothingCurve(smoothCurves.Runs(0).Entries(k).LineCount, .LineCount, plot.Spline.Option1 + 1, smoothCurves.Runs(0).Entries(k).LineBaselines, smoothCurves.Runs(0).Entries(k).GlyphAdvances, .LineBaselines, .GlyphAdvances, errFlag)
                                If errFlag <> 0 Then .LineCount = 0
                                PlotFormFactory.AccumulateSeriesRange(.LineCount, .GlyphAdvances, plot.Axis(0).Scale, plot.Axis(0).LogBaseId, yMin, yMax)
                            End With
                        Next
                    End If
                    ' The median smooth outputs one value per expanded input point, and Option1 is
                    ' passed as its setting. On error the curve is marked empty.
                    If plot.MedSmooth.Active Or plot.MedSmoothFill.Active Then 'Median smooth
                        For k As Integer = 1 To plot.PlotData.NumGroups
                            errFlag = 0
                            With curves.Runs(plot.MedSmooth.ID).Entries(k)
                                .LineCount = smoothCurves.Runs(0).Entries(k).LineCount
                                CurveFitting.SmoothSeries(smoothCurves.Runs(0).Entries(k).LineCount, plot.MedSmooth.Option1, smoothCurves.Runs(0).Entries(k).LineBaselines, smoothCurves.Runs(0).Entries(k).GlyphAdvances, .LineBaselines, .GlyphAdvances, errFlag)
                                If errFlag <> 0 Then .LineCount = 0
                                PlotFormFactory.AccumulateSeriesRange(.LineCount, .GlyphAdvances, plot.Axis(0).Scale, plot.Axis(0).LogBaseId, yMin, yMax)
                            End With
                        Next
                    End If
                    ' The polynomial receives plot.Poly itself and the fixed x axis limits, so its
                    ' output grid follows the axis range, not the group's data range.
                    If plot.Poly.Active Or plot.PolyFill.Active Then 'Polynomial
                        For k As Integer = 1 To plot.PlotData.NumGroups
                            errFlag = 0
                            With curves.Runs(plot.Poly.ID).Entries(k)
                                .LineCount = plot.Poly.NumCalcs
                                CurveFitting.FitPolynomialCurve(smoothCurves.Runs(0).Entries(k).LineCount, .LineCount, plot.Poly, plot.Axis(2).Ref.Minimum, plot.Axis(2).Ref.Maximum, smoothCurves.Runs(0).Entries(k).LineBaselines, smoothCurves.Runs(0).Entries(k).GlyphAdvances, .LineBaselines, .GlyphAdvances, errFlag)
                                If errFlag <> 0 Then .LineCount = 0
                                PlotFormFactory.AccumulateSeriesRange(.LineCount, .GlyphAdvances, plot.Axis(0).Scale, plot.Axis(0).LogBaseId, yMin, yMax)
                            End With
                        Next
                    End If
                    ' One stepX, from CLInd.NumCalcs, is reused for the CLMean and ConBand grids.
                    ' Their x spacing therefore follows CLInd's count even when their own NumCalcs
                    ' differ. A zero or negative step skips all three.
                    If needRegression Then
                        stepX = (plot.Axis(2).Ref.Maximum - plot.Axis(2).Ref.Minimum) / (plot.CLInd.NumCalcs - 1)
                        If stepX > 0.0 AndAlso plotIn.SPL.CurveFitFlag = 2 Then
                            For k As Integer = 1 To plot.PlotData.NumGroups
                                If plot.CLIndFill.Active Or plot.CLInd.Active Then
                                    With curves.Runs(plot.CLInd.ID).Entries(k)
                                        .LineCount = plot.CLInd.NumCalcs
                                        ReDim .LineBaselines(.LineCount) : ReDim .GlyphAdvances(.LineCount) : ReDim .GlyphOffsets(.LineCount)
                                        For j As Integer = 1 To .LineCount : .LineBaselines(j) = plot.Axis(2).Ref.Minimum + (j - 1) * stepX : Next
                                        If plot.AlphaFlag = 0 Then
                                            alpha = plot.CLInd.Alpha
                                        Else
                                            alpha = plot.Alpha_In
                                        End If
                                        ' Each confidence curve comes from ComputeSigmaPoints with
                                        ' a mode number: 4 for the Radial subtype and 1 otherwise
                                        ' for individual limits, 2 for mean limits and 3 for the
                                        ' band. Each call fills two curves, GlyphAdvances and
                                        ' GlyphOffsets, and both widen the y range.
                                        Select Case plot.PlotSubType
                                            Case ZENDEZO.Enums._PlotSubType.Radial 'Radial Plot
                                                PlotRenderer3.ComputeSigmaPoints(.LineBaselines, .LineCount, 4, groupStats(k), alpha, .GlyphAdvances, .GlyphOffsets)
                                            Case Else 'Normal
                                                PlotRenderer3.ComputeSigmaPoints(.LineBaselines, .LineCount, 1, groupStats(k), alpha, .GlyphAdvances, .GlyphOffsets)
                                        End Select
                                        PlotFormFactory.UpdateDataExtremes(.LineCount, .GlyphAdvances, .GlyphOffsets, plot.Axis(0).Scale, plot.Axis(0).LogBaseId, yMin, yMax)
                                    End With
                                End If
                                If plot.CLMeanFill.Active Or plot.CLMean.Active Then
                                    With curves.Runs(plot.CLMean.ID).Entries(k)
                                        .LineCount = plot.CLMean.NumCalcs
                                        ReDim .LineBaselines(.LineCount) : ReDim .GlyphAdvances(.LineCount) : ReDim .GlyphOffsets(.LineCount)
                                        For j As Integer = 0 To .LineCount : .LineBaselines(j) = plot.Axis(2).Ref.Minimum + (j - 1) * stepX : Next
                                        If plot.AlphaFlag = 0 Then
                                            alpha = plot.CLMean.Alpha
                                        Else
                                            alpha = plot.Alpha_In
                                        End If
                                        PlotRenderer3.ComputeSigmaPoints(.LineBaselines, .LineCount, 2, groupStats(k), alpha, .GlyphAdvances, .GlyphOffsets)
                                        PlotFormFactory.UpdateDataExtremes(.LineCount, .GlyphAdvances, .GlyphOffsets, plot.Axis(0).Scale, plot.Axis(0).LogBaseId, yMin, yMax)
                                    End With
                                End If
                                If plot.ConBand.Active Or plot.ConBandFill.Active Then 'Confidence Band
                                    With curves.Runs(plot.ConBand.ID).Entries(k)
                                        .LineCount = plot.ConBand.NumCalcs
                                        ReDim .LineBaselines(.LineCount) : ReDim .GlyphAdvances(.LineCount) : ReDim .GlyphOffsets(.LineCount)
                                        For j As Integer = 0 To .LineCount : .LineBaselines(j) = plot.Axis(2).Ref.Minimum + (j - 1) * stepX : Next
                                        If plot.AlphaFlag = 0 Then
                                            alpha = plot.ConBand.Alpha
                                        Else
                                            alpha = plot.Alpha_In
                                        End If
                                        PlotRenderer3.ComputeSigmaPoints(.LineBaselines, .LineCount, 3, groupStats(k), alpha, .GlyphAdvances, .GlyphOffsets)
                                        PlotFormFactory.UpdateDataExtremes(.LineCount, .GlyphAdvances, .GlyphOffsets, plot.Axis(0).Scale, plot.Axis(0).LogBaseId, yMin, yMax)
                                    End With
                                End If
                            Next
                        End If
                    End If

                    ' The y axis is fixed only after every curve has widened yMin/yMax. Both y
                    ' axes get the same data range.
                    plot.Axis(0).Ref.DataMax = yMax : plot.Axis(0).Ref.DataMin = yMin
                    plot.Axis(1).Ref.DataMax = yMax : plot.Axis(1).Ref.DataMin = yMin
                    AxisScaling.SetAxisLines(plot)
                    plot.PlotData.LogScale(plot.PlotData.IndexY) = plot.Axis(0).Scale
                    PlotFormFactory.ApplyAxisScale(plot.Axis(0), plot.Axis(1), yMin, yMax, False)
                    If worker.CancellationPending Then Exit Sub

                    ' Trims points to the accepted count before border plots and RenderPlot
                    ' receive the array.
                    ReDim Preserve points(pointCount)
                    ' Template text is filled after the Deming model labels are written, so axis
                    ' labels, titles, comments and legend labels can pick up the final label
                    ' values.
                    PlotRenderer3.FillTemplateText(plot.Axis(2).Label, plotIn.SPL)
                    PlotRenderer3.FillTemplateText(plot.Axis(3).Label, plotIn.SPL)
                    PlotRenderer3.FillTemplateText(plot.Axis(0).Label, plotIn.SPL)
                    PlotRenderer3.FillTemplateText(plot.Axis(1).Label, plotIn.SPL)
                    PlotRenderer3.FillTemplateText(plot.Labs.Title1(2), plotIn.SPL)
                    PlotRenderer3.FillTemplateText(plot.Labs.Title2(2), plotIn.SPL)
                    PlotRenderer3.FillTemplateText(plot.Labs.Title1(3), plotIn.SPL)
                    PlotRenderer3.FillTemplateText(plot.Labs.Title2(3), plotIn.SPL)
                    PlotRenderer3.FillTemplateText(plot.Labs.Title1(0), plotIn.SPL)
                    PlotRenderer3.FillTemplateText(plot.Labs.Title2(0), plotIn.SPL)
                    PlotRenderer3.FillTemplateText(plot.Labs.Title1(1), plotIn.SPL)
                    PlotRenderer3.FillTemplateText(plot.Labs.Title2(1), plotIn.SPL)
                    For k As Integer = 1 To plot.Labs.NumComments
                        PlotRenderer3.FillTemplateText(plot.Labs.Comments(k), plotIn.SPL)
                    Next
                    PlotRenderer3.FillTemplateText(plot.Legend.Label, plotIn.SPL)
                    PlotRenderer3.FillTemplateText(plot.Legend.Label2, plotIn.SPL)
                    If worker.CancellationPending Then Exit Sub
                    ' The y axis range is computed after ApplyAxisScale, and plot.Meta records it
                    ' by YAxisIndex. The slope/intercept setup later reads it from there.
                    PlotRenderer3.ComputeAxisRange(plot.Axis(0)) : PlotRenderer3.ComputeAxisRange(plot.Axis(1))
                    plot.Meta.Max(plot.Meta.YAxisIndex) = plot.Axis(0).Ref.Maximum : plot.Meta.Min(plot.Meta.YAxisIndex) = plot.Axis(0).Ref.Minimum
                    ' Axis labels are measured with the metafile's Graphics. This must happen
                    ' before layout, which places the axes and the legend.
                    ForestPlotRenderer.MeasureAxisLabels(plot.Axis(0), gr, 0.0)
                    ForestPlotRenderer.MeasureAxisLabels(plot.Axis(1), gr, 0.0)
                    ForestPlotRenderer.MeasureAxisLabels(plot.Axis(3), gr, 0.0)
                    ForestPlotRenderer.MeasureAxisLabels(plot.Axis(2), gr, 0.0)
                    ' Builds the extra reference lines from the two grid-line settings of each
                    ' axis.
                    PlotFormFactory.BuildExtraLines(plot.NumExtraLines, plot.ExtraLines, plot.ExtraLineAddEnds, plot.GridLine1(0), plot.GridLine2(0), plot.GridLine1(1), plot.GridLine2(1))
                    'Set up the Legend
                    showLineLegend = False
                    ' Each active fitted feature is tied to a fixed legend text slot from 1 to 19.
                    ' Any such feature whose slot is shown turns on the line legend.
                    If plot.DemingRegLine.Active And plot.Legend.TextLabels(1).Show Then showLineLegend = True
                    If plot.DemingResidLine.Active And plot.Legend.TextLabels(2).Show Then showLineLegend = True
                    If plot.DemingCLMeanLine.Active And plot.Legend.TextLabels(3).Show Then showLineLegend = True
                    If plot.RegLine.Active And plot.Legend.TextLabels(4).Show Then showLineLegend = True
                    If plot.CLInd.Active And plot.Legend.TextLabels(5).Show Then showLineLegend = True
                    If plot.ConBand.Active And plot.Legend.TextLabels(6).Show Then showLineLegend = True
                    If plot.CLMean.Active And plot.Legend.TextLabels(7).Show Then showLineLegend = True
                    If plot.ProbEllipse.Active And plot.Legend.TextLabels(8).Show Then showLineLegend = True
                    If plot.LinRegXY.Active And plot.Legend.TextLabels(9).Show Then showLineLegend = True
                    If plot.OrthReg.Active And plot.Legend.TextLabels(10).Show Then showLineLegend = True
                    If plot.RobRegM.Active And plot.Legend.TextLabels(11).Show Then showLineLegend = True
                    If plot.RobRegQ.Active And plot.Legend.TextLabels(12).Show Then showLineLegend = True
                    If plot.Poly.Active And plot.Legend.TextLabels(13).Show Then showLineLegend = True
                    If plot.Loess.Active And plot.Legend.TextLabels(14).Show Then showLineLegend = True
                    If plot.MedSmooth.Active And plot.Legend.TextLabels(15).Show Then showLineLegend = True
                    If plot.Spline.Active And plot.Legend.TextLabels(16).Show Then showLineLegend = True
                    If plot.ConnLine.Active And plot.Legend.TextLabels(17).Show Then showLineLegend = True
                    If plot.MeanLineVert.Active And plot.Legend.TextLabels(18).Show Then showLineLegend = True
                    If plot.MeanLineHort.Active And plot.Legend.TextLabels(19).Show Then showLineLegend = True
                    ' Counts visible user lines. Any visible line turns the line legend on too.
                    legendLineCount = 0
                    LegendLayout.CountVisibleLines(legendLineCount, plot.NumLines, plot.Legend, plot.ExtraLines, plot.Line)
                    LegendLayout.ValidateSymbolRefs(legendLineCount, plot.Legend, plot.ExtraSymbols)
                    If legendLineCount > 0 Then showLineLegend = True
                    ' With IndPlots 0, every capped group is shown in the legend. Otherwise only
                    ' groups that have raw points are shown, and a count of 1 is passed to the
                    ' visibility update.
                    If plotIn.SPL.IndPlots = 0 Then
                        For k As Integer = 1 To minGroups : plot.Legend.GroupLabels(k).ShowGroup = True : Next
                        LegendLayout.UpdateGroupLegendVisibility(minGroups, showLineLegend, plot.Legend)
                    Else
                        For k As Integer = 1 To minGroups : plot.Legend.GroupLabels(k).ShowGroup = curves.Runs(0).Entries(k).LineCount > 0 : Next
                        LegendLayout.UpdateGroupLegendVisibility(1, showLineLegend, plot.Legend)
                    End If

                    ' The legend is built in stages: titles, a first entry pass, a fresh Entry
                    ' array with 10 spare slots (ReDim without Preserve clears earlier entries), a
                    ' second pass, and then fitting to the data area. FitLegendLayout needs the
                    ' result of the second pass.
                    LegendLayout.LayoutLegendTitles(1, plot.Legend, gr)
                    LegendLayout.DrawLegendEntries(1, plot, gr)
                    ReDim plot.Legend.Entry(plot.Legend.NumEntries + 10)
                    LegendLayout.DrawLegendEntries(2, plot, gr)
                    LegendLayout.FitLegendLayout(plot.PlotData.DataWidth, plot.PlotData.DataHeight, plot.Legend)

                    If worker.CancellationPending Then Exit Sub
                    ' The edges, axis locations and extensions in plot.Meta that the following
                    ' steps read are taken after this call.
                    ArrangeAxesAndLegend(plot, gr)
                    If plot.PlotData.ShowBackgroundFill Then AxisHelper.FillRectangle(plot.PlotData.BackgroundTransparency, plot.PlotData.BackgroundFill, 0, plot.Meta.RightEdge, 0, plot.Meta.Bottom, gr)
                    If plot.PlotData.ShowBackgroundFrame Then AxisHelper.DrawBoxOutline(plot.PlotData.BackgroundFrame, 0, plot.Meta.RightEdge, 0, plot.Meta.Bottom, gr)

                    ' The interior rectangle spans the axis locations pushed out by their
                    ' extensions. Top uses iExtend(3) and bottom uses iExtend(2).
                    interiorLeft = plot.Meta.AxisLoc(0) - plot.Meta.iExtend(0) : interiorRight = plot.Meta.AxisLoc(1) + plot.Meta.iExtend(1)
                    interiorTop = plot.Meta.AxisLoc(2) - plot.Meta.iExtend(3) : interiorBottom = plot.Meta.AxisLoc(3) + plot.Meta.iExtend(2)
                    If plot.PlotData.ShowInteriorFill Then AxisHelper.FillRectangle(plot.PlotData.InteriorTransparency, plot.PlotData.InteriorFill, interiorLeft, interiorRight, interiorTop, interiorBottom, gr)

                    ' Each axis gets a slope/intercept pair from its data minimum and maximum and
                    ' its two device locations. Y uses AxisLoc(3) for the minimum and AxisLoc(2)
                    ' for the maximum, and x uses AxisLoc(0) and AxisLoc(1). LinearValue later
                    ' applies these pairs to place points.
                    ChartRenderer2.ComputeSlopeIntercept(plot.Meta.Min(plot.Meta.YAxisIndex), plot.Meta.Max(plot.Meta.YAxisIndex), plot.Meta.AxisLoc(3), plot.Meta.AxisLoc(2), plot.Meta.Intercept(plot.Meta.YAxisIndex), plot.Meta.Slope(plot.Meta.YAxisIndex))
                    ChartRenderer2.ComputeSlopeIntercept(plot.Meta.Min(plot.Meta.XAxisIndex), plot.Meta.Max(plot.Meta.XAxisIndex), plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.Intercept(plot.Meta.XAxisIndex), plot.Meta.Slope(plot.Meta.XAxisIndex))
                    ' Opposite axes share the same mapping, so anything drawn with either axis of
                    ' a pair lands in the same place.
                    plot.Axis(3).Intercept = plot.Meta.Intercept(plot.Meta.XAxisIndex) : plot.Axis(3).Slope = plot.Meta.Slope(plot.Meta.XAxisIndex)
                    plot.Axis(2).Intercept = plot.Meta.Intercept(plot.Meta.XAxisIndex) : plot.Axis(2).Slope = plot.Meta.Slope(plot.Meta.XAxisIndex)
                    plot.Axis(0).Intercept = plot.Meta.Intercept(plot.Meta.YAxisIndex) : plot.Axis(0).Slope = plot.Meta.Slope(plot.Meta.YAxisIndex)
                    plot.Axis(1).Intercept = plot.Meta.Intercept(plot.Meta.YAxisIndex) : plot.Axis(1).Slope = plot.Meta.Slope(plot.Meta.YAxisIndex)

                    If worker.CancellationPending Then Exit Sub
                    ' Draws all four axes with mode −1 before the paint loop. The axis lines,
                    ' ticks and grids inside the loop use their own modes.
                    AxisHelper.PrintAxis(-1, plot.Axis(0), plot.Meta, gr)
                    AxisHelper.PrintAxis(-1, plot.Axis(1), plot.Meta, gr)
                    AxisHelper.PrintAxis(-1, plot.Axis(2), plot.Meta, gr)
                    AxisHelper.PrintAxis(-1, plot.Axis(3), plot.Meta, gr)
                    ' Builds paintIndex, which maps paint-list positions to object ids. Objects
                    ' are drawn in PaintListBoxOrder, so later ones paint over earlier ones, and
                    ' cancellation is checked before each one.
                    PlotFormFactory.FillIndexTable(3, paintCount, paintIndex)

                    For pos As Integer = 0 To plot.NumPaintListBoxOrder
                        If worker.CancellationPending Then Exit Sub
                        objectId = paintIndex(plot.PaintListBoxOrder(pos))
                        Select Case objectId
                            Case 48 'Legend
                                If plot.Legend.ShowLegend = 0 Then Continue For
                                LegendLayout.DrawDRPlotLegend(plot, gr)
                            Case 47
                                show = False
                                ' The Active flags are added together, so the border plots are
                                ' drawn when either sum is nonzero.
                                If plot.BorderDotVert.Active + plot.BorderBoxVert.Active + plot.BorderHistoVert.Active + plot.BorderDTraceVert.Active <> 0 Then show = True
                                If plot.BorderDotHort.Active + plot.BorderBoxHort.Active + plot.BorderHistoHort.Active + plot.BorderDTraceHort.Active <> 0 Then show = True
                                If Not show Then Continue For
                                BorderRenderer.DrawBorderPlots(plot, points, gr)
                            Case 5
                                If plot.Axis(2).Ref.Active <> 0 Then ChartRenderer2.DrawAxisLabels(plot.Axis(2), gr, False)
                                If plot.Axis(3).Ref.Active <> 0 Then ChartRenderer2.DrawAxisLabels(plot.Axis(3), gr, False)
                            Case 4
                                If plot.Axis(2).Line.Active = 1 Then AxisHelper.PrintAxis(4, plot.Axis(2), plot.Meta, gr)
                                If plot.Axis(3).Line.Active = 1 Then AxisHelper.PrintAxis(4, plot.Axis(3), plot.Meta, gr)
                            Case 6
                                show = False
                                If plot.Axis(2).TickMajor.Active <> 0 Then show = True
                                If plot.Axis(2).TickMinor.Active <> 0 Then show = True
                                If show Then AxisHelper.PrintAxis(6, plot.Axis(2), plot.Meta, gr)
                                show = False
                                If plot.Axis(3).TickMajor.Active <> 0 Then show = True
                                If plot.Axis(3).TickMinor.Active <> 0 Then show = True
                                If show Then AxisHelper.PrintAxis(6, plot.Axis(3), plot.Meta, gr)
                            Case 2
                                show = False
                                If plot.Axis(2).GridMajor.Active <> 0 Then show = True
                                If plot.Axis(2).GridMinor.Active <> 0 Then show = True
                                If show Then AxisHelper.PrintAxis(2, plot.Axis(2), plot.Meta, gr)
                                ' The Axis(3) grid is drawn only when Axis(2) has no grid active.
                                ' The extra lines for this layer are drawn either way.
                                If show = False Then
                                    If plot.Axis(3).GridMajor.Active <> 0 Then show = True
                                    If plot.Axis(3).GridMinor.Active <> 0 Then show = True
                                    If show Then AxisHelper.PrintAxis(2, plot.Axis(3), plot.Meta, gr)
                                End If
                                AxisHelper.DrawExtraLines(3, plot.Meta, plot.NumExtraLines, plot.ExtraLines, plot.ExtraLineAddEnds, plot.Axis(0), plot.Axis(2), gr)
                            Case 10
                                ' The two corner values are computed into lineX and copied into
                                ' lineY. Both ends of the fill boundary therefore have y = x.
                                If plot.Line45FillActive = 0 Then Continue For
                                ReDim lineX(2) : ReDim lineY(2)
                                lineX(1) = SpecialFunctions.CountCombinations(plot.Axis(2).Ref.Minimum, plot.Axis(0).Ref.Minimum)
                                lineX(2) = SpecialFunctions.Add(plot.Axis(2).Ref.Maximum, plot.Axis(0).Ref.Maximum)
                                lineY(1) = lineX(1) : lineY(2) = lineX(2)
                                fillFormat.Fill = CType(plot.Line45Fill.Clone(), LegendStructures.FillStructure) : fillFormat.FillType = 0
                                fillFormat.Transparency = plot.Line45FillTransparency : fillFormat.TransparencyType = 0
                                AxisHelper.FillToAxis(CType(plot.Line45FillDirection, ZENDEZO.Enums.AxisSide), 2, lineX, lineY, fillFormat, plot.Meta, gr)
                                If worker.CancellationPending Then Exit Sub
                            Case 21
                                If plot.Line45.Active = 0 Then Continue For
                                PlotRenderer3.DrawRegressionLine(plot.Line45, plot.Axis, plot.Meta, gr)
                            Case 8
                                If plot.Axis(0).Ref.Active <> 0 Then ChartRenderer2.DrawAxisLabels(plot.Axis(0), gr, False)
                                If plot.Axis(1).Ref.Active <> 0 Then ChartRenderer2.DrawAxisLabels(plot.Axis(1), gr, False)
                            Case 7
                                If plot.Axis(0).Line.Active = 1 Then AxisHelper.PrintAxis(7, plot.Axis(0), plot.Meta, gr)
                                If plot.Axis(1).Line.Active = 1 Then AxisHelper.PrintAxis(7, plot.Axis(1), plot.Meta, gr)
                            Case 9
                                show = False
                                If plot.Axis(0).TickMajor.Active <> 0 Then show = True
                                If plot.Axis(0).TickMinor.Active <> 0 Then show = True
                                If show Then AxisHelper.PrintAxis(9, plot.Axis(0), plot.Meta, gr)
                                show = False
                                If plot.Axis(1).TickMajor.Active <> 0 Then show = True
                                If plot.Axis(1).TickMinor.Active <> 0 Then show = True
                                If show Then AxisHelper.PrintAxis(9, plot.Axis(1), plot.Meta, gr)
                            Case 3
                                show = False
                                If plot.Axis(0).GridMajor.Active <> 0 Then show = True
                                If plot.Axis(0).GridMinor.Active <> 0 Then show = True
                                If show Then AxisHelper.PrintAxis(3, plot.Axis(0), plot.Meta, gr)
                                If show = False Then
                                    If plot.Axis(1).GridMajor.Active <> 0 Then show = True
                                    If plot.Axis(1).GridMinor.Active <> 0 Then show = True
                                    If show Then AxisHelper.PrintAxis(3, plot.Axis(1), plot.Meta, gr)
                                End If
                                AxisHelper.DrawExtraLines(5, plot.Meta, plot.NumExtraLines, plot.ExtraLines, plot.ExtraLineAddEnds, plot.Axis(0), plot.Axis(2), gr)
                            Case 44
                                If plot.NumLines <= 0 Then Continue For 'Lines
                                AxisHelper.DrawActiveLines(False, plot.NumLines, plot.Line, plot.Meta, plot.Axis(0), plot.Axis(2), gr)
                            Case 45
                                If plot.ExtraSymbols.NumRefs <= 0 Then Continue For 'Free-standing symbols
                                PlotRenderer3.DrawExtraDrSymbols(plot, gr)
                            ' The bubble radius percentage is linear in z. For example, z 10..50
                            ' mapped to 50..150 % gives slope 2.5 and intercept 25, so z = 30
                            ' gives 100. If the z range is zero or a point has no z, the radius is
                            ' 100 %.
                            Case 37 'Bubbles
                                If plotIn.SPL.RadiusVar > 0 Then
                                    If plot.PlotData.ZMax - plot.PlotData.ZMin = 0.0 Then
                                        radiusSlope = 0.0 : radiusIntercept = 100.0
                                    Else
                                        radiusSlope = (plot.Symbols.RadiusPctMax - plot.Symbols.RadiusPctMin) / (plot.PlotData.ZMax - plot.PlotData.ZMin)
                                        radiusIntercept = plot.Symbols.RadiusPctMin - radiusSlope * plot.PlotData.ZMin
                                    End If
                                End If
                                ' The radius scale is worked out before this check, so it is ready
                                ' whenever symbols or data labels are drawn.
                                If Not (plot.Symbols.ShowSymbols = 1 Or plot.DataLabel.Active = 1) Then Continue For
                                For k As Integer = 1 To plot.PlotData.NumGroups
                                    With curves.Runs(0).Entries(k)
                                        For j As Integer = 1 To .LineCount
                                            inside = True
                                            ' Points outside Axis(3)'s x range or Axis(0)'s y
                                            ' range get neither a symbol nor a label. The device
                                            ' position uses Axis(2)'s mapping, which is the same
                                            ' as Axis(3)'s.
                                            If Not GeometryMath.InBetweenEq(.LineBaselines(j), plot.Axis(3).Ref.Minimum, plot.Axis(3).Ref.Maximum) Then inside = False
                                            If Not GeometryMath.InBetweenEq(.GlyphAdvances(j), plot.Axis(0).Ref.Minimum, plot.Axis(0).Ref.Maximum) Then inside = False
                                            If inside Then
                                                px = CSng(ChartRenderer2.LinearValue(.LineBaselines(j), .LineBaselines(j), plot.Axis(2).Intercept, plot.Axis(2).Slope))
                                                py = CSng(ChartRenderer2.LinearValue(.GlyphAdvances(j), .GlyphAdvances(j), plot.Axis(0).Intercept, plot.Axis(0).Slope))
                                                If plotIn.SPL.RadiusVar > 0 Then
                                                    If .SpanWidths(j) <> -1.7E+308 Then
                                                        radiusPct = CInt(.SpanWidths(j) * radiusSlope + radiusIntercept)
                                                    Else
                                                        radiusPct = 100
                                                    End If
                                                Else
                                                    radiusPct = 100
                                                End If
                                                If plot.Symbols.ShowSymbols = 1 Then
                                                    AxisHelper.DrawSymbol(AxisHelper.FormatSymbol(k, plot.Symbols), px, py, radiusPct, gr)
                                                End If
                                                If plot.DataLabel.Active = 1 Then
                                                    plot.DataLabel.Text = .LineTexts(j)
                                                    ' DataLabel is shared by all points. Colour and size
                                                    ' are changed only for one draw and then restored,
                                                    ' so the override never carries over to the next
                                                    ' point.
                                                    If plot.DataLabelOverrideColor Then
                                                        If plot.DataLabelOverrideSize Then 'Override color and size
                                                            symbol = AxisHelper.FormatSymbol(k, plot.Symbols)
                                                            savedColor = plot.DataLabel.Color : savedSize = plot.DataLabel.Font.Size
                                                            plot.DataLabel.Color = PlotRenderer3.GetFillColor(symbol.Fill).ToArgb()
                                                            ' Size = PcntSize/100 × radiusPct/100 × base size,
                                                            ' with a minimum of 1. For example, PcntSize 80,
                                                            ' radius 150 % and size 10 give 12.
                                                            plot.DataLabel.Font.Size = CInt(symbol.PcntSize / 100.0F * (radiusPct / 100.0) * plot.DataLabel.Font.Size)
                                                            If plot.DataLabel.Font.Size < 1 Then plot.DataLabel.Font.Size = 1
                                                            AxisHelper.DrawDataLabel(px, py, plot.DataLabel, CType(plot.DataLabelPosition, ZENDEZO.Enums._LabelPositionScatter), gr)
                                                            plot.DataLabel.Color = savedColor : plot.DataLabel.Font.Size = savedSize
                                                        Else 'Override color
                                                            symbol = AxisHelper.FormatSymbol(k, plot.Symbols)
                                                            savedColor = plot.DataLabel.Color
                                                            plot.DataLabel.Color = PlotRenderer3.GetFillColor(symbol.Fill).ToArgb()
                                                            AxisHelper.DrawDataLabel(px, py, plot.DataLabel, CType(plot.DataLabelPosition, ZENDEZO.Enums._LabelPositionScatter), gr)
                                                            plot.DataLabel.Color = savedColor
                                                        End If
                                                    ElseIf plot.DataLabelOverrideSize Then 'Override size
                                                        symbol = AxisHelper.FormatSymbol(k, plot.Symbols)
                                                        savedSize = plot.DataLabel.Font.Size
                                                        plot.DataLabel.Font.Size = CInt(symbol.PcntSize / 100.0F * (radiusPct / 100.0) * plot.DataLabel.Font.Size)
                                                        If plot.DataLabel.Font.Size < 1 Then plot.DataLabel.Font.Size = 1
                                                        AxisHelper.DrawDataLabel(px, py, plot.DataLabel, CType(plot.DataLabelPosition, ZENDEZO.Enums._LabelPositionScatter), gr)
                                                        plot.DataLabel.Font.Size = savedSize
                                                    Else
                                                        AxisHelper.DrawDataLabel(px, py, plot.DataLabel, CType(plot.DataLabelPosition, ZENDEZO.Enums._LabelPositionScatter), gr)
                                                    End If
                                                End If
                                            End If
                                        Next
                                    End With
                                Next
                            ' Databars, datalines, dataticks and the sunflower are handed to
                            ' RenderPlot with the trimmed points array once any of their parts is
                            ' active.
                            Case 24 'Databar
                                show = False
                                If plot.DataBar(0).Active <> 0 Then show = True
                                If plot.DataBar(1).Active <> 0 Then show = True
                                If plot.DataBar(2).Active <> 0 Then show = True
                                If plot.DataBar(3).Active <> 0 Then show = True
                                If show = False Then Continue For
                                RenderPlot(objectId, points, plot, gr, worker)
                            Case 25 'Dataline
                                show = False
                                If plot.DataLine(0).Active <> 0 Then show = True
                                If plot.DataLine(1).Active <> 0 Then show = True
                                If plot.DataLine(2).Active <> 0 Then show = True
                                If plot.DataLine(3).Active <> 0 Then show = True
                                If show = False Then Continue For
                                RenderPlot(objectId, points, plot, gr, worker)
                            Case 26 'Dataticks
                                show = False
                                If plot.DataTick(0).Active <> 0 Then show = True
                                If plot.DataTick(1).Active <> 0 Then show = True
                                If plot.DataTick(2).Active <> 0 Then show = True
                                If plot.DataTick(3).Active <> 0 Then show = True
                                If show = False Then Continue For
                                RenderPlot(objectId, points, plot, gr, worker)
                            ' Each raw point's scaled x is used for both ends, with its raw y at
                            ' one end and its fitted y at the other. Index j matches because the
                            ' residual run was copied from run 0 in the same order.
                            Case 27
                                If plot.DemingResidLine.Active = 0 Then Continue For
                                For k As Integer = 1 To plot.PlotData.NumGroups
                                    lineFormat = AxisHelper.ResolveLineFormat(k, plot.DemingResidLine.Line, plot.Symbols)
                                    With curves.Runs(0).Entries(k)
                                        For j As Integer = 1 To curves.Runs(plot.DemingResidLine.ID).Entries(k).LineCount
                                            AxisHelper.DrawQuadraticCurve(.LineBaselines(j), .LineBaselines(j), .GlyphAdvances(j), curves.Runs(plot.DemingResidLine.ID).Entries(k).GlyphAdvances(j), lineFormat, plot.Meta, gr)
                                        Next
                                    End With
                                Next
                            ' The Deming, regression, robust and XY regression lines are drawn per
                            ' group by DrawDoseResponseLines, which receives the object id, the
                            ' group number and the group record.
                            Case 52
                                If plot.DemingRegLine.Active = 0 Then Continue For
                                For k As Integer = 1 To plot.PlotData.NumGroups
                                    AxisHelper.DrawDoseResponseLines(52, k, groupStats(k), plot, gr)
                                Next
                            Case 28
                                If plot.RegLine.Active = 0 Then Continue For
                                For k As Integer = 1 To plot.PlotData.NumGroups
                                    AxisHelper.DrawDoseResponseLines(28, k, groupStats(k), plot, gr)
                                Next
                            ' The fill boundary runs across the full x axis with y = PageWidth +
                            ' PageHeight × x, taken from the group record. For example, 2 + 0.5x
                            ' over 0..10 gives ends at 2 and 7.
                            Case 12
                                If plot.RegFill.Active = 0 Then Continue For
                                ReDim lineX(2) : ReDim lineY(2)
                                lineX(1) = plot.Axis(2).Ref.Minimum : lineX(2) = plot.Axis(2).Ref.Maximum
                                For k As Integer = 1 To plot.PlotData.NumGroups
                                    If groupStats(k).ColumnCount >= 2 Then
                                        lineY(1) = groupStats(k).PageWidth + groupStats(k).PageHeight * lineX(1) : lineY(2) = groupStats(k).PageWidth + groupStats(k).PageHeight * lineX(2)
                                        AxisHelper.FillToAxis(CType(plot.RegFill.FillDirection, ZENDEZO.Enums.AxisSide), 2, lineX, lineY, AxisHelper.SelectFillFormat(k, plot.RegFill, plot.RegLine.Line, plot.Symbols), plot.Meta, gr)
                                    End If
                                Next
                                If worker.CancellationPending Then Exit Sub
                            ' Same boundary as the regression fill, but using the Deming intercept
                            ' and slope stored earlier.
                            Case 49
                                If plot.DemingRegFill.Active = 0 Then Continue For
                                ReDim lineX(2) : ReDim lineY(2)
                                lineX(1) = plot.Axis(2).Ref.Minimum : lineX(2) = plot.Axis(2).Ref.Maximum
                                For k As Integer = 1 To plot.PlotData.NumGroups
                                    If groupStats(k).ColumnCount >= 2 Then
                                        lineY(1) = groupStats(k).ParagraphSpacing + groupStats(k).IndentWidth * lineX(1) : lineY(2) = groupStats(k).ParagraphSpacing + groupStats(k).IndentWidth * lineX(2)
                                        AxisHelper.FillToAxis(CType(plot.DemingRegFill.FillDirection, ZENDEZO.Enums.AxisSide), 2, lineX, lineY, AxisHelper.SelectFillFormat(k, plot.DemingRegFill, plot.DemingRegLine.Line, plot.Symbols), plot.Meta, gr)
                                    End If
                                Next
                                If worker.CancellationPending Then Exit Sub
                            Case 29
                                If plot.RobRegM.Active = 0 Then Continue For
                                For k As Integer = 1 To plot.PlotData.NumGroups
                                    AxisHelper.DrawDoseResponseLines(29, k, groupStats(k), plot, gr)
                                Next
                            Case 30
                                If plot.RobRegQ.Active = 0 Then Continue For
                                For k As Integer = 1 To plot.PlotData.NumGroups
                                    AxisHelper.DrawDoseResponseLines(30, k, groupStats(k), plot, gr)
                                Next
                            Case 31
                                If plot.LinRegXY.Active = 0 Then Continue For
                                For k As Integer = 1 To plot.PlotData.NumGroups
                                    AxisHelper.DrawDoseResponseLines(31, k, groupStats(k), plot, gr)
                                Next
                            Case 32
                                If plot.OrthReg.Active = 0 Then Continue For
                                For k As Integer = 1 To plot.PlotData.NumGroups
                                    AxisHelper.DrawDoseResponseLines(32, k, groupStats(k), plot, gr)
                                Next
                            ' Confidence curves are drawn as two lines per group (the
                            ' GlyphAdvances and GlyphOffsets curves), and only for groups with at
                            ' least two raw points. Fills shade the area between the same two
                            ' curves.
                            Case 35
                                If plot.CLInd.Active = 0 Then Continue For
                                For k As Integer = 1 To curves.Runs(plot.CLInd.ID).Level
                                    If groupStats(k).ColumnCount >= 2 Then
                                        With curves.Runs(plot.CLInd.ID).Entries(k)
                                            AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphAdvances, AxisHelper.ResolveLineFormat(k, plot.CLInd.Line, plot.Symbols), plot.Meta, gr)
                                            AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphOffsets, AxisHelper.ResolveLineFormat(k, plot.CLInd.Line, plot.Symbols), plot.Meta, gr)
                                        End With
                                    End If
                                Next
                                If worker.CancellationPending Then Exit Sub
                            Case 15
                                If plot.CLIndFill.Active = 0 Then Continue For
                                For k As Integer = 1 To curves.Runs(plot.CLIndFill.ID).Level
                                    If groupStats(k).ColumnCount >= 2 Then
                                        With curves.Runs(plot.CLIndFill.ID).Entries(k)
                                            AxisHelper.FillBetweenCurves(.LineCount, .LineBaselines, .GlyphAdvances, .GlyphOffsets, AxisHelper.SelectFillFormat(k, plot.CLIndFill, plot.CLInd.Line, plot.Symbols), plot.Meta, gr)
                                        End With
                                    End If
                                Next
                                If worker.CancellationPending Then Exit Sub
                            Case 33
                                If plot.CLMean.Active = 0 Then Continue For
                                For k As Integer = 1 To curves.Runs(plot.CLMean.ID).Level
                                    If groupStats(k).ColumnCount >= 2 Then
                                        With curves.Runs(plot.CLMean.ID).Entries(k)
                                            AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphAdvances, AxisHelper.ResolveLineFormat(k, plot.CLMean.Line, plot.Symbols), plot.Meta, gr)
                                            AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphOffsets, AxisHelper.ResolveLineFormat(k, plot.CLMean.Line, plot.Symbols), plot.Meta, gr)
                                        End With
                                    End If
                                Next
                                If worker.CancellationPending Then Exit Sub
                            Case 51
                                If plot.DemingCLMeanLine.Active = 0 Then Continue For
                                For k As Integer = 1 To curves.Runs(plot.DemingCLMeanLine.ID).Level
                                    If groupStats(k).ColumnCount >= 2 Then
                                        With curves.Runs(plot.DemingCLMeanLine.ID).Entries(k)
                                            AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphAdvances, AxisHelper.ResolveLineFormat(k, plot.DemingCLMeanLine.Line, plot.Symbols), plot.Meta, gr)
                                            AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphOffsets, AxisHelper.ResolveLineFormat(k, plot.DemingCLMeanLine.Line, plot.Symbols), plot.Meta, gr)
                                        End With
                                    End If
                                Next
                                If worker.CancellationPending Then Exit Sub
                            Case 13
                                If plot.CLMeanFill.Active = 0 Then Continue For
                                For k As Integer = 1 To curves.Runs(plot.CLMeanFill.ID).Level
                                    If groupStats(k).ColumnCount >= 2 Then
                                        With curves.Runs(plot.CLMeanFill.ID).Entries(k)
                                            AxisHelper.FillBetweenCurves(.LineCount, .LineBaselines, .GlyphAdvances, .GlyphOffsets, AxisHelper.SelectFillFormat(k, plot.CLMeanFill, plot.CLMean.Line, plot.Symbols), plot.Meta, gr)
                                        End With
                                    End If
                                Next
                                If worker.CancellationPending Then Exit Sub
                            Case 50
                                If plot.DemingCLMeanFill.Active = 0 Then Continue For
                                For k As Integer = 1 To curves.Runs(plot.DemingCLMeanFill.ID).Level
                                    If groupStats(k).ColumnCount >= 2 Then
                                        With curves.Runs(plot.DemingCLMeanFill.ID).Entries(k)
                                            AxisHelper.FillBetweenCurves(.LineCount, .LineBaselines, .GlyphAdvances, .GlyphOffsets, AxisHelper.SelectFillFormat(k, plot.DemingCLMeanFill, plot.DemingCLMeanLine.Line, plot.Symbols), plot.Meta, gr)
                                        End With
                                    End If
                                Next
                                If worker.CancellationPending Then Exit Sub
                            Case 34
                                If plot.ConBand.Active = 0 Then Continue For
                                For k As Integer = 1 To curves.Runs(plot.ConBand.ID).Level
                                    If groupStats(k).ColumnCount >= 2 Then
                                        With curves.Runs(plot.ConBand.ID).Entries(k)
                                            AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphAdvances, AxisHelper.ResolveLineFormat(k, plot.ConBand.Line, plot.Symbols), plot.Meta, gr)
                                            AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphOffsets, AxisHelper.ResolveLineFormat(k, plot.ConBand.Line, plot.Symbols), plot.Meta, gr)
                                        End With
                                    End If
                                Next
                                If worker.CancellationPending Then Exit Sub
                            Case 14
                                If plot.ConBandFill.Active = 0 Then Continue For
                                For k As Integer = 1 To curves.Runs(plot.ConBandFill.ID).Level
                                    With curves.Runs(plot.ConBandFill.ID).Entries(k)
                                        AxisHelper.FillBetweenCurves(.LineCount, .LineBaselines, .GlyphAdvances, .GlyphOffsets, AxisHelper.SelectFillFormat(k, plot.ConBandFill, plot.ConBand.Line, plot.Symbols), plot.Meta, gr)
                                    End With
                                Next
                                If worker.CancellationPending Then Exit Sub
                            ' The outline needs IsDirty as well, matching the condition under
                            ' which the ellipse widened the axis ranges.
                            Case 36
                                If plot.ProbEllipse.Active = 0 Then Continue For
                                With curves.Runs(plot.ProbEllipse.ID)
                                    For k As Integer = 1 To .Level
                                        If groupStats(k).ColumnCount >= 2 And groupStats(k).IsDirty Then
                                            AxisHelper.DrawSpline(1, .Entries(k).LineCount, .Entries(k).LineBaselines, .Entries(k).GlyphAdvances, AxisHelper.ResolveLineFormat(k, plot.ProbEllipse.Line, plot.Symbols), plot.Meta, gr)
                                        End If
                                    Next
                                End With
                                If worker.CancellationPending Then Exit Sub
                            ' The ellipse fill reads the ellipse line's run, since the fill shares
                            ' that ID.
                            Case 16
                                If plot.ProbEllipseFill.Active = 0 Then Continue For
                                With curves.Runs(plot.ProbEllipse.ID)
                                    For k As Integer = 1 To .Level
                                        If groupStats(k).ColumnCount >= 2 Then
                                            AxisHelper.DrawPolygonSet(.Entries(k).LineCount, .Entries(k).LineBaselines, .Entries(k).GlyphAdvances, AxisHelper.SelectFillFormat(k, plot.ProbEllipseFill, plot.ProbEllipse.Line, plot.Symbols), plot.Meta, gr)
                                        End If
                                    Next
                                End With
                                If worker.CancellationPending Then Exit Sub
                            ' Mean lines are drawn for groups with any raw point. The first
                            ' argument, 0 or 1, is paired with the x axis or the y axis.
                            Case 38
                                If plot.MeanLineVert.Active = 0 Then Continue For
                                For k As Integer = 1 To plot.PlotData.NumGroups
                                    If groupStats(k).ColumnCount > 0 Then AxisHelper.DrawAxisSegmentLine(0, k, groupStats(k), plot.MeanLineVert, plot.Meta, plot.Axis(2), plot.Symbols, gr)
                                Next
                            Case 39
                                If plot.MeanLineHort.Active = 0 Then Continue For
                                For k As Integer = 1 To plot.PlotData.NumGroups
                                    If groupStats(k).ColumnCount > 0 Then AxisHelper.DrawAxisSegmentLine(1, k, groupStats(k), plot.MeanLineHort, plot.Meta, plot.Axis(0), plot.Symbols, gr)
                                Next
                            ' Curves marked empty after an error keep LineCount 0, and that count
                            ' is passed to both the line and the fill.
                            Case 40
                                If plot.Poly.Active = 0 Then Continue For
                                For k As Integer = 1 To curves.Runs(plot.Poly.ID).Level
                                    With curves.Runs(plot.Poly.ID).Entries(k)
                                        AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphAdvances, AxisHelper.ResolveLineFormat(k, plot.Poly.Line, plot.Symbols), plot.Meta, gr)
                                    End With
                                Next
                                If worker.CancellationPending Then Exit Sub
                            Case 17
                                If plot.PolyFill.Active = 0 Then Continue For
                                With curves.Runs(plot.Poly.ID)
                                    For k As Integer = 1 To .Level
                                        AxisHelper.FillToAxis(CType(plot.PolyFill.FillDirection, ZENDEZO.Enums.AxisSide), .Entries(k).LineCount, .Entries(k).LineBaselines, .Entries(k).GlyphAdvances, AxisHelper.SelectFillFormat(k, plot.PolyFill, plot.Poly.Line, plot.Symbols), plot.Meta, gr)
                                    Next
                                End With
                                If worker.CancellationPending Then Exit Sub
                            Case 41
                                If plot.Loess.Active = 0 Then Continue For
                                For k As Integer = 1 To curves.Runs(plot.Loess.ID).Level
                                    With curves.Runs(plot.Loess.ID).Entries(k)
                                        AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphAdvances, AxisHelper.ResolveLineFormat(k, plot.Loess.Line, plot.Symbols), plot.Meta, gr)
                                    End With
                                Next
                                If worker.CancellationPending Then Exit Sub
                            Case 18
                                If plot.LoessFill.Active = 0 Then Continue For
                                With curves.Runs(plot.Loess.ID)
                                    For k As Integer = 1 To .Level
                                        AxisHelper.FillToAxis(CType(plot.LoessFill.FillDirection, ZENDEZO.Enums.AxisSide), .Entries(k).LineCount, .Entries(k).LineBaselines, .Entries(k).GlyphAdvances, AxisHelper.SelectFillFormat(k, plot.LoessFill, plot.Loess.Line, plot.Symbols), plot.Meta, gr)
                                    Next
                                End With
                                If worker.CancellationPending Then Exit Sub
                            Case 42
                                If plot.MedSmooth.Active = 0 Then Continue For
                                For k As Integer = 1 To curves.Runs(plot.MedSmooth.ID).Level
                                    With curves.Runs(plot.MedSmooth.ID).Entries(k)
                                        AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphAdvances, AxisHelper.ResolveLineFormat(k, plot.MedSmooth.Line, plot.Symbols), plot.Meta, gr)
                                    End With
                                Next
                                If worker.CancellationPending Then Exit Sub
                            Case 19
                                If plot.MedSmoothFill.Active = 0 Then Continue For
                                With curves.Runs(plot.MedSmooth.ID)
                                    For k As Integer = 1 To .Level
                                        AxisHelper.FillToAxis(CType(plot.MedSmoothFill.FillDirection, ZENDEZO.Enums.AxisSide), .Entries(k).LineCount, .Entries(k).LineBaselines, .Entries(k).GlyphAdvances, AxisHelper.SelectFillFormat(k, plot.MedSmoothFill, plot.MedSmooth.Line, plot.Symbols), plot.Meta, gr)
                                    Next
                                End With
                                If worker.CancellationPending Then Exit Sub
                            Case 43
                                If plot.Spline.Active = 0 Then Continue For
                                For k As Integer = 1 To curves.Runs(plot.Spline.ID).Level
                                    With curves.Runs(plot.Spline.ID).Entries(k)
                                        AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphAdvances, AxisHelper.ResolveLineFormat(k, plot.Spline.Line, plot.Symbols), plot.Meta, gr)
                                    End With
                                Next
                                If worker.CancellationPending Then Exit Sub
                            Case 20
                                If plot.SplineFill.Active = 0 Then Continue For
                                With curves.Runs(plot.Spline.ID)
                                    For k As Integer = 1 To .Level
                                        AxisHelper.FillToAxis(CType(plot.SplineFill.FillDirection, ZENDEZO.Enums.AxisSide), .Entries(k).LineCount, .Entries(k).LineBaselines, .Entries(k).GlyphAdvances, AxisHelper.SelectFillFormat(k, plot.SplineFill, plot.Spline.Line, plot.Symbols), plot.Meta, gr)
                                    Next
                                End With
                                If worker.CancellationPending Then Exit Sub
                            ' The connecting line uses the reordered copy. When subjects exist,
                            ' each group is split by subject, and only subjects with at least two
                            ' points in that group get a line. The cost is groups × subjects ×
                            ' points.
                            Case 23
                                If plot.ConnLine.Active = 0 Then Continue For
                                ' The buffers are sized to the group's full count because one
                                ' subject may own every point. Within a subject, the points follow
                                ' the rank order chosen by Option1.
                                If hasSubjects Then
                                    For k As Integer = 1 To curves.Runs(plot.ConnLine.ID).Level
                                        For subject As Integer = 1 To subjectCount
                                            subjectPoints = 0 : subjectTotal = curves.Runs(plot.ConnLine.ID).Entries(k).LineCount
                                            ReDim subjectX(subjectTotal) : ReDim subjectY(subjectTotal)
                                            For j As Integer = 1 To curves.Runs(plot.ConnLine.ID).Entries(k).LineCount
                                                With curves.Runs(plot.ConnLine.ID).Entries(k)
                                                    If .LineEnds(j) = subjectIds(subject) Then
                                                        subjectPoints += 1 : subjectX(subjectPoints) = .LineBaselines(j) : subjectY(subjectPoints) = .GlyphAdvances(j)
                                                    End If
                                                End With
                                            Next
                                            If subjectPoints > 1 Then AxisHelper.DrawSpline(1, subjectPoints, subjectX, subjectY, AxisHelper.ResolveLineFormat(k, plot.ConnLine.Line, plot.Symbols), plot.Meta, gr)
                                        Next
                                    Next
                                Else
                                    For k As Integer = 1 To curves.Runs(plot.ConnLine.ID).Level
                                        With curves.Runs(plot.ConnLine.ID).Entries(k)
                                            AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphAdvances, AxisHelper.ResolveLineFormat(k, plot.ConnLine.Line, plot.Symbols), plot.Meta, gr)
                                        End With
                                    Next
                                End If
                                If worker.CancellationPending Then Exit Sub
                            ' The fill follows the same per-subject split as the line, with each
                            ' subject's points shaded toward the chosen axis side.
                            Case 11
                                If plot.ConnFill.Active = 0 Then Continue For
                                If hasSubjects Then
                                    For k As Integer = 1 To curves.Runs(plot.ConnLine.ID).Level
                                        For subject As Integer = 1 To subjectCount
                                            subjectPoints = 0 : subjectTotal = curves.Runs(plot.ConnLine.ID).Entries(k).LineCount
                                            ReDim subjectX(subjectTotal) : ReDim subjectY(subjectTotal)
                                            For j As Integer = 1 To curves.Runs(plot.ConnLine.ID).Entries(k).LineCount
                                                With curves.Runs(plot.ConnLine.ID).Entries(k)
                                                    If .LineEnds(j) = subjectIds(subject) Then
                                                        subjectPoints += 1 : subjectX(subjectPoints) = .LineBaselines(j) : subjectY(subjectPoints) = .GlyphAdvances(j)
                                                    End If
                                                End With
                                            Next
                                            If subjectPoints > 1 Then
                                                AxisHelper.FillToAxis(CType(plot.ConnFill.FillDirection, ZENDEZO.Enums.AxisSide), subjectPoints, subjectX, subjectY, AxisHelper.SelectFillFormat(k, plot.ConnFill, plot.ConnLine.Line, plot.Symbols), plot.Meta, gr)
                                            End If
                                        Next
                                    Next
                                Else
                                    With curves.Runs(plot.ConnLine.ID)
                                        For k As Integer = 1 To .Level
                                            AxisHelper.FillToAxis(CType(plot.ConnFill.FillDirection, ZENDEZO.Enums.AxisSide), .Entries(k).LineCount, .Entries(k).LineBaselines, .Entries(k).GlyphAdvances, AxisHelper.SelectFillFormat(k, plot.ConnFill, plot.ConnLine.Line, plot.Symbols), plot.Meta, gr)
                                        Next
                                    End With
                                End If
                                If worker.CancellationPending Then Exit Sub
                            ' Cancellation is still checked at the top of the loop before the next
                            ' object.
                            Case 22 'Sunflower
                                If plot.SunFlower.Active = 0 Then Continue For
                                RenderPlot(objectId, points, plot, gr, worker)
                            ' Titles in slots 2 and 3 are placed along the horizontal span between
                            ' the x axis locations. Slots 0 and 1 run along the vertical span
                            ' between AxisLoc(2) and AxisLoc(3).
                            Case 0 'Titles
                                PlotRenderer3.DrawTextLineOffset(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.iPlot(0), plot.Meta.iPlot(1), plot.Meta.Title1(2), 2, plot.Labs.Title1(2), gr)
                                PlotRenderer3.DrawTextLineOffset(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.iPlot(0), plot.Meta.iPlot(1), plot.Meta.Title2(2), 2, plot.Labs.Title2(2), gr)
                                PlotRenderer3.DrawTextLineOffset(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.iPlot(0), plot.Meta.iPlot(1), plot.Meta.Title1(3), 3, plot.Labs.Title1(3), gr)
                                PlotRenderer3.DrawTextLineOffset(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.iPlot(0), plot.Meta.iPlot(1), plot.Meta.Title2(3), 3, plot.Labs.Title2(3), gr)
                                PlotRenderer3.DrawTextLine(plot.Meta.Title1(0), plot.Meta.AxisLoc(2), plot.Meta.AxisLoc(3), 0, plot.Labs.Title1(0), gr)
                                PlotRenderer3.DrawTextLine(plot.Meta.Title2(0), plot.Meta.AxisLoc(2), plot.Meta.AxisLoc(3), 0, plot.Labs.Title2(0), gr)
                                PlotRenderer3.DrawTextLine(plot.Meta.Title1(1), plot.Meta.AxisLoc(2), plot.Meta.AxisLoc(3), 1, plot.Labs.Title1(1), gr)
                                PlotRenderer3.DrawTextLine(plot.Meta.Title2(1), plot.Meta.AxisLoc(2), plot.Meta.AxisLoc(3), 1, plot.Labs.Title2(1), gr)
                            ' Each axis label is drawn at its own measured location, using the
                            ' same horizontal and vertical pattern as the titles.
                            Case 1 'Labels
                                PlotRenderer3.DrawTextLineOffset(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.AxisLabelLoc(2), 2, plot.Axis(2).Label, gr)
                                PlotRenderer3.DrawTextLineOffset(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.AxisLabelLoc(3), 3, plot.Axis(3).Label, gr)
                                PlotRenderer3.DrawTextLine(plot.Meta.AxisLabelLoc(0), plot.Meta.AxisLoc(2), plot.Meta.AxisLoc(3), 0, plot.Axis(0).Label, gr)
                                PlotRenderer3.DrawTextLine(plot.Meta.AxisLabelLoc(1), plot.Meta.AxisLoc(2), plot.Meta.AxisLoc(3), 1, plot.Axis(1).Label, gr)
                            ' Comments are placed with the Axis(0) and Axis(3) mappings.
                            Case 46 'Comments
                                For k As Integer = 1 To plot.Labs.NumComments
                                    AxisHelper.DrawComment(False, plot.Labs.Comments(k), plot.Axis(0), plot.Axis(3), plot.Meta, gr)
                                Next
                        End Select
                    Next
                End Using
            End Using
        End Sub

    End Module
End Namespace
