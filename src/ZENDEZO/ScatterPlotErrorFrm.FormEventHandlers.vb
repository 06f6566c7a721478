' Handles the lifecycle events of a scatter plot form with error bars. On load it reads the shared
' ScatterPlotIn parameters to configure controls, prepares _scatterPlot, sizes the layout and then
' starts the render worker. On closing it saves size settings, cancels a busy worker and can
' delete the meta file. Resize and splitter events keep the main splitter within a fixed maximum.
' Fields carry the shared state: _loadingFlag marks setup in progress, _isLoaded gates splitter
' handling, _splitterDistance is the cap and _savedSplitterDistance holds the last accepted
' position.
Imports Reporting
Namespace ZENDEZO
 Partial Public NotInheritable Class ScatterPlotErrorFrm
    Inherits System.Windows.Forms.Form

    Private Sub HandleFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Stays 1 for the whole setup and returns to 0 only after every control is configured,
        ' just before the render worker starts.
        _loadingFlag = 1
        ScatterPlotIn.ScatterParms.Formtype = _decimalPlaces
        Cursor.Current = Cursors.WaitCursor
        CheckBox063.Checked = GlobalSettings.ShowLegend
        ChartHelpers.ApplyPictureDisplayMode(GlobalSettings.ShowLegend, PictureBox01, 0)
        ' Locals are passed and then assigned back to the fields, so any replacement the call
        ' makes through its parameters reaches the form's own members.
        Dim legendPanel As Panel = Me.LegendPanel
        Dim applyButton As RenlevoControls.ButtonOrange = Me.ApplyButton
        Dim menuItem As ToolStripMenuItem = MenuItem1
        CurveFitting.AddVideoMenuItems(legendPanel, applyButton, menuItem)
        MenuItem1 = menuItem
        Me.ApplyButton = applyButton
        Me.LegendPanel = legendPanel
        ' Button44 is shown only when the current project's license equals the Test value.
        Button44.Visible = (GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test)
        ' A zero flag in the shared parameters hides the related controls; any nonzero value
        ' leaves them as designed.
        If ScatterPlotIn.ScatterParms.ShowNoInt = 0 Then CheckBox36.Visible = False
        If ScatterPlotIn.ScatterParms.ShowAlpha = 0 Then
            LabelNC14.Visible = False
            SpinBox11.Visible = False
            SpinBox12.Visible = False
            SpinBox08.Visible = False
            SpinBox13.Visible = False
        End If
        ' GraphicsInitType picks the setup path. Values 1 and 2 generate a unique meta file name
        ' and load settings from InString. Any other value applies the subtype defaults directly
        ' and never calls LoadSettings. Only 2 skips InitScatterPlotErrorData and hides the slot
        ' 32 button.
        Select Case ScatterPlotIn.ScatterParms.GraphicsInitType
            Case 1
                CurveFitting.UniqueNameCounter += 1
                With GetCheck10()
                    .Visible = GlobalSettings.IsSelectionActive
                    .Checked = GlobalSettings.IsPrinting
                    .Text = GlobalSettings.LocalizedTextTwo
                End With
                ScatterPlotIn.ScatterParms.MetaFileName = CurveFitting.GenerateUniqueName(StringTable.ReadString(47322))
                ' When InString equals that table entry, the subtype defaults are applied and
                ' serialized with error bars, so LoadSettings below reads a full settings string
                ' instead of the entry itself.
                If ScatterPlotIn.InString = StringTable.ReadString(47331) Then
                    _scatterPlot.ApplyPlotSubType(ScatterPlotIn.ScatterParms.PlotSubType)
                    ScatterPlotIn.InString = _scatterPlot.SerializeWithErrorBars()
                End If
                _scatterPlot.PlotSubType = ScatterPlotIn.ScatterParms.PlotSubType
                ApplyPlotSubTypeLabels()
                _scatterPlot.LoadSettings(ScatterPlotIn.InString)
                PlotFormFactory.InitScatterPlotErrorData(_scatterPlot.Ex, ScatterPlotIn)
                GetButtonOrangeSlot32().Visible = True
                Button023.Text = StringTable.ReadString(44165)
            Case 2
                With GetCheck10()
                    .Visible = True
                    .Checked = False
                    .Text = GlobalSettings.LocalizedTextOne
                End With
                ScatterPlotIn.ScatterParms.MetaFileName = CurveFitting.GenerateUniqueName(StringTable.ReadString(47352))
                _scatterPlot.PlotSubType = ScatterPlotIn.ScatterParms.PlotSubType
                If ScatterPlotIn.InString = StringTable.ReadString(47331) Then
                    _scatterPlot.ApplyPlotSubType(ScatterPlotIn.ScatterParms.PlotSubType)
                    ScatterPlotIn.InString = _scatterPlot.SerializeWithErrorBars()
                End If
                ApplyPlotSubTypeLabels()
                _scatterPlot.LoadSettings(ScatterPlotIn.InString)
                GetButtonOrangeSlot32().Visible = False
                Button023.Text = StringTable.ReadString(47361)
            Case Else
                _scatterPlot.PlotSubType = ScatterPlotIn.ScatterParms.PlotSubType
                _scatterPlot.ApplyPlotSubType(ScatterPlotIn.ScatterParms.PlotSubType)
                ApplyPlotSubTypeLabels()
                PlotFormFactory.InitScatterPlotErrorData(_scatterPlot.Ex, ScatterPlotIn)
                GetButtonOrangeSlot32().Visible = True
                Button023.Text = StringTable.ReadString(44165)
        End Select
        AxisHelper.ApplyAxisLabels(_scatterPlot.Axis, ScatterPlotIn.ScatterParms.Labels)

        ' Follows the slot 32 button, so it is hidden only on the GraphicsInitType 2 path.
        YAxisLine.Visible = GetButtonOrangeSlot32().Visible
        _pageTitle = StringTable.ReadString(47414)
        InitializeLabels()
        InitializeControls()
        StyleMapper.AttachHoverHandlers(Me, StyleMapper.ControlPosition.Primary)
        ImageFactory.ShowWhiteForms(Me, True)
        PopulateFormFromSettings()
        BackColor = GlobalSettings.DefaultBorder.BackColor
        ImageFactory.SizeForm(Me, 957, 790,
            618, 790, SplitContainer01.SplitterDistance, ImageFactory.ScaleX(404))
        ' Splitter defaults are applied on the first load only; _isLoaded is false until the end
        ' of this block, which also keeps OnSplitterMoved from acting on these assignments.
        If _isLoaded = False Then
            ' This scaled value is the upper bound that OnSplitterMoved enforces.
            _splitterDistance = ImageFactory.ScaleX(605)
            _savedSplitterDistance = _splitterDistance
            GetMainSplitter().SplitterDistance = _splitterDistance

            SideSplitter.SplitterDistance = ImageFactory.ScaleX(117)
            GetMainSplitter().IsSplitterFixed = False
            SideSplitter.IsSplitterFixed = True
            SplitContainer01.IsSplitterFixed = False
            SplitContainer01.Panel1MinSize = GlobalSettings.DefaultUpdateCheckDays
            SplitContainer01.Panel2MinSize = 0
            If GlobalSettings.CurrentUserInfo.IsScaled Then
                ' Left and Width go through ScaleX while Top and Height go through
                ' ImageFactory.Get, with Top shifted down by 1.
                Dim locpoint As New Point(ImageFactory.ScaleX(GetShape1().Left), ImageFactory.Get(GetShape1().Top) + 1)
                GetShape1().Location = locpoint
                Dim locsize As New Size(ImageFactory.ScaleX(GetShape1().Width), ImageFactory.Get(GetShape1().Height))
                GetShape1().Size = locsize
                ImageFactory.SizeSpreadForMessage(Me, ComboBox09.Height + 2)
            End If
        End If
        _isLoaded = True
        _loadingFlag = 0
        StartRenderWorker()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub OnCloseClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FormClosing
        ' Hiding first and pumping messages removes the form from the screen before the status
        ' form is closed and settings are written.
        Me.Hide()
        System.Windows.Forms.Application.DoEvents()
        ' PlotHeight is captured and restored around StatusForm.Close, so whatever that close does
        ' to it does not change the value saved below.
        Dim plotHeightInt As Int32 = GlobalSettings.PlotHeight
        AppHost.Forms.StatusForm.Close()
        GlobalSettings.PlotHeight = plotHeightInt
        ImageFactory.SaveFormSize(Me, SplitContainer01.SplitterDistance)
        ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(47450),
                      GlobalSettings.PlotHeight, True)
        SaveMetaOnComplete = True
        ' A busy worker is only asked to cancel, and the meta file is deleted only when _busyState
        ' is 0 and the name test returns nonzero.
        If _busyState = 1 Then BackgroundWorker01.CancelAsync()
        If PathHelper.IsEmptyName(ScatterPlotIn.ScatterParms.MetaFileName) <> 0 AndAlso _busyState = 0 Then
            PathHelper.DeleteFile(ScatterPlotIn.ScatterParms.MetaFileName)
        End If
    End Sub
    Private Sub OnPanelResize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Dim mainSplitter As SplitContainer = GetMainSplitter()
        ' Reapplies the collapse state from the last accepted splitter distance, then writes the
        ' container back to the field.
        ChartHelpers.SetSplitPanelCollapse(_savedSplitterDistance, mainSplitter)
        Me.MainSplitter = mainSplitter
        ChartHelpers.UpdateSplitFixedPanel(SplitContainer01)
    End Sub
    Private Sub OnHelpClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Runs once the form is first displayed: focus moves to _activeOrangeButton, then
        ' information keyed by GraphicsInitType is shown, with this form passed in.
        Dim bvar As Boolean = _activeOrangeButton.Focus
        AppHost.Forms.InformationFrm.ShowInformation(ScatterPlotIn.ScatterParms.GraphicsInitType, Me)
    End Sub
    Private Sub OnSplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles MainSplitter.SplitterMoved
        If _isLoaded Then
            ' Clamps drags past the cap. Example: with a cap of 605, a drag to 700 snaps back to
            ' 605, while a drag to 500 is kept and saved.
            If GetMainSplitter().SplitterDistance > _splitterDistance Then GetMainSplitter().SplitterDistance = _splitterDistance
            _savedSplitterDistance = GetMainSplitter().SplitterDistance
            Dim mainSplitter As SplitContainer = GetMainSplitter()
            ChartHelpers.SetSplitPanelCollapse(_savedSplitterDistance, mainSplitter)
            Me.MainSplitter = mainSplitter
        End If
    End Sub
End Class
End Namespace
