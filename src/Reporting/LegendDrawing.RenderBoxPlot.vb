' Builds a box plot as a metafile recording. It expands the input rows into per-observation point
' arrays, derives the group and value ranges, scales the four axes, lays out the legend and axes,
' and then draws the layers in a configurable order. All state is shared through bp: the role
' indices set in bp.Meta (HighGroup, LowGroup, LoNum, HiNum and the Hort/Vert sides) choose which
' of the four bp.Axis entries act as group or numeric axes, and every later step reaches an axis
' only through those roles. Template text is filled into labels, titles, comments and legend
' labels before layout and restored at RestoreLabels, and every cancellation check after that
' filling jumps there. The worker is polled between phases and before each drawing layer.
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports ZENDEZO

Namespace Reporting
    Partial Module LegendDrawing
        '============================================================================
        Public Sub RenderBoxPlot(ByRef inParms As BoxPlotInStructure, ByRef bp As BoxPlotStructure, ByRef worker As BackgroundWorker)
            ' densityCells, densityTrace, summaries, plotValues, sortIndex, groupIndex and
            ' boxLabels are filled by whichever preparation routine the input type selects. They
            ' are then passed to ComputeDensity and to every Draw_Data call, so they carry the
            ' per-box data from the range phase into the drawing phase.
            Dim densityCells(,) As LogLinearModels.DataCell
            Dim densityTrace As LegendStructures.DensityTraceType
            Dim summaries() As LegendStructures.FiveNumberSummaryType
            Dim indexTable() As Integer
            Dim indexCount As Integer
            Dim sortIndex() As Integer
            Dim xFlag As Boolean
            Dim xValue As Double
            Dim groupIndex() As Integer
            Dim yFlag As Boolean
            Dim boxLabels() As String
            Dim errValue As Double
            Dim yValue As Double
            Dim plotValues() As Double
            Dim errLower() As Double
            Dim errUpper() As Double
            Dim uniqueValues() As Double
            Dim sideLeft As Integer
            Dim sideRight As Integer
            Dim sideTop As Integer
            Dim sideBottom As Integer
            Dim xIndex As Integer
            Dim yIndex As Integer
            Dim axisIdx As Integer
            Dim idx As Integer
            Dim showTypes As Boolean
            Dim allocated As Integer
            Dim groupCount As Integer
            ' plotArray holds one 1-based entry per counted observation, so a row with frequency F
            ' contributes F identical entries. After the input loop the array is trimmed to
            ' exactly count entries.
            Dim plotArray() As LegendStructures.PlotArrayType
            Dim count As Integer
            Dim center50 As Boolean
            Dim scaledOrder() As Integer
            ' scaledY and groups run parallel to plotArray, so the same index means the same
            ' observation. scaledOrder and orderedGroups share that length but are filled only
            ' when the histogram is active.
            Dim scaledY() As Double
            Dim xMax As Double
            Dim xMin As Double
            Dim orderedGroups() As Integer
            Dim groups() As Integer
            Dim interiorLeft As Integer
            Dim interiorRight As Integer
            Dim interiorTop As Integer
            Dim interiorBottom As Integer
            Dim xMaxPlot As Double
            Dim xMinPlot As Double
            Dim xScale As Integer
            Dim yMax As Double
            Dim yMin As Double
            Dim yMaxPlot As Double
            Dim yMinPlot As Double
            Dim centerMax As Double
            Dim centerMin As Double
            Dim yScale As Integer
            Dim row As Integer
            Dim freq As Integer
            Dim uniqueIdx As Integer
            Dim sortIdx As Integer
            Dim commentIdx As Integer
            Dim orderIdx As Integer
            Dim connectFlag As Integer

            bp.ApplyFormSettings()

            ' When the helper returns nonzero, the file at the metafile path is deleted before a
            ' new metafile is created under that same name further down.
            If PathHelper.IsEmptyName(inParms.SPL.MetaFileName) <> 0 Then PathHelper.DeleteFile(inParms.SPL.MetaFileName)

            '--------------------------------------------------------------------------
            'Get Meta File Name and other basic variables
            bp.ProcDataInputType = inParms.SPL.ProcDataInputType
            bp.MFName = inParms.SPL.MetaFileName
            bp.Meta.InitializeAxes(bp.PlotData.Orientation)

            bp.PlotData.AllocateArrays()

            '--------------------------------------------------------------------------
            'Fill Axis array with the labels to be used.  The labels may be changed
            'depending on orientation of the graph.
            AxisHelper.ApplyAxisLabels(bp.Axis, inParms.SPL.Labels)

            ' The side indices are the same for both orientations: 0 left, 1 right, 2 top, 3
            ' bottom. They index bp.Meta.AxisLoc, iExtend, Title1/Title2, AxisLabelLoc and the
            ' bp.Labs titles.
            sideTop = 2
            sideBottom = 3
            sideLeft = 0
            sideRight = 1
            ' In vertical plots the group axes sit on the top and bottom and the numeric axes on
            ' the left and right. In horizontal plots the group axes sit on the left and right and
            ' the numeric axes on the bottom and top. HiHort/LoHort always name the top and bottom
            ' slots, and HiVert/LoVert name the right and left slots. Adding an orientation means
            ' setting every one of these roles, because all later steps go through them.
            Select Case bp.PlotData.Orientation
                Case Enums._OrientationType.Vertical
                    bp.Meta.HighGroup = 2 : bp.Meta.LowGroup = 3 : bp.Meta.LoNum = 0 : bp.Meta.HiNum = 1 'Clockwise Definitions
                    bp.Meta.HiHort = bp.Meta.HighGroup : bp.Meta.LoHort = bp.Meta.LowGroup : bp.Meta.HiVert = bp.Meta.HiNum : bp.Meta.LoVert = bp.Meta.LoNum
                    bp.Meta.HortDirection = 3 : bp.Meta.VertDirection = 5 : bp.Meta.Rotated = False
                Case Enums._OrientationType.Horizontal
                    bp.Meta.HighGroup = 1 : bp.Meta.LowGroup = 0 : bp.Meta.LoNum = 3 : bp.Meta.HiNum = 2 'Clockwise Definitions
                    bp.Meta.HiHort = bp.Meta.HiNum : bp.Meta.LoHort = bp.Meta.LoNum : bp.Meta.HiVert = bp.Meta.HighGroup : bp.Meta.LoVert = bp.Meta.LowGroup
                    bp.Meta.HortDirection = 5 : bp.Meta.VertDirection = 3 : bp.Meta.Rotated = True
                    ' The horizontal case reverses the order of the four axis entries (0 with 3, 1
                    ' with 2), so the axis that ApplyAxisLabels configured in slot 0 ends up in
                    ' slot 3, carrying its label along. The copies go through TempPAxis first
                    ' because assigning in place would make later assignments read entries that
                    ' were already overwritten.
                    Dim TempPAxis(3) As LegendStructures.AxisParmsType
                    For axisIdx = 0 To 3
                        TempPAxis(axisIdx) = CType(bp.Axis(axisIdx).Clone, LegendStructures.AxisParmsType)
                    Next axisIdx
                    bp.Axis(0) = CType(TempPAxis(3).Clone, LegendStructures.AxisParmsType)
                    bp.Axis(1) = CType(TempPAxis(2).Clone, LegendStructures.AxisParmsType)
                    bp.Axis(2) = CType(TempPAxis(1).Clone, LegendStructures.AxisParmsType)
                    bp.Axis(3) = CType(TempPAxis(0).Clone, LegendStructures.AxisParmsType)
            End Select
            ' xIndex and yIndex are read only after the roles are set. They index bp.Meta Max,
            ' Min, Slope and Intercept and PlotData.LogScale for the group direction and the
            ' numeric direction.
            xIndex = bp.Meta.XAxisIndex
            yIndex = bp.Meta.YAxisIndex

            '----------------------------------------------------------------------
            'Create the Metafile basic procedure

            Using mf As Metafile = PlotFormFactory.CreateMetafile(bp.MFName)
                ' This exit happens before any template text is filled, so nothing needs restoring
                ' on this path.
                If IsNothing(mf) = True Then Exit Sub

                Using gr As Graphics = Graphics.FromImage(mf)

                    gr.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                    gr.TextRenderingHint = CType(GlobalSettings.ResultPrecision, Drawing.Text.TextRenderingHint)

                    HistogramAxis.ParseBinLimits(bp.HP)

                    PlotFormFactory.SyncOppositeAxes(bp.Axis(bp.Meta.HighGroup), bp.Axis(bp.Meta.LoNum))
                    PlotFormFactory.SyncOppositeAxes(bp.Axis(bp.Meta.LowGroup), bp.Axis(bp.Meta.HiNum))

                    AxisScaling.LoadAxisParams(bp.Meta.HighGroup, bp.Axis(bp.Meta.HighGroup))
                    AxisScaling.LoadAxisParams(bp.Meta.LowGroup, bp.Axis(bp.Meta.LowGroup))
                    AxisScaling.LoadAxisParams(bp.Meta.LoNum, bp.Axis(bp.Meta.LoNum))
                    AxisScaling.LoadAxisParams(bp.Meta.HiNum, bp.Axis(bp.Meta.HiNum))

                    ' The three counts come from SpecialFunctions.Add with 1 and serve as both
                    ' array upper bounds and copy-loop limits. The loops read
                    ' inParms.SPL.GroupName, Grp1Name and Grp2Name at indices 1 through those
                    ' counts, so the source arrays must reach that far. Index 0 of each name array
                    ' is left unset.
                    bp.BD.NumGroups = SpecialFunctions.Add(inParms.SPL.NumGroups, 1)
                    bp.BD.NumGrp1s = SpecialFunctions.Add(inParms.SPL.NumGrp1s, 1)
                    bp.BD.NumGrp2s = SpecialFunctions.Add(inParms.SPL.NumGrp2s, 1)
                    ReDim bp.BD.GroupName(bp.BD.NumGroups)
                    ReDim bp.BD.Grp1Name(bp.BD.NumGrp1s)
                    ReDim bp.BD.Grp2Name(bp.BD.NumGrp2s)
                    For idx = 1 To bp.BD.NumGroups
                        bp.BD.GroupName(idx) = inParms.SPL.GroupName(idx)
                    Next idx
                    For idx = 1 To bp.BD.NumGrp1s
                        bp.BD.Grp1Name(idx) = inParms.SPL.Grp1Name(idx)
                    Next idx
                    For idx = 1 To bp.BD.NumGrp2s
                        bp.BD.Grp2Name(idx) = inParms.SPL.Grp2Name(idx)
                    Next idx

                    ' PlotData.NumGroups keeps the input count as given. bp.BD.NumGroups holds the
                    ' count produced by the Add call above.
                    bp.PlotData.NumGroups = inParms.SPL.NumGroups

                    ' The starting capacity is the input row count. Because each row expands to F
                    ' entries, that capacity can be exceeded; the growth step inside the loop
                    ' handles it.
                    allocated = inParms.SPL.NumRows : count = 0
                    ReDim plotArray(allocated)

                    ' The x scale is taken from the HighGroup axis, but the x plot limits come
                    ' from the LowGroup axis. Both the y scale and the y limits come from LoNum.
                    ' These values feed ValidateBoundedValue for every row.
                    xScale = bp.Axis(bp.Meta.HighGroup).Scale
                    yScale = bp.Axis(bp.Meta.LoNum).Scale
                    xMinPlot = bp.Axis(bp.Meta.LowGroup).Ref.MinPlot
                    xMaxPlot = bp.Axis(bp.Meta.LowGroup).Ref.MaxPlot
                    yMinPlot = bp.Axis(bp.Meta.LoNum).Ref.MinPlot
                    yMaxPlot = bp.Axis(bp.Meta.LoNum).Ref.MaxPlot
                    ' The extremes start at the opposite limits so that the first accepted value
                    ' replaces them. For example, x values 2, 1, 3 leave xMin at 1 and xMax at 3.
                    ' The same 1.7E+308 magnitude is tested later to tell whether any range
                    ' routine moved yMax or yMin.
                    xMin = 1.7E+308 : xMax = -1.7E+308
                    yMin = 1.7E+308 : yMax = -1.7E+308
                    centerMin = 1.7E+308 : centerMax = -1.7E+308

                    ReDim scaledY(allocated)
                    ReDim scaledOrder(allocated)
                    ReDim orderedGroups(allocated)
                    ReDim groups(allocated)

                    ' center50 is set only when the graph is not loading old initialization
                    ' parameters and the extra settings are not Custom. When it is set, the y
                    ' range of the accepted rows is collected and handed to ScalePlotData.
                    center50 = False
                    ' iGroup maps a (Grp1, Grp2) pair to its group number, while iGrp1 and iGrp2
                    ' map a group number back to its pair. They are sized from the counts above,
                    ' so the Group, Grp1 and Grp2 values in the data must lie between 0 and those
                    ' counts. When several entries share a key, the last one written wins.
                    bp.BD.iGroup = New Integer(bp.BD.NumGrp1s, bp.BD.NumGrp2s) {}
                    bp.BD.iGrp1 = New Integer(bp.BD.NumGroups) {}
                    bp.BD.iGrp2 = New Integer(bp.BD.NumGroups) {}
                    If inParms.SPL.GraphicsInitType <> Enums._GraphicsInitType.LoadOldGraphicsInitializationParameters Then
                        If bp.Ex.Custom = Enums._Custom.Custom Then
                        Else
                            center50 = True
                        End If
                    End If
                    For row = 1 To inParms.SPL.NumRows
                        ' Rows with F of zero or less add neither points nor range updates.
                        If inParms.XYData(row).F > 0 Then
                            With inParms.XYData(row)
                                PlotRenderer3.ValidateBoundedValue(.Grp1, xScale, xMinPlot, xMaxPlot, xValue, xFlag)
                                PlotRenderer3.ValidateBoundedValue(.Y, yScale, yMinPlot, yMaxPlot, yValue, yFlag)
                                ' A y value that comes back from validation as -1.7E+308 drops the
                                ' whole row, including its x value from the x range. The x value
                                ' gets no such check.
                                If yValue <> -1.7E+308 Then
                                    ' Each row is repeated F times, so everything built from
                                    ' plotArray weights it by frequency. For example, rows with F
                                    ' of 2, 1 and 4 produce 7 entries.
                                    For freq = 1 To .F
                                        'Allocate more memory if needed
                                        count = count + 1
                                        ' The arrays grow by 1000 each time count passes capacity.
                                        ' With NumRows 3 and the frequencies above, the fourth
                                        ' entry grows them from 3 to 1003. All five parallel
                                        ' arrays grow together so their indices stay aligned.
                                        If count > allocated Then
                                            allocated = allocated + 1000
                                            ReDim Preserve plotArray(allocated)
                                            ReDim Preserve scaledY(allocated)
                                            ReDim Preserve scaledOrder(allocated)
                                            ReDim Preserve orderedGroups(allocated)
                                            ReDim Preserve groups(allocated)
                                        End If
                                        ' scaledY receives the same UnscaleValue result that is
                                        ' stored in YScaled, computed with the numeric axis scale
                                        ' and log base. The histogram works from this copy.
                                        scaledY(count) = PlotFormFactory.UnscaleValue(yValue, bp.Axis(bp.Meta.LoNum).Scale, bp.Axis(bp.Meta.LoNum).LogBaseId)
                                        groups(count) = inParms.XYData(row).Group
                                        With plotArray(count)
                                            .X = xValue
                                            .Y = yValue
                                            .Group = inParms.XYData(row).Group
                                            .Grp1 = inParms.XYData(row).Grp1
                                            .Grp2 = inParms.XYData(row).Grp2
                                            .F = inParms.XYData(row).F
                                            .Text = inParms.XYData(row).Text
                                            .YScaled = PlotFormFactory.UnscaleValue(.Y, bp.Axis(bp.Meta.LoNum).Scale, bp.Axis(bp.Meta.LoNum).LogBaseId)
                                            ' Error values are validated against the numeric axis
                                            ' only for collapsed and error-bar inputs. For other
                                            ' inputs ErrY is not touched here. Delta and
                                            ' UpperBoundOnly both store a single validated value
                                            ' in UserDelta, while UpperAndLower validates both
                                            ' bounds. These calls also overwrite yFlag.
                                            Select Case inParms.SPL.ProcDataInputType
                                                Case Enums._ProcDataInputType.XYMeanCollapsed, Enums._ProcDataInputType.XYCollapsed, Enums._ProcDataInputType.MeanDeviationErrorBar, Enums._ProcDataInputType.StandardDeviationErrorBar
                                                    Select Case inParms.SPL.YErrorInputType
                                                        Case Enums._UserErrorInputType.Delta
                                                            PlotRenderer3.ValidateBoundedValue(inParms.XYData(row).ErrY.UserDelta, yScale, yMinPlot, yMaxPlot, errValue, yFlag)
                                                            .ErrY.UserDelta = errValue
                                                        Case Enums._UserErrorInputType.UpperBoundOnly
                                                            PlotRenderer3.ValidateBoundedValue(inParms.XYData(row).ErrY.UserDelta, yScale, yMinPlot, yMaxPlot, errValue, yFlag)
                                                            .ErrY.UserDelta = errValue
                                                        Case Enums._UserErrorInputType.UpperAndLower
                                                            PlotRenderer3.ValidateBoundedValue(inParms.XYData(row).ErrY.UserUpperBound, yScale, yMinPlot, yMaxPlot, errValue, yFlag)
                                                            .ErrY.UserUpperBound = errValue

                                                            PlotRenderer3.ValidateBoundedValue(inParms.XYData(row).ErrY.UserLowerBound, yScale, yMinPlot, yMaxPlot, errValue, yFlag)
                                                            .ErrY.UserLowerBound = errValue
                                                    End Select
                                            End Select
                                        End With

                                        bp.BD.iGroup(plotArray(count).Grp1, plotArray(count).Grp2) = plotArray(count).Group
                                        bp.BD.iGrp1(plotArray(count).Group) = plotArray(count).Grp1
                                        bp.BD.iGrp2(plotArray(count).Group) = plotArray(count).Grp2

                                    Next freq
                                    ' The x range and center range are updated once per row, after
                                    ' the frequency loop, because repeated entries cannot change
                                    ' an extreme.
                                    If xValue > xMax Then xMax = xValue
                                    If xValue < xMin Then xMin = xValue
                                    If center50 = True Then
                                        If yValue > centerMax Then centerMax = yValue
                                        If yValue < centerMin Then centerMin = yValue
                                    End If
                                End If
                            End With
                        End If
                    Next row
                    ' PointCount is the expanded count (7 in the example above) and is what the
                    ' preparation, range and histogram steps use as the number of points. The
                    ' trims that follow make each array's upper bound equal to it.
                    bp.PlotData.PointCount = count

                    'Reset number allocated for array variables
                    ReDim Preserve plotArray(count)
                    ReDim Preserve scaledY(count)
                    ReDim Preserve scaledOrder(count)
                    ReDim Preserve orderedGroups(count)
                    ReDim Preserve groups(count)

                    ' ScalePlotData runs before the box data are prepared, so the preparation
                    ' routines read the values it leaves in plotArray.
                    If center50 = True Then
                        Call ScalePlotData(bp.PlotData.PointCount, centerMin, centerMax, bp.Axis(bp.Meta.LoNum), plotArray, inParms.SPL.ProcDataInputType)
                    End If
                    ' Collapsed and error-bar inputs build the boxes from the supplied error
                    ' values and take their y range from CompareMinMax2. All other inputs compute
                    ' summaries and density data, then pass yMax and yMin by reference through
                    ' GetBoxPlotExtents and the five Means routines in sequence, each of which can
                    ' widen them.
                    Select Case inParms.SPL.ProcDataInputType
                        Case Enums._ProcDataInputType.XYMeanCollapsed, Enums._ProcDataInputType.XYCollapsed, Enums._ProcDataInputType.MeanDeviationErrorBar, Enums._ProcDataInputType.StandardDeviationErrorBar
                            Call FillBoxPlotData(inParms.SPL.YErrorInputType, bp, plotArray, plotValues, errUpper, errLower, sortIndex, groupIndex, boxLabels, summaries)
                            Call Data_Specifications_CompareMinMax2(yMax, yMin, bp, plotValues, errUpper, errLower, sortIndex)
                            ' The error-bar line is hidden only for Delta error input combined
                            ' with old initialization parameters.
                            If inParms.SPL.YErrorInputType = Enums._UserErrorInputType.Delta Then
                                If inParms.SPL.GraphicsInitType = Enums._GraphicsInitType.LoadOldGraphicsInitializationParameters Then bp.ErrBar.ShowLine = False
                            End If
                        Case Else
                            Call PrepareBoxData(bp, plotArray, plotValues, sortIndex, groupIndex, boxLabels, densityTrace, densityCells, summaries)
                            Call GetBoxPlotExtents(yMax, yMin, bp, summaries, groupIndex, plotValues, sortIndex)
                            Call Data_Specifications_Means1(yMax, yMin, bp, plotValues, sortIndex)
                            Call Data_Specifications_Means2(yMax, yMin, bp, plotValues, sortIndex)
                            Call Data_Specifications_Means3a(yMax, yMin, bp, plotValues, sortIndex)
                            Call Data_Specifications_Means3b(yMax, yMin, bp, plotValues, sortIndex)
                            Call Data_Specifications_Means4(yMax, yMin, bp, plotValues, sortIndex)
                            ' If no extent routine moved yMax or yMin off the starting magnitude,
                            ' they fall back to the values at sortIndex(PointCount) and
                            ' sortIndex(1), the last and first positions of the sort index.
                            If System.Math.Abs(yMax) = 1.7E+308 Then yMax = plotValues(sortIndex(bp.PlotData.PointCount))
                            If System.Math.Abs(yMin) = 1.7E+308 Then yMin = plotValues(sortIndex(1))
                    End Select

                    ' With no accepted points, the ranges are rebuilt from the last validated x
                    ' and y with a width of one. For example, an xValue of 5 gives an x range of 5
                    ' to 6, so axis scaling still gets a nonzero span.
                    If count = 0 Then
                        xMin = xValue
                        xMax = xValue + 1
                        yMin = yValue
                        yMax = yValue + 1
                    End If

                    ' Distinct values of scaledY are extracted first. U is refilled only when
                    ' their number does not exceed MaxUniques; otherwise U keeps whatever it held
                    ' before.
                    If bp.HP.Active <> Enums._OnOff.Off Then

                        bp.HP.NumUniques = 0
                        Call ChartHelpers.ExtractDistinctValues(count, scaledY, bp.HP.NumUniques, uniqueValues)

                        'New check in for number of uniques
                        If bp.HP.NumUniques <= bp.HP.MaxUniques Then

                            ReDim bp.HP.U(bp.HP.NumUniques)
                            For uniqueIdx = 1 To bp.HP.NumUniques
                                bp.HP.U(uniqueIdx) = uniqueValues(uniqueIdx)
                            Next uniqueIdx
                        End If

                        ' ArgSortDoubles writes an index order for scaledY into scaledOrder, and
                        ' orderedGroups lists the group numbers in that order. For example,
                        ' scaledOrder 2, 3, 1 with groups 1, 2, 2 gives orderedGroups 2, 2, 1.
                        ArraySorter.ArgSortDoubles(count, scaledY, scaledOrder)
                        For sortIdx = 1 To count
                            orderedGroups(sortIdx) = groups(scaledOrder(sortIdx))
                        Next sortIdx
                        bp.HP.N = count
                        bp.HP.NumGroups = inParms.SPL.NumGroups
                        bp.HP.Bound1 = bp.Meta.AxisLoc(0)
                        bp.HP.Bound2 = bp.Meta.AxisLoc(1)
                    End If

                    ' The group range is padded by one on each side for a single factor and by a
                    ' half for two factors. With one factor and groups 1 to 3, the range becomes 0
                    ' to 4. Any other factor count gets no padding.
                    Select Case bp.NumFactors
                        Case 1
                            xMin = xMin - 1
                            xMax = xMax + 1
                        Case 2
                            xMin = xMin - 0.5
                            xMax = xMax + 0.5
                    End Select

                    ' Both group axes receive the same data range, and both numeric axes receive
                    ' the same range below.
                    bp.Axis(bp.Meta.HighGroup).Ref.DataMax = xMax : bp.Axis(bp.Meta.HighGroup).Ref.DataMin = xMin
                    bp.Axis(bp.Meta.LowGroup).Ref.DataMax = xMax : bp.Axis(bp.Meta.LowGroup).Ref.DataMin = xMin

                    ' On a log axis the range is raised as a power of LogBaseId + 2. For example,
                    ' LogBaseId 8 and yMin 2 give 10^2 = 100. This happens before DataMin and
                    ' DataMax are stored, so those hold the raised values.
                    If bp.Axis(bp.Meta.LoNum).Scale = Enums._AxisScaleType.Log Then
                        yMin = (bp.Axis(bp.Meta.LoNum).LogBaseId + 2) ^ yMin
                        yMax = (bp.Axis(bp.Meta.LoNum).LogBaseId + 2) ^ yMax
                    End If

                    bp.Axis(bp.Meta.LoNum).Ref.DataMax = yMax : bp.Axis(bp.Meta.LoNum).Ref.DataMin = yMin
                    bp.Axis(bp.Meta.HiNum).Ref.DataMax = yMax : bp.Axis(bp.Meta.HiNum).Ref.DataMin = yMin

                    ' For the two DiffsPlot inputs the range is stretched to include zero: yMin 2
                    ' and yMax 5 become 0 to 5, and -4 to -1 becomes -4 to 0. This runs after
                    ' DataMax and DataMin were stored, so only the range passed to ApplyAxisScale
                    ' includes zero. The cancellation check that follows comes before any template
                    ' filling, which is why it can exit directly.
                    If bp.ProcDataInputType = Enums._ProcDataInputType.DiffsPlot Or bp.ProcDataInputType = Enums._ProcDataInputType.DiffsPlot1 Then
                        If yMax > 0.0# And yMin > 0.0# Then
                            yMin = 0.0#
                        ElseIf yMax < 0.0# And yMin < 0.0# Then
                            yMax = 0.0#
                        End If
                    End If

                    'Check for Cancellation
                    If worker.CancellationPending Then Exit Sub

                    ReDim Preserve plotArray(count)

                    ' The group axis flags set the show flags for the two numeric sides, and the
                    ' numeric axis flags set the show flags for the two group sides.
                    AxisScaling.SetAxisSideFlags(bp.Axis(bp.Meta.LowGroup).Line.Active, bp.Axis(bp.Meta.LowGroup).Ref.Active, bp.Meta.ShowAxis(bp.Meta.LoNum), bp.Meta.ShowAxis(bp.Meta.HiNum))
                    AxisScaling.SetAxisSideFlags(bp.Axis(bp.Meta.LoNum).Line.Active, bp.Axis(bp.Meta.LoNum).Ref.Active, bp.Meta.ShowAxis(bp.Meta.LowGroup), bp.Meta.ShowAxis(bp.Meta.HighGroup))

                    bp.PlotData.LogScale(xIndex) = bp.Axis(bp.Meta.HighGroup).Scale
                    bp.PlotData.LogScale(yIndex) = bp.Axis(bp.Meta.LoNum).Scale

                    ' Each role pair is scaled with its own range. The histogram scaling below
                    ' runs after this step and receives the scaled numeric axes.
                    Call PlotFormFactory.ApplyAxisScale(bp.Axis(bp.Meta.HighGroup), bp.Axis(bp.Meta.LowGroup), xMin, xMax, False)
                    Call PlotFormFactory.ApplyAxisScale(bp.Axis(bp.Meta.LoNum), bp.Axis(bp.Meta.HiNum), yMin, yMax, False)

                    ' ComputeHistogram reads scaledY, scaledOrder and orderedGroups, which are
                    ' filled only under this same HP.Active condition above. The two blocks must
                    ' therefore keep matching conditions.
                    If bp.HP.Active <> Enums._OnOff.Off Then
                        Call HistogramAxis.ScaleHistogramAxes(count, bp.HP, bp.Axis(bp.Meta.HiNum), bp.Axis(bp.Meta.LoNum))
                        Call HistogramAxis.ComputeHistogram(bp.HP, scaledY, scaledOrder, orderedGroups)
                    End If

                    ' Error-bar defaults are applied only for the Slot1 plot type, using the input
                    ' and error types read earlier.
                    If bp.PlotType = PlotKind.Slot1 Then SetDefaultErrorbarFromType(inParms.SPL.ProcDataInputType, inParms.SPL.YErrorInputType, bp.ErrBar, inParms.SPL.GraphicsInitType, inParms.SPL.Labels)

                    ' Template text is filled in place before measurement and layout, so the
                    ' measured sizes reflect the filled text. Every item filled here is restored
                    ' at RestoreLabels, so any label added here needs a matching restore there.
                    PlotRenderer3.FillTemplateText(bp.Axis(bp.Meta.HighGroup).Label, inParms.SPL)
                    PlotRenderer3.FillTemplateText(bp.Axis(bp.Meta.LowGroup).Label, inParms.SPL)
                    PlotRenderer3.FillTemplateText(bp.Axis(bp.Meta.LoNum).Label, inParms.SPL)
                    PlotRenderer3.FillTemplateText(bp.Axis(bp.Meta.HiNum).Label, inParms.SPL)

                    PlotRenderer3.FillTemplateText(bp.Labs.Title1(sideTop), inParms.SPL)
                    PlotRenderer3.FillTemplateText(bp.Labs.Title2(sideTop), inParms.SPL)
                    PlotRenderer3.FillTemplateText(bp.Labs.Title1(sideBottom), inParms.SPL)
                    PlotRenderer3.FillTemplateText(bp.Labs.Title2(sideBottom), inParms.SPL)
                    PlotRenderer3.FillTemplateText(bp.Labs.Title1(sideLeft), inParms.SPL)
                    PlotRenderer3.FillTemplateText(bp.Labs.Title2(sideLeft), inParms.SPL)
                    PlotRenderer3.FillTemplateText(bp.Labs.Title1(sideRight), inParms.SPL)
                    PlotRenderer3.FillTemplateText(bp.Labs.Title2(sideRight), inParms.SPL)

                    For commentIdx = 1 To bp.Labs.NumComments
                        PlotRenderer3.FillTemplateText(bp.Labs.Comments(commentIdx), inParms.SPL)
                    Next commentIdx


                    '--------------------------------------------------------------------------
                    'Automatically setup the legend's label if necessary.
                    PlotRenderer3.FillTemplateText(bp.Legend.Label, inParms.SPL)
                    PlotRenderer3.FillTemplateText(bp.Legend.Label2, inParms.SPL)

                    'Check for Cancellation
                    If worker.CancellationPending Then GoTo RestoreLabels

                    ' The numeric axes get ComputeAxisRange. The group axes go through
                    ' ComputeAxisScale, which also takes the factor count and the Graphics.
                    PlotRenderer3.ComputeAxisRange(bp.Axis(bp.Meta.LoNum))
                    PlotRenderer3.ComputeAxisRange(bp.Axis(bp.Meta.HiNum))

                    ComputeAxisScale(bp.NumFactors, bp.Axis(bp.Meta.HighGroup), inParms.SPL, gr, False)
                    ComputeAxisScale(bp.NumFactors, bp.Axis(bp.Meta.LowGroup), inParms.SPL, gr, False)

                    ' The scaled Ref limits become the bp.Meta limits used for the coordinate
                    ' mapping and the bp.Box limits. Meta takes its x limits from HighGroup, while
                    ' Box takes them from LowGroup.
                    bp.Meta.Max(xIndex) = bp.Axis(bp.Meta.HighGroup).Ref.Maximum
                    bp.Meta.Min(xIndex) = bp.Axis(bp.Meta.HighGroup).Ref.Minimum

                    bp.Meta.Max(yIndex) = bp.Axis(bp.Meta.LoNum).Ref.Maximum
                    bp.Meta.Min(yIndex) = bp.Axis(bp.Meta.LoNum).Ref.Minimum

                    bp.Box.YMin = bp.Axis(bp.Meta.LoNum).Ref.Minimum
                    bp.Box.YMax = bp.Axis(bp.Meta.LoNum).Ref.Maximum
                    bp.Box.XMin = bp.Axis(bp.Meta.LowGroup).Ref.Minimum
                    bp.Box.XMax = bp.Axis(bp.Meta.LowGroup).Ref.Maximum

                    ' All four axes have their labels measured with the Graphics before extra
                    ' lines are built and before the legend and axes are laid out.
                    ForestPlotRenderer.MeasureAxisLabels(bp.Axis(bp.Meta.LoNum), gr, 0.0)
                    ForestPlotRenderer.MeasureAxisLabels(bp.Axis(bp.Meta.HiNum), gr, 0.0)
                    ForestPlotRenderer.MeasureAxisLabels(bp.Axis(bp.Meta.LowGroup), gr, 0.0)
                    ForestPlotRenderer.MeasureAxisLabels(bp.Axis(bp.Meta.HighGroup), gr, 0.0)

                    PlotFormFactory.BuildExtraLines(bp.NumExtraLines, bp.ExtraLines, bp.ExtraLineAddEnds, bp.GridLine1(0), bp.GridLine2(0), bp.GridLine1(1), bp.GridLine2(1))

                    ' showTypes decides whether the legend lists line-type entries. With one
                    ' factor, four connect settings are checked against TextLabels 1 to 4, plus
                    ' the percentile form with an active box-plot legend. With two factors, eight
                    ' settings are checked against TextLabels 1 to 8. In both cases group labels 1
                    ' through groupCount, bounded by LimitValue, are made visible first.
                    showTypes = False
                    If bp.NumFactors = 1 Then
                        groupCount = SpecialFunctions.LimitValue(bp.BD.NumGrp1s, GlobalSettings.DefaultStartIndex)
                        For idx = 1 To groupCount
                            bp.Legend.GroupLabels(idx).ShowGroup = True
                        Next idx

                        If bp.Box.Side(0).ShowConnectBetween And bp.Legend.TextLabels(1).Show Then showTypes = True
                        If bp.Box.ShowConnectBetween50 And bp.Legend.TextLabels(2).Show Then showTypes = True
                        If bp.Box.Side(1).ShowConnectBetween And bp.Legend.TextLabels(3).Show Then showTypes = True
                        If bp.Box.ShowConnectBetweenMeans And bp.Legend.TextLabels(4).Show Then showTypes = True
                        If bp.Formtype = Enums._FormType.PercentileFrm1 AndAlso bp.LegendBP.Active = 1 Then
                            showTypes = True
                        End If
                        LegendLayout.UpdateGroupLegendVisibility(bp.BD.NumGrp1s, showTypes, bp.Legend)
                    Else
                        groupCount = SpecialFunctions.LimitValue(bp.BD.NumGrp2s, GlobalSettings.DefaultStartIndex)
                        For idx = 1 To groupCount
                            bp.Legend.GroupLabels(idx).ShowGroup = True
                        Next idx

                        If bp.Box.Side(0).ShowConnectBetween And bp.Legend.TextLabels(1).Show Then showTypes = True
                        If bp.Box.ShowConnectBetween50 And bp.Legend.TextLabels(2).Show Then showTypes = True
                        If bp.Box.Side(1).ShowConnectBetween And bp.Legend.TextLabels(3).Show Then showTypes = True
                        If bp.Box.Side(0).ShowConnectWithin And bp.Legend.TextLabels(4).Show Then showTypes = True
                        If bp.Box.ShowConnectWithin50 And bp.Legend.TextLabels(5).Show Then showTypes = True
                        If bp.Box.Side(1).ShowConnectWithin And bp.Legend.TextLabels(6).Show Then showTypes = True
                        If bp.Box.ShowConnectBetweenMeans And bp.Legend.TextLabels(7).Show Then showTypes = True
                        If bp.Box.ShowConnectWithinMeans And bp.Legend.TextLabels(8).Show Then showTypes = True

                        LegendLayout.UpdateGroupLegendVisibility(bp.BD.NumGrp2s, showTypes, bp.Legend)
                    End If

                    ' The legend is built in two DrawLegend passes. Between them, the Entry array
                    ' is resized from NumEntries as the first pass left it, plus ten spare slots.
                    ' FitLegendLayout then fits the legend to DataWidth and DataHeight before
                    ' LayoutAxesAndLegend positions the axes.
                    LegendLayout.LayoutLegendTitles(1, bp.Legend, gr)

                    DrawLegend(1, bp, gr)

                    ReDim bp.Legend.Entry(bp.Legend.NumEntries + 10)

                    DrawLegend(2, bp, gr)

                    LegendLayout.FitLegendLayout(bp.PlotData.DataWidth, bp.PlotData.DataHeight, bp.Legend)

                    'Check for Cancellation
                    If worker.CancellationPending Then GoTo RestoreLabels

                    LayoutAxesAndLegend(bp, gr)

                    ' The background fill and frame cover 0 to RightEdge horizontally and 0 to
                    ' Bottom vertically.
                    If bp.PlotData.ShowBackgroundFill Then AxisHelper.FillRectangle(bp.PlotData.BackgroundTransparency, bp.PlotData.BackgroundFill, 0, bp.Meta.RightEdge, 0, bp.Meta.Bottom, gr)
                    If bp.PlotData.ShowBackgroundFrame Then AxisHelper.DrawBoxOutline(bp.PlotData.BackgroundFrame, 0, bp.Meta.RightEdge, 0, bp.Meta.Bottom, gr)

                    ' The interior rectangle extends each axis location outward by iExtend: left
                    ' and top subtract, right and bottom add, because GDI+ y grows downward. For
                    ' example, a left AxisLoc of 80 with iExtend 5 gives 75.
                    interiorLeft = bp.Meta.AxisLoc(sideLeft) - bp.Meta.iExtend(sideLeft)
                    interiorRight = bp.Meta.AxisLoc(sideRight) + bp.Meta.iExtend(sideRight)

                    interiorTop = bp.Meta.AxisLoc(sideTop) - bp.Meta.iExtend(sideTop)
                    interiorBottom = bp.Meta.AxisLoc(sideBottom) + bp.Meta.iExtend(sideBottom)

                    If bp.PlotData.ShowInteriorFill Then AxisHelper.FillRectangle(bp.PlotData.InteriorTransparency, bp.PlotData.InteriorFill, interiorLeft, interiorRight, interiorTop, interiorBottom, gr)

                    ' Numeric values are mapped between the locations of the two group-axis sides,
                    ' and group values between the two numeric-axis sides. ComputeSlopeIntercept
                    ' writes Intercept and Slope by reference into bp.Meta, and the results are
                    ' then copied onto both axes of each pair.
                    Call ChartRenderer2.ComputeSlopeIntercept(bp.Meta.Min(yIndex), bp.Meta.Max(yIndex), SpecialFunctions.ToDoubleValue(bp.Meta.AxisLoc(bp.Meta.LowGroup), 0), SpecialFunctions.ToDoubleValue(bp.Meta.AxisLoc(bp.Meta.HighGroup), 0), bp.Meta.Intercept(yIndex), bp.Meta.Slope(yIndex)) 'Linear mapping from real scale to draw scale

                    Call ChartRenderer2.ComputeSlopeIntercept(bp.Meta.Min(xIndex), bp.Meta.Max(xIndex), SpecialFunctions.ToDoubleValue(bp.Meta.AxisLoc(bp.Meta.LoNum), 0), SpecialFunctions.ToDoubleValue(bp.Meta.AxisLoc(bp.Meta.HiNum), 0), bp.Meta.Intercept(xIndex), bp.Meta.Slope(xIndex)) 'Linear mapping from real scale to draw scale

                    bp.Axis(bp.Meta.LowGroup).Intercept = bp.Meta.Intercept(xIndex)
                    bp.Axis(bp.Meta.LowGroup).Slope = bp.Meta.Slope(xIndex)
                    bp.Axis(bp.Meta.HighGroup).Intercept = bp.Meta.Intercept(xIndex)
                    bp.Axis(bp.Meta.HighGroup).Slope = bp.Meta.Slope(xIndex)

                    bp.Axis(bp.Meta.LoNum).Intercept = bp.Meta.Intercept(yIndex)
                    bp.Axis(bp.Meta.LoNum).Slope = bp.Meta.Slope(yIndex)
                    bp.Axis(bp.Meta.HiNum).Intercept = bp.Meta.Intercept(yIndex)
                    bp.Axis(bp.Meta.HiNum).Slope = bp.Meta.Slope(yIndex)

                    'Check for Cancellation
                    If worker.CancellationPending Then GoTo RestoreLabels


                    ' Every axis is passed to SAD_ColorSpecificationOrder with -1 before any layer
                    ' is drawn. The same routine is called again inside the loop with layer codes
                    ' 2, 3, 4, 6, 7 and 9.
                    AxisHelper.SAD_ColorSpecificationOrder(-1, bp.Axis(bp.Meta.LoVert), bp.Meta, gr)
                    AxisHelper.SAD_ColorSpecificationOrder(-1, bp.Axis(bp.Meta.HiVert), bp.Meta, gr)
                    AxisHelper.SAD_ColorSpecificationOrder(-1, bp.Axis(bp.Meta.HiHort), bp.Meta, gr)
                    AxisHelper.SAD_ColorSpecificationOrder(-1, bp.Axis(bp.Meta.LoHort), bp.Meta, gr)

                    ' ComputeDensity runs only after the coordinate mapping is set. The loop then
                    ' reads bp.NumOrderDisplayed and bp.SubOrder after AssignObjectOrder(bp) has
                    ' been called.
                    ComputeDensity(bp, plotArray, plotValues, sortIndex, groupIndex, densityTrace, densityCells, summaries)
                    AssignObjectOrder(bp)

                    PlotFormFactory.FillIndexTable(0, indexCount, indexTable)

                    ' Layers are drawn in the order SubOrder gives, from 0 to NumOrderDisplayed
                    ' inclusive. Later layers paint over earlier ones, so that order decides
                    ' overlap. Codes not listed fall to Case Else and draw nothing, and
                    ' cancellation is checked before each layer.
                    For orderIdx = 0 To bp.NumOrderDisplayed

                        'Check for Cancellation
                        If worker.CancellationPending Then GoTo RestoreLabels


                        Select Case bp.SubOrder(orderIdx)
                            ' Layer 0 draws the titles: top and bottom titles span between the
                            ' left and right axis locations, and left and right titles span
                            ' between the top and bottom locations.
                            Case 0
                                'Upper left corner
                                PlotRenderer3.DrawTextLineOffset(bp.Meta.AxisLoc(sideLeft), bp.Meta.AxisLoc(sideRight), bp.Meta.iPlot(sideLeft), bp.Meta.iPlot(sideRight), bp.Meta.Title1(sideTop), sideTop, bp.Labs.Title1(sideTop), gr)
                                PlotRenderer3.DrawTextLineOffset(bp.Meta.AxisLoc(sideLeft), bp.Meta.AxisLoc(sideRight), bp.Meta.iPlot(sideLeft), bp.Meta.iPlot(sideRight), bp.Meta.Title2(sideTop), sideTop, bp.Labs.Title2(sideTop), gr)

                                'Lower left corner
                                PlotRenderer3.DrawTextLineOffset(bp.Meta.AxisLoc(sideLeft), bp.Meta.AxisLoc(sideRight), bp.Meta.iPlot(sideLeft), bp.Meta.iPlot(sideRight), bp.Meta.Title1(sideBottom), sideBottom, bp.Labs.Title1(sideBottom), gr)
                                PlotRenderer3.DrawTextLineOffset(bp.Meta.AxisLoc(sideLeft), bp.Meta.AxisLoc(sideRight), bp.Meta.iPlot(sideLeft), bp.Meta.iPlot(sideRight), bp.Meta.Title2(sideBottom), sideBottom, bp.Labs.Title2(sideBottom), gr)

                                PlotRenderer3.DrawTextLine(bp.Meta.Title1(sideLeft), bp.Meta.AxisLoc(sideTop), bp.Meta.AxisLoc(sideBottom), sideLeft, bp.Labs.Title1(sideLeft), gr)
                                PlotRenderer3.DrawTextLine(bp.Meta.Title2(sideLeft), bp.Meta.AxisLoc(sideTop), bp.Meta.AxisLoc(sideBottom), sideLeft, bp.Labs.Title2(sideLeft), gr)

                                PlotRenderer3.DrawTextLine(bp.Meta.Title1(sideRight), bp.Meta.AxisLoc(sideTop), bp.Meta.AxisLoc(sideBottom), sideRight, bp.Labs.Title1(sideRight), gr)
                                PlotRenderer3.DrawTextLine(bp.Meta.Title2(sideRight), bp.Meta.AxisLoc(sideTop), bp.Meta.AxisLoc(sideBottom), sideRight, bp.Labs.Title2(sideRight), gr)

                            ' Layer 1 takes each screen side's label from the axis whose role sits
                            ' on that side, so after a horizontal swap the labels follow their
                            ' axes.
                            Case 1
                                'Upper axis labels
                                PlotRenderer3.DrawTextLineOffset(bp.Meta.AxisLoc(sideLeft), bp.Meta.AxisLoc(sideRight), bp.Meta.AxisLoc(sideLeft), bp.Meta.AxisLoc(sideRight), bp.Meta.AxisLabelLoc(sideTop), bp.Meta.HiHort, bp.Axis(bp.Meta.HiHort).Label, gr)
                                'Lower Axis Labels
                                PlotRenderer3.DrawTextLineOffset(bp.Meta.AxisLoc(sideLeft), bp.Meta.AxisLoc(sideRight), bp.Meta.AxisLoc(sideLeft), bp.Meta.AxisLoc(sideRight), bp.Meta.AxisLabelLoc(sideBottom), bp.Meta.LoHort, bp.Axis(bp.Meta.LoHort).Label, gr)
                                'Left Axis Labels
                                PlotRenderer3.DrawTextLine(bp.Meta.AxisLabelLoc(sideLeft), bp.Meta.AxisLoc(sideTop), bp.Meta.AxisLoc(sideBottom), bp.Meta.LoVert, bp.Axis(bp.Meta.LoVert).Label, gr)
                                'Right Axis Labels
                                PlotRenderer3.DrawTextLine(bp.Meta.AxisLabelLoc(sideRight), bp.Meta.AxisLoc(sideTop), bp.Meta.AxisLoc(sideBottom), bp.Meta.HiVert, bp.Axis(bp.Meta.HiVert).Label, gr)
                            ' For the grid, only one axis of each pair is drawn. Layer 2 uses
                            ' HiHort and falls back to LoHort only when HiHort has neither major
                            ' nor minor grid active. Layer 3 does the same with LoVert and then
                            ' HiVert. Each layer then draws extra lines with direction 0 or 1.
                            Case 2
                                Dim DVS As Boolean = False
                                If bp.Axis(bp.Meta.HiHort).GridMajor.Active Then DVS = True
                                If bp.Axis(bp.Meta.HiHort).GridMinor.Active Then DVS = True
                                If DVS = True Then AxisHelper.SAD_ColorSpecificationOrder(2, bp.Axis(bp.Meta.HiHort), bp.Meta, gr)
                                If DVS = False Then
                                    If bp.Axis(bp.Meta.LoHort).GridMajor.Active Then DVS = True
                                    If bp.Axis(bp.Meta.LoHort).GridMinor.Active Then DVS = True
                                    If DVS = True Then AxisHelper.SAD_ColorSpecificationOrder(2, bp.Axis(bp.Meta.LoHort), bp.Meta, gr)
                                End If
                                AxisHelper.DrawExtraLines2(0, bp.Meta, bp.NumExtraLines, bp.ExtraLines, bp.ExtraLineAddEnds, bp.Axis(bp.Meta.LoVert), bp.Axis(bp.Meta.HiHort), gr)
                            Case 3
                                Dim DHT As Boolean = False
                                If bp.Axis(bp.Meta.LoVert).GridMajor.Active Then DHT = True
                                If bp.Axis(bp.Meta.LoVert).GridMinor.Active Then DHT = True
                                If DHT = True Then AxisHelper.SAD_ColorSpecificationOrder(3, bp.Axis(bp.Meta.LoVert), bp.Meta, gr)
                                If DHT = False Then
                                    If bp.Axis(bp.Meta.HiVert).GridMajor.Active Then DHT = True
                                    If bp.Axis(bp.Meta.HiVert).GridMinor.Active Then DHT = True
                                    If DHT = True Then AxisHelper.SAD_ColorSpecificationOrder(3, bp.Axis(bp.Meta.HiVert), bp.Meta, gr)
                                End If
                                AxisHelper.DrawExtraLines2(1, bp.Meta, bp.NumExtraLines, bp.ExtraLines, bp.ExtraLineAddEnds, bp.Axis(bp.Meta.LoVert), bp.Axis(bp.Meta.HiHort), gr)
                            ' Horizontal axis lines (layer 4) and vertical axis lines (layer 7)
                            ' are drawn only for axes whose Line.Active is On.
                            Case 4
                                If bp.Axis(bp.Meta.HiHort).Line.Active = Enums._OnOff.On Then AxisHelper.SAD_ColorSpecificationOrder(4, bp.Axis(bp.Meta.HiHort), bp.Meta, gr)
                                If bp.Axis(bp.Meta.LoHort).Line.Active = Enums._OnOff.On Then AxisHelper.SAD_ColorSpecificationOrder(4, bp.Axis(bp.Meta.LoHort), bp.Meta, gr)
                            ' Layers 5 and 8 draw the tick labels for the horizontal and vertical
                            ' axes with an ignore flag. With group order reversed, layer 5 passes
                            ' True only for vertical plots and layer 8 passes False. Without
                            ' reversal, layer 5 passes False and layer 8 passes True only for
                            ' horizontal plots.
                            Case 5
                                'Check if the axes are to be reversed.
                                Dim ignore As Boolean
                                If bp.ReverseGroupAxisOrder <> Enums._OnOff.Off Then
                                    ignore = bp.PlotData.Orientation = Enums._OrientationType.Vertical
                                Else : ignore = False
                                End If
                                If bp.Axis(bp.Meta.HiHort).Ref.Active Then ChartRenderer2.DrawAxisLabels(bp.Axis(bp.Meta.HiHort), gr, ignore)
                                If bp.Axis(bp.Meta.LoHort).Ref.Active Then ChartRenderer2.DrawAxisLabels(bp.Axis(bp.Meta.LoHort), gr, ignore)
                            ' The top ticks are drawn only when a major or minor tick is active.
                            ' The bottom call is made regardless of those flags.
                            Case 6
                                'Top axis ticks
                                Dim DTS As Boolean = False
                                If bp.Axis(bp.Meta.HiHort).TickMajor.Active Then DTS = True
                                If bp.Axis(bp.Meta.HiHort).TickMinor.Active Then DTS = True
                                If DTS = True Then AxisHelper.SAD_ColorSpecificationOrder(6, bp.Axis(bp.Meta.HiHort), bp.Meta, gr)

                                'Bottom axis ticks
                                AxisHelper.SAD_ColorSpecificationOrder(6, bp.Axis(bp.Meta.LoHort), bp.Meta, gr)

                            Case 7

                                'Show the Vertical Axes
                                If bp.Axis(bp.Meta.LoVert).Line.Active = Enums._OnOff.On Then AxisHelper.SAD_ColorSpecificationOrder(7, bp.Axis(bp.Meta.LoVert), bp.Meta, gr)
                                If bp.Axis(bp.Meta.HiVert).Line.Active = Enums._OnOff.On Then AxisHelper.SAD_ColorSpecificationOrder(7, bp.Axis(bp.Meta.HiVert), bp.Meta, gr)

                            Case 8
                                'Check if the axes are to be reversed.
                                Dim ignore As Boolean
                                If bp.ReverseGroupAxisOrder <> Enums._OnOff.Off Then
                                    ignore = False
                                Else
                                    ignore = bp.PlotData.Orientation = Enums._OrientationType.Horizontal
                                End If
                                If bp.Axis(bp.Meta.LoVert).Ref.Active Then ChartRenderer2.DrawAxisLabels(bp.Axis(bp.Meta.LoVert), gr, ignore)
                                If bp.Axis(bp.Meta.HiVert).Ref.Active Then ChartRenderer2.DrawAxisLabels(bp.Axis(bp.Meta.HiVert), gr, ignore)

                            ' The left and right tick checks are separate, and the flag is reset
                            ' between them so both axes can draw in the same layer.
                            Case 9
                                Dim DHRS As Boolean = False
                                If bp.Axis(bp.Meta.LoVert).TickMajor.Active Then DHRS = True
                                If bp.Axis(bp.Meta.LoVert).TickMinor.Active Then DHRS = True
                                If DHRS = True Then AxisHelper.SAD_ColorSpecificationOrder(9, bp.Axis(bp.Meta.LoVert), bp.Meta, gr)

                                DHRS = False
                                If bp.Axis(bp.Meta.HiVert).TickMajor.Active Then DHRS = True
                                If bp.Axis(bp.Meta.HiVert).TickMinor.Active Then DHRS = True
                                If DHRS = True Then AxisHelper.SAD_ColorSpecificationOrder(9, bp.Axis(bp.Meta.HiVert), bp.Meta, gr)

                            ' Layers 10 to 15 pass their own code to Draw_Data along with the
                            ' prepared box data. The drawing order follows SubOrder, not the order
                            ' of the Case lines.
                            Case 10
                                Call Draw_Data(10, bp, plotValues, sortIndex, groupIndex, boxLabels, densityTrace, densityCells, summaries, gr)

                            Case 11
                                Call Draw_Data(11, bp, plotValues, sortIndex, groupIndex, boxLabels, densityTrace, densityCells, summaries, gr)

                            Case 12
                                Call Draw_Data(12, bp, plotValues, sortIndex, groupIndex, boxLabels, densityTrace, densityCells, summaries, gr)

                            Case 15
                                Call Draw_Data(15, bp, plotValues, sortIndex, groupIndex, boxLabels, densityTrace, densityCells, summaries, gr)

                            Case 14
                                Call Draw_Data(14, bp, plotValues, sortIndex, groupIndex, boxLabels, densityTrace, densityCells, summaries, gr)

                            ' Connecting lines are drawn only when at least one of the eight
                            ' connect settings is not Off.
                            Case 16
                                connectFlag = 0
                                If bp.Box.Side(0).ShowConnectWithin <> Enums._OnOff.Off Then connectFlag = 1
                                If bp.Box.Side(1).ShowConnectWithin <> Enums._OnOff.Off Then connectFlag = 1
                                If bp.Box.Side(0).ShowConnectBetween <> Enums._OnOff.Off Then connectFlag = 1
                                If bp.Box.Side(1).ShowConnectBetween <> Enums._OnOff.Off Then connectFlag = 1
                                If bp.Box.ShowConnectBetween50 <> Enums._OnOff.Off Then connectFlag = 1
                                If bp.Box.ShowConnectWithin50 <> Enums._OnOff.Off Then connectFlag = 1
                                If bp.Box.ShowConnectBetweenMeans <> Enums._OnOff.Off Then connectFlag = 1
                                If bp.Box.ShowConnectWithinMeans <> Enums._OnOff.Off Then connectFlag = 1
                                If connectFlag <> 0 Then

                                    Call Draw_Data(16, bp, plotValues, sortIndex, groupIndex, boxLabels, densityTrace, densityCells, summaries, gr)
                                End If

                            ' The empty Then branches mean that layers 17 and 13 call Draw_Data
                            ' only when their settings are not Off.
                            Case 17
                                If (bp.Box.Side(0).ShowBoxExtensions _
                                Or bp.Box.Side(1).ShowBoxExtensions _
                                Or bp.Box.ShowMedianExtension) = Enums._OnOff.Off Then
                                Else : Call Draw_Data(17, bp, plotValues, sortIndex, groupIndex, boxLabels, densityTrace, densityCells, summaries, gr)
                                End If
                            Case 13
                                If bp.Box.ShowDotPlot = Enums._OnOff.Off Then
                                Else : Call Draw_Data(13, bp, plotValues, sortIndex, groupIndex, boxLabels, densityTrace, densityCells, summaries, gr)
                                End If
                            ' Layers 18 to 21 draw reference lines, extra symbols, comments and
                            ' the legend, each only when its count or flag allows. Layer 21 uses
                            ' the two-argument DrawLegend, not the numbered passes used for
                            ' layout.
                            Case 18
                                If bp.NumLines > 0 Then
                                    AxisHelper.DrawActiveLines(bp.Meta.Rotated, bp.NumLines, bp.Line, bp.Meta, bp.Axis(bp.Meta.LoVert), bp.Axis(bp.Meta.HiHort), gr)
                                End If

                            Case 19
                                If bp.ExtraSymbols.NumRefs > 0 Then
                                    Call DrawExtraSymbols(bp, gr)
                                End If

                            Case 20


                                For commentIdx = 1 To bp.Labs.NumComments
                                    AxisHelper.DrawComment(bp.Meta.Rotated, bp.Labs.Comments(commentIdx), bp.Axis(bp.Meta.LoVert), bp.Axis(bp.Meta.LoHort), bp.Meta, gr)
                                Next commentIdx

                            Case 21
                                If bp.Legend.ShowLegend <> Enums._OnOff.Off Then Call DrawLegend(bp, gr)

                            Case Else
                        End Select
                    Next orderIdx

                End Using
            End Using

