''' <summary>
''' The histogram (procedure 78, PlotPanelBuilder): a column typed into the data window is read by
''' the procedure's own variable step and binned by the histogram's renderer (HistogramAxis.Render,
''' as the histogram window runs it), which sets the bars and the ranges of both axes.
''' </summary>
Public Class PlotTests

    <Fact>
    Public Sub HistogramPutsOneBarOnEachValueAndRangesTheAxesToThem()
        ' What the start sets: the data window's columns and sheets, the number format.
        Values.NumberFormat = Globalization.CultureInfo.CurrentCulture.NumberFormat
        GlobalSettings.FirstRowIndex = 10
        Dim grid As ZENDEZO.GrdFrm = AppHost.Forms.GetGrdForm()
        grid.WorkBooks_Init()
        grid.Sheet.ClearRange(0, 0, grid.Sheet.RowCount, grid.Sheet.ColumnCount, True)
        Dim typed() As Double = {1, 2, 2, 3, 3, 3, 4, 4, 5}
        For row As Integer = 0 To typed.Length - 1
            grid.Sheet.SetValue(row, 0, typed(row))
        Next

        ' Procedure 78's panel names column 1 in slot 1; PlotEachVariable hands each variable's
        ' values to the plot step, which loads them as ShowHistogram does: one group, X = value.
        Dim panelObjs(10) As Reporting2.PanelObjType
        For slot As Integer = 0 To 10
            panelObjs(slot).V = New Object() {0}
        Next
        panelObjs(1).V(0) = "1"
        Dim plotIn As LegendStructures.ScatterPlotInType
        BoxPlotBuilder5.PlotEachVariable(panelObjs,
            Sub(factor, values, count, label, mode)
                plotIn.ScatterParms.NumRows = count
                plotIn.ScatterParms.NumGroups = 1
                ReDim plotIn.ScatterParms.GroupName(1)
                ReDim plotIn.XYData(count)
                For row As Integer = 1 To count
                    plotIn.XYData(row).Group = 1
                    plotIn.XYData(row).X = values(row)
                Next
            End Sub)
        plotIn.ScatterParms.MetaFileName = PathHelper.GetNextMetafileName("histo", ".emf")

        ' Under the blank string store the histogram's defaults stop at the axes' number format
        ' (StrDup of an empty store string), after the bin settings; the render stops at the same
        ' step when it formats the tick labels, after the bins and the axis ranges are set.
        Dim histo As New HistogramAxis.HistogramType
        Try
            histo.LoadFromText("")
        Catch ex As ArgumentException
        End Try
        Try
            HistogramAxis.Render(plotIn, histo, New System.ComponentModel.BackgroundWorker)
        Catch ex As ArgumentException
        End Try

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
        ' The x axis spans the bars, 0.5 to 5.5; the y axis runs from 0 to the first tick of step
        ' 10 at or above the tallest bar's 33.33 % (33.33 over 5 divisions is 6.67, whose nice
        ' step is 10), so 40.
        Assert.Equal(0.5, histo.Axis(3).Ref.Minimum, 10)
        Assert.Equal(5.5, histo.Axis(3).Ref.Maximum, 10)
        Assert.Equal(0.0, histo.Axis(0).Ref.Minimum, 10)
        Assert.Equal(40.0, histo.Axis(0).Ref.Maximum, 10)
    End Sub

End Class
