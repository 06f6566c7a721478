''' <summary>
''' The bar chart's bar-fill button opens the fill format dialog the way the plot opens it
''' (AxisHelper.ShowFillDialog3 with the chart's FillGroups and form type); the user drops group 1's
''' fill window, picks the 16th fill and presses OK, and group 1's bars take that fill while the other
''' groups keep theirs.
''' </summary>
Public Class FillFormatTests

    <Fact>
    Public Sub OkGivesTheBarChartsGroupTheChosenFill()
        Dim plot As ZENDEZO.BarChartFrm = OpenBarChart(ZENDEZO.Enums._ObjectFormatSource.Multiple)
        Dim group2 As Integer = AxisHelper.SelectFillFormat(2, plot.Chart.BarS.FillGroups).Fill.SolidColor.ToArgb()
        PickGroupOneFillAndPressOk(plot, False)

        ' The 16th fill of the start's fill table is solid -14746112 (&HFF20FF00: red 32, green 255, blue 0).
        Assert.Equal(-14746112, AxisHelper.SelectFillFormat(1, plot.Chart.BarS.FillGroups).Fill.SolidColor.ToArgb())
        Assert.Equal(group2, AxisHelper.SelectFillFormat(2, plot.Chart.BarS.FillGroups).Fill.SolidColor.ToArgb())
    End Sub

    ''' <summary>
    ''' A one-factor bar chart of the second kind starts with one base fill for every bar
    ''' (SingleBase); ticking "multiple fills" in the dialog switches the chart to a fill per group,
    ''' so group 1's pick shows on group 1's bars and group 0 keeps the base fill.
    ''' </summary>
    <Fact>
    Public Sub MultipleFillsOptionGivesEachGroupItsOwnFill()
        Dim plot As ZENDEZO.BarChartFrm = OpenBarChart(ZENDEZO.Enums._ObjectFormatSource.SingleBase)
        Dim base As Integer = AxisHelper.SelectFillFormat(1, plot.Chart.BarS.FillGroups).Fill.SolidColor.ToArgb()
        PickGroupOneFillAndPressOk(plot, True)

        Assert.Equal(ZENDEZO.Enums._ObjectFormatSource.Multiple, plot.Chart.BarS.FillGroups.FormatSource)
        Assert.Equal(-14746112, AxisHelper.SelectFillFormat(1, plot.Chart.BarS.FillGroups).Fill.SolidColor.ToArgb())
        Assert.Equal(base, AxisHelper.SelectFillFormat(0, plot.Chart.BarS.FillGroups).Fill.SolidColor.ToArgb())
    End Sub

    ''' <summary>
    ''' The dialog's change-all button opens the defaults window (AxisHelper.ShowFillDefaultsDialog):
    ''' the user ticks transparency, sets 40 and presses OK there, then OK in the fill dialog; every
    ''' group 1 to DefaultStartIndex of the bar chart takes 40 and group 0 keeps its own.
    ''' </summary>
    <Fact>
    Public Sub ChangeAllGivesEveryGroupTheTickedTransparency()
        Dim plot As ZENDEZO.BarChartFrm = OpenBarChart(ZENDEZO.Enums._ObjectFormatSource.Multiple)
        Dim group0 As Integer = plot.Chart.BarS.FillGroups.Group(0).Transparency
        Dim dialog As ZENDEZO.FillFormatFrm = AppHost.Forms.FillFormatFrm
        ' The defaults window is modal inside the dialog's button click, so a timer finds it once shown.
        Dim waitDefaults As New System.Windows.Forms.Timer With {.Interval = 20}
        AddHandler waitDefaults.Tick,
            Sub()
                Dim defaults As ZENDEZO.FillDefaultFrm = System.Windows.Forms.Application.OpenForms.OfType(Of ZENDEZO.FillDefaultFrm)().FirstOrDefault()
                If defaults Is Nothing OrElse Not defaults.Visible Then Return
                waitDefaults.Stop()
                defaults.Check_Transparency.Checked = True
                defaults.Spin_Transparency.Value = 40
                defaults.Btn_OK.PerformClick()
            End Sub
        AddHandler dialog.Shown,
            Sub()
                Do While dialog.UpdateTimer.Enabled
                    System.Windows.Forms.Application.DoEvents()
                Loop
                waitDefaults.Start()
                dialog.Btn_ChangeAll.PerformClick()
                dialog.Btn_OK.PerformClick()
            End Sub
        AxisHelper.ShowFillDialog3("", plot.Chart.BarS.FillGroups, plot.FormType)

        For Each g As Integer In {1, 50, GlobalSettings.DefaultStartIndex}
            Assert.Equal(40, AxisHelper.SelectFillFormat(g, plot.Chart.BarS.FillGroups).Transparency)
        Next
        Assert.Equal(group0, AxisHelper.SelectFillFormat(0, plot.Chart.BarS.FillGroups).Transparency)
    End Sub

    ''' <summary>The bar chart with the start's colours and fills and its bar fills as BarChartRenderer sets them.</summary>
    Private Shared Function OpenBarChart(ByVal source As ZENDEZO.Enums._ObjectFormatSource) As ZENDEZO.BarChartFrm
        GlobalSettings.DefaultMargin.Initialize(0)
        GlobalSettings.DefaultPadding.Reset()
        GlobalSettings.DefaultGraphicsStyle.Initialize()
        Dim plot As ZENDEZO.BarChartFrm = AppHost.Forms.BarChartFrm
        plot.FormType = ZENDEZO.Enums._FormType.BarChartFrm1
        plot.Chart.BarS.FillGroups.Initialize(ZENDEZO.Enums._ObjectNumType.Group, source, System.Drawing.Color.Yellow, 0)
        Return plot
    End Function

    ''' <summary>The plot's fill button (ShowFillDialog3); in the dialog group 1's pick of fill 16, then OK.</summary>
    Private Shared Sub PickGroupOneFillAndPressOk(ByVal plot As ZENDEZO.BarChartFrm, ByVal tickMultiple As Boolean)
        Dim dialog As ZENDEZO.FillFormatFrm = AppHost.Forms.FillFormatFrm
        AddHandler dialog.Shown,
            Sub()
                ' The load starts a 10 ms timer; its tick connects the group buttons.
                Do While dialog.UpdateTimer.Enabled
                    System.Windows.Forms.Application.DoEvents()
                Loop
                If tickMultiple Then dialog.Radio_MultipleFills.Checked = True
                ' Group 1's button is FormatSplitButton02 (CreateSplitButtons).
                dialog.FormatSplitButton02.ShowWindow()
                dialog.FormatSplitButton02.DDWT.Controls.OfType(Of System.Windows.Forms.Button)().First(Function(b) Equals(b.Tag, 16)).PerformClick()
                dialog.Btn_OK.PerformClick()
            End Sub
        AxisHelper.ShowFillDialog3("", plot.Chart.BarS.FillGroups, plot.FormType)
    End Sub

End Class
