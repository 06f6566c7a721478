' Sets up, lays out and closes the probability-plot form. Load fills _probPlot in one of three
' ways, chosen by GraphicsInitType: defaults for 0, or parsed InString for 1 and 2. Cases 1 and 2
' first serialize defaults when InString matches a fixed string-table entry. _flagThree marks that
' the first load has finished; it gates one-time splitter setup and makes OnSplitterMoved ignore
' earlier moves. Load, resize and splitter handlers share _defaultSplitterDistance and
' _savedSplitterDistance.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ProbPlotFrm
  Inherits Form

  Private Sub HandleFormLoad(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    ' _counter19 stays 1 for the whole load and returns to 0 just before the background redraw
    ' starts.
    _counter19 = 1
    _inputData.SPL.Formtype = FormTypeIndex

    Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
    ShowGridCheck.Checked = GlobalSettings.ShowLegend

    ChartHelpers.ApplyPictureDisplayMode(GlobalSettings.ShowLegend, PictureBox01, 0)

    CurveFitting.AddVideoMenuItems(SidePanel, OrangeButton2, HelpMenuItem)

    _probPlot.ProbPlotSubType = _inputData.SPL.PlotSubType

    Select Case _inputData.SPL.GraphicsInitType
      Case 0
        _probPlot.Initialize(_inputData.SPL.PlotSubType)
        _probPlot.ProbPlotSubType = _inputData.SPL.PlotSubType
        AxisLabelRenderer.PopulateXYData(_probPlot.ExLimits, _inputData)
        ButtonOrangeSlot80.Visible = True
        HoverButton.Text = StringTable.ReadString(44165)
      Case 1
        ' Only case 1 increments the shared name counter before the metafile name is generated.
        CurveFitting.UniqueNameCounter = CurveFitting.UniqueNameCounter + 1
        With CheckCancelInteractive
          .Visible = True
          .Checked = GlobalSettings.IsPrinting
          .Text = GlobalSettings.LocalizedTextTwo
        End With

        _inputData.SPL.MetaFileName = CurveFitting.GenerateUniqueName((StringTable.ReadString(47322)))
        ' When InString holds the fixed string-table entry, defaults are built and serialized so
        ' that ParseFields below has field data to read.
        If _inputData.InString = StringTable.ReadString(47331) Then
          _probPlot.Initialize(_inputData.SPL.PlotSubType)
          _inputData.InString = _probPlot.Serialize()
        End If

        _probPlot.ParseFields(_inputData.InString)
        ' Set again after ParseFields so the subtype from SPL is what remains, whatever the parsed
        ' fields held.
        _probPlot.ProbPlotSubType = _inputData.SPL.PlotSubType
        AxisLabelRenderer.PopulateXYData(_probPlot.ExLimits, _inputData)

        ButtonOrangeSlot80.Visible = True
        HoverButton.Text = StringTable.ReadString(44165)
      Case 2
        With CheckCancelInteractive
          .Visible = True
          .Checked = False
          .Text = GlobalSettings.LocalizedTextOne
        End With

        _inputData.SPL.MetaFileName = CurveFitting.GenerateUniqueName((StringTable.ReadString(47352)))
        If _inputData.InString = StringTable.ReadString(47331) Then
          _probPlot.Initialize(_inputData.SPL.PlotSubType)
          _inputData.InString = _probPlot.Serialize()
        End If

        _probPlot.ParseFields(_inputData.InString)
        _probPlot.ProbPlotSubType = _inputData.SPL.PlotSubType
        ' Case 2 hides this button, which also hides BottomHeadingLine below, and unlike cases 0
        ' and 1 it does not populate XY data.
        ButtonOrangeSlot80.Visible = False
        HoverButton.Text = StringTable.ReadString(47361)
    End Select

    AxisHelper.ApplyAxisLabels(_probPlot.Axis, _inputData.SPL.Labels)
    BottomHeadingLine.Visible = ButtonOrangeSlot80.Visible

    _captionText = StringTable.ReadString(47414)

    Panel17.Top = 44
    Panel022.Top = 260
    Panel013.Height = 150

    LoadCaptions()

    MoveTabControlsToPanel()

    StyleMapper.AttachHoverHandlers(Me, StyleMapper.ControlPosition.Primary)
    ImageFactory.EnableThemes(Me, True)
    InitializeControls()

    BackColor = GlobalSettings.DefaultBorder.BackColor

    ImageFactory.FormSetup(Me, 957, 790, 618, 790, SplitContainer01.SplitterDistance, ImageFactory.ScaleValue(404))

    ' Runs only on the first load; later loads keep the current splitter positions.
    If Not _flagThree Then
      _defaultSplitterDistance = ImageFactory.ScaleValue(605)
      ' Both start at the same limit. _savedSplitterDistance then tracks the user's position.
      _savedSplitterDistance = _defaultSplitterDistance
      MainSplitter.SplitterDistance = _defaultSplitterDistance
      SideSplitter.SplitterDistance = ImageFactory.ScaleValue(117)
      MainSplitter.IsSplitterFixed = False
      SideSplitter.IsSplitterFixed = True

      SplitContainer01.IsSplitterFixed = False
      ' A Panel2MinSize of 0 lets the second panel collapse fully.
      SplitContainer01.Panel1MinSize = GlobalSettings.DefaultUpdateCheckDays
      SplitContainer01.Panel2MinSize = 0

      If GlobalSettings.CurrentUserInfo.IsScaled Then
        Dim prnPoint As System.Drawing.Point = New Point(ImageFactory.ScaleValue(RectangleShape1.Left), ImageFactory.[Get](RectangleShape1.Top) + 1)
        RectangleShape1.Location = prnPoint
        Dim prnSize As System.Drawing.Size = New Size(ImageFactory.ScaleValue(RectangleShape1.Width), ImageFactory.[Get](RectangleShape1.Height))
        RectangleShape1.Size = prnSize

        ImageFactory.FormResize(Me, (ComboBoxControl28.Height + 2))
      End If

    End If

    _flagThree = True
    _counter19 = 0
    StartBackgroundRedraw()
    Cursor.Current = Cursors.Default
  End Sub


  ''' <summary>
  ''' Despite its name, this runs on the form's Shown event, after load has finished, to move focus
  ''' and show the information form for the current init type.
  ''' </summary>
  Private Sub OnHelpClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Shown
    _btnOrangeSpare.Focus()
    AppHost.Forms.GetInformationFrm().ShowInformation(_inputData.SPL.GraphicsInitType, Me)
  End Sub

  Private Sub OnResizeLayout(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
    ChartHelpers.SetSplitPanelCollapse(_savedSplitterDistance, MainSplitter)
    ChartHelpers.UpdateSplitFixedPanel(SplitContainer01)
  End Sub

  Private Sub OnCloseClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.FormClosing
    Hide()

    Application.DoEvents()
    ' PlotHeight is copied before the frequency-plots form closes and restored after, so the value
    ' saved below is the one from before that close.
    Dim spCopy As Integer = GlobalSettings.PlotHeight
    AppHost.Forms.GetFreqPlotsFrm().Close()
    GlobalSettings.PlotHeight = spCopy
    ImageFactory.SaveFormIni(Me, CStr(SplitContainer01.SplitterDistance))
    ImageFactory.SaveErrLog(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(47450), CStr(GlobalSettings.PlotHeight), True)

    _flagTwo = True
    ' _counter20 picks the cleanup: 1 cancels CalculationWorker and leaves the metafile, while 0
    ' deletes the metafile when IsEmptyName returns nonzero.
    If _counter20 = 1 Then CalculationWorker.CancelAsync()
    If PathHelper.IsEmptyName(_inputData.SPL.MetaFileName) <> 0 AndAlso _counter20 = 0 Then
      PathHelper.DeleteFile(_inputData.SPL.MetaFileName)
    End If
  End Sub

  Private Sub OnSplitterMoved(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.SplitterEventArgs) Handles MainSplitter.SplitterMoved
    ' False until the first load ends, so the SplitterDistance set during load is neither clamped
    ' nor saved.
    If _flagThree Then
      ' MainSplitter may not go past _defaultSplitterDistance (the scaled 605 set on first load). The clamped
      ' value is kept in _savedSplitterDistance so OnResizeLayout can reapply it.
      If MainSplitter.SplitterDistance > _defaultSplitterDistance Then MainSplitter.SplitterDistance = _defaultSplitterDistance
      ' Example: with a default of 605 and a drag to 700, the distance snaps back to 605 and 605
      ' is saved; a drag to 400 is kept and saved as 400.
      _savedSplitterDistance = MainSplitter.SplitterDistance
      ChartHelpers.SetSplitPanelCollapse(_savedSplitterDistance, MainSplitter)
    End If
  End Sub
End Class
End Namespace
