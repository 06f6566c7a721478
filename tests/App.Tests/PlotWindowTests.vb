''' <summary>
''' The plot windows' controls, joined to their handlers as the program's designer joins them:
''' the odds ratio calculator (OddsRatioFrm) works out what is not entered as the user types, picks
''' a case or asks for the example values; each plot window's options-panel button lights up under
''' the mouse, and pressing it (or Space on it) folds the options panel away and back; Cancel (and
''' the odds ratio and 3D display windows' close buttons) closes the window; the cancel-interactive
''' box is kept for the procedure panel; the detach button opens the plot's display window; the
''' actual-size box unscales the picture; the splitter stops at the distance the first Load kept;
''' radio choices open the inputs they need; letting go of a dragged 3D chart, or pressing on it,
''' shows its angles in the orientation boxes, and the display window's spin turns the view each
''' tick; the double dendrogram's custom gradient range opens its limits, and each of its title,
''' axis and legend text boxes edits a setting of its own.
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

            ' p2 = 0 with a relative risk of 0 leaves p1 undefined (0 / 0), and p2 = 1 with an odds
            ' ratio leaves it undefined too (its odds are infinite): p1's box stays blank.
            frm.FirstTextBox.Text = "0"
            frm.SecondTextBox.Text = "0"
            Assert.Equal("", frm.TextBoxNC42.Text)
            frm.SixthRadioButton.Checked = True
            frm.FirstTextBox.Text = "1"
            frm.SecondTextBox.Text = "2"
            Assert.Equal("", frm.TextBoxNC42.Text)
            frm.EighthRadioButton.Checked = True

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
        Dim boxPlot As New ZENDEZO.BoxPlotFrm, forest As New ZENDEZO.ForestPlotFrm
        Dim surface As New ZENDEZO.SurfacePlot3DFrm, prob As New ZENDEZO.ProbPlotFrm
        Dim contour As New ZENDEZO.ContourPlotFrm, qcPlot As New ZENDEZO.QCPlotFrm
        Dim mosaic As New ZENDEZO.MosaicPlotFrm, baPlot As New ZENDEZO.BAPlotFrm
        Dim bars3D As New ZENDEZO.BarChart3DFrm, display As New ZENDEZO.MetaDisplay3DFrm
        Dim forms() As Windows.Forms.Form = {histogram, scatterError, barChart, dblDendro, pie, cfPlot, scatter3D, pareto, rose, dendro, violin, scatter, kmPlot, deming, boxPlot, forest, surface, prob, contour, qcPlot, mosaic, baPlot, bars3D, display}
        Dim width As Integer = GlobalSettings.PlotWidth
        Try
            ' The button each window's code styles and folds the panel with.
            Dim buttons() As Windows.Forms.Button = {histogram.PrimaryButton, scatterError.Button023, barChart.SaveButton, dblDendro.ActionButton, pie.ButtonSecond, cfPlot.ActionButton2, scatter3D.ResetButton, pareto.HelpButton, rose.OkButton, dendro.btnMax, violin.RunButton, scatter.ButtonNC2, kmPlot.ApplyButton, deming.Button32, boxPlot.RunButton, forest.Button02, surface.Button102, prob.HoverButton, contour.helpButton, qcPlot.ButtonDone, mosaic.FirstButton, baPlot.Button86}
            For Each button As Windows.Forms.Button In buttons
                ProcedureRun.RaiseControlEvent(button, "OnMouseEnter", EventArgs.Empty)
                Assert.Equal(light, button.ForeColor.ToArgb())
                ProcedureRun.RaiseControlEvent(button, "OnMouseLeave", EventArgs.Empty)
                Assert.Equal(dark, button.ForeColor.ToArgb())
            Next

            ' In each window a left press (a click in the histogram and violin windows) folds the
            ' options panel (PlotWidth 0), Space on the button opens it again.
            Dim presses(,) As Object = {{pie.ButtonSecond, pie.SplitContainerFirst}, {histogram.PrimaryButton, histogram.SplitContainer53}, {forest.Button02, forest.SplitContainer01}, {surface.Button102, surface.SplitContainer01}, {prob.HoverButton, prob.SplitContainer01}, {contour.helpButton, contour.MainSplitContainer}, {qcPlot.ButtonDone, qcPlot.SplitContainerGraphicsMain}, {mosaic.FirstButton, mosaic.SplitContainer}, {baPlot.Button86, baPlot.SplitContainer72}, {bars3D.ActionButton, bars3D.SplitContainer}, {pareto.HelpButton, pareto.MainSplit}, {violin.RunButton, violin.ContentSplit}, {kmPlot.ApplyButton, kmPlot.MainSplitContainer}}
            For i As Integer = 0 To presses.GetLength(0) - 1
                Dim splitter As Windows.Forms.SplitContainer = CType(presses(i, 1), Windows.Forms.SplitContainer)
                Dim press As String = If(presses(i, 0) Is histogram.PrimaryButton OrElse presses(i, 0) Is violin.RunButton, "OnMouseClick", "OnMouseDown")
                GlobalSettings.PlotWidth = 1
                ProcedureRun.RaiseControlEvent(presses(i, 0), press, New Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
                Assert.True(splitter.Panel1Collapsed, "window " & i)
                Assert.Equal(0, GlobalSettings.PlotWidth)
                ProcedureRun.RaiseControlEvent(presses(i, 0), "OnKeyDown", New Windows.Forms.KeyEventArgs(Windows.Forms.Keys.Space))
                Assert.False(splitter.Panel1Collapsed)
                Assert.Equal(1, GlobalSettings.PlotWidth)
            Next

            ' The 3D display's top button folds its options away and opens them again.
            Dim open As Boolean = display.MainTabs.Enabled
            ProcedureRun.RaiseControlEvent(display.ActionButton2, "OnClick", EventArgs.Empty)
            Assert.NotEqual(open, display.MainTabs.Enabled)
            ProcedureRun.RaiseControlEvent(display.ActionButton2, "OnClick", EventArgs.Empty)
            Assert.Equal(open, display.MainTabs.Enabled)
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
        Dim histogram As New ZENDEZO.HistogramFrm, barChart As New ZENDEZO.BarChartFrm
        Dim forest As New ZENDEZO.ForestPlotFrm, pie As New ZENDEZO.PieChartFrm
        Dim contour As New ZENDEZO.ContourPlotFrm, scatter As New ZENDEZO.ScatterPlotFrm1
        Dim kmPlot As New ZENDEZO.KMPlotFrm, deming As New ZENDEZO.DemingRegPlotFrm
        Dim boxPlot As New ZENDEZO.BoxPlotFrm, baPlot As New ZENDEZO.BAPlotFrm
        Dim forms() As Windows.Forms.Form = {scatterError, dblDendro, cfPlot, probPlot, pareto, rose, dendro, violin, qcPlot, mosaic, histogram, barChart, forest, pie, contour, scatter, kmPlot, deming, boxPlot, baPlot}
        Try
            ' The first click (PlotHeight 0) only asks for the window with the next picture.
            GlobalSettings.PlotHeight = 0
            display.Hide()
            ProcedureRun.RaiseControlEvent(rose.Btn_Detach, "OnClick", EventArgs.Empty)
            Assert.Equal(1, GlobalSettings.PlotHeight)
            Assert.False(display.Visible)

            ' Once asked for, each window's button shows it.
            Dim buttons() As Windows.Forms.Button = {scatterError.Btn_Detach, dblDendro.Btn_Detach, cfPlot.Btn_Detach, probPlot.Btn_Detach, pareto.Btn_Detach, rose.Btn_Detach, dendro.Btn_Detach, violin.Btn_Detach, qcPlot.Btn_Detach, mosaic.Btn_Detach, histogram.BtnDetach, barChart.Btn_Detach, forest.btnDetach, pie.Btn_Detach, contour.Btn_Detach, scatter.Btn_Detach, kmPlot.Btn_Detach, deming.Btn_Detach, boxPlot.Btn_Detach, baPlot.Btn_Detach}
            For i As Integer = 0 To buttons.Length - 1
                display.Hide()
                ProcedureRun.RaiseControlEvent(buttons(i), "OnClick", EventArgs.Empty)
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
        Dim showLegend As Boolean = GlobalSettings.ShowLegend, showTicks As Boolean = GlobalSettings.ShowTicks
        Dim showYAxis As Boolean = GlobalSettings.ShowYAxis
        ' Each window, the flag its Load ends with (its controls are set up), its actual-size box
        ' and the picture the box unscales.
        Dim boxes(,) As String = {{"RosePlotFrm", "_handlersActive", "ShowValuesCheckBox", "PlotPictureBox"}, {"ScatterPlotErrorFrm", "_isLoaded", "CheckBox063", "PictureBox01"}, {"BarChartFrm", "_isLoaded", "ShowLegendCheckBox2", "LogoPictureBox"}, {"ForestPlotFrm", "_isInitialized2", "CheckBox04", "PictureBox01"}, {"DblDendroFrm", "_isInitialized", "OptionCheckBox", "PreviewPictureBox"}, {"PieChartFrm", "_isLoaded", "CheckBoxFifth", "PictureBoxFirst"}, {"CFPlotFrm", "_initialized", "OptionCheckBox4", "ImageBox1"}, {"ProbPlotFrm", "_flagThree", "ShowGridCheck", "PictureBox01"}, {"ParetoFrm", "_eventsWired", "OptionCheck", "PreviewPicture"}, {"DendroFrm", "_isInitialized", "tbLegend", "DendroPicture"}, {"HistogramFrm", "_initialized", "ShowLabelsCheckBox", "ChartPictureBox"}, {"ContourPlotFrm", "_initialized", "ContoursCheckBox", "PreviewPictureBox"}, {"ViolinPlotFrm", "_isReady", "ShowLegendCheck", "ChartPicture"}, {"ScatterPlotFrm1", "_isInitialized", "CheckBoxNC6", "PictureBoxNC1"}, {"KMPlotFrm", "_isLoaded", "AutoScaleCheckBox", "PlotPictureBox"}, {"DemingRegPlotFrm", "_eventsEnabled", "CheckBox112", "PictureBox1"}, {"BoxPlotFrm", "_isReady", "ShowGridCheckBox", "PreviewPictureBox"}, {"QCPlotFrm", "_initialized", "NoUIChkBx", "PictureBox"}, {"MosaicPlotFrm", "_eventsEnabled", "SecondCheckBox", "PictureBox"}, {"BAPlotFrm", "_initialized", "CheckBox82", "PictureBox78"}}
        Dim forms As New List(Of Windows.Forms.Form)
        Dim display As New ZENDEZO.MetaDisplay3DFrm, surface As New ZENDEZO.SurfacePlot3DFrm
        Try
            For i As Integer = 0 To boxes.GetLength(0) - 1
                Dim frm As Windows.Forms.Form = NewWindow(boxes(i, 0))
                forms.Add(frm)
                SetLoaded(frm, boxes(i, 1))
                Dim box As Windows.Forms.CheckBox = CType(Member(frm, boxes(i, 2)), Windows.Forms.CheckBox)
                Dim picture As Windows.Forms.PictureBox = CType(Member(frm, boxes(i, 3)), Windows.Forms.PictureBox)
                box.Checked = True
                Assert.Equal(Windows.Forms.PictureBoxSizeMode.AutoSize, picture.SizeMode)
                Assert.Equal(Windows.Forms.DockStyle.None, picture.Dock)
                Assert.True(GlobalSettings.ShowLegend, boxes(i, 0))
                box.Checked = False
                Assert.Equal(Windows.Forms.PictureBoxSizeMode.Zoom, picture.SizeMode)
                Assert.Equal(Windows.Forms.DockStyle.Fill, picture.Dock)
            Next

            ' The 3D surface window's box shows its chart unscaled.
            SetLoaded(surface, "_eventsEnabled")
            surface.CheckBox034.Checked = True
            Assert.Equal(Windows.Forms.DockStyle.None, surface.ChartControl.Dock)
            Assert.True(GlobalSettings.ShowYAxis)
            surface.CheckBox034.Checked = False
            Assert.Equal(Windows.Forms.DockStyle.Fill, surface.ChartControl.Dock)

            ' The 3D display's box shows its chart at the plot's own size.
            SetLoaded(display, "Initialized")
            display.DisplayWidth = 300
            display.DisplayHeight = 200
            display.ModeCheckBox.Checked = True
            Assert.Equal(Windows.Forms.DockStyle.None, display.ChartView.Dock)
            Assert.Equal(New Size(300, 200), display.ChartView.Size)
            Assert.True(GlobalSettings.ShowTicks)
            display.ModeCheckBox.Checked = False
            Assert.Equal(Windows.Forms.DockStyle.Fill, display.ChartView.Dock)
        Finally
            GlobalSettings.ShowLegend = showLegend
            GlobalSettings.ShowTicks = showTicks
            GlobalSettings.ShowYAxis = showYAxis
            display.Dispose()
            surface.Dispose()
            For Each frm As Windows.Forms.Form In forms
                frm.Dispose()
            Next
        End Try
    End Sub

    <Fact>
    Public Sub SplitterDragStopsAtTheFirstLoadDistance()
        ' Each window, the flag its Load ends with, the distance its first Load keeps as the
        ' limit, and the splitter between the options and the picture.
        Dim splitters(,) As String = {{"ScatterPlotErrorFrm", "_isLoaded", "_splitterDistance", "MainSplitter"}, {"BarChartFrm", "_isLoaded", "_splitterDistance", "ChartSplitContainer"}, {"ForestPlotFrm", "_isInitialized2", "_maxValue", "MainSplitter"}, {"DblDendroFrm", "_isInitialized", "_splitterDistance", "MainSplitter"}, {"PieChartFrm", "_isLoaded", "_defaultSplitterDistance", "MainSplitContainer"}, {"CFPlotFrm", "_initialized", "_initialSplitterDistance", "MainSplitter"}, {"SurfacePlot3DFrm", "_eventsEnabled", "_splitterDistanceValue", "MainSplitter"}, {"ScatterPlot3DFrm", "_isInitialized", "_defaultSplitterDistance", "MainSplitter"}, {"ProbPlotFrm", "_flagThree", "_defaultSplitterDistance", "MainSplitter"}, {"ParetoFrm", "_eventsWired", "_defaultSplitterDistance", "MainSplitter"}, {"RosePlotFrm", "_handlersActive", "_defaultSplitterDistance", "MainSplitContainer"}, {"DendroFrm", "_isInitialized", "_dendroIndex2", "MainSplitter"}, {"HistogramFrm", "_initialized", "_defaultSplitterDistance", "MainSplitContainer"}, {"ContourPlotFrm", "_initialized", "_splitterDistance", "MainSplitter"}, {"ViolinPlotFrm", "_isReady", "_defaultSplitterDistance", "MainSplitter"}, {"ScatterPlotFrm1", "_isInitialized", "_defaultSplitterDistance", "MainSplitter"}, {"KMPlotFrm", "_isLoaded", "DefaultSplitterDistance", "MainSplitter"}, {"DemingRegPlotFrm", "_eventsEnabled", "_defaultSplitterDistance", "MainSplitter"}, {"BarChart3DFrm", "_eventsWired", "_defaultSplitterDistance", "SplitContainer1"}, {"BoxPlotFrm", "_isReady", "_initialSplitterDistance", "ContentSplitter"}, {"QCPlotFrm", "_initialized", "_defaultSplitterDistance", "OuterSplitContainer"}, {"MosaicPlotFrm", "_eventsEnabled", "_initialSplitterDistance", "MainSplitter"}, {"BAPlotFrm", "_initialized", "_defaultSplitterDistance", "MainSplitContainer"}}
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        Dim forms As New List(Of Windows.Forms.Form)
        Try
            For i As Integer = 0 To splitters.GetLength(0) - 1
                Dim frm As Windows.Forms.Form = NewWindow(splitters(i, 0))
                forms.Add(frm)
                SetLoaded(frm, splitters(i, 1))
                frm.GetType().GetField(splitters(i, 2), flags).SetValue(frm, 40)
                Dim splitter As Windows.Forms.SplitContainer = CType(Member(frm, splitters(i, 3)), Windows.Forms.SplitContainer)
                splitter.Size = New Size(300, 300)
                ' The user drags the divider to 120: it comes back to 40.
                splitter.SplitterDistance = 120
                ProcedureRun.RaiseControlEvent(splitter, "OnSplitterMoved", New Windows.Forms.SplitterEventArgs(120, 0, 120, 0))
                Assert.Equal(40, splitter.SplitterDistance)
            Next
        Finally
            For Each frm As Windows.Forms.Form In forms
                frm.Dispose()
            Next
        End Try
    End Sub

    <Fact>
    Public Sub RadioChoicesOpenTheInputsTheyNeed()
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        Dim contour As New ZENDEZO.ContourPlotFrm, dblDendro As New ZENDEZO.DblDendroFrm
        Try
            ' Both windows set up, each with a redraw under way, so a change only queues the next.
            SetLoaded(contour, "_initialized")
            GetType(ZENDEZO.ContourPlotFrm).GetField("_currentLevel", flags).SetValue(contour, 1)
            SetLoaded(dblDendro, "_isInitialized")
            GetType(ZENDEZO.DblDendroFrm).GetField("_step", flags).SetValue(dblDendro, 1)

            ' Contour plot: custom Z slices open their list, automatic ones their count.
            contour.RadioButton21.Checked = True
            Assert.True(contour.TextBox24.Enabled)
            Assert.False(contour.Panel26.Enabled)
            contour.RadioButton22.Checked = True
            Assert.False(contour.TextBox24.Enabled)
            Assert.True(contour.Panel26.Enabled)
            ' A custom gradient range opens its limits; custom legend labels open their list.
            contour.RadioButtonNCSlot38.Checked = True
            Assert.True(contour.GetPanelNCSlot46().Enabled)
            contour.RadioButtonNCSlot44.Checked = True
            Assert.False(contour.GetPanelNCSlot46().Enabled)
            contour.RadioButtonNCSlot56.Checked = True
            Assert.True(contour.GetTextBoxNCSlot60().Enabled)
            Assert.False(contour.PanelNCSlot62.Enabled)

            ' Double dendrogram: listed gradient legend labels open their list, numbered ones
            ' their range.
            dblDendro.RadioButtonNc44.Checked = True
            Assert.True(dblDendro.TextBoxNc45.Enabled)
            Assert.False(dblDendro.PanelNc38.Enabled)
            dblDendro.RadioButtonNc37.Checked = True
            Assert.False(dblDendro.TextBoxNc45.Enabled)
            Assert.True(dblDendro.PanelNc38.Enabled)
        Finally
            contour.Dispose()
            dblDendro.Dispose()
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
                ProcedureRun.RaiseControlEvent(chart, "OnMouseUp", New Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 10, 10, 0))
            Next
            Assert.Equal({40D, 25D}, {surface.SpinBox042.Value, surface.SpinBox108.Value})
            Assert.Equal({40D, 25D}, {bars.DepthSpinBox.Value, bars.WidthSpinBox.Value})
            Assert.Equal({40D, 25D}, {scatter.SpinBox4.Value, scatter.SpinBox12.Value})
            Assert.Equal({40D, 25D}, {display.SpinBoxZoom.Value, display.SpinBoxElevation.Value})

            ' Pressing on the 3D scatter and bar charts (turned to 50 and 30) shows the angles too.
            For Each chart As Nevron.Chart.WinForm.NChartControl In {scatter.Chart1, bars.ChartControl}
                chart.Charts(0).Projection.Rotation = 50
                chart.Charts(0).Projection.Elevation = 30
                ProcedureRun.RaiseControlEvent(chart, "OnMouseDown", New Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 10, 10, 0))
            Next
            Assert.Equal({50D, 30D}, {scatter.SpinBox4.Value, scatter.SpinBox12.Value})
            Assert.Equal({50D, 30D}, {bars.DepthSpinBox.Value, bars.WidthSpinBox.Value})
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
            ProcedureRun.RaiseControlEvent(display.RefreshTimer, "OnTick", EventArgs.Empty)
            Assert.Equal(35D, display.SpinBoxZoom.Value)
            ProcedureRun.RaiseControlEvent(display.RefreshTimer, "OnTick", EventArgs.Empty)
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
            SetLoaded(frm, "_isInitialized")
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

    <Fact>
    Public Sub CancelClosesThePlotWindowAndLeavesTheCallersSettings()
        ProcedureRun.SetPlotDefaults()
        Dim types() As String = {"ScatterPlotErrorFrm", "BarChartFrm", "DblDendroFrm", "PieChartFrm", "CFPlotFrm", "SurfacePlot3DFrm", "ScatterPlot3DFrm", "ProbPlotFrm", "ParetoFrm", "RosePlotFrm", "DendroFrm", "ContourPlotFrm", "ViolinPlotFrm", "ScatterPlotFrm1", "KMPlotFrm", "DemingRegPlotFrm", "BarChart3DFrm", "BoxPlotFrm", "QCPlotFrm", "MosaicPlotFrm", "BAPlotFrm"}
        Dim histogram As New ZENDEZO.HistogramFrm, forest As New ZENDEZO.ForestPlotFrm
        Dim oddsRatio As New ZENDEZO.OddsRatioFrm, display As New ZENDEZO.MetaDisplay3DFrm
        Try
            ' The histogram window opened from a procedure panel: Cancel closes it, marks it
            ' cancelled and leaves the settings the panel handed in.
            histogram.ScatterPlot.InString = "panel settings"
            ShownPastItsLoad(histogram)
            ProcedureRun.RaiseControlEvent(histogram.BtnCancel, "OnClick", EventArgs.Empty)
            Assert.False(histogram.Visible)
            Assert.True(histogram._boolSetting1)
            Assert.Equal("panel settings", histogram.ScatterPlot.InString)

            ' Every other plot window's Cancel button, the forest plot's File > Cancel, the odds
            ' ratio calculator's Cancel & Exit and the 3D display's Close close their window.
            For Each name As String In types
                Dim frm As Windows.Forms.Form = NewWindow(name)
                Try
                    ShownPastItsLoad(frm)
                    ProcedureRun.RaiseControlEvent(Member(frm, "Btn_Cancel"), "OnClick", EventArgs.Empty)
                    Assert.False(frm.Visible, name)
                Finally
                    frm.Dispose()
                End Try
            Next
            ShownPastItsLoad(forest)
            forest.menuFileCancel.PerformClick()
            Assert.False(forest.Visible)
            oddsRatio.Show()
            ProcedureRun.RaiseControlEvent(oddsRatio.ButtonNC03, "OnClick", EventArgs.Empty)
            Assert.False(oddsRatio.Visible)
            ShownPastItsLoad(display)
            ProcedureRun.RaiseControlEvent(display.ActionButton, "OnClick", EventArgs.Empty)
            Assert.False(display.Visible)
        Finally
            histogram.Dispose()
            forest.Dispose()
            oddsRatio.Dispose()
            display.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The 3D surface window's paint-order list with no row selected: Move to first and Move to last
    ''' (PlotRenderer3.ShiftSelectedItems) return and leave the order as it was.
    ''' </summary>
    <Fact>
    Public Sub PaintOrderMovesWithNoRowSelectedLeaveTheOrder()
        ProcedureRun.SetPlotDefaults()
        Dim surface As New ZENDEZO.SurfacePlot3DFrm
        Try
            ShownPastItsLoad(surface)
            ' The list as the window's Load fills it beyond the hidden-store wall, with no row selected.
            If surface.SurfacePlot.PaintListBoxOrder Is Nothing Then surface.SurfacePlot.PaintListBoxOrder = New Integer() {0}
            GetType(ZENDEZO.SurfacePlot3DFrm).GetMethod("FillPaintListBox", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(surface, New Object() {-1})
            SetLoaded(surface, "_eventsEnabled")
            Dim order() As Integer = CType(surface.SurfacePlot.PaintListBoxOrder.Clone(), Integer())
            Dim click As MethodInfo = GetType(ZENDEZO.SurfacePlot3DFrm).GetMethod("HistoryClick", BindingFlags.Instance Or BindingFlags.NonPublic)
            click.Invoke(surface, New Object() {surface.Button082, EventArgs.Empty})
            click.Invoke(surface, New Object() {surface.Button07, EventArgs.Empty})
            Assert.Equal(49, surface.ListBox01.Items.Count)
            Assert.Equal(order, surface.SurfacePlot.PaintListBoxOrder)
        Finally
            surface.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub CancelInteractiveBoxIsKeptForTheProcedurePanel()
        Dim printing As Boolean = GlobalSettings.IsPrinting
        Dim forms As New List(Of Windows.Forms.Form)
        ' Each window's box that Load shows when a procedure panel opens it without data
        ' (GraphicsInitType 1); the panel reads IsPrinting back into its own check box.
        Dim boxes(,) As String = {{"BarChartFrm", "ShowLegendCheckBox"}, {"ForestPlotFrm", "CancelInteractiveCheck"}, {"DblDendroFrm", "CheckBoxNc16"}, {"PieChartFrm", "CheckCancelInteractive"}, {"CFPlotFrm", "CheckCancelInteractive"}, {"SurfacePlot3DFrm", "GridCheckBox"}, {"ScatterPlot3DFrm", "CheckBox6"}, {"ParetoFrm", "CheckCancelInteractive"}, {"HistogramFrm", "Check_CancelInteractive"}, {"ContourPlotFrm", "Check_CancelInteractive"}, {"ViolinPlotFrm", "CheckBox26"}, {"KMPlotFrm", "CheckBoxSlot33"}, {"DemingRegPlotFrm", "CheckBox4"}, {"BarChart3DFrm", "CheckBox1"}, {"BoxPlotFrm", "CheckBoxControl2"}, {"QCPlotFrm", "CheckBox52"}, {"MosaicPlotFrm", "checkCancelInteractive"}, {"BAPlotFrm", "CheckBox74"}}
        Try
            For i As Integer = 0 To boxes.GetLength(0) - 1
                Dim frm As Windows.Forms.Form = NewWindow(boxes(i, 0))
                forms.Add(frm)
                Dim box As Windows.Forms.CheckBox = CType(Member(frm, boxes(i, 1)), Windows.Forms.CheckBox)
                box.Checked = True
                Assert.True(GlobalSettings.IsPrinting, boxes(i, 0))
                box.Checked = False
                Assert.False(GlobalSettings.IsPrinting, boxes(i, 0))
            Next
        Finally
            GlobalSettings.IsPrinting = printing
            For Each frm As Windows.Forms.Form In forms
                frm.Dispose()
            Next
        End Try
    End Sub

    ''' <summary>
    ''' Shows a plot window as the program opens it: its Load stops at the blank string store (or
    ''' its own wall) and the window stays open, as the application's fault handler lets the user
    ''' go on.
    ''' </summary>
    Private Shared Sub ShownPastItsLoad(ByVal frm As Windows.Forms.Form)
        Dim keepFault As Threading.ThreadExceptionEventHandler = Sub(sender, e)
                                                                 End Sub
        AddHandler Windows.Forms.Application.ThreadException, keepFault
        Try
            frm.Show()
        Finally
            RemoveHandler Windows.Forms.Application.ThreadException, keepFault
        End Try
    End Sub

    ''' <summary>A window's control (a Friend WithEvents property) by the name the code gives it.</summary>
    Private Shared Function Member(ByVal frm As Object, ByVal name As String) As Object
        Return frm.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.IgnoreCase Or BindingFlags.DeclaredOnly).GetValue(frm)
    End Function

    ''' <summary>A new plot window of the named ZENDEZO class.</summary>
    Private Shared Function NewWindow(ByVal name As String) As Windows.Forms.Form
        Return CType(Activator.CreateInstance(GetType(ZENDEZO.HistogramFrm).Assembly.GetType("ZENDEZO." & name)), Windows.Forms.Form)
    End Function

    ''' <summary>Sets the flag a window's Load sets once its controls are in place.</summary>
    Private Shared Sub SetLoaded(ByVal frm As Object, ByVal flag As String)
        Dim field As FieldInfo = frm.GetType().GetField(flag, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        If field.FieldType Is GetType(Boolean) Then field.SetValue(frm, True) Else field.SetValue(frm, 1)
    End Sub

    Private Shared Function Number(ByVal box As Windows.Forms.TextBox) As Double
        Return Double.Parse(box.Text, Globalization.CultureInfo.CurrentCulture)
    End Function

    ''' <summary>
    ''' The box plot, histogram, 3D surface and survival plot windows move every control of their tab
    ''' pages onto one panel (BoxPlotFrm.InitializeButtons, HistogramFrm.InitializeControls,
    ''' SurfacePlot3DFrm.MoveTabControls, KMPlotFrm.MoveControlsToTabs): a page holding three
    ''' controls is left empty, none is skipped as the page's collection shrinks.
    ''' </summary>
    <Fact>
    Public Sub TabPageControlsAllMoveOntoTheOptionsPanel()
        ProcedureRun.SetPlotDefaults()
        Dim movers(,) As String = {{"BoxPlotFrm", "MainTabs", "InitializeButtons", "FooterBorderPanel"}, {"HistogramFrm", "MainTabControl", "InitializeControls", "BlueBorderPanel2"}, {"SurfacePlot3DFrm", "MainTabControl", "MoveTabControls", "AltBlueBorderPanel"}, {"KMPlotFrm", "MainTabControl", "MoveControlsToTabs", "BlueBorderPanelTwo"}}
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
        For i As Integer = 0 To movers.GetLength(0) - 1
            Dim frm As Windows.Forms.Form = NewWindow(movers(i, 0))
            Try
                Dim page As Windows.Forms.TabPage = CType(Member(frm, movers(i, 1)), Windows.Forms.TabControl).TabPages(0)
                Dim added() As Windows.Forms.Control = {New Windows.Forms.Label(), New Windows.Forms.Label(), New Windows.Forms.Label()}
                page.Controls.Clear()
                page.Controls.AddRange(added)
                Try
                    frm.GetType().GetMethod(movers(i, 2), flags).Invoke(frm, Nothing)
                Catch ex As TargetInvocationException When TypeOf ex.InnerException Is IndexOutOfRangeException
                    ' The box plot's button array, filled after the move, stops at this window's
                    ' too few orange buttons.
                End Try
                Assert.Equal(0, page.Controls.Count)
                For Each ctl As Windows.Forms.Control In added
                    Assert.Same(Member(frm, movers(i, 3)), ctl.Parent)
                Next
            Finally
                frm.Dispose()
            End Try
        Next
    End Sub

    <Fact>
    Public Sub DoubleDendrogramsSecondTitlesAndAxisCrossingEachHaveABoxThatEditsThem()
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        Dim frm As New ZENDEZO.DblDendroFrm
        Try
            ' The parts of the settings the text boxes write; the form is set up and a redraw is
            ' under way, so an edit only queues the next one.
            Dim plot As FieldInfo = GetType(ZENDEZO.DblDendroFrm).GetField("_dendroStructure", flags)
            Dim d As PlotStructures.DblDendroStructure = CType(plot.GetValue(frm), PlotStructures.DblDendroStructure)
            d.Labs.Initialize()
            d.Axis = New LegendStructures.AxisParmsType(3) {}
            d.GridLine1 = New LegendStructures.Line1Type(1) {}
            d.GridLine2 = New LegendStructures.Line1Type(1) {}
            d.Legend.ValueLabels2 = New LegendStructures.LegendGroupType(0) {}
            plot.SetValue(frm, d)
            SetLoaded(frm, "_isInitialized")
            GetType(ZENDEZO.DblDendroFrm).GetField("_step", flags).SetValue(frm, 1)

            ' The user types into every text box of the form and leaves it.
            Dim edited As MethodInfo = GetType(ZENDEZO.DblDendroFrm).GetMethod("OnComboBoxTextChanged", flags)
            Dim pending As New Stack(Of Windows.Forms.Control)({frm})
            While pending.Count > 0
                For Each c As Windows.Forms.Control In pending.Pop().Controls
                    pending.Push(c)
                    If TypeOf c Is Windows.Forms.ComboBox Then
                        c.Text = "Typed into " & c.Name
                        edited.Invoke(frm, New Object() {c, EventArgs.Empty})
                    End If
                Next
            End While

            ' The second top and bottom titles and the fourth axis's crossing were each written by
            ' a box of their own, beside the fourth and third axis labels and the legend title.
            d = CType(plot.GetValue(frm), PlotStructures.DblDendroStructure)
            For Each written As String In {d.Labs.Title1(1).Text, d.Labs.Title2(1).Text, d.Axis(3).CrossesAxis, d.Axis(3).Label.Text, d.Axis(2).Label.Text, d.Legend.Label.Text}
                Assert.StartsWith("Typed into ", written)
            Next
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub BlandAltmanYTitleAndLegendTitleBoxesEachEditTheirOwnLabel()
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        Dim frm As New ZENDEZO.BAPlotFrm
        Try
            ' A redraw is under way, so an edit only queues the next one.
            Dim plot As FieldInfo = GetType(ZENDEZO.BAPlotFrm).GetField("_plot", flags)
            Dim p As PlotPresets.BAPlotType = CType(plot.GetValue(frm), PlotPresets.BAPlotType)
            p.Labs.Initialize()
            plot.SetValue(frm, p)
            SetLoaded(frm, "_initialized")
            SetLoaded(frm, "_settingD")

            Dim edited As MethodInfo = GetType(ZENDEZO.BAPlotFrm).GetMethod("HandleLabelTextChanged", flags)
            frm.ComboBoxNC5Alt.Text = "Y title"
            edited.Invoke(frm, New Object() {frm.ComboBoxNC5Alt, EventArgs.Empty})
            frm.comboBoxNc5.Text = "Legend title"
            edited.Invoke(frm, New Object() {frm.comboBoxNc5, EventArgs.Empty})

            p = CType(plot.GetValue(frm), PlotPresets.BAPlotType)
            Assert.Equal("Y title", p.Labs.Title1(0).Text)
            Assert.Equal("Legend title", p.Legend.Label.Text)
        Finally
            frm.Dispose()
        End Try
    End Sub

End Class
