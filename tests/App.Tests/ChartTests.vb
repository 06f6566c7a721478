''' <summary>
''' The 3D bar chart (BarChart3DFrm): the program's series step puts the bars into the form's chart
''' control, and the control's picture shows each bar in its group colour at its height.
''' </summary>
Public Class ChartTests

    <Fact>
    Public Sub BarChart3DPaintsOneBarPerRowAtItsHeight()
        Dim frm As ZENDEZO.BarChart3DFrm = OpenBarChart(ZENDEZO.Enums._FormType.BarChart3DFrm1)
        frm.BoxPlotData.SPL.NumRows = 3
        ReDim frm.BoxPlotData.XYData(3)
        frm.BoxPlotData.XYData(1).Y = 2 : frm.BoxPlotData.XYData(2).Y = 5 : frm.BoxPlotData.XYData(3).Y = 3

        ChartBuilder.BuildBoxPlotSeries(frm.BoxPlotData, frm.Chart, frm.ChartControl.Charts(0))

        Assert.Equal(New Double() {2, 5, 3}, frm.ChartControl.Charts(0).Series(0).Values)
        ' Each row's bar is filled in its group colour, from the origin 0 up to its value, rows left
        ' to right: heights 2 : 5 : 3, so bar 1 is 2/5 = 0.4 and bar 3 is 3/5 = 0.6 of bar 2.
        Dim bars() As Rectangle = PaintedBars(frm, 3)
        Assert.True(bars(1).Left < bars(2).Left AndAlso bars(2).Left < bars(3).Left)
        Assert.InRange(bars(1).Bottom - bars(2).Bottom, -2, 2)
        Assert.InRange(bars(3).Bottom - bars(2).Bottom, -2, 2)
        Assert.InRange(bars(1).Height / bars(2).Height, 0.37, 0.43)
        Assert.InRange(bars(3).Height / bars(2).Height, 0.57, 0.63)
    End Sub

    <Fact>
    Public Sub BarChart3DWithTwoFactorsStacksTheSecondLevelOnTheFirst()
        Dim frm As ZENDEZO.BarChart3DFrm = OpenBarChart(ZENDEZO.Enums._FormType.BarChart3DFrm2)
        frm.Chart.BarS.Stack = 2
        frm.BoxPlotData.SPL.NumRows = 2
        frm.BoxPlotData.SPL.NumGrp2s = 2
        ReDim frm.BoxPlotData.XYData(2)
        frm.BoxPlotData.XYData(1).Y = 2 : frm.BoxPlotData.XYData(1).Grp2 = 1
        frm.BoxPlotData.XYData(2).Y = 5 : frm.BoxPlotData.XYData(2).Grp2 = 2

        ChartBuilder.BuildGroupedBoxPlotSeries(frm.BoxPlotData, frm.Chart, frm.ChartControl.Charts(0))

        ' One series per second-factor level; stacked, the level-2 bar (5) starts where the level-1
        ' bar (2) ends, so it is 5/2 = 2.5 times as tall and the column reaches 7.
        Dim bars() As Rectangle = PaintedBars(frm, 2)
        Assert.InRange(bars(1).Top - bars(2).Bottom, 0, 4)
        Assert.InRange(bars(2).Height / bars(1).Height, 2.35, 2.65)
    End Sub

    <Fact>
    Public Sub BarChart3DCategoryAxisSpansTheGroupsOfTheRows()
        Dim frm As ZENDEZO.BarChart3DFrm = BuildRanges({-1, 0, 1})

        ' Groups 1 to 3 with one factor are padded by one group either side: 0 to 4.
        Assert.Equal(0.0, frm.Chart.Axis(2).Ref.DataMin)
        Assert.Equal(4.0, frm.Chart.Axis(2).Ref.DataMax)
    End Sub

    <Fact>
    Public Sub BarChart3DValueAxisReachesDownToANegativeBar()
        Dim frm As ZENDEZO.BarChart3DFrm = BuildRanges({2, -3, 4})

        ' The data range is rescaled from the bars; the bar of -3 keeps the value axis below 0.
        Assert.True(frm.Chart.Axis(0).Ref.DataMin <= -3.0, "value axis starts at " & frm.Chart.Axis(0).Ref.DataMin)
    End Sub

    ''' <summary>The bar chart form with the defaults of a plot that has no saved settings.</summary>
    Private Shared Function OpenBarChart(ByVal formType As ZENDEZO.Enums._FormType) As ZENDEZO.BarChart3DFrm
        ProcedureRun.SetPlotDefaults()
        Dim frm As ZENDEZO.BarChart3DFrm = AppHost.Forms.BarChart3DFrm
        frm.Chart.PlotType = BarChartRenderer.PlotKind.First
        ' Under the blank string store the defaults stop at the axis number formats (StrDup of an
        ' empty store string), after the bar settings that the series step reads.
        Try
            frm.Chart.LoadFromString(formType, "")
        Catch ex As ArgumentException
        End Try
        frm.BoxPlotData = New LegendDrawing.BoxPlotInStructure
        ReDim frm.BoxPlotData.SPL.GroupName(3)
        frm.ChartControl.Size = New Size(400, 300)
        Return frm
    End Function

    ''' <summary>
    ''' A bar chart of three rows in groups 1 to 3 with the bar values y, through the program's build
    ''' step (BarChart3DBuilder.Build) up to the axis ranges it sets; under the blank string store it
    ''' stops after them, at the label fonts or grid styles the defaults leave unset.
    ''' </summary>
    Private Shared Function BuildRanges(ByVal y() As Double) As ZENDEZO.BarChart3DFrm
        Dim frm As ZENDEZO.BarChart3DFrm = OpenBarChart(ZENDEZO.Enums._FormType.BarChart3DFrm1)
        frm.BoxPlotData.SPL.NumRows = 3
        frm.BoxPlotData.SPL.NumGrp1s = 3
        ReDim frm.BoxPlotData.SPL.Grp1Name(3)
        ReDim frm.BoxPlotData.XYData(3)
        For row As Integer = 1 To 3
            frm.BoxPlotData.XYData(row).Grp1 = row : frm.BoxPlotData.XYData(row).Y = y(row - 1)
        Next
        Try
            BarChart3DBuilder.Build(frm.BoxPlotData, frm.Chart, frm.ChartControl)
        Catch ex As NullReferenceException
        Catch ex As ArgumentException
        End Try
        Return frm
    End Function

    ''' <summary>Where the chart control paints the fill colour of each group 1 to count.</summary>
    Private Shared Function PaintedBars(ByVal frm As ZENDEZO.BarChart3DFrm, ByVal count As Integer) As Rectangle()
        Dim bars(count) As Rectangle
        Using bmp As New Bitmap(400, 300)
            frm.ChartControl.DrawToBitmap(bmp, New Rectangle(0, 0, 400, 300))
            For group As Integer = 1 To count
                Dim fill As Integer = AxisHelper.SelectFillFormat(group, frm.Chart.BarS.FillGroups).Fill.SolidColor.ToArgb()
                Dim left As Integer = 400, top As Integer = 300, right As Integer = -1, bottom As Integer = -1
                For x As Integer = 0 To 399
                    For y As Integer = 0 To 299
                        If bmp.GetPixel(x, y).ToArgb() = fill Then
                            left = Math.Min(left, x) : top = Math.Min(top, y)
                            right = Math.Max(right, x) : bottom = Math.Max(bottom, y)
                        End If
                    Next
                Next
                Assert.True(bottom >= 0, "no pixel of group " & group)
                bars(group) = Rectangle.FromLTRB(left, top, right, bottom)
            Next
        End Using
        Return bars
    End Function

End Class
