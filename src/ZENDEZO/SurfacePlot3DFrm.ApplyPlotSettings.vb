' Sets up and tears down a 3D surface plot form. On Load, ApplyPlotSettings reads
' InputModel.PlotParams, picks one of three start-up paths by GraphicsInitType, loads or defaults
' the SurfacePlot settings, sets the subtype captions through ApplyPlotSubTypeSettings, then lays
' out the controls and draws the chart. The _loadState, _eventsEnabled and _initialized flags
' frame this sequence. On closing, OnReturnClick closes the companion 3D display form, saves the
' layout and menu state, and may delete the meta file.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class SurfacePlot3DFrm
    Inherits System.Windows.Forms.Form

    ' Purpose: Displays a Surface Plot form.
    ' Date: June 14, 2019

    Friend WithEvents surfaceLineTypeComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents showSurfaceLinesCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents numGradientZonesSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents surfaceLineSplitButton As RenlevoControls.SplitButton
    Friend WithEvents surfaceLineFromGradientCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents showContourProjectionCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents contourProjectionTypeComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents dataSymbolsSplitButton As RenlevoControls.SplitButton
    Friend WithEvents dataSymbolsCheckBox As RenlevoControls.CheckBoxNC

    Private WithEvents rectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Private WithEvents shapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer

    ''' <summary>
    ''' Sets the caption fields from InputModel.PlotParams.PlotSubType, not from
    ''' SurfacePlot.PlotSubType. Several subtypes share strings: 2, 27 and 29 all get the same pair.
    ''' Only Case Else assigns _textD; the other cases leave it as it was.
    ''' </summary>
    Private Sub ApplyPlotSubTypeSettings()
        Select Case InputModel.PlotParams.PlotSubType
            Case 3
                _textB = StringTable.ReadString(46208)
                _textC = StringTable.ReadString(46311)
            Case 5
                _textB = StringTable.ReadString(46441)
                _textC = StringTable.ReadString(46530)
            Case Is = 2, 27, 29
                _textB = StringTable.ReadString(46208)
                _textC = StringTable.ReadString(46530)
            Case 4
                _textB = StringTable.ReadString(46208)
                _textC = StringTable.ReadString(46657)
            Case 6
                _textB = StringTable.ReadString(46778)
                _textC = StringTable.ReadString(46530)
            Case 12
                _textB = StringTable.ReadString(46948)
                _textC = StringTable.ReadString(46981)
            Case Else
                _textB = StringTable.ReadString(344272)
                _textC = StringTable.ReadString(47146)
                _textD = StringTable.ReadString(344408)
        End Select
    End Sub

    Private Sub ApplyPlotSettings(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim CheckBoxNC8 As RenlevoControls.CheckBoxNC

        ' _loadState stays 1 for the whole setup and drops to 0 just before the first RefreshPlot.
        _loadState = 1
        InputModel.PlotParams.Formtype = FormType

        Cursor.Current = Cursors.WaitCursor

        CheckBox034.Checked = GlobalSettings.ShowYAxis
        ' RunButton is shown only when the project license equals Licensing.myLicense.Test.
        RunButton.Visible = (GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test)
        Select Case InputModel.PlotParams.GraphicsInitType
            Case 1
                ' The counter is incremented only on this path.
                CurveFitting.UniqueNameCounter = CurveFitting.UniqueNameCounter + 1
                ' CheckBoxNC8 is just a short local alias for GridCheckBox, cleared once its
                ' properties are set.
                CheckBoxNC8 = GridCheckBox
                CheckBoxNC8.Visible = GlobalSettings.IsSelectionActive
                CheckBoxNC8.Checked = GlobalSettings.IsPrinting
                CheckBoxNC8.Text = GlobalSettings.LocalizedTextTwo
                CheckBoxNC8 = Nothing
                InputModel.PlotParams.MetaFileName = ""
                ' When InString matches this stored string, defaults for the subtype are
                ' serialized back into InString, so LoadFromText below reads the defaults.
                If InputModel.InString = StringTable.ReadString(47331) Then
                    SurfacePlot.SetDefaults(InputModel.PlotParams.PlotSubType)
                    InputModel.InString = SurfacePlot.SerializeToString()
                End If
                SurfacePlot.PlotSubType = InputModel.PlotParams.PlotSubType
                ApplyPlotSubTypeSettings()
                SurfacePlot.LoadFromText(InputModel.InString)
                ' Cases 1 and Else generate data from ContourLimits and show OrangeButtonG; case 2
                ' does neither.
                SurfacePlotBuilder.GenerateRandomData(SurfacePlot.ContourLimits, InputModel)
                OrangeButtonG.Visible = True
                GetButton102.Text = StringTable.ReadString(76433)
            Case 2
                CheckBoxNC8 = GridCheckBox
                CheckBoxNC8.Visible = True
                CheckBoxNC8.Checked = False
                CheckBoxNC8.Text = GlobalSettings.LocalizedTextOne
                CheckBoxNC8 = Nothing
                InputModel.PlotParams.MetaFileName = ""
                SurfacePlot.PlotSubType = InputModel.PlotParams.PlotSubType
                ' Here PlotSubType is assigned before the defaults check; in case 1 it is assigned
                ' after.
                If InputModel.InString = StringTable.ReadString(47331) Then
                    SurfacePlot.SetDefaults(InputModel.PlotParams.PlotSubType)
                    InputModel.InString = SurfacePlot.SerializeToString()
                End If
                ApplyPlotSubTypeSettings()
                SurfacePlot.LoadFromText(InputModel.InString)
                OrangeButtonG.Visible = False
                GetButton102.Text = StringTable.ReadString(76494)
            Case Else
                SurfacePlot.PlotSubType = InputModel.PlotParams.PlotSubType
                ' This path never calls LoadFromText, so any InString content is ignored and only
                ' the subtype defaults apply.
                SurfacePlot.SetDefaults(InputModel.PlotParams.PlotSubType)
                ApplyPlotSubTypeSettings()
                SurfacePlotBuilder.GenerateRandomData(SurfacePlot.ContourLimits, InputModel)
                OrangeButtonG.Visible = True
                GetButton102.Text = StringTable.ReadString(76433)
        End Select
        AxisHelper.ApplyAxisLabels(SurfacePlot.Axis, InputModel.PlotParams.Labels)
        ' TopHeadingLine follows OrangeButtonG, so it is hidden only on the GraphicsInitType 2
        ' path.
        TopHeadingLine.Visible = OrangeButtonG.Visible
        _statusText = StringTable.ReadString(47414)
        LoadCaptions()
        MoveTabControls()
        StyleMapper.AttachHoverHandlers(Me, StyleMapper.ControlPosition.Primary)
        ImageFactory.SetForm(Me, True)
        InitializeSurfaceControls()
        Me.BackColor = GlobalSettings.DefaultBorder.BackColor
        ImageFactory.SetSplitterDistance(Me, 1100, 790, 618, 790, SplitContainer01.SplitterDistance, ImageFactory.ScaleX(450))
        ' The fixed splitter sizes and scaling run only while _eventsEnabled is still False. The
        ' flag is set True right after, so a later Load of the same instance skips this block.
        If Not _eventsEnabled Then
            _splitterDistanceValue = ImageFactory.ScaleX(605)
            _savedSplitterDistance = _splitterDistanceValue
            MainSplitter.SplitterDistance = _splitterDistanceValue
            SideSplitter.SplitterDistance = ImageFactory.ScaleX(117)
            MainSplitter.IsSplitterFixed = False
            SideSplitter.IsSplitterFixed = True
            SplitContainer01.IsSplitterFixed = False
            SplitContainer01.Panel1MinSize = GlobalSettings.DefaultUpdateCheckDays
            SplitContainer01.Panel2MinSize = 0
            If GlobalSettings.CurrentUserInfo.IsScaled Then
                ' When the user is scaled, the rectangle's X and width go through ScaleX, while Y
                ' and height go through ImageFactory.Get, with Y moved down one extra pixel.
                rectangleShape1.Location = New System.Drawing.Point(ImageFactory.ScaleX(rectangleShape1.Left), ImageFactory.Get(rectangleShape1.Top) + 1)
                rectangleShape1.Size = New System.Drawing.Size(ImageFactory.ScaleX(rectangleShape1.Width), ImageFactory.Get(rectangleShape1.Height))
                ImageFactory.SetHeightPlotArea(Me, ComboBox06.Height + 2)
            End If
        End If
        ' These flags are set before RefreshPlot so that the refresh runs with the form marked as
        ' initialized and no longer loading.
        _eventsEnabled = True
        _initialized = True
        _loadState = 0
        RefreshPlot(False)

        ChartControl.Refresh()
        ChartBuilder.FitChartToContent(SurfacePlot.PlotData, SurfacePlot.Legend, SurfacePlot.PlotWidth, SurfacePlot.PlotHeight, ChartControl, True)
        ChartHelpers.ApplyChartDock(GlobalSettings.ShowYAxis, ChartControl, False, 0)
        CurveFitting.AddVideoMenuItems(GraphPanel, OrangeButton, HelpMenuItem)

        ' When LegendColumns is 1, the same fitting and docking is repeated on the companion
        ' form's ChartView. That form is given this form's type and a clone of Layout3D, then
        ' shown.
        If GlobalSettings.LegendColumns = 1 Then
            ChartBuilder.FitChartToContent(SurfacePlot.PlotData, SurfacePlot.Legend, SurfacePlot.PlotWidth, SurfacePlot.PlotHeight, AppHost.Forms.GetMetaDisplay3DForm.ChartView, True)
            ChartHelpers.ApplyChartDock(CheckBox034.Checked, AppHost.Forms.GetMetaDisplay3DForm.ChartView, False, 0)
            AppHost.Forms.GetMetaDisplay3DForm._formType = FormType
            AppHost.Forms.GetMetaDisplay3DForm.CurrentView = SurfacePlot.Layout3D.Clone
            ChartHelpers.ShowAndRestoreForm(AppHost.Forms.GetMetaDisplay3DForm)
        End If

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub OnReturnClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FormClosing
        ' Hiding the form and pumping messages first lets it disappear before the closing work
        ' below runs.
        Me.Hide()
        Application.DoEvents()
        Dim TV As Integer
        ' LegendColumns is saved before the companion form closes and restored after it. Whatever
        ' that Close does to the value is undone before it is persisted at the SaveMenuState call.
        TV = GlobalSettings.LegendColumns
        AppHost.Forms.GetMetaDisplay3DForm.Close()
        GlobalSettings.LegendColumns = TV
        ' The current splitter distance is stored as a string.
        ImageFactory.SetIniVals(Me, CStr(SplitContainer01.SplitterDistance))
        ImageFactory.SaveMenuState(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(76553), CStr(GlobalSettings.LegendColumns), True)
        _isBusy = True

        ' The file is deleted only when IsEmptyName returns nonzero and _countC is 0.
        If PathHelper.IsEmptyName(InputModel.PlotParams.MetaFileName) <> 0 Then
            If _countC = 0 Then
                PathHelper.DeleteFile(InputModel.PlotParams.MetaFileName) ' REMOVE THIS FILE AFTER IT IS DISPLAYED
            End If
        End If

    End Sub

End Class
End Namespace
