' RenderPlot draws a plot of several data lines into a metafile named by the input settings. Each
' line is split into groups of points, and each point carries x, y, upper and lower values plus
' optional counts. The method first settles the axis bounds. It then copies the input points into
' a local lineData array, keeping only points whose validated x survives and recording data
' extents as it goes, and may rescale those copies linearly. Next it lays out the legend, an
' optional at-risk table and the plot frame, then draws each element in the order given by
' plot.SubOrder, polling the worker for cancellation between stages. Labels filled from inData.SPL
' templates are passed to RestoreTextLine at RestoreLabels, on completion or on cancellation after
' filling.
Imports System.ComponentModel
Imports ZENDEZO

Namespace Reporting
    Partial Friend Module KMPlotFileModule
        ''' <summary>
        ''' inData supplies the settings (SPL) and the raw line data. plot is both configuration and
        ''' output: axis ranges, the Meta transform, legend and table state and label text are all
        ''' written into it. worker is consulted only through CancellationPending; there is no
        ''' progress reporting here.
        ''' </summary>
        Friend Sub RenderPlot(ByRef inData As KMPlotInType,
                              ByRef plot As KMPlotType,
                              ByRef worker As BackgroundWorker)
            ' These value and flag pairs receive the outputs of PlotRenderer3.ValidateBoundedValue
            ' and are reused for every point. The three count arrays, tickX and columnX are filled
            ' by ComputeAtRiskCounts and later handed to DrawAtRiskTable.
            Dim lowerInBounds As Boolean
            Dim lowerValue As Double
            Dim tickX() As Single
            Dim columnX() As Single
            Dim riskCounts(,) As Integer
            Dim censorCounts(,) As Integer
            Dim failCounts(,) As Integer
            Dim upperInBounds As Boolean
            Dim upperValue As Double
            Dim xInBounds As Boolean
            Dim xValue As Double
            Dim yInBounds As Boolean
            Dim yValue As Double
            Dim showRefVals As Boolean

            ' ApplyPlotType and InitializeMetaTransform run before any axis setup, so later steps
            ' see the plot-type settings and a prepared plot.Meta.
            plot.ApplyPlotType()
            InitializeMetaTransform(plot.Meta, plot.PD)
            ' When IsEmptyName returns nonzero, MetaFileName goes to GenerateFileName first.
            ' Either way, the name in inData.SPL is the one copied into plot.MFName and used to
            ' create the metafile.
            If PathHelper.IsEmptyName(inData.SPL.MetaFileName) <> 0 Then
                PathHelper.GenerateFileName(inData.SPL.MetaFileName)
            End If
            plot.MFName = inData.SPL.MetaFileName

            ' If no metafile is created, the method exits before any label has been
            ' template-filled, so nothing needs restoring. The two Using blocks dispose the
            ' metafile and the graphics on every exit, including the GoTo jumps to RestoreLabels.
            Using mf As Imaging.Metafile = PlotFormFactory.CreateMetafile(plot.MFName)
                If IsNothing(mf) Then Exit Sub
                Using gr As Graphics = Graphics.FromImage(mf)
                    gr.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                    gr.TextRenderingHint = GlobalSettings.ResultPrecision

                    ' X values are handled by axes 2 and 3 and Y values by axes 0 and 1 throughout
                    ' this method. For that reason both x axes share XDisplayIndexes.
                    plot.Axis(2).DisplayIndexes = plot.XDisplayIndexes
                    plot.Axis(3).DisplayIndexes = plot.XDisplayIndexes
                    AxisHelper.ApplyAxisLabels(plot.Axis, inData.SPL.Labels)
                    ' The reference-value label format takes its variable number, type, value
                    ' label and format from Axis(3)'s reference format, so both display values the
                    ' same way.
                    plot.YRefValsLabs.Format.VarNo = plot.Axis(3).Ref.Format.VarNo
                    plot.YRefValsLabs.Format.VarDataType = plot.Axis(3).Ref.Format.VarDataType
                    plot.YRefValsLabs.Format.VarValueLabel = plot.Axis(3).Ref.Format.VarValueLabel
                    plot.YRefValsLabs.Format.VarFormat = plot.Axis(3).Ref.Format.VarFormat
                    ' Each axis is paired with another through SyncOppositeAxes (2 with 0, 3 with
                    ' 1) before LoadAxisParams loads each axis by its index.
                    PlotFormFactory.SyncOppositeAxes(plot.Axis(2), plot.Axis(0))
                    PlotFormFactory.SyncOppositeAxes(plot.Axis(3), plot.Axis(1))
                    AxisScaling.LoadAxisParams(2, plot.Axis(2))
                    AxisScaling.LoadAxisParams(3, plot.Axis(3))
                    AxisScaling.LoadAxisParams(0, plot.Axis(0))
                    AxisScaling.LoadAxisParams(1, plot.Axis(1))

                    Dim hasAtRiskData As Boolean
                    Dim boundFlags = 0
                    ' A DataBounds Y value of -1.7E+308 is skipped. A supplied bound becomes
                    ' MinPlot or MaxPlot of both y axes only when Axis(0) has -1.7E+308 there;
                    ' otherwise the bound is recorded in boundFlags (1 for min, 2 for max).
                    ' Example: YMin=0 with MinPlot already set, and YMax=1 with MaxPlot not set,
                    ' gives boundFlags=1 and MaxPlot=1. AdjustAxisRange runs only inside the YMax
                    ' branch.
                    If plot.DataBounds.YMin <> -1.7E+308 Or plot.DataBounds.YMax <> -1.7E+308 Then
                        If plot.DataBounds.YMin <> -1.7E+308 Then
                            If plot.Axis(0).Ref.MinPlot = -1.7E+308 Then
                                plot.Axis(0).Ref.MinPlot = plot.DataBounds.YMin
                                plot.Axis(1).Ref.MinPlot = plot.DataBounds.YMin
                            Else
                                boundFlags = 1
                            End If
                        End If
                        If plot.DataBounds.YMax <> -1.7E+308 Then
                            If plot.Axis(0).Ref.MaxPlot = -1.7E+308 Then
                                plot.Axis(0).Ref.MaxPlot = plot.DataBounds.YMax
                                plot.Axis(1).Ref.MaxPlot = plot.DataBounds.YMax
                            Else
                                boundFlags = boundFlags + 2
                            End If
                            CurveFitting.AdjustAxisRange(plot.Axis(0).Ref.MinPlot, plot.Axis(0).Ref.MaxPlot, boundFlags)
                            CurveFitting.AdjustAxisRange(plot.Axis(1).Ref.MinPlot, plot.Axis(1).Ref.MaxPlot, boundFlags)
                        End If
                    End If

                    ' boundFlags is reset so the x pass starts from 0. The same rules then apply
                    ' to the x bounds, keyed on Axis(3) and written to axes 3 and 2.
                    boundFlags = 0
                    If plot.DataBounds.XMin <> -1.7E+308 Or plot.DataBounds.XMax <> -1.7E+308 Then
                        If plot.DataBounds.XMin <> -1.7E+308 Then
                            If plot.Axis(3).Ref.MinPlot = -1.7E+308 Then
                                plot.Axis(3).Ref.MinPlot = plot.DataBounds.XMin
                                plot.Axis(2).Ref.MinPlot = plot.DataBounds.XMin
                            Else
                                boundFlags = 1
                            End If
                        End If
                        If plot.DataBounds.XMax <> -1.7E+308 Then
                            If plot.Axis(3).Ref.MaxPlot = -1.7E+308 Then
                                plot.Axis(3).Ref.MaxPlot = plot.DataBounds.XMax
                                plot.Axis(2).Ref.MaxPlot = plot.DataBounds.XMax
                            Else
                                boundFlags = boundFlags + 2
                            End If
                            CurveFitting.AdjustAxisRange(plot.Axis(3).Ref.MinPlot, plot.Axis(3).Ref.MaxPlot, boundFlags)
                            CurveFitting.AdjustAxisRange(plot.Axis(2).Ref.MinPlot, plot.Axis(2).Ref.MaxPlot, boundFlags)
                        End If
                    End If

                    Dim showCL, anyInBounds, showCLLegend, showLine As Boolean
                    Dim maxGroups As Integer
                    ' lineData holds the filtered, possibly rescaled copy of inData.LineData that
                    ' the legend, the at-risk table and DrawPlotElements read. Index 0 is never
                    ' filled because every loop starts at 1.
                    Dim lineData(plot.MaxDataIndex) As LegendStructures.LinePlotLineDataType
                    Dim pointCount = 0
                    Dim rescale, showSymbols As Boolean
                    Dim refPoint, maxCLX, minCLX, maxX, minX As Double
                    Dim interiorLeft As Integer
                    Dim highX, xMaxPlot, lowX, xMinPlot As Double
                    Dim interiorRight As Integer
                    Dim xScale = plot.Axis(2).Scale
                    Dim interiorBottom As Integer
                    Dim minCL, maxCL, maxY, minY, highY, yMaxPlot, lowY, yMinPlot As Double
                    Dim yScale = plot.Axis(0).Scale
                    ' These plot limits are read after the bounds above are applied. They are what
                    ' each point is validated against: x against Axis(3), y against Axis(0), using
                    ' the scales of axes 2 and 0.
                    xMinPlot = plot.Axis(3).Ref.MinPlot
                    yMinPlot = plot.Axis(0).Ref.MinPlot
                    xMaxPlot = plot.Axis(3).Ref.MaxPlot
                    yMaxPlot = plot.Axis(0).Ref.MaxPlot
                    highX = -1.7E+308
                    highY = -1.7E+308
                    lowX = 1.7E+308
                    lowY = 1.7E+308
                    minX = 1.7E+308
                    maxX = -1.7E+308
                    minY = 1.7E+308
                    maxY = -1.7E+308
                    maxCL = -1.7E+308
                    minCL = 1.7E+308
                    maxCLX = -1.7E+308
                    minCLX = 1.7E+308
                    anyInBounds = False
                    rescale = False
                    hasAtRiskData = False
                    ' Rescaling applies only when GraphicsInitType is not 2, RescaleExData is set
                    ' and Ex.Custom is 0. When it applies, every kept point also counts as in
                    ' bounds below.
                    If inData.SPL.GraphicsInitType <> 2 AndAlso plot.RescaleExData AndAlso plot.Ex.Custom = 0 Then rescale = True

                    maxGroups = GlobalSettings.DefaultStartIndex
                    For lineIndex = 1 To plot.MaxDataIndex
                        ' A line counts as shown if either its line or its shade is active.
                        ' Confidence limits count as shown if either the CL line or the CL shade
                        ' is active.
                        showLine = (plot.PlotLines(lineIndex).PlotLine.Active <> 0) Or (plot.PlotLines(lineIndex).PlotLineShade.Active <> Enums._YesNo.No)
                        showCL = (plot.PlotLines(lineIndex).CLLine.Active <> 0) Or (plot.PlotLines(lineIndex).CLShade.Active <> Enums._YesNo.No)
                        ' Symbols, censor symbols and censor ticks are considered only for the
                        ' line at DataSymIndex. For every other line, showSymbols is False and
                        ' cannot widen the extents.
                        If lineIndex = plot.DataSymIndex Then
                            showSymbols = (plot.DataSymbols.ShowSymbols Or plot.CensorSymbols.ShowSymbols Or plot.CensorTick.Active) <> 0
                        Else
                            showSymbols = False
                        End If
                        ' PD.NumGroups is overwritten for every line. After the loop it holds the
                        ' last line's count, and the legend and the group-heading choice below use
                        ' that count for every line.
                        plot.PD.NumGroups = inData.LineData(lineIndex).NumGroups
                        maxGroups = SpecialFunctions.LargerInteger(plot.PD.NumGroups, maxGroups)
                        ' Group labels are copied for indices up to the running maxGroups, not
                        ' just this line's NumGroups, so a line can receive labels for groups it
                        ' does not have.
                        For labelIndex = 1 To maxGroups
                            plot.PlotLines(lineIndex).PlotLine.Line.Group(labelIndex).Text = inData.LineData(lineIndex).Groups(labelIndex).Label
                            ' When the line has more groups than DefaultStartIndex, the label at
                            ' index DefaultStartIndex gets a resource string appended.
                            If plot.PD.NumGroups > GlobalSettings.DefaultStartIndex AndAlso labelIndex = GlobalSettings.DefaultStartIndex Then
                                plot.PlotLines(lineIndex).PlotLine.Line.Group(labelIndex).Text &= ResourceStrings.GetString(393449)
                            End If
                        Next

                        lineData(lineIndex).NumGroups = plot.PD.NumGroups
                        ' ReDim Preserve sizes Groups to the line's group count while keeping any
                        ' existing elements.
                        ReDim Preserve lineData(lineIndex).Groups(plot.PD.NumGroups)
                        For groupIndex = 1 To plot.PD.NumGroups
                            ' The precomputed per-group extents widen maxX, maxY and minY before
                            ' any point is checked, but only for shown lines, and X contributes
                            ' only its maximum. Confidence extents widen maxCL and minCL likewise
                            ' when CL is shown.
                            If showLine Or showSymbols Then
                                refPoint = inData.LineData(lineIndex).Groups(groupIndex).XMinMax.Max
                                If refPoint <> -1.7E+308 Then maxX = SpecialFunctions.Larger(maxX, refPoint)
                                refPoint = inData.LineData(lineIndex).Groups(groupIndex).YMinMax.Max
                                If refPoint <> -1.7E+308 Then maxY = SpecialFunctions.Larger(maxY, refPoint)
                                refPoint = inData.LineData(lineIndex).Groups(groupIndex).YMinMax.Min
                                If refPoint <> -1.7E+308 Then minY = SpecialFunctions.Smaller(minY, refPoint)
                            End If
                            If showCL Then
                                refPoint = inData.LineData(lineIndex).Groups(groupIndex).CLMinMax.Max
                                If refPoint <> -1.7E+308 Then maxCL = SpecialFunctions.Larger(maxCL, refPoint)
                                refPoint = inData.LineData(lineIndex).Groups(groupIndex).CLMinMax.Min
                                If refPoint <> -1.7E+308 Then minCL = SpecialFunctions.Smaller(minCL, refPoint)
                            End If

                            ' RefValue is copied unchanged here and is transformed only in the
                            ' rescale pass.
                            lineData(lineIndex).Groups(groupIndex).RefValue = inData.LineData(lineIndex).Groups(groupIndex).RefValue
                            ' XYData is sized to the full input count first and trimmed after the
                            ' loop to the number of points actually kept.
                            ReDim Preserve lineData(lineIndex).Groups(groupIndex).XYData(inData.LineData(lineIndex).Groups(groupIndex).NumDataPoints)
                            For pointIndex = 1 To inData.LineData(lineIndex).Groups(groupIndex).NumDataPoints
                                With inData.LineData(lineIndex).Groups(groupIndex).XYData(pointIndex)
                                    ' X is validated for every point. Y, upper and lower are
                                    ' validated only for active points. Inactive points get
                                    ' -1.7E+308 for all three, so the "<> -1.7E+308" tests below
                                    ' leave their in-bounds flags unset and the rescale pass skips
                                    ' them.
                                    PlotRenderer3.ValidateBoundedValue(.X, xScale, xMinPlot, xMaxPlot, xValue, xInBounds)
                                    If .PointActive Then
                                        PlotRenderer3.ValidateBoundedValue(.Y, yScale, yMinPlot, yMaxPlot, yValue, yInBounds)
                                        PlotRenderer3.ValidateBoundedValue(.Upper, yScale, yMinPlot, yMaxPlot, upperValue, upperInBounds)
                                        PlotRenderer3.ValidateBoundedValue(.Lower, yScale, yMinPlot, yMaxPlot, lowerValue, lowerInBounds)
                                    Else
                                        yValue = -1.7E+308
                                        lowerValue = -1.7E+308
                                        upperValue = -1.7E+308
                                    End If
                                End With
                                ' A point is kept only when its validated x is not -1.7E+308. Kept
                                ' points are packed from index 1, so indices shift. Example: if
                                ' input points 2 and 4 of 5 are dropped, input point 3 is stored
                                ' at index 2 and the group ends with 3 points.
                                If xValue <> -1.7E+308 Then
                                    ' pointCount totals the kept points over all lines and groups
                                    ' and becomes plot.PD.SampleCount.
                                    pointCount = pointCount + 1
                                    lineData(lineIndex).Groups(groupIndex).NumDataPoints += 1
                                    With lineData(lineIndex).Groups(groupIndex).XYData(lineData(lineIndex).Groups(groupIndex).NumDataPoints)
                                        .X = xValue
                                        .Y = yValue
                                        .Text = inData.LineData(lineIndex).Groups(groupIndex).XYData(pointIndex).Text
                                        .Censor = inData.LineData(lineIndex).Groups(groupIndex).XYData(pointIndex).Censor
                                        .Lower = lowerValue
                                        .Upper = upperValue
                                        .AtRisk = inData.LineData(lineIndex).Groups(groupIndex).XYData(pointIndex).AtRisk
                                        .NumCensored = inData.LineData(lineIndex).Groups(groupIndex).XYData(pointIndex).NumCensored
                                        .NumFailed = inData.LineData(lineIndex).Groups(groupIndex).XYData(pointIndex).NumFailed
                                        ' Any one of AtRisk, NumCensored or NumFailed differing
                                        ' from -1 marks the plot as having at-risk data, which
                                        ' later decides whether the table is shown.
                                        If .AtRisk <> -1 Or .NumCensored <> -1 Or .NumFailed <> -1 Then hasAtRiskData = True
                                        ' And binds tighter than Or, so each flag is (x in bounds
                                        ' And value in bounds) Or rescale. Example: xInBounds
                                        ' True, yInBounds False and rescale True give True.
                                        If yValue <> -1.7E+308 Then .XYInBounds = xInBounds And yInBounds Or rescale
                                        If lowerValue <> -1.7E+308 Then .LowerInBounds = xInBounds And lowerInBounds Or rescale
                                        If upperValue <> -1.7E+308 Then .UpperInBounds = xInBounds And upperInBounds Or rescale
                                        ' In-bounds upper and lower values widen the confidence
                                        ' extents, and their x widens the confidence x range.
                                        ' anyInBounds records that at least one value came from
                                        ' in-bounds data.
                                        If showCL Then
                                            If .UpperInBounds Then
                                                anyInBounds = True
                                                If xValue > maxCLX Then maxCLX = xValue
                                                If xValue < minCLX Then minCLX = xValue
                                                If upperValue > maxCL Then maxCL = upperValue
                                            End If
                                            If .LowerInBounds Then
                                                anyInBounds = True
                                                If xValue > maxCLX Then maxCLX = xValue
                                                If xValue < minCLX Then minCLX = xValue
                                                If lowerValue < minCL Then minCL = lowerValue
                                            End If
                                        End If
                                        ' Only in-bounds points of shown lines or symbol lines
                                        ' widen the main extents. Out-of-range points are kept for
                                        ' drawing but do not stretch the axes.
                                        If showLine Or showSymbols Then
                                            If .XYInBounds Then
                                                anyInBounds = True
                                                If xValue > maxX Then maxX = xValue
                                                If xValue < minX Then minX = xValue
                                                If yValue > maxY Then maxY = yValue
                                                If yValue < minY Then minY = yValue
                                            End If
                                        End If

                                        If lineIndex = 1 Then
                                            If xValue > highX Then highX = xValue
                                            If yValue > highY Then highY = yValue
                                            If xValue < lowX Then lowX = xValue
                                            If yValue < lowY Then lowY = yValue
                                        End If
                                    End With
                                End If
                            Next
                            ReDim Preserve lineData(lineIndex).Groups(groupIndex).XYData(lineData(lineIndex).Groups(groupIndex).NumDataPoints)
                        Next
                        ' After each line, the confidence extents are merged into the main ones.
                        ' maxCL, minCL, maxCLX and minCLX are never reset between lines, so they
                        ' accumulate over all lines with CL shown.
                        If showCL Then
                            maxX = SpecialFunctions.Larger(maxX, maxCLX)
                            minX = SpecialFunctions.Smaller(minX, minCLX)
                            maxY = SpecialFunctions.Larger(maxY, maxCL)
                            minY = SpecialFunctions.Smaller(minY, minCL)
                        End If
                    Next
                    If Not anyInBounds Then
                        minX = lowX
                        maxX = highX
                        minY = lowY
                        maxY = highY
                    End If
                    ' Both axes of each pair receive the same data extents, so opposite axes cover
                    ' one range.
                    plot.Axis(2).Ref.DataMax = maxX
                    plot.Axis(2).Ref.DataMin = minX
                    plot.Axis(3).Ref.DataMax = maxX
                    plot.Axis(3).Ref.DataMin = minX
                    plot.Axis(0).Ref.DataMax = maxY
                    plot.Axis(0).Ref.DataMin = minY
                    plot.Axis(1).Ref.DataMax = maxY
                    plot.Axis(1).Ref.DataMin = minY

                    ' Cancelling here needs no label restore, because no template text has been
                    ' filled yet.
                    If worker.CancellationPending Then Exit Sub

                    UpdateAxisVisibility(plot)
                    plot.PD.SampleCount = pointCount
                    ' The log-scale flags are indexed by the current grid modes and take the
                    ' scales of Axis(2) and Axis(0).
                    plot.PD.LogScale(plot.PD.XGridMode) = plot.Axis(2).Scale
                    plot.PD.LogScale(plot.PD.YGridMode) = plot.Axis(0).Scale

                    ' ApplyAxisScale receives both axes of a pair with the extents just found.
                    PlotFormFactory.ApplyAxisScale(plot.Axis(2), plot.Axis(3), minX, maxX, False)
                    PlotFormFactory.ApplyAxisScale(plot.Axis(0), plot.Axis(1), minY, maxY, False)

                    ' From here on, every text line passed to FillTemplateText is passed to
                    ' RestoreTextLine at RestoreLabels. That is why later cancellations jump there
                    ' instead of exiting.
                    PlotRenderer3.FillTemplateText(plot.Axis(2).Label, inData.SPL)
                    PlotRenderer3.FillTemplateText(plot.Axis(3).Label, inData.SPL)
                    PlotRenderer3.FillTemplateText(plot.Axis(0).Label, inData.SPL)
                    PlotRenderer3.FillTemplateText(plot.Axis(1).Label, inData.SPL)
                    PlotRenderer3.FillTemplateText(plot.Labs.Title1(2), inData.SPL)
                    PlotRenderer3.FillTemplateText(plot.Labs.Title2(2), inData.SPL)
                    PlotRenderer3.FillTemplateText(plot.Labs.Title1(3), inData.SPL)
                    PlotRenderer3.FillTemplateText(plot.Labs.Title2(3), inData.SPL)
                    PlotRenderer3.FillTemplateText(plot.Labs.Title1(0), inData.SPL)
                    PlotRenderer3.FillTemplateText(plot.Labs.Title2(0), inData.SPL)
                    PlotRenderer3.FillTemplateText(plot.Labs.Title1(1), inData.SPL)
                    PlotRenderer3.FillTemplateText(plot.Labs.Title2(1), inData.SPL)
                    For k = 1 To plot.Labs.NumComments
                        PlotRenderer3.FillTemplateText(plot.Labs.Comments(k), inData.SPL)
                    Next
                    PlotRenderer3.FillTemplateText(plot.Legend.Label, inData.SPL)
                    PlotRenderer3.FillTemplateText(plot.Legend.Label2, inData.SPL)
                    For k = 1 To plot.Legend.NumGLab
                        PlotRenderer3.FillTemplateText(plot.Legend.GroupLabels(k).TxT, inData.SPL)
                    Next

                    If plot.HasAtRiskTable Then
                        ' CaptionLabel is set from the table contents before the table labels are
                        ' filled, since those fill calls receive the same inData.SPL.
                        inData.SPL.Labels.CaptionLabel = GetAtRiskContentsLabel(plot.AtRiskTable.TableContents, inData.SPL.GraphicsInitType)
                        PlotRenderer3.FillTemplateText(plot.AtRiskTable.Table.Label, inData.SPL)
                        PlotRenderer3.FillTemplateText(plot.AtRiskTable.Table.Label2, inData.SPL)
                        For k = 1 To plot.AtRiskTable.Table.NumGLab
                            PlotRenderer3.FillTemplateText(plot.AtRiskTable.Table.GroupLabels(k).TxT, inData.SPL)
                        Next
                        ' The prefix is filled through the TempPrefixStr copy, so the PrefixStr
                        ' text itself is left unfilled.
                        plot.AtRiskTable.TempPrefixStr.Text = plot.AtRiskTable.PrefixStr
                        PlotRenderer3.FillTemplateText(plot.AtRiskTable.TempPrefixStr, inData.SPL)
                    End If
                    If worker.CancellationPending Then GoTo RestoreLabels

                    ' Each axis computes its final range. The Meta minimum and maximum are then
                    ' taken from Axis(2) for x and Axis(0) for y.
                    PlotRenderer3.ComputeAxisRange(plot.Axis(0))
                    PlotRenderer3.ComputeAxisRange(plot.Axis(1))
                    PlotRenderer3.ComputeAxisRange(plot.Axis(2))
                    PlotRenderer3.ComputeAxisRange(plot.Axis(3))
                    plot.Meta.Max(plot.Meta.XAxisIndex) = plot.Axis(2).Ref.Maximum
                    plot.Meta.Min(plot.Meta.XAxisIndex) = plot.Axis(2).Ref.Minimum
                    plot.Meta.Max(plot.Meta.YAxisIndex) = plot.Axis(0).Ref.Maximum
                    plot.Meta.Min(plot.Meta.YAxisIndex) = plot.Axis(0).Ref.Minimum
                    Dim refMaxX, refMinX, xFactor, refMaxY, refMinY, yFactor As Double

                    ' Each bound is clamped into the computed axis range, and a reference range is
                    ' chosen: the DataBounds value if given, otherwise the axis's nice data limit.
                    ' Coordinates are then mapped linearly from the reference range to the clamped
                    ' range.
                    If rescale Then
                        If plot.DataBounds.XMin <> -1.7E+308 Then
                            lowX = SpecialFunctions.Larger(plot.DataBounds.XMin, plot.Axis(3).Ref.Minimum)
                            refMinX = plot.DataBounds.XMin
                        Else
                            lowX = plot.Axis(3).Ref.Minimum
                            refMinX = plot.Axis(3).Ref.DataMinNice
                        End If
                        If plot.DataBounds.XMax <> -1.7E+308 Then
                            highX = SpecialFunctions.Smaller(plot.DataBounds.XMax, plot.Axis(3).Ref.Maximum)
                            refMaxX = plot.DataBounds.XMax
                        Else
                            highX = plot.Axis(3).Ref.Maximum
                            refMaxX = plot.Axis(3).Ref.DataMaxNice
                        End If
                        If plot.DataBounds.YMin <> -1.7E+308 Then
                            lowY = SpecialFunctions.Larger(plot.DataBounds.YMin, plot.Axis(0).Ref.Minimum)
                            refMinY = plot.DataBounds.YMin
                        Else
                            lowY = plot.Axis(0).Ref.Minimum
                            refMinY = plot.Axis(0).Ref.DataMinNice
                        End If
                        If plot.DataBounds.YMax <> -1.7E+308 Then
                            highY = SpecialFunctions.Smaller(plot.DataBounds.YMax, plot.Axis(0).Ref.Maximum)
                            refMaxY = plot.DataBounds.YMax
                        Else
                            highY = plot.Axis(0).Ref.Maximum
                            refMaxY = plot.Axis(0).Ref.DataMaxNice
                        End If
                        ' Example: refMinY=0, refMaxY=100, lowY=10, highY=60 give yFactor=0.5, so
                        ' a y of 40 becomes (40-0)*0.5+10 = 30.
                        xFactor = (highX - lowX) / (refMaxX - refMinX)
                        yFactor = (highY - lowY) / (refMaxY - refMinY)
                        For lineIndex = 1 To plot.MaxDataIndex
                            For groupIndex = 1 To lineData(lineIndex).NumGroups
                                With lineData(lineIndex).Groups(groupIndex)
                                    ' RefValue, Y, Upper and Lower all use the y mapping, and X
                                    ' uses the x mapping. Values equal to -1.7E+308 are left
                                    ' untouched.
                                    If .RefValue <> -1.7E+308 Then .RefValue = (.RefValue - refMinY) * yFactor + lowY
                                    For pointIndex = 1 To .NumDataPoints
                                        If .XYData(pointIndex).X <> -1.7E+308 Then .XYData(pointIndex).X = (.XYData(pointIndex).X - refMinX) * xFactor + lowX
                                        If .XYData(pointIndex).Y <> -1.7E+308 Then .XYData(pointIndex).Y = (.XYData(pointIndex).Y - refMinY) * yFactor + lowY
                                        If .XYData(pointIndex).Upper <> -1.7E+308 Then .XYData(pointIndex).Upper = (.XYData(pointIndex).Upper - refMinY) * yFactor + lowY
                                        If .XYData(pointIndex).Lower <> -1.7E+308 Then .XYData(pointIndex).Lower = (.XYData(pointIndex).Lower - refMinY) * yFactor + lowY
                                    Next
                                End With
                            Next
                        Next
                    End If
                    ' Axis labels are measured with the graphics context so the layout below can
                    ' allow room for them.
                    ForestPlotRenderer.MeasureAxisLabels(plot.Axis(0), gr, 0)
                    ForestPlotRenderer.MeasureAxisLabels(plot.Axis(1), gr, 0)
                    ForestPlotRenderer.MeasureAxisLabels(plot.Axis(3), gr, 0)
                    ForestPlotRenderer.MeasureAxisLabels(plot.Axis(2), gr, 0)
                    PlotFormFactory.BuildExtraLines(plot.NumExtraLines, plot.ExtraLines, plot.ExtraLineAddEnds, plot.GridLine1(0), plot.GridLine2(0), plot.GridLine1(1), plot.GridLine2(1))

                    For groupIndex = 1 To maxGroups
                        plot.Legend.GroupLabels(groupIndex).ShowGroup = (lineData(1).Groups(groupIndex).NumDataPoints > 0)
                    Next
                    showCLLegend = False
                    If (plot.PlotLines(1).CLLine.Active <> 0) AndAlso (plot.Legend.TextLabels(1).Show <> 0) Then showCLLegend = True
                    If plot.NumPlotLinesDisplayed >= 2 Then
                        If (plot.PlotLines(2).PlotLine.Active <> 0) AndAlso (plot.Legend.TextLabels(2).Show <> 0) Then showCLLegend = True
                        If (plot.PlotLines(2).CLLine.Active <> 0) AndAlso (plot.Legend.TextLabels(3).Show <> 0) Then showCLLegend = True
                    End If

                    ' With IndPlots 0, the legend uses PD.NumGroups, which holds the group count
                    ' of the last line processed. Otherwise the legend uses a single group.
                    If inData.SPL.IndPlots = 0 Then
                        LegendLayout.UpdateGroupLegendVisibility(plot.PD.NumGroups, showCLLegend, plot.Legend)
                    Else
                        LegendLayout.UpdateGroupLegendVisibility(1, showCLLegend, plot.Legend)
                    End If
                    ' The legend is built in two passes with codes 1 and 2. Between them, ReDim
                    ' without Preserve clears Entry and resizes it to NumEntries + 10 so the
                    ' second pass starts with a fresh array.
                    LegendLayout.LayoutLegendTitles(1, plot.Legend, gr)
                    DrawLegendEntries(1, plot, gr)
                    ReDim plot.Legend.Entry(plot.Legend.NumEntries + 10)
                    DrawLegendEntries(2, plot, gr)
                    ' The legend fit is bounded by the data width and height. The at-risk table
                    ' fit further down passes Integer.MaxValue for both.
                    LegendLayout.FitLegendLayout(plot.PD.DataWidth, plot.PD.DataHeight, plot.Legend)

                    If worker.CancellationPending Then GoTo RestoreLabels

                    If plot.HasAtRiskTable Then
                        ' CInt(True) is -1 and CInt(False) is 0. So ShowLegend equals Table.Active
                        ' when at-risk data exists and 0 otherwise.
                        plot.AtRiskTable.Table.ShowLegend = plot.AtRiskTable.Table.Active And CInt(hasAtRiskData)
                        If plot.AtRiskTable.Table.ShowLegend <> 0 Then
                            ' The table's axis is a clone of Axis(3). When the table has its own
                            ' major tick type, the major tick settings are overridden and
                            ' reloaded. The range is then pinned to Axis(3)'s computed range so
                            ' the table columns line up with the x axis.
                            plot.AtRiskTable.TempAxis = CType(plot.Axis(3).Clone(), LegendStructures.AxisParmsType)
                            If plot.AtRiskTable.Ref.MajorType <> 0 Then
                                plot.AtRiskTable.TempAxis.Ref.MajorType = plot.AtRiskTable.Ref.MajorType
                                plot.AtRiskTable.TempAxis.Ref.MajorCountIn = plot.AtRiskTable.Ref.MajorCountIn
                                plot.AtRiskTable.TempAxis.Ref.MajorUnitType = plot.AtRiskTable.Ref.MajorUnitType
                                plot.AtRiskTable.TempAxis.Ref.MajorUnitIn = plot.AtRiskTable.Ref.MajorUnitIn
                                plot.AtRiskTable.TempAxis.Ref.MajorList = plot.AtRiskTable.Ref.MajorList
                                plot.AtRiskTable.TempAxis.Ref.MinRefPtStr = plot.AtRiskTable.Ref.MinRefPtStr
                                plot.AtRiskTable.TempAxis.Ref.MaxRefPtStr = plot.AtRiskTable.Ref.MaxRefPtStr
                                AxisScaling.LoadAxisParams(3, plot.AtRiskTable.TempAxis)
                                plot.AtRiskTable.TempAxis.Ref.MinPlot = plot.Axis(3).Ref.Minimum
                                plot.AtRiskTable.TempAxis.Ref.MaxPlot = plot.Axis(3).Ref.Maximum
                                PlotRenderer3.ComputeAxisRange(plot.AtRiskTable.TempAxis)
                                ForestPlotRenderer.MeasureAxisLabels(plot.AtRiskTable.TempAxis, gr, 0)
                            End If

                            ' Group headings are on only when ShowGroupHeading is 1 and either
                            ' ActiveOnlyIfMultiGroups is 0, or there are more than 1 groups and
                            ' IndPlots is 0. PD.NumGroups here is again the last line's count.
                            If plot.AtRiskTable.ShowGroupHeading = 1 Then
                                If plot.AtRiskTable.Table.ActiveOnlyIfMultiGroups = 0 Then
                                    plot.AtRiskTable.GroupHeadingsActive = Enums._YesNo.Yes
                                ElseIf plot.PD.NumGroups > 1 Then
                                    If inData.SPL.IndPlots = 0 Then
                                        plot.AtRiskTable.GroupHeadingsActive = Enums._YesNo.Yes
                                    Else
                                        plot.AtRiskTable.GroupHeadingsActive = Enums._YesNo.No
                                    End If
                                Else
                                    plot.AtRiskTable.GroupHeadingsActive = Enums._YesNo.No
                                End If
                            Else
                                plot.AtRiskTable.GroupHeadingsActive = Enums._YesNo.No
                            End If

                            ' During table layout both titles are replaced with a resource string.
                            ' They are put back, with the saved margin, after the counts are
                            ' computed.
                            Dim savedLabel, savedLabel2 As String
                            savedLabel = plot.AtRiskTable.Table.Label.Text
                            savedLabel2 = plot.AtRiskTable.Table.Label2.Text
                            plot.AtRiskTable.Table.Label.Text = ResourceStrings.GetString(244252)
                            plot.AtRiskTable.Table.Label2.Text = ResourceStrings.GetString(244252)

                            For groupIndex = 1 To maxGroups
                                plot.AtRiskTable.Table.GroupLabels(groupIndex).ShowGroup = (lineData(1).Groups(groupIndex).NumDataPoints > 0)
                            Next
                            plot.AtRiskTable.Table.GLabLineDisplayType = CInt(MapLegendDisplayLines(plot.AtRiskTable.GroupHeadingsActive, plot.AtRiskTable.GroupLineLabelType))
                            Dim savedMargin = plot.AtRiskTable.Table.MarginInsideBetweenSymText
                            ' With headings active, a GroupLineLabelType outside 0 to 4 sets the
                            ' symbol-to-text margin to 0 for layout.
                            If plot.AtRiskTable.GroupHeadingsActive = Enums._YesNo.Yes Then
                                Select Case plot.AtRiskTable.GroupLineLabelType
                                    Case 0, 1, 2, 3, 4
                                    Case Else
                                        plot.AtRiskTable.Table.MarginInsideBetweenSymText = 0
                                End Select
                            End If

                            ' The table layout uses the same two-pass pattern as the legend, with
                            ' Entry reallocated between passes.
                            LegendLayout.LayoutLegendTitles(1, plot.AtRiskTable.Table, gr)
                            DrawAtRiskTable(1, plot, gr)
                            ReDim plot.AtRiskTable.Table.Entry(plot.AtRiskTable.Table.NumEntries + 10)
                            DrawAtRiskTable(2, plot, gr)
                            LegendLayout.FitLegendLayout(Integer.MaxValue, Integer.MaxValue, plot.AtRiskTable.Table)

                            ' The count arrays and column positions are computed from lineData.
                            ' When at least one column exists at index 1 or above, the first and
                            ' last column x values become the left and right entry buffers.
                            ComputeAtRiskCounts(riskCounts, censorCounts, failCounts, tickX, columnX, plot, lineData, gr)
                            If columnX.GetUpperBound(0) >= 1 Then
                                plot.AtRiskTable.EntryBufferL = columnX(1)
                                plot.AtRiskTable.EntryBufferR = columnX(columnX.GetUpperBound(0))
                            End If

                            plot.AtRiskTable.Table.Label.Text = savedLabel
                            plot.AtRiskTable.Table.Label2.Text = savedLabel2
                            plot.AtRiskTable.Table.MarginInsideBetweenSymText = savedMargin
                        End If
                    Else
                        plot.AtRiskTable.Table.ShowLegend = 0
                    End If

                    If worker.CancellationPending Then GoTo RestoreLabels

                    ' Layout fixes plot.Meta before anything is drawn. Background fill and frame
                    ' cover 0 to RightEdge by 0 to Bottom.
                    ComputePlotLayout(plot, gr)
                    If plot.PD.ShowBackgroundFill <> 0 Then
                        AxisHelper.FillRectangle(plot.PD.BackgroundTransparency, plot.PD.BackgroundFill, 0, plot.Meta.RightEdge, 0, plot.Meta.Bottom, gr)
                    End If
                    If plot.PD.ShowBackgroundFrame <> 0 Then
                        AxisHelper.DrawBoxOutline(plot.PD.BackgroundFrame, 0, plot.Meta.RightEdge, 0, plot.Meta.Bottom, gr)
                    End If

                    Dim interiorTop As Integer
                    ' The interior rectangle is the axis locations pushed out by each side's
                    ' iExtend value.
                    interiorLeft = plot.Meta.AxisLoc(0) - plot.Meta.iExtend(0)
                    interiorRight = plot.Meta.AxisLoc(1) + plot.Meta.iExtend(1)
                    interiorTop = plot.Meta.AxisLoc(2) - plot.Meta.iExtend(3)
                    interiorBottom = plot.Meta.AxisLoc(3) + plot.Meta.iExtend(2)

                    If plot.PD.ShowInteriorFill <> 0 Then
                        AxisHelper.FillRectangle(plot.PD.InteriorTransparency, plot.PD.InteriorFill, interiorLeft, interiorRight, interiorTop, interiorBottom, gr)
                    End If

                    ' The y transform maps Min to AxisLoc(3) and Max to AxisLoc(2), and the x
                    ' transform maps Min to AxisLoc(0) and Max to AxisLoc(1). Both axes of each
                    ' pair then share the same slope and intercept.
                    ChartRenderer2.ComputeSlopeIntercept(plot.Meta.Min(plot.Meta.YAxisIndex), plot.Meta.Max(plot.Meta.YAxisIndex), plot.Meta.AxisLoc(3), plot.Meta.AxisLoc(2), plot.Meta.Intercept(plot.Meta.YAxisIndex), plot.Meta.Slope(plot.Meta.YAxisIndex))
                    ChartRenderer2.ComputeSlopeIntercept(plot.Meta.Min(plot.Meta.XAxisIndex), plot.Meta.Max(plot.Meta.XAxisIndex), plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.Intercept(plot.Meta.XAxisIndex), plot.Meta.Slope(plot.Meta.XAxisIndex))
                    plot.Axis(3).Intercept = plot.Meta.Intercept(plot.Meta.XAxisIndex)
                    plot.Axis(3).Slope = plot.Meta.Slope(plot.Meta.XAxisIndex)
                    plot.Axis(2).Intercept = plot.Meta.Intercept(plot.Meta.XAxisIndex)
                    plot.Axis(2).Slope = plot.Meta.Slope(plot.Meta.XAxisIndex)
                    plot.Axis(0).Intercept = plot.Meta.Intercept(plot.Meta.YAxisIndex)
                    plot.Axis(0).Slope = plot.Meta.Slope(plot.Meta.YAxisIndex)
                    plot.Axis(1).Intercept = plot.Meta.Intercept(plot.Meta.YAxisIndex)
                    plot.Axis(1).Slope = plot.Meta.Slope(plot.Meta.YAxisIndex)

                    If worker.CancellationPending Then GoTo RestoreLabels

                    ' Each axis, and the table's axis when the table is shown, is passed to
                    ' DrawAxisPart with code -1 before the ordered drawing starts.
                    AxisHelper.DrawAxisPart(-1, plot.Axis(0), plot.Meta, gr)
                    AxisHelper.DrawAxisPart(-1, plot.Axis(1), plot.Meta, gr)
                    AxisHelper.DrawAxisPart(-1, plot.Axis(2), plot.Meta, gr)
                    AxisHelper.DrawAxisPart(-1, plot.Axis(3), plot.Meta, gr)
                    If plot.AtRiskTable.Table.ShowLegend <> 0 Then
                        AxisHelper.DrawAxisPart(-1, plot.AtRiskTable.TempAxis, plot.Meta, gr)
                    End If

                    ' Elements are drawn in SubOrder sequence from index 0 to NumOrderDisplayed
                    ' inclusive. Cancellation is checked before each one, so later elements
                    ' overdraw earlier ones.
                    For orderIndex = 0 To plot.NumOrderDisplayed
                        If worker.CancellationPending Then GoTo RestoreLabels
                        Dim subType As Integer = plot.SubOrder(orderIndex)
                        Select Case subType

                            Case 27
                                ' This overload of DrawAtRiskTable draws the counts and columns
                                ' computed earlier.
                                If plot.AtRiskTable.Table.ShowLegend <> 0 Then DrawAtRiskTable(plot, riskCounts, censorCounts, failCounts, tickX, columnX, lineData, gr)

                            Case 26
                                If plot.Legend.ShowLegend <> 0 Then DrawLegend(plot, gr)

                            Case 5
                                If plot.Axis(2).Ref.Active <> 0 Then ChartRenderer2.DrawAxisLabels(plot.Axis(2), gr, False)
                                If plot.Axis(3).Ref.Active <> 0 Then ChartRenderer2.DrawAxisLabels(plot.Axis(3), gr, False)

                            Case 4
                                ' Axis lines require Line.Active to equal exactly 1, while most
                                ' other switches here accept any nonzero value.
                                If plot.Axis(2).Line.Active = 1 Then AxisHelper.DrawAxisPart(4, plot.Axis(2), plot.Meta, gr)
                                If plot.Axis(3).Line.Active = 1 Then AxisHelper.DrawAxisPart(4, plot.Axis(3), plot.Meta, gr)

                            Case 6
                                Dim Show = False
                                If plot.Axis(2).TickMajor.Active <> 0 Then Show = True
                                If plot.Axis(2).TickMinor.Active <> 0 Then Show = True
                                If Show Then AxisHelper.DrawAxisPart(6, plot.Axis(2), plot.Meta, gr)
                                Show = False
                                If plot.Axis(3).TickMajor.Active <> 0 Then Show = True
                                If plot.Axis(3).TickMinor.Active <> 0 Then Show = True
                                If Show Then AxisHelper.DrawAxisPart(6, plot.Axis(3), plot.Meta, gr)

                            ' At most one of axes 2 and 3 draws grid lines: Axis(3) draws only
                            ' when neither grid of Axis(2) is active. Extra lines with code 0 are
                            ' drawn in the same step.
                            Case 2
                                Dim Show As Boolean
                                Show = False
                                If plot.Axis(2).GridMajor.Active <> 0 Then Show = True
                                If plot.Axis(2).GridMinor.Active <> 0 Then Show = True
                                If Show Then AxisHelper.DrawAxisPart(2, plot.Axis(2), plot.Meta, gr)
                                If Not Show Then
                                    If plot.Axis(3).GridMajor.Active <> 0 Then Show = True
                                    If plot.Axis(3).GridMinor.Active <> 0 Then Show = True
                                    If Show Then AxisHelper.DrawAxisPart(2, plot.Axis(3), plot.Meta, gr)
                                End If
                                AxisHelper.DrawExtraLines2(0, plot.Meta, plot.NumExtraLines, plot.ExtraLines, plot.ExtraLineAddEnds, plot.Axis(0), plot.Axis(2), gr)

                            Case 8
                                If plot.Axis(0).Ref.Active <> 0 Then ChartRenderer2.DrawAxisLabels(plot.Axis(0), gr, False)
                                If plot.Axis(1).Ref.Active <> 0 Then ChartRenderer2.DrawAxisLabels(plot.Axis(1), gr, False)

                            Case 7
                                If plot.Axis(0).Line.Active = 1 Then AxisHelper.DrawAxisPart(7, plot.Axis(0), plot.Meta, gr)
                                If plot.Axis(1).Line.Active = 1 Then AxisHelper.DrawAxisPart(7, plot.Axis(1), plot.Meta, gr)

                            Case 9
                                Dim Show = False
                                If plot.Axis(0).TickMajor.Active <> 0 Then Show = True
                                If plot.Axis(0).TickMinor.Active <> 0 Then Show = True
                                If Show Then AxisHelper.DrawAxisPart(9, plot.Axis(0), plot.Meta, gr)
                                Show = False
                                If plot.Axis(1).TickMajor.Active <> 0 Then Show = True
                                If plot.Axis(1).TickMinor.Active <> 0 Then Show = True
                                If Show Then AxisHelper.DrawAxisPart(9, plot.Axis(1), plot.Meta, gr)

                            ' The y grid follows the same one-axis rule, with Axis(1) used only
                            ' when Axis(0) has no active grid. Extra lines are drawn with code 1.
                            Case 3
                                Dim Show As Boolean
                                Show = False
                                If plot.Axis(0).GridMajor.Active <> 0 Then Show = True
                                If plot.Axis(0).GridMinor.Active <> 0 Then Show = True
                                If Show Then AxisHelper.DrawAxisPart(3, plot.Axis(0), plot.Meta, gr)
                                If Not Show Then
                                    If plot.Axis(1).GridMajor.Active <> 0 Then Show = True
                                    If plot.Axis(1).GridMinor.Active <> 0 Then Show = True
                                    If Show Then AxisHelper.DrawAxisPart(3, plot.Axis(1), plot.Meta, gr)
                                End If
                                AxisHelper.DrawExtraLines2(1, plot.Meta, plot.NumExtraLines, plot.ExtraLines, plot.ExtraLineAddEnds, plot.Axis(0), plot.Axis(2), gr)

                            Case 23
                                If plot.NumLines <= 0 Then Exit Select
                                AxisHelper.DrawActiveLines(False, plot.NumLines, plot.Line, plot.Meta, plot.Axis(0), plot.Axis(2), gr)

                            Case 24
                                If plot.ExtraSymbols.NumRefs <= 0 Then Exit Select
                                DrawExtraSymbols(plot, gr)

                            ' Codes 18, 17, 13 and 12 depend on PlotLines(1), and codes 16, 15, 11
                            ' and 10 depend on PlotLines(2). DrawPlotElements receives the code to
                            ' choose which element to draw.
                            Case 18
                                If plot.PlotLines(1).PlotLine.Active = 0 Then Exit Select
                                DrawPlotElements(subType, lineData, plot, gr, worker)

                            Case 17
                                If plot.PlotLines(1).CLLine.Active = 0 Then Exit Select
                                DrawPlotElements(subType, lineData, plot, gr, worker)

                            Case 13
                                If plot.PlotLines(1).PlotLineShade.Active = Enums._YesNo.No Then Exit Select
                                DrawPlotElements(subType, lineData, plot, gr, worker)

                            Case 12
                                If plot.PlotLines(1).CLShade.Active = Enums._YesNo.No Then Exit Select
                                DrawPlotElements(subType, lineData, plot, gr, worker)

                            Case 16
                                If plot.PlotLines(2).PlotLine.Active = 0 Then Exit Select
                                DrawPlotElements(subType, lineData, plot, gr, worker)

                            Case 15
                                If plot.PlotLines(2).CLLine.Active = 0 Then Exit Select
                                DrawPlotElements(subType, lineData, plot, gr, worker)

                            Case 11
                                If plot.PlotLines(2).PlotLineShade.Active = Enums._YesNo.No Then Exit Select
                                DrawPlotElements(subType, lineData, plot, gr, worker)

                            Case 10
                                If plot.PlotLines(2).CLShade.Active = Enums._YesNo.No Then Exit Select
                                DrawPlotElements(subType, lineData, plot, gr, worker)

                            Case 21
                                ' Data and censor symbols are drawn only when ShowSymbols is
                                ' exactly 1.
                                If plot.DataSymbols.ShowSymbols <> 1 Then Exit Select
                                DrawPlotElements(subType, lineData, plot, gr, worker)

                            Case 20
                                If plot.CensorSymbols.ShowSymbols <> 1 Then Exit Select
                                DrawPlotElements(subType, lineData, plot, gr, worker)

                            Case 19
                                If plot.CensorTick.Active = 0 Then Exit Select
                                DrawPlotElements(subType, lineData, plot, gr, worker)

                            Case 22
                                ' Reference values are drawn when either the X or the Y
                                ' reference-value line is active.
                                If plot.XRefValsLine.Active <> 0 Then showRefVals = True
                                If plot.YRefValsLine.Active <> 0 Then showRefVals = True
                                If Not showRefVals Then Exit Select
                                DrawPlotElements(subType, lineData, plot, gr, worker)

                            Case 14
                                If plot.RefLineSingle.Active = 0 Then Exit Select
                                DrawPlotElements(subType, lineData, plot, gr, worker)

                            Case 0
                                ' Top and bottom titles are placed between the x axis ends with
                                ' the iPlot offsets. Left and right titles are placed between the
                                ' y axis ends.
                                PlotRenderer3.DrawTextLineOffset(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.iPlot(0), plot.Meta.iPlot(1), plot.Meta.Title1(2), 2, plot.Labs.Title1(2), gr)
                                PlotRenderer3.DrawTextLineOffset(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.iPlot(0), plot.Meta.iPlot(1), plot.Meta.Title2(2), 2, plot.Labs.Title2(2), gr)
                                PlotRenderer3.DrawTextLineOffset(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.iPlot(0), plot.Meta.iPlot(1), plot.Meta.Title1(3), 3, plot.Labs.Title1(3), gr)
                                PlotRenderer3.DrawTextLineOffset(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.iPlot(0), plot.Meta.iPlot(1), plot.Meta.Title2(3), 3, plot.Labs.Title2(3), gr)
                                PlotRenderer3.DrawTextLine(plot.Meta.Title1(0), plot.Meta.AxisLoc(2), plot.Meta.AxisLoc(3), 0, plot.Labs.Title1(0), gr)
                                PlotRenderer3.DrawTextLine(plot.Meta.Title2(0), plot.Meta.AxisLoc(2), plot.Meta.AxisLoc(3), 0, plot.Labs.Title2(0), gr)
                                PlotRenderer3.DrawTextLine(plot.Meta.Title1(1), plot.Meta.AxisLoc(2), plot.Meta.AxisLoc(3), 1, plot.Labs.Title1(1), gr)
                                PlotRenderer3.DrawTextLine(plot.Meta.Title2(1), plot.Meta.AxisLoc(2), plot.Meta.AxisLoc(3), 1, plot.Labs.Title2(1), gr)

                            Case 1
                                ' Axis labels use AxisLabelLoc for each axis. The x labels span
                                ' AxisLoc(0) to AxisLoc(1) and the y labels span AxisLoc(2) to
                                ' AxisLoc(3).
                                PlotRenderer3.DrawTextLineOffset(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.AxisLabelLoc(2), 2, plot.Axis(2).Label, gr)
                                PlotRenderer3.DrawTextLineOffset(plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.AxisLoc(0), plot.Meta.AxisLoc(1), plot.Meta.AxisLabelLoc(3), 3, plot.Axis(3).Label, gr)
                                PlotRenderer3.DrawTextLine(plot.Meta.AxisLabelLoc(0), plot.Meta.AxisLoc(2), plot.Meta.AxisLoc(3), 0, plot.Axis(0).Label, gr)
                                PlotRenderer3.DrawTextLine(plot.Meta.AxisLabelLoc(1), plot.Meta.AxisLoc(2), plot.Meta.AxisLoc(3), 1, plot.Axis(1).Label, gr)

                            Case 25
                                For k = 1 To plot.Labs.NumComments
                                    ' Comments are positioned using Axis(0), Axis(3) and the Meta
                                    ' transform.
                                    AxisHelper.DrawComment(False, plot.Labs.Comments(k), plot.Axis(0), plot.Axis(3), plot.Meta, gr)
                                Next

                        End Select
                    Next
                End Using
            End Using

