''' <summary>
''' The plot windows' controls, joined to their handlers as the program's designer joins them:
''' the odds ratio calculator (OddsRatioFrm) works out what is not entered as the user types, picks
''' a case or asks for the example values; each plot window's options-panel button lights up under
''' the mouse, and pressing it (or Space on it) folds the options panel away and back; the detach
''' button opens the plot's display window; the actual-size box unscales the picture; letting go
''' of a dragged 3D chart shows its angles in the orientation boxes, and the display window's spin
''' turns the view each tick; the double dendrogram's custom gradient range opens its limits.
''' </summary>
Public Class PlotWindowTests

    <Fact>
    Public Sub OddsRatioCalculatorSolvesForWhatIsNotEntered()
        Dim frm As New ZENDEZO.OddsRatioFrm
        Try
            ' Load shows the first example: p1 = 0.5 and p2 = 0.6 give odds 1 and 1.5, so the odds
            ' ratio is 1.5.
            frm.Show()
            Assert.Equal(1.5, Number(frm.TextBoxNC13), 10)
            Assert.Equal(1.0, Number(frm.TextBoxNC20), 10)
            Assert.Equal(1.5, Number(frm.TextBoxNC19), 10)

            ' p2 = 0.75 has odds 3, so the odds ratio becomes 3.
            frm.TextBoxNC14.Text = "0.75"
            Assert.Equal(3.0, Number(frm.TextBoxNC13), 10)

            ' Solving for p2 instead carries p1 = 0.5 and OR = 3 into the input boxes and works
            ' back to p2 = 3 * 0.5 / (1 - 0.5 + 3 * 0.5) = 0.75.
            frm.RadioButtonNC16.Checked = True
            Assert.Equal(0.5, Number(frm.TextBoxNC15), 10)
            Assert.Equal(3.0, Number(frm.TextBoxNC14), 10)
            Assert.Equal(0.75, Number(frm.TextBoxNC13), 10)

            ' The example button puts back p1 = 0.5 and OR = 1.5 for this case: p2 = 0.6.
            frm.CalculateButton.PerformClick()
            Assert.Equal("0.5", frm.TextBoxNC15.Text)
            Assert.Equal("1.5", frm.TextBoxNC14.Text)
            Assert.Equal(0.6, Number(frm.TextBoxNC13), 10)
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub OddsRatioConversionsFollowTheEnteredPairAndTheChosenCase()
        Dim frm As New ZENDEZO.OddsRatioFrm
        Try
            ' From p1 = 0.5 and p2 = 0.6: difference 0.1, relative risk 1.2, odds ratio 1.5 and its
            ' log.
            frm.Show()
            Assert.Equal(0.1, Number(frm.TextBoxNC42), 10)
            Assert.Equal(1.2, Number(frm.TextBoxNC41), 10)
            Assert.Equal(1.5, Number(frm.TextBoxNC38), 10)
            Assert.Equal(Math.Log(1.5), Number(frm.ResultTextBox), 10)

            ' p2 = 0.75: difference 0.25, relative risk 1.5, odds ratio 3.
            frm.SecondTextBox.Text = "0.75"
            Assert.Equal(0.25, Number(frm.TextBoxNC42), 10)
            Assert.Equal(1.5, Number(frm.TextBoxNC41), 10)
            Assert.Equal(3.0, Number(frm.TextBoxNC38), 10)

            ' The case "p2 and relative risk" carries the pair over (0.75 and 1.5) and works back
            ' to p1 = 0.5.
            frm.EighthRadioButton.Checked = True
            Assert.Equal(0.75, Number(frm.FirstTextBox), 10)
            Assert.Equal(1.5, Number(frm.SecondTextBox), 10)
            Assert.Equal(0.5, Number(frm.TextBoxNC42), 10)

            ' On its page, the example button gives p2 = 0.6 and relative risk 1.2, so p1 = 0.5
            ' again and the difference 0.1.
            frm.TabControlNC07.SelectedTab = frm.TabPage09
            frm.ResetButton.PerformClick()
            Assert.Equal(0.6, Number(frm.FirstTextBox), 10)
            Assert.Equal(0.5, Number(frm.TextBoxNC42), 10)
            Assert.Equal(0.1, Number(frm.TextBoxNC41), 10)
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub OptionsPanelButtonLightsUnderTheMouseAndFoldsThePanel()
        Dim light As Integer = Color.FromArgb(82, 129, 188).ToArgb()
        Dim dark As Integer = Color.FromArgb(48, 82, 124).ToArgb()
        Dim histogram As New ZENDEZO.HistogramFrm, scatterError As New ZENDEZO.ScatterPlotErrorFrm
        Dim barChart As New ZENDEZO.BarChartFrm, dblDendro As New ZENDEZO.DblDendroFrm
        Dim pie As New ZENDEZO.PieChartFrm, cfPlot As New ZENDEZO.CFPlotFrm
        Dim scatter3D As New ZENDEZO.ScatterPlot3DFrm, pareto As New ZENDEZO.ParetoFrm
        Dim rose As New ZENDEZO.RosePlotFrm, dendro As New ZENDEZO.DendroFrm
        Dim violin As New ZENDEZO.ViolinPlotFrm, scatter As New ZENDEZO.ScatterPlotFrm1
        Dim kmPlot As New ZENDEZO.KMPlotFrm, deming As New ZENDEZO.DemingRegPlotFrm
        Dim boxPlot As New ZENDEZO.BoxPlotFrm
        Dim forms() As Windows.Forms.Form = {histogram, scatterError, barChart, dblDendro, pie, cfPlot, scatter3D, pareto, rose, dendro, violin, scatter, kmPlot, deming, boxPlot}
        Dim width As Integer = GlobalSettings.PlotWidth
        Try
            ' The button each window's code styles and folds the panel with.
            Dim buttons() As Windows.Forms.Button = {histogram.PrimaryButton, scatterError.Button023, barChart.SaveButton, dblDendro.ActionButton, pie.ButtonSecond, cfPlot.ActionButton2, scatter3D.ResetButton, pareto.HelpButton, rose.OkButton, dendro.btnMax, violin.RunButton, scatter.ButtonNC2, kmPlot.ApplyButton, deming.Button32, boxPlot.RunButton}
            For Each button As Windows.Forms.Button In buttons
                Raise(button, "OnMouseEnter", EventArgs.Empty)
                Assert.Equal(light, button.ForeColor.ToArgb())
                Raise(button, "OnMouseLeave", EventArgs.Empty)
                Assert.Equal(dark, button.ForeColor.ToArgb())
            Next

            ' In the pie chart window a left press folds the options panel (PlotWidth 0), Space
            ' on the button opens it again.
            GlobalSettings.PlotWidth = 1
            Raise(pie.ButtonSecond, "OnMouseDown", New Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
            Assert.True(pie.SplitContainerFirst.Panel1Collapsed)
            Assert.Equal(0, GlobalSettings.PlotWidth)
            Raise(pie.ButtonSecond, "OnKeyDown", New Windows.Forms.KeyEventArgs(Windows.Forms.Keys.Space))
            Assert.False(pie.SplitContainerFirst.Panel1Collapsed)
            Assert.Equal(1, GlobalSettings.PlotWidth)
        Finally
            GlobalSettings.PlotWidth = width
            For Each frm As Windows.Forms.Form In forms
                frm.Dispose()
            Next
        End Try
    End Sub

    <Fact>
    Public Sub DetachButtonOpensThePlotsDisplayWindow()
        Dim height As Integer = GlobalSettings.PlotHeight
        Dim display As ZENDEZO.MetaDisplayFrm = AppHost.Forms.GetMetaDisplayForm()
        Dim scatterError As New ZENDEZO.ScatterPlotErrorFrm, dblDendro As New ZENDEZO.DblDendroFrm
        Dim cfPlot As New ZENDEZO.CFPlotFrm, probPlot As New ZENDEZO.ProbPlotFrm
        Dim pareto As New ZENDEZO.ParetoFrm, rose As New ZENDEZO.RosePlotFrm
        Dim dendro As New ZENDEZO.DendroFrm, violin As New ZENDEZO.ViolinPlotFrm
        Dim qcPlot As New ZENDEZO.QCPlotFrm, mosaic As New ZENDEZO.MosaicPlotFrm
        Dim forms() As Windows.Forms.Form = {scatterError, dblDendro, cfPlot, probPlot, pareto, rose, dendro, violin, qcPlot, mosaic}
        Try
            ' The first click (PlotHeight 0) only asks for the window with the next picture.
            GlobalSettings.PlotHeight = 0
            display.Hide()
            Raise(rose.Btn_Detach, "OnClick", EventArgs.Empty)
            Assert.Equal(1, GlobalSettings.PlotHeight)
            Assert.False(display.Visible)

            ' Once asked for, each window's button shows it.
            Dim buttons() As Windows.Forms.Button = {scatterError.Btn_Detach, dblDendro.Btn_Detach, cfPlot.Btn_Detach, probPlot.Btn_Detach, pareto.Btn_Detach, rose.Btn_Detach, dendro.Btn_Detach, violin.Btn_Detach, qcPlot.Btn_Detach, mosaic.Btn_Detach}
            For i As Integer = 0 To buttons.Length - 1
                display.Hide()
                Raise(buttons(i), "OnClick", EventArgs.Empty)
                Assert.True(display.Visible, forms(i).Name)
            Next
        Finally
            display.Hide()
            GlobalSettings.PlotHeight = height
            For Each frm As Windows.Forms.Form In forms
                frm.Dispose()
            Next
        End Try
    End Sub

    <Fact>
    Public Sub ActualSizeBoxShowsThePictureUnscaled()
        Dim showLegend As Boolean = GlobalSettings.ShowLegend
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        Dim rose As New ZENDEZO.RosePlotFrm, scatterError As New ZENDEZO.ScatterPlotErrorFrm
        Try
            ' What each window's Load ends with: its controls are set up.
            GetType(ZENDEZO.RosePlotFrm).GetField("_handlersActive", flags).SetValue(rose, True)
            GetType(ZENDEZO.ScatterPlotErrorFrm).GetField("_isLoaded", flags).SetValue(scatterError, True)
            Dim boxes() As Windows.Forms.CheckBox = {rose.ShowValuesCheckBox, scatterError.CheckBox063}
            Dim pictures() As Windows.Forms.PictureBox = {rose.PlotPictureBox, scatterError.PictureBox01}
            For i As Integer = 0 To 1
                boxes(i).Checked = True
                Assert.Equal(Windows.Forms.PictureBoxSizeMode.AutoSize, pictures(i).SizeMode)
                Assert.Equal(Windows.Forms.DockStyle.None, pictures(i).Dock)
                boxes(i).Checked = False
                Assert.Equal(Windows.Forms.PictureBoxSizeMode.Zoom, pictures(i).SizeMode)
                Assert.Equal(Windows.Forms.DockStyle.Fill, pictures(i).Dock)
            Next
        Finally
            GlobalSettings.ShowLegend = showLegend
            rose.Dispose()
            scatterError.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub DraggedThreeDChartShowsItsAnglesInTheOrientationBoxes()
        Dim surface As New ZENDEZO.SurfacePlot3DFrm, bars As New ZENDEZO.BarChart3DFrm
        Dim scatter As New ZENDEZO.ScatterPlot3DFrm, display As New ZENDEZO.MetaDisplay3DFrm
        Try
            ' The user lets go of each chart turned to rotation 40 and elevation 25.
            Dim charts() As Nevron.Chart.WinForm.NChartControl = {surface.ChartControl, bars.ChartControl, scatter.Chart1, display.ChartView}
            scatter.RadioButton2.Checked = True
            For Each chart As Nevron.Chart.WinForm.NChartControl In charts
                chart.Charts(0).Projection.Rotation = 40
                chart.Charts(0).Projection.Elevation = 25
                Raise(chart, "OnMouseUp", New Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 10, 10, 0))
            Next
            Assert.Equal({40D, 25D}, {surface.SpinBox042.Value, surface.SpinBox108.Value})
            Assert.Equal({40D, 25D}, {bars.DepthSpinBox.Value, bars.WidthSpinBox.Value})
            Assert.Equal({40D, 25D}, {scatter.SpinBox4.Value, scatter.SpinBox12.Value})
            Assert.Equal({40D, 25D}, {display.SpinBoxZoom.Value, display.SpinBoxElevation.Value})
        Finally
            surface.Dispose()
            bars.Dispose()
            scatter.Dispose()
            display.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub DisplayWindowSpinTurnsTheViewEachTick()
        Dim display As New ZENDEZO.MetaDisplay3DFrm
        Try
            ' Turning about the vertical axis, first direction, 5 degrees a tick, from rotation 30.
            Dim view As ChartBuilder.Layout3DSettings = display.CurrentView
            view.Minimum = 30
            display.CurrentView = view
            display.ContourRadio.Checked = True
            display.CheckBoxAxisZ.Checked = True
            display.ComboBoxTheme.SelectedIndex = 0
            display.ScrollBarSpeed.Value = 5
            Raise(display.RefreshTimer, "OnTick", EventArgs.Empty)
            Assert.Equal(35D, display.SpinBoxZoom.Value)
            Raise(display.RefreshTimer, "OnTick", EventArgs.Empty)
            Assert.Equal(40D, display.SpinBoxZoom.Value)
        Finally
            display.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub CustomGradientRangeOpensTheDendrogramsRangeLimits()
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        Dim frm As New ZENDEZO.DblDendroFrm
        Try
            ' What Load ends with (the form is set up); a redraw is under way, so the change only
            ' queues the next one.
            GetType(ZENDEZO.DblDendroFrm).GetField("_isInitialized", flags).SetValue(frm, True)
            GetType(ZENDEZO.DblDendroFrm).GetField("_step", flags).SetValue(frm, 1)
            Dim plot As FieldInfo = GetType(ZENDEZO.DblDendroFrm).GetField("_dendroStructure", flags)
            frm.RadioButton08.Checked = True
            Assert.True(frm.Panel09.Enabled)
            Assert.Equal(2, CType(plot.GetValue(frm), PlotStructures.DblDendroStructure).GradientRangeType)
            frm.RadioButton09.Checked = True
            Assert.False(frm.Panel09.Enabled)
            Assert.Equal(1, CType(plot.GetValue(frm), PlotStructures.DblDendroStructure).GradientRangeType)
        Finally
            frm.Dispose()
        End Try
    End Sub

    ''' <summary>Raises a component's event the way Windows Forms does, through its On... method.</summary>
    Private Shared Sub Raise(ByVal target As Object, ByVal method As String, ByVal e As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {e.GetType()}, Nothing).Invoke(target, {e})
    End Sub

    Private Shared Function Number(ByVal box As Windows.Forms.TextBox) As Double
        Return Double.Parse(box.Text, Globalization.CultureInfo.CurrentCulture)
    End Function

End Class
