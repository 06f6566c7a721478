''' <summary>
''' The pie chart (procedure 89, PieChartDataBuilder): the pie of a variable's values is rendered by
''' PieChartDrawing.RenderPieChart, whose layout step (ChartRenderer2.LayoutPieChart) places the
''' pie's data area on the page: in from the margins by the longest switched-on tick mark of each
''' axis and by the room its tick labels take, turned as the user turned them.
''' </summary>
Public Class GeometryChartTests

    <Fact>
    Public Sub PieChartLayoutPlacesTheDataAreaInsideTheMarginsTickMarksAndTurnedTickLabels()
        ProcedureRun.SetPlotDefaults()

        ' The pie input as PieChartDataBuilder loads it: one slice a row, values 1, 2 and 3.
        Dim pieIn As New LegendStructures.PieChartInType
        pieIn.XYData = New LegendStructures.PieArrayType(3) {}
        With pieIn.SpInParms
            .NumGroups = 3 : .NumGrp1s = 3 : .NumGrp2s = 1
            ReDim .GroupName(3) : ReDim .Grp1Name(3)
            For row As Integer = 1 To 3
                .GroupName(row) = CStr(row) : .Grp1Name(row) = CStr(row)
                pieIn.XYData(row).Group = row : pieIn.XYData(row).X = row : pieIn.XYData(row).Y = row
            Next
            .NumRows = 3
            ' The job names its file from the (blank) string store; a real file name stands in.
            .MetaFileName = PathHelper.GetNextMetafileName("pie", ".emf")
        End With

        ' Under the blank string store the pie's defaults stop at the legend labels' number format
        ' (StrDup of an empty store string), after the page, margin, slice and legend settings; the
        ' render stops at the same format when it lays out the legend labels, after the axis
        ' ranges and the legend.
        Dim pie As LegendStructures.PieChartType
        Try
            pie.SetDefaults()
        Catch ex As ArgumentException
        End Try
        ' In the pie dialog the user switches on the left axis's major tick marks, 6 long, and
        ' leaves its minor ones, set 8 long, switched off.
        pie.Axis(0).TickMajor.Active = 1
        pie.Axis(0).TickMajor.Length = 6
        pie.Axis(0).TickMinor.Active = 0
        pie.Axis(0).TickMinor.Length = 8
        Try
            PieChartDrawing.RenderPieChart(pieIn, pie, New System.ComponentModel.BackgroundWorker())
        Catch ex As ArgumentException
        End Try

        ' The render's next steps, as RenderPieChart runs them after the legend labels.
        Using bmp As New Bitmap(700, 600), g As Graphics = Graphics.FromImage(bmp)
            LegendLayout.FitLegendLayout(pie.PlotData.DataWidth, pie.PlotData.DataHeight, pie.Legend)
            ChartRenderer2.LayoutPieChart(pie, g)
        End Using

        ' Left: the left margin 12 plus the room of the longest tick mark that is on: the major
        ' ticks' 6, as the 8-long minor ticks are off (no left title, legend or axis line), 18.
        ' Right: 18 plus the data width 600. The data area is the default 500 high.
        Assert.Equal(18, pie.Meta.AxisLoc(0))
        Assert.Equal(618, pie.Meta.AxisLoc(1))
        Assert.Equal(500, pie.Meta.AxisLoc(3) - pie.Meta.AxisLoc(2))

        ' The left tick labels switched on and turned 30 degrees take the room of their turned
        ' box, width times Cos(30) plus half the height times Sin(30). With the widest label
        ' measured 40 by 10 (the measuring step itself stops at the labels' number format), that
        ' is 34.64 + 2.5 = 37.14: the left edge goes to 12 + 37.14 = 49 (kept whole), plus the
        ' label margins (0) and the 6-long ticks, 55.
        With pie.Axis(0).Ref
            .Active = 1
            .Label.Rotation(.Label.LayType) = 30
            .LabWidth = 40
            .LabHeight = 10
        End With
        Using bmp As New Bitmap(700, 600), g As Graphics = Graphics.FromImage(bmp)
            ChartRenderer2.LayoutPieChart(pie, g)
        End Using
        Assert.Equal(55, pie.Meta.AxisLoc(0))
        Assert.Equal(655, pie.Meta.AxisLoc(1))
    End Sub

    <Fact>
    Public Sub MosaicRegionNarrowerThanTwoGapsStaysInOrderInsideItsEnds()
        ' The mosaic plot splits each region (MosaicPlotting) with LegendDrawing.ComputeSpacedRange,
        ' taking the gap off both sides. A region 15 wide (100 to 115) with a gap of 10 has too
        ' little room: the gap is lowered in steps of 1 to 7, below half the length, leaving 107 to
        ' 108 around the centre 107.5.
        Dim newMin, newMax As Integer
        LegendDrawing.ComputeSpacedRange(15, 100, 115, 2, 10D, newMin, newMax)
        Assert.Equal(107, newMin)
        Assert.Equal(108, newMax)
    End Sub

End Class
