' Turns table rows into forest-plot estimates and draws them. LoadDataRows reads the filtered
' source rows into RowItem records in one of three input shapes and collects the distinct stratum
' labels. The per-row routines then fill each record's Constraints (working scale, log for ratios)
' and Restraints (display scale) with a value, SE and limits. BuildStratifiedResults reads those
' Constraints to append pooled stratum rows and one overall row. LoadDataRows must run first
' because it sets Delay, Decimals, Labels and allocates the per-level arrays. CreatePlotImage and
' DrawDataPoints separately render ItemRecord rows as centre marks with horizontal interval lines
' and left-hand labels.
Namespace Reporting
Module ForestPlotUtils
    ''' <summary>
    ''' Builds one scatter plot laid out as a forest plot and returns the image path, or the empty
    ''' string when makeInput.NumRows is 0. The X limits come from the data or from the imported
    ''' axis. The Y range gives each row one unit. It then runs symbol, axis and legend setup and
    ''' DrawDataPoints against metaHandle, and finally writes the image to a path built from the
    ''' string table.
    ''' </summary>
    Function CreatePlotImage(ByRef plotInput As Reporting2.ScatPlotInType, ByRef makeInput As Reporting2.ScatPlotMakeType, ByRef plot As LegendStructures.ScatterPlotType, ByRef panels() As Reporting2.PanelObjType, ByRef rows() As MetaDataModel.ItemRecord, ByRef text1 As String, ByRef text2 As String, ByRef text3 As String, ByRef groupNames() As String) As String

        Dim metaHandle, rowIndex, groupIndex As Integer, symbols() As LegendStructures.SymType, symbolIndex As Integer
        Dim result As String = ""
        Dim labelHandle As Integer, imagePath As String, labelText As String

        Dim plotFont As LegendStructures.FontType
        Dim plots As LegendStructures.ScatterPlotType()
        Dim subs As LegendStructures.SPSubsType, symbolCount As Integer, maxX, baseOffset As Double, minX As Double, rowCount As Double, titles As Reporting2.AxisInfo

        If makeInput.NumRows <> 0 Then

            Dim plotCount As Integer = 1
            ' Only one plot slot is created; everything below works on plots(1).
            PlotRenderer.CreateScatterPlotGroups(plotCount, plots)

            ' These are shared GlobalSettings defaults, so the new font size and page extents stay
            ' in effect after this function returns.
            GlobalSettings.DefaultFontType.Size = 10
            GlobalSettings.DefaultMetaType.Bottom = 10000
            GlobalSettings.DefaultMetaType.RightEdge = 12000
            titles.Text2 = text2
            titles.Text1 = text1
            titles.Text3 = text3

            plotCount = 1
            ' Fills plots(1) from plotInput, panels and the titles. The same import runs again
            ' below, and the axis type and grid settings are applied only after that second run.
            PlotDataImport.PrepareScatterInputs(plotCount, plots, plotInput, panels, titles)

            ' A non-empty second title from makeInput replaces the one the import set.
            If makeInput.Title2 > "" Then plots(1).Labs.Title2(2).Text = makeInput.Title2


            ' When a fixed decimal count is requested, both reference axes use it so their labels
            ' match.
            If makeInput.VDecimalActive <> 0 Then
                plots(1).Axis(0).Ref.DecimalsIn = makeInput.VdecimalValue
                plots(1).Axis(1).Ref.DecimalsIn = plots(1).Axis(0).Ref.DecimalsIn
            End If

            ChartHelpers.PollForCancel()


            plotCount = 1
            PlotDataImport.PrepareScatterInputs(plotCount, plots, plotInput, panels, titles)
            ' Both axes get reference type 1 and no minor grid. Axis(0) goes back to type 0 after
            ' the legend length is computed.
            plots(1).Axis(0).Ref.Type = 1
            plots(1).Axis(1).Ref.Type = 1
            plots(1).Axis(0).GridMinor.Active = 0
            plots(1).Axis(1).GridMinor.Active = 0

            ' Starting at the extreme doubles lets the first qualifying row replace both bounds.
            minX = 1.0E+308
            maxX = -1.0E+308

            baseOffset = 0

            rowCount = makeInput.NumRows

            plots(1).ConnLine.Active = makeInput.ConnectPoints

            If makeInput.GroupsActive <> 0 Then
                plots(1).PD.NumGroupVars = makeInput.NumGroups
                plots(1).PD.NumGroups = makeInput.NumGroups
                plots(1).Legend.NumGroups = makeInput.NumGroups
            End If

            ' minX is the smallest Scale (low end) and maxX the largest Payload (high end) over
            ' rows with positive Number and Index. The X range therefore spans whole intervals,
            ' not only centres. E.g. rows with ends (0.5, 1.8) and (1.2, 3.0) give minX 0.5 and
            ' maxX 3.0.
            For rowIndex = 1 To makeInput.NumRows

                If rows(rowIndex).Number > 0 And rows(rowIndex).Index > 0 Then

                    If rows(rowIndex).Scale < minX Then minX = rows(rowIndex).Scale
                    If rows(rowIndex).Payload > maxX Then maxX = rows(rowIndex).Payload
                End If
            Next

            ChartHelpers.PollForCancel()
            plots(1).PD.PointCount = makeInput.NumRows

            ' At least one group is assumed, so the symbol array and the loop below always have an
            ' entry.
            If plots(1).PD.NumGroups = 0 Then plots(1).PD.NumGroups = 1
            ReDim symbols(plots(1).PD.NumGroups)
            ' Each group symbol takes its legend text from groupNames, which needs entries 1
            ' through NumGroups.
            For groupIndex = 1 To plots(1).PD.NumGroups
                symbolIndex = groupIndex
                Do While symbolIndex > 15
                    symbolIndex -= 15
                Loop
                symbols(groupIndex).Text = groupNames(groupIndex)
                AxisScaling.SetAxisLines(plots(1))
            Next


            ChartHelpers.PollForCancel()
            AxisScaling.ComputeLegendLength(plots(1), symbols)
            plots(1).Axis(0).Ref.Type = 0

            ' Only when Axis(3) has reference type 0 are the X limits derived from minX..maxX;
            ' otherwise the imported limits stand.
            If plots(1).Axis(3).Ref.Type = 0 Then CurveFitting.ComputeAxisTicks(minX, maxX, plots(1).PD.XMin, plots(1).PD.XMax, plots(1).PD.LogScale(plots(1).PD.IndexX))

            ' Y runs from 0 to the row count, giving one vertical unit per row. DrawDataPoints
            ' places each row at its Buffer value within this range.
            plots(1).PD.YMin = 0
            plots(1).PD.YMax = rowCount

            ' The setup calls prepare symbols, sub-axis formats and counters on metaHandle before
            ' DrawDataPoints draws into it. The legend is added afterwards and only when
            ' ShowLegend is set.
            AxisScaling.ResetPlotSymbols(metaHandle, plots(1), symbols, plotFont, symbolCount, labelText)
            AxisScaling.SetScatterSubAxisFormats(plots(1), subs)
            AxisScaling.ResetPlotCounters(metaHandle, plots(1))
            AxisScaling.ResetScatterPlotIndex(metaHandle, plots(1))
            AxisScaling.ApplySymbolStyles(plots(1), symbols, symbolCount)
            DrawDataPoints(metaHandle, rows, plots(1), symbols)
            If plots(1).Meta.ShowLegend <> 0 Then LegendLayout.InitScatterSymbols(metaHandle, plots(1), symbols)

            ' plotCount is set to 2 just for this call.
            plotCount = 2
            AxisScaling.ClearLabelParams(plotCount, metaHandle, labelHandle, plots(1).Meta.RightEdge, plots(1).Meta.Bottom, labelText)

            ' The output path is built from two string-table entries. It is both passed to
            ' ResetTextLabel and returned.
            imagePath = PathHelper.CombinePath(StringTable.ReadString(1230893), StringTable.ReadString(566780))
            AxisScaling.ResetTextLabel(labelHandle, imagePath, plotInput.PictureSizeFlag)
            AxisScaling.ResetIndex(labelHandle)

            result = imagePath

        End If

        Return result

    End Function

    ''' <summary>
    ''' Maps each row's centre (Reserve) and ends (Scale, Payload) to pixels on the X axis and its
    ''' Buffer value on the Y axis. It draws an interval line and a group symbol for rows whose
    ''' centre is in range. Every row with positive Index gets a text label left of the Y axis.
    ''' </summary>
    Sub DrawDataPoints(ByRef metaHandle As Integer, ByRef rows() As MetaDataModel.ItemRecord, ByRef plot As LegendStructures.ScatterPlotType, ByRef symbols() As LegendStructures.SymType)

        Dim groupPosX(), groupPosY(), groupState() As Integer
        Dim connLines(), dataLines(), limitLines(), spareLinesA(), spareLinesB() As LegendStructures.LineType
        Dim labelOffset, groupIndex As Integer
        Dim spareSymbolsA(), spareSymbolsB() As LegendStructures.SymType
        Dim rowIndex As Integer, scaleFlag As Integer, groupCount As Integer
        Dim lowX As Double, highX As Double, centerX As Double, centerY As Double
        Dim pointX, pointY, lowPixel, highPixel, pointWidth, labelX, labelY As Integer

        ' Limits are read back from the axis references, so pixel mapping uses the final axis
        ' range rather than the values CreatePlotImage stored.
        plot.PD.XMin = plot.Axis(3).Ref.Minimum
        plot.PD.XMax = plot.Axis(3).Ref.Maximum
        plot.PD.YMin = plot.Axis(0).Ref.Minimum
        plot.PD.YMax = plot.Axis(0).Ref.Maximum
        ' Pixels per data unit. E.g. XMin 0, XMax 4, AxisLoc(0) 1000 and AxisLoc(1) 9000 give
        ' Xfactor 2000, so a centre of 2.5 lands at 1000 + 5000 = 6000.
        plot.Xfactor = ((1 / (plot.PD.XMax - plot.PD.XMin)) * (plot.Meta.AxisLoc(1) - plot.Meta.AxisLoc(0)))
        ' This is negative when AxisLoc(2) is below AxisLoc(3). E.g. YMin 0, YMax 5, AxisLoc(3)
        ' 8000 and AxisLoc(2) 1000 give -1400, so Buffer 2 maps to 8000 - 2800 = 5200.
        plot.Yfactor = ((1 / (plot.PD.YMax - plot.PD.YMin)) * (plot.Meta.AxisLoc(2) - plot.Meta.AxisLoc(3)))

        ' Per-group line styles are needed only when grouping or overlay is on; otherwise one
        ' style serves all rows.
        If plot.PD.NumGroupVars > 0 Or plot.PD.Overlay > 0 Then
            groupCount = plot.Legend.NumGroups
        Else
            groupCount = 1
        End If

        ' Data labels use the Y axis label font size. The labelOffset returned here is passed to
        ' every DrawTextAt call below and stays 0 when DataLabelVar is 0.
        If plot.PD.DataLabelVar <> 0 Then
            plot.Labs.DataPoint.Font.Size = plot.Axis(0).Ref.Label.Font.Size
            AxisScaling.ApplyFontSize(plot.Labs.DataPoint.Font, labelOffset)

        End If

        ReDim connLines(1), spareLinesA(1), spareLinesB(1), dataLines(1), limitLines(1)


        ' ResultDecimals is zeroed before each line-style build.
        GlobalSettings.ResultDecimals = 0
        ChartRenderer2.BuildLineStyles(plot.ConnLine, connLines, groupCount, plot, symbols)


        GlobalSettings.ResultDecimals = 0
        ChartRenderer2.BuildLineStyles(plot.DataLine(0), dataLines, groupCount, plot, symbols)

        ChartRenderer2.BuildLineStyles(plot.DataLine(2), limitLines, groupCount, plot, symbols)

        ' With connecting lines on, each group's start coordinates are reset to -1 before any
        ' point is drawn.
        If plot.ConnLine.Active <> 0 Then
            For groupIndex = 1 To groupCount
                connLines(groupIndex).X0 = -1
                connLines(groupIndex).Y0 = -1
            Next

        End If


        ReDim spareSymbolsA(1), spareSymbolsB(1)
        scaleFlag = 0

        If plot.Axis(3).Ref.Type = 0 Or plot.Axis(0).Ref.Type = 0 Then
            ReDim groupState(groupCount), groupPosX(groupCount), groupPosY(groupCount)
            scaleFlag = -1
        End If

        AxisScaling.UpdatePlotIndex(metaHandle, plot)

        ' Walks PointCount rows, so rows must have at least that many entries from index 1. Rows
        ' with Index 0 or less are skipped entirely.
        For rowIndex = 1 To plot.PD.PointCount

            If rows(rowIndex).Index > 0 Then

                ' Axis(3).Scale 1 keeps raw values. Any other value passes the absolute centre and
                ' ends through LogValue, so negative inputs are folded to positive first.
                If plot.Axis(3).Scale = 1 Then
                    centerX = rows(rowIndex).Reserve
                    lowX = rows(rowIndex).Scale
                    highX = rows(rowIndex).Payload
                Else
                    centerX = System.Math.Abs(rows(rowIndex).Reserve)
                    centerX = SpecialFunctions.LogValue(centerX)
                    lowX = System.Math.Abs(rows(rowIndex).Scale)
                    lowX = SpecialFunctions.LogValue(lowX)
                    highX = System.Math.Abs(rows(rowIndex).Payload)
                    highX = SpecialFunctions.LogValue(highX)
                End If

                centerY = rows(rowIndex).Buffer
                ' The symbol and line are drawn only when the centre lies inside both axis ranges.
                If plot.PD.XMin <= centerX And centerX <= plot.PD.XMax And plot.PD.YMin <= centerY And centerY <= plot.PD.YMax Then

                    ' Assigning the Double result to an Integer rounds to the nearest whole unit.
                    pointX = ((centerX - plot.PD.XMin) * plot.Xfactor + plot.Meta.AxisLoc(0))
                    pointY = ((centerY - plot.PD.YMin) * plot.Yfactor + plot.Meta.AxisLoc(3))

                    ' Ends are clipped to the X range so the line stays within the axes. E.g. with
                    ' XMin 0, XMax 4 and ends -1 and 5, the line runs from the 0 pixel to the 4
                    ' pixel.
                    If lowX < plot.PD.XMin Then lowX = plot.PD.XMin
                    If highX > plot.PD.XMax Then highX = plot.PD.XMax
                    highPixel = ((highX - plot.PD.XMin) * plot.Xfactor + plot.Meta.AxisLoc(0))

                    lowPixel = ((lowX - plot.PD.XMin) * plot.Xfactor + plot.Meta.AxisLoc(0))
                    ' The row's BaseValue is passed as the symbol size.
                    pointWidth = rows(rowIndex).BaseValue

                    ' Number picks the group symbol, so it must be a valid index into symbols.
                    ' Rows with Number 0 get a label but no line or marker.
                    If rows(rowIndex).Number > 0 Then
                        AxisScaling.ClearLineParams(metaHandle, (lowPixel), (pointY), (highPixel), (pointY), symbols(rows(rowIndex).Number).PN.Pen, symbols(rows(rowIndex).Number).PN.Color)
                        ChartRenderer2.DrawSymbol(metaHandle, pointX, pointY, symbols(rows(rowIndex).Number), pointWidth)
                    End If
                End If

                ' pointY is recomputed because the drawing block may have been skipped, so
                ' out-of-range rows still get a label at their Y position.
                pointY = ((centerY - plot.PD.YMin) * plot.Yfactor + plot.Meta.AxisLoc(3))
                ' The label sits left of the Y axis and is centred on the row. With font size 10,
                ' labelX = AxisLoc(0) - 840 and labelY = pointY - 210.
                labelX = (plot.Meta.AxisLoc(0) - ((plot.Labs.DataPoint.Font.Size * 42) * 2))
                labelY = (pointY - ((plot.Labs.DataPoint.Font.Size / 2) * 42))

                PlotFormFactory.DrawTextAt(metaHandle, rows(rowIndex).Label, labelX, labelY, plot.Labs.DataPoint.Color, labelOffset, 0, 0)

            End If
        Next

        ChartHelpers.PollForCancel()

        ' The line-style arrays are reset element by element once drawing is done.
        Array.Clear(connLines, 0, connLines.Length)
        Array.Clear(limitLines, 0, limitLines.Length)
        Array.Clear(dataLines, 0, dataLines.Length)

    End Sub

    Sub ResetPanels(ByRef plotCount As Integer, ByRef storage As TslsDefinitions.StorageType, ByRef names() As String, ByRef panels() As Reporting2.PanelObjType)

    End Sub

    ''' <summary>
    ''' For each of the first settings.Delay rows, treats CellA..CellD as a 2x2 table. It stores the
    ''' row and column totals, puts the grand total in Camber, and sets Proportion1 to (A+B)/total
    ''' and Proportion2 to (A+C)/total. ComputeTableRatioLimits then derives the estimates, with
    ''' settings.Fraction as the limit multiplier.
    ''' </summary>
    Sub ComputeRowStatistics(ByRef settings As MetaDataModel.AnalysisInput, ByRef rows() As MetaDataModel.RowItem)

        Dim rowIndex As Integer


        For rowIndex = 1 To settings.Delay

            ' Cycle 1 marks an individual row; BuildStratifiedResults uses 2 for stratum rows and
            ' 3 for the overall row.
            rows(rowIndex).Cycle = 1
            rows(rowIndex).Loads.Shift = settings.Fraction

            rows(rowIndex).Loads.Elements.Alpha = settings.Span

            rows(rowIndex).Loads.CentroidY = rows(rowIndex).Loads.CellA + rows(rowIndex).Loads.CellB
            rows(rowIndex).Loads.CentroidZ = rows(rowIndex).Loads.CellC + rows(rowIndex).Loads.CellD
            rows(rowIndex).Loads.ColumnTotal1 = rows(rowIndex).Loads.CellA + rows(rowIndex).Loads.CellC
            rows(rowIndex).Loads.ColumnTotal2 = rows(rowIndex).Loads.CellB + rows(rowIndex).Loads.CellD
            rows(rowIndex).Loads.Camber = rows(rowIndex).Loads.CellA + rows(rowIndex).Loads.CellB + rows(rowIndex).Loads.CellC + rows(rowIndex).Loads.CellD


            ' A share is set only when its numerator is positive; with non-negative cells that
            ' also guarantees a non-zero total. Otherwise it falls back to 0.
            If rows(rowIndex).Loads.CentroidY > 0 Then
                rows(rowIndex).Loads.Proportion1 = rows(rowIndex).Loads.CentroidY / rows(rowIndex).Loads.Camber
            Else
                rows(rowIndex).Loads.Proportion1 = 0
            End If


            If rows(rowIndex).Loads.ColumnTotal1 > 0 Then
                rows(rowIndex).Loads.Proportion2 = rows(rowIndex).Loads.ColumnTotal1 / rows(rowIndex).Loads.Camber
            Else
                rows(rowIndex).Loads.Proportion2 = 0
            End If

            ComputeTableRatioLimits(settings.Fraction, rows(rowIndex))

        Next

    End Sub


    ''' <summary>
    ''' For two-group rows (count, mean, SD per group), computes the mean difference End - Start. It
    ''' uses a pooled-variance standard error and limits at plus or minus Shift SEs, where Shift is
    ''' a quantile with Breadth degrees of freedom.
    ''' </summary>
    Sub ComputeRowLogLimits(ByRef settings As MetaDataModel.AnalysisInput, ByRef rows() As MetaDataModel.RowItem)

        Dim firstRow As Integer = 1
        Dim rowIndex As Integer
        For rowIndex = firstRow To settings.Delay

            rows(rowIndex).Cycle = 1

            ' Degrees of freedom are the two counts minus 2, e.g. 10 + 12 - 2 = 20.
            rows(rowIndex).EndData.Breadth = rows(rowIndex).EndData.StartRelease.Count + rows(rowIndex).EndData.EndRelease.Count - 2
            rows(rowIndex).EndData.Distance = rows(rowIndex).EndData.EndRelease.Mean - rows(rowIndex).EndData.StartRelease.Mean

            ' Limits need at least one observation per group and at least one degree of freedom.
            ' Otherwise SE, Height and both limits get the -1.7E+308 sentinel while the difference
            ' itself is kept.
            If rows(rowIndex).EndData.EndRelease.Count >= 1 And rows(rowIndex).EndData.StartRelease.Count >= 1 And rows(rowIndex).EndData.Breadth >= 1 Then
                ' Shift is the absolute quantile at Span/2 for Breadth degrees of freedom, so its
                ' sign does not matter.
                rows(rowIndex).EndData.Shift = Math.Abs(DistributionFunctions.ComputeQuantile(settings.Span / 2,
                                                                                             rows(rowIndex).EndData.Breadth))

                ' Worked example: End n 10, SD 2 and Start n 12, SD 1.5 give (9*4 + 11*2.25)/20 =
                ' 3.0375. Multiplying by (1/10 + 1/12) gives 0.5569, and the square root gives an
                ' SE of 0.746.
                rows(rowIndex).EndData.Height = ((rows(rowIndex).EndData.EndRelease.Count - 1) * (rows(rowIndex).EndData.EndRelease.StdDev ^ 2) +
                                                 (rows(rowIndex).EndData.StartRelease.Count - 1) * (rows(rowIndex).EndData.StartRelease.StdDev ^ 2))

                rows(rowIndex).EndData.Height = rows(rowIndex).EndData.Height / rows(rowIndex).EndData.Breadth
                rows(rowIndex).EndData.Height = rows(rowIndex).EndData.Height * ((1 / (rows(rowIndex).EndData.EndRelease.Count) + (1 / rows(rowIndex).EndData.StartRelease.Count)))

                ' The absolute value keeps Sqrt from producing NaN.
                rows(rowIndex).EndData.Height = Math.Sqrt(Math.Abs(rows(rowIndex).EndData.Height))

                rows(rowIndex).Restraints(1).SE = rows(rowIndex).EndData.Height
                rows(rowIndex).Restraints(1).Value = rows(rowIndex).EndData.Distance

                rows(rowIndex).Restraints(1).Lower = rows(rowIndex).EndData.Distance - rows(rowIndex).EndData.Shift * rows(rowIndex).EndData.Height
                rows(rowIndex).Restraints(1).Upper = rows(rowIndex).EndData.Distance + rows(rowIndex).EndData.Shift * rows(rowIndex).EndData.Height

            Else
                rows(rowIndex).EndData.Breadth = 0
                rows(rowIndex).EndData.Height = -1.7E+308
                rows(rowIndex).Restraints(1).SE = -1.7E+308
                rows(rowIndex).Restraints(1).Value = rows(rowIndex).EndData.Distance
                rows(rowIndex).Restraints(1).Lower = -1.7E+308
                rows(rowIndex).Restraints(1).Upper = -1.7E+308
            End If

            ' The difference is already on its working scale, so Constraints(1) is a copy of
            ' Restraints(1).
            rows(rowIndex).Constraints(1) = rows(rowIndex).Restraints(1).Clone
        Next


    End Sub


    ''' <summary>
    ''' Like ComputeRowStatistics, but the shares are within rows: Proportion1 is A/(A+B) and
    ''' Proportion2 is C/(C+D). Loads.Loads holds the overall share (A+C)/total. ComputeRatioLimits
    ''' then derives the odds ratio, the ratio of the two shares, and their difference.
    ''' </summary>
    Sub ComputeProportions(ByRef settings As MetaDataModel.AnalysisInput, ByRef rows() As MetaDataModel.RowItem)

        Dim rowIndex As Integer

        For rowIndex = 1 To settings.Delay

            rows(rowIndex).Cycle = 1
            rows(rowIndex).Loads.Shift = settings.Fraction
            rows(rowIndex).Loads.Elements.Alpha = settings.Span


            rows(rowIndex).Loads.CentroidY = rows(rowIndex).Loads.CellA + rows(rowIndex).Loads.CellB
            rows(rowIndex).Loads.CentroidZ = rows(rowIndex).Loads.CellC + rows(rowIndex).Loads.CellD
            rows(rowIndex).Loads.ColumnTotal1 = rows(rowIndex).Loads.CellA + rows(rowIndex).Loads.CellC

            rows(rowIndex).Loads.ColumnTotal2 = rows(rowIndex).Loads.CellB + rows(rowIndex).Loads.CellD
            rows(rowIndex).Loads.Camber = rows(rowIndex).Loads.CentroidY + rows(rowIndex).Loads.CentroidZ

            ' Each share is set only when its denominator is positive; an empty row of the table
            ' gives 0 instead of a division by zero.
            If rows(rowIndex).Loads.CentroidY > 0 Then
                rows(rowIndex).Loads.Proportion1 = rows(rowIndex).Loads.CellA / rows(rowIndex).Loads.CentroidY
            Else
                rows(rowIndex).Loads.Proportion1 = 0
            End If

            If rows(rowIndex).Loads.CentroidZ > 0 Then
                rows(rowIndex).Loads.Proportion2 = rows(rowIndex).Loads.CellC / rows(rowIndex).Loads.CentroidZ
            Else
                rows(rowIndex).Loads.Proportion2 = 0
            End If

            If rows(rowIndex).Loads.CentroidY + rows(rowIndex).Loads.CentroidZ > 0 Then
                rows(rowIndex).Loads.Loads = (rows(rowIndex).Loads.CellA + rows(rowIndex).Loads.CellC) / (rows(rowIndex).Loads.CentroidY + rows(rowIndex).Loads.CentroidZ)
            Else
                rows(rowIndex).Loads.Loads = 0
            End If

            ComputeRatioLimits(settings.Fraction, rows(rowIndex))


        Next

    End Sub


    ''' <summary>
    ''' Counts the non-empty source rows, sizes rows and the label arrays, then loads each row that
    ''' passes the filter and has no missing factor value. Loaded rows are packed from index 1, so
    ''' settings.Delay ends as the loaded count. Stage keeps the source row number.
    ''' </summary>
    Sub LoadDataRows(ByRef settings As MetaDataModel.AnalysisInput, ByRef rows() As MetaDataModel.RowItem)
        Dim found As Integer, groupLabel As String, rowIndex, labelIndex, missingFlag As Integer, count As Integer, levelIndex As Integer
        Dim values(GlobalSettings.FirstRowIndex) As Object

        ' Delay first holds the source row count. It bounds the array sizes below and is replaced
        ' by the loaded count after the loop.
        settings.Delay = ProcDataHelpers.GetNonEmptyRowCount()

        ' With no rows, an error text goes into settings.Material and nothing is allocated.
        If settings.Delay < 1 Then
            settings.Material = StringTable.ReadString(1225657)
            Exit Sub
        End If

        ReDim rows(settings.Delay)

        Dim firstRow As Integer = 0
        ' Per-level arrays are allocated for indices 0 through Delay.
        AllocateRowArrays(firstRow, settings.Delay, rows)

        ReDim settings.Labels(settings.Delay), settings.Aliases(settings.Delay)
        settings.Decimals = 0
        count = 0
        settings.Coefficient = 0

        ' count advances only for loaded rows, so filtered or incomplete rows leave no gap in
        ' rows.
        For rowIndex = 1 To settings.Delay

            If FilterEvaluator.CanShowRow(rowIndex, True) Then

                ProcDataHelpers.LoadFactorValues(rowIndex, settings.Interval, settings.Factors, values, missingFlag)
                If missingFlag = 0 Then
                    count = count + 1

                    ' When a stratum factor is set, each distinct non-blank trimmed value is
                    ' appended to Labels once, and Decimals counts them. E.g. values A, B, A give
                    ' Labels A, B and Decimals 2.
                    If settings.Periods > 0 Then
                        groupLabel = Trim(values(settings.Factors(settings.Periods).Var.VarNo))

                        If Len(groupLabel) > 0 Then
                            found = 0

                            For labelIndex = 1 To settings.Decimals

                                If groupLabel = settings.Labels(labelIndex) Then
                                    found = labelIndex
                                    Exit For
                                End If
                            Next labelIndex

                            If found = 0 Then
                                settings.Decimals = settings.Decimals + 1
                                settings.Labels(settings.Decimals) = groupLabel
                            End If
                        End If
                    Else
                        groupLabel = ""
                    End If

                    With rows(count)

                        .Title = groupLabel

                        ' Storeys selects the input shape: 0 for four 2x2 cell counts, 1 for
                        ' count, mean and SD of two groups, 2 for an effect value with its
                        ' standard error.
                        Select Case settings.Storeys

                            Case 0

                                .Loads.Timestep = settings.Timestep
                                .Loads.CellA = values(settings.Factors(1).Var.VarNo)
                                .Loads.CellB = values(settings.Factors(2).Var.VarNo)
                                .Loads.CellC = values(settings.Factors(3).Var.VarNo)
                                .Loads.CellD = values(settings.Factors(4).Var.VarNo)
                                ' The row weight is the table total, e.g. cells 10, 20, 5, 25 give
                                ' 60.
                                .BaseValue = .Loads.CellA + .Loads.CellB + .Loads.CellC + .Loads.CellD

                            Case 1

                                .EndData.EndRelease.Count = values(settings.Factors(1).Var.VarNo)
                                .EndData.EndRelease.Mean = values(settings.Factors(2).Var.VarNo)
                                .EndData.EndRelease.StdDev = values(settings.Factors(3).Var.VarNo)
                                .EndData.StartRelease.Count = values(settings.Factors(4).Var.VarNo)
                                .EndData.StartRelease.Mean = values(settings.Factors(5).Var.VarNo)
                                .EndData.StartRelease.StdDev = values(settings.Factors(6).Var.VarNo)
                                .BaseValue = .EndData.StartRelease.Count + .EndData.EndRelease.Count

                            Case 2

                                .Gravity.EffectValue = values(settings.Factors(1).Var.VarNo)
                                .Gravity.StdError = values(settings.Factors(2).Var.VarNo)
                                ' A standard error equal to the sentinel leaves BaseValue and
                                ' Variance unset. Otherwise BaseValue is 4/SE², e.g. SE 0.5 gives
                                ' 16.
                                If .Gravity.StdError <> -1.7E+308 Then
                                    .BaseValue = 4 / (.Gravity.StdError * .Gravity.StdError)
                                    .Gravity.Variance = .Gravity.StdError ^ 2
                                End If
                        End Select

                        ' Coefficient tracks the largest row weight seen.
                        If .BaseValue > settings.Coefficient Then settings.Coefficient = .BaseValue


                        ' Description is the formatted label factor when one is set and non-empty;
                        ' otherwise it is the source row number.
                        If settings.Sections > 0 Then
                            .Description = ProcDataHelpers.FormatValue(values(settings.Factors(settings.Sections).Var.VarNo), settings.Factors(settings.Sections))
                            If Len(.Description) = 0 Then .Description = rowIndex
                        Else
                            .Description = rowIndex
                        End If

                        .Stage = rowIndex

                    End With

                End If

            End If

        Next rowIndex


        settings.Delay = count


        ' A run with no stratum labels still counts as one stratum.
        If settings.Decimals = 0 Then settings.Decimals = 1

        If settings.Periods > 0 Then
            ' Labels are reordered for the stratum variable, then each gets a formatted alias used
            ' as the stratum row description.
            CellClassifier.ReorderStrings(settings.Factors(settings.Periods).Var.VarNo, settings.Decimals, settings.Labels)

            For levelIndex = 1 To settings.Decimals

                settings.Aliases(levelIndex) = ProcDataHelpers.FormatValue(settings.Labels(levelIndex), settings.Factors(settings.Periods))

            Next
        End If

        ' Each row's Revision becomes the position of its label in the reordered list, and Index
        ' becomes that position plus 1. Without a stratum factor, every row is in stratum 1.
        For rowIndex = 1 To settings.Delay

            If settings.Periods > 0 Then

                With rows(rowIndex)

                    For labelIndex = 1 To settings.Decimals

                        If settings.Labels(labelIndex) = .Title Then
                            .Revision = labelIndex
                            .Index = labelIndex + 1
                            Exit For
                        End If

                    Next

                End With

            Else

                rows(rowIndex).Revision = 1
            End If
        Next

    End Sub

    ''' <summary>
    ''' Measures how much the count estimates disagree. Tilt is the weighted sum of squared
    ''' deviations from the weighted mean, with weights 1/SE². Area holds count - 1 degrees of
    ''' freedom, and Origin is the upper chi-square tail of Tilt.
    ''' </summary>
    Sub ComputePooledEstimate(ByRef count As Integer, ByRef limits() As EstimateTypes.ConLimType, ByRef stats As MetaDataModel.MemberData)

        Dim weights(), meanWeight, weightVariance, weightedSum, weightTotal, deviation, pooledValue As Double
        Dim index As Integer


        ReDim weights(count)


        ' With one estimate or none, it exits before stats is written, leaving it unchanged.
        If count <= 1 Then Exit Sub

        weightedSum = 0
        weightTotal = 0

        For index = 1 To count

            With limits(index)

                ' Weights are 1/SE². A zero SE gets weight 1 instead of an infinite weight.
                weights(index) = .SE * .SE

                If weights(index) > 0 Then
                    weights(index) = 1 / weights(index)
                Else
                    weights(index) = 1
                End If

                weightTotal = weightTotal + weights(index)
                weightedSum = weightedSum + weights(index) * .Value

            End With

        Next index


        ' These defaults stand when the weights sum to zero: Tilt is the sentinel and Origin is
        ' 0.5.
        stats.Tilt = -1.7E+308
        stats.Start = count
        stats.Area = count - 1
        stats.Origin = 0.5


        If weightTotal > 0 Then

            meanWeight = weightTotal / count
            pooledValue = weightedSum / weightTotal

            weightVariance = 0

            For index = 1 To count
                deviation = weights(index) - meanWeight
                weightVariance = weightVariance + deviation * deviation
            Next

            weightVariance = weightVariance / (count - 1)

            stats.Tilt = 0

            For index = 1 To count

                ' Example: values 0.5 and 1.0 with SEs 0.5 and 0.25 have weights 4 and 16 and a
                ' pooled value of 0.9. Tilt is then 4*0.16 + 16*0.01 = 0.8.
                stats.Tilt = stats.Tilt + weights(index) * ((limits(index).Value - pooledValue) ^ 2)
            Next

            ' Origin is the upper-tail probability of Tilt on Area degrees of freedom.
            stats.Origin = 1 - DistributionFunctions.ChiSquareCdf(stats.Tilt, stats.Area)


        End If


    End Sub

    ''' <summary>
    ''' From a 2x2 table, computes three measures with limits at plus or minus zValue SEs. Level 1
    ''' is the odds ratio and level 2 the ratio of the row shares A/(A+B) and C/(C+D); both are
    ''' built on the log scale in Constraints and exponentiated into Restraints. Level 3 is the
    ''' difference of the shares, on its own scale.
    ''' </summary>
    Sub ComputeRatioLimits(ByRef zValue As Double, ByRef row As MetaDataModel.RowItem)

        Dim cellA, cellB, cellC, cellD As Double


        ' A positive Timestep is added to every cell. Otherwise 0.5 is added to all four cells,
        ' but only when at least one is zero. E.g. 0, 10, 3, 7 become 0.5, 10.5, 3.5, 7.5.
        If row.Loads.Timestep > 0 Then
            cellA = row.Loads.CellA + row.Loads.Timestep
            cellB = row.Loads.CellB + row.Loads.Timestep
            cellC = row.Loads.CellC + row.Loads.Timestep
            cellD = row.Loads.CellD + row.Loads.Timestep
        Else
            cellA = row.Loads.CellA
            cellB = row.Loads.CellB
            cellC = row.Loads.CellC
            cellD = row.Loads.CellD

            If (cellA = 0) Or (cellB = 0) Or (cellC = 0) Or (cellD = 0) Then
                cellA = cellA + 0.5
                cellB = cellB + 0.5
                cellC = cellC + 0.5
                cellD = cellD + 0.5
            End If

        End If

        Dim row1Total, row2Total, proportion1, proportion2 As Double
        row1Total = cellA + cellB
        row2Total = cellC + cellD
        proportion1 = cellA / row1Total
        proportion2 = cellC / row2Total


        ' Example: cells 10, 20, 5, 25 give (10/20)/(5/25) = 2.5, log 0.916, and SE sqrt(0.1 +
        ' 0.05 + 0.2 + 0.04) = 0.624.
        row.Restraints(1).Value = (cellA / cellB) / (cellC / cellD)

        With row.Constraints(1)
            .Value = Math.Log(row.Restraints(1).Value)
            .SE = Math.Sqrt(1 / cellA + 1 / cellB + 1 / cellC + 1 / cellD)
            .Lower = .Value - zValue * .SE
            .Upper = .Value + zValue * .SE
        End With

        row.Restraints(1).Lower = Math.Exp(row.Constraints(1).Lower)
        row.Restraints(1).Upper = Math.Exp(row.Constraints(1).Upper)

        ' With the same cells the shares are 1/3 and 1/6, so the ratio is 2.
        row.Restraints(2).Value = proportion1 / proportion2

        With row.Constraints(2)
            .Value = Math.Log(row.Restraints(2).Value)
            .SE = Math.Sqrt(Math.Abs((1 / cellA) - (1 / row1Total) + (1 / cellC) - (1 / row2Total)))
            .Lower = .Value - zValue * .SE
            .Upper = .Value + zValue * .SE
        End With
        row.Restraints(2).Lower = Math.Exp(row.Constraints(2).Lower)
        row.Restraints(2).Upper = Math.Exp(row.Constraints(2).Upper)

        ' The difference is 0.1667 with SE sqrt(0.3333*0.6667/30 + 0.1667*0.8333/30) = 0.110.
        ' Limits are clamped to the range -1 to 1.
        row.Restraints(3).Value = proportion1 - proportion2

        With row.Restraints(3)
            .SE = Math.Sqrt(Math.Abs(((proportion1 * (1 - proportion1)) / row1Total) + ((proportion2 * (1 - proportion2)) / row2Total)))
            .Lower = .Value - zValue * .SE
            If .Lower < -1 Then .Lower = -1

            .Upper = .Value + zValue * .SE
            If .Upper > 1 Then .Upper = 1

        End With

        ' The difference has no separate working scale, so Constraints(3) copies Restraints(3).
        row.Constraints(3) = row.Restraints(3).Clone

    End Sub


    ''' <summary>
    ''' Pools count estimates into pooled and returns the weights used. Method 0 uses fixed weights
    ''' 1/SE². Any other method adds a between-estimate variance, found by moments, to every
    ''' variance before reweighting. Limits are the pooled value plus or minus zValue SEs.
    ''' </summary>
    Sub PoolEstimates(ByRef method As Integer, ByRef zValue As Double, ByRef count As Integer, ByRef limits() As EstimateTypes.ConLimType, ByRef pooled As EstimateTypes.ConLimType, ByRef weights() As Double)

        Dim index As Integer
        Dim weightedSum, weightTotal, weightVariance, scaleValue, pooledMean, deviation, workValue As Double

        ReDim weights(count)

        ' With one estimate it is copied through unchanged. With none, pooled is not touched and
        ' weights is all zeros.
        If count <= 1 Then

            If count = 1 Then

                pooled.SE = limits(1).SE
                pooled.Value = limits(1).Value
                pooled.Lower = limits(1).Lower
                pooled.Upper = limits(1).Upper

                Exit Sub
            Else

                Exit Sub
            End If
        End If

        If method = 0 Then
            weightedSum = 0
            weightTotal = 0

            For index = 1 To count

                With limits(index)

                    weights(index) = .SE * .SE

                    ' A zero SE gets weight 1 rather than an infinite weight.
                    If weights(index) > 0 Then
                        weights(index) = 1 / weights(index)
                    Else
                        weights(index) = 1
                    End If

                    weightedSum = weightedSum + weights(index) * .Value
                    weightTotal = weightTotal + weights(index)

                End With

            Next index


            ' Example: values 0.5 and 1.0 with weights 4 and 16 pool to 18/20 = 0.9, with SE
            ' sqrt(1/20) = 0.224.
            If weightTotal > 0 Then
                pooled.SE = Math.Sqrt(1 / weightTotal)
                pooled.Value = weightedSum / weightTotal
                pooled.Lower = pooled.Value - zValue * pooled.SE
                pooled.Upper = pooled.Value + zValue * pooled.SE
            Else
                pooled.Value = -1.7E+308
                pooled.Lower = -1.7E+308
                pooled.Upper = -1.7E+308
                pooled.SE = -1.7E+308
            End If

            Exit Sub
        Else
            weightedSum = 0
            weightTotal = 0

            For index = 1 To count

                With limits(index)

                    weights(index) = .SE * .SE
                    If weights(index) > 0 Then
                        weights(index) = 1 / weights(index)
                    Else
                        weights(index) = 1
                    End If

                    weightTotal = weightTotal + weights(index)
                    weightedSum = weightedSum + weights(index) * .Value

                End With

            Next index


            If weightTotal > 0 Then
                ' workValue first holds the mean weight; it is later reused for the
                ' chi-square-style sum and then for the added variance.
                workValue = weightTotal / count
                pooledMean = weightedSum / weightTotal


                weightVariance = 0

                For index = 1 To count
                    deviation = weights(index) - workValue
                    weightVariance = weightVariance + deviation * deviation
                Next

                weightVariance = weightVariance / (count - 1)

                ' The scale equals the sum of weights minus the sum of squared weights over the
                ' sum of weights. For weights 4 and 16, mean 10 and variance 72 give 1*(10 -
                ' 72/20) = 6.4, and 20 - 272/20 = 6.4.
                scaleValue = (count - 1) * (workValue - (weightVariance / (count * workValue)))

                ' When the scale is 0, pooled is left as the caller passed it.
                If scaleValue <> 0 Then
                    workValue = 0

                    For index = 1 To count
                        workValue += weights(index) * (limits(index).Value - pooledMean) ^ 2
                    Next

                    ' The added variance is (sum - (count - 1))/scale, truncated at 0. In the
                    ' example the sum 0.8 is at most 1, so the added variance is 0 and the result
                    ' matches method 0.
                    If workValue <= count - 1 Then
                        workValue = 0
                    Else
                        workValue = (workValue - (count - 1)) / scaleValue
                    End If

                    weightTotal = 0
                    weightedSum = 0

                    For index = 1 To count
                        If weights(index) > 0 Then

                            ' Each new weight is 1/(1/w + added variance). E.g. weight 4 with
                            ' added variance 0.1 becomes 1/0.35 = 2.86.
                            weights(index) = 1 / weights(index) + workValue
                        Else

                            weights(index) = 1 + workValue
                        End If
                        If weights(index) <> 0 Then
                            weights(index) = 1 / weights(index)
                        Else
                            weights(index) = 1
                        End If

                        weightedSum = weightedSum + weights(index) * limits(index).Value
                        weightTotal = weightTotal + weights(index)
                    Next

                    If weightTotal > 0 Then
                        pooled.SE = Math.Sqrt(1 / weightTotal)
                        pooled.Value = weightedSum / weightTotal
                        pooled.Lower = pooled.Value - zValue * pooled.SE
                        pooled.Upper = pooled.Value + zValue * pooled.SE
                    Else
                        pooled.Value = -1.7E+308
                        pooled.Lower = -1.7E+308
                        pooled.Upper = -1.7E+308
                        pooled.SE = -1.7E+308
                    End If
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Fills a test statistic in Tilt and its upper chi-square tail in Origin. Method 0 sums w·y²
    ''' over count estimates with count degrees of freedom. Method 1 uses the squared weighted sum
    ''' over the weight total, with 1 degree of freedom. Weights are 1/SE², falling back to 1 for a
    ''' zero SE.
    ''' </summary>
    Sub ComputePooledLimits(ByRef method As Integer, ByRef count As Integer, ByRef limits() As EstimateTypes.ConLimType, ByRef stats As MetaDataModel.MemberData)

        Dim weightedSum, weightTotal As Double, index As Integer
        Dim weights(count) As Double


        ' Tilt defaults to the sentinel and Origin to 0.5; these remain when the count check exits
        ' early.
        stats.Tilt = -1.7E+308
        stats.Start = count
        stats.Origin = 0.5


        If method = 0 Then
            stats.Area = count

            ' Method 0 needs at least two estimates.
            If count <= 1 Then Exit Sub

            weightedSum = 0

            For index = 1 To count

                With limits(index)

                    weights(index) = .SE * .SE

                    If weights(index) > 0 Then
                        weights(index) = 1 / weights(index)
                    Else
                        weights(index) = 1
                    End If

                    weightedSum = weightedSum + weights(index) * .Value * .Value

                End With

            Next

            stats.Tilt = weightedSum
            stats.Origin = 1 - DistributionFunctions.ChiSquareCdf(stats.Tilt, stats.Area)
        Else
            stats.Area = 1

            ' Method 1 needs at least one estimate. Every weight is positive, so the division
            ' below never divides by zero.
            If count <= 0 Then Exit Sub


            weightedSum = 0
            weightTotal = 0

            For index = 1 To count

                With limits(index)

                    weights(index) = .SE * .SE

                    If weights(index) > 0 Then
                        weights(index) = 1 / weights(index)
                    Else
                        weights(index) = 1
                    End If

                    weightTotal = weightTotal + weights(index)
                    weightedSum = weightedSum + weights(index) * .Value

                End With

            Next


            ' Tilt is (Σwy)²/Σw, the squared ratio of pooled value to pooled SE. E.g. Σwy 18 and
            ' Σw 20 give 16.2.
            stats.Tilt = (weightedSum / weightTotal) * weightedSum
            stats.Origin = 1 - DistributionFunctions.ChiSquareCdf(stats.Tilt, stats.Area)


        End If

    End Sub


    ''' <summary>
    ''' Appends summary rows after the Delay data rows. When there are several strata, Decimals
    ''' stratum rows come first (Cycle 2), then one overall row (Cycle 3). For each level
    ''' 1..settings.Level, it pools the relevant rows' Constraints into the Members, Braces, Columns
    ''' and Constraints/Restraints of the summary row. settings.Mode ends as the overall row's
    ''' index.
    ''' </summary>
    Sub BuildStratifiedResults(ByRef settings As MetaDataModel.AnalysisInput, ByRef rows() As MetaDataModel.RowItem)

        Dim limits() As EstimateTypes.ConLimType, pooled As EstimateTypes.ConLimType, levelIndex As Integer, groupTitle As String, groupAlias As String
        Dim rowIndex, stratum, stratumCount As Integer, weights() As Double, level, target As Integer, total As Double

        ' Grows rows, keeping the data rows, so there is room for up to Decimals stratum rows plus
        ' the overall row. Only the new rows get their per-level arrays.
        ReDim Preserve rows(settings.Delay + settings.Decimals + 1 + 1)

        AllocateRowArrays(settings.Delay + 1, settings.Delay + settings.Decimals + 1, rows)


        target = settings.Delay

        ' With a single stratum, the stratum rows are skipped and the overall row follows the data
        ' directly.
        If settings.Decimals > 1 Then

            For stratum = 1 To settings.Decimals

                target = target + 1

                For level = 1 To settings.Level

                    stratumCount = 0

                    ' limits is cleared for each level and filled only with that stratum's rows,
                    ' so stratumCount counts the stratum's members.
                    ReDim limits(settings.Delay)

                    For rowIndex = 1 To settings.Delay

                        If rows(rowIndex).Revision = stratum Then

                            groupTitle = rows(rowIndex).Title

                            groupAlias = settings.Aliases(stratum)

                            stratumCount = stratumCount + 1
                            limits(stratumCount) = rows(rowIndex).Constraints(level).Clone

                        End If

                    Next rowIndex

                    ComputePooledEstimate(stratumCount, limits, rows(target).Members(level))

                    ComputePooledLimits(0, stratumCount, limits, rows(target).Braces(level))
                    ComputePooledLimits(1, stratumCount, limits, rows(target).Columns(level))

                    PoolEstimates(settings.ColumnCount, settings.Fraction, stratumCount, limits, pooled, weights)

                    With rows(target)
                        .Cycle = 2
                        .Index = 1
                        .BaseValue = settings.Minimum
                        .Revision = stratum
                        .Title = groupTitle
                        .Description = groupAlias

                        ' For 2x2 input, levels other than 3 were pooled on the log scale. They
                        ' are stored in Constraints and exponentiated into Restraints, and a
                        ' sentinel part stays a sentinel. Level 3 and the other shapes are stored
                        ' directly in Restraints.
                        Select Case settings.Storeys

                            Case 0

                                If level <> 3 Then
                                    .Constraints(level) = pooled.Clone
                                    If .Constraints(level).Value <> -1.7E+308 Then
                                        .Restraints(level).Value = Math.Exp(.Constraints(level).Value)
                                    Else
                                        .Restraints(level).Value = -1.7E+308
                                    End If

                                    If .Constraints(level).Lower <> -1.7E+308 Then
                                        .Restraints(level).Lower = Math.Exp(.Constraints(level).Lower)
                                    Else
                                        .Restraints(level).Lower = -1.7E+308
                                    End If

                                    If .Constraints(level).Upper <> -1.7E+308 Then
                                        .Restraints(level).Upper = Math.Exp(.Constraints(level).Upper)
                                    Else
                                        .Restraints(level).Upper = -1.7E+308
                                    End If
                                Else
                                    .Restraints(level) = pooled.Clone
                                End If


                            Case 1
                                .Restraints(level) = pooled.Clone

                            Case 2
                                .Restraints(level) = pooled.Clone

                            Case Else
                                .Restraints(level) = pooled.Clone
                        End Select
                    End With

                Next level

            Next stratum

        End If

        target = target + 1

        ReDim limits(settings.Delay)

        ' For each level, the overall row pools every data row, whatever its stratum.
        For levelIndex = 1 To settings.Level

            For rowIndex = 1 To settings.Delay
                limits(rowIndex) = rows(rowIndex).Constraints(levelIndex).Clone

            Next rowIndex

            ComputePooledEstimate(settings.Delay, limits, rows(target).Members(levelIndex))

            ComputePooledLimits(0, settings.Delay, limits, rows(target).Braces(levelIndex))
            ComputePooledLimits(1, settings.Delay, limits, rows(target).Columns(levelIndex))

            PoolEstimates(settings.ColumnCount, settings.Fraction, settings.Delay, limits, pooled, weights)

            ' Each data row's Pressures entry is its share of the pooling weights in percent. E.g.
            ' weights 4 and 16 give 20 and 80. When the weights sum to zero, for example with a
            ' single row, Pressures is left unset.
            total = 0

            For rowIndex = 1 To settings.Delay
                total += weights(rowIndex)
            Next

            If total > 0 Then

                For rowIndex = 1 To settings.Delay
                    rows(rowIndex).Pressures(levelIndex) = weights(rowIndex) / total * 100
                Next
            End If

            With rows(target)
                .Cycle = 3
                .Index = 1
                .BaseValue = settings.Minimum
                .Revision = stratum
                .Title = groupTitle
                .Description = StringTable.ReadString(622431)

                Select Case settings.Storeys

                    Case 0

                        If levelIndex <> 3 Then
                            .Constraints(levelIndex) = pooled.Clone
                            If .Constraints(levelIndex).Value <> -1.7E+308 Then
                                .Restraints(levelIndex).Value = Math.Exp(.Constraints(levelIndex).Value)
                            Else
                                .Restraints(levelIndex).Value = -1.7E+308
                            End If

                            If .Constraints(levelIndex).Lower <> -1.7E+308 Then
                                .Restraints(levelIndex).Lower = Math.Exp(.Constraints(levelIndex).Lower)
                            Else
                                .Restraints(levelIndex).Lower = -1.7E+308
                            End If

                            If .Constraints(levelIndex).Upper <> -1.7E+308 Then
                                .Restraints(levelIndex).Upper = Math.Exp(.Constraints(levelIndex).Upper)
                            Else
                                .Restraints(levelIndex).Upper = -1.7E+308
                            End If
                        Else
                            .Restraints(levelIndex) = pooled.Clone
                        End If


                    Case 1
                        .Restraints(levelIndex) = pooled.Clone

                    Case 2
                        .Restraints(levelIndex) = pooled.Clone

                    Case Else
                        .Restraints(levelIndex) = pooled.Clone
                End Select
            End With

        Next levelIndex

        settings.Mode = target

    End Sub

    ''' <summary>
    ''' Like ComputeRatioLimits but built on the off-diagonal cells B and C. Level 1 is B/C with log
    ''' SE sqrt(1/B + 1/C). Level 2 is the ratio of the shares (A+B)/total and (A+C)/total. Level 3
    ''' is (B - C)/total, clamped to the range -1 to 1. The same Timestep and 0.5 adjustment
    ''' applies.
    ''' </summary>
    Sub ComputeTableRatioLimits(ByRef zValue As Double, ByRef row As MetaDataModel.RowItem)

        Dim cellA, cellB, cellC, cellD As Double
        If row.Loads.Timestep > 0 Then
            cellA = row.Loads.CellA + row.Loads.Timestep
            cellB = row.Loads.CellB + row.Loads.Timestep
            cellC = row.Loads.CellC + row.Loads.Timestep
            cellD = row.Loads.CellD + row.Loads.Timestep
        Else
            cellA = row.Loads.CellA
            cellB = row.Loads.CellB
            cellC = row.Loads.CellC
            cellD = row.Loads.CellD

            If (cellA = 0) Or (cellB = 0) Or (cellC = 0) Or (cellD = 0) Then
                cellA = cellA + 0.5
                cellB = cellB + 0.5
                cellC = cellC + 0.5
                cellD = cellD + 0.5
            End If

        End If

        Dim total, row1Total, column1Total, proportion1 As Double
        total = cellA + cellB + cellC + cellD
        row1Total = cellA + cellB
        column1Total = cellA + cellC
        proportion1 = row1Total / total
        Dim proportion2 As Double
        proportion2 = column1Total / total

        ' Example: B 8 and C 2 give 4, with log 1.386 and SE sqrt(0.125 + 0.5) = 0.79.
        row.Restraints(1).Value = cellB / cellC

        With row.Constraints(1)
            .Value = Math.Log(row.Restraints(1).Value)
            .SE = Math.Sqrt((1 / cellB) + (1 / cellC))
            .Lower = .Value - zValue * .SE
            .Upper = .Value + zValue * .SE
        End With

        row.Restraints(1).Lower = Math.Exp(row.Constraints(1).Lower)
        row.Restraints(1).Upper = Math.Exp(row.Constraints(1).Upper)

        ' With cells 10, 8, 2, 30 the shares are 18/50 and 12/50, so the ratio is 1.5.
        row.Restraints(2).Value = proportion1 / proportion2

        With row.Constraints(2)
            .Value = Math.Log(row.Restraints(2).Value)
            .SE = Math.Sqrt(Math.Abs((cellB + cellC) / row1Total / column1Total))
            .Lower = .Value - zValue * .SE
            .Upper = .Value + zValue * .SE
        End With

        row.Restraints(2).Lower = Math.Exp(row.Constraints(2).Lower)
        row.Restraints(2).Upper = Math.Exp(row.Constraints(2).Upper)

        ' With those cells the value is 6/50 = 0.12. The SE is sqrt((50*10 - 36)/50³) = 0.061.
        row.Restraints(3).Value = (cellB - cellC) / total
        With row.Restraints(3)
            .SE = Math.Sqrt(Math.Abs((total * (cellB + cellC) - (cellB - cellC) * (cellB - cellC)) / total / total / total))
            .Lower = .Value - zValue * .SE
            If .Lower < -1 Then .Lower = -1

            .Upper = .Value + zValue * .SE
            If .Upper > 1 Then .Upper = 1

        End With

        row.Constraints(3) = row.Restraints(3).Clone

    End Sub


    ''' <summary>
    ''' For effect-and-SE rows, sets Restraints(1) to the effect with limits at plus or minus
    ''' settings.Fraction SEs and copies it to Constraints(1). If the effect or SE is the sentinel,
    ''' only the value is kept and SE and limits become sentinels.
    ''' </summary>
    Sub ComputeDifferenceLimits(ByRef settings As MetaDataModel.AnalysisInput, ByRef rows() As MetaDataModel.RowItem)

        Dim firstRow As Integer = 1
        Dim rowIndex As Integer
        For rowIndex = firstRow To settings.Delay
            rows(rowIndex).Cycle = 1

            If rows(rowIndex).Gravity.StdError <> -1.7E+308 And rows(rowIndex).Gravity.EffectValue <> -1.7E+308 Then

                rows(rowIndex).Restraints(1).SE = rows(rowIndex).Gravity.StdError
                rows(rowIndex).Restraints(1).Value = rows(rowIndex).Gravity.EffectValue
                rows(rowIndex).Restraints(1).Lower = rows(rowIndex).Gravity.EffectValue - settings.Fraction * rows(rowIndex).Gravity.StdError
                rows(rowIndex).Restraints(1).Upper = rows(rowIndex).Gravity.EffectValue + settings.Fraction * rows(rowIndex).Gravity.StdError
            Else
                rows(rowIndex).Restraints(1).SE = -1.7E+308
                rows(rowIndex).Restraints(1).Value = rows(rowIndex).Gravity.EffectValue
                rows(rowIndex).Restraints(1).Lower = -1.7E+308
                rows(rowIndex).Restraints(1).Upper = -1.7E+308
            End If

            rows(rowIndex).Constraints(1) = rows(rowIndex).Restraints(1).Clone

        Next
    End Sub

    ''' <summary>
    ''' Allocates the per-level arrays, indices 0 to 3, for rows firstRow through lastRow. Levels 1
    ''' to 3 are used by the estimate routines.
    ''' </summary>
    Sub AllocateRowArrays(ByRef firstRow As Integer, ByRef lastRow As Integer, ByRef rows() As MetaDataModel.RowItem)

        Dim rowIndex As Integer

        For rowIndex = firstRow To lastRow

            With rows(rowIndex)
                ReDim .Members(3), .Braces(3), .Columns(3)
                ReDim .Constraints(3), .Restraints(3), .Pressures(3)
                ReDim .SectionList(3)
            End With

        Next rowIndex

    End Sub

    ''' <summary>
    ''' Sizes the settings arrays; any existing contents are discarded.
    ''' </summary>
    Sub AllocateDataArrays(ByRef settings As MetaDataModel.AnalysisInput)

        ReDim settings.MaterialNames(3)
        ReDim settings.Indices(10)
        ReDim settings.Keywords(3)
        ReDim settings.Bounds(4)

    End Sub

End Module
End Namespace
