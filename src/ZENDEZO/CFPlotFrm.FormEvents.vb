' Runs the lifecycle of a scatter-plot form. On load it hides controls by plot subtype, prepares
' the plot object according to GraphicsInitType, applies labels and splitter layout, then starts a
' background redraw. On close it saves the layout and cleans up. _isLoading is set for the whole
' load. _initialized gates the one-time splitter setup and the splitter-move clamp.
' _savedSplitterDistance is shared by the resize and splitter-moved handlers.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class CFPlotFrm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Ordering matters here: the plot's subtype and axes are set up before
	''' AxisHelper.ApplyAxisLabels reads _scatterPlot.Axis, and StartBackgroundRedraw runs only
	''' after _isLoading is reset to 0.
	''' </summary>
	Private Sub OnFormLoad(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		_isLoading = 1
		_plotInput.ScatterParms.Formtype = CType(_dialogMode, Enums._FormType)
		' The extra button appears only when the project license is the Test license.
		ButtonNC1.Visible = (GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test)
		System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
		OptionCheckBox4.Checked = GlobalSettings.ShowLegend
		ChartHelpers.ApplyPictureDisplayMode(GlobalSettings.ShowLegend, ImageBox1, 0)
		CurveFitting.AddVideoMenuItems(ToolbarPanel, ApplyButton, HelpMenuItem)
		' Subtypes other than the three listed keep every one of these controls visible.
		Select Case _plotInput.ScatterParms.PlotSubType
			Case 11
				RightPanel.Visible = False
				PanelNC180.Visible = False
				PrintButton.Visible = False
			Case 20
				PanelNC12.Visible = False
			Case 28
				ShowFitCheck.Visible = False
				Button7.Visible = False
				GridCheckBox.Visible = False
				ExportButton.Visible = False
		End Select
		' Init types 1 and 2 reuse the caller's InString. If it equals the marker string, the plot
		' is initialized with defaults and serialized back into InString, so the parse below
		' always has a spec. Any other type initializes fresh and never parses InString.
		Select Case _plotInput.ScatterParms.GraphicsInitType
			Case 1
				CurveFitting.UniqueNameCounter += 1
                With CheckCancelInteractive
                    .Visible = True
                    .Checked = GlobalSettings.IsPrinting
                    .Text = GlobalSettings.LocalizedTextTwo
                End With
                _plotInput.ScatterParms.MetaFileName = CurveFitting.GenerateUniqueName(StringTable.ReadString(47322))
                If _plotInput.InString = StringTable.ReadString(47331) Then
                    _scatterPlot.Initialize(_plotInput.ScatterParms.PlotSubType)
                    _plotInput.InString = _scatterPlot.SerializeBasic()
                End If
                _scatterPlot.PlotSubType = CType(_plotInput.ScatterParms.PlotSubType, Enums._PlotSubType)
                InitLabels()
                _scatterPlot.ParseDelimitedSpecAlt(_plotInput.InString)
                ' Type 1 builds plot data after parsing the spec, using Ex and axes 3 and 0. Type
                ' 2 skips this step.
                CurveModels.BuildScatterPlotData(_plotInput, _scatterPlot.Ex, _scatterPlot.Axis(3), _scatterPlot.Axis(0))
                OrangeButtonSlot17.Visible = True
                ActionButton2.Text = StringTable.ReadString(44165)
            Case 2
                With CheckCancelInteractive
                    .Visible = False
                    .Checked = False
                    .Text = GlobalSettings.LocalizedTextOne
                End With
                _plotInput.ScatterParms.MetaFileName = CurveFitting.GenerateUniqueName(StringTable.ReadString(47352))
                _scatterPlot.PlotSubType = CType(_plotInput.ScatterParms.PlotSubType, Enums._PlotSubType)
                If _plotInput.InString = StringTable.ReadString(47331) Then
                    _scatterPlot.Initialize(_plotInput.ScatterParms.PlotSubType)
                    _plotInput.InString = _scatterPlot.SerializeBasic()
                End If
                InitLabels()
                _scatterPlot.ParseDelimitedSpecAlt(_plotInput.InString)
                OrangeButtonSlot17.Visible = False
                ActionButton2.Text = StringTable.ReadString(47361)
            Case Else
                _scatterPlot.PlotSubType = CType(_plotInput.ScatterParms.PlotSubType, Enums._PlotSubType)
                _scatterPlot.Initialize(_plotInput.ScatterParms.PlotSubType)
                InitLabels()
                CurveModels.BuildScatterPlotData(_plotInput, _scatterPlot.Ex, _scatterPlot.Axis(3), _scatterPlot.Axis(0))
                OrangeButtonSlot17.Visible = True
                ActionButton2.Text = StringTable.ReadString(44165)
        End Select
		AxisHelper.ApplyAxisLabels(_scatterPlot.Axis, _plotInput.ScatterParms.Labels)
		' The heading follows OrangeButtonSlot17, so among the three branches it is hidden only
		' for init type 2.
		XAxisHeadingLine.Visible = OrangeButtonSlot17.Visible
		_currentLabel = StringTable.ReadString(47414)
		LoadLabels()
		InitializeButtons()
		StyleMapper.AttachHoverHandlers(Me, StyleMapper.ControlPosition.Primary)
		ImageFactory.SwitchWindowState(Me, True)
		InitializeEventHandlers()
		Me.BackColor = GlobalSettings.DefaultBorder.FormBackColor
        ImageFactory.ResizeForm(Me, 957, 790, 618, 790, SplitLayout.SplitterDistance, CStr(ImageFactory.ScaleX(404)))
        ' The splitters are sized only on the first load. _initialSplitterDistance also becomes
        ' the upper limit that HandleSplitterMoved enforces on MainSplitter.
        If Not _initialized Then
            _initialSplitterDistance = ImageFactory.ScaleX(605)
            _savedSplitterDistance = _initialSplitterDistance
            MainSplitter.SplitterDistance = _initialSplitterDistance
            PlotSplitter.SplitterDistance = ImageFactory.ScaleX(117)
            MainSplitter.IsSplitterFixed = False
            PlotSplitter.IsSplitterFixed = True
            SplitLayout.IsSplitterFixed = False
            SplitLayout.Panel1MinSize = GlobalSettings.DefaultUpdateCheckDays
            SplitLayout.Panel2MinSize = 0
            If GlobalSettings.CurrentUserInfo.IsScaled Then
                ' On scaled displays, X and width go through ScaleX while Y and height go through
                ' Get; Y gets one extra pixel.
                RectangleShape1.Location = New System.Drawing.Point(ImageFactory.ScaleX(RectangleShape1.Left), ImageFactory.[Get](RectangleShape1.Top) + 1)
                RectangleShape1.Size = New System.Drawing.Size(ImageFactory.ScaleX(RectangleShape1.Width), ImageFactory.[Get](RectangleShape1.Height))
                ImageFactory.AdjustFormHeight(Me, ComboBoxNC31.Height + 2)
            End If
        End If
        ' This is set only after the splitter distances above are assigned. Any SplitterMoved
        ' event raised during that setup is therefore ignored by HandleSplitterMoved.
        _initialized = True
        _isLoading = 0
        StartBackgroundRedraw()
        System.Windows.Forms.Cursor.Current = Cursors.Default
	End Sub

	Private Sub InitLabels()
        _userName = StringTable.ReadString(47014)
        _outputPath = StringTable.ReadString(47146)
    End Sub

	Private Sub HandleClose(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.FormClosing
		Hide() 'Prevents Flicker when Parent Form is shown
		System.Windows.Forms.Application.DoEvents()
		' PlotHeight is kept across closing MetaDisplayFrm, so the value saved with the form size
		' below is this form's height.
		Dim HoldTaskProperty As Integer = GlobalSettings.PlotHeight
		My.Forms.MetaDisplayFrm.Close()
		GlobalSettings.PlotHeight = HoldTaskProperty
		ImageFactory.SaveSplitterDistance(Me, CStr(SplitLayout.SplitterDistance))
		ImageFactory.SaveFormSize(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(47450), CStr(GlobalSettings.PlotHeight), True)
		_isLoading2 = True
		If _minWidth = 1 Then
			PlotWorker.CancelAsync() 'Must be canceled first
		End If
        ' The metafile is deleted only when IsEmptyName returns nonzero and _minWidth is 0.
        If PathHelper.IsEmptyName(_plotInput.ScatterParms.MetaFileName) <> 0 Then
            If _minWidth = 0 Then
                PathHelper.KillFile(_plotInput.ScatterParms.MetaFileName)
            End If
        End If
	End Sub

    ''' <summary>
    ''' Each resize reapplies the collapse state from the last remembered MainSplitter distance and
    ''' refreshes the fixed panel of SplitLayout.
    ''' </summary>
    Private Sub HandleLeftSplitter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        ChartHelpers.SetSplitPanelCollapse(_savedSplitterDistance, MainSplitter)
        ChartHelpers.UpdateSplitFixedPanel(SplitLayout)
    End Sub

	Private Sub ShowHelp(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Shown
		Dim ControlGotFocus As Boolean = _selectedTabButton.Focus()
		Dim SPT As Integer = _plotInput.ScatterParms.GraphicsInitType
        ' The information shown depends on the plot's GraphicsInitType, with this form passed as
        ' the owner.
        InformationFrm.ShowInformation(SPT, Me)
	End Sub

    Private Sub HandleSplitterMoved(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.SplitterEventArgs) Handles MainSplitter.SplitterMoved
        If _initialized Then
            ' The user cannot widen the left pane past its first-load width. For example, with an
            ' initial 605 and a drag to 700, the distance snaps back to 605, and 605 is stored.
            If MainSplitter.SplitterDistance > _initialSplitterDistance Then MainSplitter.SplitterDistance = _initialSplitterDistance
            _savedSplitterDistance = MainSplitter.SplitterDistance
            ChartHelpers.SetSplitPanelCollapse(_savedSplitterDistance, MainSplitter)
        End If
    End Sub
End Class
End Namespace
