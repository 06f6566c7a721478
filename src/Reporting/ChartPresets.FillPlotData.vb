' Fills a chart's plot structure with one of four fixed sample data sets, chosen by
' plotInfo.DataType, and can then rescale every point into a caller-supplied axis range. LineData
' is sized from plotInfo.MaxDataIndex, and each line gets one group before any point is written.
' Each case appends points to specific line indices through the AddDataPoint and AddLimitDataPoint
' overloads, then resizes each group's XYData to its point count. When plotInfo.Ex.Custom is 1, a
' final block collects the data extremes, derives axis ranges clamped by plotInfo.DataBounds, and
' remaps the points in place. Throughout, -1.7E+308 marks a value that the remapping leaves
' untransformed and a DataBounds field that is not set.
Namespace Reporting
Partial Module ChartPresets


    ''' <summary>
    ''' Fills plotData in place from plotInfo, reading only its MaxDataIndex, DataType, Ex settings
    ''' and DataBounds. plotData is ByRef, so the caller's variable receives the resized arrays and
    ''' the points. The cases write to LineData indices up to 9 (up to 4 for ScaleKindOne), so
    ''' plotInfo.MaxDataIndex must be at least that large or the array indexing fails.
    ''' </summary>
    Friend Sub FillPlotData(ByVal plotInfo As QCPlotType, ByRef plotData As QCPlotInType)


        ' A single group is declared here, which matches the one filled GroupName slot below and
        ' the one group each line receives in the loop that follows.
        plotData.SPL.NumGroups = 1


        ' MaxDataIndex is copied before the ReDim so the array bound and the stored count agree.
        ' Every later loop over lines reads plotData.MaxDataIndex, not plotInfo.
        plotData.MaxDataIndex = plotInfo.MaxDataIndex
        ' ReDim without Preserve discards any line data the caller already had in plotData. Each
        ' call therefore starts from fresh lines indexed 0 to MaxDataIndex inclusive.
        ReDim plotData.LineData(0 To plotData.MaxDataIndex)

        ' Index 0 is allocated but not written here. Only index 1 is filled, which matches the
        ' 1-based group numbering used by Groups(1) and by the group loops below.
        ReDim plotData.SPL.GroupName(0 To 1)
        ' The group name is looked up in the string table by numeric id rather than written as a
        ' literal.
        plotData.SPL.GroupName(1) = StringTable.ReadString(121486)

        ' Labels are loaded before any points are added. Nothing later in this method reads them.
        plotData.SPL.Labels.LoadLabels()

        Dim lineIndex As Integer
        ' These locals serve only the custom rescaling block at the end. The data variables hold
        ' the extremes found in the points, the axis variables the target range, the bound
        ' variables the Y limits from DataBounds, and xScale and yScale the ratios between the
        ' axis and data ranges.
        Dim dataXMin, dataXMax, axisXMax, axisXMin, xScale, boundYMax, boundYMin, dataYMax, dataYMin, axisYMax, axisYMin, yScale As Double
        ' lineNo and groupNo drive the extremes scan. scaleLine, scaleGroup and pointNo drive the
        ' remapping pass, which runs only after that scan has finished.
        Dim lineNo, groupNo, scaleLine, scaleGroup, pointNo As Integer

        ' Every line gets exactly one group before any point is added, because all the point calls
        ' below target Groups(1). Lines that a case never touches keep that empty group, and the
        ' later range scan still visits them.
        For lineIndex = 0 To plotData.MaxDataIndex
            plotData.LineData(lineIndex).InitializeGroups(1)
        Next lineIndex


        ' DataType picks one of four fixed sample data sets. A value that matches none of the
        ' cases adds no points, but the custom rescaling further down still runs over the empty
        ' groups.
        Select Case plotInfo.DataType
            Case DataKind.ScaleKindZero

                Call AddDataPoint(1.0#, 3.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(1.0#, 4.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(1.0#, 6.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(2.0#, 9.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(2.0#, 9.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(2.0#, 8.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(2.0#, 8.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(2.0#, 10.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(3.0#, 7.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(3.0#, 3.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(3.0#, 3.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(3.0#, 5.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(3.0#, 4.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(4.0#, 6.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(4.0#, 7.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(4.0#, 8.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(4.0#, 7.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(4.0#, 11.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(5.0#, 14.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(5.0#, 13.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(5.0#, 11.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(5.0#, 13.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(5.0#, 12.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(6.0#, 14.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(6.0#, 3.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(6.0#, 2.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(6.0#, 6.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(6.0#, 14.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(7.0#, 8.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(7.0#, 5.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(7.0#, 6.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(7.0#, 5.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(7.0#, 9.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(8.0#, 1.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(8.0#, 6.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(8.0#, 8.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(8.0#, 4.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(9.0#, 12.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(9.0#, 14.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(9.0#, 5.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(9.0#, 10.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(9.0#, 7.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(10.0#, 2.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(10.0#, 2.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(10.0#, 3.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(10.0#, 3.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(10.0#, 11.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(11.0#, 8.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(11.0#, 8.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(11.0#, 11.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(11.0#, 10.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(11.0#, 9.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(12.0#, 10.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(12.0#, 4.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(12.0#, 7.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(12.0#, 7.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(12.0#, 13.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(13.0#, 6.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(13.0#, 8.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(13.0#, 11.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(13.0#, 8.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(13.0#, 3.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(14.0#, 5.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(14.0#, 7.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(14.0#, 8.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(14.0#, 9.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(14.0#, 11.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(15.0#, 1.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(15.0#, 6.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(15.0#, 2.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(15.0#, 2.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(15.0#, 3.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(16.0#, 6.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(16.0#, 5.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(16.0#, 6.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(16.0#, 5.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(16.0#, 11.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(17.0#, 7.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(17.0#, 3.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(17.0#, 5.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(17.0#, 3.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(17.0#, 7.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(18.0#, 2.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(18.0#, 6.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(18.0#, 8.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(18.0#, 5.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(18.0#, 2.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(19.0#, 8.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(19.0#, 8.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(19.0#, 4.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(19.0#, 4.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(19.0#, 12.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(20.0#, 11.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(20.0#, 3.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(20.0#, 8.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(20.0#, 2.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(20.0#, 1.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(21.0#, 6.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(21.0#, 4.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(21.0#, 9.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(21.0#, 5.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(21.0#, 12.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(22.0#, 8.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(22.0#, 11.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(22.0#, 2.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(22.0#, 2.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(22.0#, 5.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(23.0#, 9.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(23.0#, 11.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(23.0#, 2.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(23.0#, 10.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(23.0#, 7.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(24.0#, 5.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(24.0#, 9.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(24.0#, 7.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(24.0#, 9.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(24.0#, 5.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(25.0#, 2.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(25.0#, 9.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(25.0#, 6.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(25.0#, 5.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(25.0#, 8.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(26.0#, 7.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(26.0#, 3.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(26.0#, 10.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(26.0#, 10.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(26.0#, 4.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(27.0#, 2.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(27.0#, 3.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(27.0#, 7.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(27.0#, 4.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(27.0#, 14.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(28.0#, 7.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(28.0#, 8.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(28.0#, 6.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(28.0#, 4.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(28.0#, 9.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(29.0#, 8.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(29.0#, 2.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(29.0#, 4.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(29.0#, 6.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(29.0#, 14.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(30.0#, 8.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(30.0#, 5.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(30.0#, 10.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(30.0#, 3.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(30.0#, 14.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(31.0#, 5.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(31.0#, 6.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(31.0#, 9.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(31.0#, 5.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(31.0#, 3.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(32.0#, 2.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(32.0#, 9.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(32.0#, 11.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(32.0#, 4.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(32.0#, 13.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(33.0#, 3.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(33.0#, 3.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(33.0#, 6.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(33.0#, 10.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(33.0#, 2.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(34.0#, 7.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(34.0#, 11.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(34.0#, 4.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(34.0#, 9.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(34.0#, 11.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(35.0#, 3.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(35.0#, 3.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(35.0#, 10.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(35.0#, 6.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(35.0#, 11.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(36.0#, 6.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(36.0#, 7.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(36.0#, 10.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(36.0#, 4.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(36.0#, 11.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(37.0#, 4.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(37.0#, 3.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(37.0#, 8.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(37.0#, 7.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(37.0#, 3.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(38.0#, 5.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(38.0#, 1.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(38.0#, 4.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(38.0#, 7.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(38.0#, 3.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(39.0#, 7.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(39.0#, 10.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(39.0#, 11.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(39.0#, 11.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(39.0#, 14.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(40.0#, 4.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(40.0#, 9.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(40.0#, 8.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(40.0#, 8.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(40.0#, 14.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(41.0#, 9.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(41.0#, 2.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(41.0#, 4.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(41.0#, 11.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(41.0#, 7.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(42.0#, 6.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(42.0#, 9.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(42.0#, 9.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(42.0#, 3.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(42.0#, 13.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(43.0#, 8.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(43.0#, 9.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(43.0#, 9.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(43.0#, 7.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(43.0#, 14.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(44.0#, 9.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(44.0#, 10.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(44.0#, 3.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(44.0#, 11.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(45.0#, 8.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(45.0#, 1.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(45.0#, 7.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(45.0#, 9.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(45.0#, 3.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(46.0#, 10.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(46.0#, 6.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(46.0#, 7.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(46.0#, 4.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(46.0#, 9.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(47.0#, 5.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(47.0#, 9.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(47.0#, 5.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(47.0#, 1.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(47.0#, 14.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(48.0#, 10.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(48.0#, 3.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(48.0#, 9.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(48.0#, 6.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(48.0#, 14.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(49.0#, 1.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(49.0#, 5.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(49.0#, 4.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(49.0#, 2.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(49.0#, 7.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(50.0#, 10.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(50.0#, 7.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(50.0#, 3.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(50.0#, 10.0#, plotData.LineData(0).Groups(1))
                Call AddDataPoint(50.0#, 14.0#, plotData.LineData(0).Groups(1))

                With plotData.LineData(0).Groups(1)
                    ' Resizes XYData to bounds 0 to NumDataPoints and keeps the existing entries,
                    ' so the array's upper bound equals the point count that the remapping loop
                    ' uses as its limit. Every line filled in every case is finished the same way,
                    ' right after its last point.
                    ReDim Preserve .XYData(0 To .NumDataPoints)
                End With

                Call AddDataPoint(1.0#, 4.33, plotData.LineData(1).Groups(1))
                Call AddDataPoint(2.0#, 8.8, plotData.LineData(1).Groups(1))
                Call AddDataPoint(3.0#, 4.4, plotData.LineData(1).Groups(1))
                Call AddDataPoint(4.0#, 7.8, plotData.LineData(1).Groups(1))
                ' X = 5 to 7 use the longer overload so that extra arguments can be passed. The
                ' two -1.7E+308 values fill numeric slots with the value the remapping pass leaves
                ' unscaled. The flag is True only at X = 5, which alone gets a string-table label,
                ' while X = 6 and 7 pass 2 with empty text.
                Call AddDataPoint(5.0#, 13.2, -1.7E+308, -1.7E+308, True, plotData.LineData(1).Groups(1), 1, StringTable.ReadString(20641))
                Call AddDataPoint(6.0#, 10.8, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 2, "")
                Call AddDataPoint(7.0#, 6.6, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 2, "")
                Call AddDataPoint(8.0#, 4.75, plotData.LineData(1).Groups(1))
                Call AddDataPoint(9.0#, 10.4, plotData.LineData(1).Groups(1))
                Call AddDataPoint(10.0#, 4.2, plotData.LineData(1).Groups(1))
                Call AddDataPoint(11.0#, 9.2, plotData.LineData(1).Groups(1))
                Call AddDataPoint(12.0#, 8.2, plotData.LineData(1).Groups(1))
                Call AddDataPoint(13.0#, 7.2, plotData.LineData(1).Groups(1))
                Call AddDataPoint(14.0#, 8.0, plotData.LineData(1).Groups(1))
                Call AddDataPoint(15.0#, 2.8, plotData.LineData(1).Groups(1))
                Call AddDataPoint(16.0#, 6.6, plotData.LineData(1).Groups(1))
                Call AddDataPoint(17.0#, 5.0, plotData.LineData(1).Groups(1))
                Call AddDataPoint(18.0#, 4.6, plotData.LineData(1).Groups(1))
                Call AddDataPoint(19.0#, 7.2, plotData.LineData(1).Groups(1))
                Call AddDataPoint(20.0#, 5.0, plotData.LineData(1).Groups(1))
                Call AddDataPoint(21.0#, 7.2, plotData.LineData(1).Groups(1))
                Call AddDataPoint(22.0#, 5.6, plotData.LineData(1).Groups(1))
                Call AddDataPoint(23.0#, 7.8, plotData.LineData(1).Groups(1))
                Call AddDataPoint(24.0#, 7.0, plotData.LineData(1).Groups(1))
                Call AddDataPoint(25.0#, 6.0, plotData.LineData(1).Groups(1))
                Call AddDataPoint(26.0#, 6.8, plotData.LineData(1).Groups(1))
                Call AddDataPoint(27.0#, 6.0, plotData.LineData(1).Groups(1))
                Call AddDataPoint(28.0#, 6.8, plotData.LineData(1).Groups(1))
                Call AddDataPoint(29.0#, 7.2, plotData.LineData(1).Groups(1))
                Call AddDataPoint(30.0#, 8.0, plotData.LineData(1).Groups(1))
                Call AddDataPoint(31.0#, 5.6, plotData.LineData(1).Groups(1))
                Call AddDataPoint(32.0#, 7.8, plotData.LineData(1).Groups(1))
                Call AddDataPoint(33.0#, 4.8, plotData.LineData(1).Groups(1))
                Call AddDataPoint(34.0#, 8.4, plotData.LineData(1).Groups(1))
                Call AddDataPoint(35.0#, 6.6, plotData.LineData(1).Groups(1))
                Call AddDataPoint(36.0#, 7.6, plotData.LineData(1).Groups(1))
                Call AddDataPoint(37.0#, 5.0, plotData.LineData(1).Groups(1))
                Call AddDataPoint(38.0#, 4.0, plotData.LineData(1).Groups(1))
                Call AddDataPoint(39.0#, 11.0, plotData.LineData(1).Groups(1))
                Call AddDataPoint(40.0#, 8.6, plotData.LineData(1).Groups(1))
                Call AddDataPoint(41.0#, 6.6, plotData.LineData(1).Groups(1))
                Call AddDataPoint(42.0#, 8.0, plotData.LineData(1).Groups(1))
                Call AddDataPoint(43.0#, 9.6, plotData.LineData(1).Groups(1))
                Call AddDataPoint(44.0#, 8.25, plotData.LineData(1).Groups(1))
                Call AddDataPoint(45.0#, 5.6, plotData.LineData(1).Groups(1))
                Call AddDataPoint(46.0#, 7.2, plotData.LineData(1).Groups(1))
                Call AddDataPoint(47.0#, 7.2, plotData.LineData(1).Groups(1))
                Call AddDataPoint(48.0#, 8.6, plotData.LineData(1).Groups(1))
                Call AddDataPoint(49.0#, 3.8, plotData.LineData(1).Groups(1))
                Call AddDataPoint(50.0#, 8.8, plotData.LineData(1).Groups(1))

                With plotData.LineData(1).Groups(1)
                    ReDim Preserve .XYData(0 To .NumDataPoints)
                End With

                Call AddDataPoint(1.0#, 7.03, plotData.LineData(2).Groups(1))
                Call AddDataPoint(50.0#, 7.03, plotData.LineData(2).Groups(1))
                With plotData.LineData(2).Groups(1)
                    ReDim Preserve .XYData(0 To .NumDataPoints)
                End With

                Call AddDataPoint(1.0#, 6.5, plotData.LineData(3).Groups(1))
                Call AddDataPoint(50.0#, 7.5, plotData.LineData(3).Groups(1))
                With plotData.LineData(3).Groups(1)
                    ReDim Preserve .XYData(0 To .NumDataPoints)
                End With

                Call AddDataPoint(1, 0.439005763506173, 13.6341649682011, plotData.LineData(4).Groups(1))
                Call AddDataPoint(2, 1.92612218081975, 12.1470485508876, plotData.LineData(4).Groups(1))
                ' Repeating the X = 2 values at X = 7 keeps the band level from X = 2 through 7,
                ' so only the points where the width changes are needed. X = 7, 8, 9 bracket the
                ' wider step at X = 8, and X = 43, 44, 45 do the same at X = 44.
                Call AddDataPoint(7, 1.92612218081975, 12.1470485508876, plotData.LineData(4).Groups(1))
                Call AddDataPoint(8, 1.3229138267307, 12.7502569049766, plotData.LineData(4).Groups(1))
                Call AddDataPoint(9, 1.92612218081975, 12.1470485508876, plotData.LineData(4).Groups(1))
                Call AddDataPoint(43, 1.92612218081975, 12.1470485508876, plotData.LineData(4).Groups(1))
                Call AddDataPoint(44, 1.3229138267307, 12.7502569049766, plotData.LineData(4).Groups(1))
                Call AddDataPoint(45, 1.92612218081975, 12.1470485508876, plotData.LineData(4).Groups(1))
                ' The last point repeats the X = 45 values at X = 50 so the band reaches the end
                ' of the X range.
                Call AddDataPoint(50, 1.92612218081975, 12.1470485508876, plotData.LineData(4).Groups(1))

                With plotData.LineData(4).Groups(1)
                    ReDim Preserve .XYData(0 To .NumDataPoints)
                End With

                Call AddDataPoint(1, 2.63819896428867, 11.4349717674186, plotData.LineData(5).Groups(1))
                Call AddDataPoint(2, 3.62960990916438, 10.4435608225429, plotData.LineData(5).Groups(1))
                Call AddDataPoint(7, 3.62960990916438, 10.4435608225429, plotData.LineData(5).Groups(1))
                Call AddDataPoint(8, 3.22747100643835, 10.845699725269, plotData.LineData(5).Groups(1))
                Call AddDataPoint(9, 3.62960990916438, 10.4435608225429, plotData.LineData(5).Groups(1))
                Call AddDataPoint(43, 3.62960990916438, 10.4435608225429, plotData.LineData(5).Groups(1))
                Call AddDataPoint(44, 3.22747100643835, 10.845699725269, plotData.LineData(5).Groups(1))
                Call AddDataPoint(45, 3.62960990916438, 10.4435608225429, plotData.LineData(5).Groups(1))
                Call AddDataPoint(50, 3.62960990916438, 10.4435608225429, plotData.LineData(5).Groups(1))

                With plotData.LineData(5).Groups(1)
                    ReDim Preserve .XYData(0 To .NumDataPoints)
                End With

                Call AddDataPoint(1, 9, 1, 14, False, plotData.LineData(9).Groups(1), 0, "")
                Call AddDataPoint(50, 9, 1, 14, False, plotData.LineData(9).Groups(1), 0, "")

                With plotData.LineData(9).Groups(1)
                    ReDim Preserve .XYData(0 To .NumDataPoints)
                End With

                Call AddDataPoint(1, 0.439005763506173, 13.6341649682011, plotData.LineData(6).Groups(1))
                Call AddDataPoint(2, 1.92612218081975, 12.1470485508876, plotData.LineData(6).Groups(1))
                Call AddDataPoint(7, 1.92612218081975, 12.1470485508876, plotData.LineData(6).Groups(1))
                Call AddDataPoint(8, 1.3229138267307, 12.7502569049766, plotData.LineData(6).Groups(1))
                Call AddDataPoint(9, 1.92612218081975, 12.1470485508876, plotData.LineData(6).Groups(1))
                Call AddDataPoint(43, 1.92612218081975, 12.1470485508876, plotData.LineData(6).Groups(1))
                Call AddDataPoint(44, 1.3229138267307, 12.7502569049766, plotData.LineData(6).Groups(1))
                Call AddDataPoint(45, 1.92612218081975, 12.1470485508876, plotData.LineData(6).Groups(1))
                Call AddDataPoint(50, 1.92612218081975, 12.1470485508876, plotData.LineData(6).Groups(1))

                With plotData.LineData(6).Groups(1)
                    ReDim Preserve .XYData(0 To .NumDataPoints)
                End With

                Call AddDataPoint(1, 2.63819896428867, 11.4349717674186, plotData.LineData(7).Groups(1))
                Call AddDataPoint(2, 3.62960990916438, 10.4435608225429, plotData.LineData(7).Groups(1))
                Call AddDataPoint(7, 3.62960990916438, 10.4435608225429, plotData.LineData(7).Groups(1))
                Call AddDataPoint(8, 3.22747100643835, 10.845699725269, plotData.LineData(7).Groups(1))
                Call AddDataPoint(9, 3.62960990916438, 10.4435608225429, plotData.LineData(7).Groups(1))
                Call AddDataPoint(43, 3.62960990916438, 10.4435608225429, plotData.LineData(7).Groups(1))
                Call AddDataPoint(44, 3.22747100643835, 10.845699725269, plotData.LineData(7).Groups(1))
                Call AddDataPoint(45, 3.62960990916438, 10.4435608225429, plotData.LineData(7).Groups(1))
                Call AddDataPoint(50, 3.62960990916438, 10.4435608225429, plotData.LineData(7).Groups(1))

                With plotData.LineData(7).Groups(1)
                    ReDim Preserve .XYData(0 To .NumDataPoints)
                End With

                Call AddDataPoint(1, 4.83739216507116, 9.23577856663615, plotData.LineData(8).Groups(1))
                Call AddDataPoint(2, 5.33309763750902, 8.7400730941983, plotData.LineData(8).Groups(1))
                Call AddDataPoint(7, 5.33309763750902, 8.7400730941983, plotData.LineData(8).Groups(1))
                Call AddDataPoint(8, 5.13202818614601, 8.94114254556131, plotData.LineData(8).Groups(1))
                Call AddDataPoint(9, 5.33309763750902, 8.7400730941983, plotData.LineData(8).Groups(1))
                Call AddDataPoint(43, 5.33309763750902, 8.7400730941983, plotData.LineData(8).Groups(1))
                Call AddDataPoint(44, 5.13202818614601, 8.94114254556131, plotData.LineData(8).Groups(1))
                Call AddDataPoint(45, 5.33309763750902, 8.7400730941983, plotData.LineData(8).Groups(1))
                Call AddDataPoint(50, 5.33309763750902, 8.7400730941983, plotData.LineData(8).Groups(1))

                With plotData.LineData(8).Groups(1)
                    ReDim Preserve .XYData(0 To .NumDataPoints)
                End With

            Case DataKind.ScaleKindOne

                ' AddLimitDataPoint takes X, a non-positive value, a non-negative value, two
                ' flags, the target group and a label. In every call at least one of the two
                ' values is zero, so each X has a value on one side at most.
                Call AddLimitDataPoint(1, -1.08689257782162, 0.0, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(2, 0.0, 0.535178947757926, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(3, -1.04775718191745, 0.0, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(4, -0.0996091727221119, 0.0, False, False, plotData.LineData(1).Groups(1), "")
                ' The second flag is True only on points whose positive value exceeds 2: X = 5
                ' with 3.118, and X = 40 with 2.244. Only those calls pass a string-table label. X
                ' = 39 at 1.827 stays unflagged.
                Call AddLimitDataPoint(5.0#, 0.0#, 3.1181150774333, False, True, plotData.LineData(1).Groups(1), StringTable.ReadString(20641))
                Call AddLimitDataPoint(6.0#, 0.0#, 1.7092408248831, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(7.0#, 0.0#, 0.952951707803335, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(8.0#, -0.842296353420547, 0.0, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(9.0#, 0.0#, 1.47442844945806, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(10.0#, -1.16516336962997, 0.0, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(11.0#, 0.0#, 0.76999132318296, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(12.0#, 0.0#, 0.952951707803335, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(13.0#, 0.0#, 0.548881153861124, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(14.0#, 0.0#, 0.614435350768981, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(15.0#, -1.98700668361759, 0.0, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(16.0#, -1.74329580069735, 0.0, False, False, plotData.LineData(1).Groups(1), "")
                ' The first flag is set only here, where the negative value -2.439 lies below -2.
                ' X = 15 at -1.987 and X = 38 at -1.978 stay just inside that value and are
                ' unflagged.
                Call AddLimitDataPoint(17.0#, -2.43883441947725, 0.0, True, False, plotData.LineData(1).Groups(1), StringTable.ReadString(95613))
                Call AddLimitDataPoint(18.0#, -0.930350994204935, 0.0, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(19.0#, -0.334421548147146, 0.0, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(20.0#, -1.02996016692705, 0.0, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(21.0#, -0.434030720869258, 0.0, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(22.0#, -0.777350776511607, 0.0, False, False, plotData.LineData(1).Groups(1), "")
                ' X = 23 passes zero on both sides, as do several later X values such as 24, 26
                ' and 28, so neither side has a value at those points.
                Call AddLimitDataPoint(23.0#, 0.0#, 0.0, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(24.0#, 0.0#, 0.0, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(25.0#, -0.108507680217314, 0.0, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(26.0#, 0.0#, 0.0, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(27.0#, -0.108507680217314, 0.0, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(28.0#, 0.0#, 0.0, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(29.0#, 0.0#, 0.0, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(30.0#, 0.0#, 0.0655541969078575, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(31.0#, -0.343320055642349, 0.0, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(32.0#, 0.0#, 0.0, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(33.0#, -0.812944806492418, 0.0, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(34.0#, 0.0#, 0.300366572332892, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(35.0#, 0.0#, 0.0, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(36.0#, 0.0#, 0.0, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(37.0#, -0.6955386187799, 0.0, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(38.0#, -1.97810817612239, 0.0, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(39.0#, 0.0#, 1.82664701259562, False, False, plotData.LineData(1).Groups(1), "")
                ' X = 40 is flagged like X = 5 but with a different string-table id, so each
                ' flagged point carries its own text.
                Call AddLimitDataPoint(40.0#, 0.0#, 2.24441977264102, False, True, plotData.LineData(1).Groups(1), StringTable.ReadString(93026))
                Call AddLimitDataPoint(41.0#, 0.0#, 0.0, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(42.0#, 0.0#, 0.0655541969078575, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(43.0#, 0.0#, 1.07035789551585, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(44.0#, 0.0#, 1.28266982706436, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(45.0#, -0.343320055642349, 0.0, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(46.0#, 0.0#, 0.0, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(47.0#, 0.0#, 0.0, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(48.0#, 0.0#, 0.417772760045409, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(49.0#, -1.399975745055, 0.0, False, False, plotData.LineData(1).Groups(1), "")
                Call AddLimitDataPoint(50.0#, 0.0#, 0.535178947757926, False, False, plotData.LineData(1).Groups(1), "")

                With plotData.LineData(1).Groups(1)
                    ReDim Preserve .XYData(0 To .NumDataPoints)
                End With

                ' Lines for Control Limits 
                Call AddDataPoint(1, -2.0#, 2.0#, plotData.LineData(4).Groups(1))
                ' The band spans -2 to 2 at both ends, the same value that the flagged points
                ' above cross.
                Call AddDataPoint(50, -2.0#, 2.0#, plotData.LineData(4).Groups(1))
                ' After the two points are added, this group's stored Y range is widened by one
                ' unit each way, so -2 to 2 would become -3 to 3. This runs before the rescaling
                ' block, which reads YMinMax when it collects the data extremes, so the margin
                ' enlarges the source range that is mapped onto the axis.
                plotData.LineData(4).Groups(1).YMinMax.Min = plotData.LineData(4).Groups(1).YMinMax.Min - 1
                plotData.LineData(4).Groups(1).YMinMax.Max = plotData.LineData(4).Groups(1).YMinMax.Max + 1

                With plotData.LineData(4).Groups(1)
                    ReDim Preserve .XYData(0 To .NumDataPoints)
                End With

            Case DataKind.ScaleKindTwo

                Call AddDataPoint(1, 3.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(2, 2.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(3, 4.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(4, 5.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")

                Call AddDataPoint(5.0#, 48.0#, -1.7E+308, -1.7E+308, True, plotData.LineData(1).Groups(1), 1, StringTable.ReadString(20641))
                Call AddDataPoint(6.0#, 27.0#, -1.7E+308, -1.7E+308, True, plotData.LineData(1).Groups(1), 1, StringTable.ReadString(28412))
                Call AddDataPoint(7, 4.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(8, 7.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(9, 13.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(10, 9.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(11.0#, 3.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(12.0#, 9.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(13.0#, 8.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(14.0#, 6.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(15.0#, 5.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(16.0#, 6.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(17.0#, 4.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(18.0#, 6.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(19.0#, 8.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(20.0#, 10.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(21.0#, 8.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(22.0#, 9.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(23.0#, 9.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(24.0#, 4.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(25.0#, 7.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(26.0#, 7.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(27.0#, 12.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(28.0#, 5.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(29.0#, 14.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(30.0#, 11.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(31.0#, 6.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(32.0#, 11.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(33.0#, 8.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(34.0#, 7.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(35.0#, 8.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(36.0#, 7.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(37.0#, 5.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(38.0#, 6.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(39.0#, 9.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(40.0#, 10.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(41.0#, 9.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(42.0#, 10.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(43.0#, 8.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(44.0#, 8.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(45.0#, 8.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(46.0#, 6.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(47.0#, 15.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(48.0#, 12.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(49.0#, 6.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")
                Call AddDataPoint(50.0#, 11.0#, -1.7E+308, -1.7E+308, False, plotData.LineData(1).Groups(1), 0, "")

                With plotData.LineData(1).Groups(1)
                    ReDim Preserve .XYData(0 To .NumDataPoints)
                End With

                Call AddDataPoint(1, 7.666666666666667, plotData.LineData(2).Groups(1))
                Call AddDataPoint(50, 7.666666666666667, plotData.LineData(2).Groups(1))
                With plotData.LineData(2).Groups(1)
                    ReDim Preserve .XYData(0 To .NumDataPoints)
                End With

                Call AddDataPoint(1, 9.632941176470588, plotData.LineData(3).Groups(1))
                Call AddDataPoint(50, 8.087058823529413, plotData.LineData(3).Groups(1))
                With plotData.LineData(3).Groups(1)
                    ReDim Preserve .XYData(0 To .NumDataPoints)
                End With

                Call AddDataPoint(1, 0.0, 16.4474061335626, plotData.LineData(4).Groups(1))
                Call AddDataPoint(2, 0.0, 16.2100888506735, plotData.LineData(4).Groups(1))
                Call AddDataPoint(7, 0.0, 16.2100888506735, plotData.LineData(4).Groups(1))
                Call AddDataPoint(8, 0.0, 16.3683003725996, plotData.LineData(4).Groups(1))
                Call AddDataPoint(9, 0.0, 16.2100888506735, plotData.LineData(4).Groups(1))
                Call AddDataPoint(43, 0.0, 16.2100888506735, plotData.LineData(4).Groups(1))
                Call AddDataPoint(44, 0.0, 16.3683003725996, plotData.LineData(4).Groups(1))
                Call AddDataPoint(45, 0.0, 16.2100888506735, plotData.LineData(4).Groups(1))
                Call AddDataPoint(50, 0.0, 16.2100888506735, plotData.LineData(4).Groups(1))

                With plotData.LineData(4).Groups(1)
                    ReDim Preserve .XYData(0 To .NumDataPoints)
                End With
                Call AddDataPoint(1, 1.81284035540269, 13.5204929779306, plotData.LineData(5).Groups(1))
                Call AddDataPoint(2, 1.97105187732875, 13.3622814560046, plotData.LineData(5).Groups(1))
                Call AddDataPoint(7, 1.97105187732875, 13.3622814560046, plotData.LineData(5).Groups(1))
                Call AddDataPoint(8, 1.86557752937805, 13.4677558039553, plotData.LineData(5).Groups(1))
                Call AddDataPoint(9, 1.97105187732875, 13.3622814560046, plotData.LineData(5).Groups(1))
                Call AddDataPoint(43, 1.97105187732875, 13.3622814560046, plotData.LineData(5).Groups(1))
                Call AddDataPoint(44, 1.86557752937805, 13.4677558039553, plotData.LineData(5).Groups(1))
                Call AddDataPoint(45, 1.97105187732875, 13.3622814560046, plotData.LineData(5).Groups(1))
                Call AddDataPoint(50, 1.97105187732875, 13.3622814560046, plotData.LineData(5).Groups(1))

                With plotData.LineData(5).Groups(1)
                    ReDim Preserve .XYData(0 To .NumDataPoints)
                End With

                Call AddDataPoint(1, 1.0#, 14.0#, plotData.LineData(9).Groups(1))
                Call AddDataPoint(50, 1.0#, 14.0#, plotData.LineData(9).Groups(1))

                With plotData.LineData(9).Groups(1)
                    ReDim Preserve .XYData(0 To .NumDataPoints)
                End With


                Call AddDataPoint(1, 0.0, 16.4474061335626, plotData.LineData(6).Groups(1))
                Call AddDataPoint(2, 0.0, 16.2100888506735, plotData.LineData(6).Groups(1))
                Call AddDataPoint(7, 0.0, 16.2100888506735, plotData.LineData(6).Groups(1))
                Call AddDataPoint(8, 0.0, 16.3683003725996, plotData.LineData(6).Groups(1))
                Call AddDataPoint(9, 0.0, 16.2100888506735, plotData.LineData(6).Groups(1))
                Call AddDataPoint(43, 0.0, 16.2100888506735, plotData.LineData(6).Groups(1))
                Call AddDataPoint(44, 0.0, 16.3683003725996, plotData.LineData(6).Groups(1))
                Call AddDataPoint(45, 0.0, 16.2100888506735, plotData.LineData(6).Groups(1))
                Call AddDataPoint(50, 0.0, 16.2100888506735, plotData.LineData(6).Groups(1))

                With plotData.LineData(6).Groups(1)
                    ReDim Preserve .XYData(0 To .NumDataPoints)
                End With
                Call AddDataPoint(1, 1.81284035540269, 13.5204929779306, plotData.LineData(7).Groups(1))
                Call AddDataPoint(2, 1.97105187732875, 13.3622814560046, plotData.LineData(7).Groups(1))
                Call AddDataPoint(7, 1.97105187732875, 13.3622814560046, plotData.LineData(7).Groups(1))
                Call AddDataPoint(8, 1.86557752937805, 13.4677558039553, plotData.LineData(7).Groups(1))
                Call AddDataPoint(9, 1.97105187732875, 13.3622814560046, plotData.LineData(7).Groups(1))
                Call AddDataPoint(43, 1.97105187732875, 13.3622814560046, plotData.LineData(7).Groups(1))
                Call AddDataPoint(44, 1.86557752937805, 13.4677558039553, plotData.LineData(7).Groups(1))
                Call AddDataPoint(45, 1.97105187732875, 13.3622814560046, plotData.LineData(7).Groups(1))
                Call AddDataPoint(50, 1.97105187732875, 13.3622814560046, plotData.LineData(7).Groups(1))

                With plotData.LineData(7).Groups(1)
                    ReDim Preserve .XYData(0 To .NumDataPoints)
                End With

                Call AddDataPoint(1, 4.73975351103468, 10.5935798222987, plotData.LineData(8).Groups(1))
                Call AddDataPoint(2, 4.81885927199771, 10.5144740613356, plotData.LineData(8).Groups(1))
                Call AddDataPoint(7, 4.81885927199771, 10.5144740613356, plotData.LineData(8).Groups(1))
                Call AddDataPoint(8, 4.76612209802236, 10.567211235311, plotData.LineData(8).Groups(1))
                Call AddDataPoint(9, 4.81885927199771, 10.5144740613356, plotData.LineData(8).Groups(1))
                Call AddDataPoint(43, 4.81885927199771, 10.5144740613356, plotData.LineData(8).Groups(1))
                Call AddDataPoint(44, 4.76612209802236, 10.567211235311, plotData.LineData(8).Groups(1))
                Call AddDataPoint(45, 4.81885927199771, 10.5144740613356, plotData.LineData(8).Groups(1))
                Call AddDataPoint(50, 4.81885927199771, 10.5144740613356, plotData.LineData(8).Groups(1))

                With plotData.LineData(8).Groups(1)
                    ReDim Preserve .XYData(0 To .NumDataPoints)
                End With

            Case DataKind.ScaleKindThree

                ' This overload takes X, Y, a flag, the group, an integer and two strings.
                ' Unflagged points pass empty strings for both.
                Call AddDataPoint(1, 247, False, plotData.LineData(1).Groups(1), 0, "", "")
                Call AddDataPoint(2, 253, False, plotData.LineData(1).Groups(1), 0, "", "")
                Call AddDataPoint(3, 255, False, plotData.LineData(1).Groups(1), 0, "", "")
                Call AddDataPoint(4, 257, False, plotData.LineData(1).Groups(1), 0, "", "")
                Call AddDataPoint(5, 254, False, plotData.LineData(1).Groups(1), 0, "", "")
                Call AddDataPoint(6, 263, False, plotData.LineData(1).Groups(1), 0, "", "")
                Call AddDataPoint(7, 259, False, plotData.LineData(1).Groups(1), 0, "", "")
                Call AddDataPoint(8, 259, False, plotData.LineData(1).Groups(1), 0, "", "")
                Call AddDataPoint(9, 255, False, plotData.LineData(1).Groups(1), 0, "", "")
                Call AddDataPoint(10, 275, False, plotData.LineData(1).Groups(1), 0, "", "")
                ' X = 11 (277), X = 12 (233) and X = 28 (246) are the only flagged points, and
                ' each supplies two string-table texts.
                Call AddDataPoint(11.0#, 277.0#, True, plotData.LineData(1).Groups(1), 0, StringTable.ReadString(94300), StringTable.ReadString(570607))
                Call AddDataPoint(12.0#, 233.0#, True, plotData.LineData(1).Groups(1), 0, StringTable.ReadString(95152), StringTable.ReadString(570622))
                Call AddDataPoint(13, 259, False, plotData.LineData(1).Groups(1), 0, "", "")
                Call AddDataPoint(14, 254, False, plotData.LineData(1).Groups(1), 0, "", "")
                Call AddDataPoint(15, 250, False, plotData.LineData(1).Groups(1), 0, "", "")
                Call AddDataPoint(16, 251, False, plotData.LineData(1).Groups(1), 0, "", "")
                Call AddDataPoint(17, 257, False, plotData.LineData(1).Groups(1), 0, "", "")
                Call AddDataPoint(18, 256, False, plotData.LineData(1).Groups(1), 0, "", "")
                Call AddDataPoint(19, 249, False, plotData.LineData(1).Groups(1), 0, "", "")
                Call AddDataPoint(20, 243, False, plotData.LineData(1).Groups(1), 0, "", "")
                Call AddDataPoint(21, 241, False, plotData.LineData(1).Groups(1), 0, "", "")
                Call AddDataPoint(22, 244, False, plotData.LineData(1).Groups(1), 0, "", "")
                Call AddDataPoint(23, 250, False, plotData.LineData(1).Groups(1), 0, "", "")
                Call AddDataPoint(24, 239, False, plotData.LineData(1).Groups(1), 0, "", "")
                Call AddDataPoint(25, 247, False, plotData.LineData(1).Groups(1), 0, "", "")
                Call AddDataPoint(26, 242, False, plotData.LineData(1).Groups(1), 0, "", "")
                Call AddDataPoint(27, 250, False, plotData.LineData(1).Groups(1), 0, "", "")
                Call AddDataPoint(28.0#, 246.0#, True, plotData.LineData(1).Groups(1), 0, StringTable.ReadString(92310), StringTable.ReadString(570629))

                With plotData.LineData(1).Groups(1)
                    ReDim Preserve .XYData(0 To .NumDataPoints)
                End With

                Call AddDataPoint(1, 252.32142857142858, plotData.LineData(2).Groups(1))
                Call AddDataPoint(28, 252.32142857142858, plotData.LineData(2).Groups(1))
                With plotData.LineData(2).Groups(1)
                    ReDim Preserve .XYData(0 To .NumDataPoints)
                End With

                Call AddDataPoint(1, 259.6995073891626, plotData.LineData(3).Groups(1))
                Call AddDataPoint(28, 244.94334975369458, plotData.LineData(3).Groups(1))
                With plotData.LineData(3).Groups(1)
                    ReDim Preserve .XYData(0 To .NumDataPoints)
                End With

                Call AddDataPoint(1, 223.36106978649, 281.281787356367, plotData.LineData(4).Groups(1))
                Call AddDataPoint(28, 223.36106978649, 281.281787356367, plotData.LineData(4).Groups(1))
                With plotData.LineData(4).Groups(1)
                    ReDim Preserve .XYData(0 To .NumDataPoints)
                End With

                Call AddDataPoint(1, 233.014522714803, 271.628334428054, plotData.LineData(5).Groups(1))
                Call AddDataPoint(28, 233.014522714803, 271.628334428054, plotData.LineData(5).Groups(1))
                With plotData.LineData(5).Groups(1)
                    ReDim Preserve .XYData(0 To .NumDataPoints)
                End With

                Call AddDataPoint(1, 242.667975643116, 261.974881499742, plotData.LineData(8).Groups(1))
                Call AddDataPoint(28, 242.667975643116, 261.974881499742, plotData.LineData(8).Groups(1))
                With plotData.LineData(8).Groups(1)
                    ReDim Preserve .XYData(0 To .NumDataPoints)
                End With

                Call AddDataPoint(1, 255.0#, 227.0#, 277.0#, False, plotData.LineData(9).Groups(1), 0, "")
                Call AddDataPoint(28, 255.0#, 227.0#, 277.0#, False, plotData.LineData(9).Groups(1), 0, "")

                With plotData.LineData(9).Groups(1)
                    ReDim Preserve .XYData(0 To .NumDataPoints)
                End With
        End Select


        ' Rescaling runs only when Ex.Custom is exactly 1; otherwise the sample values stay as
        ' written above. It applies to whichever data set was loaded, including none.
        If plotInfo.Ex.Custom = 1 Then

            ' The extremes start inverted, with the minimum at the largest value and the maximum
            ' at the smallest, so the first group's range replaces them.
            dataXMin = 1.7E+308
            dataXMax = -1.7E+308
            dataYMin = 1.7E+308
            dataYMax = -1.7E+308

            For lineNo = 1 To plotData.MaxDataIndex
                For groupNo = 1 To plotData.LineData(lineNo).NumGroups
                    With plotData.LineData(lineNo).Groups(groupNo)
                        dataYMin = SpecialFunctions.MinValue(dataYMin, .YMinMax.Min)
                        dataYMax = SpecialFunctions.MaxValue(dataYMax, .YMinMax.Max)
                        dataXMin = SpecialFunctions.MinValue(dataXMin, .XMinMax.Min)
                        dataXMax = SpecialFunctions.MaxValue(dataXMax, .XMinMax.Max)
                    End With
                Next groupNo
            Next lineNo

            ' The same variables are passed as both the input range and the result, so whatever
            ' ComputeNiceRange writes back replaces the raw extremes and becomes the source
            ' interval of the mapping.
            CurveFitting.ComputeNiceRange(dataXMin, dataXMax, dataXMin, dataXMax)
            ' The Y extremes get the same treatment, so both axes map from adjusted ranges rather
            ' than the raw ones.
            CurveFitting.ComputeNiceRange(dataYMin, dataYMax, dataYMin, dataYMax)


            ' The target axis range comes from the caller's Ex settings and does not depend on the
            ' data.
            axisXMin = plotInfo.Ex.XMin
            axisXMax = plotInfo.Ex.XMax

            axisYMin = plotInfo.Ex.YMin
            axisYMax = plotInfo.Ex.YMax

            ' The axis ranges are adjusted with argument 3 here, before the DataBounds clamp, and
            ' again with 1 after it. The second pass acts on the clamped values, so moving it
            ' above the clamp would change the final axis.
            CurveFitting.AdjustAxisRange(axisXMin, axisXMax, 3)
            CurveFitting.AdjustAxisRange(axisYMin, axisYMax, 3)

            ' A DataBounds field holding -1.7E+308 means no bound is set. A set bound raises the
            ' axis start to at least the bound and also replaces the data start with it, so the
            ' bound value maps exactly onto the axis start. For example, with a bound of 0 and an
            ' axis of -5 to 10, the axis becomes 0 to 10 and data value 0 lands at 0.
            If plotInfo.DataBounds.XMin <> -1.7E+308 Then
                axisXMin = SpecialFunctions.MaxValue(plotInfo.DataBounds.XMin, axisXMin)
                dataXMin = plotInfo.DataBounds.XMin
            End If

            ' The upper X bound mirrors this: it lowers the axis end to at most the bound and
            ' fixes the data end at it.
            If plotInfo.DataBounds.XMax <> -1.7E+308 Then
                axisXMax = SpecialFunctions.MinValue(plotInfo.DataBounds.XMax, axisXMax)
                dataXMax = plotInfo.DataBounds.XMax
            End If

            ' The lower Y bound works the same way, raising axisYMin and fixing dataYMin.
            If plotInfo.DataBounds.YMin <> -1.7E+308 Then
                axisYMin = SpecialFunctions.MaxValue(plotInfo.DataBounds.YMin, axisYMin)
                dataYMin = plotInfo.DataBounds.YMin
            End If

            ' boundYMin and boundYMax are copied even when they hold the no-bound value. The point
            ' loop tests for that value before clamping Lower and Upper with them.
            boundYMin = plotInfo.DataBounds.YMin

            If plotInfo.DataBounds.YMax <> -1.7E+308 Then
                axisYMax = SpecialFunctions.MinValue(plotInfo.DataBounds.YMax, axisYMax)
                dataYMax = plotInfo.DataBounds.YMax
            End If

            boundYMax = plotInfo.DataBounds.YMax

            CurveFitting.AdjustAxisRange(axisXMin, axisXMax, 1)
            CurveFitting.AdjustAxisRange(axisYMin, axisYMax, 1)

            ' The scale is the axis width divided by the data width. With data 0 to 50 and axis 0
            ' to 100, xScale = 2, and a point at X = 10 maps to (10 - 0) * 2 + 0 = 20. A
            ' zero-width data range makes the Double division yield Infinity or NaN instead of
            ' raising an error.
            xScale = (axisXMax - axisXMin) / (dataXMax - dataXMin)

            ' yScale is computed the same way and also scales Lower and Upper. With data 0 to 16
            ' and axis 0 to 8, yScale = 0.5, so a Lower of 4 becomes 2.
            yScale = (axisYMax - axisYMin) / (dataYMax - dataYMin)

            ' The points are remapped when a scale factor is not 1 or an axis start differs from
            ' its data start, so a range of equal width but a different start is still shifted.
            If xScale <> 1 Or yScale <> 1 Or axisXMin <> dataXMin Or axisYMin <> dataYMin Then

                For scaleLine = 0 To plotData.MaxDataIndex

                    For scaleGroup = 1 To plotData.LineData(scaleLine).NumGroups
                        With plotData.LineData(scaleLine).Groups(scaleGroup)
                            .XMinMax.Min = 1.7E+308
                            .XMinMax.Max = -1.7E+308
                            .YMinMax.Min = 1.7E+308
                            .YMinMax.Max = -1.7E+308

                            ' Points are read from 1 to NumDataPoints, so slot 0 of XYData is
                            ' never transformed.
                            For pointNo = 1 To .NumDataPoints
                                ' X values equal to -1.7E+308 are left as they are so that value
                                ' survives the mapping. The same test guards Y, Lower and Upper on
                                ' the following lines.
                                If Not .XYData(pointNo).X = -1.7E+308 Then .XYData(pointNo).X = (.XYData(pointNo).X - dataXMin) * xScale + axisXMin
                                If Not .XYData(pointNo).Y = -1.7E+308 Then .XYData(pointNo).Y = (.XYData(pointNo).Y - dataYMin) * yScale + axisYMin

                                ' Lower and Upper use the Y scale and origin, since they are Y
                                ' values of the same point.
                                If Not .XYData(pointNo).Lower = -1.7E+308 Then
                                    .XYData(pointNo).Lower = (.XYData(pointNo).Lower - dataYMin) * yScale + axisYMin
                                End If

                                If Not .XYData(pointNo).Upper = -1.7E+308 Then
                                    .XYData(pointNo).Upper = (.XYData(pointNo).Upper - dataYMin) * yScale + axisYMin
                                End If

                                ' X and Y are then clamped into the axis range. This clamp has no
                                ' test for -1.7E+308, so an X or Y still holding that value ends
                                ' at the axis start.
                                .XYData(pointNo).X = SpecialFunctions.MinValue(.XYData(pointNo).X, axisXMax)
                                .XYData(pointNo).X = SpecialFunctions.MaxValue(.XYData(pointNo).X, axisXMin)

                                .XYData(pointNo).Y = SpecialFunctions.MinValue(.XYData(pointNo).Y, axisYMax)
                                ' Y is clamped the same way. When DataBounds set YMin or YMax, the
                                ' axis range was already narrowed to them above, so Y also ends
                                ' within those bounds.
                                .XYData(pointNo).Y = SpecialFunctions.MaxValue(.XYData(pointNo).Y, axisYMin)

                                ' Taking the minimum against boundYMax needs no test for
                                ' -1.7E+308, because that value is already below any bound and
                                ' stays unchanged. Only Lower and Upper are limited here, not Y.
                                If Not boundYMax = -1.7E+308 Then
                                    .XYData(pointNo).Lower = SpecialFunctions.MinValue(.XYData(pointNo).Lower, boundYMax)
                                    .XYData(pointNo).Upper = SpecialFunctions.MinValue(.XYData(pointNo).Upper, boundYMax)
                                End If

                                ' A test is needed here: raising a Lower or Upper of -1.7E+308 to
                                ' boundYMin would turn an absent value into the bound.
                                If Not boundYMin = -1.7E+308 Then
                                    If Not .XYData(pointNo).Lower = -1.7E+308 Then .XYData(pointNo).Lower = SpecialFunctions.MaxValue(.XYData(pointNo).Lower, boundYMin)
                                    If Not .XYData(pointNo).Upper = -1.7E+308 Then .XYData(pointNo).Upper = SpecialFunctions.MaxValue(.XYData(pointNo).Upper, boundYMin)
                                End If

                                ' The group's X and Y ranges are rebuilt from the final clamped
                                ' values. Lower and Upper do not feed into them.
                                SpecialFunctions.UpdateMinMax(.XYData(pointNo).X, .XMinMax.Min, .XMinMax.Max)
                                SpecialFunctions.UpdateMinMax(.XYData(pointNo).Y, .YMinMax.Min, .YMinMax.Max)
                            Next pointNo
                        End With
                    Next scaleGroup
                Next scaleLine
            End If
        End If

    End Sub


End Module
End Namespace