' This point is reached on normal completion and on any cancellation after template filling. Every
' label filled above except TempPrefixStr is restored here.
RestoreLabels:
            PlotRenderer3.RestoreTextLine(plot.Axis(2).Label)
            PlotRenderer3.RestoreTextLine(plot.Axis(3).Label)
            PlotRenderer3.RestoreTextLine(plot.Axis(0).Label)
            PlotRenderer3.RestoreTextLine(plot.Axis(1).Label)
            PlotRenderer3.RestoreTextLine(plot.Labs.Title1(2))
            PlotRenderer3.RestoreTextLine(plot.Labs.Title2(2))
            PlotRenderer3.RestoreTextLine(plot.Labs.Title1(3))
            PlotRenderer3.RestoreTextLine(plot.Labs.Title2(3))
            PlotRenderer3.RestoreTextLine(plot.Labs.Title1(0))
            PlotRenderer3.RestoreTextLine(plot.Labs.Title2(0))
            PlotRenderer3.RestoreTextLine(plot.Labs.Title1(1))
            PlotRenderer3.RestoreTextLine(plot.Labs.Title2(1))
            For commentIndex = 1 To plot.Labs.NumComments
                PlotRenderer3.RestoreTextLine(plot.Labs.Comments(commentIndex))
            Next
            PlotRenderer3.RestoreTextLine(plot.Legend.Label)
            PlotRenderer3.RestoreTextLine(plot.Legend.Label2)
            For labelIndex = 1 To plot.Legend.NumGLab
                PlotRenderer3.RestoreTextLine(plot.Legend.GroupLabels(labelIndex).TxT)
            Next

            ' The at-risk table labels are restored only when HasAtRiskTable is set, which is the
            ' same condition under which they were filled.
            If plot.HasAtRiskTable Then
                PlotRenderer3.RestoreTextLine(plot.AtRiskTable.Table.Label)
                PlotRenderer3.RestoreTextLine(plot.AtRiskTable.Table.Label2)
                For labelIndex = 1 To plot.AtRiskTable.Table.NumGLab
                    PlotRenderer3.RestoreTextLine(plot.AtRiskTable.Table.GroupLabels(labelIndex).TxT)
                Next
            End If
        End Sub
    End Module
End Namespace
