' Runs the 3D scatter plot form's lifecycle: load, closing, shown, resize and splitter moves. On
' load it sets controls from the plot parameters and picks one of three setup paths by
' GraphicsInitType, either loading saved settings or applying sub-type defaults. It then does the
' splitter layout once, redraws the chart, and when LegendColumns is 1 copies the chart setup into
' the companion 3D display form. Closing closes that companion form with LegendColumns kept as it
' was, and then saves the layout. The resize and splitter handlers share _savedSplitterDistance
' and _defaultSplitterDistance, and act on the main splitter only while _flag6 is false.
Option Strict Off
Option Explicit On

Imports Nevron.Chart.WinForm
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlot3DFrm
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Load Form
    ''' </summary>
    Private Sub OnScatterPlotLoad(d As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' _intValue23 stays 1 for the whole setup and is set back to 0 only after the one-time
        ' layout further down.
        _intValue23 = 1
        _plotSettings.Params.Formtype = _formType

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        GetShowLegendCheckBox().Checked = GlobalSettings.ShowYAxis
        Button32.Visible = GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test
        ' A zero ShowNoInt or ShowAlpha hides the matching controls; any other value leaves their
        ' designer visibility.
        If _plotSettings.Params.ShowNoInt = 0 Then CheckBox05.Visible = False
        If _plotSettings.Params.ShowAlpha = 0 Then
            AlphaLabel.Visible = False
            AlphaTextBox.Visible = False
            AlphaUpDown.Visible = False
            Label37.Visible = False
            PopulationSigmaTextBox.Visible = False
        End If
        ' Cases 1 and 2 load saved settings from InString, while the default case never calls
        ' LoadSettings and only applies the sub-type defaults. Grid data is generated in case 1
        ' and the default case, but not in case 2.
        Select Case _plotSettings.Params.GraphicsInitType
            Case 1
                CurveFitting.UniqueNameCounter = CurveFitting.UniqueNameCounter + 1
                With GetCheckBox6()
                    .Visible = GlobalSettings.IsSelectionActive
                    .Checked = GlobalSettings.IsPrinting
                    .Text = GlobalSettings.LocalizedTextTwo
                End With
                _plotSettings.Params.MetaFileName = ""
                ' If InString equals this string-table entry, the sub-type defaults are applied
                ' and saved back into InString, so LoadSettings below reads those defaults. Case 1
                ' does this before assigning Plot.PlotSubType, while case 2 assigns it first.
                If _plotSettings.InString = StringTable.ReadString(47331) Then
                    Plot.ApplyPlotSubType(_plotSettings.Params.PlotSubType)
                    _plotSettings.InString = Plot.SaveSettings()
                End If
                Plot.PlotSubType = _plotSettings.Params.PlotSubType
                SetupMessageTitles()
                Plot.LoadSettings(_plotSettings.InString)
                ' Runs after LoadSettings, so the grid is built from the limits in the loaded
                ' settings.
                ScatterPlot3DModule.GenerateGridData(Plot.Limits, _plotSettings)
                GetOrangeButtonEighth().Visible = True
                GetResetButton().Text = StringTable.ReadString(76433)
            Case 2
                With GetCheckBox6()
                    .Visible = True
                    .Checked = False
                    .Text = GlobalSettings.LocalizedTextOne
                End With
                _plotSettings.Params.MetaFileName = ""
                Plot.PlotSubType = _plotSettings.Params.PlotSubType
                If _plotSettings.InString = StringTable.ReadString(47331) Then
                    Plot.ApplyPlotSubType(_plotSettings.Params.PlotSubType)
                    _plotSettings.InString = Plot.SaveSettings()
                End If
                SetupMessageTitles()
                Plot.LoadSettings(_plotSettings.InString)
                GetOrangeButtonEighth().Visible = False
                GetResetButton().Text = StringTable.ReadString(76494)
            Case Else
                Plot.PlotSubType = _plotSettings.Params.PlotSubType
                Plot.ApplyPlotSubType(_plotSettings.Params.PlotSubType)
                SetupMessageTitles()
                ScatterPlot3DModule.GenerateGridData(Plot.Limits, _plotSettings)
                GetOrangeButtonEighth().Visible = True
                GetResetButton().Text = StringTable.ReadString(76433)
        End Select
        AxisHelper.ApplyAxisLabels(Plot.Axis, _plotSettings.Params.Labels)
        ' The heading line follows the orange button, so it is shown for case 1 and the default
        ' case and hidden for case 2.
        MainHeadingLine.Visible = GetOrangeButtonEighth().Visible
        _statusText = StringTable.ReadString(47414)

        LoadButtonAndLabelTexts()
        MoveTabControlsToPanel()

        StyleMapper.AttachHoverHandlers(Me, StyleMapper.ControlPosition.Primary)
        ImageFactory.ApplyFormStyle(Me, True)
        EventLinks()

        Me.BackColor = GlobalSettings.DefaultBorder.FormBackColor
        ImageFactory.SetFormSize(Me, 1100, 790, 618, 790, GetMainSplitContainer().SplitterDistance, CStr(ImageFactory.ScaleValue(450)))

        ' _isInitialized is set just below, so splitter sizes and minimums are set only on the
        ' first load and later loads keep the user's layout.
        If Not _isInitialized Then
            _defaultSplitterDistance = ImageFactory.ScaleValue(605)
            ' Both start at the scaled value of 605. _defaultSplitterDistance is the upper limit for the main
            ' splitter, and _savedSplitterDistance follows its current distance.
            _savedSplitterDistance = _defaultSplitterDistance
            GetMainSplitter().SplitterDistance = _defaultSplitterDistance
            InnerSplitter.SplitterDistance = ImageFactory.ScaleValue(117)

            GetMainSplitter().IsSplitterFixed = False
            InnerSplitter.IsSplitterFixed = True
            GetMainSplitContainer().IsSplitterFixed = False
            GetMainSplitContainer().Panel1MinSize = GlobalSettings.DefaultUpdateCheckDays
            GetMainSplitContainer().Panel2MinSize = 0
            If GlobalSettings.CurrentUserInfo.IsScaled Then
                ' Left and Width go through ScaleValue, but Top and Height go through
                ' ImageFactory.Get, and Top also gets one pixel added.
                RectangleShape1.Location = New Point(ImageFactory.ScaleValue(RectangleShape1.Left), ImageFactory.Get(RectangleShape1.Top) + 1)
                RectangleShape1.Size = New System.Drawing.Size(ImageFactory.ScaleValue(RectangleShape1.Width), ImageFactory.Get(RectangleShape1.Height))
                ImageFactory.SetControlHeight(Me, GetComboBox8().Height + 2)
            End If
        End If

        _isInitialized = True
        _flag7 = True
        _intValue23 = 0

        ''Graphs
        RedrawChart(False)
        GetChart1().Refresh()

        ' Each helper works on a local copy of the chart, and the local is written back to Chart1
        ' after every call so the field refers to whatever the local holds afterward.
        Dim chart As NChartControl = GetChart1()
        ChartBuilder.FitChartToContent(Plot.PlotData, Plot.Legend, Plot.PlotWidth, Plot.PlotHeight, chart, True)
        Chart1 = chart
        chart = GetChart1()
        ChartHelpers.ApplyChartDock(GlobalSettings.ShowYAxis, chart, False, 0)
        Chart1 = chart

        Dim legendPanel As Panel = Me.LegendPanel
        Dim orangeButton As RenlevoControls.ButtonOrange = Me.OrangeButton
        Dim menuItem As ToolStripMenuItem = MenuItem1
        ' Uses the same local copy and write-back pattern for the three controls; the panel is
        ' cast back to PanelNC before it is stored.
        CurveFitting.AddVideoMenuItems(legendPanel, orangeButton, menuItem)
        MenuItem1 = menuItem
        OrangeButton = orangeButton
        LegendPanel = CType(legendPanel, RenlevoControls.PanelNC)

        ' With exactly one legend column, the companion form gets the same fit and a dock driven
        ' by the legend check box. It is handed a clone of Plot.Layout3D, not the instance itself,
        ' then shown and stored back through the factory.
        If GlobalSettings.LegendColumns = 1 Then
            ChartBuilder.FitChartToContent(Plot.PlotData, Plot.Legend, Plot.PlotWidth, Plot.PlotHeight, AppHost.Forms.GetMetaDisplay3DForm().ChartView, True)
            ChartHelpers.ApplyChartDock(GetShowLegendCheckBox().Checked, AppHost.Forms.GetMetaDisplay3DForm().ChartView, False, 0)

            AppHost.Forms.GetMetaDisplay3DForm()._formType = _formType
            AppHost.Forms.GetMetaDisplay3DForm().CurrentView = CType(Plot.Layout3D.Clone(), ChartBuilder.Layout3DSettings)

            Dim factory As AppHost.FormFactory = AppHost.Forms
            Dim metaForm As Form = factory.GetMetaDisplay3DForm()
            ChartHelpers.ShowAndRestoreForm(metaForm)
            factory.SetMetaDisplay3DForm(CType(metaForm, MetaDisplay3DFrm))
        End If

        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Form is closing.
    ''' </summary>
    Private Sub OnCloseRequested(d As System.Object, e As System.EventArgs) Handles Me.FormClosing
        ' The form is hidden and pending messages are processed before the companion form is
        ' closed.
        Me.Hide()
        System.Windows.Forms.Application.DoEvents()
        ' LegendColumns is saved and restored around the companion close, so the setting written
        ' below is the value from before that close.
        Dim save As Integer = GlobalSettings.LegendColumns
        AppHost.Forms.GetMetaDisplay3DForm().Close()
        GlobalSettings.LegendColumns = save

        ImageFactory.SaveFormLayout(Me, CStr(GetMainSplitContainer().SplitterDistance))
        ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(76553), CStr(GlobalSettings.LegendColumns), True)
        _flag2 = True

        ' The metafile is cleared only when IsEmptyName returns true and MetaFileState is 0.
        If PathHelper.IsEmptyName(_plotSettings.Params.MetaFileName) Then
            If MetaFileState = 0 Then PathHelper.ClearFile(_plotSettings.Params.MetaFileName)
        End If
    End Sub

    ''' <summary>
    ''' Form has shown
    ''' </summary>
    Private Sub OnInformationClick(d As System.Object, e As System.EventArgs) Handles Me.Shown
        Dim LocBas As Boolean

        ' Gives _buttonOrange1 focus before showing the information form for the current
        ' GraphicsInitType, with this form passed in.
        LocBas = _buttonOrange1.Focus
        AppHost.Forms.GetInformationForm().ShowInformation(_plotSettings.Params.GraphicsInitType, Me)
    End Sub

    ''' <summary>
    ''' Form is Resizing
    ''' </summary>
    Private Sub OnResizeLayout(d As System.Object, e As System.EventArgs) Handles Me.Resize
        Dim g As SplitContainer
        ' The main splitter's collapse is reapplied from the saved distance only while _flag6 is
        ' false, but the container's fixed panel is updated on every resize.
        If Not _flag6 Then
            g = GetMainSplitter()
            ChartHelpers.SetSplitPanelCollapse(_savedSplitterDistance, g)
            MainSplitter = g
        End If
        g = GetMainSplitContainer()
        ChartHelpers.UpdateSplitFixedPanel(g)
        MainSplitContainer = g
    End Sub

    Private Sub OnSplitterMoved(d As System.Object, e As System.Windows.Forms.SplitterEventArgs) Handles MainSplitter.SplitterMoved
        ' Does nothing before the first load finishes. Example: with a default of 605, dragging to
        ' 700 snaps back to 605 and saves 605, while dragging to 400 keeps and saves 400.
        If _isInitialized And (Not _flag6) Then
            ' Keeps the main splitter from moving past _defaultSplitterDistance, the distance set on first
            ' load.
            If GetMainSplitter().SplitterDistance > _defaultSplitterDistance Then GetMainSplitter().SplitterDistance = _defaultSplitterDistance
            _savedSplitterDistance = GetMainSplitter().SplitterDistance
            Dim g As SplitContainer = GetMainSplitter()
            ' Reapplies the collapse with the distance just saved, which keeps it in line with
            ' what the resize handler uses.
            ChartHelpers.SetSplitPanelCollapse(_savedSplitterDistance, g)
            MainSplitter = g
        End If
    End Sub

End Class
End Namespace