' RestoreLabels is reached both at the normal end and from each cancellation jump made after
' template filling. In both cases the Using blocks have already been left, so the Graphics and
' metafile are disposed before restoration. It restores exactly the set of items filled above.
RestoreLabels:
            PlotRenderer3.RestoreTextLine(bp.Axis(bp.Meta.HighGroup).Label)
            PlotRenderer3.RestoreTextLine(bp.Axis(bp.Meta.LowGroup).Label)
            PlotRenderer3.RestoreTextLine(bp.Axis(bp.Meta.LoNum).Label)
            PlotRenderer3.RestoreTextLine(bp.Axis(bp.Meta.HiNum).Label)

            PlotRenderer3.RestoreTextLine(bp.Labs.Title1(sideTop))
            PlotRenderer3.RestoreTextLine(bp.Labs.Title2(sideTop))
            PlotRenderer3.RestoreTextLine(bp.Labs.Title1(sideBottom))
            PlotRenderer3.RestoreTextLine(bp.Labs.Title2(sideBottom))
            PlotRenderer3.RestoreTextLine(bp.Labs.Title1(sideLeft))
            PlotRenderer3.RestoreTextLine(bp.Labs.Title2(sideLeft))
            PlotRenderer3.RestoreTextLine(bp.Labs.Title1(sideRight))
            PlotRenderer3.RestoreTextLine(bp.Labs.Title2(sideRight))

            For commentIdx = 1 To bp.Labs.NumComments
                PlotRenderer3.RestoreTextLine(bp.Labs.Comments(commentIdx))
            Next commentIdx


            PlotRenderer3.RestoreTextLine(bp.Legend.Label)
            PlotRenderer3.RestoreTextLine(bp.Legend.Label2)

        End Sub
    End Module
End Namespace
