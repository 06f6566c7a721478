Imports System.Drawing

''' <summary>
''' The 3D bar chart (BarChart3DFrm, one factor, bars): the program's series step puts one bar per
''' row into the form's chart control, and the control's picture shows each bar at its height.
''' </summary>
Public Class ChartTests

    <Fact>
    Public Sub BarChart3DPaintsOneBarPerRowAtItsHeight()
        ' What the start sets before any plot: number format, default colours, fills, lines, symbols.
        Values.NumberFormat = Globalization.CultureInfo.CurrentCulture.NumberFormat
        GlobalSettings.DefaultMargin.Initialize(0)
        GlobalSettings.DefaultPadding.Reset()
        GlobalSettings.TitleAlignment.ResetLines()
        GlobalSettings.PageDimension.FillSymbols()
        Dim frm As ZENDEZO.BarChart3DFrm = AppHost.Forms.BarChart3DFrm
        frm.Chart.PlotType = BarChartRenderer.PlotKind.First
        ' No saved settings: the one-factor bar defaults. Under the blank string store they stop
        ' at the axis number formats (StrDup of an empty store string), after the bar settings.
        Try
            frm.Chart.LoadFromString(ZENDEZO.Enums._FormType.BarChart3DFrm1, "")
        Catch ex As ArgumentException
        End Try
        frm.BoxPlotData.SPL.NumRows = 3
        ReDim frm.BoxPlotData.SPL.GroupName(3)
        ReDim frm.BoxPlotData.XYData(3)
        frm.BoxPlotData.XYData(1).Y = 2 : frm.BoxPlotData.XYData(2).Y = 5 : frm.BoxPlotData.XYData(3).Y = 3
        Dim control As Nevron.Chart.WinForm.NChartControl = frm.ChartControl
        control.Size = New Size(400, 300)

        ChartBuilder.BuildBoxPlotSeries(frm.BoxPlotData, frm.Chart, control.Charts(0))

        Assert.Equal(New Double() {2, 5, 3}, control.Charts(0).Series(0).Values)
        ' Each row's bar is filled in its group colour, from the origin 0 up to its value, rows left
        ' to right: heights 2 : 5 : 3, so bar 1 is 2/5 = 0.4 and bar 3 is 3/5 = 0.6 of bar 2.
        Dim left(3), top(3), bottom(3) As Integer
        Using bmp As New Bitmap(400, 300)
            control.DrawToBitmap(bmp, New Rectangle(0, 0, 400, 300))
            For row As Integer = 1 To 3
                Dim fill As Integer = AxisHelper.SelectFillFormat(row, frm.Chart.BarS.FillGroups).Fill.SolidColor.ToArgb()
                left(row) = Integer.MaxValue : top(row) = Integer.MaxValue : bottom(row) = -1
                For x As Integer = 0 To 399
                    For y As Integer = 0 To 299
                        If bmp.GetPixel(x, y).ToArgb() = fill Then
                            left(row) = Math.Min(left(row), x)
                            top(row) = Math.Min(top(row), y)
                            bottom(row) = Math.Max(bottom(row), y)
                        End If
                    Next
                Next
                Assert.True(bottom(row) >= 0, "no pixel of bar " & row)
            Next
        End Using
        Assert.True(left(1) < left(2) AndAlso left(2) < left(3))
        Assert.InRange(bottom(1) - bottom(2), -2, 2)
        Assert.InRange(bottom(3) - bottom(2), -2, 2)
        Dim tallest As Double = bottom(2) - top(2)
        Assert.InRange((bottom(1) - top(1)) / tallest, 0.37, 0.43)
        Assert.InRange((bottom(3) - top(3)) / tallest, 0.57, 0.63)
    End Sub

End Class
