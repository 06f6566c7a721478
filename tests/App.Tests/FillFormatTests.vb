''' <summary>
''' The bar chart's bar-fill button opens the fill format dialog the way the plot opens it
''' (AxisHelper.ShowFillDialog3 with the chart's FillGroups and form type); the user drops group 1's
''' fill window, picks the 16th fill and presses OK, and group 1's bars take that fill while the other
''' groups keep theirs.
''' </summary>
Public Class FillFormatTests

    <Fact>
    Public Sub OkGivesTheBarChartsGroupTheChosenFill()
        ' What the start sets before any plot: default colours and fills, the fill table.
        GlobalSettings.DefaultMargin.Initialize(0)
        GlobalSettings.DefaultPadding.Reset()
        GlobalSettings.DefaultGraphicsStyle.Initialize()
        Dim plot As ZENDEZO.BarChartFrm = AppHost.Forms.BarChartFrm
        plot.FormType = ZENDEZO.Enums._FormType.BarChartFrm1
        plot.Chart.BarS.FillGroups.Initialize(ZENDEZO.Enums._ObjectNumType.Group, ZENDEZO.Enums._ObjectFormatSource.Multiple, System.Drawing.Color.Red, 0)
        Dim group2 As Integer = AxisHelper.SelectFillFormat(2, plot.Chart.BarS.FillGroups).Fill.SolidColor.ToArgb()
        Dim dialog As ZENDEZO.FillFormatFrm = AppHost.Forms.FillFormatFrm
        AddHandler dialog.Shown,
            Sub()
                ' The load starts a 10 ms timer; its tick connects the group buttons.
                Do While dialog.UpdateTimer.Enabled
                    System.Windows.Forms.Application.DoEvents()
                Loop
                ' Group 1's button is FormatSplitButton02 (CreateSplitButtons).
                dialog.FormatSplitButton02.ShowWindow()
                dialog.FormatSplitButton02.DDWT.Controls.OfType(Of System.Windows.Forms.Button)().First(Function(b) Equals(b.Tag, 16)).PerformClick()
                dialog.Btn_OK.PerformClick()
            End Sub
        AxisHelper.ShowFillDialog3("", plot.Chart.BarS.FillGroups, plot.FormType)

        ' The 16th fill of the start's fill table is solid -14746112 (&HFF20FF00: red 32, green 255, blue 0).
        Assert.Equal(-14746112, AxisHelper.SelectFillFormat(1, plot.Chart.BarS.FillGroups).Fill.SolidColor.ToArgb())
        Assert.Equal(group2, AxisHelper.SelectFillFormat(2, plot.Chart.BarS.FillGroups).Fill.SolidColor.ToArgb())
    End Sub

End Class
