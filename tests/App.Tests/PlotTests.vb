''' <summary>
''' The histogram (procedure 78, PlotPanelBuilder): a column typed into the data window is read by
''' the procedure's own variable step and binned by the histogram's renderer (HistogramAxis.Render,
''' as the histogram window runs it), which sets the bars and the ranges of both axes.
''' </summary>
Public Class PlotTests

    <Fact>
    Public Sub HistogramPutsOneBarOnEachValueAndRangesTheAxesToThem()
        ' What the start sets: the data window's columns and sheets.
        GlobalSettings.FirstRowIndex = 10
        Dim grid As ZENDEZO.GrdFrm = AppHost.Forms.GetGrdForm()
        grid.WorkBooks_Init()
        grid.Sheet.ClearRange(0, 0, grid.Sheet.RowCount, grid.Sheet.ColumnCount, True)
        Dim typed() As Double = {1, 2, 2, 3, 3, 3, 4, 4, 5}
        For row As Integer = 0 To typed.Length - 1
            grid.Sheet.SetValue(row, 0, typed(row))
        Next

        ' Procedure 78's panel names column 1 in slot 1; PlotEachVariable hands each variable's
        ' values (1..count) to the plot step.
        Dim panelObjs(10) As Reporting2.PanelObjType
        For slot As Integer = 0 To 10
            panelObjs(slot).V = New Object() {0}
        Next
        panelObjs(1).V(0) = "1"
        Dim histo As HistogramAxis.HistogramType = Nothing
        BoxPlotBuilder5.PlotEachVariable(panelObjs, Sub(factor, values, count, label, mode) histo = RenderHistogram(values, count))

        ' Five distinct values (no more than the default 10) give one bar each, from the value
        ' less 0.5 to the value plus 0.5. Heights are percents of the 9 values (the default
        ' scale): 1/9, 2/9, 3/9, 2/9, 1/9 = 11.11, 22.22, 33.33, 22.22, 11.11.
        With histo.HistoParameters
            Assert.Equal(5, .NumBins)
            Dim heights() As Double = {11.1111, 22.2222, 33.3333, 22.2222, 11.1111}
            For bar As Integer = 1 To 5
                Assert.Equal(bar - 0.5, .Bins(0, bar).Lower, 10)
                Assert.Equal(bar + 0.5, .Bins(0, bar).Upper, 10)
                Assert.Equal(heights(bar - 1), .Bins(0, bar).Count, 4)
            Next
        End With
        ' The x axis spans the bars, 0.5 to 5.5; the y axis runs from 0 to the first tick at or
        ' above the tallest bar's 33.33 % (33.33 over 5 divisions is 6.67, whose nice step is 10),
        ' so 40.
        Assert.Equal(0.5, histo.Axis(3).Ref.Minimum, 10)
        Assert.Equal(5.5, histo.Axis(3).Ref.Maximum, 10)
        Assert.Equal(0.0, histo.Axis(0).Ref.Minimum, 10)
        Assert.Equal(40.0, histo.Axis(0).Ref.Maximum, 10)
    End Sub

    <Fact>
    Public Sub HistogramOfManyValuesTakesTheBarWidthWhoseCountIsNearestTheRuleOfThumb()
        ' 0, 10, ..., 100: 11 distinct values, more than 10, so the bars are intervals. For n = 11
        ' the wanted count is the larger of Sturges' Int(Log2(11)) + 1 = 4 and Int(5 Ln(11)) = 11.
        ' Widths 1, 2, 4 and 5, each scaled by tens until the range 100 holds at most 20 bars,
        ' become 10, 20, 40 and 5 and give 10, 5, 3 and 20 bars: 10 bars of width 10 are nearest.
        ' A value on a shared edge counts in the lower bar, so bar 1 (0 to 10) holds 0 and 10,
        ' 2 of 11 = 18.18 %, and each other bar one value, 9.09 %; the y axis ends at 20.
        Dim data() As Double = {0, 0, 10, 20, 30, 40, 50, 60, 70, 80, 90, 100}
        Dim histo As HistogramAxis.HistogramType = RenderHistogram(data, 11)
        With histo.HistoParameters
            Assert.Equal(10, .NumBins)
            For bar As Integer = 1 To 10
                Assert.Equal(10.0 * (bar - 1), .Bins(0, bar).Lower, 10)
                Assert.Equal(10.0 * bar, .Bins(0, bar).Upper, 10)
                Assert.Equal(If(bar = 1, 18.1818, 9.0909), .Bins(0, bar).Count, 4)
            Next
        End With
        Assert.Equal(0.0, histo.Axis(3).Ref.Minimum, 10)
        Assert.Equal(100.0, histo.Axis(3).Ref.Maximum, 10)
        Assert.Equal(20.0, histo.Axis(0).Ref.Maximum, 10)
    End Sub

    ''' <summary>
    ''' The histogram of data(1..count), loaded as PlotRenderer2.ShowHistogram loads the plot
    ''' input (one group, X the value) and drawn by HistogramAxis.Render into a new metafile. Under
    ''' the blank string store the histogram's defaults stop at the axes' number format (StrDup of
    ''' an empty store string), after the bin settings; the render stops at the same step when it
    ''' formats the tick labels, after the bars and the axis ranges are set.
    ''' </summary>
    Private Shared Function RenderHistogram(ByVal data() As Double, ByVal count As Integer) As HistogramAxis.HistogramType
        Values.NumberFormat = Globalization.CultureInfo.CurrentCulture.NumberFormat
        Dim plotIn As LegendStructures.ScatterPlotInType
        plotIn.ScatterParms.NumRows = count
        plotIn.ScatterParms.NumGroups = 1
        ReDim plotIn.ScatterParms.GroupName(1)
        ReDim plotIn.XYData(count)
        For row As Integer = 1 To count
            plotIn.XYData(row).Group = 1
            plotIn.XYData(row).X = data(row)
        Next
        plotIn.ScatterParms.MetaFileName = PathHelper.GetNextMetafileName("histo", ".emf")
        Dim histo As New HistogramAxis.HistogramType
        Try
            histo.LoadFromText("")
        Catch ex As ArgumentException
        End Try
        Try
            HistogramAxis.Render(plotIn, histo, New System.ComponentModel.BackgroundWorker)
        Catch ex As ArgumentException
        End Try
        Return histo
    End Function

End Class
