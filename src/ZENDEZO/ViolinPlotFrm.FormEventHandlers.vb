' Handles the violin plot form's lifecycle events. Loading configures the plot for one of three
' graphics-init modes, builds the controls, lays out the splitters and starts the first plot run.
' Closing saves size and height settings and cleans up. _isReady is set only after the layout is
' done, and the splitter-move and redraw handlers do nothing until then. MainSplitter's position
' is kept in _savedSplitterDistance, capped at _defaultSplitterDistance, and reused on resize.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
    Inherits Form

    '########################################
    '########################################


    Private Sub HandleFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The array bound is an upper index, so this allocates 17 segment labels, indices 0
        ' through 16.
        _violinPlot.LegendBP.SegLabel = New String(16) {}
        ' _errorBarDepth stays 1 throughout setup and is reset to 0 just before the first
        ' RunPlotWorker call.
        _errorBarDepth = 1

        Button35.Visible = (GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test)

        DataInputType = PlotInput.SPL.ProcDataInputType
        ' Only the two percentile form types keep the tab; every other form type hides it.
        If FormType = Enums._FormType.PercentileFrm1 Or FormType = Enums._FormType.PercentileFrm2 Then
        Else
            HideTab()
        End If

        PlotInput.SPL.Formtype = FormType
        ' The wait cursor is cleared at the end of this handler, after the plot worker starts.
        RangeSolver.ShowWaitCursor()

        ShowLegendCheck.Checked = GlobalSettings.ShowLegend
        ChartHelpers.ApplyPictureDisplayMode(GlobalSettings.ShowLegend, ChartPicture, 0)

        CurveFitting.AddVideoMenuItems(ToolbarPanel, ResetButton, HelpMenuItem)

        ApplyPlotSettings()


        ' A value matching none of the three cases leaves _violinPlot uninitialized before axis
        ' labels are applied.
        Select Case PlotInput.SPL.GraphicsInitType
            Case Enums._GraphicsInitType.DatalessInit
                _violinPlot.Initialize(FormType, DataInputType)
                LegendRenderer.FillViolinPlotData(_violinPlot.Ex, PlotInput, DataInputType)
                RunButton.Text = StringTable.ReadString(44165)
            Case Enums._GraphicsInitType.InitGraphicsOnly
                CurveFitting.UniqueNameCounter += 1
                With CheckBox26
                    .Visible = True
                    .Checked = GlobalSettings.IsPrinting
                    .Text = GlobalSettings.LocalizedTextTwo
                End With
                PlotInput.SPL.MetaFileName = CurveFitting.GenerateUniqueName(StringTable.ReadString(47322))
                _violinPlot.Initialize(FormType, DataInputType)
                ' An input string equal to this table entry is replaced by the default graphic
                ' string; any other string is parsed into the option list.
                If PlotInput.InString = StringTable.ReadString(47331) Then
                    PlotInput.InString = _violinPlot.GetDefaultGraphicString()
                Else
                    _violinPlot.SetGraphicOptionList(FormType, DataInputType, PlotInput.InString)
                End If
                LegendRenderer.FillViolinPlotData(_violinPlot.Ex, PlotInput, DataInputType)
                RunButton.Text = StringTable.ReadString(44165)
            ' Unlike the other two modes, this one fills no legend data and hides Orange24 and
            ' HeadingLine4.
            Case Enums._GraphicsInitType.LoadInitGraphicsOnly
                With CheckBox26
                    .Visible = True
                    .Checked = False
                    .Text = GlobalSettings.LocalizedTextOne
                End With
                PlotInput.SPL.MetaFileName = CurveFitting.GenerateUniqueName(StringTable.ReadString(47352))
                _violinPlot.Initialize(FormType, PlotInput.SPL.ProcDataInputType)
                If PlotInput.InString = StringTable.ReadString(47331) Then
                    PlotInput.InString = _violinPlot.GetDefaultGraphicString()
                Else
                    _violinPlot.SetGraphicOptionList(FormType, DataInputType, PlotInput.InString)
                End If
                Orange24.Visible = False
                HeadingLine4.Visible = False
                RunButton.Text = StringTable.ReadString(47361)
        End Select
        AxisHelper.ApplyAxisLabels(_violinPlot.Axis, PlotInput.SPL.Labels)

        LoadLocalizedText()
        InitializeButtons()
        CreateSegmentControls()
        ShowButtons()

        StyleMapper.AttachHoverHandlers(Me, StyleMapper.ControlPosition.Primary)
        ImageFactory.ShowBorder(Me, True)

        LoadSettingsIntoControls()
        Me.BackColor = GlobalSettings.DefaultBorder.BackColor

        ImageFactory.DisplayFormSize(Me, 1002, 810, 663, 810, ContentSplit.SplitterDistance, CStr(ImageFactory.ScaleX(404)))

        ' Setting SplitterDistance here raises SplitterMoved, which is ignored because _isReady is
        ' still False.
        If Not _isReady Then
            ' _defaultSplitterDistance is the largest MainSplitter distance allowed; HandleSplitterMoved clamps
            ' to it.
            _defaultSplitterDistance = ImageFactory.ScaleX(650)
            _savedSplitterDistance = _defaultSplitterDistance
            MainSplitter.SplitterDistance = _defaultSplitterDistance
            SideSplitter.SplitterDistance = ImageFactory.ScaleX(127)
            MainSplitter.IsSplitterFixed = False
            SideSplitter.IsSplitterFixed = True
            ContentSplit.IsSplitterFixed = False
            ContentSplit.Panel1MinSize = GlobalSettings.DefaultUpdateCheckDays
            ContentSplit.Panel2MinSize = 0
            Panel26.Height = PanelNC6.Height
            ' Horizontal values go through ScaleX and vertical ones through ImageFactory.Get, with
            ' the top moved down one pixel.
            If GlobalSettings.CurrentUserInfo.IsScaled Then
                RectangleShape.Location = New Point(ImageFactory.ScaleX(RectangleShape.Left), ImageFactory.Get(RectangleShape.Top) + 1)
                RectangleShape.Size = New Size(ImageFactory.ScaleX(RectangleShape.Width), ImageFactory.Get(RectangleShape.Height))
                SpinBox50.Left = Label483.Right + 2
                ImageFactory.SetTitlePanelHeight(Me, ComboBoxNc7.Height + 2)
            End If
        End If
        _isReady = True

        _errorBarDepth = 0
        RunPlotWorker()
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub HandleFormClose(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FormClosing
        ' Hiding and pumping messages first makes the form disappear before the save and cleanup
        ' below.
        Me.Hide()
        Application.DoEvents()
        ' PlotHeight is read before StatusForm closes and written back after, so any change that
        ' close makes is discarded before saving.
        Dim iFormCnt As Integer = GlobalSettings.PlotHeight
        AppHost.Forms.StatusForm.Close()
        GlobalSettings.PlotHeight = iFormCnt
        ImageFactory.SaveFormSize(Me, CStr(ContentSplit.SplitterDistance))

        ImageFactory.AppendBoxText(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(47450), CStr(GlobalSettings.PlotHeight), True)
        _isDirty = True
        ' The worker is asked to cancel only when _segmentCount is exactly 1.
        If _segmentCount = 1 Then
            PlotWorker.CancelAsync()
        End If

        ' The metafile is deleted only when IsEmptyName returns non-zero for its name and
        ' _segmentCount is 0.
        If PathHelper.IsEmptyName(PlotInput.SPL.MetaFileName) <> 0 AndAlso _segmentCount = 0 Then
            PathHelper.DeleteFile(PlotInput.SPL.MetaFileName)
        End If
    End Sub

    Private Sub HandleSplitPanelResize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Collapse state comes from the last saved distance, not MainSplitter's current one.
        ChartHelpers.SetSplitPanelCollapse(_savedSplitterDistance, MainSplitter)
        ChartHelpers.UpdateSplitFixedPanel(ContentSplit)
    End Sub

    Private Sub HandleInfoButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Focus goes to the selected tab button before the information form opens for the current
        ' init mode.
        _selectedTabButton.Focus()
        AppHost.Forms.InformationFrm.ShowInformation(PlotInput.SPL.GraphicsInitType, Me)
    End Sub

    Private Sub HandleSplitterMoved(ByVal sender As Object, ByVal e As SplitterEventArgs) Handles MainSplitter.SplitterMoved
        If _isReady Then
            ' Example: with a cap of 650, a drag to 700 snaps back and 650 is saved; a drag to 400
            ' is kept and saved.
            If MainSplitter.SplitterDistance > _defaultSplitterDistance Then
                MainSplitter.SplitterDistance = _defaultSplitterDistance
            End If
            _savedSplitterDistance = MainSplitter.SplitterDistance
            ChartHelpers.SetSplitPanelCollapse(_savedSplitterDistance, MainSplitter)
        End If
    End Sub

    Private Sub HandleResizeRedraw(ByVal sender As Object, ByVal e As System.EventArgs)
        ' This prevents resize events during setup from starting the plot worker early.
        If _isReady Then
            RunPlotWorker()
        End If
    End Sub


End Class
End Namespace
